' Shows a picker that lists the text-typed fields from a caller-supplied list in a checked list
' box and reports which one the user chose. Before showing the form, the caller sets
' AllFieldsList, and can also set UserSelectedFieldName to pre-check an entry and
' UserPredefinedLabel to change the caption. On load, the box is filled from the list. On closing,
' the highlighted entry is copied into UserSelectedFieldName unless Cancel was pressed. The caller
' then reads UserCanceled and UserSelectedFieldName.
Namespace EPIPHINY
Public Class frmSimpleTextFieldsSelector

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts as False, so closing with the window's close box counts as not canceled and the
    ''' highlighted field is still taken.
    ''' </summary>
    Private m_blnQuit As Boolean
    Private m_aOriginalFieldList As New ArrayList
    Private m_strSelectedFieldName As String = ""
    Private m_strLabel As String = "Eligible Fields"

    Public Property UserCanceled() As Boolean
        Get
            Return m_blnQuit
        End Get
        Set(ByVal Value As Boolean)
            m_blnQuit = Value
        End Set
    End Property

    Public Property AllFieldsList() As ArrayList
        Get
            Return m_aOriginalFieldList
        End Get
        Set(ByVal Value As ArrayList)
            m_aOriginalFieldList = Value
        End Set
    End Property

    Public Property UserSelectedFieldName() As String
        Get
            Return m_strSelectedFieldName
        End Get
        Set(ByVal Value As String)
            m_strSelectedFieldName = Value
        End Set
    End Property

    Public Property UserPredefinedLabel() As String
        Get
            Return m_strLabel
        End Get
        Set(ByVal Value As String)
            m_strLabel = Value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        UserCanceled = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserCanceled = True
        Me.Close()
    End Sub

    Private Sub frmQueryFieldsSelector_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            lblMessage.Text = UserPredefinedLabel
            ' With an empty list the form closes at once; nothing is selected then, so
            ' UserSelectedFieldName keeps whatever the caller passed in.
            If Not LoadFieldsSelectorTemplate() Then
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmQueryFieldsSelector_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Try
            If UserCanceled Then Exit Sub

            ' The result comes from the highlighted row, not the check marks; the selection
            ' handler keeps these in step.
            If chklstFields.SelectedIndex >= 0 Then
                UserSelectedFieldName = chklstFields.Items(chklstFields.SelectedIndex)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Function LoadFieldsSelectorTemplate() As Boolean

        Try

            ' False here makes the load handler close the form.
            If AllFieldsList.Count = 0 Then Return False

            chklstFields.Items.Clear()

            For i = 0 To AllFieldsList.Count - 1
                ' Compares case-insensitively against the type name, so a field whose format is
                ' System.Int32 is skipped and only System.String fields appear.
                If AllFieldsList(i).FieldDataFormat.ToString.ToLower = "System.String".ToLower Then

                    ' Pre-checks the entry equal to the caller's earlier choice.
                    If AllFieldsList(i).FieldValidValue.ToString = UserSelectedFieldName Then
                        chklstFields.Items.Add(AllFieldsList(i).FieldValidValue.ToString, True)
                    Else
                        chklstFields.Items.Add(AllFieldsList(i).FieldValidValue.ToString, False)
                    End If
                End If
            Next
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    Private Sub chklstFields_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chklstFields.SelectedIndexChanged

        Try

            ' Unchecking every row and then checking only the clicked one makes the checked list
            ' box behave as a single-choice list.
            For i = 0 To chklstFields.Items.Count - 1
                chklstFields.SetItemChecked(i, False)
            Next

            chklstFields.SetItemChecked(chklstFields.SelectedIndex, True)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


End Class
End Namespace
