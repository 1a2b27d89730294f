' Offers a choice between a default logic field name and a field picked from a caller-supplied
' list filtered to one data type, and returns the final name through UserSelectedFieldName_Final.
' The caller must set UserAllFieldsCollection, DefaultLogicFieldName, UserDefaultFieldType and
' optionally UserSelectedFieldName_Pre before showing the form, because Load reads them once to
' fill the combo box and preselect the earlier choice. On closing, FormClosing checks the
' selection and confirms it, or keeps the form open. The caller then reads UserCanceled and the
' final name.
Option Compare Text

Public Class frmAskAboutField
    ''' <summary>
    ''' Items are read late-bound: each must expose FieldDataFormat, and its ToString is the field
    ''' name that gets compared and returned.
    ''' </summary>
    Private aCertianTypeField As New ArrayList
    Private strDefaultLogicFieldName As String = ""
    Private strFieldType As String = ""
    Private strUserSelectedFieldName_Pre As String = ""
    Private strUserSelectedFieldName_Final As String = ""
    ''' <summary>
    ''' Starts False, so closing from the title bar resolves the choice like the Close button.
    ''' </summary>
    Private blnUserCanceled As Boolean = False

    Public Property UserAllFieldsCollection() As ArrayList
        Get
            Return aCertianTypeField
        End Get
        Set(ByVal value As ArrayList)
            aCertianTypeField = value
        End Set
    End Property

    Public Property DefaultLogicFieldName() As String
        Get
            Return strDefaultLogicFieldName
        End Get
        Set(ByVal value As String)
            strDefaultLogicFieldName = value
        End Set
    End Property

    Public Property UserDefaultFieldType() As String
        Get
            Return strFieldType
        End Get
        Set(ByVal value As String)
            strFieldType = value
        End Set
    End Property

    Public Property UserSelectedFieldName_Pre() As String
        Get
            Return strUserSelectedFieldName_Pre
        End Get
        Set(ByVal value As String)
            strUserSelectedFieldName_Pre = value
        End Set
    End Property

    Public ReadOnly Property UserSelectedFieldName_Final() As String
        Get
            Return strUserSelectedFieldName_Final
        End Get
    End Property

    Public ReadOnly Property UserCanceled() As Boolean
        Get
            Return blnUserCanceled
        End Get
    End Property

    Private Sub frmAskAboutField_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Cancel sets the flag before closing, so the final name is left untouched.
            If Me.UserCanceled Then
                'do nothing
                Exit Sub
            End If

            If optDefault.Checked Then
                strUserSelectedFieldName_Final = DefaultLogicFieldName
            ElseIf optUserChoice.Checked Then
                ' With no selection, the warning is shown and e.Cancel keeps the dialog open.
                If cboFieldCollections.SelectedIndex = -1 Then
                    MessageBox.Show("Please choose a valid field.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    e.Cancel = True
                    Exit Sub
                End If
                ' The name is stored before the question is asked, so it stays set even when the
                ' answer is No. A caller should therefore check UserCanceled first.
                strUserSelectedFieldName_Final = cboFieldCollections.Items(cboFieldCollections.SelectedIndex).ToString

                Select Case MessageBox.Show("Do you want to set the logic field as " & strUserSelectedFieldName_Final & "?", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case Windows.Forms.DialogResult.Cancel
                        ' Cancel in the confirmation returns the user to the dialog.
                        e.Cancel = True
                        Exit Sub
                    Case Windows.Forms.DialogResult.No
                        ' No still lets the form close, but it is reported as cancelled.
                        blnUserCanceled = True
                    Case Windows.Forms.DialogResult.Yes
                        'do nothing
                End Select
            End If
        Catch ex As Exception
            ' On an error the close is not cancelled, so the form still shuts.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub frmAskAboutField_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim i As Integer = 0
            Dim aCertianTypeFieldIndex As Integer = -1
            Dim aCertianTypeFieldSum As Integer = 0


            cboFieldCollections.Items.Clear()
            If UserAllFieldsCollection.Count > 0 Then
                For i = 0 To UserAllFieldsCollection.Count - 1
                    ' Only fields whose data format matches the requested type, ignoring case, go
                    ' into the combo box.
                    If UserDefaultFieldType.ToUpper = UserAllFieldsCollection.Item(i).FieldDataFormat.ToString.ToUpper Then
                        cboFieldCollections.Items.Add(UserAllFieldsCollection.Item(i))
                        aCertianTypeFieldSum = aCertianTypeFieldSum + 1
                    End If
                    ' An empty earlier name skips the preselect search.
                    If Len(UserSelectedFieldName_Pre) > 0 AndAlso UserDefaultFieldType.ToUpper = UserAllFieldsCollection.Item(i).FieldDataFormat.ToString.ToUpper Then
                        ' Under Option Compare Text, this equality ignores case.
                        If UserSelectedFieldName_Pre = UserAllFieldsCollection.Item(i).ToString Then
                            ' Running count minus one, e.g. the third matching field gives 2. It
                            ' lines up with the combo, as this field passed the type filter too.
                            aCertianTypeFieldIndex = aCertianTypeFieldSum - 1
                            optUserChoice.Checked = True
                        End If
                    End If
                Next
            End If

            If aCertianTypeFieldIndex <> -1 Then
                ' Setting the index raises SelectedIndexChanged, which also checks the user-choice
                ' option.
                cboFieldCollections.SelectedIndex = aCertianTypeFieldIndex
            End If

            ' With no field of the requested type, only the default or Cancel remains, and the
            ' Close button is disabled.
            If cboFieldCollections.Items.Count = 0 Then
                cboFieldCollections.Enabled = False
                btnClose.Enabled = False
                optUserChoice.Enabled = False
            End If
            ' Appends the default name to the option's label text.
            optDefault.Text = optDefault.Text & DefaultLogicFieldName
        Catch ex2 As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The flag is set before Close so that FormClosing skips validation.
        blnUserCanceled = True
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        blnUserCanceled = False
        Me.Close()
    End Sub

    Private Sub cboFieldCollections_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFieldCollections.SelectedIndexChanged
        ' Any selection change, including the preselect made in Load, switches to the user-choice
        ' option.
        optUserChoice.Checked = True
    End Sub
End Class
