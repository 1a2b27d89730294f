Namespace EPIPHINY
''' <summary>
''' Step 1 of the GEMS import wizard: the user picks a GEMS Access database and whether it is
''' copied into the project, linked as it is, or appended to the current dataset. Next hands
''' these to frmModule_OldGEMS_Step1; when that step asks to close the wizard (CloseParent), this
''' form closes too, otherwise it shows again.
''' </summary>
Public Class frmModule_OldGEMS_Start
    Inherits EPIPHINY.SYS_frmModuleWizardStepFrame

    Friend WithEvents lblIntro As System.Windows.Forms.Label
    Friend WithEvents txtDatabasePath As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents optCopy As System.Windows.Forms.RadioButton
    Friend WithEvents optLink As System.Windows.Forms.RadioButton
    Friend WithEvents optAppend As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    Public Sub New()
        MyBase.New()
        Me.lblIntro = New System.Windows.Forms.Label()
        Me.txtDatabasePath = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.optCopy = New System.Windows.Forms.RadioButton()
        Me.optLink = New System.Windows.Forms.RadioButton()
        Me.optAppend = New System.Windows.Forms.RadioButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.lblIntro.Location = New System.Drawing.Point(8, 16)
        Me.lblIntro.Size = New System.Drawing.Size(392, 32)
        Me.lblIntro.Text = "Select a GEMS database (*.mdb) and how it joins the current project."
        Me.txtDatabasePath.Location = New System.Drawing.Point(8, 56)
        Me.txtDatabasePath.Size = New System.Drawing.Size(310, 20)
        Me.btnBrowse.Location = New System.Drawing.Point(324, 54)
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.Text = "Browse..."
        Me.optCopy.Location = New System.Drawing.Point(16, 96)
        Me.optCopy.Size = New System.Drawing.Size(380, 24)
        Me.optCopy.Text = "Copy the database into the project as a new dataset"
        ' All three options share grpAction, so they are mutually exclusive. Checking Copy at the
        ' start means exactly one mode is always chosen.
        Me.optCopy.Checked = True
        Me.optLink.Location = New System.Drawing.Point(16, 124)
        Me.optLink.Size = New System.Drawing.Size(380, 24)
        Me.optLink.Text = "Link the database as a new dataset"
        Me.optAppend.Location = New System.Drawing.Point(16, 152)
        Me.optAppend.Size = New System.Drawing.Size(380, 24)
        Me.optAppend.Text = "Append its data to the current dataset"
        Me.grpAction.Controls.Add(Me.lblIntro)
        Me.grpAction.Controls.Add(Me.txtDatabasePath)
        Me.grpAction.Controls.Add(Me.btnBrowse)
        Me.grpAction.Controls.Add(Me.optCopy)
        Me.grpAction.Controls.Add(Me.optLink)
        Me.grpAction.Controls.Add(Me.optAppend)
        ' Back is disabled because this is the first step.
        Me.btnBack.Enabled = False
        Me.Name = "frmModule_OldGEMS_Start"
        Me.Text = " GEMS to EPIPHINY ...  Step 1"
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        With OpenFileDialog1
            ' The dialog opens in the preferred GEMS database folder. The file name is cleared so
            ' that an earlier choice is not offered again.
            .InitialDirectory = g_objAiFolder.GetPreferredFolder(enuPreferredFolder.GEMS_Database)
            .Title = "Select GEMS Database"
            .Filter = "Access Database (*.mdb)|*.mdb|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With
        ' Cancelling the dialog leaves the path box unchanged.
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
        ' The path can also be typed by hand, which is why PrepareNextStep checks it again before
        ' use.
        txtDatabasePath.Text = OpenFileDialog1.FileName
    End Sub

    ''' <summary>
    ''' The next step as Next opens it, with the chosen database and mode; Nothing when the path
    ''' is not an existing file.
    ''' </summary>
    Public Function PrepareNextStep() As frmModule_OldGEMS_Step1
        ' File.Exists is false for an empty path, a missing file or a folder. All three show the
        ' error and return Nothing.
        If Not System.IO.File.Exists(txtDatabasePath.Text) Then
            MessageBox.Show("Invalid file path: " & vbCrLf & txtDatabasePath.Text, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End If
        ' A fresh step form is built on every Next, so nothing from an earlier attempt carries
        ' over.
        Dim frmStep As New frmModule_OldGEMS_Step1
        frmStep.SelectedDatasetPath = txtDatabasePath.Text
        ' Because the options are exclusive, exactly one of these three flags is true.
        frmStep.CopyAsNewDataSet = optCopy.Checked
        frmStep.LinkAsNewDataSet = optLink.Checked
        frmStep.AppendDataSet = optAppend.Checked
        Return frmStep
    End Function

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim frmStep As frmModule_OldGEMS_Step1 = PrepareNextStep()
        ' Nothing means the error has already been shown, so this step stays open.
        If frmStep Is Nothing Then Exit Sub
        ' This form is hidden while the next step runs modally, so only one wizard window shows at
        ' a time.
        Me.Visible = False
        frmStep.ShowDialog()
        ' CloseParent is read only after ShowDialog returns, once the later steps have finished.
        If frmStep.CloseParent Then
            Me.Close()
        Else
            ' This form reappears with the path and option unchanged, so the user can adjust them
            ' and press Next again.
            Me.Visible = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel closes the wizard before any later step has been opened.
        Me.Close()
    End Sub

End Class
End Namespace
