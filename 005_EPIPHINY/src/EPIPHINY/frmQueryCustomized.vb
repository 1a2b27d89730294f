' Keeps a list of named SQL queries that is read from and written to an XML file. The user can
' view, rename, add and delete entries, save the list to another file, open another file, or run
' the shown SQL in a new result window. The list is held twice, in the ArrayList aSavedQueryList
' and in the list box, in the same order, so an index into one is used as an index into the other.
' LoadQueryList puts the form's working query at index 0 of both. Each edit sets Changed, and
' closing the form then asks whether to write the list back to DefaultCustomizedTemplatePath,
' which Load sets before anything else runs.
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Xml


Namespace EPIPHINY
Public Class frmQueryCustomized

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The same instance stays here for the life of the form, because the SelectedQuery setter
    ''' copies into it instead of replacing it. So the entry LoadQueryList places at index 0 is the
    ''' object this property returns.
    ''' </summary>
    Private m_objSelectedQuery As New clsQuerySqlStatement
    ''' <summary>
    ''' Tells the caller, after the form closes, whether the list was written back to the default
    ''' file on close.
    ''' </summary>
    Private m_SaveUpdated As Boolean
    ''' <summary>
    ''' Set by every add, delete and rename; cleared only by a successful Save As. It decides
    ''' whether closing asks to update the file.
    ''' </summary>
    Private m_blnChanged As Boolean
    Private m_strDefaultMetaQueryFilePath As String
    ''' <summary>
    ''' Parallel to lstSavedQuery.Items, entry for entry and in the same order; btnResetName relies
    ''' on the two indices matching.
    ''' </summary>
    Private aSavedQueryList As New ArrayList
    ''' <summary>
    ''' True while code fills the name and SQL boxes, so btnResetName ignores clicks that arrive
    ''' during that fill.
    ''' </summary>
    Private blnSystemCausedTextChange As Boolean

    Public Property SelectedQuery() As clsQuerySqlStatement
        Get
            Return m_objSelectedQuery
        End Get
        Set(ByVal Value As clsQuerySqlStatement)
            m_objSelectedQuery.SQL_Copy(Value)
        End Set
    End Property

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
            Return m_blnChanged
        End Get
        Set(ByVal Value As Boolean)
            m_blnChanged = Value
        End Set
    End Property
    Public Property DefaultCustomizedTemplatePath() As String
        Get
            Return m_strDefaultMetaQueryFilePath
        End Get
        Set(ByVal Value As String)
            m_strDefaultMetaQueryFilePath = Value
        End Set
    End Property

    Private Sub SYS_frmQueryCustomized_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        blnSystemCausedTextChange = True
        Changed = False
        SaveUpdated = False
        ' If the file is missing, a copy is made from the template first. If that copy fails, the
        ' form closes before any list is loaded.
        DefaultCustomizedTemplatePath = MyProject.DirectoryOfMetaUI & "\CustomizedQuery.xml"
        If IO.File.Exists(DefaultCustomizedTemplatePath) = False Then

            If MakeCopyFromTemplate_CustomerizedQuery(DefaultCustomizedTemplatePath) = False Then
                Close()
                Exit Sub
            End If
        End If

        LoadQueryList(DefaultCustomizedTemplatePath)
        ' Selecting the last entry raises SelectedIndexChanged, which fills the name and SQL
        ' boxes. When the file gave no rows, the last entry is the working query at index 0.
        lstSavedQuery.SelectedIndex = lstSavedQuery.Items.Count - 1
        blnSystemCausedTextChange = False
    End Sub

    Private Sub SYS_frmQueryCustomized_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try

            ' Without changes the form closes with no prompt. Yes saves to the default path, No
            ' discards, and Cancel keeps the form open. Any exception inside is swallowed, so the
            ' close goes ahead.
            If Changed Then
                Dim intResult As DialogResult = MessageBox.Show("Customized query info has been changed, do you want to update permenently?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If intResult = DialogResult.Yes Then
                    e.Cancel = False
                    SaveCustomerizedQuery(aSavedQueryList, False, DefaultCustomizedTemplatePath)
                    SaveUpdated = True
                End If

                If intResult = DialogResult.No Then
                    e.Cancel = False
                    SaveUpdated = False
                End If
                If intResult = DialogResult.Cancel Then
                    e.Cancel = True
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds both lists from an XML file and returns True only if a SavedQuery table with at
    ''' least one row was read. Both lists are cleared and the working query is re-added first, so
    ''' even a False result leaves index 0 filled but drops every other entry.
    ''' </summary>
    Private Function LoadQueryList(ByVal strGivenTemplatePath As String) As Boolean
        Dim xmlReader_QueryRoot As XmlTextReader = Nothing
        Try
            Dim blnAsPhase As Boolean
            lstSavedQuery.Items.Clear()
            aSavedQueryList.Clear()

            SelectedQuery.SQL_Name = "Current Working Query"
            SelectedQuery.SQL_GenerateSQLFromPahse()

            lstSavedQuery.Items.Add(SelectedQuery)
            aSavedQueryList.Add(SelectedQuery)

            xmlReader_QueryRoot = New XmlTextReader(strGivenTemplatePath)
            ' With no resolver, ReadXml does not fetch external resources referenced by the file.
            xmlReader_QueryRoot.XmlResolver = Nothing
            Dim dbData As DataSet
            Dim dtbData As DataTable
            Dim iRowCount As Integer = 0
            dbData = New DataSet
            dtbData = New DataTable
            dbData.Clear()
            dbData.ReadXml(xmlReader_QueryRoot)
            ' DataSet.ReadXml infers tables from the element names; a file without SavedQuery
            ' elements yields Nothing here.
            dtbData = dbData.Tables("SavedQuery")
            xmlReader_QueryRoot.Close()

            'if dtbData is nothing, that's the pro of the xml file template list.
            If dtbData Is Nothing Then
                frmMyQueryCriteria.InsertMessage("Invalid File Format of Customized Query template: " & strGivenTemplatePath, True)
                Return False
            End If

            'if dtbData exists but Row.Count = 0, that means the inside cotent is empty thus nothing should be imported and shown
            If dtbData.Rows.Count = 0 Then
                frmMyQueryCriteria.InsertMessage("Empty Customized Query template: " & strGivenTemplatePath, True)
                Return False
            End If

            Dim drow As DataRow
            For iRowCount = 0 To dtbData.Rows.Count - 1
                drow = dtbData.Rows.Item(iRowCount)
                Dim strSQL_Name As String = drow.Item("SQL_Name").ToString
                Dim strSQL_Statement As String = drow.Item("SQL_Statement").ToString

                ' Rows with neither a name nor a statement are skipped, so blank records in the
                ' file do not become list entries.
                If Len(strSQL_Name) = 0 And Len(strSQL_Statement) = 0 Then Continue For

                ' An empty AsPhase counts as False. Any other text goes through CBool, so a value
                ' it cannot convert throws and ends in the Catch below with False.
                If Len(drow.Item("AsPhase").ToString) = 0 Then
                    blnAsPhase = False
                Else
                    blnAsPhase = CBool(drow.Item("AsPhase").ToString)
                End If

                Dim objSavedQuery As New clsQuerySqlStatement(strSQL_Name, strSQL_Statement)

                ' Only rows flagged AsPhase carry the separate clause columns. Other rows keep
                ' just the whole statement.
                If blnAsPhase Then
                    objSavedQuery.SQL_Select = drow.Item("SQL_Select").ToString
                    objSavedQuery.SQL_From = drow.Item("SQL_From").ToString
                    objSavedQuery.SQL_Where = drow.Item("SQL_Where").ToString
                    objSavedQuery.SQL_Order = drow.Item("SQL_Order").ToString
                    objSavedQuery.SQL_Having = drow.Item("SQL_Having").ToString
                End If
                aSavedQueryList.Add(objSavedQuery)
                lstSavedQuery.Items.Add(objSavedQuery)

            Next
            dtbData.Dispose()
            dbData.Dispose()
            LoadQueryList = True
        Catch ex As Exception
            MessageBox.Show("Read saved query file failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Runs on every path, including a throw from ReadXml, so the file handle is released.
            If xmlReader_QueryRoot IsNot Nothing Then xmlReader_QueryRoot.Close()
        End Try
    End Function

    Private Sub lstSavedQuery_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSavedQuery.SelectedIndexChanged

        ' The flag stays up only while the boxes are filled. With no selection both boxes are
        ' emptied.
        blnSystemCausedTextChange = True
        Dim objSavedQuery As New clsQuerySqlStatement
        If lstSavedQuery.SelectedIndex = -1 Then
            txtQueryName.Text = ""
            rtfSqlAll.Text = ""
        Else
            objSavedQuery = lstSavedQuery.SelectedItem
            txtQueryName.Text = objSavedQuery.SQL_Name
            rtfSqlAll.Text = objSavedQuery.SQL_Statement
        End If
        blnSystemCausedTextChange = False

    End Sub

    ''' <summary>
    ''' The new entry takes whatever SQL is in the editor. Selecting it makes the name box show "New
    ''' customized query", ready for Reset Name.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Changed = True
        Dim objNewQuery As New clsQuerySqlStatement()
        objNewQuery.SQL_Name = "New customized query"
        objNewQuery.SQL_Statement = rtfSqlAll.Text
        objNewQuery.SQL_Changed = False
        objNewQuery.SQL_AsPhase = False

        aSavedQueryList.Add(objNewQuery)
        lstSavedQuery.Items.Add(objNewQuery)
        lstSavedQuery.SelectedIndex = lstSavedQuery.Items.Count - 1
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim objDeletedQuery As clsQuerySqlStatement
        Dim iDeletedItemIndex As Integer

        If lstSavedQuery.SelectedIndex = -1 Then Exit Sub
        Changed = True
        objDeletedQuery = lstSavedQuery.SelectedItem
        iDeletedItemIndex = lstSavedQuery.SelectedIndex

        lstSavedQuery.Items.Remove(objDeletedQuery)
        aSavedQueryList.Remove(objDeletedQuery)

        ' Keeps a neighbour selected. For example, deleting index 3 selects index 2. For index 0
        ' or 1 this code selects nothing.
        If iDeletedItemIndex > 1 Then lstSavedQuery.SelectedIndex = iDeletedItemIndex - 1
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim strFilePath As String
        Try
            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save the customized query as SQL template"
                .Filter = "Customized Query File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            '*************************************************
            '* Show the dialog box
            '*************************************************
            If (SaveFileDialog1.ShowDialog() = DialogResult.Cancel) Then
                Exit Sub
            End If

            strFilePath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)

            'After get the path, set it to the global list
            '*****************************************************************
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            ' Save As does not change DefaultCustomizedTemplatePath. Clearing Changed means closing
            ' will not ask to update the template; a failed save keeps it.
            If SaveCustomerizedQuery(aSavedQueryList, False, strFilePath) Then Changed = False

        Catch ex As Exception
            MsgBox("Can't save the customized query list file." & vbCrLf & Err.Description)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' "Run Query": the SQL shown for the selected entry opens in a result window, as the SQL
    ''' view's own Run Query does.
    ''' </summary>
    Private Sub btnLoadOrRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadOrRun.Click
        Try
            ' Nothing runs when the editor is empty.
            If Len(rtfSqlAll.Text) = 0 Then Exit Sub
            Dim aFrmResult As New frmQueryResult
            aFrmResult.QueryCurrent.SQL_Statement = rtfSqlAll.Text
            aFrmResult.QueryCurrent.SQL_ForcedReversePhase()
            aFrmResult.QueryCurrent.SQL_Description = "Result is based on the customized query: " & txtQueryName.Text
            aFrmResult.MyLocalDataTable = modSystem.GlobalCurrentDataTable
            ' The tag and title use the counter before it is incremented. For example, with
            ' g_intSQLID at 7 the window is titled "Query_7" and the counter becomes 8, so the
            ' next run gets 8.
            aFrmResult.Tag = TEMPQUERYNAME & g_intSQLID
            aFrmResult.Text = "Query_" & CStr(modSystem.g_intSQLID) & " (Query result view as a table)"
            g_intSQLID = g_intSQLID + 1
            aFrmResult.Show()
            ' The window is added to the global list of result windows after it is shown.
            modSystem.g_aFrmResult.Add(aFrmResult)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

   
    Private Sub btnResetName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetName.Click
        ' Renames only a real user click on a selected entry with a non-empty name. The index of
        ' the list box is used directly into aSavedQueryList, which depends on the two lists
        ' staying parallel.
        If blnSystemCausedTextChange Or lstSavedQuery.SelectedIndex = -1 Then Exit Sub
        If lstSavedQuery.SelectedItem Is Nothing Then Exit Sub
        If Len(txtQueryName.Text) <= 0 Then Exit Sub

        aSavedQueryList.Item(lstSavedQuery.SelectedIndex).SQL_Name = txtQueryName.Text
        Changed = True
        ' The list box is rebuilt from aSavedQueryList so it picks up the renamed entry, and the
        ' old selection is restored.
        RefreshList(lstSavedQuery.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Re-adds every stored entry and reselects intPresetIndex, which raises SelectedIndexChanged
    ''' and refills the boxes. An empty store returns before clearing, so the list box is left as it
    ''' was.
    ''' </summary>
    Private Sub RefreshList(ByVal intPresetIndex As Integer)
        If aSavedQueryList.Count = 0 Then Exit Sub
        lstSavedQuery.Items.Clear()

        For intCounter = 0 To aSavedQueryList.Count - 1
            lstSavedQuery.Items.Add(aSavedQueryList.Item(intCounter))
        Next
        lstSavedQuery.SelectedIndex = intPresetIndex
    End Sub


    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim strFilePath As String

        Try

            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open SQL Template"
                .Filter = "Customized Query File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            '*************************************************
            '* Show the dialog box
            '*************************************************
            If (OpenFileDialog1.ShowDialog() = DialogResult.Cancel) Then
                Exit Sub
            End If

            strFilePath = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
            'After get the path, set it to the global list
            '*****************************************************************
            If LoadQueryList(strFilePath) Then
                DefaultCustomizedTemplatePath = strFilePath
            Else
                Call LoadQueryList(DefaultCustomizedTemplatePath)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
End Namespace
