' Asks for one line of text: the caller sets the title, label, starting text and an optional
' suggestion list, and Load copies them onto the form and into the text box's autocomplete source.
' The buttons set the cancel flag and close. The FormClosing handler copies the typed text into
' UserInputText unless the dialog was canceled, so callers read UserCanceled and UserInputText
' after the form closes.
Option Strict On

Namespace EPIPHINY
Public Class frmAskForUserTextInput

    Private m_aobjArrayList As New System.Collections.ArrayList
    Private m_blnUserCanceled As Boolean
    Private m_strUserInputText As String
    Private m_strUserPredefinedTitle As String
    Private m_strUserPredefinedLabel As String

    ''' <summary>
    ''' Holds the suggestion strings handed to the text box in Load, with each list item added
    ''' through its ToString.
    ''' </summary>
    Private strColl As New AutoCompleteStringCollection

    Public Property UserPredefinedArrayList() As System.Collections.ArrayList
        Get
            Return m_aobjArrayList
        End Get
        Set(ByVal value As System.Collections.ArrayList)
            m_aobjArrayList = value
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

    Public Property UserInputText() As String
        Get
            Return m_strUserInputText
        End Get
        Set(ByVal value As String)
            m_strUserInputText = value
        End Set
    End Property

    Public Property UserPredefinedTitle() As String
        Get
            Return m_strUserPredefinedTitle
        End Get
        Set(ByVal value As String)
            m_strUserPredefinedTitle = value
        End Set
    End Property

    Public Property UserPredefinedLabel() As String
        Get
            Return m_strUserPredefinedLabel
        End Get
        Set(ByVal value As String)
            m_strUserPredefinedLabel = value
        End Set
    End Property

    Private Sub frmAskForUserOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            ' On cancel, UserInputText keeps whatever the caller set before showing the form.
            If Me.UserCanceled Then Exit Sub

            Me.UserInputText = Me.txtUserInput.Text

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmAskForUserOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            Me.Text = Me.UserPredefinedTitle
            Me.lblUserPredefined.Text = Me.UserPredefinedLabel
            Me.txtUserInput.Text = Me.UserInputText

            ' A missing or empty list leaves the text box's autocomplete source untouched.
            If Not Me.UserPredefinedArrayList Is Nothing AndAlso Me.UserPredefinedArrayList.Count > 0 Then
                For i As Integer = 0 To Me.UserPredefinedArrayList.Count - 1
                    Me.strColl.Add(Me.UserPredefinedArrayList(i).ToString)
                Next
                Me.txtUserInput.AutoCompleteCustomSource = Me.strColl
            End If

            ' The dialog starts out canceled, so closing by the title bar or any other way than OK
            ' discards the text; only btnOK clears the flag.
            Me.UserCanceled = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Clearing the flag before Close lets FormClosing copy the typed text.
        Me.UserCanceled = False
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.UserCanceled = True
        Me.Close()
    End Sub

End Class
End Namespace
