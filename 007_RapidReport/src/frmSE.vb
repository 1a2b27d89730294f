' Lets the user choose an .mde database, first filled in from a fixed path two folders above the
' executable's folder, and validates it before opening the main report form. Load guesses the path
' and sets the RunningAsSE flag. The browse and OK buttons both store the chosen path in
' strPathInput, which CheckGEMS reads. CheckGEMS points the shared connection-string object at
' that file and reads one error-code row. It rejects the file when that row is missing, empty or
' non-numeric, or when it yields a date before now. Only a passing check hides this form and shows
' the main form modally, closing this one afterward.
Imports System.Data.OleDb
Imports EltaTix

Public Class frmSE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path last accepted by OK or the browse dialog; CheckGEMS reads it, so it must be set first.
    ''' </summary>
    Dim strPathInput As String

#Region " Windows Form Designer generated code "

	#Region " Constructor "
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub
	#End Region

#End Region

    Private Sub frmSE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim strSE_GEMS_FolderPath As String
            Dim tempPath As String
            ' GetParent of the executable's folder, then .Parent, climbs two levels: an executable
            ' in C:\A\B\C\bin gives C:\A\B.
            tempPath = System.IO.Directory.GetParent(System.IO.Path.GetDirectoryName(Application.ExecutablePath)).Parent.FullName
            strSE_GEMS_FolderPath = tempPath
            strSE_GEMS_FolderPath += "\Contoso Geo\GEMSxp_V6\GEMSxp_V6.mde"
            If System.IO.File.Exists(strSE_GEMS_FolderPath) Then
                '====File Exists====
                txtPath.Text = strSE_GEMS_FolderPath
                '===================
            Else
                txtPath.Text = ""
            End If

            RunningAsSE = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
        End Try
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Len(txtPath.Text) = 0 Then
            Exit Sub
        End If
        strPathInput = txtPath.Text
        If Not System.IO.File.Exists(strPathInput) Then
            MessageBox.Show("Your GEMS path is invalid, please try again.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The form is hidden rather than closed while the main form runs, then closed after it
        ' returns.
        If CheckGEMS() Then
            Dim frmTempCls As New frmMain_RR
            ShowInTaskbar = False
            Hide()
            frmTempCls.ShowDialog()
            Close()
        End If
    End Sub

    Private Sub btnFindGEMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindGEMS.Click
        Try
            With OpenFileDialog1
                .FileName = "GEMSxp_V6.mde"
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Find GEMSxp_V6.mde"
                .Filter = "GEMSxp_V6.mde (*.mde)|*.mde|All Files (*.*)|*.*"
                .FilterIndex = 1
            End With

            ' Browsing only fills the text box and repeats OK's existence check; CheckGEMS still
            ' runs only when OK is pressed.
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtPath.Text = OpenFileDialog1.FileName
            Else
                Exit Sub
            End If
            strPathInput = txtPath.Text
            If Not System.IO.File.Exists(strPathInput) Then
                MessageBox.Show("Your GEMS path is invalid, please try again.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Function CheckGEMS() As Boolean
        ' The shared connection-string object keeps this path after the call, whether or not the
        ' check passes.
        g_objDbConnString.ConnectionFilePath = strPathInput
        Dim strConnectionString As String = g_objDbConnString.ConnectionString
        Dim _SQL_CnGEMS As New OleDbConnection(strConnectionString)
        Dim _SQL_Da As New OleDbDataAdapter
        Dim _SQL_Ds As New DataSet
        Dim _SQL_Dt As New DataTable
        Dim _SQL_String As String = "SELECT * from [Access Error Codes] where [ErrorCode]=3194"

        Try
            _SQL_CnGEMS.Open()
            _SQL_Da.SelectCommand = New OleDbCommand(_SQL_String, _SQL_CnGEMS)
            _SQL_Ds.Clear()
            ' Only the first row's second column is read below; any extra rows are ignored.
            _SQL_Da.Fill(_SQL_Ds, "CurrentTable")
            _SQL_Dt = _SQL_Ds.Tables("CurrentTable")
            If _SQL_Dt.Rows.Count = 0 Then
                CheckGEMS = False
                MessageBox.Show("Could not continue: " & vbCrLf & _
                    "GEMS is invalid, please contact " & gRapidReportConst.Web_ObviroSupportEmail & " for help.", "Error: Unknown", MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckGEMS = False
                Exit Function
            End If
            Dim _String_Key1_Date As String

            _String_Key1_Date = _SQL_Dt.Rows(0).Item(1).ToString

            ' A null cell converts to an empty string, so it fails here rather than in IsNumeric.
            If Len(_String_Key1_Date) = 0 Then
                MessageBox.Show("Could not continue: " & vbCrLf & _
                    "GEMS is invalid, please contact " & gRapidReportConst.Web_ObviroSupportEmail & " for help.", "Error: Unknown", MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckGEMS = False
                Exit Function
            End If

            If Not IsNumeric(_String_Key1_Date) Then
                MessageBox.Show("Could not continue: " & vbCrLf & _
                    "GEMS is invalid, please contact " & gRapidReportConst.Web_ObviroSupportEmail & " for help.", "Error: Unknown", MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckGEMS = False
                Exit Function
            End If

            Dim _Date_KeyExpireDate As Date
            ' CInt rounds the text to an integer before it is divided by the constant, and the
            ' quotient is read as an OLE Automation date; for example, 8466 gives 2.0. A value too
            ' large for Integer throws and is handled by the Catch.
            _Date_KeyExpireDate = Date.FromOADate(CInt(_String_Key1_Date) / 4233)

            'compare date

            If _Date_KeyExpireDate < Now Then
                MessageBox.Show("Could not continue: " & vbCrLf & _
                    "GEMS expired, please contact " & gRapidReportConst.Web_ObviroSupportEmail & " for help.", "Error: Unknown", MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckGEMS = False
                Exit Function
            End If
            CheckGEMS = True

        Catch ex As Exception
            ' Failures opening or querying the file also end here and return False.
            MessageBox.Show("Could not continue: " & vbCrLf & Err.Description, "System Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            CheckGEMS = False
        End Try

    End Function

End Class
