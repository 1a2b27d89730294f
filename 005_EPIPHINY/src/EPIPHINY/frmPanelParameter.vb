' Declares part of a form that inherits the tree-view panel base: its constructor, its disposal of
' designer-held components, the context menus, dialogs, buttons and menu items it exposes as
' WithEvents fields, and the form-level lists, flags and selected-group path that code elsewhere
' in the partial class can share. Because every control is a WithEvents field, assigning a
' different object to one moves any Handles-bound handlers to the new object.
Imports EPIPHINY.EpiDatabaseClass

Namespace EPIPHINY
Partial Public Class frmPanelParameter
    Inherits SYS_frmPanelWithTreeView

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Builds the form by letting the base panel initialize first and then running the designer
    ''' setup for this form's own controls.
    ''' </summary>
    Public Sub New()
        ' The base constructor must run before InitializeComponent so the inherited panel and tree
        ' view exist when the designer code touches them.
        MyBase.New()

        InitializeComponent()
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only for an explicit Dispose call, so managed components are released
        ' then and left alone on the finalizer path.
        If disposing Then
            ' components stays Nothing when the designer added no container-held components, so it
            ' is checked before use.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class is disposed in both paths, after this form's own components, so inherited
        ' resources are released.
        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region " Definition "
    ' Declare some Controls
#Region " Parameter function declraration"


    ''' <summary>
    ''' This is one of three context menus declared here, alongside ctxParameterMeta and
    ''' ctxSingleItem; the other fields are their menu items, dialogs, buttons and an image list.
    ''' </summary>
    Friend WithEvents ctxParameter As System.Windows.Forms.ContextMenu
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSetLibrary As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowPath As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents ctxParameterMeta As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuAddNew As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowPathMeta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFullPathMeta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAddAsNew As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAddAsOld As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpenGroupTemplateAsXML As System.Windows.Forms.MenuItem
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuReset As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Unlike its neighbours this item is Private, so only code inside this class can reach it.
    ''' </summary>
    Private WithEvents cmnuSetDefault As System.Windows.Forms.MenuItem
    Friend WithEvents ctxSingleItem As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditParameter As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDeleteParameter As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSearch As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCas As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAlias As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMoveGroupUp As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMoveGroupDown As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefreshAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Holds images for the tree nodes; an image index has to fall within this list's range.
    ''' </summary>
    Friend WithEvents imglst_Node As System.Windows.Forms.ImageList
    Friend WithEvents cmnuLoadAccessTable As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuReset_Item As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpenMetaParameter As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditGroupProperties As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSortGroup As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCleanReset As System.Windows.Forms.MenuItem
    Friend WithEvents btnShortcutParameter As System.Windows.Forms.Button
    Friend WithEvents lnkAddNewParameter As System.Windows.Forms.LinkLabel
    Friend WithEvents cmnuLoadFromGEMS As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToGEMS As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFromClipBoard As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToAccess As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMetaFolder As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewMetaFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCreateNewGroup As System.Windows.Forms.MenuItem

#End Region
#Region " DataTypes "

#Region " Collections "
    ''' <summary>
    ''' Untyped ArrayLists hold Object, so code reading them must cast each element and no element
    ''' type is enforced.
    ''' </summary>
    Dim aGroupListMeta As New ArrayList
    Dim aAllParameterGroupList As New ArrayList
    Dim aClipBoardWindows As New ArrayList
    Dim aDatasetsCollection As New ArrayList


    ''' <summary>
    ''' These delete options start as False and keep that value until some other code assigns them.
    ''' </summary>
    Dim blnAskBeforeDelete_Group As Boolean
    Dim blnAskBeforeDelete_Item As Boolean
    Dim blnDeleteAsFile As Boolean
    Dim blnDeleteOneList As Boolean
    Dim blnDeleteFromDataset As Boolean

    ''' <summary>
    ''' Holds the path of the chosen group; it is Nothing until assigned, so readers should handle
    ''' that case.
    ''' </summary>
    Dim m_SelectedGroupPath As String

#End Region
#End Region
#End Region

End Class
End Namespace
