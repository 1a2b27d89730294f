Namespace EPIPHINY
Partial Class frmPanelLocation
    Inherits EPIPHINY.SYS_frmPanelWithTreeView

    Friend WithEvents cmnuLoadAccessTable As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpenGroupMetaLocation As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditGroupProperties As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSortGroup As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCleanReset As System.Windows.Forms.MenuItem
    Friend WithEvents btnShortcutLocation As System.Windows.Forms.Button
    Friend WithEvents lnkAddNewLocation As System.Windows.Forms.LinkLabel
    Friend WithEvents cmnuImportFromGEMS As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToGEMS As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFromClipBoard As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToAccess As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMetaFolder As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuLocationDescription As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuLocDecriptionDetails As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCoordinates As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCoordinatesName As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCoordinatesEast As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCoordinatesNorth As System.Windows.Forms.MenuItem

    Friend WithEvents cmnuOpenGroupInDataChecker As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowLocTable As System.Windows.Forms.MenuItem

    Friend WithEvents cmnuShowLocTableWell As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowLayerTable As System.Windows.Forms.MenuItem

    Friend WithEvents cmnuViewFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewFileMeta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCalibrate As System.Windows.Forms.MenuItem

    Friend WithEvents cmnuExportToArcShape As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuLoadShapeFile As System.Windows.Forms.MenuItem
End Class
End Namespace
