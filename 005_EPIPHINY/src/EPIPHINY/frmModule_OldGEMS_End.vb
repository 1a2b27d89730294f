Namespace EPIPHINY
''' <summary>
''' Last step of the GEMS import wizard: tells what was done with the GEMS database (copied,
''' linked or appended) and which dataset the project now works on. Finish closes it.
''' </summary>
Public Class frmModule_OldGEMS_End
    Inherits EPIPHINY.SYS_frmModuleWizardStepFrame

    ''' <summary>
    ''' These four values are set by the caller before the form is shown, because MakeSummary reads
    ''' them once at Load.
    ''' </summary>
    Public Property SelectedDatasetPath() As String
    ''' <summary>
    ''' The flags are checked independently, so each one that is true adds its own sentence to the
    ''' summary.
    ''' </summary>
    Public Property AppendDataSet() As Boolean
    Public Property CopyAsNewDataSet() As Boolean
    Public Property LinkAsNewDataSet() As Boolean

    Friend WithEvents rtfSummary As System.Windows.Forms.RichTextBox

    Public Sub New()
        MyBase.New()
        Me.rtfSummary = New System.Windows.Forms.RichTextBox()
        Me.rtfSummary.Location = New System.Drawing.Point(8, 16)
        Me.rtfSummary.Size = New System.Drawing.Size(392, 220)
        Me.rtfSummary.ReadOnly = True
        ' The summary box lives inside grpAction, which comes from the base wizard frame.
        Me.grpAction.Controls.Add(Me.rtfSummary)
        ' As the last step, the form hides Back and Cancel and relabels Next as Finish, which only
        ' closes the form.
        Me.btnBack.Visible = False
        Me.btnCancel.Visible = False
        Me.btnNext.Text = "&Finish"
        Me.Name = "frmModule_OldGEMS_End"
        Me.Text = " GEMS to EPIPHINY ...  Step 3"
    End Sub

    Private Sub frmModule_OldGEMS_End_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rtfSummary.Text = MakeSummary()
    End Sub

    Public Function MakeSummary() As String
        ' Example: with only CopyAsNewDataSet true, the text has four lines: the path, "copied
        ' into the project", "groups and limits were imported", and the current dataset.
        Dim strText As String = "GEMS database: " & SelectedDatasetPath & vbCrLf
        If CopyAsNewDataSet Then strText &= "It was copied into the project as a new dataset." & vbCrLf
        If LinkAsNewDataSet Then strText &= "It was linked as a new dataset." & vbCrLf
        If AppendDataSet Then strText &= "Its data were appended to the current dataset." & vbCrLf
        strText &= "The selected groups and limits were imported." & vbCrLf
        ' The current dataset is read from the project at the moment the summary is built.
        strText &= "Current dataset: " & MyProject.ProjectCurrentSelectedDB
        Return strText
    End Function

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Me.Close()
    End Sub

End Class
End Namespace
