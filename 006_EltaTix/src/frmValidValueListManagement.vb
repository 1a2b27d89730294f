' Declares the designer-generated part of a Windows Forms form: the constructor builds the
' controls, Dispose releases the component container, and fields hold context-menu items and
' form-level state. Option Compare Text makes string comparisons with = and Like in this file
' ignore case.
Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmValidValueListManagement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls exist only after InitializeComponent runs, so nothing should touch them before this
    ''' call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit Dispose, not during finalization, and
            ' only if one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base form dispose even if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MenuItem7 As MenuItem
    Friend WithEvents cmnuExportToXmlFileAsGroup As MenuItem
    Friend WithEvents cmnuDeleteSingleList As MenuItem
    Friend WithEvents MenuItem3 As MenuItem
    Friend WithEvents cmnuExportToXmlFileAsList As MenuItem
    Friend WithEvents MenuItem2 As MenuItem
    Friend WithEvents cmnuCopyToClipboard As MenuItem
    Friend WithEvents ctxStatusBar As ContextMenu
    Friend WithEvents cmnuCopyAllMsgToClipBoard As MenuItem
    Friend WithEvents cmnuCopyFromClipboard As MenuItem

    Dim m_blnWorkingOnGroupChanged As Boolean
    Dim m_blnUserCanceled As Boolean
    Dim m_blnUserUpdatedInfoAndNeedRefresh As Boolean
    Dim m_blnUserOpenAsSingle As Boolean
    Dim m_strCurrentTemplatePath As String
    Dim m_objSelectedVVL As New clsValidValueList
    Dim m_blnSimpleChangeTableAndFieldNameBeTreatedAsChange As Boolean = False
    Dim m_objFinalSelectedVVL As New clsValidValueList
    Dim m_strTitle As String
    Dim m_objLocalAiFolder As New clsAiFolder
    Dim objTempAction As New clsGeneralTemplateFileOperation
    ''' <summary>
    ''' A VB upper bound of 49 gives fifty slots, indices 0 through 49.
    ''' </summary>
    Dim strAllMsgs(49) As String
    Dim intErrMsgCount As Integer
    Dim intAllMsgCount As Integer
    Dim intMsgIndex As Integer

    Dim aFieldValueVVLFromDB As New ArrayList
    Dim aFieldValueVVLFromLib As New ArrayList

    Dim blnWorkingOnTemplateFileAsTFD As Boolean
    Dim blnLibraryTemplateFileAsTFD As Boolean
    Dim blnStartReact As Boolean
End Class
