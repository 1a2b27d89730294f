Option Strict On
Option Explicit On 
Partial Class frmJoinUpdate
#Region "Windows Form Designer generated code "
    Inherits System.Windows.Forms.Form
    'Windows Form Designer requires the following
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lstUpdateSets As System.Windows.Forms.ListBox
    Friend WithEvents btnAddSetup As System.Windows.Forms.Button

#End Region 'Windows Form Designer generated code "
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents txtFormular As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPrecision As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lstJoinedFields As System.Windows.Forms.ListBox
    Friend WithEvents lstAllFieldsFromOtherTable As System.Windows.Forms.ListBox
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnJoin As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lstCalFields As System.Windows.Forms.ListBox
    Friend WithEvents btnAddCal As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents txtLinkDBPath As System.Windows.Forms.TextBox
    Friend WithEvents lstAllFieldsFromLocalTable As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtConditionLocal As System.Windows.Forms.TextBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents btnJoinSource As System.Windows.Forms.Button
    Friend WithEvents btnAddSource As System.Windows.Forms.Button
    Friend WithEvents lblTableName As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents lblJoinTableName As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpOptions As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1_overall As System.Windows.Forms.TabControl
    Friend WithEvents tabJoin As System.Windows.Forms.TabPage
    Friend WithEvents tabUpdates As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tabPreview As System.Windows.Forms.TabPage
    Friend WithEvents lnkPreview As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lnkReset As System.Windows.Forms.LinkLabel
    Friend WithEvents lstCalFields2 As System.Windows.Forms.ListBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboAllFieldsForUpdateSet As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstConditionLocal As System.Windows.Forms.ListBox
    Friend WithEvents btnAddConditionLocal As System.Windows.Forms.Button
    Friend WithEvents lstConditionExternal As System.Windows.Forms.ListBox
    Friend WithEvents txtConditionExternal As System.Windows.Forms.TextBox
    Friend WithEvents btnAddConditionExternal As System.Windows.Forms.Button
    Friend WithEvents chkAppend As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel_SetUpJoins As System.Windows.Forms.TableLayoutPanel

    Private m_strSQL As String
    Private m_strDescription As String
    Private m_blnUserCancel As Boolean
    Private m_aFiledNamesListFromDB As ArrayList
    Private m_strResultTableName As String = ""
    Private m_strCurrentDBPath As String
    Private cnnDb As System.Data.OleDb.OleDbConnection
    Private dstShowResult As New DataSet
    Private adpCurrentTable As New System.Data.OleDb.OleDbDataAdapter
    Private aSavedTemplateAsVVLCollection As New ArrayList
    Private strSQLWhenFormIsClosing_FinalUpdate As String = ""
    Private strSQLWhenFormIsClosing_FinalAppend As String = ""
    Private strAllMsgs(49) As String
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer
End Class
