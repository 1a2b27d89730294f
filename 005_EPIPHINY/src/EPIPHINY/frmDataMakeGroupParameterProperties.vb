' Builds a WHERE condition over the dynamic parameter table by splicing operators, column names
' and column values into the rtfSQL box at the caret, then runs it and lists each matching row's
' ParameterName in lstResult. The insert handlers all share the same scratch fields: intPosition,
' strSQLAll, strSQLBefore and strSQLAfter. FillOutFieldNames fills lstFieldName and the parallel
' ablnAsString array, and FillOutFieldValidValues reads that array when it quotes values. An Apply
' has to fill lstResult before the result can be copied to the clipboard or saved as a new
' parameter group. The condition text itself can be saved to and loaded from a Unicode file.
Imports EltaTix

Namespace EPIPHINY
Public Class frmDataMakeGroupParameterProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Caret position read from rtfSQL just before each insert; every insert handler overwrites it,
    ''' so it only holds the value from the most recent insert.
    ''' </summary>
    Public intPosition As Integer
    ''' <summary>
    ''' Snapshot of the whole expression text taken by each insert; it is set to "" when the entire
    ''' text is selected, so that the insert replaces everything.
    ''' </summary>
    Public strSQLAll As String
    ''' <summary>
    ''' Text up to the caret, taken with Mid(strSQLAll, 1, intPosition), so it holds exactly
    ''' intPosition characters.
    ''' </summary>
    Public strSQLBefore As String
    ''' <summary>
    ''' Text after the caret and after any selection; the selected characters land in neither part,
    ''' so an insert replaces them.
    ''' </summary>
    Public strSQLAfter As String

    ''' <summary>
    ''' Starts at -1 so that the first pick in lstFieldName always counts as a change and resets the
    ''' value list.
    ''' </summary>
    Private intLastLstFieldNameSelectIndex As Integer = -1
    ''' <summary>
    ''' Runs parallel to the lstFieldName items: entry i is True when column i has the type
    ''' System.String, so its values get double quotes.
    ''' </summary>
    Private ablnAsString() As Boolean

    ''' <summary>
    ''' Backing store for MetaLocationPath.
    ''' </summary>
    Private m_strLocationMetaPath As String

    ''' <summary>
    ''' Path of the project's selected dataset, captured at load; it appears as the dataset name in
    ''' the clipboard header.
    ''' </summary>
    Private strCurrentOldDBName As String
    ''' <summary>
    ''' Connection string for every query on this form, resolved once in the Load handler.
    ''' </summary>
    Private strConnection As String

#Region "Property procedure"
    ''' <summary>
    ''' Plain read/write wrapper around m_strLocationMetaPath, with no checks.
    ''' </summary>
    Public Property MetaLocationPath() As String
        Get
            MetaLocationPath = m_strLocationMetaPath
        End Get

        Set(ByVal Value As String)
            m_strLocationMetaPath = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Snapshots the caret and text, resolves the connection, and fills the column list; the value
    ''' list stays disabled until a column is chosen and fetched.
    ''' </summary>
    Private Sub frmDataMakeGroupParameterProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intPosition = rtfSQL.SelectionStart
        strSQLAll = rtfSQL.Text
        strCurrentOldDBName = MyProject.ProjectCurrentSelectedDB

        'to get connection string from old name
        g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB
        ' ConnectionString is read only after ConnectionFilePath has been set on the shared
        ' object, so the order of these two lines matters.
        strConnection = g_objConnString.ConnectionString

        lstFieldValiadValue.Enabled = False
        btnGetValidValueList.Enabled = False

        ' Runs a query, so the load fails if the connection string cannot be opened.
        FillOutFieldNames()

    End Sub

    ''' <summary>
    ''' Reads the column names and types of the dynamic parameter table from a full SELECT, lists
    ''' the names, and records which columns are strings.
    ''' </summary>
    Private Sub FillOutFieldNames()

        Dim cnnDataAccess As New OleDb.OleDbConnection(strConnection)
        Dim daGroup As New OleDb.OleDbDataAdapter()
        Dim dsGroup As New DataSet()

        Dim intCount, intFieldCount As Integer
        Dim strSQL As String
        ' Only the schema of the filled table is used; the rows it fetches are not read here.
        strSQL = "SELECT * FROM [" & gTPARAMETER_Dynamic & "] ORDER BY [" & gTPARAMETER_Dynamic & "].[ParameterName]"
        cnnDataAccess.Open()
        daGroup.SelectCommand = New OleDb.OleDbCommand(strSQL, cnnDataAccess)
        dsGroup.Clear()
        daGroup.Fill(dsGroup, "DistinctFieldName")

        intFieldCount = dsGroup.Tables("DistinctFieldName").Columns.Count
        ' One flag per column; with zero columns this ReDim(-1) leaves an empty array.
        ReDim ablnAsString(intFieldCount - 1)

        lstFieldName.Items.Clear()
        For intCount = 0 To intFieldCount - 1
            lstFieldName.Items.Add(dsGroup.Tables("DistinctFieldName").Columns(intCount).ColumnName)
            ' Both sides are upper-cased before comparing, so the type name match ignores case;
            ' every other type, numbers and dates included, is left unquoted.
            If dsGroup.Tables("DistinctFieldName").Columns(intCount).DataType.FullName.ToUpper = "System.String".ToUpper Then
                ablnAsString(intCount) = True
            Else
                ablnAsString(intCount) = False
            End If
        Next

        dsGroup.Dispose()
        daGroup.Dispose()
        cnnDataAccess.Close()
    End Sub

    ''' <summary>
    ''' Fills lstFieldValiadValue with the distinct non-empty values of the selected column, quoting
    ''' them when the column is a string, so a double-click can drop them straight into the
    ''' condition.
    ''' </summary>
    Private Sub FillOutFieldValidValues()
        If lstFieldName.SelectedIndex = -1 Then Exit Sub
        Dim strColumnName As String

        strColumnName = CStr(lstFieldName.SelectedItem)
        Dim cnnDataAccess As New OleDb.OleDbConnection(strConnection)
        Dim daGroup As New OleDb.OleDbDataAdapter()
        Dim dsGroup As New DataSet()
        Dim intCount As Integer
        Dim drDataRow As DataRow
        Dim strSQL, strFieldValue As String

        ' The column name is joined in without brackets, unlike the column query above.
        strSQL = "SELECT DISTINCT " & gTPARAMETER_Dynamic & "." & strColumnName & " FROM " & gTPARAMETER_Dynamic & " ORDER BY " & gTPARAMETER_Dynamic & "." & strColumnName
        cnnDataAccess.Open()
        daGroup.SelectCommand = New OleDb.OleDbCommand(strSQL, cnnDataAccess)
        dsGroup.Clear()
        daGroup.Fill(dsGroup, "DistinctFieldValue")

        Dim intCol As Integer
        ' The list index doubles as the ablnAsString index; this holds because FillOutFieldNames
        ' adds items and flags in the same loop.
        intCol = lstFieldName.SelectedIndex

        lstFieldValiadValue.Enabled = True
        lstFieldValiadValue.BackColor = System.Drawing.SystemColors.Window

        lstFieldValiadValue.Items.Clear()
        For intCount = 0 To dsGroup.Tables("DistinctFieldValue").Rows.Count - 1
            drDataRow = dsGroup.Tables("DistinctFieldValue").Rows(intCount)
            strFieldValue = drDataRow.Item(strColumnName).ToString
            ' Example: in a string column the value Lead is listed as "Lead" with the quotes,
            ' while 5 in a numeric column stays 5. Values whose text is empty, including DBNull
            ' (which gives ""), are skipped in both cases.
            If ablnAsString(intCol) Then
                If Len(strFieldValue) <> 0 Then
                    lstFieldValiadValue.Items.Add("""" & strFieldValue & """")
                End If
            Else
                If Len(strFieldValue) <> 0 Then
                    lstFieldValiadValue.Items.Add(strFieldValue)
                End If
            End If
        Next

        dsGroup.Dispose()
        daGroup.Dispose()
        cnnDataAccess.Close()
    End Sub

    ''' <summary>
    ''' Each operator button follows one pattern: split the text at the caret, drop any selection,
    ''' insert the operator with a leading space, and move the caret past it. Example: with "Age 5"
    ''' and the caret at 3, Before is "Age", After is " 5", the text becomes "Age = 5", and the
    ''' caret goes to 5, just after "=".
    ''' </summary>
    Private Sub btnOpEq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpEq.Click
        Dim strOp As String
        strOp = " ="
        strSQLAll = rtfSQL.Text
        intPosition = rtfSQL.SelectionStart
        ' An operator is never inserted into empty text or at the very start; the button does
        ' nothing in that case.
        If Len(strSQLAll) = 0 Or intPosition = 0 Then Exit Sub
        strSQLBefore = Mid(strSQLAll, 1, intPosition)
        ' The start index skips the selected characters. Mid clamps the length to what is left and
        ' returns "" when the start is past the end, so selecting " 5" in "Age 5" gives "Age =".
        strSQLAfter = Mid(strSQLAll, intPosition + 1 + rtfSQL.SelectionLength, Len(strSQLAll) - intPosition)
        rtfSQL.Text = strSQLBefore & strOp & strSQLAfter
        rtfSQL.SelectionStart = intPosition + Len(strOp)
    End Sub

    Private Sub btnOpNEq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpNEq.Click
        Dim strOp As String
        strOp = " <>"
        strSQLAll = rtfSQL.Text
        intPosition = rtfSQL.SelectionStart
        If Len(strSQLAll) = 0 Or intPosition = 0 Then Exit Sub
        strSQLBefore = Mid(strSQLAll, 1, intPosition)
        strSQLAfter = Mid(strSQLAll, intPosition + 1 + rtfSQL.SelectionLength, Len(strSQLAll) - intPosition)
        rtfSQL.Text = strSQLBefore & strOp & strSQLAfter
        rtfSQL.SelectionStart = intPosition + Len(strOp)
    End Sub

    Private Sub btnOpLike_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpLike.Click
        Dim strOp As String
        strOp = " Like"
        strSQLAll = rtfSQL.Text
        intPosition = rtfSQL.SelectionStart
        If Len(strSQLAll) = 0 Or intPosition = 0 Then Exit Sub
        strSQLBefore = Mid(strSQLAll, 1, intPosition)
        strSQLAfter = Mid(strSQLAll, intPosition + 1 + rtfSQL.SelectionLength, Len(strSQLAll) - intPosition)
        rtfSQL.Text = strSQLBefore & strOp & strSQLAfter
        rtfSQL.SelectionStart = intPosition + Len(strOp)
    End Sub

    Private Sub btnOpGt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpGt.Click
        Dim strOp As String
        strOp = " >"
        strSQLAll = rtfSQL.Text
        intPosition = rtfSQL.SelectionStart
        If Len(strSQLAll) = 0 Or intPosition = 0 Then Exit Sub
        strSQLBefore = Mid(strSQLAll, 1, intPosition)
        strSQLAfter = Mid(strSQLAll, intPosition + 1 + rtfSQL.SelectionLength, Len(strSQLAll) - intPosition)
        rtfSQL.Text = strSQLBefore & strOp & strSQLAfter
        rtfSQL.SelectionStart = intPosition + Len(strOp)
    End Sub

    Private Sub btnOpLt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpLt.Click
        Dim strOp As String
        strOp = " <"
        strSQLAll = rtfSQL.Text
        intPosition = rtfSQL.SelectionStart
        If Len(strSQLAll) = 0 Or intPosition = 0 Then Exit Sub
        strSQLBefore = Mid(strSQLAll, 1, intPosition)
        strSQLAfter = Mid(strSQLAll, intPosition + 1 + rtfSQL.SelectionLength, Len(strSQLAll) - intPosition)
        rtfSQL.Text = strSQLBefore & strOp & strSQLAfter
        rtfSQL.SelectionStart = intPosition + Len(strOp)
    End Sub

    Private Sub btnOpAnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpAnd.Click
        Dim strOp As String
        strOp = " AND"
        strSQLAll = rtfSQL.Text
        intPosition = rtfSQL.SelectionStart
        If Len(strSQLAll) = 0 Or intPosition = 0 Then Exit Sub
        strSQLBefore = Mid(strSQLAll, 1, intPosition)
        strSQLAfter = Mid(strSQLAll, intPosition + 1 + rtfSQL.SelectionLength, Len(strSQLAll) - intPosition)
        rtfSQL.Text = strSQLBefore & strOp & strSQLAfter
        rtfSQL.SelectionStart = intPosition + Len(strOp)
    End Sub

    ''' <summary>
    ''' Inserts " &gt;=", i.e. not less than.
    ''' </summary>
    Private Sub btnOpNLt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpNLt.Click
        Dim strOp As String
        strOp = " >="
        strSQLAll = rtfSQL.Text
        intPosition = rtfSQL.SelectionStart
        If Len(strSQLAll) = 0 Or intPosition = 0 Then Exit Sub
        strSQLBefore = Mid(strSQLAll, 1, intPosition)
        strSQLAfter = Mid(strSQLAll, intPosition + 1 + rtfSQL.SelectionLength, Len(strSQLAll) - intPosition)
        rtfSQL.Text = strSQLBefore & strOp & strSQLAfter
        rtfSQL.SelectionStart = intPosition + Len(strOp)
    End Sub

    ''' <summary>
    ''' Inserts " &lt;=", i.e. not greater than.
    ''' </summary>
    Private Sub btnNGt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNGt.Click
        Dim strOp As String
        strOp = " <="
        strSQLAll = rtfSQL.Text
        intPosition = rtfSQL.SelectionStart
        If Len(strSQLAll) = 0 Or intPosition = 0 Then Exit Sub
        strSQLBefore = Mid(strSQLAll, 1, intPosition)
        strSQLAfter = Mid(strSQLAll, intPosition + 1 + rtfSQL.SelectionLength, Len(strSQLAll) - intPosition)
        rtfSQL.Text = strSQLBefore & strOp & strSQLAfter
        rtfSQL.SelectionStart = intPosition + Len(strOp)
    End Sub

    Private Sub btnOpOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpOR.Click
        Dim strOp As String
        strOp = " OR"
        strSQLAll = rtfSQL.Text
        intPosition = rtfSQL.SelectionStart
        If Len(strSQLAll) = 0 Or intPosition = 0 Then Exit Sub
        strSQLBefore = Mid(strSQLAll, 1, intPosition)
        strSQLAfter = Mid(strSQLAll, intPosition + 1 + rtfSQL.SelectionLength, Len(strSQLAll) - intPosition)
        rtfSQL.Text = strSQLBefore & strOp & strSQLAfter
        rtfSQL.SelectionStart = intPosition + Len(strOp)
    End Sub

    ''' <summary>
    ''' Unlike the other operators, parentheses may open the expression. The caret ends inside them
    ''' so the next insert goes between them.
    ''' </summary>
    Private Sub btnOpP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpP.Click
        Dim strOp As String
        strOp = " ()"

        ' When the whole text is selected, including the empty case with no selection, it is
        ' treated as empty so the parentheses replace it.
        If Len(rtfSQL.Text) = rtfSQL.SelectionLength Then
            strSQLAll = ""
        Else
            strSQLAll = rtfSQL.Text
        End If
        intPosition = rtfSQL.SelectionStart

        'to handle the case that when cursor is on top of the whole text
        If Len(strSQLAll) = 0 Or intPosition = 0 Then
            ' Prefix case: "A" with the caret at 0 becomes "() A", and SelectionStart 1 sits
            ' between "(" and ")".
            rtfSQL.Text = "()" & " " & strSQLAll
            rtfSQL.SelectionStart = 1
        Else
            strSQLBefore = Mid(strSQLAll, 1, intPosition)
            strSQLAfter = Mid(strSQLAll, intPosition + 1 + rtfSQL.SelectionLength, Len(strSQLAll) - intPosition)
            rtfSQL.Text = strSQLBefore & strOp & strSQLAfter
            ' Example: "A" with the caret at 1 becomes "A ()", and pos + 3 - 1 = 3 puts the caret
            ' between the parentheses.
            rtfSQL.SelectionStart = intPosition + Len(strOp) - 1
        End If

    End Sub

    Private Sub btnOpNot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpNot.Click
        Dim strOp As String
        strOp = " NOT"

        'to handle situation all of the text were selected and deleted
        If Len(rtfSQL.Text) = rtfSQL.SelectionLength Then
            strSQLAll = ""
        Else
            strSQLAll = rtfSQL.Text
        End If

        ' Like the parentheses button, NOT may open the expression. A selection that starts at 0
        ' but does not cover all the text is kept rather than replaced, because the prefix branch
        ' prepends to the full text.
        intPosition = rtfSQL.SelectionStart
        If intPosition = 0 Then
            rtfSQL.Text = "NOT" & " " & strSQLAll
            ' Len(" NOT") is 4, which puts the caret just after "NOT ".
            rtfSQL.SelectionStart = Len(strOp)
        Else
            strSQLBefore = Mid(strSQLAll, 1, intPosition)
            strSQLAfter = Mid(strSQLAll, intPosition + 1 + rtfSQL.SelectionLength, Len(strSQLAll) - intPosition)
            rtfSQL.Text = strSQLBefore & strOp & strSQLAfter
            rtfSQL.SelectionStart = intPosition + Len(strOp)
        End If

    End Sub

    ''' <summary>
    ''' Inserts only " IS"; the NULL keyword is not added here.
    ''' </summary>
    Private Sub btnIsNull_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIsNull.Click
        Dim strOp As String
        strOp = " IS"
        strSQLAll = rtfSQL.Text
        intPosition = rtfSQL.SelectionStart
        If Len(strSQLAll) = 0 Or intPosition = 0 Then Exit Sub
        strSQLBefore = Mid(strSQLAll, 1, intPosition)
        strSQLAfter = Mid(strSQLAll, intPosition + 1 + rtfSQL.SelectionLength, Len(strSQLAll) - intPosition)
        rtfSQL.Text = strSQLBefore & strOp & strSQLAfter
        rtfSQL.SelectionStart = intPosition + Len(strOp)
    End Sub

    ''' <summary>
    ''' Disables itself after fetching so the same column is not queried again;
    ''' lstFieldName_SelectedIndexChanged re-enables it when a different column is picked.
    ''' </summary>
    Private Sub btnGetValidValueList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetValidValueList.Click
        FillOutFieldValidValues()
        btnGetValidValueList.Enabled = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Inserts the double-clicked value with a leading space at the caret, replacing any selection.
    ''' A value is never placed at the very start, and that includes when all the text is selected,
    ''' since SelectionStart is then 0.
    ''' </summary>
    Private Sub lstFieldValiadValue_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFieldValiadValue.DoubleClick
        If lstFieldValiadValue.SelectedIndex = -1 Then Exit Sub
        Dim strChoosenItem As String = CStr(" " & lstFieldValiadValue.SelectedItem) 'to leave a blank between operator and field value
        If Len(rtfSQL.Text) = rtfSQL.SelectionLength Then
            strSQLAll = ""
        Else
            strSQLAll = rtfSQL.Text
        End If

        intPosition = rtfSQL.SelectionStart

        If intPosition = 0 Then
            Exit Sub
        Else
            strSQLBefore = Mid(strSQLAll, 1, intPosition)
            strSQLAfter = Mid(strSQLAll, intPosition + 1 + rtfSQL.SelectionLength, Len(strSQLAll) - intPosition)
            rtfSQL.Text = strSQLBefore & strChoosenItem & strSQLAfter
            rtfSQL.SelectionStart = intPosition + Len(strChoosenItem)
        End If

    End Sub

    ''' <summary>
    ''' Comparing with the last index keeps a repeated event for the same column from clearing
    ''' values that were already fetched.
    ''' </summary>
    Private Sub lstFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFieldName.SelectedIndexChanged
        If lstFieldName.SelectedIndex = intLastLstFieldNameSelectIndex Then
            'do nothing
        Else
            'lstFieldName.SelectedIndex <> intLastLstFieldNameSelectIndex
            lstFieldValiadValue.Items.Clear()
            lstFieldValiadValue.Enabled = False
            lstFieldValiadValue.BackColor = System.Drawing.SystemColors.ControlLight
            ' The values of the new column have to be fetched by hand; the list stays greyed and
            ' disabled until then.
            btnGetValidValueList.Enabled = True
            intLastLstFieldNameSelectIndex = lstFieldName.SelectedIndex
        End If
    End Sub

    ''' <summary>
    ''' Inserts the double-clicked column name. Unlike a value, a name may open the expression; it
    ''' is then prefixed with a leading blank and a trailing blank. Example: Age at the caret 0 of
    ''' "= 5" gives " Age = 5", with the caret at 4.
    ''' </summary>
    Private Sub lstFieldName_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFieldName.DoubleClick
        If lstFieldName.SelectedIndex = -1 Then Exit Sub
        Dim strChoosenItem As String = CStr(" " & lstFieldName.SelectedItem) 'to leave a blank between operator and field value
        If Len(rtfSQL.Text) = rtfSQL.SelectionLength Then
            strSQLAll = ""
        Else
            strSQLAll = rtfSQL.Text
        End If

        intPosition = rtfSQL.SelectionStart

        If intPosition = 0 Then
            rtfSQL.Text = strChoosenItem & " " & strSQLAll
            rtfSQL.SelectionStart = Len(strChoosenItem)
        Else
            strSQLBefore = Mid(strSQLAll, 1, intPosition)
            strSQLAfter = Mid(strSQLAll, intPosition + 1 + rtfSQL.SelectionLength, Len(strSQLAll) - intPosition)
            rtfSQL.Text = strSQLBefore & strChoosenItem & strSQLAfter
            rtfSQL.SelectionStart = intPosition + Len(strChoosenItem)
        End If
    End Sub

    ''' <summary>
    ''' Copies a plain-text report to the clipboard: a header with the dataset path and the default
    ''' user, then the current condition, then one lstResult entry per line.
    ''' </summary>
    Private Sub lnkCopy_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCopy.LinkClicked
        Dim strText, strCaption, strSource, strTitle As String
        Try

            strCaption = "-----------------------------------------------" & vbNewLine & _
                          " Dataset Name: " & strCurrentOldDBName & vbNewLine & _
                          " User: " & g_objEpiphinyConfig.DefaultUserName & vbNewLine & _
                          "-----------------------------------------------" & vbNewLine & vbNewLine
            strTitle = " Condition: " & vbNewLine & "   " & rtfSQL.Text & vbNewLine & vbNewLine
            strSource = ""
            Dim intCount As Integer
            ' The list is copied as shown, so after an empty Apply this includes the "No records
            ' returned" placeholder.
            For intCount = 0 To lstResult.Items.Count - 1
                strSource = strSource & lstResult.Items(intCount) & vbNewLine
            Next

            strText = strCaption & strTitle & strSource

            Clipboard.SetDataObject(strText)
            lnkCopy.LinkVisited = True
        Catch myException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a target XML file, then turns the current results into a new parameter group file
    ''' and registers it in the meta file.
    ''' </summary>
    Private Sub lnkCreateNewGroup_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCreateNewGroup.LinkClicked
        Dim strGroupPath As String
        Dim strGroupName As String
        Try
            'First, select the new file path
            With SaveFileDialog_Group
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save as new group"
                .Filter = "XML File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            ' The dialog comes before the results check, so a user with no results still picks a
            ' file and then nothing happens.
            If SaveFileDialog_Group.ShowDialog() = DialogResult.Cancel Then Return

            ' The placeholder text must match the one btnApply_Click adds, or an empty query would
            ' be saved as a group holding one parameter with that name.
            If lstResult.Items.Count = 0 OrElse (lstResult.Items.Count = 1 AndAlso CStr(lstResult.Items(0)) = "No records returned") Then Return

            strGroupPath = System.IO.Path.GetFullPath(SaveFileDialog_Group.FileName)
            ' The group name is the bare file name; for example, Metals.xml gives the group name
            ' Metals.
            strGroupName = System.IO.Path.GetFileNameWithoutExtension(strGroupPath)
            'then add a database list to Meta file
            If MakeNewParameterGroupFromQueryResult(strGroupName, strGroupPath) Then
                MessageBox.Show("A new group file was built successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            lnkCreateNewGroup.LinkVisited = True

        Catch myException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when both the group file save and the meta insert succeed. Any exception
    ''' shows a message and returns False.
    ''' </summary>
    Private Function MakeNewParameterGroupFromQueryResult(ByVal strGivenGroupName As String, ByVal strGivenGroupPath As String) As Boolean
        Dim objGeneralGroup As clsGeneralGroup
        Dim objGroup As clsParameter
        Dim intCount As Integer
        Dim strText As String

        'to avoid the edited the group results
        Dim arlNewGroupList As New ArrayList

        'To build a clsGroup object and then save the new group to the given file path
        Try
            'Add to the group list
            arlNewGroupList.Clear()
            ' The group is built from the list as it stands now, one clsParameter per line.
            For intCount = 0 To lstResult.Items.Count - 1
                objGroup = New clsParameter
                ' Each entry is taken as the parameter name exactly as listed.
                strText = CStr(lstResult.Items(intCount))
                ' Only the name comes from the list; the other parameter fields are left empty (Medium,
                ' an enumeration, keeps its default).
                objGroup.ParameterName = strText
                objGroup.CasNum = ""
                objGroup.Unit = ""
                arlNewGroupList.Add(objGroup)
            Next
            ' Group-level record: all the flags are off, it points at the project's current
            ' dataset, and the default user is both creator and last modifier.
            objGeneralGroup = New clsGeneralGroup
            With objGeneralGroup
                .GroupListName = strGivenGroupName
                .GroupListPath = strGivenGroupPath
                .GroupListCalibrated = False
                .GroupListAsDefault = False
                .GroupListAsLibrary = False
                .GroupListAsShared = False
                .DataSetPath = MyProject.ProjectCurrentSelectedDB
                .GroupDescription = "Based on query result"
                .CreatedBy = g_objEpiphinyConfig.DefaultUserName
                .LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
            End With

            'Save to eligible location
            If Not SaveParameterGroupSingle(arlNewGroupList, True, strGivenGroupPath, objGeneralGroup, False) Then Return False

            'Then add to meta. info.
            If Not InsertAndSaveSingleGroupListToMeta("ParameterListMeta", objGeneralGroup, MyProject.MetaParameterTemplate) Then Return False
            ' The file is saved before the meta entry is written, so a failed save leaves the meta
            ' file unchanged.
            Return True

        Catch myException As Exception
            MessageBox.Show("Could not add a new parameter group to the meta file" & vbNewLine & Err.Description, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the raw condition text to a chosen file, overwriting any existing file, as UTF-16
    ''' (Encoding.Unicode), which btnLoad_Click reads back with the same encoding.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strSavePath, strExpression As String
        Dim writer As System.IO.StreamWriter
        Try
            'First, select the new file path
            With SaveFileDialog_Group
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save as new expression"
                .Filter = "Expression File (*.exp)|*.exp|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If SaveFileDialog_Group.ShowDialog() = DialogResult.Cancel Then Return
            ' Only the condition is saved; the result list is not.
            strSavePath = System.IO.Path.GetFullPath(SaveFileDialog_Group.FileName)
            strExpression = rtfSQL.Text

            'To save the file in Unicode Format
            writer = New System.IO.StreamWriter(strSavePath, False, System.Text.Encoding.Unicode)
            writer.Write(strExpression)
            writer.Close()

            MessageBox.Show("Expression file was saved successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch myException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a condition saved by btnSave_Click, asking first only when the box already holds text.
    ''' </summary>
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        Dim blnFalg As Boolean
        Dim intDiaglogResult As DialogResult
        Dim strOpenPath, strExpression As String
        Dim sr As System.IO.StreamReader
        Try
            ' Any text at all, even blanks only, counts as an expression worth confirming.
            If Len(rtfSQL.Text) = 0 Then
                blnFalg = False
            Else
                blnFalg = True
            End If

            If blnFalg Then
                intDiaglogResult = MessageBox.Show("Do you want to replace your current expression?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If intDiaglogResult = DialogResult.No Then Return
            End If

            'Then, select the file path
            With OpenFileDialog_SQL
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a new expression"
                .Filter = "Expression File (*.exp)|*.exp|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog_SQL.ShowDialog() = DialogResult.Cancel Then Return
            strOpenPath = System.IO.Path.GetFullPath(OpenFileDialog_SQL.FileName)
            ' Uses the same Unicode encoding that btnSave_Click writes; the loaded text replaces
            ' the box contents whole.
            sr = New System.IO.StreamReader(strOpenPath, System.Text.Encoding.Unicode)
            strExpression = sr.ReadToEnd
            rtfSQL.Text = strExpression
            sr.Close()

        Catch myException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears both the condition and the results, so a later group export returns early until Apply
    ''' is run again.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            rtfSQL.Text = ""
            lstResult.Items.Clear()
        Catch myException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the condition against the dynamic parameter table and lists the ParameterName of each
    ''' row, or a single placeholder line when no rows match.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim strSQL, strNewCond As String
        strNewCond = rtfSQL.Text
        ' Blanks are stripped only to test for emptiness. For example, "   " runs a plain SELECT
        ' with no WHERE, and a real condition is appended with its spacing kept.
        strNewCond = strNewCond.Replace(" ", "")
        If Len(strNewCond) = 0 Then
            strSQL = "SELECT * FROM [" & gTPARAMETER_Dynamic & "]"
        Else
            ' The query built here must stay the same as the one lblSelect_DoubleClick shows.
            strSQL = "SELECT * FROM [" & gTPARAMETER_Dynamic & "] Where " & rtfSQL.Text
        End If


        Dim cnnDataAccess As OleDb.OleDbConnection = Nothing
        Try
            cnnDataAccess = New OleDb.OleDbConnection(strConnection)
            Dim daData As New OleDb.OleDbDataAdapter()
            Dim dsData As New DataSet()
            Dim intCount As Integer
            Dim drDataRow As DataRow

            cnnDataAccess.Open()
            daData.SelectCommand = New OleDb.OleDbCommand(strSQL, cnnDataAccess)
            dsData.Clear()
            daData.Fill(dsData, "FinalResult")
            lstResult.Items.Clear()
            ' This placeholder text is matched exactly in lnkCreateNewGroup_LinkClicked.
            If dsData.Tables("FinalResult").Rows.Count = 0 Then
                lstResult.Items.Add("No records returned")
            Else
                For intCount = 0 To dsData.Tables("FinalResult").Rows.Count - 1
                    drDataRow = dsData.Tables("FinalResult").Rows(intCount)
                    ' The result table must have a ParameterName column; the name lookup throws
                    ' otherwise, and that is reported as a syntax error.
                    lstResult.Items.Add(drDataRow.Item("ParameterName").ToString)
                Next
            End If

            dsData.Dispose()
            daData.Dispose()
            cnnDataAccess.Close()
        Catch myException As Exception
            ' Every failure, including a failed connection, shows this one generic message.
            MessageBox.Show("The query statement may have syntax error.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Closing again here also covers a query that throws after the connection opened.
            If Not cnnDataAccess Is Nothing Then cnnDataAccess.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking the records label clears only the results, not the condition.
    ''' </summary>
    Private Sub lblRecords_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRecords.DoubleClick
        lstResult.Items.Clear()
    End Sub

    ''' <summary>
    ''' Shows the full statement btnApply_Click would run, built the same way, without running it.
    ''' </summary>
    Private Sub lblSelect_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSelect.DoubleClick
        Dim strSQL, strNewCond, strText As String
        Try
            strNewCond = rtfSQL.Text
            strNewCond = strNewCond.Replace(" ", "")
            If Len(strNewCond) = 0 Then
                strSQL = "SELECT * FROM [" & gTPARAMETER_Dynamic & "]"
            Else
                strSQL = "SELECT * FROM [" & gTPARAMETER_Dynamic & "] Where " & rtfSQL.Text
            End If

            strText = strSQL

            MessageBox.Show(strText, "Final SQL Statement", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch myException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
End Namespace
