Imports System.IO
Imports System.Xml
Imports EltaTix
Namespace EPIPHINY
Partial Public Class frmSimpleLogicFieldsSelector

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region " Local Class Variables "
    Private m_strTemplatePath As String
    Private m_blnQuit As Boolean      ' user clicks Cancel button
    Private m_blnChanged As Boolean     ' changed, the current qualified selection is differrent from the original selection
    ' Note: it does not apply to the change of "visiele" checking box 
    '-------------------------------------------------------------
    Private aFieldList As New ArrayList 'List of the fields to be displayed - tcTableField
    Private aOriginalFieldList As New ArrayList 'List of the fields initially selected - tcTableField
    Private blnStartReact As Boolean = False

#End Region

    ' Since they contain empty name or table, thay are two different items...when the assginment is executed
    '	b = a 
    ' the b will be actually assigned a itself(not a copy); 
    ' If so, as one item changes, the other item will change accordingly,because they refer to the same object in memory
    ' See: "Assignment of Extensible Classes"
    ' For Microsoft's resolution see:
    ' http://support.microsoft.com/default.aspx?scid=kb;en-us;318234

#Region " Interface with outside of the class "
    Public Property FieldsSelectorTemplatePath() As String
        Get
            Return m_strTemplatePath
        End Get
        Set(ByVal Value As String)
            m_strTemplatePath = Value
        End Set
    End Property

    Public Property UserCanceled() As Boolean
        Get
            Return m_blnQuit
        End Get
        Set(ByVal Value As Boolean)
            m_blnQuit = Value
        End Set
    End Property

    Public Property SelectionChanged() As Boolean
        Get
            Return m_blnChanged
        End Get
        Set(ByVal Value As Boolean)
            m_blnChanged = Value
        End Set
    End Property

    'button [OK]
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        UserCanceled = False
        ' The save prompt and saving happen in the Closing handler, not here.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing sees this flag and skips the save prompt, so nothing is written.
        UserCanceled = True
        Me.Close()
    End Sub

    ' Form Load - start point
    Private Sub frmQueryFieldsSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'show query fieldsSelector template files
            If Len(FieldsSelectorTemplatePath) = 0 Then FieldsSelectorTemplatePath = modSystem.MyProject.MetaUIFieldsSelectorTemplate
            InsertMessage("Default table fields selection template file path: " & Me.FieldsSelectorTemplatePath, False)

            ' read template file and populate up the IwgFieldsSelector
            If Not LoadFieldsSelectorTemplate(Me.FieldsSelectorTemplatePath) Then
                Me.Close()
            End If

            ' Load-time changes are not counted; only user actions after loading should trigger
            ' the save prompt.
            SelectionChanged = False
            blnStartReact = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every close, including the Close call made from Load when the template fails to
    ''' load.
    ''' </summary>
    Private Sub frmQueryFieldsSelector_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            'user canceled the select fields
            If UserCanceled Then Exit Sub

            'user selected [OK] button
            ChangeDection() ' determine if the current fields selection is different from the original selection
            If SelectionChanged Then
                Dim msgCaption As String, msgBody As String
                msgCaption = "Select fields to display"
                msgBody = "The selection has been changed, do you want to save it now?" & vbCrLf & _
                        " Please notice: " & vbCrLf & _
                        " 1. once it is saved, it will be used as the default setup for all future queries." & vbCrLf & _
                        " 2. you can change the selection at the query result window later on. " & vbCrLf & vbCrLf & _
                        " Click YES to save, " & vbCrLf & _
                        " Click NO to quit without saving the changes, " & vbCrLf & _
                        " Click CANCEL to withddraw."

                Select Case MessageBox.Show(msgBody, msgCaption, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.Cancel
                        ' Cancelling the close keeps the dialog open with the current checks and
                        ' order.
                        e.Cancel = True
                        Exit Sub
                    Case DialogResult.Yes
                        ' Rebuild aFieldList from the list box here, because ChangeDection does
                        ' not when the flag was already True.
                        WrapupFinalSelection()
                        SaveFieldsSelector(aFieldList, False, Me.FieldsSelectorTemplatePath)
                        SelectionChanged = False
                    Case Else
                        ' keep doing nothing
                End Select
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets SelectionChanged when the current list box state differs from what was loaded, in
    ''' either order or checks.
    ''' </summary>
    Private Sub ChangeDection()
        Try
            ' Once a button has set the flag, the rebuild and comparison are skipped. aFieldList
            ' may then be stale, which is why the Yes branch rebuilds it before saving.
            If SelectionChanged Then Exit Sub

            'Verify and persist with the current selection into ausiliary list
            WrapupFinalSelection()

            Dim i As Integer
            Dim objItem As Object
            Dim varTmp As Object
            ' Items are compared pairwise by position, so reordering alone counts as a change.
            ' Ticking a box by clicking does not set the flag, so this loop is what catches it.
            For i = 0 To aOriginalFieldList.Count - 1
                objItem = aOriginalFieldList.Item(i)
                ' objItem is typed Object, so this call is late-bound and is resolved at run time.
                varTmp = objItem.TableFieldSimpleAsSameAs(aFieldList.Item(i))
                If varTmp = False Then
                    SelectionChanged = True
                    Exit For
                End If
            Next i
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' This Subroutine read the User Preference Template File of Query Fields Selector(it is one XML file with tag=[TableFieldsSelector]) 
    ' and store the content into global variable - iwgFieldSelector
    ' so it can be display to user inside this windows form for further verificaiton and modification
    ' Please note that this template file only contains a listing of tables and fields names
    Private Function LoadFieldsSelectorTemplate(ByVal strGivenTemnplatePath As String) As Boolean
        'Phase 1: read the XML to the local table-field structure - aFieldList
        ' "array of clsTableField"
        'Make the copy from the template

        If Not File.Exists(strGivenTemnplatePath) Then
            ' It has new user name and new template name, 
            ' copy a new template from the existing user template of same database name
            If Not MakeCopyFromTemplate_FieldsSelector(strGivenTemnplatePath) Then
                Return False
            End If
        End If

        Dim xmlFieldsSelectorFile As New XmlTextReader(strGivenTemnplatePath)
        Dim ds As New DataSet
        Dim tb As New DataTable
        Dim i As Integer

        Dim blnFieldSelected As Boolean          ' field selected default value 
        Dim gtf As clsTableField    ' temp outside tf
        Dim tf As clsTableField     ' temp inside tf
        Dim strFieldName As String
        Dim strTableName As String

        'Always initialize to default value - False
        SelectionChanged = False

        Try
            ' Clear both lists so a reload replaces the entries instead of appending to them.
            ds.Clear()
            aFieldList.Clear()
            aOriginalFieldList.Clear()
            ds.ReadXml(xmlFieldsSelectorFile)
            tb = ds.Tables("TableFieldsSelector")
            xmlFieldsSelectorFile.Close()

            ' Assume an error with load XML file
            If tb Is Nothing OrElse tb.Rows.Count = 0 Then
                ' A missing TableFieldsSelector table or an empty one is both reported as a bad
                ' format.
                frmMyQueryCriteria.InsertMessage("Invalid File Format of FieldsSelector template: " & strGivenTemnplatePath, True)
                MessageBox.Show("Invalid File Format of FieldsSelector template: " & strGivenTemnplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            'Go thru the dataset table
            Dim dr As DataRow
            For i = 0 To tb.Rows.Count - 1
                dr = tb.Rows(i)
                strTableName = dr("TableName").ToString
                strFieldName = dr("FieldName").ToString

                'It can not be a null string
                If Len(strTableName) <> 0 AndAlso Len(strFieldName) <> 0 AndAlso _
                    strTableName.ToLower = gTDATA.ToLower Then
                    'Table FieldSelected
                    If Len(dr("FieldSelected").ToString) = 0 Then
                        blnFieldSelected = False ' default
                    Else
                        ' "True"/"False" and numeric text convert (any non-zero number is True).
                        ' Any other text throws, is caught below, and the load returns False.
                        blnFieldSelected = CType(dr("FieldSelected").ToString, Boolean)
                    End If

                    '------------------------------------
                    'Save to the array
                    gtf = New clsTableField(strTableName, strFieldName, blnFieldSelected)
                    gtf.OptionalSepertor = ""

                    tf = New clsTableField(strTableName, strFieldName, blnFieldSelected)
                    tf.OptionalSepertor = ""
                    ' These objects are the ones shown in the list box, in file order.
                    aOriginalFieldList.Add(tf)
                End If
            Next i

            'Phase 2: populate the record in the Scheme File into the CheckListbox
            'Assume it's a new user - new selections file 
            'because all selection file should already exist from "Phase 1" of this function call
            If aOriginalFieldList.Count = 0 Then
                'populate the value for the first time in case it is empty
                If Not InitializeFieldsSelector(strGivenTemnplatePath, aOriginalFieldList) Then
                    Return False
                Else
                    ' Finished with Phase 1
                    'Assume all fields are not selected by default
                    SelectionChanged = False
                End If
            End If

            ' initialize the box
            ' always keep the collection empty before the first item is entered
            chklstFields.Items.Clear()
            For i = 0 To aOriginalFieldList.Count - 1
                chklstFields.Items.Add(aOriginalFieldList(i), aOriginalFieldList.Item(i).FieldSelected)
            Next i

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            xmlFieldsSelectorFile.Close()
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds aFieldList from the list box in its displayed order, with each item's current check
    ''' state.
    ''' </summary>
    Private Sub WrapupFinalSelection()
        'UI -> auaiiry db: to fill up aFieldList that will be stored as a new setting for the future run
        Dim i As Integer
        Dim j As Integer
        Dim tf As clsTableField

        'update aFieldList the current [chklstFields]
        Try
            aFieldList.Clear()
            For i = 0 To chklstFields.Items.Count - 1

                ' A new object is filled for each row, so the entries in aOriginalFieldList, which
                ' the list box itself holds, keep their loaded FieldSelected values for
                ' ChangeDection to compare against.
                tf = New clsTableField()
                tf.CopyFrom(chklstFields.Items(i))
                ' Unchecked converts to False; Checked and Indeterminate both convert to True.
                tf.FieldSelected = CType(chklstFields.GetItemCheckState(i), Boolean)
                aFieldList.Add(tf)

            Next i
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click
        Dim i, intTotal As Integer
        Try
            intTotal = 0
            i = chklstFields.Items.Count - 1
            For intTotal = 0 To i
                ' The flag is set even when nothing really changes, such as All on a fully checked
                ' list. On an empty list the loop does not run and the flag stays as it was.
                chklstFields.SetItemChecked(intTotal, True)
                ' Always change the checking box directly
                SelectionChanged = True
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNone.Click
        Dim i, intTotal As Integer
        Try
            intTotal = 0
            i = chklstFields.Items.Count - 1
            For intTotal = 0 To i
                chklstFields.SetItemChecked(intTotal, False)
                ' Always change the checking box directly
                SelectionChanged = True
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnInverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInverse.Click
        Dim i, intTotal As Integer
        Try
            intTotal = 0
            i = chklstFields.Items.Count - 1
            For intTotal = 0 To i
                If chklstFields.GetItemCheckState(intTotal) = CheckState.Checked Then
                    chklstFields.SetItemChecked(intTotal, False)
                Else
                    chklstFields.SetItemChecked(intTotal, True)
                End If
                ' Always change the checking box directly
                SelectionChanged = True
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        If chklstFields.Items.Count = 0 Then Exit Sub
        ' -1 means nothing is selected; 0 is already the top row.
        If chklstFields.SelectedIndex = -1 Or chklstFields.SelectedIndex = 0 Then Exit Sub 'already top

        Try
            Dim blnChecking As Boolean

            Dim i As Integer
            Dim tf As New clsTableField()

            'actually move the items in the list
            i = chklstFields.SelectedIndex
            tf = CType(chklstFields.SelectedItem, clsTableField)
            ' Read the check state before moving, because an item put in with Items.Insert starts
            ' unchecked. An Indeterminate state converts to True, the same as Checked.
            blnChecking = chklstFields.GetItemCheckState(i)

            ' notice : item need to be removed later
            chklstFields.Items.Insert(i - 1, chklstFields.SelectedItem)
            chklstFields.Refresh()
            chklstFields.Items.RemoveAt(i + 1)

            chklstFields.Refresh()

            ' set the cursor bar back
            chklstFields.SelectedIndex = i - 1

            'set the checked status back
            chklstFields.SetItemChecked(i - 1, blnChecking)
            SelectionChanged = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If chklstFields.Items.Count = 0 Then Exit Sub
        If chklstFields.SelectedIndex = -1 Or chklstFields.SelectedIndex = chklstFields.Items.Count - 1 Then Exit Sub 'already bottom

        Try
            Dim i As Integer
            Dim tf As New clsTableField()
            Dim blnChecking As Boolean

            'actually move the items in the list
            i = chklstFields.SelectedIndex
            tf = CType(chklstFields.SelectedItem, clsTableField)
            blnChecking = chklstFields.GetItemCheckState(i)

            ' Insert the copy first so SelectedItem still names it. For example, with i = 2 the
            ' copy goes to 4, after the next item at 3; removing slot 2 leaves the next item at 2
            ' and the moved item at 3 (i + 1).
            chklstFields.Items.Insert(i + 2, chklstFields.SelectedItem)
            chklstFields.Refresh()
            chklstFields.Items.RemoveAt(i)
            chklstFields.Refresh()

            ' set the cursor bar back
            chklstFields.SelectedIndex = i + 1

            'set the checked status back
            chklstFields.SetItemChecked(i + 1, blnChecking)
            SelectionChanged = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        If e.StatusBarPanel Is Me.stpBack Then
            ShowLastMessage()
        End If

        If e.StatusBarPanel Is Me.stpNext Then
            ShowNextMessage()
        End If

        If e.StatusBarPanel Is Me.stpEnd Then
        End If

        If e.StatusBarPanel Is Me.stpMessage Then
            Try
                ' A double click opens the template file with whatever program Windows associates
                ' with it.
                If e.Clicks = 2 Then
                    Process.Start(Me.FieldsSelectorTemplatePath)
                End If
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        If e.StatusBarPanel Is Me.stpFront Then
        End If
    End Sub


#End Region

#Region " Local StatusBar Functions"
    ' status bar panel routine
    Dim strAllMsgs(19) As String   'it is the array to record every message happened in this form
    Dim intErrMsgCount As Integer   'number of warning messages
    Dim intAllMsgCount As Integer
    Dim intMsgIndex As Integer

    ''' <summary>
    ''' Shows the message in the status bar and records it in a 20-slot ring that the &lt; and &gt;
    ''' panels browse. Error messages are numbered by a count that never resets.
    ''' </summary>
    Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        'steup the new status in the status bar

        ' Control the array size
        If intAllMsgCount > UBound(strAllMsgs) Then
            ' The ring holds 20 slots (0 to 19). When the count reaches 20, 20 Mod 19 - 1 = 0, so
            ' writing wraps back to slot 0 and the oldest message is overwritten.
            intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
        End If

        ' Handle error message
        If blnIsItAError Then
            intErrMsgCount = intErrMsgCount + 1
            ' add at the end so it's easy to find in this array
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If

        'show the new status in the StatusPanel
        Me.stpMessage.Text = strAllMsgs(intAllMsgCount)

        'the current index
        intMsgIndex = intAllMsgCount

        ' change to next position
        intAllMsgCount = intAllMsgCount + 1
    End Sub

    Private Sub ShowLastMessage()
        Dim intindex As Integer
        intindex = intMsgIndex
        ' Stepping back from slot 0 wraps to the last slot, 19.
        If intindex = 0 Then
            intindex = UBound(strAllMsgs)
        Else
            intindex = intindex - 1
        End If

        ' Empty or unused slots are skipped and the index stays put, so before the ring fills,
        ' browsing cannot land on blank entries.
        If Not strAllMsgs(intindex) Is Nothing Then
            If Len(strAllMsgs(intindex)) <> 0 Then
                Me.stpMessage.Text = strAllMsgs(intindex)
                intMsgIndex = intindex
            End If
        End If
    End Sub

    Private Sub ShowNextMessage()
        Dim intindex As Integer
        intindex = intMsgIndex
        ' Stepping forward from the last slot wraps to slot 0.
        If intindex = UBound(strAllMsgs) Then
            intindex = 0
        Else
            intindex = intindex + 1
        End If

        If Not strAllMsgs(intindex) Is Nothing Then
            If Len(strAllMsgs(intindex)) <> 0 Then
                Me.stpMessage.Text = strAllMsgs(intindex)
                intMsgIndex = intindex
            End If
        End If
    End Sub
#End Region
End Class
End Namespace
