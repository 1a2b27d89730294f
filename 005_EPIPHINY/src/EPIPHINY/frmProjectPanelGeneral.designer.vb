Namespace EPIPHINY
Partial Class frmProjectPanelGeneral
    Inherits SYS_frmEmptyPanel

    Friend WithEvents cmnuTfdFileFullPath_VVL As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTfdFolder_VVL As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewFile_VVL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowSummary As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowSummary_SQL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowSummary_mySql As System.Windows.Forms.MenuItem
    Friend WithEvents ctxOracleMeta As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuLinkOracle As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPath3 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOracleConnStringFolder As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOracleConnString As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefresh_MySQL As System.Windows.Forms.MenuItem
    Friend WithEvents ctxSingleOracleOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuTestOracleConnection As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRemoveFromList_Oracle As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuUseAsCurrent_Oracle As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefresh_Oracle As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem31 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowSummary_Oracle As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuGeneralConfig As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMetaPath As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTfdFilePath_Meta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewFileMeta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTfdFileFullPath_Meta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTfdFolder_Meta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefreshSingleDB As System.Windows.Forms.MenuItem
End Class
End Namespace
