' Shows a dialog where the user replaces the dataset path recorded for one group file. Load fills
' the read-only boxes from SelectedGroup, so the caller must assign SelectedGroup before showing
' the form. The buttons set UserCanceled and SameActionForTheRest and then call Close. FormClosing
' validates the new path and publishes it through SelectedDatasetPath. The caller reads these
' three properties after the form closes.
Imports System.IO
Imports EltaTix

Namespace EPIPHINY
Public Class frmGroupFileDatasetPathReset
    ''' <summary>
    ''' Created once with the form; the SelectedGroup setter writes into this instance and never
    ''' replaces it.
    ''' </summary>
    Private m_objGroup As New clsGeneralGroup
    Private m_blnUserCancel As Boolean
    Private m_blnSameActionForTheRest As Boolean
    Private m_strFinalPath As String

#Region "Properties"
    Public Property SelectedGroup() As clsGeneralGroup
        Get
            Return m_objGroup
        End Get
        Set(ByVal value As clsGeneralGroup)
            ' Properties are copied into the form's own object instead of reassigning the field,
            ' so the getter returns m_objGroup rather than the object that was assigned.
            m_objGroup.CopyAllGroupPropertiesFrom(value)
        End Set
    End Property

    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCancel = value
        End Set
    End Property

    Public Property SameActionForTheRest() As Boolean
        Get
            Return m_blnSameActionForTheRest
        End Get
        Set(ByVal value As Boolean)
            m_blnSameActionForTheRest = value
        End Set
    End Property

    Public Property SelectedDatasetPath() As String
        Get
            Return m_strFinalPath
        End Get
        Set(ByVal value As String)
            m_strFinalPath = value
        End Set
    End Property

#End Region

    Private Sub frmGroupFileDatasetPathReset_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Cancel and Skip All set this flag, so those closes skip validation. Any other close,
            ' including the window's close box, is validated because the flag starts False.
            If Me.UserCanceled = True Then Exit Sub

            If Len(Me.txtNewDbPath.Text) = 0 Then
                MessageBox.Show("Please enter a valid dataset path.", g_objPublic.EPI_PRODUCTNAME, _
                               MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                ' Setting e.Cancel keeps the form open so the user can correct the path.
                ' SelectedDatasetPath keeps its earlier value.
                e.Cancel = True
                Exit Sub
            End If

            ' Text containing "@" anywhere bypasses the File.Exists check and is accepted as
            ' typed; for example "a@b" passes while "C:\missing.mdb" is rejected.
            If InStr(Me.txtNewDbPath.Text, "@", CompareMethod.Text) = 0 Then
                If File.Exists(Me.txtNewDbPath.Text) = False Then
                    MessageBox.Show("Please enter a valid dataset path.", g_objPublic.EPI_PRODUCTNAME, _
                                   MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    e.Cancel = True
                    Exit Sub
                End If
            End If

            ' These are read only after both checks pass. Skip All's True is kept because the
            ' canceled path exits before reaching here.
            Me.SameActionForTheRest = Me.chkUseItForTheRest.Checked
            Me.SelectedDatasetPath = Me.txtNewDbPath.Text

        Catch ex As Exception
            ' The handler does not set e.Cancel here, so the form still closes after the error is
            ' shown.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmGroupFileDatasetPathReset_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.txtName.Text = Me.SelectedGroup.GroupListName
            Me.txtGroupFilePath.Text = Me.SelectedGroup.GroupListPath
            Me.txtOldDBPath.Text = Me.SelectedGroup.DataSetPath

            'initialize the new path to the original path
            Me.txtNewDbPath.Text = Me.SelectedGroup.DataSetPath
            ' Red marks a path still equal to the old one. Only the dialog or the double-click
            ' shortcut turns it black; typing leaves the colour unchanged.
            Me.txtNewDbPath.ForeColor = Color.Red

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Find the dataset"

                .Filter = "Access file (*.mdb;*.mde;*.accdb)|*.mdb;*.mde;*.accdb|All Files (*.*)|*.*"
                ' FilterIndex is 1-based, so 1 selects the Access file entry rather than All
                ' Files.
                .FilterIndex = 1 'assign the filter to database file
                ' Cleared so the dialog does not prefill an earlier selection.
                .FileName = ""

            End With

            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                Me.txtNewDbPath.Text = OpenFileDialog1.FileName
                Me.txtNewDbPath.ForeColor = Color.Black
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.UserCanceled = False

        ' Close raises FormClosing, which may cancel the close if the path fails validation.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.UserCanceled = True

        Me.Close()
    End Sub

    Private Sub btnSkipAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkipAll.Click
        Me.UserCanceled = True
        ' With UserCanceled also True, this closes without validation and tells the caller to skip
        ' the remaining groups as well.
        Me.SameActionForTheRest = True
        Me.Close()
    End Sub

    Private Sub txtNewDbPath_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewDbPath.DoubleClick
        Try
            ' Double-clicking offers the project's currently selected database as the new path,
            ' but only when that file exists; otherwise the box is left unchanged.
            If File.Exists(MyProject.ProjectCurrentSelectedDB) = True Then
                Me.txtNewDbPath.Text = MyProject.ProjectCurrentSelectedDB
                Me.txtNewDbPath.ForeColor = Color.Black
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtOldDBPath_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOldDBPath.DoubleClick
        Try
            Dim fldr As String
            Dim val As String

            val = Me.txtOldDBPath.Text
            ' Opens the folder that holds the old dataset, not the file itself. Any exception from
            ' the path or from starting the process is shown by the catch.
            fldr = System.IO.Path.GetDirectoryName(val)
            System.Diagnostics.Process.Start(fldr)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtGroupFilePath_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroupFilePath.DoubleClick
        Try
            Dim val As String

            val = Me.txtGroupFilePath.Text
            ' Passes the group file path itself, not its folder, to Process.Start.
            System.Diagnostics.Process.Start(val)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
End Namespace
