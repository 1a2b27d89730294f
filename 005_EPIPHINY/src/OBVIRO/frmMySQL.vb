Imports EltaTix

Namespace EPIPHINY
Public Class frmMySQL
#Region "Private File Level Variables"
    ' This form is used to create a connection string, check its validity and then 
    ' pass this string back to the calling form.
    ' It also allows for one connection to be saved with another template name.

    Private m_blnUserCancel As Boolean = True
    ''' <summary>
    ''' Filled from the boxes when the form closes through OK and read back by the caller through
    ''' SelectedSQLConnection.
    ''' </summary>
    Private m_objFinalSQL As New clsConnectionSQL
    ''' <summary>
    ''' The caller's list is assigned by reference, so the additions, edits and removals made here
    ''' are made to that same list and saved whole to the XML file.
    ''' </summary>
    Private m_aSqlConnectionArrayList As New ArrayList
    ''' <summary>
    ''' -1 means no entry is preselected. Any other value is applied to the combo at load and also
    ''' lets a cancel skip the save.
    ''' </summary>
    Private intPreSelectedIndex As Integer = -1

    Private strTemplatePath As String
    Private objTempAction As New clsTemplateActions
    ''' <summary>
    ''' False until the combo has been filled at load.
    ''' </summary>
    Private blnStartReact As Boolean
#End Region

#Region "Public Properties"
    Public Property UserCancel() As Boolean
        Get
            UserCancel = m_blnUserCancel
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserCancel = Value
        End Set
    End Property

    Public Property SelectedSQLConnection() As clsConnectionSQL
        Get
            SelectedSQLConnection = m_objFinalSQL
        End Get

        Set(ByVal value As clsConnectionSQL)
            m_objFinalSQL = value
        End Set
    End Property

    Public Property FinalSqlCollection() As ArrayList
        Get
            FinalSqlCollection = m_aSqlConnectionArrayList
        End Get
        Set(ByVal value As ArrayList)
            m_aSqlConnectionArrayList = value
        End Set
    End Property

    Public Property PreSelectedIndex() As Integer
        Get
            PreSelectedIndex = intPreSelectedIndex
        End Get
        Set(ByVal value As Integer)
            intPreSelectedIndex = value
        End Set
    End Property
#End Region


    Private Sub frmSQLServer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            'skip this procedure when using delete function here
            If cboQuickLink_MySQL.SelectedIndex = -1 AndAlso UserCancel = True Then
                Exit Sub
            End If

            If (PreSelectedIndex <> -1) Then
                ' this is on frmOpenSQLAndSelect and user click Cancel.  In this situation we will not return any new changes
                ' Return -1 to calling module.
                If UserCancel = True Then
                    Exit Sub
                End If
            End If

            'the standard check here is test connection and see if it is valid or not
            ' Please see if the server is still alive.  If it runs inside this function,
            ' then the server is still running.  There is no need to show the error
            If Not UserCancel Then
                ' Error messages are suppressed here, so a failed open or query only shows its own
                ' caught error. e.Cancel keeps the dialog open, and nothing below runs, so nothing
                ' is saved.
                If (Not TestConnectionAndPreViewTable(False, False)) Then
                    UserCancel = True
                    e.Cancel = True
                    Exit Sub
                End If
            Else
                Exit Sub
            End If


            'this means user has entered a new source and the program check out as error free.
            ' Return new property to calling module
            SelectedSQLConnection.InitializeAll()
            ' set system flag
            SelectedSQLConnection.SystemFlag = True
            ' connection type identify
            SelectedSQLConnection.ConnectionTypeIndex = 2
            ' server name is text in first box
            SelectedSQLConnection.ServerName = txtInputMySQL1.Text
            ' port number should be same as text in the second box
            SelectedSQLConnection.PortNumber = CInt(txtInputMySQL2.Text)
            ' database name same as 3rd box
            SelectedSQLConnection.DatabaseName = txtInputMySQL3.Text

            'connection name will be whatever inside combo box
            If Len(cboQuickLink_MySQL.Text) = 0 Then
                ' With database "sales" the name becomes "SQL_sales_" followed by the text
                ' FormatNowAsYYYYMMDD returns.
                Dim strTodayDate As String = FormatNowAsYYYYMMDD()
                ' decide a generic connection name if user did not enter one
                SelectedSQLConnection.ConnectionName = "SQL_" & SelectedSQLConnection.DatabaseName & "_" + strTodayDate
            Else
                ' connection name is whatever inside the combobox
                SelectedSQLConnection.ConnectionName = cboQuickLink_MySQL.Text
            End If

            ' never use windows identity for SQL Server, this will involve security breech
            ' MySQL only ask for user name and password for secutiry reason
            ' force to false
            SelectedSQLConnection.WindowsAuthentication = False
            SelectedSQLConnection.UserName = txtInputMySQL4.Text
            SelectedSQLConnection.Password = txtInputMySQL5.Text

            ' A saved MySQL link with the same name, compared case-insensitively, is overwritten
            ' rather than duplicated.
            InsertNewConnectionAndSave(SelectedSQLConnection)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmSQLServer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Held False while the combo is filled so SelectedIndexChanged does not push item
            ' values into the boxes. It is set True before the preselection below, so that
            ' selection does fill them.
            blnStartReact = False

            strTemplatePath = MyProject.DirectoryOfMetaDataset & "\Connection.xml"
            If (Not System.IO.File.Exists(strTemplatePath)) Then
                If Not objTempAction.MakeCopyFromTemplate_Connection(strTemplatePath) Then
                    ' If the template copy fails, the combo stays empty and blnStartReact stays
                    ' False, so picking an item never fills the boxes.
                    Exit Sub
                End If
            End If

            PopulateComboBox()

            blnStartReact = True

            ' PreSelectedIndex indexes the combo, which holds only type 2 entries, not
            ' FinalSqlCollection itself.
            If PreSelectedIndex > -1 Then
                cboQuickLink_MySQL.SelectedIndex = PreSelectedIndex
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        Try
            ' False makes FormClosing run the connection test before it lets the form close.
            UserCancel = False
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    Private Sub PopulateComboBox()
        Dim intI As Integer
        Try
            cboQuickLink_MySQL.Items.Clear()

            For intI = 0 To FinalSqlCollection.Count - 1
                ' Only entries of type 2, the type this form writes, are listed. Combo positions
                ' therefore differ from collection positions whenever other types are present.
                If FinalSqlCollection(intI).ConnectionTypeIndex = 2 Then
                    cboQuickLink_MySQL.Items.Add(FinalSqlCollection(intI))
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lbl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        'reset all connection strings
        CleanAllTextBoxForSQLServer()
    End Sub

    Private Sub CleanAllTextBoxForSQLServer()
        'reset all connection strings
        txtInputMySQL1.Text = ""
        txtInputMySQL2.Text = ""
        txtInputMySQL3.Text = ""
        txtInputMySQL4.Text = ""
        txtInputMySQL5.Text = ""
    End Sub

    Private Sub btnSaveQuickLinkAs_MySQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveQuickLinkAs_MySQL.Click
        Try
            'make sure that the new name is valid
            If (Len(cboQuickLink_MySQL.Text) = 0) Then
                MessageBox.Show("Please enter a valid Quick Link name.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim objGivenSqlConnection As New clsConnectionSQL
            'set new name and update everything
            objGivenSqlConnection.ConnectionName = cboQuickLink_MySQL.Text
            objGivenSqlConnection.ConnectionTypeIndex = 2
            objGivenSqlConnection.ConnectionDescription = "User defined MySQL Database connection"

            objGivenSqlConnection.ServerName = txtInputMySQL1.Text
            ' Empty or non-numeric port text throws here, so nothing is saved.
            objGivenSqlConnection.PortNumber = CInt(txtInputMySQL2.Text)
            objGivenSqlConnection.DatabaseName = txtInputMySQL3.Text
            objGivenSqlConnection.UserName = txtInputMySQL4.Text
            objGivenSqlConnection.Password = txtInputMySQL5.Text

            InsertNewConnectionAndSave(objGivenSqlConnection)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub InsertNewConnectionAndSave(ByVal objGivenSqlConnection As clsConnectionSQL)
        Try
            Dim blnNewConn As Boolean = True
            Dim intI As Integer = 0
            Dim intCloneIndex As Integer = 0

            'firstly "find" if this new connection is inside there or not
            If FinalSqlCollection.Count > 0 Then
                For intI = 0 To FinalSqlCollection.Count - 1
                    ' Names match case-insensitively and only among type 2 entries. The first
                    ' match wins, so "Prod" overwrites an existing "PROD".
                    If objGivenSqlConnection.ConnectionName.ToLower = FinalSqlCollection(intI).ConnectionName.ToLower AndAlso FinalSqlCollection(intI).ConnectionTypeIndex = 2 Then
                        intCloneIndex = intI
                        blnNewConn = False
                        Exit For
                    End If
                Next
            End If

            'if XML is not inside then copy from template
            If Not System.IO.File.Exists(strTemplatePath) Then
                If Not objTempAction.MakeCopyFromTemplate_Connection(strTemplatePath) Then
                    Exit Sub
                End If
            End If

            If blnNewConn = True Then
                FinalSqlCollection.Add(objGivenSqlConnection)
                'add this clsConnectionSQL in combo box
                cboQuickLink_MySQL.Items.Add(objGivenSqlConnection)
            Else
                ' clone everything except which connection to use for permanent
                ' Current one is now the value inside "clone" index
                ' this mean if a connection already inside, we will "clone" it
                ' if we inplace it directly, the IsCurrentConnection value will cause problem
                Dim blnReplaceCurrent As Boolean = FinalSqlCollection(intCloneIndex).UseAsCurrent
                FinalSqlCollection(intCloneIndex).CopyAllPropertiesFrom(objGivenSqlConnection)
                FinalSqlCollection(intCloneIndex).UseAsCurrent = blnReplaceCurrent
            End If

            ' save to XML
            objTempAction.SaveCurrentAsTemplate_Connection(FinalSqlCollection, False, strTemplatePath)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove_MySQL.Click
        Try
            Dim strRemoveThis As String = cboQuickLink_MySQL.Text
            Dim intI As Integer = 0
            Dim intFoundAtI As Integer = 0
            Dim blnFound As Boolean = False
            'firstly "find" if this new connection is inside there or not
            If FinalSqlCollection.Count > 0 Then
                For intI = 0 To FinalSqlCollection.Count - 1
                    If strRemoveThis.ToLower = FinalSqlCollection(intI).ConnectionName.ToLower AndAlso FinalSqlCollection(intI).ConnectionTypeIndex = 2 Then
                        intFoundAtI = intI
                        blnFound = True
                        Exit For
                    End If
                Next
            End If

            ' if not found then can't be removed
            ' just blank all boxes
            If blnFound = False Then
                ' A name that matches no saved MySQL link only clears the boxes and deletes
                ' nothing.
                CleanAllTextBoxForSQLServer()
                Exit Sub
            End If

            Dim dgResult As Windows.Forms.DialogResult = MessageBox.Show("Delete saved link " & strRemoveThis & "?", g_objPublic.EPI_PRODUCTNAME, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If dgResult = Windows.Forms.DialogResult.Yes Then
                ' The entry leaves the in-memory list before the save, so the list no longer holds
                ' it even when the save returns False.
                FinalSqlCollection.RemoveAt(intFoundAtI)
                Dim intComboBoxIndex As Integer = cboQuickLink_MySQL.SelectedIndex
                If objTempAction.SaveCurrentAsTemplate_Connection(FinalSqlCollection, False, strTemplatePath) Then
                    PopulateComboBox()
                    ' This selects the entry above the removed one. Removing the first entry gives
                    ' -1, which leaves nothing selected.
                    If intComboBoxIndex = -1 Then
                        CleanAllTextBoxForSQLServer()
                    Else
                        cboQuickLink_MySQL.SelectedIndex = intComboBoxIndex - 1
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnMySQL_ConnectionTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMySQL_ConnectionTest.Click
        ' True here shows the success message as well.
        TestConnectionAndPreViewTable(False, True)
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' The test message is off here because a successful preview opens the table window
        ' instead.
        TestConnectionAndPreViewTable(True, False)
    End Sub

    ''' <summary>
    ''' Boxes are checked in the order host, port, database, user, password. The first empty one
    ''' stops the read, so later properties stay unset.
    ''' </summary>
    Private Function ReadFromInput_MySQL(ByRef objGivenConnSQL As clsConnectionSQL) As Boolean
        Try
            'this sub will read and return an updated clsConnectionSQL

            ' MySQL Server name must be valid
            If (Len(txtInputMySQL1.Text) = 0) Then
                MessageBox.Show("Please enter a valid MySQL server address or localhost as its server name.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Else
                objGivenConnSQL.ServerName = txtInputMySQL1.Text
            End If

            If (Len(txtInputMySQL2.Text) = 0) Then
                MessageBox.Show("Please enter a valid MySQL Port number.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Else
                ' CInt throws on non-numeric text such as "33o6", and the Catch below turns that
                ' into a False return.
                objGivenConnSQL.PortNumber = CInt(txtInputMySQL2.Text)
            End If

            If (Len(txtInputMySQL3.Text) = 0) Then
                MessageBox.Show("Please enter a valid MySQL Database Name.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Else
                objGivenConnSQL.DatabaseName = txtInputMySQL3.Text
            End If

            If (Len(txtInputMySQL4.Text) = 0) Then
                MessageBox.Show("Please enter a valid MySQL Database User Name.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Else
                objGivenConnSQL.UserName = txtInputMySQL4.Text
            End If

            If (Len(txtInputMySQL5.Text) = 0) Then
                MessageBox.Show("Please enter a valid Password.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Else
                objGivenConnSQL.Password = txtInputMySQL5.Text
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns False for invalid input, a failed open or query, or an empty database.
    ''' bonShowErrorMsg only controls the success message, not the error ones.
    ''' </summary>
    Private Function TestConnectionAndPreViewTable(ByVal blnGivenPreViewTableAsWell As Boolean, ByVal bonShowErrorMsg As Boolean) As Boolean
        ' only return false if connection bad or error
        Try
            Dim objConnection As System.Data.OleDb.OleDbConnection
            Dim objGivenConnSQL As New clsConnectionSQL

            objGivenConnSQL.ConnectionTypeIndex = 2

            ' start test connection by reading from user input
            ' if user input is invalid or empty, the read function will return False
            If (Not ReadFromInput_MySQL(objGivenConnSQL)) Then
                Return False
            End If

            ' it mean user did enter a value.
            ' before save it into property, open the connection to ensure it is valid first
            ' open the connection
            objConnection = New System.Data.OleDb.OleDbConnection(objGivenConnSQL.ConnectionString)
            ' Open sits outside the inner Try, so a failed open is reported by the outer Catch. No
            ' Close is needed then because nothing was opened.
            objConnection.Open()

            'follow this sample here: http://www.aspfaq.com/show.asp?id=2196

            Try
                Dim objSchemaTable As DataTable = objConnection.GetOleDbSchemaTable( _
                Data.OleDb.OleDbSchemaGuid.Tables, _
                New Object() {Nothing, Nothing, Nothing, "table"})

                ' if everything work so far
                ' can make SQL to get table name from this SQL SERVER
                ' sample here: http://technet.microsoft.com/en-us/library/bb522637.aspx

                Dim strDatabaseName As String = objGivenConnSQL.DatabaseName
                ' The ? placeholder is positional under OLE DB, so the "@table_schema" name passed
                ' below is not used for matching. Only the order of the added parameters binds
                ' them, and a second placeholder would need a second parameter added in the same
                ' order.
                Dim strSQL As String = "select table_schema, table_name, TABLE_type" & _
                                        " from information_schema.TABLES" & _
                                        " where table_schema = ?"

                ' grab sql and fill in the table
                Dim adaptor As New OleDb.OleDbDataAdapter
                adaptor.SelectCommand = New System.Data.OleDb.OleDbCommand(strSQL, objConnection)
                adaptor.SelectCommand.Parameters.AddWithValue("@table_schema", strDatabaseName)

                Dim dSet As New DataSet
                adaptor.Fill(dSet, "CurrentTable")
                Dim dTable = dSet.Tables("CurrentTable")

                If (dTable Is Nothing) Then
                    ' should be able to run
                    MessageBox.Show("Invalid MySQL Database Connection.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                ElseIf dTable.Rows.Count = 0 Then
                    ' database is empty or have no table
                    MessageBox.Show("Empty MySQL Database Database.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' A database with no tables counts as a failure, so OK cannot close the dialog
                    ' on it.
                    Return False
                End If

                If (blnGivenPreViewTableAsWell = False) Then
                    ' Just Do Connection Test
                    ' mean do not continue with table name test

                    ' successful, show user positive message
                    If bonShowErrorMsg Then
                        MessageBox.Show("MySQL Database Connection is valid.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    Return True
                End If

                ' if go this far then the table can be read
                ' continue with preview table code here
                ' expect this part is called by clicking preview button

                Dim objNewForm As New ValiTest.frmOpenSQLAndSelectTable

                objNewForm.SQLConnection = objGivenConnSQL.ConnectionString
                objNewForm.NeedPickTableWhenLeave = False
                objNewForm.ConnectionTypeIndex = 2

                ' pass list of table name to new window
                ' this will change the combobox behavior inside new window
                Dim arrTableList As New ArrayList

                Dim intI As Integer
                For intI = 0 To dTable.Rows.Count - 1
                    ' Column 1 is table_name because of the column order in the select above.
                    ' Reordering that select changes which value is listed as a table.
                    arrTableList.Add(dTable.Rows(intI)(1).ToString)
                Next

                objNewForm.aFieldsNameReadFromInputFile = arrTableList
                ' The dialog is modal, and the connection stays open until it returns and Finally
                ' closes it.
                objNewForm.ShowDialog()
                objNewForm.Dispose()
                Return True

            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Finally
                If objConnection Is Nothing Then
                ElseIf objConnection.State = ConnectionState.Open Then
                    objConnection.Close()
                End If
            End Try

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub cboQuickLink_MySQL_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboQuickLink_MySQL.SelectedIndexChanged
        ' Ignores selection changes made while the combo is being filled at load.
        If (blnStartReact = False) Then
            Exit Sub
        End If

        Try
            If cboQuickLink_MySQL.SelectedIndex = -1 Then
                Exit Sub
            End If

            ' SelectedItem is read late-bound as a saved connection, which is the only type
            ' PopulateComboBox and InsertNewConnectionAndSave add.
            txtInputMySQL1.Text = cboQuickLink_MySQL.SelectedItem.ServerName
            ' The integer port is turned into text for the box.
            txtInputMySQL2.Text = cboQuickLink_MySQL.SelectedItem.PortNumber
            txtInputMySQL3.Text = cboQuickLink_MySQL.SelectedItem.DatabaseName
            txtInputMySQL4.Text = cboQuickLink_MySQL.SelectedItem.UserName
            txtInputMySQL5.Text = cboQuickLink_MySQL.SelectedItem.Password
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
End Namespace
