''' <summary>
''' Dialog that collects a positive whole-number precision from the cboPrecision combo box. Load
''' preselects an entry. OK and Cancel record whether the user canceled and close the form.
''' FormClosing checks the entry only when the user did not cancel, and keeps the form open on bad
''' input. Callers read UserCanceled and then UserOptionIndex, which ends up holding the precision
''' value itself rather than a list position.
''' </summary>
Public Class frmAskForUserOptions

    Private m_blnUserCanceled As Boolean
    ''' <summary>
    ''' Stays -1 until a close passes validation, so a canceled dialog leaves it at -1.
    ''' </summary>
    Private m_intUserOptionIndex As Integer = -1

    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCanceled
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCanceled = value
        End Set
    End Property
    Public Property UserOptionIndex() As Integer
        Get
            Return m_intUserOptionIndex
        End Get
        Set(ByVal value As Integer)
            m_intUserOptionIndex = value
        End Set
    End Property

    Private Sub frmAskForUserOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' A canceled close skips validation. Closing from the title bar leaves UserCanceled
            ' False unless Cancel set it, so that path is checked the same way as OK.
            If Me.UserCanceled Then Exit Sub

            If Not IsNumeric(cboPrecision.Text.ToString) Then
                MessageBox.Show("Please select a valid precision value.", modSystem_ValiTest.EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
                Exit Sub
            End If

            Dim l_intPrecision As Integer = CInt(cboPrecision.Text.ToString)
            ' CInt rounds, so comparing it with CDbl rejects fractions: "2.5" gives 2 against 2.5
            ' and fails. "0" or "-3" fail the positivity test.
            If l_intPrecision <= 0 OrElse l_intPrecision <> CDbl(cboPrecision.Text.ToString) Then
                MessageBox.Show("Please select a valid precision value.", modSystem_ValiTest.EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
                Exit Sub
            End If

            Me.UserOptionIndex = l_intPrecision

        Catch ex As Exception
            ' Any conversion error, such as a number too large for Integer, lands here and keeps
            ' the form open.
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
        End Try
    End Sub

    Private Sub frmAskForUserOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Preselects the sixth list entry. If the list has fewer items, this throws and only
            ' shows the error.
            cboPrecision.SelectedIndex = 5
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.UserCanceled = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.UserCanceled = True
        Me.Close()
    End Sub
End Class
