Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Namespace EPIPHINY
''' <summary>
''' Wizard step that previews SQL_Statement's result in a read-only grid and reports the user's
''' choice through UserNextAction.
''' </summary>
Public Class frmOpenTableSelectFields
    Inherits System.Windows.Forms.Form


#Region "Private Declaration"
    '----------------------------------------------------
    Private m_strSQL As String 'save the SQL statement need to added
    Private m_strTableName As String 'save the table name need to be added
    Private m_strNextAction As String '-- tell this dialog want to close or move to next step

   
 Public blnRefreshNow As Boolean
#End Region

#Region "Get and Set Clasue"
    '------------------------------------------------------------
    Public Property SQL_Statement() As String
        Get
            SQL_Statement = m_strSQL
        End Get
        Set(ByVal Value As String)
            m_strSQL = Value
        End Set
    End Property
    '-----------------------------------------------------------
    Public Property ReportTableName() As String
        Get
            ReportTableName = m_strTableName
        End Get
        Set(ByVal Value As String)
            m_strTableName = Value
        End Set
    End Property

    '-------Set or get the next action the user chose
    Public Property UserNextAction() As String
        Get
            UserNextAction = m_strNextAction
        End Get
        Set(ByVal Value As String)
            m_strNextAction = Value
        End Set
    End Property
#End Region


#Region "Local Variable that need to used all over the place"
    Private cnnDb As OleDbConnection
    Private dstShowResult As New DataSet
    Private adpCurrentTable As New OleDbDataAdapter
#End Region


#Region "Local Function"
    Private Sub frmOpenTableSelectFields_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillOutDatagrid()
    End Sub
    ''' <summary>
    ''' Returns True once the grid is bound, or False after showing the error together with the SQL
    ''' that failed.
    ''' </summary>
    Private Function FillOutDatagrid() As Boolean

        '-----------This function prepares the disconnected architecture of the database
        'and shows the result in the preview grid
        'It only likes to select 1,000 record at this moment for preview and insert
        
        'Get the ConnectionBuilder.ConnectionString
        Dim gstrLocalConnectionString As String
        Dim objCommandBuilder As New OleDbCommandBuilder

        ' The shared connection object must point at the current project database before its
        ' ConnectionString is read.
        g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB
        gstrLocalConnectionString = g_objConnString.ConnectionString
        cnnDb = New OleDbConnection(gstrLocalConnectionString)

        Try
            cnnDb.Open()
            '' this step -- pass command to command object
            'Create the SelectCommand.
            adpCurrentTable.SelectCommand = New OleDbCommand(SQL_Statement, cnnDb)

            'Create the CommandBuilder
            objCommandBuilder = New OleDbCommandBuilder(adpCurrentTable)

            ' Both rows and tables are cleared so a refill rebuilds the schema, which lets a newly
            ' added field show up as a column.
            dstShowResult.Clear()
            dstShowResult.Tables.Clear()

            'Fill only the initial 1,000 rows
            adpCurrentTable.Fill(dstShowResult, 0, 1000, "CurrentTable")

            'Get the Default view of the data returned
            Dim view1 As DataView = dstShowResult.Tables("CurrentTable").DefaultView
            ' Fill stops at 1,000 rows, so reaching 1,000 is taken to mean the cap was hit. A
            ' table of exactly 1,000 rows also gets the partial-data note.
            If dstShowResult.Tables("CurrentTable").Rows.Count > 999 Then
                StatusBarPanel2.Text = "Showing data of table: " & ReportTableName & "   It only shows partial of the real data to speed up the loading process."
            Else
                StatusBarPanel2.Text = "Showing data of table: " & ReportTableName
            End If
            DataGrid1.DataSource = view1
            DataGrid1.AlternatingBackColor = System.Drawing.Color.LightGray
            cnnDb.Close()
            FillOutDatagrid = True
        Catch ex As Exception
            MessageBox.Show(Err.Description & vbCrLf & SQL_Statement, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cnnDb.Close()
            FillOutDatagrid = False
        End Try

    End Function
#End Region

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Callers check this value: "CloseAll" here, "Next" in GotoNextStep.
        UserNextAction = "CloseAll"
        Me.Close()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If MakeANewCopy() = True Then
            GotoNextStep()
        End If
    End Sub

    Private Function MakeANewCopy() As Boolean

    End Function
    Private Sub GotoNextStep()
        UserNextAction = "Next"
        ' Hide keeps the form loaded so the caller can read UserNextAction.
        Me.Hide()
    End Sub


    Private Sub btnAddFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFields.Click
        Try
            Dim FormAddNewField As New frmAddNewField
            FormAddNewField.ShowDialog()
            ' The grid is reloaded only when a field was actually added.
            If FormAddNewField.AddFieldSuccess = True Then
                FillOutDatagrid()
            End If
            FormAddNewField.Dispose()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

End Class
End Namespace
