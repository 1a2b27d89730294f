' Lists every file matching a pattern under a root folder and its subfolders, then checks that
' each one can be opened and read to the end, and exposes the outcome through UserPassChecking.
' UserDefinedRootFolder and UserDefinedFileType must be set before the form loads, because the
' Load handler searches with them straight away. Load fills the list and only then enables the
' test link. The link handler reads the listed files in order and stops at the first failure.
' m_clrResultForeColor carries the label's original colour between the two handlers.
Imports System.IO

Public Class frmTempLibraryFilesChecking
    Private m_strFolder As String
    ''' <summary>
    ''' Passed to Directory.GetFiles as its search pattern, so it can hold wildcards such as
    ''' "*.txt".
    ''' </summary>
    Private m_strExternsion As String
    ''' <summary>
    ''' Saved on load so a PASS after an earlier "Failed." gets the label's original colour back.
    ''' </summary>
    Private m_clrResultForeColor As Drawing.Color
    Private m_blnPassChecking As Boolean = False

    Public Property UserDefinedRootFolder() As String
        Get
            Return m_strFolder
        End Get
        Set(ByVal value As String)
            m_strFolder = value
        End Set
    End Property


    Public Property UserDefinedFileType() As String
        Get
            Return m_strExternsion
        End Get
        Set(ByVal value As String)
            m_strExternsion = value
        End Set
    End Property


    Public Property UserPassChecking() As Boolean
        Get
            Return m_blnPassChecking
        End Get
        Set(ByVal value As Boolean)
            m_blnPassChecking = value
        End Set
    End Property


    Private Sub frmTempLibraryFilesChecking_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Kept disabled until the list is filled, so the test cannot start before the search
            ' has finished.
            Me.lnkTest.Enabled = False
            m_clrResultForeColor = Me.lblResult.ForeColor
            Dim files() As String = Nothing
            ' GetFiles throws if the folder is empty, invalid or missing; the Catch below then
            ' clears the flag and closes the form.
            files = Directory.GetFiles(Me.UserDefinedRootFolder, Me.UserDefinedFileType, SearchOption.AllDirectories)
            Dim intCount As Integer
            If files.Length > 0 Then
                Me.lstAllFiles.Items.Clear()
                For intCount = 0 To files.Length - 1
                    Me.lstAllFiles.Items.Add(files(intCount))
                Next
            Else
                System.Windows.Forms.MessageBox.Show("Could not find specified files (" & _
                                                     Me.UserDefinedFileType & _
                                                     ") on your local machine under (" & _
                                                     Me.UserDefinedRootFolder & ").", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.UserPassChecking = False
                ' Exit Sub follows because Close does not stop the rest of the handler from
                ' running.
                Me.Close()
                Exit Sub
            End If
            Me.lnkTest.Enabled = True

        Catch exp As Exception
            Me.UserPassChecking = False
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub

    Private Sub lnkTest_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTest.LinkClicked
        Try
            Dim intCount As Integer
            Dim strFileWithFullPath As String
            Dim strFileExistAndAccessable As String

            ' With nothing listed, the check fails and the OK button is still shown by the Finally
            ' block.
            If Me.lstAllFiles.Items.Count = 0 Then
                Me.UserPassChecking = False
                Exit Sub
            Else
                strFileWithFullPath = ""
                strFileExistAndAccessable = ""

                Dim strFileName As String = ""
                For intCount = 0 To Me.lstAllFiles.Items.Count - 1
                    strFileWithFullPath = Me.lstAllFiles.Items.Item(intCount).ToString()
                    Me.lblFilePath.Text = strFileWithFullPath
                    Try
                        'Read the whole file line by line to confirm it can be accessed.
                        Using oTextStreamReader As StreamReader = File.OpenText(strFileWithFullPath)
                        ' Peek returns -1 at end of stream, so every line is read, which forces a
                        ' full read of the file; the text itself is thrown away.
                        Do While oTextStreamReader.Peek <> -1
                            strFileExistAndAccessable = oTextStreamReader.ReadLine
                        Loop
                        oTextStreamReader.Close()
                        End Using

                    Catch ex As Exception
                        Me.lblResult.ForeColor = Drawing.Color.Red
                        Me.lblResult.Text = "Failed."
                        System.Windows.Forms.MessageBox.Show("File: " & strFileWithFullPath & " is not accessable." & Chr(13) & Chr(10) & _
                       Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Copies the failing path to the clipboard so the user can paste it
                        ' somewhere else.
                        System.Windows.Forms.Clipboard.SetDataObject(strFileWithFullPath)
                        Me.UserPassChecking = False
                        ' Stops at the first unreadable file and leaves the link enabled, so the
                        ' test can be run again.
                        Exit Sub

                    End Try
                    Me.lblResult.ForeColor = m_clrResultForeColor
                    ' The label is set after each file, so when the loop ends it shows the last
                    ' file's result.
                    Me.lblResult.Text = "PASS"
                Next
                ' Reached only when every listed file was read without an exception.
                Me.UserPassChecking = True
                Me.lnkTest.Enabled = False
            End If

        Catch exp As Exception
            Me.UserPassChecking = False
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on pass, on failure and on an early exit, so the user always has a way to close
            ' the form.
            Me.btnOK.Visible = True
            Me.btnOK.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Only closes the form; UserPassChecking keeps whatever value the test left in it.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Me.Close()
        Catch exp As Exception
        End Try

    End Sub

End Class
