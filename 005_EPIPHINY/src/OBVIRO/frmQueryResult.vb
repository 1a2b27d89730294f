Namespace OBVIRO
Partial Public Class frmQueryResult
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"
    ''' <summary>
    ''' WithEvents lets handlers attach through Handles clauses, so renaming a field breaks every
    ''' Handles clause that names it. Assigning a new control to the field moves those handlers to
    ''' the new instance.
    ''' </summary>
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' These are the older ContextMenu and MenuItem classes, not ContextMenuStrip. Each item raises
    ''' its own Click event.
    ''' </summary>
    Friend WithEvents ctxMoreOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuMakeGroup As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMakeGroupParameter As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMakeGroupLocation As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFileSelector As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' StatusBarPanel has no Click event of its own. Clicks on stpFront, stpBack, stpNext and
    ''' stpEnd arrive through StatusBar1.PanelClick, with the panel passed in the event arguments.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cmnuExportToXmlSchema As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToCSV As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToAccess As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToExcel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToXml As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToAT As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToWaterloo As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToTerrabase As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAddMoreFormat As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowStatistics As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowParameters As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowLocations As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowTime As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuHighLightExs As System.Windows.Forms.MenuItem
    Friend WithEvents tabParameter As System.Windows.Forms.TabPage
    Friend WithEvents lnkSaveP As System.Windows.Forms.LinkLabel
    Friend WithEvents tabLocation As System.Windows.Forms.TabPage
    Friend WithEvents lnkSaveL As System.Windows.Forms.LinkLabel
    Friend WithEvents tabDate As System.Windows.Forms.TabPage
    Friend WithEvents tabColumns As System.Windows.Forms.TabPage
    Friend WithEvents btnX As System.Windows.Forms.Button
    Friend WithEvents cmnuExportOptions As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportAllDataset As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportSelectionOnly As System.Windows.Forms.MenuItem
    Friend WithEvents lnkLoadP As System.Windows.Forms.LinkLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents lnkCopyP As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCopyL As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLoadL As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCopyD As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLoadD As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmnuGraph As System.Windows.Forms.MenuItem
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' Radio buttons exclude each other automatically only when they share a parent container.
    ''' </summary>
    Friend WithEvents optShowSelected As System.Windows.Forms.RadioButton
    Friend WithEvents optShowAll As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' CheckedListBox raises ItemCheck before the check state changes. A handler that reads
    ''' CheckedItems there still sees the old selection.
    ''' </summary>
    Friend WithEvents chklstFields As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' Controls that use ImageList1 refer to its images by index, so reordering the images changes
    ''' which picture each control shows.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnInverse As System.Windows.Forms.Button
    Friend WithEvents btnNone As System.Windows.Forms.Button
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents chklstParameter As System.Windows.Forms.CheckedListBox
    Friend WithEvents lnFilterP As System.Windows.Forms.LinkLabel
    Friend WithEvents cmnuFilter As System.Windows.Forms.MenuItem
    Friend WithEvents btnReverseP As System.Windows.Forms.Button
    Friend WithEvents btnNoneP As System.Windows.Forms.Button
    Friend WithEvents btnAllP As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents chklstLocation As System.Windows.Forms.CheckedListBox
#End Region

End Class
End Namespace
