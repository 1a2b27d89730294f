' An edit dialog for one event's name, start and end dates, two flags and comments. The caller
' sets objSelectedEvent, MyEventList and PositionInList before showing it, and SetUpUI copies the
' event into the controls on load. Edits are saved only by UpdateChangeInstantly, which writes the
' controls back into objSelectedEvent and then into the list entry at PositionInList. It runs
' either from OK, for a "New Group" name, or from the confirmation prompt in Closing.
' SaveUpdatedSampleDate tells the caller afterwards whether that save happened.
Imports System.ComponentModel

Namespace EPIPHINY
Public Class frmEditDateItem

    Dim m_SaveUpdated As Boolean ' True if update event info into original copy 
    Dim m_Changed As Boolean ' True if data has been changed 
    ''' <summary>
    ''' Index of the MyEventList entry that a save overwrites.
    ''' </summary>
    Dim m_intPosition As Integer
    Dim m_aEventList As ArrayList
    ''' <summary>
    ''' Working copy shown in the controls; it is overwritten before the list entry is updated.
    ''' </summary>
    Public objSelectedEvent As New clsEvent

    Public Property SaveUpdatedSampleDate() As Boolean
        Get
            Return m_SaveUpdated
        End Get
        Set(ByVal Value As Boolean)
            m_SaveUpdated = Value
        End Set
    End Property

    Public Property Changed() As Boolean
        Get
            Return m_Changed
        End Get
        Set(ByVal Value As Boolean)
            m_Changed = Value
        End Set
    End Property

    Public Property PositionInList() As Integer
        Get
            Return m_intPosition
        End Get
        Set(ByVal Value As Integer)
            m_intPosition = Value
        End Set
    End Property

    Public Property MyEventList() As ArrayList
        Get
            Return m_aEventList
        End Get
        Set(ByVal Value As ArrayList)
            m_aEventList = Value
        End Set
    End Property

    Private Sub frmDataEditDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Changed = False
        SaveUpdatedSampleDate = False
        SetUpUI()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' An empty name keeps the form open and flags the textbox until the text changes.
        If Len(txtName.Text) = 0 Then
            ErrorProvider_frmQ.SetError(txtName, "Please enter a valid name")
            Exit Sub
        End If

        ' Spaces and case are ignored, so "new group" becomes "NEWGROUP" and matches. A Yes saves
        ' at once, so the Closing check then finds no differences and does not prompt again. Any
        ' other name just closes, leaving the save prompt to Closing.
        If txtName.Text.Replace(" ", "").ToUpper = "NewGroup".ToUpper Then
            Dim iResult As DialogResult
            iResult = MessageBox.Show("Do you want to use such a general name 'New Group' for your group?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If iResult = Windows.Forms.DialogResult.No Then Exit Sub
            UpdateChangeInstantly()
            SaveUpdatedSampleDate = True
        End If

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub SetUpUI()
        txtName.Text = objSelectedEvent.EventName
        dtpStart.Value = objSelectedEvent.StartDate
        dtpEnd.Value = objSelectedEvent.EndDate
        chkAsEvent.Checked = objSelectedEvent.AsEvent
        chkDefault.Checked = objSelectedEvent.AsDefault
        rtfComments.Text = objSelectedEvent.Comments
    End Sub

    Private Sub UpdateChangeInstantly()
        objSelectedEvent.EventName = txtName.Text
        objSelectedEvent.StartDate = dtpStart.Value
        objSelectedEvent.EndDate = dtpEnd.Value
        objSelectedEvent.AsEvent = chkAsEvent.Checked
        objSelectedEvent.AsDefault = chkDefault.Checked
        objSelectedEvent.Comments = rtfComments.Text

        ' The entry is updated in place through the late-bound copyAnEventFrom rather than
        ' replaced.
        MyEventList.Item(PositionInList).copyAnEventFrom(objSelectedEvent)
    End Sub

    Private Sub chkAsEvent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAsEvent.CheckedChanged
        ' AsEvent and AsDefault are exclusive: checking AsEvent clears and locks AsDefault.
        If chkAsEvent.Checked = True Then
            chkDefault.Enabled = False
            chkDefault.Checked = False
        Else
            chkDefault.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns False only for an empty name, after a message. Otherwise it sets Changed when any
    ''' field differs from objSelectedEvent, and it never resets Changed to False.
    ''' </summary>
    Private Function ExamUpdate() As Boolean
        If objSelectedEvent.Comments <> rtfComments.Text Then
            Changed = True
        End If

        If Len(txtName.Text) <> 0 Then
            If objSelectedEvent.EventName <> txtName.Text Then
                Changed = True
            End If
        Else
            MessageBox.Show("Event name is invalid.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        If objSelectedEvent.AsEvent <> chkAsEvent.Checked Then
            Changed = True
        End If

        If objSelectedEvent.AsDefault <> chkDefault.Checked Then
            Changed = True
        End If

        If objSelectedEvent.StartDate <> dtpStart.Value Then
            Changed = True
        End If

        If objSelectedEvent.EndDate <> dtpEnd.Value Then
            Changed = True
        End If
        Return True
    End Function

    Private Sub frmDataEditDate_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles MyBase.Closing
        Dim iResult As DialogResult

        ' Any exception here is swallowed and the form closes without further prompts.
        Try
            ' With an empty name, e.Cancel is not set, so the form still closes without saving.
            If ExamUpdate() = False Then Exit Sub
            If Changed Then
                iResult = MessageBox.Show("Event info has been changed, do you want to update permenently?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                If iResult = Windows.Forms.DialogResult.Yes Then
                    UpdateChangeInstantly()
                    SaveUpdatedSampleDate = True
                End If

                If iResult = Windows.Forms.DialogResult.No Then SaveUpdatedSampleDate = False

                ' Cancel keeps the dialog open with Changed still True, so the next close asks
                ' again.
                If iResult = Windows.Forms.DialogResult.Cancel Then e.Cancel = True
            End If

        Catch objException As Exception
        End Try
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Clears the error set by the OK validation.
        ErrorProvider_frmQ.SetError(txtName, "")
    End Sub
End Class
End Namespace
