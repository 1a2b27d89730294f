Option Explicit On
Imports System.Windows.Forms

Namespace EPIPHINY
''' <summary>
''' The caller sets the count, captions and checkbox flag before showing the form, then reads
''' UserCanceled, UserOptionIndex and UserRequestAskAgain after it closes.
''' </summary>
Public Class frmAskForUserOptions
    Private m_intUserTotalOptions As Integer                ' [2..4] Number of User options, at least 2, 4 at most
    Private m_blnUserShowCheckBox As Boolean                ' True or false to show the Remember the choice check box
    Private m_strUserOptionText1 As String                  ' Option 1 Radio Button caption
    Private m_strUserOptionText2 As String                  ' Option 2 Radio Button caption
    Private m_strUserOptionText3 As String                  ' Optional Option 3 Radio Button caption
    Private m_strUserOptionText4 As String                  ' Optional Option 4 Radio Button caption
    Private m_blnUserCanceled As Boolean                    ' Returns true if user canceled operation
    ''' <summary>
    ''' This stays -1 after Cancel or the X unless the caller set another value.
    ''' </summary>
    Private m_intUserOptionIndex As Integer = -1         ' index of the selected User option (1 based)
    Private m_intUserRequestAskAgain As Boolean             ' User requests the dialog to be shown again

    Public Property UserTotalOptions() As Integer
        Get
            Return m_intUserTotalOptions
        End Get
        Set(ByVal value As Integer)
            m_intUserTotalOptions = value
        End Set
    End Property

    Public Property UserShowCheckBox() As Boolean
        Get
            Return m_blnUserShowCheckBox
        End Get
        Set(ByVal value As Boolean)
            m_blnUserShowCheckBox = value
        End Set
    End Property

    Public Property UserOptionText1() As String
        Get
            Return m_strUserOptionText1
        End Get
        Set(ByVal value As String)
            m_strUserOptionText1 = value
        End Set
    End Property

    Public Property UserOptionText2() As String
        Get
            Return m_strUserOptionText2
        End Get
        Set(ByVal value As String)
            m_strUserOptionText2 = value
        End Set
    End Property

    Public Property UserOptionText3() As String
        Get
            Return m_strUserOptionText3
        End Get
        Set(ByVal value As String)
            m_strUserOptionText3 = value
        End Set
    End Property

    Public Property UserOptionText4() As String
        Get
            Return m_strUserOptionText4
        End Get
        Set(ByVal value As String)
            m_strUserOptionText4 = value
        End Set
    End Property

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

    Public Property UserRequestAskAgain() As Boolean
        Get
            Return m_intUserRequestAskAgain
        End Get
        Set(ByVal value As Boolean)
            m_intUserRequestAskAgain = value
        End Set
    End Property

    Private Sub frmAskForUserOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This runs for OK, Cancel and the X alike. The index and ask-again flag are written only
        ' while UserCanceled is False.
        Try
            ' Return if the UserCanceled is already true
            If UserCanceled Then Exit Sub

            ' Get the index of the checked Option button (1 based)
            If optUserOption1.Checked Then
                UserOptionIndex = 1
            ElseIf optUserOption2.Checked Then
                UserOptionIndex = 2
            ElseIf optUserOption3.Checked Then
                UserOptionIndex = 3
            Else
                ' This is reached whenever none of the first three buttons is checked.
                UserOptionIndex = 4
            End If

            ' Get the request from the user - do we need to ask again?
            If chkRememberChoice.Visible Then
                ' When the box is hidden, UserRequestAskAgain keeps its prior value, False unless
                ' the caller set it.
                UserRequestAskAgain = Not chkRememberChoice.Checked
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmAskForUserOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.SuspendLayout() ' reduces flickering

            ' increase width if strings are too long for Option Box
            ' extra 40%
            Dim intMaxTextWidth As Integer = 0
            For Each strText As String In New String() {UserOptionText1, UserOptionText2, UserOptionText3, UserOptionText4}
                intMaxTextWidth = Math.Max(intMaxTextWidth, TextRenderer.MeasureText(strText, optUserOption1.Font).Width)
            Next
            If optUserOption1.Left * 2 + intMaxTextWidth > Me.ClientSize.Width Then
                ' The widest caption decides whether the form widens: the buttons span the form,
                ' from their left margin to the same margin on the right.
                ' The product is rounded into Width, so 500 becomes 700.
                Me.Width = Me.Width * 1.4
            End If

            ' assign option button text labels
            optUserOption1.Text = UserOptionText1
            optUserOption2.Text = UserOptionText2

            ' evaluate if 3 or four user options are displayed
            If UserTotalOptions = 2 Then
                ' delete option button 3 and 4
                RemoveOptions3And4()
                ' This takes back about the two collapsed 28-pixel rows. MinimumSize still keeps
                ' the height at 190 or more.
                Me.Size = New Size(Me.Width, Me.Height - 60)
            End If
            ' A count outside 2..4 leaves all four buttons showing their designer captions.
            If UserTotalOptions = 3 Then
                optUserOption3.Text = UserOptionText3
                ' Unlike the two-option case, the form height is left as it is.
                RemoveOptions4()
            End If
            If UserTotalOptions = 4 Then
                optUserOption3.Text = UserOptionText3
                optUserOption4.Text = UserOptionText4
            End If

            ' evaluate if the remember choice check box is visible and assign value
            If UserShowCheckBox = True Then
                ' The designer hides the box, so False needs no branch.
                chkRememberChoice.Visible = True
            End If

            ' resume layout
            Me.ResumeLayout()

            ' Set userCanceled to true, so that if the form close event will be initiated without OK or Cancel
            ' it will mean that the form was closed with the X
            UserCanceled = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub RemoveOptions3And4()
        ' appropriately resize the layoutPanel and remove the unneeded controls
        Try
            ' Suspend the layout logic
            TableLayoutPanel1.SuspendLayout()

            ' Remove the controls
            TableLayoutPanel1.Controls.Remove(optUserOption3)
            TableLayoutPanel1.Controls.Remove(optUserOption4)

            ' Change the row height to 0
            TableLayoutPanel1.RowStyles.Item(4).Height = 0
            ' Rows 3 and 4 hold options 3 and 4 in the designer grid, so these indices must follow
            ' any move of those controls.
            TableLayoutPanel1.RowStyles.Item(3).Height = 0

            ' Resume the normal layout
            TableLayoutPanel1.ResumeLayout()
            TableLayoutPanel1.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RemoveOptions4()
        ' appropriately resize the layoutPanel and remove the unneeded controls
        Try
            ' Suspend the layout logic
            TableLayoutPanel1.SuspendLayout()

            ' Remove the controls
            TableLayoutPanel1.Controls.Remove(optUserOption4)

            ' Change the row height to 0
            TableLayoutPanel1.RowStyles.Item(4).Height = 0

            ' Resume the normal layout
            TableLayoutPanel1.ResumeLayout()
            TableLayoutPanel1.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clearing UserCanceled before Close lets FormClosing read the selection. Load leaves it True,
    ''' so closing with the window's X reports a cancel.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' the user OK-ed the decision
        UserCanceled = False

        ' close
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' FormClosing sees True and leaves UserOptionIndex and UserRequestAskAgain untouched.
        UserCanceled = True
        Me.Close()
    End Sub
End Class
End Namespace
