Namespace EPIPHINY
''' <summary>
''' Asks for the name of a query template and its schedule before the query window saves it
''' (frmQueryMainNew2.SaveQueryTemplate). UserCanceled stays True unless OK closes the window with a
''' name; ScheduleIndex is the chosen schedule, -1 when none is chosen.
''' </summary>
Public Class frmSaveQueryTemplate
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtTemplateName As System.Windows.Forms.TextBox
    Friend WithEvents lblSchedule As System.Windows.Forms.Label
    Friend WithEvents cboSchedule As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    ''' <summary>
    ''' Starting True means closing by the title bar's close box, which runs neither button handler,
    ''' still counts as cancelled.
    ''' </summary>
    Private m_blnUserCanceled As Boolean = True

    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCanceled
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCanceled = value
        End Set
    End Property

    ''' <summary>
    ''' The getter trims and the setter does not, so a name of only spaces reads back as empty and
    ''' OK refuses it, and text set with outer spaces reads back without them.
    ''' </summary>
    Public Property TemplateName() As String
        Get
            Return txtTemplateName.Text.Trim
        End Get
        Set(ByVal value As String)
            txtTemplateName.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The value goes straight to the combo box, so setting anything outside -1 to 5 makes the
    ''' ComboBox throw; the items exist from the constructor, so the caller can set it before
    ''' showing.
    ''' </summary>
    Public Property ScheduleIndex() As Integer
        Get
            Return cboSchedule.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            cboSchedule.SelectedIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Controls are built and filled here rather than on load, so TemplateName and ScheduleIndex
    ''' can be set by the caller as soon as the form is constructed.
    ''' </summary>
    Public Sub New()
        lblName = New System.Windows.Forms.Label
        txtTemplateName = New System.Windows.Forms.TextBox
        lblSchedule = New System.Windows.Forms.Label
        cboSchedule = New System.Windows.Forms.ComboBox
        btnOK = New System.Windows.Forms.Button
        btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        lblName.Text = "Template Name:"
        lblName.Location = New System.Drawing.Point(12, 15)
        lblName.AutoSize = True
        txtTemplateName.Location = New System.Drawing.Point(110, 12)
        txtTemplateName.Size = New System.Drawing.Size(250, 20)
        lblSchedule.Text = "Schedule:"
        lblSchedule.Location = New System.Drawing.Point(12, 45)
        lblSchedule.AutoSize = True
        ' DropDownList allows only the listed items, so the user cannot type a schedule and the
        ' index always points into the six entries or is -1.
        cboSchedule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboSchedule.Location = New System.Drawing.Point(110, 42)
        cboSchedule.Size = New System.Drawing.Size(250, 21)
        ' The query window reads the index back from the template (3 and 4 are the two dated ones).
        cboSchedule.Items.AddRange(New Object() {"None", "Schedule 1", "Schedule 2", "Forward 2 Year", "3 Year Backward", "Schedule 5"})
        btnOK.Text = "OK"
        btnOK.Location = New System.Drawing.Point(204, 76)
        btnCancel.Text = "Cancel"
        btnCancel.Location = New System.Drawing.Point(285, 76)
        ' Enter and Escape run the same Click handlers as the buttons, so the empty-name check
        ' also applies when Enter is pressed.
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
        Me.ClientSize = New System.Drawing.Size(374, 110)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lblName, txtTemplateName, lblSchedule, cboSchedule, btnOK, btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmSaveQueryTemplate"
        Me.Text = "Save Query Template"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Because TemplateName is trimmed, "   " gives length 0 here and the form stays open with
        ' UserCanceled still True.
        If Len(TemplateName) = 0 Then
            MessageBox.Show("Please give the template a name.", "Save Query Template", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        UserCanceled = False
        ' DialogResult is never set, so ShowDialog's return does not tell OK from Cancel; callers
        ' must read UserCanceled.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Set again so that a form reused after an earlier OK does not keep the False from that
        ' OK.
        UserCanceled = True
        Me.Close()
    End Sub
End Class
End Namespace
