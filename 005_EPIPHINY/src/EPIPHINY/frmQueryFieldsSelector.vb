' Lets the user choose which table fields a query displays, in what order, and which are checked,
' using an XML template file read through a DataSet. Loading fills a working list and a separate
' baseline list and then the checked list box, which holds the live state that every button and
' menu edits. WrapupFinalSelection copies the list box back into the working list, ChangeDection
' compares that with the baseline, and the Closing handler uses both to offer a save unless the
' user cancelled. The join menus bring in fields from a join setup dialog, and
' CheckIfContainsJoinFields recounts distinct tables afterwards to decide whether join editing is
' enabled. A 50-slot ring of status bar messages keeps notes and errors that the Back and Next
' panels browse.
Imports System.IO
Imports System.Xml

Namespace EPIPHINY
Public Class frmQueryFieldsSelector
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path of the template loaded and saved on close; when empty at load time the default template
    ''' path is used instead.
    ''' </summary>
    Private m_strTemplatePath As String
    ''' <summary>
    ''' Backing field of UserCanceled; when True the Closing handler returns at once, so no change
    ''' check or save prompt runs.
    ''' </summary>
    Private m_blnQuit As Boolean
    ''' <summary>
    ''' Backing field of SelectionChanged; set by check, move and selection edits, cleared after
    ''' each load or save, and read by ChangeDection and AskAndSave.
    ''' </summary>
    Private m_blnChanged As Boolean
    Private m_strJoinPhase As String
    Private aFieldList As New ArrayList    'Holds fully qualifed fields in pick list
    Private aOriginalFieldList As New ArrayList    'Holds fully qualifed fields in pick list
    ''' <summary>
    ''' Distinct table names found in the list box, in first-seen order and compared
    ''' case-insensitively; more than one entry means joined fields are present.
    ''' </summary>
    Private astrTableNames As New ArrayList

    ''' <summary>
    ''' Shared scratch values for prompts; btnSave_Click and cmnuAddNewFields_Click declare their
    ''' own local userReply that hides this one.
    ''' </summary>
    Private strMsg As String
    Private strTitle As String
    Private userReply As DialogResult
    ''' <summary>
    ''' Ring buffer of status messages with indexes 0 to 49, so it has 50 slots.
    ''' </summary>
    Private strAllMsgs(49) As String
    ''' <summary>
    ''' Running count of error messages, used only to number the "Error (n):" prefix.
    ''' </summary>
    Private intErrMsgCount As Integer
    ''' <summary>
    ''' Next slot InsertMessage will write; wraps back to 0 after slot 49.
    ''' </summary>
    Private intAllMsgCount As Integer
    ''' <summary>
    ''' Slot whose text is currently shown in the message panel; Back and Next step from here.
    ''' </summary>
    Private intMsgIndex As Integer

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
    ''' <summary>
    ''' Passed on to frmJoinFieldSetup when joins are edited; this form does not read the value
    ''' itself.
    ''' </summary>
    Public Property JoinPhase() As String
        Get
            Return m_strJoinPhase
        End Get
        Set(ByVal Value As String)
            m_strJoinPhase = Value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Clearing the flag makes the Closing handler run the change check and the save prompt.
        UserCanceled = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting the flag before Close makes the Closing handler skip the save prompt, so changes
        ' are dropped.
        UserCanceled = True
        Me.Close()
    End Sub


    Private Sub btnOptions_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOptions.MouseDown
        ' The menu opens on mouse-down at the click point, offset by one pixel and relative to the
        ' button, rather than on a full click.
        btnOptions.Focus()
        If e.Button = MouseButtons.Left Then
            Dim xPos, yPos As Integer

            xPos = e.X
            yPos = e.Y

            ctxFieldSelector.Show(btnOptions, New Point(xPos + 1, yPos + 1))
        End If
    End Sub

    Private Sub frmQueryFieldsSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' An empty path falls back to the project's default template.
            If Len(FieldsSelectorTemplatePath) = 0 Then
                FieldsSelectorTemplatePath = MyProject.MetaUIFieldsSelectorTemplate
            End If
            ' If the template cannot be read or created, the form closes right after loading.
            If LoadFieldsSelectorTemplate(FieldsSelectorTemplatePath) = False Then
                Me.Close()
            End If
            ' Reset after loading so that filling the list box does not count as a user change.
            SelectionChanged = False

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmQueryFieldsSelector_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' Cancel skips everything below, so the form closes without saving.
            If UserCanceled = True Then Exit Sub
            Call ChangeDection()
            ' A False result, from the Cancel button, sets e.Cancel and keeps the form open.
            If AskAndSave() = False Then e.Cancel = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns whether closing may go on: Yes saves and returns True, No returns True without
    ''' saving, Cancel returns False. An exception also returns True, so an error never blocks
    ''' closing.
    ''' </summary>
    Private Function AskAndSave() As Boolean
        Try
            If SelectionChanged = True Then
                strMsg = "The selection has been changed, do you want to save it now?" & _
       vbNewLine & " Please notice: " & _
       vbNewLine & " 1. once it is saved, it will be used as the default setup for all future queries." & _
       vbNewLine & " 2. you can change the selection or join fields at the query result window later. " & _
       vbNewLine & vbNewLine & " Click YES to save, " & _
           vbNewLine & " Click NO to quit without saving the changes, " & _
           vbNewLine & " Click CANCEL to withddraw."
                strTitle = "Select/Join fields to display"
                userReply = MessageBox.Show(strMsg, strTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If userReply = DialogResult.Yes Then
                    ' Pulls the list box order and check marks into aFieldList before writing,
                    ' since the list box, not aFieldList, holds the edits.
                    Call WrapupFinalSelection()
                    Call SaveFieldsSelector(aFieldList, False, FieldsSelectorTemplatePath)
                    SelectionChanged = False
                    Return True
                ElseIf userReply = DialogResult.Cancel Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return True

            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return True
        End Try
    End Function
    ''' <summary>
    ''' Sets SelectionChanged when the list box differs from the baseline loaded from the template.
    ''' It checks in three steps: the flag is already set, the counts differ before or after
    ''' rebuilding, or any position differs. Because the comparison goes pair by pair by position,
    ''' moving a field up or down counts as a change even when the same fields remain.
    ''' </summary>
    Private Sub ChangeDection()
        Dim I As Integer
        Dim FierldEquals As Object
        Try
            ' Once set, the flag stays set; the comparison only runs when no change has been
            ' recorded yet.
            If SelectionChanged = True Then Exit Sub
            ' This check uses aFieldList as it was before the rebuild below.
            If aOriginalFieldList.Count <> aFieldList.Count Then
                SelectionChanged = True
                Exit Sub
            End If

            ' Rebuilds aFieldList from the list box, so the second count check and the loop
            ' compare the displayed state.
            Call WrapupFinalSelection()        'load current selection in aFieldList
            If aOriginalFieldList.Count <> aFieldList.Count Then
                SelectionChanged = True
                Exit Sub
            End If

            For I = 0 To aOriginalFieldList.Count - 1
                ' Pairs are compared by index with TableFieldSimpleAsSameAs; the first mismatch is
                ' enough.
                FierldEquals = aOriginalFieldList.Item(I).TableFieldSimpleAsSameAs(aFieldList.Item(I))
                If FierldEquals = False Then
                    SelectionChanged = True
                    Exit Sub
                End If
            Next I
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub chklstFields_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chklstFields.SelectedIndexChanged
        ' Selecting a row, even without changing a check mark, sets the flag, which makes
        ' ChangeDection return early and brings up the save prompt on close.
        SelectionChanged = True
        If chklstFields.SelectedIndex = -1 Then Exit Sub

    End Sub

    ''' <summary>
    ''' Reads the template at the given path into aFieldList and aOriginalFieldList and fills the
    ''' list box with check marks from FieldSelected. Returns False when the file is missing and
    ''' cannot be created, when the TableFieldsSelector table is missing or empty, or when reading
    ''' fails. On the invalid format path both lists are already cleared while the list box keeps
    ''' its old items.
    ''' </summary>
    Private Function LoadFieldsSelectorTemplate(ByVal strGivenTemnplatePath As String) As Boolean
        '--------------------------------------------------------------------------------------------------------
        '  Build the xml reader from the file name and a DataSet and populate the number formating options in the ListView
        '--------------------------------------------------------------------------------------------------------
        Dim xr As XmlTextReader
        Dim ds As New System.Data.DataSet
        Dim dr As System.Data.DataRow
        Dim dtTable As New System.Data.DataTable
        Dim R, I As Integer
        Dim booSelected As Boolean
        Dim aTableField, aOriginalTableField As EltaTix.clsTableField
        Dim strFieldName As String
        Dim strTableName As String

        ' A missing file is first created by MakeCopyFromTemplate_FieldsSelector; only if that
        ' fails does loading stop.
        If File.Exists(strGivenTemnplatePath) = False Then
            If Not MakeCopyFromTemplate_FieldsSelector(strGivenTemnplatePath) Then
                LoadFieldsSelectorTemplate = False
                Exit Function
            End If
        End If
        xr = New XmlTextReader(strGivenTemnplatePath)
        ' With no resolver, the reader does not fetch external resources that the XML refers to.
        xr.XmlResolver = Nothing
        SelectionChanged = False

        Try
            ds.Clear()
            aFieldList.Clear()
            aOriginalFieldList.Clear()

            ds.ReadXml(xr)
            ' The file must contain a TableFieldsSelector table with TableName, FieldName and
            ' FieldSelected columns; a missing column raises an error and goes to the Catch.
            dtTable = ds.Tables("TableFieldsSelector")
            xr.Close()
            ' The error goes both to the frmMyQueryCriteria message log and to a message box.
            If dtTable Is Nothing OrElse dtTable.Rows.Count = 0 Then
                Call frmMyQueryCriteria.InsertMessage("Invalid File Format of FieldsSelector template: " & strGivenTemnplatePath, True)
                MessageBox.Show("Invalid File Format of FieldsSelector template: " & strGivenTemnplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                LoadFieldsSelectorTemplate = False
                Exit Function
            End If

            R = 0

            For I = 0 To dtTable.Rows.Count - 1
                dr = dtTable.Rows(I)

                strTableName = dr.Item("TableName").ToString
                strFieldName = dr.Item("FieldName").ToString

                ' Rows with an empty FieldName are skipped through the NextOne label.
                If (Len(strFieldName) = 0) Or (Len(strFieldName) = 0) Then GoTo NextOne
                ' An empty FieldSelected means unchecked; any other text goes through CBool, so
                ' "True" or "1" gives checked and text CBool cannot convert raises an error.
                If Len(dr.Item("FieldSelected").ToString) = 0 Then
                    booSelected = False
                Else
                    booSelected = CBool(dr.Item("FieldSelected").ToString)
                End If

                ' Each row makes two objects: one for the working list and one kept as the
                ' baseline for ChangeDection.
                aTableField = New EltaTix.clsTableField(strTableName, strFieldName, booSelected)
                aOriginalTableField = New EltaTix.clsTableField(strTableName, strFieldName, booSelected)

                aTableField.OptionalSepertor = "."
                ' Copies after the separator is set, so the baseline matches the working object.
                aOriginalTableField.CopyFrom(aTableField)
                R = R + 1

                aFieldList.Add(aTableField)
                aOriginalFieldList.Add(aOriginalTableField)
NextOne:
            Next I

            ' When every row was skipped, InitializeFieldsSelector fills aFieldList instead, and
            ' the baseline becomes a copy of that list.
            If aFieldList.Count = 0 Then
                If InitializeFieldsSelector(strGivenTemnplatePath, aFieldList) Then
                    aOriginalFieldList = New ArrayList(aFieldList)
                    SelectionChanged = False
                Else
                    Return False
                End If
            End If

            chklstFields.Items.Clear()
            For I = 0 To aFieldList.Count - 1
                ' Each item's FieldSelected sets its initial check mark.
                chklstFields.Items.Add(aFieldList.Item(I), aFieldList.Item(I).FieldSelected)
            Next I

            ' Recounts tables so the Edit Joins menu matches the loaded fields.
            Call CheckIfContainsJoinFields()
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            xr.Close()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds astrTableNames from the list box items, keeping each table name once with case
    ''' ignored, and enables Edit Joins only when more than one table is present. Example: items
    ''' from ORDERS, orders and CUSTOMER give two names, so the message reads "You have 1 tables
    ''' being joined".
    ''' </summary>
    Private Sub CheckIfContainsJoinFields()
        Dim I, J As Integer
        Dim blnAddNew As Boolean
        Dim strTableName As String

        astrTableNames.Clear()
        For I = 0 To chklstFields.Items.Count - 1
            strTableName = chklstFields.Items(I).TableName
            If astrTableNames.Count = 0 Then
                astrTableNames.Add(strTableName)
            Else
                blnAddNew = True
                For J = 0 To astrTableNames.Count - 1
                    If astrTableNames.Item(J).ToUpper = strTableName.ToUpper Then
                        blnAddNew = False
                        Exit For
                    End If
                Next J
                If blnAddNew Then astrTableNames.Add(strTableName)
            End If
        Next I

        If astrTableNames.Count > 1 Then
            Call InsertMessage("You have " & CStr(astrTableNames.Count - 1) & " tables being joined", False)
            Me.cmnuEditJoins.Enabled = True
        Else
            Me.cmnuEditJoins.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Clears aFieldList and refills it from the list box in display order. Each entry is the list
    ''' box item itself, so its FieldSelected is set in place. CBool of the check state makes
    ''' Unchecked False and both Checked and Indeterminate True.
    ''' </summary>
    Private Sub WrapupFinalSelection()
        Dim I As Integer
        Dim aTableField As EltaTix.clsTableField
        Try
            aFieldList.Clear()
            For I = 0 To chklstFields.Items.Count - 1
                aTableField = New EltaTix.clsTableField
                ' Replaces the new instance with the list item, so aFieldList and the list box
                ' share the same objects.
                aTableField = chklstFields.Items(I)
                aTableField.FieldSelected = CBool(chklstFields.GetItemCheckState(I))
                aFieldList.Add(aTableField)
            Next I
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Renders the current template file as HTML through FieldsSelector.xslt in the MetaUI folder,
    ''' writes test.html next to the template and opens it with the system's default handler. If the
    ''' stylesheet file is absent, nothing happens.
    ''' </summary>
    Private Sub cmnuViewAsTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuViewAsTable.Click
        Try
            Dim strXslt_FuncBarTemplate, strResultFile As String
            Dim xslXslComiledTransform As New System.Xml.Xsl.XslCompiledTransform

            strResultFile = Path.GetDirectoryName(FieldsSelectorTemplatePath) & "\test.html"
            strXslt_FuncBarTemplate = MyProject.DirectoryOfMetaUI & "\FieldsSelector.xslt"

            If File.Exists(strXslt_FuncBarTemplate) Then
                xslXslComiledTransform.Load(strXslt_FuncBarTemplate)
                ' Transforms the file on disk, so unsaved list box edits do not appear in the
                ' output.
                xslXslComiledTransform.Transform(FieldsSelectorTemplatePath, strResultFile)
                System.Diagnostics.Process.Start(strResultFile)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuLoadDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuLoadDefault.Click
        ' Loads the default template but leaves FieldsSelectorTemplatePath unchanged, so a save on
        ' close still goes to the current path. A failed load is ignored here.
        Call LoadFieldsSelectorTemplate(MyProject.MetaUIFieldsSelectorTemplate)
    End Sub

    Private Sub cmnuAddNewFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAddNewFields.Click
        Dim I, J As Integer
        Dim blnAddItem As Boolean  'checking if added item alrerady exists in list
        Dim userReply As DialogResult


        Try
            ' Only with a join present (more than one table) does the user choose between
            ' rebuilding the join and stopping.
            If astrTableNames.Count > 1 Then
                userReply = MessageBox.Show("Do you want to clean the existing Join relation and create new one?", "Join Fields", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If userReply = DialogResult.No Then
                    Exit Sub
                End If
                'if clean up everything first
                For I = chklstFields.Items.Count - 1 To 0 Step -1
                    If chklstFields.Items(I).TableName.ToUpper <> gTDATA.ToUpper Then
                        chklstFields.Items.RemoveAt(I)
                    End If
                Next I
                Call CheckIfContainsJoinFields()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' A separate Try, so an error during the cleanup above does not stop the join dialog from
        ' opening.
        Try
            Dim JoinFieldSetup As New frmJoinFieldSetup
            JoinFieldSetup.ShowDialog()


            If JoinFieldSetup.UserCanceled Then Exit Sub
            ' Nothing is added unless both join tables and fields are named and both field lists
            ' returned by the dialog are non-empty.
            If Len(JoinFieldSetup.JoinTableA) = 0 Or Len(JoinFieldSetup.JoinTableB) = 0 Or Len(JoinFieldSetup.JoinFieldA) = 0 Or Len(JoinFieldSetup.JoinFieldB) = 0 Or JoinFieldSetup.AllTableFields.Count = 0 Or JoinFieldSetup.SelectedTableFields.Count = 0 Then
                Exit Sub
            End If

            'copy list of selected table fields to active fields selector's list
            For I = 0 To JoinFieldSetup.SelectedTableFields.Count - 1
                'as "field and table combination" is PRIMARY KEY (specifically "TableFieldSimpleAsSameAs",
                'selected fields could not be added to the list, otherwise, the duplicate can't be added and error can't be gracefully handled.
                'So check if it exists first.

                blnAddItem = True
                For J = 0 To chklstFields.Items.Count - 1
                    If chklstFields.Items(J).TableFieldSimpleAsSameAs(JoinFieldSetup.SelectedTableFields(I)) Then
                        blnAddItem = False
                        Exit For
                    End If
                Next J

                ' New fields are added already checked; duplicates by TableFieldSimpleAsSameAs are
                ' skipped.
                If blnAddItem Then chklstFields.Items.Add(JoinFieldSetup.SelectedTableFields(I), True)
            Next I
            ' Selecting the last item raises SelectedIndexChanged, which sets SelectionChanged
            ' when the index actually moves.
            chklstFields.SelectedIndex = chklstFields.Items.Count - 1
            Call CheckIfContainsJoinFields()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as adding new fields, but existing items are kept and the dialog receives this
    ''' form's JoinPhase first.
    ''' </summary>
    Private Sub cmnuEditJoins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditJoins.Click
        Dim I, J As Integer
        Dim blnAddItem As Boolean  'checking if added item alrerady exists in list


        Try
            Dim JoinFieldSetup As New frmJoinFieldSetup
            JoinFieldSetup.JoinPhase = JoinPhase
            JoinFieldSetup.ShowDialog()

            'if user clicking "ok"
            If JoinFieldSetup.UserCanceled Then Exit Sub
            If Len(JoinFieldSetup.JoinTableA) = 0 Or Len(JoinFieldSetup.JoinTableB) = 0 Or Len(JoinFieldSetup.JoinFieldA) = 0 Or Len(JoinFieldSetup.JoinFieldB) = 0 Or JoinFieldSetup.AllTableFields.Count = 0 Or JoinFieldSetup.SelectedTableFields.Count = 0 Then
                Exit Sub
            End If

            'copy list of selected table fields to acctive fields selector's list
            For I = 0 To JoinFieldSetup.SelectedTableFields.Count - 1
                'as "field and table combination" is PRIMARY KEY (specifically "TableFieldSimpleAsSameAs",
                'selected fields could not be added to the list, otherwise, the duplicate can't be added and error can't be gracefully handled.
                'So check if it exists first.

                blnAddItem = True
                For J = 0 To chklstFields.Items.Count - 1
                    If chklstFields.Items(J).TableFieldSimpleAsSameAs(JoinFieldSetup.SelectedTableFields(I)) Then
                        blnAddItem = False
                        Exit For
                    End If
                Next J

                If blnAddItem Then chklstFields.Items.Add(JoinFieldSetup.SelectedTableFields(I), True)
            Next I
            ' As in cmnuAddNewFields_Click, selecting the last item can set SelectionChanged
            ' through SelectedIndexChanged.
            chklstFields.SelectedIndex = chklstFields.Items.Count - 1

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmnuCleanJoins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCleanJoins.Click
        Dim I As Integer

        Try
            ' With a single table there is nothing to clean, but the recount below still runs.
            If astrTableNames.Count > 1 Then
                ' Backward loop so RemoveAt does not skip items. Removal does not set
                ' SelectionChanged; ChangeDection picks up the smaller count on close.
                For I = chklstFields.Items.Count - 1 To 0 Step -1
                    If chklstFields.Items(I).TableName.ToUpper <> gTDATA.ToUpper Then
                        chklstFields.Items.RemoveAt(I)
                    End If
                Next I
            End If
            Call CheckIfContainsJoinFields()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Checks every item. The flag is set inside the loop, so an empty list leaves SelectionChanged
    ''' as it was.
    ''' </summary>
    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click
        Dim I, M As Integer

        Try
            I = 0
            M = chklstFields.Items.Count - 1
            For I = 0 To M
                chklstFields.SetItemChecked(I, True)
                SelectionChanged = True
            Next I
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unchecks every item; as with btnAll, an empty list leaves the flag alone.
    ''' </summary>
    Private Sub btnNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNone.Click
        Dim I, M As Integer

        Try
            I = 0
            M = chklstFields.Items.Count - 1
            For I = 0 To M
                chklstFields.SetItemChecked(I, False)
                SelectionChanged = True
            Next I
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnInverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInverse.Click
        Dim I, M As Integer

        Try
            I = 0
            M = chklstFields.Items.Count - 1
            For I = 0 To M
                ' Only Checked becomes unchecked; Unchecked and Indeterminate both become checked.
                If chklstFields.GetItemCheckState(I) = Windows.Forms.CheckState.Checked Then
                    chklstFields.SetItemChecked(I, False)
                Else
                    chklstFields.SetItemChecked(I, True)
                End If
                SelectionChanged = True
            Next I
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected item up one place and keeps its check mark and selection. Nothing happens
    ''' with an empty list, no selection, or the first item selected.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        If chklstFields.Items.Count() = 0 Then Exit Sub
        If chklstFields.SelectedIndex = -1 Or chklstFields.SelectedIndex = 0 Then Exit Sub
        Try
            Dim I As Integer
            Dim obj As New EltaTix.clsTableField
            Dim booItemCheckState As Boolean

            I = chklstFields.SelectedIndex
            obj = chklstFields.SelectedItem
            booItemCheckState = CBool(chklstFields.GetItemCheckState(I))    'remember currnet state of moving item
            ' Inserting a second reference at I-1 pushes the original to I+1, which is removed
            ' next. Example: with I=3 the copy lands at 2, the original moves to 4, and
            ' RemoveAt(4) drops it.
            chklstFields.Items.Insert(I - 1, chklstFields.SelectedItem)
            chklstFields.Refresh()

            chklstFields.Items.RemoveAt(I + 1)
            chklstFields.Refresh()

            chklstFields.SelectedIndex = I - 1
            ' The inserted entry starts unchecked, so the saved check state is applied again.
            chklstFields.SetItemChecked(I - 1, booItemCheckState)
            SelectionChanged = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Moves the selected item down one place and keeps its check mark and selection. Nothing
    ''' happens with an empty list, no selection, or the last item selected.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If chklstFields.Items.Count() = 0 Then Exit Sub
        If chklstFields.SelectedIndex = -1 Or chklstFields.SelectedIndex = chklstFields.Items.Count - 1 Then Exit Sub
        Try
            Dim I As Integer
            Dim obj As New EltaTix.clsTableField
            Dim booItemCheckState As Boolean

            I = chklstFields.SelectedIndex
            obj = chklstFields.SelectedItem
            booItemCheckState = CBool(chklstFields.GetItemCheckState(I))    'remember currnet state of moving item
            ' Inserting after the next item and then removing the original leaves the item at I+1.
            ' Example: A B C with B at 1 becomes A B C B, and RemoveAt(1) gives A C B.
            chklstFields.Items.Insert(I + 2, chklstFields.SelectedItem)
            chklstFields.Refresh()

            chklstFields.Items.RemoveAt(I)
            chklstFields.Refresh()

            chklstFields.SelectedIndex = I + 1
            ' The inserted entry starts unchecked, so the saved check state is applied again.
            chklstFields.SetItemChecked(I + 1, booItemCheckState)
            SelectionChanged = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If chklstFields.SelectedIndex = -1 Then Exit Sub
        Try
            ' Removal does not set SelectionChanged; ChangeDection detects the count difference on
            ' close.
            chklstFields.Items.RemoveAt(chklstFields.SelectedIndex)
            Call CheckIfContainsJoinFields()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim M, I As Integer
        M = 0
        I = chklstFields.Items.Count - 1
        strMsg = "Load Fields Selection template and replace your current selection?"
        strTitle = "Select fields to display"
        userReply = MessageBox.Show(strMsg, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If userReply = DialogResult.No Then Exit Sub

        Try
            Dim selectedFileName As String
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open Fields Selection Template"
                .Filter = "Fields Selection Template File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            ' Cancelling the file dialog leaves the current list untouched.
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            selectedFileName = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
            ' The path is adopted only if the new file loads. Otherwise the previous template is
            ' loaded again, because a failed load may already have cleared the lists.
            If LoadFieldsSelectorTemplate(selectedFileName) Then
                FieldsSelectorTemplatePath = selectedFileName
            Else
                Call LoadFieldsSelectorTemplate(FieldsSelectorTemplatePath)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim selectedFileName As String
        Dim userReply As DialogResult

        Try
            ' Yes overwrites the default template, No asks for a new file, and Cancel returns with
            ' nothing saved.
            userReply = MessageBox.Show("Do you want to save the changes to the default Fields Selection template?" & vbNewLine & "it will be used as the default setup for all future queries." & vbNewLine & vbNewLine & "Click YES to proceed; " & vbNewLine & "Click NO to save it as a new template; " & vbNewLine & "Click CANCEL to quit.", "Fields Selector", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If userReply = DialogResult.Cancel Then
                Exit Sub
            End If
            If userReply = DialogResult.Yes Then
                selectedFileName = MyProject.MetaUIFieldsSelectorTemplate
            Else
                With SaveFileDialog1
                    .InitialDirectory = g_objAiFolder.SelectFolder
                    .Title = "Save the current Fields Selection as a template file"
                    .Filter = "Fields Selection Template File (*.xml)|*.xml|All Files (*.*)|*.*"
                    .FilterIndex = 1
                    .FileName = ""
                End With
                If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                selectedFileName = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
                ' A save to a new file does not change FieldsSelectorTemplatePath, so later loads
                ' and the save on close still use the current path.
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            End If


            ' The list box has to be copied into aFieldList before saving, since edits live only
            ' in the list box.
            Call WrapupFinalSelection()        'load current selection in aFieldList
            Call SaveFieldsSelector(aFieldList, True, selectedFileName)
            ' aOriginalFieldList is not refreshed here, so ChangeDection on close still compares
            ' against the list as it was loaded.
            SelectionChanged = False
        Catch ex As Exception
            MsgBox("Can't save the customized query list file." & vbNewLine & Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Only the Back and Next panels act on a click; clicks on the other panels do nothing.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        If e.StatusBarPanel Is Me.stpBack Then
            Call ShowLastMessage()
        End If
        If e.StatusBarPanel Is Me.stpNext Then
            Call ShowNextMessage()
        End If
        If e.StatusBarPanel Is Me.stpEnd Then
        End If
        If e.StatusBarPanel Is Me.stpMessage Then
        End If
        If e.StatusBarPanel Is Me.stpFront Then
        End If
    End Sub
    ''' <summary>
    ''' Writes a message into the next ring slot, shows it in the message panel and makes it the
    ''' browsing position. Error messages are numbered by a running error count, for example "Error
    ''' (3): ...".
    ''' </summary>
    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        If intAllMsgCount > UBound(strAllMsgs) Then
            ' With 50 slots UBound is 49, so when the count reaches 50 this gives 50 Mod 49 - 1 =
            ' 1 - 1 = 0, and writing starts again at slot 0.
            intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1      'rewind index when end of array is reached
        End If

        If blnIsItAError = True Then
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & CStr(intErrMsgCount) & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1
    End Sub
    ''' <summary>
    ''' Steps back one slot, wrapping from 0 to 49, and stays put when that slot is empty. Example:
    ''' after three messages (slots 0 to 2), Back shows 1 and then 0, and a further Back stops
    ''' because slot 49 is Nothing.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intTempMsgIndex As Integer
        intTempMsgIndex = intMsgIndex
        If intTempMsgIndex = 0 Then
            intTempMsgIndex = UBound(strAllMsgs)
        Else
            intTempMsgIndex = intTempMsgIndex - 1
        End If
        If strAllMsgs(intTempMsgIndex) Is Nothing Then Exit Sub
        If Len(strAllMsgs(intTempMsgIndex)) = 0 Then Exit Sub

        stpMessage.Text = strAllMsgs(intTempMsgIndex)
        intMsgIndex = intTempMsgIndex
    End Sub
    ''' <summary>
    ''' Steps forward one slot, wrapping from 49 to 0, and stays put when that slot is empty, so
    ''' Next stops at the newest message until the ring has filled.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intTempMsgIndex As Integer
        intTempMsgIndex = intMsgIndex
        If intTempMsgIndex = UBound(strAllMsgs) Then
            intTempMsgIndex = 0
        Else
            intTempMsgIndex = intTempMsgIndex + 1
        End If
        If strAllMsgs(intTempMsgIndex) Is Nothing Then Exit Sub
        If Len(strAllMsgs(intTempMsgIndex)) = 0 Then Exit Sub

        stpMessage.Text = strAllMsgs(intTempMsgIndex)
        intMsgIndex = intTempMsgIndex
    End Sub

End Class
End Namespace
