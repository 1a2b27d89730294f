' Asks the user for one line of text and offers the strings from UserPredefinedArrayList as
' autocomplete suggestions. The caller sets the title, label, starting text and list before
' showing the form. Load applies these values and marks the dialog as canceled by default. OK
' clears that mark, and FormClosing then copies the typed text into UserInputText. After the form
' closes, the caller reads UserCanceled and UserInputText.
Option Explicit On 
Option Strict On

Imports System.Collections


Public Class frmAskForUserTextInput

#Region "variables"

    Dim m_aobjArrayList As New ArrayList
    Dim m_blnUserCanceled As Boolean
    Dim m_strUserInputText As String
    Dim m_strUserPredefinedTitle As String
    Dim m_strUserPredefinedLabel As String

    ''' <summary>
    ''' Suggestions are added here during Load and become the text box's custom autocomplete source.
    ''' </summary>
    Dim strColl As New AutoCompleteStringCollection

#End Region

#Region "methods"

    Private Sub frmAskForUserOptions_FormClosing(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.FormClosingEventArgs) _
    Handles MyBase.FormClosing

        Try

            ' When the dialog is canceled, UserInputText keeps the value it had before the form
            ' was shown.
            If Me.UserCanceled = True Then

                Exit Try

            End If

            Me.UserInputText = Me.txtUserInput.Text


        Catch ex As Exception

            ' Inside a Catch block, Visual Basic fills the Err object from the exception, so its
            ' description and number describe the error just caught.
            MessageBox.Show(Err.Description, _
                    "Error number: " & Err.Number, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub frmAskForUserOptions_Load(ByVal sender As Object, _
    ByVal e As System.EventArgs) _
    Handles MyBase.Load

        Try

            Me.Text = Me.UserPredefinedTitle
            Me.lblUserPredefined.Text = Me.UserPredefinedLabel

            ' Pre-filling the box lets the user edit a previous value rather than type it again.
            Me.txtUserInput.Text = Me.UserInputText

            If (Me.UserPredefinedArrayList IsNot Nothing) Then

                If (Me.UserPredefinedArrayList.Count > 0) Then

                    ' Each entry is turned into text with ToString, so the list may hold any
                    ' object type.
                    For intI = 0 To Me.UserPredefinedArrayList.Count - 1

                        Me.strColl.Add(Me.UserPredefinedArrayList(intI).ToString)

                    Next

                    'srtColl is not disposable, so simply assign:
                    Me.txtUserInput.AutoCompleteCustomSource = strColl

                End If

            End If

            'In case user closes window, this will be considered canceled, assume by default
            Me.UserCanceled = True


        Catch ex As Exception

            MessageBox.Show(Err.Description, _
                    "Error number: " & Err.Number, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles btnOK.Click

        ' Clearing the cancel flag that Load set is what makes FormClosing keep the typed text.
        Me.UserCanceled = False
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) _
    Handles btnCancel.Click

        Me.UserCanceled = True
        Me.Close()

    End Sub

#End Region

#Region "properties"

    ''' <summary>
    ''' The list may be set to Nothing or left empty; in either case Load adds no suggestions.
    ''' </summary>
    Public Property UserPredefinedArrayList() As ArrayList
        Get

            Return m_aobjArrayList

        End Get
        Set(ByVal value As ArrayList)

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

#End Region

End Class
