' Defines the main window's form class: its constructor, its disposal, the menu, button, link,
' tab, status-bar and dialog controls it declares, and per-instance state for buttons, links and a
' fixed buffer of message strings. Construction runs the base Form constructor, then the field
' initializers, then InitializeComponent. Dispose releases the component container only on
' explicit disposal and always passes the call on to the base form.
Imports Microsoft.Win32

Imports System.Security.Permissions
Imports System.Resources
Imports EltaTix.Cls


Namespace EPIPHINY
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Visual Basic runs the field initializers below after MyBase.New returns and before
    ''' InitializeComponent, so the lists and widths already hold their values when the controls are
    ''' built.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' When disposing is False the call comes from finalization, so components is left alone. The
    ''' Nothing check covers a form whose container was never created. MyBase.Dispose runs in both
    ''' cases so the form's own resources are still released.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers attach to these controls through Handles clauses, and
    ''' assigning a new object to one of these fields moves those handlers to it. Friend makes them
    ''' reachable from anywhere in the assembly.
    ''' </summary>
    Friend WithEvents mnuProject As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNewProject As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenProject As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSystemUtilities As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpTopics As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents mnuPList As System.Windows.Forms.MenuItem
    Friend WithEvents GEMS_MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents mnuSysUtAc As System.Windows.Forms.MenuItem
    Friend WithEvents btnAction7 As System.Windows.Forms.Button
    Friend WithEvents btnAction4 As System.Windows.Forms.Button
    Friend WithEvents btnAction2 As System.Windows.Forms.Button
    Friend WithEvents btnAction0 As System.Windows.Forms.Button
    Friend WithEvents MenuItemBar1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemBar2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemBar5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSysUtPref As System.Windows.Forms.MenuItem
    Friend WithEvents btnAction3 As System.Windows.Forms.Button
    Friend WithEvents btnAction5 As System.Windows.Forms.Button
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnAction1 As System.Windows.Forms.Button
    Friend WithEvents btnAction6 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents SaveFileDialog_saveProject As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cmnuSaveProject As System.Windows.Forms.MenuItem
    Friend WithEvents tabData As System.Windows.Forms.TabPage
    Friend WithEvents tabTask As System.Windows.Forms.TabPage
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lnkTask1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTask2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTask3 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTask4 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTask5 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTask6 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTask7 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTaskMore As System.Windows.Forms.LinkLabel
    Friend WithEvents ctxMoreShoucuts As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowInstantHelp As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRunTalneLio As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ctxStatusBar As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuOpenTempFolder As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyAllMsgToClipBoard As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem

#End Region

    ''' <summary>
    ''' Each instance gets its own three empty ArrayLists. They store Object, so values read from
    ''' them must be cast back to their control type.
    ''' </summary>
    Dim aButtonList As New ArrayList
    Dim aUnselectedLinkList As New ArrayList
    Dim aSelectedLinkList As New ArrayList

    ''' <summary>
    ''' An upper bound of 19 gives 20 slots, indexed 0 to 19. Any index outside that range raises
    ''' IndexOutOfRangeException.
    ''' </summary>
    Dim strAllMsgs(19) As String
    ''' <summary>
    ''' Integer fields start at 0 and blnLoaded starts at False until code assigns them.
    ''' </summary>
    Dim intErrMsgCount As Integer
    Dim intAllMsgCount As Integer
    Dim intMsgIndex As Integer
    Dim blnLoaded As Boolean
    ''' <summary>
    ''' Both widths are fixed at construction, before InitializeComponent runs.
    ''' </summary>
    Dim intBigWidth As Integer = 380
    Dim intSmallWidth As Integer = 112

    ''' <summary>
    ''' imgBackGround and tabTaskHide stay Nothing until assigned, so any code that reads them has
    ''' to handle Nothing.
    ''' </summary>
    Dim imgBackGround As Image
    Dim tabTaskHide As TabPage
End Class
End Namespace
