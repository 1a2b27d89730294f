' Shows one limits file's properties in text boxes, lets the user edit them, and writes the edits
' back into the form's own clsLimitsFile when the user confirms. Load fills the controls from
' SelectedLimitsFile, so it must be assigned before the form loads for its values to appear. Key
' presses and the medium link set PropertyChanged, and the OK and Cancel buttons set UserCanceled
' before closing. FormClosing reads both flags to decide whether to ask the user, keep the form
' open, or call ExamAndUpdatePropertiesChange. Mediums read through the link wait in aTempItems
' until that write-back.
Imports System.ComponentModel
Imports EltaTix

Namespace EPIPHINY
Public Class frmEditLimitsFileProperties
    Private m_PropertyChanged As Boolean
    ''' <summary>
    ''' Created up front so the setter has an instance to copy into. Edits from this form land in
    ''' this instance, which the getter returns.
    ''' </summary>
    Private m_SelectedLimitsFile As New clsLimitsFile
    Private m_blnUserCanceled As Boolean

    ''' <summary>
    ''' Medium entries read from the limits file by the medium link. Each is used late-bound through
    ''' its LimitsMedium member; if the list is not empty at write-back, it replaces the file's
    ''' mediums.
    ''' </summary>
    Dim aTempItems As New ArrayList()

#Region "Property accessor"
    Public Property PropertyChanged() As Boolean
        Get
            Return m_PropertyChanged
        End Get
        Set(ByVal Value As Boolean)
            m_PropertyChanged = Value
        End Set
    End Property

    Public Property SelectedLimitsFile() As clsLimitsFile
        Get
            Return m_SelectedLimitsFile
        End Get
        Set(ByVal Value As clsLimitsFile)
            ' The passed object's properties are copied in rather than its reference kept, so
            ' write-back changes the form's instance.
            m_SelectedLimitsFile.CopyLimistFilePropertiesFrom(Value)
        End Set
    End Property

    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCanceled
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserCanceled = Value
        End Set
    End Property
#End Region

#Region "Form Events"
    Private Sub frmEditLimitsFileProperties_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim result As DialogResult

            ' UserCanceled is True from Load onward unless OK was pressed, so closing with the
            ' window's close button also takes this cancel branch.
            If UserCanceled Then
                'user has canceled
                If PropertyChanged Then
                    'Properties has been changed
                    'ask user if they want to save changes before close.
                    result = MessageBox.Show("Close the window without saving the changes?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                    ' OK lets the close go ahead and drops the edits; Cancel keeps the form open.
                    If result = Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    ElseIf result = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                        Exit Sub
                    End If

                Else
                    Exit Sub
                End If
            Else
                'user click on OK button
                If PropertyChanged Then
                    'ask user if they want to save changes before close.
                    result = MessageBox.Show("Save the changes?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    ' No closes without writing anything back. Cancel keeps the form open. Yes
                    ' writes back, and if validation or date parsing fails the form stays open for
                    ' correction. With no changes, OK closes without writing back.
                    If result = Windows.Forms.DialogResult.No Then
                        UserCanceled = False
                        Exit Sub
                    ElseIf result = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                        Exit Sub
                    ElseIf result = Windows.Forms.DialogResult.Yes Then
                        If Not Me.ExamAndUpdatePropertiesChange Then
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                End If
            End If

           
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmEditLimitsFileProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            PopulateLimitsProperties()
            ' Reset after the controls are filled so that only later user input counts.
            ' UserCanceled starts True so that any close not made through OK is treated as a
            ' cancel.
            PropertyChanged = False
            UserCanceled = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        UserCanceled = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserCanceled = True
        Me.Close()
    End Sub

#End Region

    Private Sub PopulateLimitsProperties()
        Try
            ' Plain fields are copied unconditionally. The created and modified dates and the
            ' comments are only written when their text is non-empty; otherwise the control is
            ' left as it was.
            With SelectedLimitsFile
                txtLimitsName.Text = .LimitsFileName
                txtLimitsPath.Text = .LimitsFilePath
                txtIssuedOn.Text = .IssuedDate
                txtIssuedBy.Text = .IssuedBy

                If Len(.CreatedOn) <> 0 Then
                    txtCreatedOn.Text = .CreatedOn.ToString()
                End If
                If Len(.LastModifiedOn.ToString) <> 0 Then
                    txtLastModifiedOn.Text = .LastModifiedOn.ToString
                End If


                txtCreatedBy.Text = .CreatedBy
                txtLastModifiedBy.Text = .LastModifiedBy
                txtMedium.Text = .MajorMedium

                If Len(.Comments) <> 0 Then
                    rtfComments.Text = .Comments
                End If

            End With
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function ExamAndUpdatePropertiesChange() As Boolean
        Try
            Dim NewCreatedDate As Date
            Dim NewModifiedDate As Date

            ' An empty name is rejected: the box is restored to the stored name and False makes
            ' FormClosing cancel the close. Nothing has been written back at this point.
            If Len(Me.txtLimitsName.Text) = 0 Then
                MessageBox.Show("Invalid name.", "User Input error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtLimitsName.Text = SelectedLimitsFile.LimitsFileName
                Return False
            End If


            ' These comparisons respect case, so renaming "Water" to "WATER" is written back.
            If Me.txtLimitsName.Text <> SelectedLimitsFile.LimitsFileName Then
                SelectedLimitsFile.LimitsFileName = Me.txtLimitsName.Text
            End If

            If Me.txtMedium.Text <> SelectedLimitsFile.MajorMedium Then
                SelectedLimitsFile.MajorMedium = Me.txtMedium.Text
            End If

            Dim i As Integer
            ' The stored mediums are cleared and rebuilt in read order only when the medium link
            ' loaded entries. If the link was never used, the existing list is kept.
            If aTempItems.Count > 0 Then
                SelectedLimitsFile.ClearAllMediums()

                For i = 0 To aTempItems.Count - 1
                    SelectedLimitsFile.AddMediumName(aTempItems.Item(i).LimitsMedium)
                Next
            End If

            If Me.rtfComments.Text <> SelectedLimitsFile.Comments Then
                SelectedLimitsFile.Comments = Me.rtfComments.Text
            End If

            If Me.txtIssuedOn.Text <> SelectedLimitsFile.IssuedDate Then
                SelectedLimitsFile.IssuedDate = Me.txtIssuedOn.Text
            End If

            If Me.txtIssuedBy.Text <> SelectedLimitsFile.IssuedBy Then
                SelectedLimitsFile.IssuedBy = Me.txtIssuedBy.Text
            End If


            If SelectedLimitsFile.CreatedBy <> Me.txtCreatedBy.Text Then
                SelectedLimitsFile.CreatedBy = Me.txtCreatedBy.Text
            End If

            If SelectedLimitsFile.LastModifiedBy <> Me.txtLastModifiedBy.Text Then
                SelectedLimitsFile.LastModifiedBy = Me.txtLastModifiedBy.Text
            End If

            ' An empty date box leaves the stored date alone. Text that CDate cannot parse throws,
            ' and the Catch below turns that into an error box and False, so the close is
            ' canceled. By then, the name, medium, comments and other text fields above have
            ' already been written.
            If Len(Me.txtCreatedOn.Text) > 0 Then
                NewCreatedDate = CDate(Me.txtCreatedOn.Text)
                If NewCreatedDate <> SelectedLimitsFile.CreatedOn Then
                    SelectedLimitsFile.CreatedOn = NewCreatedDate
                End If
            End If


            If Len(Me.txtLastModifiedOn.Text) > 0 Then
                NewModifiedDate = CDate(Me.txtLastModifiedOn.Text)
                If NewModifiedDate <> SelectedLimitsFile.LastModifiedOn Then
                    SelectedLimitsFile.LastModifiedOn = NewModifiedDate
                End If
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shared by the editable boxes. Any key down marks the form changed, even one that alters no
    ''' text. txtMedium is not handled here; the medium link sets the flag for it.
    ''' </summary>
    Private Sub txtLimitsName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIssuedOn.KeyDown, txtLastModifiedOn.KeyDown, txtLastModifiedBy.KeyDown, txtCreatedOn.KeyDown, txtCreatedBy.KeyDown, txtIssuedBy.KeyDown, txtLimitsName.KeyDown, rtfComments.KeyDown
        PropertyChanged = True
    End Sub

   
    Private Sub lnkGetMedium_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkGetMedium.LinkClicked
        Try
            ' Fills aTempItems from the file at the stored path. If that fails or yields no
            ' entries, nothing on the form changes.
            If PopulateSingleLimitsFile(SelectedLimitsFile.LimitsFilePath, aTempItems) = False Then
                Exit Sub
            End If

            If aTempItems.Count = 0 Then
                Exit Sub
            End If

            ' The first entry's medium is compared with the shown major medium, ignoring case. For
            ' example, "water" against "Water" counts as equal and falls through to the list check
            ' below.
            Dim strNewMedium As String = aTempItems.Item(0).LimitsMedium

            If Me.txtMedium.Text.ToLower <> strNewMedium.ToLower Then
                PropertyChanged = True
                Me.txtMedium.Text = strNewMedium
            Else
                ' A throwaway clsLimitsFile is built so its AllOtherMediumsTotal and
                ' AllMediumValues can be compared with the stored file's in the same form.
                Dim aNewLimitFile As New clsLimitsFile
                Dim i As Integer

                For i = 0 To aTempItems.Count - 1
                    aNewLimitFile.AddMediumName(aTempItems.Item(i).LimitsMedium)
                Next

                ' Equal totals of zero leave nothing to compare, and different totals mark a
                ' change. Equal non-zero totals are compared entry by entry, ignoring case,
                ' stopping at the first difference. Only the flag is set here; aTempItems is
                ' applied at write-back.
                If SelectedLimitsFile.AllOtherMediumsTotal = aNewLimitFile.AllOtherMediumsTotal AndAlso SelectedLimitsFile.AllOtherMediumsTotal = 0 Then
                    Exit Sub
                ElseIf SelectedLimitsFile.AllOtherMediumsTotal <> aNewLimitFile.AllOtherMediumsTotal Then
                    PropertyChanged = True
                    Exit Sub
                Else
                    For i = 0 To SelectedLimitsFile.AllOtherMediumsTotal - 1
                        If SelectedLimitsFile.AllMediumValues(i).ToLower <> aNewLimitFile.AllMediumValues(i).ToLower Then
                            PropertyChanged = True
                            Exit For
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
End Namespace
