' A dialog that collects a text value and a two-way option choice, seeded by properties the caller
' sets before showing it. Load copies the title, label and option captions onto the controls,
' fills the text box's autocomplete list from the supplied ArrayList, and matches the text box's
' enabled state to the option. It then marks the dialog as canceled by default. Only the OK button
' clears UserCanceled, and only then does FormClosing copy the text and option back into
' UserInputText and UserOptionIndex, so the caller should check UserCanceled before reading them.
Namespace EPIPHINY

Public Class frmAskForUserTextInput_Advanced2

    'the new addition of a user option.
    'hide the option to give users an array list which in turn will pre-populate the 
    'auto-complete dropdown in the user input field 
    Private m_aobjArrayList As New ArrayList
    ''' <summary>
    ''' Read once in Load, where each item's ToString becomes an autocomplete entry; setting Nothing
    ''' is allowed and just skips autocomplete.
    ''' </summary>
    Public Property UserPredefinedArrayList() As ArrayList
        Get
            Return m_aobjArrayList
        End Get
        Set(ByVal value As ArrayList)
            m_aobjArrayList = value
        End Set
    End Property

    'add option not only to return a user canceled event
    'but also allow for the calling method to supply an option
    'that changes the querey 
    Private m_blnUserCanceled As Boolean
    ''' <summary>
    ''' False until Load sets it True; after the form closes, True means the output properties were
    ''' not refreshed.
    ''' </summary>
    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCanceled
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCanceled = value
        End Set
    End Property

    Private m_strUserInputText As String
    ''' <summary>
    ''' Serves as both input and output: Load puts its value in the text box, and FormClosing
    ''' overwrites it with the box's text only after OK.
    ''' </summary>
    Public Property UserInputText() As String
        Get
            Return m_strUserInputText
        End Get
        Set(ByVal value As String)
            m_strUserInputText = value
        End Set
    End Property

    Private m_strUserPredefinedTitle As String
    Public Property UserPredefinedTitle() As String
        Get
            Return m_strUserPredefinedTitle
        End Get
        Set(ByVal value As String)
            m_strUserPredefinedTitle = value
        End Set
    End Property

    Private m_strUserPredefinedLabel As String
    Public Property UserPredefinedLabel() As String
        Get
            Return m_strUserPredefinedLabel
        End Get
        Set(ByVal value As String)
            m_strUserPredefinedLabel = value
        End Set
    End Property


    Private m_strUserPredefinedOptionLabel1 As String
    Public Property UserPredefinedOptionLabel1() As String
        Get
            Return m_strUserPredefinedOptionLabel1
        End Get
        Set(ByVal value As String)
            m_strUserPredefinedOptionLabel1 = value
        End Set
    End Property
    Private m_strUserPredefinedOptionLabel2 As String
    Public Property UserPredefinedOptionLabel2() As String
        Get
            Return m_strUserPredefinedOptionLabel2
        End Get
        Set(ByVal value As String)
            m_strUserPredefinedOptionLabel2 = value
        End Set
    End Property

    ''' <summary>
    ''' -1 means no choice has been recorded; after an OK close it holds 0 when optUseAs is checked
    ''' and 1 otherwise.
    ''' </summary>
    Private m_intUserOptionIndex As Integer = -1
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

            'if the user canceled or closed the form using the "X", then 
            'let the calling method know.
            If Me.UserCanceled = True Then
                ' Leaving here skips the write-back, so a canceled dialog returns whatever values
                ' the caller passed in.
                Exit Sub
            End If

            Me.UserInputText = txtUserInput.Text
            ' Every state other than optUseAs checked maps to 1, so the index never stays at -1
            ' after OK.
            If Me.optUseAs.Checked = True Then
                Me.UserOptionIndex = 0
            Else
                Me.UserOptionIndex = 1
            End If

        Catch ex As Exception

            ' The error is shown rather than rethrown, so the form still closes.
            MessageBox.Show(Err.Description, _
                    "Error number: " & Err.Number, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Assigned as the text box's custom source only when the supplied list has at least one item.
    ''' </summary>
    Private strColl As New AutoCompleteStringCollection

    Private Sub frmAskForUserOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            'set user input if it has been supplied
            Me.Text = Me.UserPredefinedTitle
            lblUserPredefined.Text = Me.UserPredefinedLabel
            txtUserInput.Text = Me.UserInputText
            lblOption1.Text = Me.UserPredefinedOptionLabel1
            lblOption2.Text = Me.UserPredefinedOptionLabel2


            ' A Nothing or empty list leaves the text box's autocomplete source as the designer
            ' set it.
            If Not (m_aobjArrayList Is Nothing) Then
                If m_aobjArrayList.Count > 0 Then
                    For i As Integer = 0 To m_aobjArrayList.Count - 1
                        strColl.Add(m_aobjArrayList(i).ToString())
                    Next
                    txtUserInput.AutoCompleteCustomSource = strColl
                End If
            End If


            ' Makes the text box's enabled state match whichever option is checked before the user
            ' sees the form.
            ResetOptionAndText()

            ' Set last so that closing by Cancel, the X or any path other than OK counts as
            ' canceled.
            Me.UserCanceled = True

        Catch ex As Exception

            MessageBox.Show(Err.Description, _
                    "Error number: " & Err.Number, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Must be cleared before Close, because FormClosing runs during Close and reads this flag.
        Me.UserCanceled = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.UserCanceled = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fires on changes to optUseInput, while the check it calls reads optUseAs.
    ''' </summary>
    Private Sub btnUseUnified_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUseInput.CheckedChanged
        ResetOptionAndText()

    End Sub
    Private Sub ResetOptionAndText()
        Try

            ' When optUseAs is checked the text box is locked, yet FormClosing still copies its
            ' text into UserInputText after OK.
            If Me.optUseAs.Checked = True Then
                'Use Option 1 as MDI graph title
                Me.txtUserInput.Enabled = False
            Else
                'use User input as MDI Graph Title
                Me.txtUserInput.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, _
                      "Error number: " & Err.Number, _
                      MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

End Class
End Namespace
