' A dialog that reads table/field pairs and their valid values from the file at
' UserSelectedFilePath, lists the pairs in the combo box, and shows the matching values in the
' list box for whichever pair is picked. Load starts with UserCanceled set to True and clears it
' only once at least one pair has loaded. On closing, the user confirms the chosen pair, whose
' text is then stored in m_strMsg. The blnStartReact flag keeps the combo's change handler idle
' while items are being filled in.
Option Compare Text

Public Class frmAskAboutComboAndListOptions

    Private m_blnUserCancel As Boolean = False
    Private m_strMsg As String = ""
    Private m_strFilePath As String = ""
    Private m_strUserFinalSelection As String = "" 'usually the final selection is contained in m_strMsg

    ''' <summary>
    ''' Gates cboFieldNameFromLib_SelectedIndexChanged: False while Load fills the combo and while
    ''' PopulateListBoxBasedOnPairSelection refills lstAll.
    ''' </summary>
    Private blnStartReact As Boolean
    ''' <summary>
    ''' Filled by ProofReadingValidValueList; each item is read late-bound through its
    ''' FieldTableName and FieldName members.
    ''' </summary>
    Private aTableFieldValuePairs As New ArrayList
    Private aFieldValueVVLFromLib As New ArrayList

    Public Property UserCanceled() As Boolean
        Get
            UserCanceled = m_blnUserCancel
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCancel = value
        End Set
    End Property

    Public Property UserMessage() As String
        Get
            UserMessage = m_strMsg
        End Get
        Set(ByVal value As String)
            m_strMsg = value
        End Set
    End Property

    Public Property UserSelectedFilePath() As String
        Get
            UserSelectedFilePath = m_strFilePath
        End Get
        Set(ByVal value As String)
            m_strFilePath = value
        End Set
    End Property

    ''' <summary>
    ''' Reads m_strMsg, the same field as UserMessage, so after a confirmed close it returns the
    ''' chosen pair's text instead of the prompt.
    ''' </summary>
    Public ReadOnly Property UserFinalSelection() As String
        Get
            UserFinalSelection = m_strMsg
        End Get
    End Property

    ''' <summary>
    ''' Runs for every close, including the Me.Close calls in Load and in both buttons, so the
    ''' confirmation prompt lives here rather than in btnOK_Click.
    ''' </summary>
    Private Sub frmAskAboutSelection_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            If Me.UserCanceled = True Then
                Exit Sub
            End If

            ' Closing with no pair selected counts as a cancel, so no confirmation is shown.
            If Me.cboFieldNameFromLib.SelectedIndex = -1 Then
                Me.UserCanceled = True
                Exit Sub
            End If

            Dim strMsg As String = Me.cboFieldNameFromLib.Items(Me.cboFieldNameFromLib.SelectedIndex).ToString
            Dim strMsg2 As String
            Dim response As DialogResult
            strMsg2 = "Your final selection is " + strMsg + Chr(13) + Chr(10) + Chr(13) + Chr(10) _
                      + "Click OK to proceed;" + Chr(13) + Chr(10) _
                      + "Click Cancel to return."

            response = MessageBox.Show(strMsg2, EPI_ProductName_VT, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)

            ' Setting e.Cancel keeps the form open, letting the user pick another pair.
            If response = DialogResult.Cancel Then
                ' Cancel the Closing event from closing the form.
                e.Cancel = True
                Exit Sub
            End If

            Me.m_strMsg = strMsg 'set this to the final selection
            Me.UserCanceled = False
        Catch ex As Exception
            'Do nothing
        End Try
    End Sub

    Private Sub frmAskAboutSelection_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Me.blnStartReact = False

            ' Starting as canceled means any early close from invalid input, a failed proofread or
            ' an exception is reported to the caller as a cancel.
            Me.UserCanceled = True
            Me.lblMsg.Text = Me.UserMessage

            ' Or evaluates both operands, so File.Exists is called even when the path is empty.
            If Len(Me.UserSelectedFilePath) = 0 Or Not System.IO.File.Exists(Me.UserSelectedFilePath) Then
                MessageBox.Show("Invalid input", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If

            Dim blnThereAreMissingMandatoryFields As Boolean = False

            ' On a False result the form stays open with an empty combo, and UserCanceled is still
            ' True.
            If ProofReadingValidValueList(Me.UserSelectedFilePath, blnThereAreMissingMandatoryFields, True, Me.aTableFieldValuePairs, Me.aFieldValueVVLFromLib) = False Then
                Exit Sub
            End If

            For i = 0 To Me.aTableFieldValuePairs.Count - 1
                Me.cboFieldNameFromLib.Items.Add(Me.aTableFieldValuePairs.Item(i))
            Next

            ' Turned on before SelectedIndex is set below, so selecting the first pair fills
            ' lstAll straight away.
            Me.blnStartReact = True

            ' With no pairs loaded, UserCanceled stays True and the list box is left empty.
            If Me.cboFieldNameFromLib.Items.Count = 0 Then
                Me.lstAll.Items.Clear()
                Exit Sub
            Else
                Me.cboFieldNameFromLib.SelectedIndex = 0
                Me.UserCanceled = False
            End If
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Clearing UserCanceled first makes FormClosing show the confirmation instead of closing
    ''' silently.
    ''' </summary>
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Me.UserCanceled = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        ' With UserCanceled True, FormClosing exits at once without prompting.
        Me.UserCanceled = True
        Me.Close()
    End Sub

    Private Sub cboFieldNameFromLib_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboFieldNameFromLib.SelectedIndexChanged
        Try
            If Me.blnStartReact = False Then
                Exit Sub
            End If

            If Me.cboFieldNameFromLib.SelectedIndex = -1 Then
                Exit Sub
            End If

            ' SelectedItem is an Object, so these members are resolved late-bound at run time.
            Dim strGivenTableName As String = Me.cboFieldNameFromLib.SelectedItem.FieldTableName.ToString
            Dim strGivenFieldName As String = Me.cboFieldNameFromLib.SelectedItem.FieldName.ToString

            Call PopulateListBoxBasedOnPairSelection(strGivenTableName, strGivenFieldName)

            Exit Sub
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False only when both names are empty. Otherwise it keeps the values whose table and
    ''' field both match, ignoring case: for the pair ("Site", "Type"), a value stored under
    ''' "site"/"TYPE" is listed, but one stored under "Site"/"Kind" is not.
    ''' </summary>
    Private Function PopulateListBoxBasedOnPairSelection(strGivenTableName As String, strGivenFieldName As String) As Boolean
        If Len(strGivenTableName) = 0 And Len(strGivenFieldName) = 0 Then Return False
        Try
            Me.blnStartReact = False

            Me.lstAll.Items.Clear()
            For i = 0 To Me.aFieldValueVVLFromLib.Count - 1
                If Me.aFieldValueVVLFromLib.Item(i).FieldTableName.ToLower = strGivenTableName.ToLower Then
                    If Me.aFieldValueVVLFromLib.Item(i).FieldName.ToLower = strGivenFieldName.ToLower Then
                        Me.lstAll.Items.Add(Me.aFieldValueVVLFromLib.Item(i))
                    End If
                End If
            Next

            Me.blnStartReact = True
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


End Class
