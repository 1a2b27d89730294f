' Shows a panel of contacts stored in an XML file as a tree: a fixed "All People" root at index 0,
' then one root node per distinct company name. On load the file is read into aContactList
' (clsPerson objects), from which astrCompanyName is derived and the tree is built. Every change
' (renaming a node, adding, editing or deleting) follows the same order: update aContactList,
' write it with SaveContacts, rebuild astrCompanyName or reload from the file, then call
' RefreshList. RefreshList rebuilds the tree and reselects the node that was selected before. Tree
' nodes and list entries are tied by person nodes' Tag, which holds the PersonID as a string.
Imports System.IO
Imports System.Xml

Namespace EPIPHINY
Public Class frmProjectPanelContacts
    Inherits SYS_frmEmptyPanel
    ''' <summary>
    ''' Company category read from the CompanyType column by CStyle; any text it does not recognise
    ''' becomes Unknown.
    ''' </summary>
    Public Enum CompanyStyle
        Unknown
        Consulting
        Lab
        SubContractor
    End Enum
    ''' <summary>
    ''' Backing store for ContactListPath: the XML file that is read at load and written after every
    ''' change.
    ''' </summary>
    Private m_PersonListPath As String
    ''' <summary>
    ''' Holds clsPerson objects. Members are reached late-bound (.PersonID, .CompanyName), so
    ''' entries that are not clsPerson objects fail at run time.
    ''' </summary>
    Public aContactList As New ArrayList
    ''' <summary>
    ''' Distinct company names in order of first appearance in aContactList. Entry k becomes root
    ''' tree node k+1, because node 0 is "All People".
    ''' </summary>
    Public astrCompanyName As New ArrayList
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Comparison is case-insensitive because the input is upper-cased first. For example, "sub
    ''' contractors" becomes "SUB CONTRACTORS" and maps to SubContractor. "Sub-Contractor" matches
    ''' no case and returns Unknown, as do empty strings.
    ''' </summary>
    Function CStyle(ByVal StrInput As String) As CompanyStyle
        Dim strWorkLine As String
        strWorkLine = StrInput.ToUpper
        Select Case strWorkLine
            Case "CONSULTING"
                Return CompanyStyle.Consulting
            Case "LAB"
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
    Public Property ContactListPath() As String
        Get
            ContactListPath = m_PersonListPath
        End Get
        Set(ByVal Value As String)
            m_PersonListPath = Value
        End Set
    End Property
    ''' <summary>
    ''' If no path is set or no file exists, MakeCopyFromTemplate_Contacts is called with that path,
    ''' and a False result stops loading. The tree is built only when reading yields a non-empty
    ''' ContactPerson table.
    ''' </summary>
    Private Sub frmPrjMgSubWho_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Len(ContactListPath()) = 0 Or Not _
                (System.IO.File.Exists(ContactListPath())) Then
                If Not MakeCopyFromTemplate_Contacts(ContactListPath()) Then
                    Exit Sub
                End If
            End If
            If PopulateContactArrayList() Then
                PopulateContactTree()
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description(), _
                    ("Error: " & Err.Number.ToString()), _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub treShowAll_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles treShowAll.DoubleClick
        EditPerson()
    End Sub

    ''' <summary>
    ''' Selects the node under the pointer so that the context-menu commands and EditPerson work on
    ''' it. Clicking empty space leaves SelectedNode as Nothing and returns early.
    ''' </summary>
    Private Sub treShowAll_MouseDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles treShowAll.MouseDown
        Try
            treShowAll.Focus()
            treShowAll.SelectedNode = treShowAll.GetNodeAt(e.X, e.Y)
            If treShowAll.SelectedNode Is Nothing Then
                Exit Sub
            End If
            If e.Button = MouseButtons.Right Then
                Dim x, y As Integer
                ' The context menu opens just past the bottom-right corner of the clicked node's
                ' bounds, offset by 4 and 2 pixels.
                x = treShowAll.SelectedNode.Bounds.X + _
                                            treShowAll.SelectedNode.Bounds.Width
                y = treShowAll.SelectedNode.Bounds.Y + _
                                            treShowAll.SelectedNode.Bounds.Height
                ctxOptions.Show(treShowAll, New System.Drawing.Point(x + 4, y + 2))
            End If
            If e.Button = MouseButtons.Left Then
                ' Label editing is enabled for company and person nodes but disabled on the "All
                ' People" root, matched case-insensitively, so that its fixed text is never
                ' renamed.
                If treShowAll.SelectedNode.Parent Is Nothing Then
                    If treShowAll.SelectedNode.Text.ToUpper = "All People".ToUpper Then
                        treShowAll.LabelEdit = False
                    Else
                        treShowAll.LabelEdit = True
                    End If
                Else
                    treShowAll.LabelEdit = True
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description(), _
                    ("Error: " & Err.Number.ToString()), _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub treShowAll_AfterLabelEdit( _
            ByVal sender As Object, _
            ByVal e As System.Windows.Forms.NodeLabelEditEventArgs _
            ) Handles treShowAll.AfterLabelEdit
        Try
            ' A Nothing label means the user made no change, so the edit is simply ended.
            If Not (e.Label Is Nothing) Then
                If Len(e.Label) = 0 Then
                    e.CancelEdit = True
                    MessageBox.Show("Invalid name." + ControlChars.NewLine + _
                       "The name cannot be blank", "ERROR", _
                       MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' Reopens the editor so the user can type a non-empty name at once.
                    e.Node.BeginEdit()
                    Exit Sub
                End If
                Dim strFromLabel As String
                Dim strToLabel As String
                Dim k As Integer
                Dim nCompanyID As Integer
                Dim i As Integer
                ' In AfterLabelEdit the node still shows the old text, and the new text is only in
                ' e.Label.
                strFromLabel = e.Node.Text
                strToLabel = e.Label
                ' On a company node, every contact whose CompanyName equals the old text exactly
                ' (case-sensitively) is moved to the new name. On a person node, the Tag's
                ' PersonID identifies the entry whose name changes.
                If treShowAll.SelectedNode.Parent Is Nothing Then
                    For i = 0 To aContactList.Count() - 1
                        If aContactList.Item(i).CompanyName = strFromLabel Then
                            aContactList.Item(i).CompanyName = strToLabel
                        End If
                    Next
                Else
                    nCompanyID = e.Node.Tag.ToString
                    For k = 0 To aContactList.Count() - 1
                        If aContactList.Item(k).PersonID = nCompanyID Then
                            aContactList.Item(k).PersonName = strToLabel
                        End If
                    Next
                End If
                ' The company list is rebuilt before RefreshList so that the renamed company gets
                ' its own tree node.
                SaveContacts(aContactList, False, _
                    ContactListPath())
                PopulateCompanyNamesArrayList()
                RefreshList()
            Else
                e.Node.EndEdit(False)
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description(), _
                    ("Error: " & Err.Number.ToString()), _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnOptions_MouseDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs _
        ) Handles btnOptions.MouseDown
        btnOptions.Focus()
        Dim x As Integer = e.X
        Dim y As Integer = e.Y
        ' Opens the same context menu at the click point, relative to the button.
        If e.Button = MouseButtons.Left Then
            ctxOptions.Show(btnOptions, New System.Drawing.Point(x, y))
        End If
    End Sub
    ''' <summary>
    ''' Loads the contact file into aContactList and returns True on success. It returns False when
    ''' the ContactPerson table is missing or has no rows. In that case the list is not cleared and
    ''' keeps its previous contents.
    ''' </summary>
    Private Function PopulateContactArrayList() As Boolean
        Dim k As Integer
        Dim xml_stream As New _
             System.Xml.XmlTextReader(ContactListPath())
        Dim projectDs As New DataSet
        Dim ContactDt As New DataTable
        Dim aPerson As clsPerson
        Try
            ' Clearing the resolver stops the reader from fetching external resources referenced
            ' by the XML.
            xml_stream.XmlResolver = Nothing
            projectDs.Clear()
            projectDs.ReadXml(xml_stream)
            ContactDt = projectDs.Tables("ContactPerson")
            xml_stream.Close()
            If ContactDt Is Nothing Then
                Return False
            ElseIf ContactDt.Rows.Count = 0 Then
                Return False
            Else
                With aContactList
                    .Clear()
                    astrCompanyName.Clear()
                    Dim drCurRow As DataRow
                    Dim strName As String
                    Dim strCompanyName As String
                    Dim strID As String
                    For k = 0 To ContactDt.Rows.Count - 1
                        drCurRow = ContactDt.Rows(k)
                        ' Rows with an empty PersonName are skipped. DeletePerson uses this when
                        ' removing a whole company: it blanks the names, saves, and reloads
                        ' through this method.
                        If IsNothing(drCurRow("PersonName")) = True Then
                            Continue For
                        End If
                        If Len(drCurRow("PersonName").ToString) = 0 Then
                            Continue For
                        End If
                        strName = drCurRow("PersonName").ToString
                        strID = drCurRow("PersonID").ToString
                        strCompanyName = drCurRow("CompanyName").ToString
                        ' PersonID must convert to Integer. A non-numeric value throws, and the
                        ' catch reports the failure and returns False, leaving aContactList partly
                        ' filled.
                        aPerson = New clsPerson(strName, CType(strID, Integer))
                        aPerson.PersonTitle = drCurRow("PersonTitle").ToString
                        aPerson.CompanyName = strCompanyName
                        aPerson.CompanyType = CStyle(drCurRow("CompanyType").ToString())
                        aPerson.PersonPhoneNum = _
                            drCurRow("PersonPhoneNum").ToString()
                        aPerson.PersonCellNum = _
                            drCurRow("PersonCellNum").ToString()
                        aPerson.PersonFax = drCurRow("PersonFax").ToString()
                        aPerson.PersonEmail = _
                            drCurRow("PersonEmail").ToString()
                        aPerson.CompanyWebSite = _
                            drCurRow("CompanyWebSite").ToString()
                        aPerson.PersonPicture = _
                            drCurRow("PersonPicture").ToString()

                        aPerson.SimpleAddr = _
                            drCurRow("SimpleAddr").ToString()
                        aPerson.ZipCode = drCurRow("ZipCode").ToString()
                        aPerson.AddrLine2 = drCurRow("AddrLine2").ToString()
                        aPerson.AddrCity = drCurRow("AddrCity").ToString()
                        aPerson.AddrState = drCurRow("AddrState").ToString()
                        aPerson.CompanyAddress = _
                            drCurRow("CompanyAddress").ToString()
                        .Add(aPerson)
                    Next
                    ' Company names are rebuilt from the freshly loaded list, ready for
                    ' PopulateContactTree.
                    PopulateCompanyNamesArrayList()
                    Return True
                End With
            End If
        Catch ex As System.Exception
            MessageBox.Show("Contacts Meta XML reader failed." + _
                ControlChars.NewLine + Err.Description(), _
                "ERROR", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
            Return False
        Finally
            xml_stream.Close()
        End Try
    End Function
    ''' <summary>
    ''' Collects distinct CompanyName values in list order with a linear search. The comparison is
    ''' case-sensitive, so "Acme", "ACME", "Acme" gives two entries, "Acme" and "ACME". An empty
    ''' contact list leaves astrCompanyName empty.
    ''' </summary>
    Private Sub PopulateCompanyNamesArrayList()
        Try
            Dim k As Integer
            Dim i As Integer
            Dim bFindNew As Boolean
            With aContactList
                astrCompanyName.Clear()
                For k = 0 To .Count() - 1
                    bFindNew = True
                    If astrCompanyName.Count <> 0 Then
                        For i = 0 To astrCompanyName.Count - 1
                            If astrCompanyName.Item(i).ToString() = _
                                    aContactList.Item(k).CompanyName Then
                                bFindNew = False
                                Exit For
                            End If
                        Next
                    End If
                    If bFindNew = True Then
                        astrCompanyName.Add( _
                            aContactList.Item(k).CompanyName)
                    End If
                Next
            End With
        Catch ex As System.Exception
            MessageBox.Show(Err.Description(), _
                    ("Error: " & Err.Number.ToString()), _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the tree and then reselects the previously selected node. A company node is found
    ''' again by its full path and a person node by its Tag ID.
    ''' </summary>
    Private Sub RefreshList()
        Try
            Dim k, j As Integer
            Dim bIsCompanyName As Boolean = False
            Dim strCurNodeFP As String = _
                treShowAll.SelectedNode.FullPath()
            Dim strCompanyID As String = ""
            If treShowAll.SelectedNode.Parent Is Nothing Then
                bIsCompanyName = True
            Else
                strCompanyID = treShowAll.SelectedNode.Tag.ToString()
            End If
            PopulateContactTree()
            ' A root node's FullPath is its own text, so an empty path means the selection had no
            ' text. In that case the "All People" root is selected instead.
            If Len(strCurNodeFP) = 0 Then
                treShowAll.SelectedNode = treShowAll.Nodes.Item(0)
                Exit Sub
            End If
            If bIsCompanyName = True Then
                ' Company nodes sit at indices 1 through astrCompanyName.Count, right after the
                ' "All People" root. If a company was renamed, the old path matches no node and
                ' the selection stays on the first node after the rebuild.
                For k = 1 To astrCompanyName.Count
                    If treShowAll.Nodes.Item(k).FullPath.ToUpper = _
                                    strCurNodeFP.ToUpper Then
                        treShowAll.SelectedNode = treShowAll.Nodes.Item(k)
                        Exit For
                    End If
                Next
            Else
                ' Only company nodes are searched, so a person is reselected under their company,
                ' not under "All People". Exit For leaves only the inner loop, and later companies
                ' are still scanned.
                For k = 1 To astrCompanyName.Count
                    For j = 0 To treShowAll.Nodes.Item(k).GetNodeCount(False) - 1
                        If treShowAll.Nodes.Item(k).Nodes.Item(j).Tag.ToString = _
                                                strCompanyID Then
                            treShowAll.SelectedNode = _
                        treShowAll.Nodes.Item(k).Nodes.Item(j)
                            Exit For
                        End If
                    Next
                Next
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description(), _
                    ("Error: " & Err.Number.ToString()), _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Each person is added twice: once under "All People" and once under their company's node.
    ''' Both copies carry the PersonID in Tag. If either list is empty the method returns without
    ''' touching the tree, so the previous nodes stay visible.
    ''' </summary>
    Private Sub PopulateContactTree()
        Try
            Dim k, i As Integer
            Dim aPerson As clsPerson
            Dim nID As Integer
            Dim strID As String
            Dim nType As CompanyStyle
            Dim strCompanyName As String
            Dim strPersonName As String
            If aContactList.Count = 0 Then
                Exit Sub
            End If
            If astrCompanyName.Count = 0 Then
                Exit Sub
            End If
            CleatAllTreeNodes()
            AddCompanyNameToTreeNode()
            For k = 0 To aContactList.Count() - 1
                aPerson = aContactList.Item(k)
                strPersonName = aContactList.Item(k).PersonName
                strID = aContactList.Item(k).PersonID
                nType = aContactList.Item(k).CompanyType
                strCompanyName = aContactList.Item(k).CompanyName
                treShowAll.Nodes.Item(0).Nodes.Add(strPersonName)
                treShowAll.Nodes.Item(0).LastNode.Tag = strID
                ' Finds the company node by case-insensitive match and defaults to node 1. For
                ' "Acme" and "ACME", both match entry 0, so their people all go under node 1 and
                ' the "ACME" node stays empty.
                nID = 1
                For i = 0 To astrCompanyName.Count() - 1
                    If strCompanyName.ToUpper = _
                        astrCompanyName.Item(i).ToString.ToUpper Then
                        nID = i + 1
                        Exit For
                    End If
                Next
                treShowAll.Nodes.Item(nID).Nodes.Add(strPersonName)
                treShowAll.Nodes.Item(nID).LastNode.Tag = strID
            Next
        Catch ex As System.Exception
            MessageBox.Show(Err.Description(), _
                    ("Error: " & Err.Number.ToString()), _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Recreates the "All People" root at index 0, which the company node indices and the person
    ''' insertion code depend on.
    ''' </summary>
    Private Sub CleatAllTreeNodes()
        treShowAll.Nodes.Clear()
        treShowAll.Nodes.Add("All People")
        treShowAll.Refresh()
    End Sub
    ''' <summary>
    ''' Must run right after CleatAllTreeNodes so that company k lands at node index k+1.
    ''' </summary>
    Private Sub AddCompanyNameToTreeNode()
        Dim k As Integer
        For k = 0 To astrCompanyName.Count - 1
            treShowAll.Nodes.Add(astrCompanyName.Item(k).ToString())
        Next
    End Sub

    ''' <summary>
    ''' Opens the name card for the selected person node. Root nodes are ignored. Changes are copied
    ''' back only when the dialog sets SaveUpdated.
    ''' </summary>
    Private Sub EditPerson()
        Try
            Dim strPerson, strID, strCompanyName As String
            Dim nSelected As Integer
            Dim frmNC As frmProjectPeopleNameCard
            Dim k As Integer
            strPerson = treShowAll.SelectedNode.Text
            strID = treShowAll.SelectedNode.Tag
            If treShowAll.SelectedNode.Parent Is Nothing Then
                Exit Sub
            Else
                strCompanyName = treShowAll.SelectedNode.Parent.Text
            End If
            If Len(strPerson) = 0 Or _
                Len(strCompanyName) = 0 Then
                Exit Sub
            End If
            nSelected = 0
            frmNC = New frmProjectPeopleNameCard
            ' An entry matches when both its ID and its exact name agree with the node. If several
            ' match, the last one is loaded into the dialog and later updated.
            For k = 0 To aContactList.Count() - 1
                If CStr(aContactList.Item(k).PersonID()) = strID And _
                    aContactList.Item(k).PersonName = strPerson Then
                    frmNC.SelectedPerson.CopyFrom(aContactList.Item(k))
                    nSelected = k
                End If
            Next
            frmNC.Changed = False
            frmNC.SaveUpdated = False
            frmNC.ShowDialog()
            ' Company names are rebuilt because editing may have changed a person's company.
            If frmNC.SaveUpdated = True Then
                aContactList.Item(nSelected).CopyFrom(frmNC.SelectedPerson)
                SaveContacts(aContactList, False, ContactListPath())
                PopulateCompanyNamesArrayList()
                RefreshList()
            End If
        Catch ex As System.Exception
            MessageBox.Show("Open name card failed.", _
                    "System error", MessageBoxButtons.OK, _
                    MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a person in the selected company, or in "New Company" when "All People" or a person
    ''' node is selected. The person is added to the list only if the dialog sets SaveUpdated.
    ''' </summary>
    Private Sub AddNewPerson()
        Try
            Dim nSelected, nMaxId, k As Integer
            Dim aPerson As clsPerson
            Dim frmNC As frmProjectPeopleNameCard
            Dim strCompanyName As String
            If treShowAll.SelectedNode Is Nothing Then
                Exit Sub
            End If
            strCompanyName = "New Company"
            If treShowAll.SelectedNode.Parent Is Nothing Then
                If treShowAll.SelectedNode.Text.ToUpper = "All People".ToUpper Then
                Else
                    strCompanyName = treShowAll.SelectedNode.Text
                End If
            End If
            ' New ID is one more than the largest existing ID, with a floor of 1. For example, IDs
            ' 3 and 7 give 8, and an empty list gives 2.
            nMaxId = 1
            nSelected = aContactList.Count() - 1
            For k = 0 To nSelected
                If aContactList.Item(k).PersonId() > nMaxId Then
                    nMaxId = aContactList.Item(k).PersonId()
                End If
            Next
            nMaxId = nMaxId + 1
            aPerson = New clsPerson("New Person", nMaxId)
            aPerson.PersonTitle = "Title"
            aPerson.CompanyName = strCompanyName
            frmNC = New frmProjectPeopleNameCard
            ' The dialog is opened already marked as changed, since the new person has not been
            ' saved yet.
            frmNC.Changed = True
            frmNC.SaveUpdated = False
            frmNC.SelectedPerson.CopyFrom(aPerson)
            frmNC.ShowDialog()
            If frmNC.SaveUpdated = True Then
                ' The placeholder object is appended and then overwritten with the dialog's
                ' values. The list therefore keeps aPerson's reference but holds the edited data.
                aContactList.Add(aPerson)
                nSelected = aContactList.Count() - 1
                aContactList.Item(nSelected).CopyFrom(frmNC.SelectedPerson)
                SaveContacts(aContactList, False, ContactListPath())
                PopulateCompanyNamesArrayList()
                RefreshList()
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description(), _
                    ("Error: " & Err.Number.ToString()), _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes either one person, or after confirmation every person in the selected company. Label
    ''' editing is switched off first so that the context-menu action does not start a rename.
    ''' </summary>
    Private Sub DeletePerson()
        Try
            Dim strSelected As String
            Dim strDeleteID As String
            Dim rbr As DialogResult
            Dim k As Integer
            treShowAll.LabelEdit = False
            If treShowAll.SelectedNode Is Nothing Then
                Exit Sub
            End If
            If treShowAll.SelectedNode.Parent Is Nothing Then
                If treShowAll.SelectedNode.Text.ToUpper = "All People".ToUpper Then
                    Exit Sub
                End If
                strSelected = treShowAll.SelectedNode.Text
                rbr = MessageBox.Show(("Delete Company: " + strSelected) + _
                        "?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question)
                If (rbr = DialogResult.No) Then
                    Exit Sub
                End If
                For k = 0 To aContactList.Count() - 1
                    If aContactList.Item(k).CompanyName.ToString.ToUpper() = _
                            strSelected.ToUpper() Then
                        aContactList.Item(k).PersonName = ""
                    End If
                Next
            Else
                strSelected = treShowAll.SelectedNode.Text
                strDeleteID = treShowAll.SelectedNode.Tag
                rbr = MessageBox.Show(("Delete Person: " + strSelected) + _
                        "?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question)
                If (rbr = DialogResult.No) Then
                    Exit Sub
                End If
                ' Removes only the first entry whose ID matches and whose name matches
                ' case-insensitively. Exit For also avoids walking past the shortened list.
                For k = 0 To aContactList.Count() - 1
                    If CStr(aContactList.Item(k).PersonID) = strDeleteID And _
                            aContactList.Item(k).PersonName.ToString.ToUpper() = _
                            strSelected.ToUpper() Then
                        aContactList.RemoveAt(k)
                        Exit For
                    End If
                Next
            End If
            SaveContacts(aContactList, False, ContactListPath())
            ' Reloading from the file, rather than only rebuilding names, is what drops the
            ' blanked contacts. It also rebuilds astrCompanyName.
            PopulateContactArrayList()
            RefreshList()
        Catch ex As System.Exception
            MessageBox.Show(Err.Description(), _
                    ("Error: " & Err.Number.ToString()), _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmnuAdd_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmnuAdd.Click
        AddNewPerson()
    End Sub

    Private Sub cmnuDelete_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmnuDelete.Click
        DeletePerson()
    End Sub

    Private Sub cmnuEdit_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmnuEdit.Click
        EditPerson()
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from the in-memory list without rereading the file.
    ''' </summary>
    Private Sub cmnuRefresh_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmnuRefresh.Click
        RefreshList()
    End Sub
End Class
End Namespace
