''' <summary>
''' Asks the user which day to use (first day, last day or a day picked from a drop-down) and
''' exposes the answer through read-only properties once the form has closed. Load preselects the
''' first drop-down entry. FormClosing copies the checked option into the stored choice on every
''' close, including Cancel. Only the Close button clears the cancel flag, so a caller should check
''' UserCanceled before trusting the choice.
''' </summary>
Public Class frmAskAboutDate
    ''' <summary>
    ''' Stays -1 if no option is checked when the form closes.
    ''' </summary>
    Dim intUserChoice As Integer = -1
    ''' <summary>
    ''' Stays 1 unless the user-defined option is checked when the form closes.
    ''' </summary>
    Dim intUserChoiceValue As Integer = 1
    ''' <summary>
    ''' Starts True, so closing by Cancel or the title bar counts as cancelled.
    ''' </summary>
    Dim blnUserCancel As Boolean = True

    '0 means First day
    '1 means last day
    '2 means User defined day
    Public ReadOnly Property UserChoiceIndex() As Integer
        Get
            Return intUserChoice
        End Get
    End Property

    Public ReadOnly Property UserChoiceValue() As Integer
        Get
            Return intUserChoiceValue
        End Get
    End Property


    Public ReadOnly Property UserCanceled() As Integer
        Get
            Return blnUserCancel
        End Get
    End Property

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        blnUserCancel = False
        Me.Close()
    End Sub

    Private Sub frmAskAboutDate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If optFirstDay.Checked Then
            intUserChoice = 0
        End If
        If optLastDay.Checked Then
            intUserChoice = 1
        End If
        If optUserDefined.Checked Then
            intUserChoice = 2
            ' Turns the zero-based index into a one-based value, e.g. the third entry (index 2)
            ' gives 3.
            intUserChoiceValue = cboDate.SelectedIndex + 1
        End If
    End Sub

    Private Sub optUserDefined_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUserDefined.CheckedChanged
        Try
            ' The drop-down is shown only while the user-defined option is checked.
            If optUserDefined.Checked Then
                cboDate.Visible = True
            Else
                cboDate.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmAskAboutDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Index 0 makes the default user-defined value 1.
        cboDate.SelectedIndex = 0
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
