' Declares one part of a partial Windows Forms panel derived from SYS_frmEmptyPanel, together with
' its per-instance state and its designer-declared controls. These controls are a TreeView, an
' ImageList, a file-open dialog and several ContextMenu objects with their MenuItem entries. The
' constructor runs the base constructor and then InitializeComponent, so the controls are set up
' only once construction completes. Dispose releases the components container before the base
' class disposes itself. Because every control field is declared WithEvents, any Handles clause on
' one of them, in any part of the class, follows whatever instance that field currently holds.
Imports System.IO.Directory
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Data.SqlTypes
Imports ADOX
Imports System.Data.OleDb
Imports EltaTix.clsTemplateActions.strDatasetStruct
Imports VB = Microsoft.VisualBasic
Imports RapidReport
Namespace EPIPHINY
Partial Public Class frmProjectPanelGeneral
    Inherits SYS_frmEmptyPanel

    ''' <summary>
    ''' Created along with the form, so it is an empty list rather than Nothing before anything is
    ''' added. Entries are untyped Object values, so a reader must cast what it takes out.
    ''' </summary>
    Private aExistingDatasetMeta As New ArrayList()
    ''' <summary>
    ''' Same shape as the list above: empty at start, never Nothing, and holding untyped entries
    ''' that must be cast on the way out.
    ''' </summary>
    Private aExistingSqlConnectionMeta As New ArrayList()
    ''' <summary>
    ''' In VB, instance field initializers run right after MyBase.New() returns and before the rest
    ''' of the constructor. This object therefore already exists when InitializeComponent runs.
    ''' </summary>
    Private objTempAction As New EltaTix.clsTemplateActions()
    ''' <summary>
    ''' Created eagerly, like the field above, so there is one instance per form even if no
    ''' connection is ever picked.
    ''' </summary>
    Private objSelectedSql As New EltaTix.clsConnectionSQL()
    ''' <summary>
    ''' Has no initializer, so it stays Nothing until assigned, and any code that reads it before
    ''' then must allow for that.
    ''' </summary>
    Private strSqlTemplatePath As String
    ''' <summary>
    ''' Starts as False. Code that sets it must reset it, or the True value carries over into later
    ''' events.
    ''' </summary>
    Private blnRootNodeDoubleClick As Boolean = False

#Region " Web Form Designer Generated Code "

    Public Sub New()
        ' MyBase.New must be the first statement. The field initializers above run between it and
        ' InitializeComponent.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so components.Dispose is skipped when the container was never
        ' assigned. It is also skipped when Dispose is reached from finalization, with disposing
        ' False.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whether disposing is True or False, so the base panel always gets to release its
        ' own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to this control with Handles. Assigning a new TreeView to the
    ''' field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents treShowAll As System.Windows.Forms.TreeView
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents imglst_Node As System.Windows.Forms.ImageList
    Friend WithEvents cmnuAddNew As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyToLocal As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuLink As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A MenuItem appears in a ContextMenu only after it is added to that menu's MenuItems
    ''' collection, and declaring the field does not do that. A MenuItem has one parent menu at a
    ''' time.
    ''' </summary>
    Friend WithEvents ctxUserOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when the user confirms a choice. FileName should be
    ''' read only after checking for that result.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmnuRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents ctxMetaDatasetOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents ctxSingleDatasetOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRemoveFromListOnly_Access As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDeleteFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRemove As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuUseAsCurrent_Access As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowPathMeta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFullPathMeta As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConfig_Data As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConfig_Loc As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConfig_Layer As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConfig_Limits As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConfig_VVL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Each ContextMenu is a separate object, so a MenuItem placed in one of them cannot also sit
    ''' in another without being moved.
    ''' </summary>
    Friend WithEvents ctxSqlServerMeta As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuLinkToSqlServer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPath1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSqlServerConnString As System.Windows.Forms.MenuItem
    Friend WithEvents ctxSingleSqlOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuRemoveFromList_SqlServer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuUseAsCurrent_SqlServer As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefresh_SqlServer As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTestSqlConnection As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents ctxMySQLMeta As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuLinkMySQL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPath2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMySQLConnString As System.Windows.Forms.MenuItem
    Friend WithEvents ctxSingleMySQLOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuTestMySQLConnection As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRemoveFromList_MySQL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuUseAsCurrent_MySQL As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpenFolder As System.Windows.Forms.MenuItem
    Friend WithEvents ctxUserMeta As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuSetupUser As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFullPathMetaFolder As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSqlServerConnStringFolder As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMySQLConnStringFolder As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditConfig_Location As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTfdFolder_loc As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTfdFilePath_loc As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewFile_Loc As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTfdFileFullPath_loc As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditConfig_Data As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTfdFilePath_Data As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTfdFileFullPath_Data As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTfdFolder_Data As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewFile_Data As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditConfig_Layer As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTfdFilePath_Layer As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTfdFileFullPath_layer As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTfdFolder_layer As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewFile_Layer As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditConfig_Limits As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTfdFilePath_Limits As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTfdFileFullPath_Limits As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTfdFolder_Limits As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewFile_Limits As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditConfig_VVL As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Friend access lets any code in the same assembly reach these controls directly. Renaming or
    ''' removing one can therefore break callers outside this form.
    ''' </summary>
    Friend WithEvents cmnuTfdFilePath_VVLs As System.Windows.Forms.MenuItem

#End Region


End Class
End Namespace
