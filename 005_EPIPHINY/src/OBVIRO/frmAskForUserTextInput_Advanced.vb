' A dialog that asks for one line of text, prefilled from a caller's value or a default, with
' optional autocomplete suggestions. The caller sets the title, label, suggestion list, initial
' text and default text before showing the form, and Load copies them into the controls. Load then
' marks the dialog as canceled, so only the OK button clears that flag. Closing after OK copies
' the textbox into UserInputText, and the caller reads that value together with UserCanceled.
#Region " Imports "
#End Region

Namespace EPIPHINY
Public Class frmAskForUserTextInput_Advanced

    Private m_aobjArrayList As New ArrayList
    Private m_blnUserCanceled As Boolean
    Private m_strUserInputText As String
    Private m_strUserPreferedText As String
    Private m_strUserPredefinedTitle As String
    Private m_strUserPredefinedLabel As String

    ''' <summary>
    ''' Filled once in Load from UserPredefinedArrayList, then attached to the textbox as its custom
    ''' autocomplete source.
    ''' </summary>
    Dim strColl As New AutoCompleteStringCollection()


#Region " Public Properties "

    Public Property UserPredefinedArrayList() As ArrayList
        Get
            Return Me.m_aobjArrayList
        End Get
        Set(ByVal value As ArrayList)
            Me.m_aobjArrayList = value
        End Set
    End Property

    Public Property UserCanceled() As Boolean
        Get
            Return Me.m_blnUserCanceled
        End Get
        Set(ByVal value As Boolean)
            Me.m_blnUserCanceled = value
        End Set
    End Property

    Public Property UserInputText() As String
        Get
            Return Me.m_strUserInputText
        End Get
        Set(ByVal value As String)
            Me.m_strUserInputText = value
        End Set
    End Property

    Public Property UserPreferedText() As String
        Get 
            Return Me.m_strUserPreferedText
        End Get
        Set(value As String) 
            Me.m_strUserPreferedText = value
        End Set
    End Property

    Public Property UserPredefinedTitle() As String
        Get
            Return Me.m_strUserPredefinedTitle
        End Get
        Set(value As String)
            Me.m_strUserPredefinedTitle = value
        End Set
    End Property

    Public Property UserPredefinedLabel() As String
        Get
            Return Me.m_strUserPredefinedLabel
        End Get
        Set(value As String)
            Me.m_strUserPredefinedLabel = value
        End Set
    End Property
#End Region

#Region " Private Methods "

    Private Sub frmAskForUserOptions_FormClosing(ByVal sender As Object, _
                                                ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' On cancel, UserInputText keeps whatever the caller set before showing the form, so
            ' callers must check UserCanceled rather than the text.
            If Me.UserCanceled Then Exit Sub

            Me.UserInputText = Me.txtUserInput.Text

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, _
                                      MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmAskForUserOptions_Load(ByVal sender As Object, _
                                          ByVal e As System.EventArgs) Handles Me.Load
    Try
        Me.Text = Me.UserPredefinedTitle

        lblUserPredefined.Text = Me.UserPredefinedLabel

            ' Len returns 0 for both Nothing and an empty string. For example, if UserInputText
            ' was never set and UserPreferedText is "abc", the box shows "abc".
            If 0 = Len(Me.UserInputText) Then
                txtUserInput.Text = Me.UserPreferedText
            Else
                txtUserInput.Text = Me.UserInputText
            End If

            If Not Me.UserPredefinedArrayList Is Nothing Then
                If Me.UserPredefinedArrayList.Count > 0 Then

                    For i As Integer = 0 To Me.UserPredefinedArrayList.Count - 1

                        ' Each item is converted with ToString, so items that are not strings are
                        ' offered as their text form.
                        strColl.Add(Me.UserPredefinedArrayList.Item(i).ToString())
                    
                    Next i

                    txtUserInput.AutoCompleteCustomSource = strColl
                End If
            End If

            ' Set last so that closing by Cancel or by the window's close box still counts as
            ' canceled.
            Me.UserCanceled = True
            
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, _
                                      MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Cleared before Close so the FormClosing handler copies the typed text.
        Me.UserCanceled = False

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.UserCanceled = True

        Me.Close()
    End Sub

    Private Sub btnReset_Click(sender As System.Object, e As System.EventArgs) Handles btnReset.Click
        Try

            ' Restores the default text, not the caller's initial UserInputText. Any exception
            ' here is silently ignored.
            Me.txtUserInput.Text = Me.UserPreferedText

        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
End Namespace
