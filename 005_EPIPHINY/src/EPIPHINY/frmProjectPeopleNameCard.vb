' Shows one clsPerson as a business card: the user can edit its fields one at a time, pick a
' picture, and open map, search, web and mail links built from its values. Load copies each
' non-empty person field into a label and selects the company type in a combo box. Double-clicking
' a label switches MyStatus to Editing, records the field in CurrentEditingItem and copies the
' label text into txtInput. btnSet writes txtInput back to the person and the label, btnCancel
' drops it, and both return to Done, so only one field is edited at a time. Edits set Changed, and
' Closing asks whether to keep them, leaving the answer in SaveUpdated.
Imports System.ComponentModel
Imports EltaTix.DateTimeType

Namespace EPIPHINY
Partial Public Class frmProjectPeopleNameCard

    ''' <summary>
    ''' Closing casts between this enum and clsPerson.CompanyStyle by integer value, so the order of
    ''' its members must match that enum for the comparison there to mean anything.
    ''' </summary>
    Public Enum CompanyStyle
        Unknown
        Consulting
        Lab
        SubContractor
    End Enum
    ''' <summary>
    ''' Only Editing changes the form size; Done and AdvEditing both use the smaller size, and no
    ''' handler here ever sets AdvEditing.
    ''' </summary>
    Public Enum WindowsState
        Editing
        Done
        AdvEditing
    End Enum
    ''' <summary>
    ''' The values are all distinct, so a Select on CurrentEditingItem picks exactly one field. None
    ''' (0) means no field is pending.
    ''' </summary>
    Public Enum EditingItem
        None
        PersonName = 10
        PersonTitle = 1
        CompanyName = 2
        PersonPicture = 3
        PersonTelephone = 4
        PersonCellerphone = 5
        PersonFax = 6
        PersonEmail = 7
        CompanyType = 8
        CompanyWebsite = 9
        AddrLine1 = 15
        AddrZip = 11
        AddrCity = 12
        AddrState = 13
        AddrLine2 = 14
    End Enum

    ''' <summary>
    ''' Set only in Closing, and only when the user answers Yes to the update prompt. This form does
    ''' not persist the person itself.
    ''' </summary>
    Private m_SaveUpdated As Boolean
    ''' <summary>
    ''' Set by btnSet, ReloadLogo and Closing; never cleared here. It decides whether Closing shows
    ''' the update prompt.
    ''' </summary>
    Private m_Changed As Boolean
    ''' <summary>
    ''' Created up front, so Load can read fields even if SelectedPerson is never assigned. When the
    ''' caller assigns a person, edits go straight into that object, not into a copy.
    ''' </summary>
    Private m_objPerson As clsPerson = New clsPerson
    Private m_Status As WindowsState
    Private m_CurrentEditingItem As EditingItem

    Public Property SaveUpdated() As Boolean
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
    Public Property SelectedPerson() As clsPerson
        Get
            Return m_objPerson
        End Get
        Set(ByVal Value As clsPerson)
            m_objPerson = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter also resizes the form: Editing is 316x266 and every other state is 316x200, so
    ''' entering Editing adds 66 pixels of height.
    ''' </summary>
    Public Property MyStatus() As WindowsState
        Get
            Return m_Status
        End Get
        Set(ByVal Value As WindowsState)
            m_Status = Value
            Select Case Value
                Case WindowsState.Editing
                    Me.Size = New System.Drawing.Size(316, 266)
                Case WindowsState.Done
                    Me.Size = New System.Drawing.Size(316, 200)
                Case Else
                    Me.Size = New System.Drawing.Size(316, 200)
            End Select
        End Set
    End Property
    Public Property CurrentEditingItem() As EditingItem
        Get
            Return m_CurrentEditingItem
        End Get
        Set(ByVal Value As EditingItem)
            m_CurrentEditingItem = Value
        End Set
    End Property

    ''' <summary>
    ''' Maps free combo-box text to a CompanyStyle, ignoring case and accepting spelling variants.
    ''' For example, "Laboratory" becomes "LABORATORY" and maps to Lab, while "Sub-Contractor"
    ''' matches no case and gives Unknown. A Nothing input throws on ToUpper.
    ''' </summary>
    Private Function CStyle(ByVal StrInput As String) As CompanyStyle
        Dim StrTmp As String = StrInput.ToUpper
        Dim StringListInput As String = StrTmp
        Select Case StringListInput
            Case "CONSULTING"
                Return CompanyStyle.Consulting
            Case "LAB"
                Return CompanyStyle.Lab
            Case "LABORATORY"
                Return CompanyStyle.Lab
            Case "SUB CONTRACTOR"
                Return CompanyStyle.SubContractor
            Case "SUBCONTRACTOR"
                Return CompanyStyle.SubContractor
            Case "SUB CONTRACTORS"
                Return CompanyStyle.SubContractor
            Case "SUBCONTRACTORS"
                Return CompanyStyle.SubContractor
            Case Else
                Return CompanyStyle.Unknown
        End Select

    End Function
    ''' <summary>
    ''' Fills the card from SelectedPerson. Each label is overwritten only when its field is
    ''' non-empty, so empty fields keep the label's designer text. The form starts in Done with no
    ''' pending field.
    ''' </summary>
    Private Sub frmContactNameCard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.MyStatus = WindowsState.Done
            If Len(SelectedPerson.PersonName) <> 0 Then
                lblName.Text = SelectedPerson.PersonName
            End If
            If Len(SelectedPerson.PersonTitle) <> 0 Then
                lblTitle.Text = SelectedPerson.PersonTitle
            End If
            If Len(SelectedPerson.CompanyName) <> 0 Then
                lblCompany.Text = SelectedPerson.CompanyName
            End If
            ' The picture is loaded in its own Try, so a bad path shows a message and the
            ' remaining fields still load.
            If Len(SelectedPerson.PersonPicture) <> 0 Then
                Try
                    PictureBox1.Image = System.Drawing.Image.FromFile(SelectedPerson.PersonPicture)
                    Dim m_PicWidth As Integer
                    Dim m_PicHight As Integer
                    Dim nWidth As Integer
                    Dim nHeight As Integer

                    nWidth = Me.PictureBox1.Width
                    nHeight = Me.PictureBox1.Height



                    m_PicWidth = Me.PictureBox1.Image.Width
                    m_PicHight = Me.PictureBox1.Image.Height
                    ' Keeps the box width and sets the height from the image's aspect ratio. For
                    ' example, a box 120 wide with a 400x300 image gives CInt(120*300/400) = 90.
                    nHeight = CInt(nWidth * m_PicHight / m_PicWidth)

                    Me.PictureBox1.Width = nWidth
                    Me.PictureBox1.Height = nHeight

                    Me.PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
                    Me.PictureBox1.Refresh()
                Catch ex As Exception
                    MessageBox.Show("Picture path is not valid, will use default logo instead.", "ERROR", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                End Try
            End If
            If Len(SelectedPerson.SimpleAddr) <> 0 Then
                lblAddress.Text = SelectedPerson.SimpleAddr
            End If
            If Len(SelectedPerson.ZipCode) <> 0 Then
                lblZIP.Text = SelectedPerson.ZipCode
            End If
            If Len(SelectedPerson.AddrLine2) <> 0 Then
                lblAddress2.Text = SelectedPerson.AddrLine2
            End If
            If Len(SelectedPerson.AddrCity) <> 0 Then
                lblCity.Text = SelectedPerson.AddrCity
            End If
            If Len(SelectedPerson.AddrState) <> 0 Then
                lblState.Text = SelectedPerson.AddrState
            End If
            If Len(SelectedPerson.PersonPhoneNum) <> 0 Then
                lblTelephone1.Text = SelectedPerson.PersonPhoneNum
            End If
            If Len(SelectedPerson.PersonCellNum) <> 0 Then
                lblTelephone2.Text = SelectedPerson.PersonCellNum
            End If
            If Len(SelectedPerson.PersonFax) <> 0 Then
                lblFax.Text = SelectedPerson.PersonFax
            End If
            If Len(SelectedPerson.PersonEmail) <> 0 Then
                lblEmail.Text = SelectedPerson.PersonEmail
            End If
            If Len(SelectedPerson.CompanyWebSite) <> 0 Then
                lblWebSite.Text = SelectedPerson.CompanyWebSite
            End If
            If Len(SelectedPerson.CompanyType.ToString) <> 0 Then

                ' These combo indices must line up with the combo's item list. On close, CStyle
                ' reads the selected item's text back, so the item at index 1 must upper-case to
                ' "CONSULTING"; otherwise closing would report a change the user never made.
                Select Case SelectedPerson.CompanyType
                    Case clsPerson.CompanyStyle.Consulting
                        cboCompanyType.SelectedIndex = 1
                    Case clsPerson.CompanyStyle.Lab
                        cboCompanyType.SelectedIndex = 3
                    Case clsPerson.CompanyStyle.SubContractor
                        cboCompanyType.SelectedIndex = 6
                    Case Else
                        cboCompanyType.SelectedIndex = 8
                End Select

            End If
            ' Load leaves no field pending, so the menu handlers that test CurrentEditingItem do
            ' nothing until it is set.
            Me.CurrentEditingItem = EditingItem.None
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on every close. It first folds the combo's company type into the person, then prompts
    ''' only if something changed. If no combo item is selected, SelectedItem.ToString throws and
    ''' the empty Catch lets the form close without a prompt.
    ''' </summary>
    Private Sub frmContactNameCard_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' check if person has changed and save the changed item  
            Dim MyRes As DialogResult
            ' Both sides are compared through this form's enum names, so a clsPerson value with no
            ' matching member here shows as its number and always counts as different.
            Dim myComp As CompanyStyle = CType(SelectedPerson.CompanyType, CompanyStyle)
            Dim CStyleTmp As CompanyStyle = Me.CStyle(Me.cboCompanyType.SelectedItem.ToString)
            If CStyleTmp.ToString() <> myComp.ToString Then
                SelectedPerson.CompanyType = CType(CStyleTmp, clsPerson.CompanyStyle)
                Me.Changed = True
            End If
            If Changed Then
                MyRes = MessageBox.Show("Contact info has been changed, do you want to update permanently?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                ' A No answer lets the close go ahead and leaves SaveUpdated unchanged. The edits
                ' already applied to SelectedPerson are not undone.
                If MyRes = DialogResult.No Then
                    e.Cancel = False
                Else
                    SaveUpdated = True
                End If
            End If


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Pattern shared by every label double-click below. It acts only in Done, so a second
    ''' double-click while a field is pending is ignored. It records which field txtInput now stands
    ''' for and seeds txtInput with the label's current text.
    ''' </summary>
    Private Sub lblName_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblName.DoubleClick
        If MyStatus = WindowsState.Done Then
            MyStatus = WindowsState.Editing
            CurrentEditingItem = EditingItem.PersonName
            txtInput.Text = lblName.Text

        End If
    End Sub
    Private Sub lblTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitle.DoubleClick
        If MyStatus = WindowsState.Done Then
            MyStatus = WindowsState.Editing
            CurrentEditingItem = EditingItem.PersonTitle
            txtInput.Text = lblTitle.Text
        End If
    End Sub
    Private Sub lblCompany_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCompany.DoubleClick
        If MyStatus = WindowsState.Done Then
            MyStatus = WindowsState.Editing
            CurrentEditingItem = EditingItem.CompanyName
            txtInput.Text = lblCompany.Text
        End If
    End Sub
    ''' <summary>
    ''' The first address line is backed by the person's SimpleAddr, which is also the street that
    ''' btnDirection uses.
    ''' </summary>
    Private Sub lblAddress_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAddress.DoubleClick
        If MyStatus = WindowsState.Done Then
            MyStatus = WindowsState.Editing
            CurrentEditingItem = EditingItem.AddrLine1
            txtInput.Text = lblAddress.Text
        End If
    End Sub
    Private Sub lblAddress2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAddress2.DoubleClick
        If MyStatus = WindowsState.Done Then
            MyStatus = WindowsState.Editing
            CurrentEditingItem = EditingItem.AddrLine2
            txtInput.Text = lblAddress2.Text
        End If
    End Sub
    Private Sub lblCity_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCity.DoubleClick
        If MyStatus = WindowsState.Done Then
            MyStatus = WindowsState.Editing
            CurrentEditingItem = EditingItem.AddrCity
            txtInput.Text = lblCity.Text
        End If
    End Sub
    Private Sub lblState_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblState.DoubleClick
        If MyStatus = WindowsState.Done Then
            MyStatus = WindowsState.Editing
            CurrentEditingItem = EditingItem.AddrState
            txtInput.Text = lblState.Text
        End If
    End Sub
    Private Sub lblZIP_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblZIP.DoubleClick
        If MyStatus = WindowsState.Done Then
            MyStatus = WindowsState.Editing
            CurrentEditingItem = EditingItem.AddrZip
            txtInput.Text = lblZIP.Text
        End If
    End Sub
    Private Sub lblTelephone1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTelephone1.DoubleClick
        If MyStatus = WindowsState.Done Then
            MyStatus = WindowsState.Editing
            CurrentEditingItem = EditingItem.PersonTelephone
            txtInput.Text = lblTelephone1.Text
        End If
    End Sub
    ''' <summary>
    ''' The second telephone label holds the cell number (PersonCellerphone maps to PersonCellNum in
    ''' btnSet).
    ''' </summary>
    Private Sub lblTelephone2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTelephone2.DoubleClick
        If MyStatus = WindowsState.Done Then
            MyStatus = WindowsState.Editing
            CurrentEditingItem = EditingItem.PersonCellerphone
            txtInput.Text = lblTelephone2.Text
        End If
    End Sub
    Private Sub lblFax_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFax.DoubleClick
        If MyStatus = WindowsState.Done Then
            MyStatus = WindowsState.Editing
            CurrentEditingItem = EditingItem.PersonFax
            txtInput.Text = lblFax.Text
        End If
    End Sub
    Private Sub lblEmail_DoubleClick1(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblEmail.DoubleClick
        If MyStatus = WindowsState.Done Then
            MyStatus = WindowsState.Editing
            CurrentEditingItem = EditingItem.PersonEmail
            txtInput.Text = lblEmail.Text
        End If
    End Sub
    Private Sub lblWebSite_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblWebSite.DoubleClick
        If MyStatus = WindowsState.Done Then
            MyStatus = WindowsState.Editing
            CurrentEditingItem = EditingItem.CompanyWebsite
            txtInput.Text = lblWebSite.Text
        End If
    End Sub
    ''' <summary>
    ''' Commits txtInput to the pending field, then returns to Done and clears the pending field.
    ''' Changed becomes True even when nothing is stored, for example when the input is empty. An
    ''' empty input never clears a field. PersonPicture, CompanyType and None fall to Case Else and
    ''' store nothing.
    ''' </summary>
    Private Sub btnSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSet.Click
        If MyStatus = WindowsState.Editing Then
            MyStatus = WindowsState.Done
            Changed = True
            Select Case CurrentEditingItem
                Case EditingItem.PersonName
                    If Len(txtInput.Text) <> 0 Then
                        SelectedPerson.PersonName = txtInput.Text
                        lblName.Text = SelectedPerson.PersonName
                    End If
                Case EditingItem.CompanyName
                    If Len(txtInput.Text) <> 0 Then
                        SelectedPerson.CompanyName = txtInput.Text
                        lblCompany.Text = SelectedPerson.CompanyName
                    End If
                Case EditingItem.PersonTitle
                    If Len(txtInput.Text) <> 0 Then
                        SelectedPerson.PersonTitle = txtInput.Text
                        lblTitle.Text = SelectedPerson.PersonTitle
                    End If
                Case EditingItem.AddrLine1
                    If Len(txtInput.Text) <> 0 Then
                        SelectedPerson.SimpleAddr = txtInput.Text
                        lblAddress.Text = SelectedPerson.SimpleAddr
                    End If
                Case EditingItem.AddrLine2
                    If Len(txtInput.Text) <> 0 Then
                        If txtInput.Text <> "Address Line 2" Then
                            SelectedPerson.AddrLine2 = txtInput.Text
                            lblAddress2.Text = SelectedPerson.AddrLine2
                        End If
                    End If
                Case EditingItem.AddrCity
                    If Len(txtInput.Text) <> 0 Then
                        If txtInput.Text <> "City" Then
                            SelectedPerson.AddrCity = txtInput.Text
                            lblCity.Text = SelectedPerson.AddrCity
                        End If
                    End If
                Case EditingItem.AddrState
                    If Len(txtInput.Text) <> 0 Then
                        If txtInput.Text <> "State" Then
                            SelectedPerson.AddrState = txtInput.Text
                            lblState.Text = SelectedPerson.AddrState
                        End If
                    End If
                Case EditingItem.AddrZip
                    If Len(txtInput.Text) <> 0 Then
                        SelectedPerson.ZipCode = txtInput.Text
                        lblZIP.Text = SelectedPerson.ZipCode
                    End If
                Case EditingItem.CompanyWebsite
                    If Len(txtInput.Text) <> 0 Then
                        SelectedPerson.CompanyWebSite = txtInput.Text
                        lblWebSite.Text = SelectedPerson.CompanyWebSite
                    End If
                Case EditingItem.PersonEmail
                    If Len(txtInput.Text) <> 0 Then
                        SelectedPerson.PersonEmail = txtInput.Text
                        lblEmail.Text = SelectedPerson.PersonEmail
                    End If
                Case EditingItem.PersonTelephone
                    If Len(txtInput.Text) <> 0 Then
                        SelectedPerson.PersonPhoneNum = txtInput.Text
                        lblTelephone1.Text = SelectedPerson.PersonPhoneNum
                    End If
                Case EditingItem.PersonCellerphone
                    If Len(txtInput.Text) <> 0 Then
                        SelectedPerson.PersonCellNum = txtInput.Text
                        lblTelephone2.Text = SelectedPerson.PersonCellNum
                    End If
                Case EditingItem.PersonFax
                    If Len(txtInput.Text) <> 0 Then
                        SelectedPerson.PersonFax = txtInput.Text
                        lblFax.Text = SelectedPerson.PersonFax
                    End If
                Case Else
            End Select
            CurrentEditingItem = EditingItem.None
        End If
    End Sub

    ''' <summary>
    ''' Discards txtInput without touching the person or Changed. It returns to Done only if an edit
    ''' was pending.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If MyStatus = WindowsState.Editing Then
            MyStatus = WindowsState.Done
            CurrentEditingItem = EditingItem.None
        End If
    End Sub

    ''' <summary>
    ''' Builds a map query from SimpleAddr and ZipCode and leaves city and state blank. If() turns a
    ''' Nothing field into "" before escaping, and EscapeDataString keeps spaces and "&amp;" in the
    ''' address from breaking the query string. Process.Start hands the URL to the system's default
    ''' handler.
    ''' </summary>
    Private Sub btnDirection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirection.Click
        Try
            Dim Link As String
            Dim StrAddress, StrZip As String
            StrZip = SelectedPerson.ZipCode
            StrAddress = SelectedPerson.SimpleAddr
            Link = "http://www.mapquest.com/maps/map.adp?searchtype=address&country=US&addtohistory=&searchtab=home&address=" + Uri.EscapeDataString(If(StrAddress, String.Empty)) + "&city=&state=&zipcode=" + Uri.EscapeDataString(If(StrZip, String.Empty))
            System.Diagnostics.Process.Start(Link)
        Catch ex2 As Exception
            MessageBox.Show("Unable to access google the item you selected.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub PictureBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick
        Call ReloadLogo()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Call ReloadLogo()
    End Sub
    ''' <summary>
    ''' Acts only when CurrentEditingItem already holds PersonName or CompanyName while the form is
    ''' Done. The handlers here reset it to None whenever they leave Editing, so within this form
    ''' that combination comes only from the public CurrentEditingItem setter.
    ''' </summary>
    Private Sub mnuChange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChange.Click
        Select Case CurrentEditingItem
            Case EditingItem.PersonName
                If MyStatus = WindowsState.Done Then
                    MyStatus = WindowsState.Editing
                    CurrentEditingItem = EditingItem.PersonName
                    txtInput.Text = lblName.Text
                End If
            Case EditingItem.CompanyName
                If MyStatus = WindowsState.Done Then
                    MyStatus = WindowsState.Editing
                    CurrentEditingItem = EditingItem.CompanyName
                    txtInput.Text = lblCompany.Text
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Searches the web for the name or company label text, chosen by CurrentEditingItem. Any other
    ''' pending field, including None, exits without opening anything.
    ''' </summary>
    Private Sub mnuSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSearch.Click
        Try
            Dim Link As String
            Dim StrAddress As String
            Select Case CurrentEditingItem
                Case EditingItem.PersonName
                    StrAddress = lblName.Text
                Case EditingItem.CompanyName
                    StrAddress = lblCompany.Text
                Case Else
                    Exit Sub
            End Select
            Link = "http://www.google.com/search?hl=en&q=" + Uri.EscapeDataString(If(StrAddress, String.Empty))
            System.Diagnostics.Process.Start(Link)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user pick a picture file, shows it in the box and stores its path, not the image
    ''' data, in PersonPicture. Cancelling the dialog leaves everything unchanged. Any exception is
    ''' caught and shown as a message box.
    ''' </summary>
    Private Sub ReloadLogo()
        Try

            With OpenFileDialog1
                .Title = "Add a picture to contact"
                .Filter = "Image File (*.jpg)|*.jpg|Image File (*.gif)|*.gif|Image File (*.bmp)|*.bmp|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            'Display the default common dialog.
            If OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            'check file format
            Dim strFormat As String
            Dim strName As String
            Dim m_PicWidth As Integer
            Dim m_PicHight As Integer
            Dim nWidth As Integer
            Dim nHeight As Integer
            strName = OpenFileDialog1.FileName
            ' The extension check ignores case and accepts only .JPG, .BMP and .GIF, so a file
            ' picked under "All Files", or named .jpeg, is rejected even if it is a valid image.
            strFormat = System.IO.Path.GetExtension(strName).ToUpper
            modSystem.ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            If strFormat = ".JPG" Or strFormat = ".BMP" Or strFormat = ".GIF" Then

                ' The old image is disposed only after the new one is assigned, so the box never
                ' holds a disposed image. If FromFile throws, the old image stays in place and the
                ' Catch below runs.
                Dim oldImage As System.Drawing.Image = PictureBox1.Image
                PictureBox1.Image = System.Drawing.Image.FromFile(strName)
                If oldImage IsNot Nothing Then oldImage.Dispose()
                nWidth = Me.PictureBox1.Width
                nHeight = Me.PictureBox1.Height

                m_PicWidth = Me.PictureBox1.Image.Width
                m_PicHight = Me.PictureBox1.Image.Height
                ' Same aspect-ratio sizing as in Load: the width stays fixed and the height
                ' follows the image.
                nHeight = CInt(nWidth * m_PicHight / m_PicWidth)

                Me.PictureBox1.Width = nWidth
                Me.PictureBox1.Height = nHeight

                Me.PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
                Me.PictureBox1.Refresh()
                SelectedPerson.PersonPicture = strName
                Me.Changed = True


            Else
                MessageBox.Show("Invalid image format", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)


            End If

        Catch er As Exception
            MsgBox("Can't open parameter list file.")
        End Try

    End Sub

    Private Sub lblWebSite_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblWebSite.LinkClicked
        Try
            Dim StrTmp As String = SelectedPerson.CompanyWebSite
            If Len(StrTmp) = 0 Or StrTmp = "Web site: " Then Exit Sub
            If Not StrTmp.StartsWith("http:") AndAlso Not StrTmp.StartsWith("https:") Then
                If Not StrTmp.StartsWith("www") Then
                    StrTmp = "www" + "." + StrTmp
                End If
            End If
            System.Diagnostics.Process.Start(StrTmp)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lblEmail_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblEmail.LinkClicked
        Try
            Dim StrTmp As String = SelectedPerson.PersonEmail
            If Len(StrTmp) = 0 Or StrTmp = "Email: " Then Exit Sub
            If InStr(StrTmp, "@", CompareMethod.Text) = 0 Then Exit Sub
            StrTmp = "Mailto: " + StrTmp
            System.Diagnostics.Process.Start(StrTmp)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
End Namespace
