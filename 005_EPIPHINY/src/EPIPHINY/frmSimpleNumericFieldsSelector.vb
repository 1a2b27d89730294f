' A modal picker for choosing one field from a caller-supplied list of field descriptors. Before
' showing the form, the caller sets AllFieldsList, can set UserSelectedFieldName to pre-check an
' entry, and can set UserPredefinedIncludeDT to also offer date/time fields. Load fills the
' checked list with the eligible names, or closes the form at once as canceled if nothing can be
' loaded. When the form closes without a cancel, the highlighted name goes back into
' UserSelectedFieldName, and UserSelectedFieldIsDT reports whether that field's format is
' date/time. The caller should read UserCanceled before using either result.
Namespace EPIPHINY
Public Class frmSimpleNumericFieldsSelector

#Region " Class Variables "

    ''' <summary>
    ''' Only the two buttons and a failed Load set this. Closing by any other route leaves it at its
    ''' prior value, which is False unless the caller set it.
    ''' </summary>
    Private m_blnQuit As Boolean
    ''' <summary>
    ''' Elements are accessed late-bound through FieldValidValue, which is the shown name, and
    ''' FieldDataFormat, which decides eligibility. Every element must expose both members.
    ''' </summary>
    Private m_aOriginalFieldList As New ArrayList
    Private m_strSelectedFieldName As String = ""
    Private m_blnIncludeDateTime As Boolean = False
    ''' <summary>
    ''' Written only in the Closing handler. It stays False when date/time fields are not offered or
    ''' when no list entry matches the chosen name.
    ''' </summary>
    Private m_blnFinalFieldIsDateTime As Boolean = False

#End Region 'End Class Variables --------------------------------------------------------------

#Region " Properties "

    Public Property UserCanceled() As Boolean
        Get
            Return m_blnQuit
        End Get
        Set(ByVal Value As Boolean)
            m_blnQuit = Value
        End Set 'value----------------------------------------------------------------------------
    End Property 'UserCanceled()---------------------------------------------------------------------

    Public Property AllFieldsList() As ArrayList
        Get
            Return m_aOriginalFieldList
        End Get
        Set(ByVal Value As ArrayList)
            m_aOriginalFieldList = Value
        End Set 'value----------------------------------------------------------------------------
    End Property 'AllFieldsList () ----------------------------------------------------------------

    ''' <summary>
    ''' This is both an input and an output. Before showing, it names the entry to pre-check. After
    ''' a non-canceled close, it holds the highlighted entry, if there was one.
    ''' </summary>
    Public Property UserSelectedFieldName() As String
        Get
            Return m_strSelectedFieldName
        End Get
        Set(ByVal Value As String)
            m_strSelectedFieldName = Value
        End Set 'value----------------------------------------------------------------------------
    End Property 'UserSelectedFieldName() --------------------------------------------------------

    Public Property UserPredefinedIncludeDT() As Boolean
        Get
            Return m_blnIncludeDateTime
        End Get
        Set(ByVal Value As Boolean)
            m_blnIncludeDateTime = Value
        End Set 'value----------------------------------------------------------------------------
    End Property 'UserPredefinedIncludeDT () --------------------------------------------------------

    ''' <summary>
    ''' Meaningful only after a non-canceled close with UserPredefinedIncludeDT set to True.
    ''' </summary>
    Public ReadOnly Property UserSelectedFieldIsDT() As Boolean
        Get
            Return m_blnFinalFieldIsDateTime
        End Get
    End Property 'UserSelectedFieldIsDT () --------------------------------------------------------

#End Region 'End Properties -------------------------------------------------------------------

#Region " Subrutines "

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        UserCanceled = False
        Me.Close()

    End Sub 'Private Sub btnOK_Click
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        UserCanceled = True
        Me.Close()

    End Sub 'Private Sub btnCancel_Click

    Private Sub frmQueryFieldsSelector_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'initialize label
            If Me.UserPredefinedIncludeDT = True Then
                lblMessage.Text = "Eligible Fields"
            Else
                lblMessage.Text = "Eligible Numeric Fields"
            End If 'If Me.UserPredefinedIncludeDT = True Then

            ' Calling Close inside Load ends the dialog before it is shown. Marking it canceled
            ' makes the Closing handler skip writing any result.
            If Not Me.LoadFieldsSelectorTemplate() Then
                ' no fields listed; close form
                UserCanceled = True
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub 'Private Sub frmQueryFieldsSelector_Load()

    Private Sub frmQueryFieldsSelector_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            'set variables
            If UserCanceled() = True Then
                ' Returning here leaves UserSelectedFieldName at the caller's input and
                ' UserSelectedFieldIsDT unchanged.
                Return
            End If 'If UserCanceled() = True Then

            ' This reads the highlighted row, not the checked rows. Pre-checking in
            ' LoadFieldsSelectorTemplate sets only the check mark, so if OK is pressed before any
            ' row is clicked, SelectedIndex is -1 and the preset name is kept as the result.
            If chklstFields.SelectedIndex >= 0 Then
                Me.UserSelectedFieldName = chklstFields.Items.Item(chklstFields.SelectedIndex)
            End If 'If chklstFields.SelectedIndex >= 0 Then

            'if user added Date Time field, knows whether field is DT
            If Me.UserPredefinedIncludeDT = True Then
                Dim intCounter As Integer
                ' Linear search by name, where the first matching descriptor decides the date/time
                ' flag. For example, with two descriptors both named "Depth", only the format of
                ' the earlier one is tested.
                For intCounter = 0 To Me.AllFieldsList.Count - 1

                    If Me.AllFieldsList.Item(intCounter).FieldValidValue.ToString = Me.UserSelectedFieldName Then
                        m_blnFinalFieldIsDateTime = modGeneralDatabase.IsDateTimeField _
                            (Me.AllFieldsList.Item(intCounter).FieldDataFormat.ToString)
                        Exit For
                    End If 'If Me.AllFieldsList.Item(intCounter).FieldValidValue.ToString = Me.UserSelectedFieldName Then

                Next intCounter
            End If 'If Me.UserPredefinedIncludeDT = True Then
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub 'Private Sub frmQueryFieldsSelector_Closing()

    ''' <summary>
    ''' Returns False only for an empty list or an exception. It returns True even when no
    ''' descriptor passes the filters, which shows an empty box instead of closing the form.
    ''' </summary>
    Private Function LoadFieldsSelectorTemplate() As Boolean
        Try
            If Me.AllFieldsList.Count = 0 Then
                Return False
            End If 'If Me.AllFieldsList.Count = 0 Then

            ' Clearing first means a repeated load does not append duplicates of earlier entries.
            chklstFields.Items.Clear()

            Dim strLastField As String = ""
            Dim intCounter As Integer
            For intCounter = 0 To Me.AllFieldsList.Count - 1

                ' The same format string feeds both the numeric test and the date/time test below.
                strLastField = Me.AllFieldsList.Item(intCounter).FieldDataFormat.ToString()

                If modGeneralDatabase.IsNumericField(strLastField) = True Then
                    ' An entry whose name equals the preset name is added already checked. For
                    ' example, with preset "Depth", entries "Depth" and "Width" are added as
                    ' checked and unchecked.
                    If Me.AllFieldsList.Item(intCounter).FieldValidValue.ToString = Me.UserSelectedFieldName Then
                        chklstFields.Items.Add(Me.AllFieldsList.Item(intCounter).FieldValidValue.ToString(), True)
                    Else
                        chklstFields.Items.Add(Me.AllFieldsList.Item(intCounter).FieldValidValue.ToString(), False)
                    End If 'If Me.AllFieldsList.Item(intCounter).FieldValidValue.ToString = Me.UserSelectedFieldName Then
                End If 'If modGeneralDatabase.IsNumericField(strLastField) = True Then

                ' Date/time fields are added only when the caller asked for them. Entries keep the
                ' order of AllFieldsList either way.
                If Me.UserPredefinedIncludeDT = True Then
                    If modGeneralDatabase.IsDateTimeField(strLastField) = True Then
                        If Me.AllFieldsList.Item(intCounter).FieldValidValue.ToString = Me.UserSelectedFieldName Then
                            chklstFields.Items.Add(Me.AllFieldsList.Item(intCounter).FieldValidValue.ToString(), True)
                        Else
                            chklstFields.Items.Add(Me.AllFieldsList.Item(intCounter).FieldValidValue.ToString(), False)
                        End If 'If Me.AllFieldsList.Item(intCounter).FieldValidValue.ToString = Me.UserSelectedFieldName Then
                    End If 'If modGeneralDatabase.IsDateTimeField(strLastField) = True Then
                End If 'If Me.UserPredefinedIncludeDT = True Then

            Next intCounter

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Makes the checked list behave as single choice: every row is unchecked, then the newly
    ''' highlighted row is checked, so the check mark always matches what the Closing handler reads.
    ''' </summary>
    Private Sub chklstFields_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chklstFields.SelectedIndexChanged
        Try
            Dim intCounter As Integer
            For intCounter = 0 To chklstFields.Items.Count - 1
                chklstFields.SetItemChecked(intCounter, False)
            Next intCounter
            chklstFields.SetItemChecked(chklstFields.SelectedIndex, True)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub 'Private Sub chklstFields_SelectedIndexChanged () --------------------------------

#End Region 'End Subrutines ------------------------------------------------------------------------------------


End Class
End Namespace
