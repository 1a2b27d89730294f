Option Strict Off
Option Explicit On 
Imports EltaTix

Namespace EPIPHINY
''' <summary>
''' Dialog for editing one location. The caller sets the UserPreSelected properties before showing
''' it. After it closes, the caller reads SaveUpdated, UserFinalUpdatedLocation, the two option
''' indexes and the final collections.
''' </summary>
Public Class frmEditLocationItem

	'**********************************************************************************************
	'*
	'*    File: frmEditLocationItem.vb
	'* Summary: Code-behind for form frmEditLocationItem.vb - Edit groups of Location.
	'*
	'* Detailed description:
	'*          Allow user to view and change information for the selected existing 
    '*          location defined in the location groups which exist in the Groups folder.
	'*
    '* The user could also change the information to another record in the database as prefered.
    '* Then the new information could be added into the library as independent member or 
    '* updated to a selected group as member.
    '*
	'**********************************************************************************************

    Private m_SaveUpdated As Boolean  ' False: User cancel the task or interrupt the form closing
    ' True: A change has been made or pending for a change.
    ' m_objSelectedLocation may or may not equal to forcClimate

    Private m_aMetaGroupCollection As New ArrayList 'Possible component of a group
    Private m_aMetaDatabaseCollection As New ArrayList 'Possible component of a group
    Private m_aMetaGroupCollectionFinal As New ArrayList 'Updated parents
    Private m_aMetaDatabaseCollectionFinal As New ArrayList 'Updated parents

    ' User selected record
    Private m_objSelectedLocation As New clsLocation ''intialize and set values when creating

    'This is a copy or member of forcClimate carying current values on user interface.
    'This value is what the user set as the Well or what in the well group.
    'When Well is edited by user on Interface At this point, form
    'the changes have not made any difference to forcClimate or 
    'the original record in the database. 
    Private m_objFinalUpdatedLocation As New clsLocation

    'The active selected group
    Private m_objGroup As New clsGeneralGroup

    ' User selected grouping of records
    Private m_aLocatiobGroup As New ArrayList 'collection of clsLocation

    ' User index selection to update user selected groups and datasets 
    ' when user clicks OK
    Private intUserSetGroupUpdatesOptionIndex As Integer = 0 'The level of apply changes
    ' forced by user interface
    Private intUserSetDatasetUpdatesOptionIndex As Integer = 0 'The level of apply changes
    ' forced by user interface


    ' To confirm either the user cancels the edit or saves it.
    ' User result
    Private blnUserCancel As Boolean

    ' MsgBox() as per OVERRIDE
    Private blnShowErr As Boolean = True  'To provide better user interface when calling from HVZ.vb
    ''' <summary>
    ''' Ring of twenty status messages, indexes 0 to 19. The &lt; and &gt; status bar panels step
    ''' through them.
    ''' </summary>
    Private strAllMsgs(19) As String
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer

    Private strColl As New AutoCompleteStringCollection()

#Region " Properties "

    ''' <summary>
    ''' True on return means the caller should apply the change. The closing handler decides it, and
    ''' a value set by the caller survives when nothing was updated.
    ''' </summary>
    Public Property SaveUpdated() As Boolean
        Get
            Return m_SaveUpdated
        End Get
        Set(ByVal Value As Boolean)
            m_SaveUpdated = Value
        End Set
    End Property

    '*****************************************************************************************************************************************************
    ' Groups possess information that allows for the creation of particular reports.
    ' The ability to group various Locations together for the purpose of report generation
    ' is termed a Groups. These Groups are associated with specific rules that control
    ' the reports that can be generated from the grouped data. In addition,
    '  Groups have an inheritance structure such that a Client group may 
    ' contain a child Group called Consultant A,
    ' and Consultant A may contain a subordinate Group called Consultant 1 and Consultant 2.
    '***********************************************************************************************
    Public Property UserPreSelectedGroupCollection() As ArrayList
        Get
            Return m_aMetaGroupCollection
        End Get
        Set(ByVal Value As ArrayList)
            m_aMetaGroupCollection = Value
        End Set
    End Property

    Public Property UserPreSelectedDatasetsCollection() As ArrayList
        Get
            Return m_aMetaDatabaseCollection
        End Get
        Set(ByVal Value As ArrayList)
            m_aMetaDatabaseCollection = Value
        End Set
    End Property


    ''' <summary>
    ''' Filled on close from the checked groups, but only after the In Group search has run and a
    ''' change is saved with an index-1 option.
    ''' </summary>
    Public ReadOnly Property UserFinalGroupCollection() As ArrayList
        Get
            Return m_aMetaGroupCollectionFinal
        End Get
       
    End Property

    ''' <summary>
    ''' Filled on close from the checked datasets, but only after the In Database search has run and
    ''' a change is saved with an index-1 option.
    ''' </summary>
    Public ReadOnly Property UserFinalDatasetsCollection() As ArrayList
        Get
            Return m_aMetaDatabaseCollectionFinal
        End Get
     
    End Property

    ''' <summary>
    ''' The record as passed in. This form only reads it, and Reset, the name check and the change
    ''' test all compare against it.
    ''' </summary>
    Public Property UserPreSelectedLocation() As clsLocation
        Get
            Return m_objSelectedLocation
        End Get
        Set(ByVal Value As clsLocation)
            m_objSelectedLocation = Value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilt from the controls on close and by the In Group search.
    ''' </summary>
    Public Property UserFinalUpdatedLocation() As clsLocation
        Get
            Return m_objFinalUpdatedLocation
        End Get
        Set(ByVal Value As clsLocation)
            m_objFinalUpdatedLocation = Value
        End Set
    End Property

    Public Property UserPreSelectedGroup() As clsGeneralGroup
        Get
            Return m_objGroup
        End Get
        Set(ByVal Value As clsGeneralGroup)
            m_objGroup = Value
        End Set
    End Property

    ''' <summary>
    ''' Used for name suggestions on load and for the uniqueness check on close.
    ''' </summary>
    Public Property UserPreSelectedLocationCollection() As ArrayList
        'Collection of clsLocation
        Get
            Return m_aLocatiobGroup
        End Get
        Set(ByVal Value As ArrayList)
            m_aLocatiobGroup = Value
        End Set
    End Property

    'The following two properties are to capture the user interface 
    ' on parent groups
    Public Property UserSetGroupUpdatesOptionIndex() As Integer
        Get
            ' 0 is current group only, 1 is all groups. It is applied to the radio buttons on load
            ' and rewritten from them on close.
            Return intUserSetGroupUpdatesOptionIndex
        End Get
        Set(ByVal Value As Integer)
            intUserSetGroupUpdatesOptionIndex = Value
        End Set
    End Property
    'The following two properties are to capture the user interface 
    ' on datasets
    Public Property UserSetDatasetUpdatesOptionIndex() As Integer
        Get
            ' -1 is no dataset, 0 is current dataset only, 1 is all related datasets. It is
            ' applied on load and rewritten on close.
            Return intUserSetDatasetUpdatesOptionIndex
        End Get

        Set(ByVal Value As Integer)
            intUserSetDatasetUpdatesOptionIndex = Value

        End Set
    End Property

#End Region

#Region "Private procedure(s)"

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' To end the process.
        blnUserCancel = True
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' To end the process.
        blnUserCancel = False
        Me.Close()  'event onClose will be called.
    End Sub

    '*************************************************
    'Module Name: frmDataEditLocation_Load
    'Aim:   Enable defalt begin status for the formt.
    'Input: Begin seting controled by the public flag.
    'Output: None
    '*************************************************
    Private Sub frmDataEditLocation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Try
            ' Cleared here so that any close not made through Cancel is handled as OK.
            blnUserCancel = False

            ' Auto Complete
            If Not IsNothing(UserPreSelectedLocationCollection) Then
                If UserPreSelectedLocationCollection.Count > 0 Then
                    For i = 0 To UserPreSelectedLocationCollection.Count - 1
                        ' Suggestions use each item's ToString, while the uniqueness check uses
                        ' LocationName.
                        strColl.Add(UserPreSelectedLocationCollection(i).ToString)
                    Next
                    txtLocationName.AutoCompleteCustomSource = strColl

                End If
            End If
            
            If Not IsNothing(UserPreSelectedGroupCollection) Then
                If UserPreSelectedGroupCollection.Count > 0 Then
                    For i = 0 To UserPreSelectedGroupCollection.Count - 1
                        ' Items are added as objects. The list shows their ToString, and the final
                        ' group collection hands back these same objects.
                        Me.chklstGroup.Items.Add(UserPreSelectedGroupCollection(i)) ' Can add anything: string, clsGeneralGroup, Whatever
                    Next
                End If
            End If

            If Not IsNothing(UserPreSelectedDatasetsCollection) Then
                If UserPreSelectedDatasetsCollection.Count > 0 Then
                    For i = 0 To UserPreSelectedDatasetsCollection.Count - 1
                        Me.chklstAllDatabase.Items.Add(UserPreSelectedDatasetsCollection(i))
                    Next
                End If
            End If

            ' Fill user interface objects with record details ============================================================
            RefreshUserInterface(UserPreSelectedLocation)
            ' Setting a radio button raises its CheckedChanged handler, which enables or clears
            ' the Push update box. An index outside the known values leaves the designer default:
            ' Current Group Only and No dataset.
            ReverseSetUserFinalUpdatesOptionIndex()

            ' UserPreSelectedGroup and UserPreSelectedLocation must be set before the form is
            ' shown. A Nothing here ends in the error box.
            Call InsertMessage("Selected Group: " & UserPreSelectedGroup.GroupListPath, False)
            Call InsertMessage("Selected Item: " & UserPreSelectedLocation.LocationName, False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '**************************************************************
    'Module Name:MakeNewLocationBasedOnUserEntries
    'Aim:Create an Location object for new or tempary used
    'Updates based on user entries on interface 
    'Input:EltaTix.clsLocation (by ref) 
    'Output:EltaTix.clsLocation - return objReturnLocation 
    '****************************************************************
    Private Sub MakeNewLocationBasedOnUserEntries(ByRef objReturnLocation As clsLocation)
        Try
            ' Clearing first means a blank or non-numeric entry leaves the cleared default rather
            ' than an older value.
            objReturnLocation.InitializeAll()
            objReturnLocation.LocationName = txtLocationName.Text
            If Len(rtfLocationDescription.Text) > 0 Then
                objReturnLocation.LocationDescription = rtfLocationDescription.Text
            End If
            If Len(txtLocationCoordinatesName.Text) > 0 Then
                objReturnLocation.LocationCoordinatesName = txtLocationCoordinatesName.Text
            End If
            If Len(txtNorth.Text) > 0 Then
                ' Non-numeric coordinates are dropped without any message.
                If IsNumeric(txtNorth.Text) Then
                    objReturnLocation.LocationNorth = CDbl(txtNorth.Text)
                End If
            End If
            If Len(txtEast.Text) > 0 Then
                If (IsNumeric(txtEast.Text)) Then
                    objReturnLocation.LocationEast = CDbl(txtEast.Text)
                End If
            End If

            If treLocationAlias.Nodes.Count > 0 Then

                For i As Integer = 0 To treLocationAlias.Nodes.Count - 1
                    objReturnLocation.AddAliasLocationName(treLocationAlias.Nodes(i).Text) ' With overwrite = True as default
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    '*************************************************
    'Module Name: RefreshUserInterface
    'Aim:   Refresh form objects with supplied location details.
    'Input: clsLocation object
    'Output: None
    '*************************************************
    Private Sub RefreshUserInterface(ByVal objGivenLocation As clsLocation)

        Try
            txtLocationName.Text = objGivenLocation.LocationName
            rtfLocationDescription.Text = objGivenLocation.LocationDescription
            txtLocationCoordinatesName.Text = objGivenLocation.LocationCoordinatesName
            ' Option Strict Off lets the numeric coordinates convert to text here.
            txtEast.Text = objGivenLocation.LocationEast
            txtNorth.Text = objGivenLocation.LocationNorth
            ' Aliases are cleared first so that reloading replaces the list instead of appending
            ' to it.
            treLocationAlias.Nodes.Clear()

            If objGivenLocation.AltNamesTotal > 0 Then
                For iLoop As Integer = 0 To objGivenLocation.AltNamesTotal - 1
                    With treLocationAlias
                        .Nodes.Add(objGivenLocation.AltNames(iLoop).ToString)

                    End With
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '*************************************************
    'Module Name: optSingleGroup_CheckedChanged
    'Aim:   Switch to user defined options.
    'Input: checkedChanged event
    'Output: None
    '*************************************************
    Private Sub optSingleGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSingleGroup.CheckedChanged
        Try
            ' Push update only applies beyond the current group, so it is cleared and locked when
            ' Current Group Only is picked.
            If optSingleGroup.Checked Then
                chkAlwaysUpdate.Enabled = False
                chkAlwaysUpdate.Checked = False

            Else
                chkAlwaysUpdate.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub optNoDataset_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNoDataset.CheckedChanged
        Try
            ' In the same way, Push update for datasets is cleared and locked while No dataset is
            ' picked.
            If optNoDataset.Checked Then
                chkAlwaysUpdate2.Enabled = False
                chkAlwaysUpdate2.Checked = False

            Else
                chkAlwaysUpdate2.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ReverseSetUserFinalUpdatesOptionIndex()
        Try
            Dim intIndex As Integer = UserSetGroupUpdatesOptionIndex 'Coming from upper caller
            ' Group index: 0 is current group only, 1 is all groups.
            If intIndex = 0 Then
                optSingleGroup.Checked = True
            ElseIf intIndex = 1 Then
                optAllGroups.Checked = True
            End If

            intIndex = UserSetDatasetUpdatesOptionIndex 'Coming from upper caller
            ' Dataset index: -1 is no dataset, 0 is current dataset only, 1 is all related
            ' datasets.
            If intIndex = -1 Then
                optNoDataset.Checked = True
            ElseIf intIndex = 0 Then
                optSingleDataset.Checked = True
            ElseIf intIndex = 1 Then
                optAllDatasets.Checked = True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    '*************************************************
    'Module Name: SetUserFinalUpdatesOptionIndex
    'Aim:   Refresh form variables with user-defined update options based on interface choices.
    'Input: None
    'Output: None
    '*************************************************
    Private Sub SetUserFinalUpdatesOptionIndex()
        Try
            'Identify index value of user's settings.
            ' Updates allowed on location parent groups .
            If optSingleGroup.Checked Then
                UserSetGroupUpdatesOptionIndex = 0
            ElseIf optAllGroups.Checked Then
                UserSetGroupUpdatesOptionIndex = 1
            End If

            ' Updates allowed on location datasets.
            If optSingleDataset.Checked Then
                UserSetDatasetUpdatesOptionIndex = 0

            ElseIf optAllDatasets.Checked Then
                UserSetDatasetUpdatesOptionIndex = 1

            Else
                UserSetDatasetUpdatesOptionIndex = -1 'not doing group association after OK without UserCancel
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '*********************************************************************************************
    'Module Name: frmDataEditLocation_Closing
    'Output:none
    'Everything is done on interface. 
    ' 1. What user selected at begin and what is on interface when form is close.
    ' 2. Others on interface
    '********************************************************************************************

    Private Sub frmDataEditLocation_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim result As DialogResult
        Dim blnChanged As Boolean
        Dim blnUpdate As Boolean
        Dim i As Integer

        Try
            ' Options are read first so the update checks below see the final radio choices.
            SetUserFinalUpdatesOptionIndex()  'Identify index value of user's final settings.

            ' UserFinalUpdatedLocation is rebuilt from the controls on every close, whichever
            ' button was used.
            UserFinalUpdatedLocation.InitializeAll()
            MakeNewLocationBasedOnUserEntries(UserFinalUpdatedLocation) ' Gather any changes by user on interface into this class.


            ' A change is any difference between the edited values and the record passed in, as
            ' judged by LocationAsSameAs.
            blnChanged = Not UserFinalUpdatedLocation.LocationAsSameAs(UserPreSelectedLocation)
            blnUpdate = blnChanged


            ' Let the user decide if he wants to update the individual record or not as well as groups and/or datasets
            If UserSetGroupUpdatesOptionIndex >= 1 AndAlso chkAlwaysUpdate.Checked Then
                blnUpdate = True

            End If

            ' The same applies to All related Datasets with its own Push update box.
            If UserSetDatasetUpdatesOptionIndex >= 1 AndAlso chkAlwaysUpdate2.Checked Then
                blnUpdate = True

            End If

            ' blnUserCancel is True only after the Cancel button. Closing from the title bar keeps
            ' the False set on load, so it takes the OK path.
            If blnUserCancel Then
                If blnUpdate Then
                    'SaveUpdated = False: The change has never been set as pending, so just withdraw here.
                    'If SaveUpdated = True: The caller will let the user confirm the change or discard again after the app returns.

                    If Not ChangeValidation() Then
                        ' When the name clashes on the Cancel path, the form closes without the
                        ' prompt and SaveUpdated keeps the value the caller set.
                        Exit Sub
                    End If

                    ' Yes discards the edit. No keeps it pending so the caller can confirm it.
                    ' Cancel keeps the form open.
                    result = MessageBox.Show("Location info has been changed, do you want to leave without saving it?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                    If result = DialogResult.Yes Then
                        SaveUpdated = False
                    ElseIf result = DialogResult.No Then
                        SaveUpdated = True
                    ElseIf result = DialogResult.Cancel Then
                        e.Cancel = True
                        Exit Sub
                    End If

                End If
            ElseIf blnUpdate Then

                ' On OK, an edit that reuses another location's name keeps the form open until the
                ' name is changed.
                If Not ChangeValidation() Then 'The change is illegal
                    MessageBox.Show("Location name should be unique in the location group, the new location name: " & UserFinalUpdatedLocation.LocationName & " is already in the list, please give the selected location a valid name.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    e.Cancel = True
                    Exit Sub
                Else
                    SaveUpdated = True

                End If

            End If


            ' When nothing was updated, SaveUpdated keeps whatever the caller set before showing
            ' the form.
            If SaveUpdated Then
                ' Only the all-groups or all-datasets choices (index 1) ask for this confirmation
                ' and fill the final lists.
                If UserSetDatasetUpdatesOptionIndex = 1 Or UserSetGroupUpdatesOptionIndex = 1 Then
                    result = MessageBox.Show("Please be aware of that you choose to apply the change to multiple groups and/or current working on database, the change will be permanent. " & vbCrLf & vbCrLf & "Click OK to confirm your action, click Cancel to withdraw. ", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)

                    If result = DialogResult.Cancel Then
                        e.Cancel = True
                    End If

                    ' Update these groups where location is being pushed
                    If chklstGroup.Enabled Then
                        ' Confirm final groups to be updated
                        m_aMetaGroupCollectionFinal.Clear()
                        ' Find the checks
                        For i = 0 To chklstGroup.Items.Count - 1
                            ' chklstGroup is enabled only after an In Group search. Without one,
                            ' UserFinalGroupCollection keeps its earlier contents.
                            If chklstGroup.GetItemChecked(i) Then
                                m_aMetaGroupCollectionFinal.Add(chklstGroup.Items(i))
                            End If
                        Next
                    End If

                    ' Update these Dataset where location is being pushed
                    If chklstAllDatabase.Enabled Then
                        ' Confirm final Dataset to be updated
                        m_aMetaDatabaseCollectionFinal.Clear()
                        ' Find the checks
                        For i = 0 To chklstAllDatabase.Items.Count - 1
                            ' chklstAllDatabase is enabled only after an In Database search.
                            ' Without one, UserFinalDatasetsCollection keeps its earlier contents.
                            If chklstAllDatabase.GetItemChecked(i) Then
                                m_aMetaDatabaseCollectionFinal.Add(chklstAllDatabase.Items(i))
                            End If
                        Next
                    End If

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '*********************************************************************************************
    'Module Name:ChangeValidation
    'Aim:To enforce data integrity of this site
    'Input:by name 
    'Output:Return boolean
    '********************************************************************************************
    Private Function ChangeValidation() As Boolean
        Dim i As Integer
        Dim lcasUserLoc, lcasSelectedRecLoc As String

        Try
            'Enforcing integrity constraint rules, such as uniqueness, can be difficult to enforce 
            'in the time of change after data is initial entered at multi-user interface.

            lcasUserLoc = UserFinalUpdatedLocation.LocationName.ToLower
            lcasSelectedRecLoc = UserPreSelectedLocation.LocationName.ToLower

            ' Names compare case-insensitively. Keeping the original name, even with different
            ' casing, is always allowed, so the original record's own entry in the collection
            ' never counts as a clash.
            If (lcasUserLoc = lcasSelectedRecLoc) Then
                'User choose not to change the name
                Return True
            End If

            ' Any other entry with the same lowercased name is a clash. Items are read late-bound,
            ' so each one must expose LocationName.
            For i = 0 To UserPreSelectedLocationCollection.Count - 1
                If lcasUserLoc = UserPreSelectedLocationCollection(i).LocationName.ToLower Then
                    Return False
                End If
            Next

            Return True

        Catch ex As Exception
            ' Any failure, such as a missing collection or name, counts as a clash.
            Return False
        End Try
    End Function

#End Region

#Region "Link label code"

    '*************************************************
    'Module Name: lnkPull_LinkClicked
    'Aim:   Get the newest information from the Location library.
    'Input: by address
    'Output: data for the user 
    '*************************************************
    Private Sub lnkPull_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPull.LinkClicked
        Dim strPath, lcasUserName As String
        Dim objRecord As clsLocation
        Dim aryLiteral As ArrayList
        Dim res As DialogResult
        Dim i As Integer  'loop and index

        Dim blnFound As Boolean = False
        Try
            strPath = modGroup.GetLocationLibrary ' Locaiton meta library
            If Len(txtLocationName.Text) = 0 Then
                ' With the name box empty, the lookup falls back to the Tag. A Tag of Nothing ends
                ' in the error box.
                lcasUserName = txtLocationName.Tag.ToString  ' To avoid collision - private member.
            Else
                lcasUserName = txtLocationName.Text  ' To avoid collision - private member.
            End If

            ' Paths compare case-insensitively. Pulling from the group being edited is refused.
            If UserPreSelectedGroup.GroupListPath.ToLower = strPath.ToLower Then
                MessageBox.Show("The library is the same as the selected group." & vbCrLf & strPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            blnFound = False
            objRecord = New clsLocation

            'Read the Well class from string to populate the cboLocation
            aryLiteral = New ArrayList
            If Not modGroup.ReadLocationGroupAndPopulateArrayList(strPath, aryLiteral) Then
                Exit Sub
            End If
            For i = 0 To aryLiteral.Count - 1
                ' The first case-insensitive name match in the library wins.
                If lcasUserName.ToLower = aryLiteral(i).LocationName.ToLower Then   ' Find it
                    blnFound = True
                    objRecord = aryLiteral(i)
                    Exit For
                End If
            Next

            If Not blnFound Then
                MessageBox.Show("No matching item is found in the Library." & vbCrLf & strPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub

            End If

            res = MessageBox.Show("That will overwrite your current location, do you want to proceed?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If res = DialogResult.No Then
                ' Declining leaves the link unvisited.
                lnkPull.LinkVisited = False
                Exit Sub

            Else
                ' Only the controls change. UserPreSelectedLocation stays as passed in, so closing
                ' afterwards counts as a change.
                RefreshUserInterface(objRecord)

            End If

            Call InsertMessage("Location is replaced by " & objRecord.LocationName, False)
            lnkPull.LinkVisited = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '*************************************************
    'Module Name:lnkReset_LinkClicked
    'Aim:   Load the first information from the user selected Location.
    'Input: by address
    'Output: data for the user 
    '*************************************************
    Private Sub lnkReset_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkReset.LinkClicked
        Try
            ' Reset reloads from UserPreSelectedLocation, which this form never writes, so it
            ' always returns to the values passed in.
            RefreshUserInterface(UserPreSelectedLocation)
            Call InsertMessage("Location is reset as " & UserPreSelectedLocation.LocationName, False)

            lnkReset.LinkVisited = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '*************************************************
    'Module Name: lnkGroup_LinkClicked
    'Aim:   To identify which parent groups include the subject Location.
    'Input: user 
    'Output: The parent gropus that include the subject location object
    '*************************************************
    Private Sub lnkGroup_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkGroup.LinkClicked
        Try
            SetUserFinalUpdatesOptionIndex()  'ensure setting value is up-to-date

            If UserSetGroupUpdatesOptionIndex = 1 Then  'All groups option is set
                'Gather over-ridden location here from forcClimate entered by user
                UserFinalUpdatedLocation.InitializeAll()
                MakeNewLocationBasedOnUserEntries(UserFinalUpdatedLocation)
                ' With False, only groups for which LocationGroupContainsLocation returns False
                ' are listed, each one checked.
                CheckGroupsForEditingAndAddingAsNew(UserFinalUpdatedLocation, False)

            ElseIf UserSetGroupUpdatesOptionIndex = 2 Then
                CheckGroupsForEditingAndAddingAsNew(UserPreSelectedLocation, True)

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '**************************************************************
    'Module Name:CheckGroupsForEditingAndAddingAsNew
    'Aim:Compare the specified source (parent groups) for matching Location records
    'Input:2
    'Output:None
    'Compare the specified file (parent group) for matching Location records
    '****************************************************************
    Private Sub CheckGroupsForEditingAndAddingAsNew(ByVal objGivenCheckingLocation As clsLocation, ByVal blnGivenRequestContainsTheLocation As Boolean)
        Dim strExisting As String 'feedback message
        Dim strAllExisting As String  'total feedback message
        Dim strMsg As String
        Dim strToSearch As String
        Dim i As Integer

        Try
            ' The list is rebuilt from UserPreSelectedGroupCollection. With no groups, or with the
            ' list already empty, nothing is searched and the list stays as it is.
            If UserPreSelectedGroupCollection.Count = 0 OrElse chklstGroup.Items.Count = 0 Then
                Exit Sub
            Else
                chklstGroup.Items.Clear()
            End If

            strExisting = ""
            strAllExisting = ""
            strMsg = ""
            Me.Cursor = Cursors.WaitCursor
            For i = 0 To UserPreSelectedGroupCollection.Count - 1
                strExisting = ""
                strToSearch = "Searching " & objGivenCheckingLocation.LocationName.ToString & " at group " & UserPreSelectedGroupCollection(i).ToString

                ' A group is listed, pre-checked, only when the containment result equals
                ' blnGivenRequestContainsTheLocation.
                If modGroup.LocationGroupContainsLocation(UserPreSelectedGroupCollection(i), objGivenCheckingLocation, strExisting) = blnGivenRequestContainsTheLocation Then
                    ' When a group that does not contain the location returns no text, "Not found"
                    ' is reported for it instead.
                    If blnGivenRequestContainsTheLocation = False AndAlso Len(strExisting) = 0 Then
                        strExisting = "Not found"
                    End If
                    InsertMessage(UserPreSelectedGroupCollection(i).ToString & " : " & strExisting, False) ' must before the following step
                    If Len(strAllExisting) = 0 Then
                        strAllExisting = strToSearch & vbNewLine & strExisting
                    Else
                        strAllExisting = strAllExisting & vbNewLine & vbNewLine & strToSearch & vbNewLine & strExisting
                    End If
                    chklstGroup.Items.Add(UserPreSelectedGroupCollection(i), True)
                End If
            Next

            If Len(strAllExisting) > 0 Then
                Call MsgBox(strAllExisting)
            End If
            ' Enabling the list is what lets closing copy its checks into
            ' UserFinalGroupCollection.
            chklstGroup.Enabled = True

            lnkGroup.LinkVisited = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Restored in Finally so the wait cursor does not stay after an error.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    '*************************************************
    'Module Name: lnkDatabase_LinkClicked
    'Aim:   Include the user selected Whether into the Bore in their Datasets.
    'Input: user 
    'Output: The groups that include the subject Location object.
    '*************************************************
    Private Sub lnkDatabase_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDatabase.LinkClicked
        Dim i As Integer

        Try
            SetUserFinalUpdatesOptionIndex()  'ensure setting value is up-to-date

            If UserSetDatasetUpdatesOptionIndex = 0 Then  'Current dataset only
                ' Add do nothing here
            ElseIf UserSetDatasetUpdatesOptionIndex = 1 Then  'All datasets on
                CheckDatasetForEditing()
                ' Push update checks every dataset the search found.
                If chkAlwaysUpdate2.Checked Then
                    For i = 0 To chklstAllDatabase.Items.Count - 1
                        chklstAllDatabase.SetItemChecked(i, True)
                    Next
                End If
            Else
                InsertMessage("Your update option does not support or need this feature.", False)
            End If

            lnkDatabase.LinkVisited = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '**************************************************************
    'Module Name:CheckDatasetForEditing
    'Aim:Compare the specified source Datasets for matching Location records
    'Input:None
    'Output:None
    '****************************************************************
    Private Sub CheckDatasetForEditing()
        Dim strExisting As String 'feedback message
        Dim strAllExisting As String  'total feedback message
        Dim strMsg As String
        Dim strToSearch As String
        Dim i As Integer
        Dim strSavedConnPath As String = Nothing
        Dim blnConnPathSaved As Boolean = False

        Try
            If UserPreSelectedDatasetsCollection.Count = 0 OrElse chklstAllDatabase.Items.Count = 0 Then
                Exit Sub
            Else
                chklstAllDatabase.Items.Clear()
            End If

            strExisting = ""
            strAllExisting = ""
            strMsg = ""
            Me.Cursor = Cursors.WaitCursor

            strSavedConnPath = g_objConnString.ConnectionFilePath
            blnConnPathSaved = True
            For i = 0 To UserPreSelectedDatasetsCollection.Count - 1
                ' The global connection path is switched to each dataset before it is searched,
                ' and it is put back once the search ends.
                g_objConnString.ConnectionFilePath = UserPreSelectedDatasetsCollection(i).DatasetPath
                strExisting = ""
                ' Datasets are searched for the original record, not the edited values.
                strToSearch = "Searching " & UserPreSelectedLocation.LocationName.ToString & " at dataset " & UserPreSelectedDatasetsCollection(i).DatasetName.ToString

                If modGroup.DatasetContainsLocation(UserPreSelectedDatasetsCollection(i).DatasetName.ToString, UserPreSelectedLocation, strExisting) Then
                    InsertMessage(strExisting, False) ' must before the following step
                    If Len(strAllExisting) = 0 Then
                        strAllExisting = strToSearch & vbNewLine & strExisting
                    Else
                        strAllExisting = strAllExisting & vbNewLine & vbNewLine & strToSearch & vbNewLine & strExisting
                    End If
                    ' Only the project's current database is pre-checked. Paths compare
                    ' case-insensitively.
                    If UserPreSelectedDatasetsCollection(i).DatasetPath.ToLower = MyProject.ProjectCurrentSelectedDB.ToLower Then
                        chklstAllDatabase.Items.Add(UserPreSelectedDatasetsCollection(i), True)
                    Else
                        chklstAllDatabase.Items.Add(UserPreSelectedDatasetsCollection(i), False)
                    End If
                End If
            Next

            If Len(strAllExisting) > 0 Then
                Call MsgBox(strAllExisting)
            End If
            ' Enabling the list is what lets closing copy its checks into
            ' UserFinalDatasetsCollection.
            chklstAllDatabase.Enabled = True

            lnkDatabase.LinkVisited = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If blnConnPathSaved Then
                g_objConnString.ConnectionFilePath = strSavedConnPath
            End If
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Treeview"

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Try
            Dim strDefaultName As String

            ' The default alias uses the original name and the next count. For example, with two
            ' aliases already listed, it is "MW-1 (Alias_3)".
            strDefaultName = UserPreSelectedLocation.LocationName & " (Alias_" & treLocationAlias.GetNodeCount(False) + 1 & ")"
            treLocationAlias.Nodes.Add(strDefaultName)
            ' The new node is last, at index count - 1, and is selected so that Delete acts on it.
            treLocationAlias.SelectedNode = treLocationAlias.Nodes(treLocationAlias.GetNodeCount(False) - 1)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Try
            If treLocationAlias.SelectedNode Is Nothing Then
                'Not select any node
                Exit Sub
            Else
                treLocationAlias.Nodes.Remove(treLocationAlias.SelectedNode)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub treLocationAlias_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treLocationAlias.AfterLabelEdit
        Try
            ' A Label of Nothing means the edit ended without any change to the text.
            If Not e.Label Is Nothing Then
                If Len(e.Label) = 0 Then
                    ' A blank alias is refused, and the node is put back into edit mode.
                    e.CancelEdit = True
                    MessageBox.Show("Invalid name." & ControlChars.Cr & "The name cannot be blank.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    e.Node.BeginEdit()
                End If
            Else
                e.Node.EndEdit(False) ' Without text editing
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    '************************************************************************************************************************************
    'Module Name:EditWellInfoCurrentStatusVVL
    '************************************************************************************************************************************
    Private Sub EditWellInfoCurrentStatusVVL()


    End Sub

#Region "Message and Error"
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        If e.StatusBarPanel Is stpBack Then
            ShowLastMessage()
        End If
        If e.StatusBarPanel Is stpNext Then
            ShowNextMessage()
        End If
        If e.StatusBarPanel Is stpEnd Then
        End If
        If e.StatusBarPanel Is stpMessage Then
            'DO NOTHING
        End If
        If e.StatusBarPanel Is stpFront Then
        End If

    End Sub

    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)

        ' intAllMsgCount is the next slot to write. It becomes 20 once slot 19 has been filled.
        If intAllMsgCount > UBound(strAllMsgs) Then
            ' Wraps the write position back to the start of the ring. The count only reaches 20
            ' before this runs, so 20 Mod 19 - 1 gives 0, and the twenty slots are reused from
            ' slot 0.
            intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        End If

        If blnIsItAError Then
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If

        stpMessage.Text = strAllMsgs(intAllMsgCount)
        ' The browse position follows the newest message, so < steps back from it.
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1
    End Sub

    Private Sub ShowLastMessage()
        Dim intPossibleIndex As Integer

        intPossibleIndex = intMsgIndex

        ' Stepping back from slot 0 wraps to slot 19. If that slot is empty, the current message
        ' stays shown and the position does not move.
        If intPossibleIndex = 0 Then
            intPossibleIndex = UBound(strAllMsgs)
        Else
            intPossibleIndex = intPossibleIndex - 1
        End If

        If Not strAllMsgs(intPossibleIndex) Is Nothing AndAlso Len(strAllMsgs(intPossibleIndex)) <> 0 Then
            stpMessage.Text = strAllMsgs(intPossibleIndex)
            intMsgIndex = intPossibleIndex

        End If


    End Sub

    Private Sub ShowNextMessage()
        Dim intPossibleIndex As Integer

        intPossibleIndex = intMsgIndex

        ' Stepping forward from slot 19 wraps to slot 0. If that slot is empty, the current
        ' message stays shown.
        If intPossibleIndex = UBound(strAllMsgs) Then
            intPossibleIndex = 0
        Else
            intPossibleIndex = intPossibleIndex + 1
        End If

        If Not strAllMsgs(intPossibleIndex) Is Nothing AndAlso Len(strAllMsgs(intPossibleIndex)) <> 0 Then
            stpMessage.Text = strAllMsgs(intPossibleIndex)
            intMsgIndex = intPossibleIndex
        End If


    End Sub

#End Region

#Region "LinkLabel to open specialized tables on current database"

    Private Sub lnkOpenTable_tWell_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOpenTable_tWell.LinkClicked
        Dim frmSingle As frmEditLocationItemInDatabase

        Try
            frmSingle = New frmEditLocationItemInDatabase
            ' Each table editor opens against the project's current database for the record as
            ' passed in.
            frmSingle.UserSelectedAccessDbPath = MyProject.ProjectCurrentSelectedDB
            frmSingle.UserSelectedTableName = "tWell"
            frmSingle.UserSelectedFieldName = "SiteID"
            frmSingle.UserSelectedLocation = UserPreSelectedLocation
            frmSingle.ShowDialog()
            lnkOpenTable_tWell.LinkVisited = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub lnkOpenTable_tSampleLocation_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOpenTable_tSampleLocation.LinkClicked
        Dim frmSingle As frmEditLocationItemInDatabase

        Try
            frmSingle = New frmEditLocationItemInDatabase
            frmSingle.UserSelectedAccessDbPath = MyProject.ProjectCurrentSelectedDB
            frmSingle.UserSelectedTableName = gTLOCATION
            frmSingle.UserSelectedFieldName = astrReservedFieldTranslated_tblLocation(1)
            frmSingle.UserSelectedLocation = UserPreSelectedLocation
            frmSingle.ShowDialog()

            ' Only this table's editor feeds its returned location back into the form, and only
            ' when it was not canceled.
            If Not frmSingle.UserCanceled Then
                Call RefreshUserInterface(frmSingle.UserSelectedLocation)
            End If
            lnkOpenTable_tSampleLocation.LinkVisited = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkOpenTable_tBoringLog_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOpenTable_tBoringLog.LinkClicked
        Dim frmSingle As frmEditLocationItemInDatabase

        Try
            frmSingle = New frmEditLocationItemInDatabase
            frmSingle.UserSelectedAccessDbPath = MyProject.ProjectCurrentSelectedDB
            frmSingle.UserSelectedTableName = "tBoringLog"
            frmSingle.UserSelectedFieldName = "SiteID"
            frmSingle.UserSelectedLocation = UserPreSelectedLocation
            frmSingle.ShowDialog()
            lnkOpenTable_tBoringLog.LinkVisited = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " Obsolete code "

    Private Sub optAllList_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllGroups.CheckedChanged

    End Sub


    Private Sub optEntireProject_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllDatasets.CheckedChanged

    End Sub

#End Region


End Class
End Namespace
