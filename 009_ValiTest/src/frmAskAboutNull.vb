''' <summary>
''' A dialog that records which of three option buttons is checked when it closes, exposing 0 (empty
''' spaces), 1 (null) or 2 (both) through UserChoiceIndex for the caller to read afterwards.
''' </summary>
Public Class frmAskAboutNull
    ''' <summary>
    ''' Stays -1 if no option is checked at close.
    ''' </summary>
    Private intUserChoice As Integer = -1
    Public ReadOnly Property UserChoiceIndex() As Integer
        Get
            'possible values: 0: empty spaces, 1: null, 2: both
            Return intUserChoice
        End Get
    End Property

    Private Sub frmAskAboutNull_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If optEmptySpace.Checked Then
            intUserChoice = 0
        End If
        ' Separate Ifs, so if several were checked the later one wins.
        If optNull.Checked Then
            intUserChoice = 1
        End If
        If optBoth.Checked Then
            intUserChoice = 2
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
