Partial Public Class frmSE

    ''' <summary>
    ''' Holds the database path taken from the text box, and CheckGEMS reads it when it points the
    ''' shared connection settings at that file.
    ''' </summary>
    Private strPathInput As String

    ''' <summary>
    ''' Pre-fills the path box with a default database two folder levels above the executable's
    ''' folder, and leaves it empty if no file is there.
    ''' </summary>
    Private Sub frmSE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Dim strGEMSdefaultMDE As String
            Dim strGemsFileLocation As String
            Dim tmpstring As String

            tmpstring = System.IO.Path.GetDirectoryName(Windows.Forms.Application.ExecutablePath)
            ' For an executable in C:\A\B\C, GetParent gives C:\A\B and .Parent gives C:\A, so the
            ' default path is built under C:\A; a folder too shallow for this fails and ends up in
            ' the handler below.
            strGemsFileLocation = System.IO.Directory.GetParent(tmpstring).Parent.FullName
            strGEMSdefaultMDE = strGemsFileLocation & "\Contoso Systems\GEMSxp_V6\GEMSxp_V6.mde"

            If IO.File.Exists(strGEMSdefaultMDE) Then
                txtPath.Text = strGEMSdefaultMDE
            Else
                txtPath.Text = ""
            End If

            'boolean to remember we are running from SE version.  Used in setting the g_objError.ShowUserForm logic.
            RunningAsSE = True

        Catch ex As Exception
            ' Inside a Catch, Err reflects the caught exception; the form closes because it cannot
            ' start in a usable state.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Continues only after the path is non-empty, exists on disk and passes CheckGEMS; then it
    ''' swaps this form for the main form.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try

            ' An empty box is ignored with no message.
            If Len(txtPath.Text) = 0 Then
                Return
            End If
            strPathInput = txtPath.Text

            If IO.File.Exists(strPathInput) = False Then
                MessageBox.Show("Your GEMS path is invalid, please try again.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            ' CheckGEMS already shows its own message on every failure, so nothing more is
            ' reported here.
            If CheckGEMS() = False Then
                Exit Sub
            End If

            Dim frmMain As New frmMain_ValiTest

            'Windows Update KB896656 - add icon to taskbar
            Me.ShowInTaskbar = False
            ' This form is hidden rather than closed while the main form is open, and it closes
            ' only after that dialog returns.
            Me.Hide()
            frmMain.ShowDialog()
            'Since form is shown modally, code will not continue from here until frmMain closes
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Only fills and checks the path box; the database check runs when OK is clicked.
    ''' </summary>
    Private Sub btnFindGEMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindGEMS.Click

        Try

            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Find GEMSxp_V6.mde"
                .Filter = "GEMSxp_V6.mde (*.mde)|*.mde|All Files (*.*)|*.*"
                .FilterIndex = 1
            End With

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtPath.Text = OpenFileDialog1.FileName 'changed from .mdb
            Else
                ' A cancelled dialog leaves the existing path untouched.
                Exit Sub 'exit on cancel click
            End If

            strPathInput = txtPath.Text

            If IO.File.Exists(strPathInput) = False Then
                MessageBox.Show("Your GEMS path is invalid, please try again.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Sets the shared connection file path before reading ConnectionString, so the connection
    ''' string reflects the chosen file; every failure shows a message and returns False.
    ''' </summary>
    Private Function CheckGEMS() As Boolean

        'Check GEMS.
        g_objDbConnString.ConnectionFilePath = strPathInput

        Dim strConn As String = g_objDbConnString.ConnectionString
        Dim objConnection As New Data.OleDb.OleDbConnection(strConn)
        Dim adapter As New Data.OleDb.OleDbDataAdapter
        Dim dataset As New DataSet
        Dim myTable As New DataTable
        Dim sql As String = "SELECT * from [Access Error Codes] where [ErrorCode]=3194"

        Try
            objConnection.Open()
            adapter.SelectCommand = New Data.OleDb.OleDbCommand(sql, objConnection)
            dataset.Clear()
            ' Rows are loaded into a table named "CurrentTable", which is read back on the next
            ' line.
            adapter.Fill(dataset, "CurrentTable")
            myTable = dataset.Tables("CurrentTable")

            If myTable.Rows.Count = 0 Then
                MessageBox.Show("Could not continue: " & vbCrLf & "GEMS is invalid, please contact " & gValiTestConst.Web_ObviroSupportEmail & " for help.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' Only the second column of the first matching row is used; any further rows are
            ' ignored.
            Dim strString As String = myTable.Rows(0).Item(1).ToString

            If Len(strString) = 0 Then
                MessageBox.Show("Could not continue: " & vbCrLf & "GEMS is invalid, please contact " & gValiTestConst.Web_ObviroSupportEmail & " for help.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' The numeric check runs before CInt; values that still cannot convert, for example
            ' because they overflow Integer, are caught below.
            If IsNumeric(strString) = False Then
                MessageBox.Show("Could not continue: " & vbCrLf & "GEMS is invalid, please contact " & gValiTestConst.Web_ObviroSupportEmail & " for help.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' The integer is divided by a fixed constant, and the Double result is read as an OLE
            ' Automation day count, with any fraction becoming the time of day.
            Dim dateTimeValue As DateTime = DateTime.FromOADate(CInt(strString) / 4233)

            ' Fails only when the stored moment is strictly earlier than now; an equal moment
            ' passes.
            If Date.Compare(dateTimeValue, Now) < 0 Then
                MessageBox.Show("Could not continue: " & vbCrLf & "GEMS expired, please contact " & gValiTestConst.Web_ObviroSupportEmail & " for help.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Connection, query and date-conversion errors all end here as a False result.
            MessageBox.Show("Could not continue: " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

End Class
