' A dialog for entering, testing, previewing and storing Oracle connection details. Before showing
' it, the caller supplies FinalSqlCollection and optionally PreSelectedIndex. Load makes sure
' Connection.xml exists in the metadata directory and lists the collection's type-3 entries in the
' combo. Picking an entry copies its fields into the five text boxes. Save and Remove change the
' shared collection and rewrite the whole XML file. Run closes the form; FormClosing then tests
' the connection and either stores it into SelectedSQLConnection and the file, or keeps the form
' open.
Imports EltaTix

Namespace EPIPHINY
Public Class frmOracle

#Region " Private variables "

    Private m_blnUserCancel As Boolean = True
    ''' <summary>
    ''' Filled from the text boxes only on a successful Run close, then added to or merged into
    ''' FinalSqlCollection.
    ''' </summary>
    Private m_objFinalSQL As New clsConnectionSQL
    ''' <summary>
    ''' Holds connections of every type, but this form only lists, matches and removes entries whose
    ''' ConnectionTypeIndex is 3. When saving, the whole list is written back, other types included.
    ''' </summary>
    Private m_aSqlConnectionArrayList As New ArrayList
    ''' <summary>
    ''' An index into the combo, which holds only the type-3 entries, not into FinalSqlCollection;
    ''' -1 means nothing is preselected.
    ''' </summary>
    Private intPreSelectedIndex As Integer = -1
    ''' <summary>
    ''' Set in Load and reused by Save, Remove and the Run close, so those assume Load has already
    ''' run.
    ''' </summary>
    Private strTemplatePath As String
    Private objTempAction As New clsTemplateActions
    ''' <summary>
    ''' Stays False while Load fills the combo, so the SelectedIndexChanged handler ignores changes
    ''' until the list is ready.
    ''' </summary>
    Private blnStartReact As Boolean

#End Region

#Region " Properties "

    Property UserCancel() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCancel = value
        End Set
    End Property

    Property SelectedSQLConnection() As clsConnectionSQL
        Get
            Return m_objFinalSQL
        End Get
        Set(ByVal value As clsConnectionSQL)
            m_objFinalSQL = value
        End Set
    End Property

    Property FinalSqlCollection() As ArrayList
        Get
            Return m_aSqlConnectionArrayList
        End Get
        Set(ByVal value As ArrayList)
            m_aSqlConnectionArrayList = value
        End Set
    End Property

    Property PreSelectedIndex() As Integer
        Get
            Return intPreSelectedIndex
        End Get
        Set(ByVal value As Integer)
            intPreSelectedIndex = value
        End Set
    End Property

#End Region

#Region " Private form functions "

    ''' <summary>
    ''' UserCancel starts True and a failed test sets it again, so closing from the title bar is
    ''' treated like Cancel. Cancel returns without saving.
    ''' </summary>
    Private Sub frmSQLServer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            If cboQuickLink_Oracle.SelectedIndex = -1 AndAlso UserCancel Then Return

            If PreSelectedIndex <> -1 AndAlso UserCancel Then Return

            If UserCancel = False Then
                ' Passing False, False means no preview and no success box, but
                ' ReadFromInput_Oracle and the test still show their own error boxes. Because the
                ' test already parsed the port with CInt, the CInt further down gets the same text
                ' and cannot fail on it.
                If TestConnectionAndPreViewTable(False, False) = False Then
                    UserCancel = True
                    ' Keeping the form open after a failed test, together with UserCancel being
                    ' reset to True, means a second close from the title bar leaves without
                    ' saving.
                    e.Cancel = True
                    Return
                End If
            Else
                Return
            End If

            SelectedSQLConnection.InitializeAll()
            SelectedSQLConnection.SystemFlag = True
            SelectedSQLConnection.ConnectionTypeIndex = meDatabaseType.OracleDB
            SelectedSQLConnection.ServerName = Me.txtInputOracle1.Text
            SelectedSQLConnection.PortNumber = CInt(Me.txtInputOracle2.Text)
            SelectedSQLConnection.DatabaseName = Me.txtInputOracle3.Text
            If Len(cboQuickLink_Oracle.Text) = 0 Then
                ' With no quick link name typed, a name is built instead: a database "ORCL" gives
                ' "SQL_ORCL_" followed by the string FormatNowAsYYYYMMDD returns.
                Dim strTemp As String = FormatNowAsYYYYMMDD()
                SelectedSQLConnection.ConnectionName = "SQL_" & SelectedSQLConnection.DatabaseName & "_" & strTemp
            Else
                SelectedSQLConnection.ConnectionName = cboQuickLink_Oracle.Text
            End If
            SelectedSQLConnection.WindowsAuthentication = False
            SelectedSQLConnection.UserName = Me.txtInputOracle4.Text
            SelectedSQLConnection.Password = Me.txtInputOracle5.Text
            ' The match is by name, ignoring case, so reusing an existing quick link name
            ' overwrites that entry instead of adding a second one.
            InsertNewConnectionAndSave(SelectedSQLConnection)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmSQLServer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            blnStartReact = False

            strTemplatePath = modSystem.MyProject.DirectoryOfMetaDataset & "\Connection.xml"
            If System.IO.File.Exists(strTemplatePath) = False Then
                ' If the template copy fails, Load returns before filling the combo and
                ' blnStartReact stays False, so choosing items will not fill the text boxes.
                If objTempAction.MakeCopyFromTemplate_Connection(strTemplatePath) = False Then
                    Return
                End If
            End If

            PopulateComboBox()
            blnStartReact = True

            ' Applied after blnStartReact is set, so the change handler runs and fills the text
            ' boxes from the preselected entry.
            If PreSelectedIndex > -1 Then
                cboQuickLink_Oracle.SelectedIndex = PreSelectedIndex
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click

        Try

            ' Signals FormClosing to test the input and save it, rather than treating the close as
            ' a cancel.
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

        Try


            Me.cboQuickLink_Oracle.Items.Clear()


            Dim i As Integer


            ' ArrayList items are Object, so ConnectionTypeIndex is resolved by late binding. The
            ' combo receives the connection objects themselves, which is what SelectedItem later
            ' reads from.
            For i = 0 To Me.FinalSqlCollection.Count - 1
                If Me.FinalSqlCollection.Item(i).ConnectionTypeIndex = 3 Then
                    Me.cboQuickLink_Oracle.Items.Add(Me.FinalSqlCollection.Item(i))
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lbl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        CleanAllTextBoxForSQLServer()
    End Sub

    Private Sub CleanAllTextBoxForSQLServer()

        Me.txtInputOracle1.Text = ""
        Me.txtInputOracle2.Text = ""
        Me.txtInputOracle3.Text = ""
        Me.txtInputOracle4.Text = ""
        Me.txtInputOracle5.Text = ""

    End Sub

    Private Sub btnSaveQuickLinkAs_Oracle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveQuickLinkAs_Oracle.Click

        Try

            ' Unlike the Run path, this saves without testing the connection. A non-numeric or
            ' empty port makes CInt throw, which the Catch reports, and nothing is saved.
            If Len(cboQuickLink_Oracle.Text) = 0 Then
                MessageBox.Show("Please enter a valid Quick Link name.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim objSql As New clsConnectionSQL

            objSql.ConnectionName = cboQuickLink_Oracle.Text
            objSql.ConnectionTypeIndex = meDatabaseType.OracleDB
            objSql.ConnectionDescription = "User defined Oracle Database connection"

            objSql.ServerName = Me.txtInputOracle1.Text
            objSql.PortNumber = CInt(Me.txtInputOracle2.Text)
            objSql.DatabaseName = Me.txtInputOracle3.Text
            objSql.UserName = Me.txtInputOracle4.Text
            objSql.Password = Me.txtInputOracle5.Text

            InsertNewConnectionAndSave(objSql)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Looks for an existing type-3 entry with the same name, ignoring case ("Prod" matches
    ''' "PROD"). If none is found, the connection is appended to both the collection and the combo;
    ''' if one is found, that entry is updated in place. The whole collection is then written to
    ''' strTemplatePath.
    ''' </summary>
    Private Sub InsertNewConnectionAndSave(ByVal objGivenSqlConnection As clsConnectionSQL)

        Try

            Dim blnReadyToAdd As Boolean = True
            Dim iTargetConnIndex As Integer = 0

            Dim j As Integer = 0
            Dim blnDefaultSetting As Boolean

            If Me.FinalSqlCollection.Count > 0 Then
                For iTargetConnIndex = 0 To Me.FinalSqlCollection.Count - 1
                    ' Exit For means only the first matching entry is updated.
                    If objGivenSqlConnection.ConnectionName.ToLower = Me.FinalSqlCollection.Item(iTargetConnIndex).ConnectionName.ToLower AndAlso Me.FinalSqlCollection.Item(iTargetConnIndex).ConnectionTypeIndex = 3 Then
                        j = iTargetConnIndex
                        blnReadyToAdd = False
                        Exit For
                    End If
                Next
            End If

            If System.IO.File.Exists(strTemplatePath) = False Then
                ' When the file is missing and the template copy fails, this returns before the
                ' collection is touched, so memory and the file stay in step.
                If objTempAction.MakeCopyFromTemplate_Connection(strTemplatePath) = False Then Return
            End If

            If blnReadyToAdd Then
                Me.FinalSqlCollection.Add(objGivenSqlConnection)
                Me.cboQuickLink_Oracle.Items.Add(objGivenSqlConnection)
            Else
                ' CopyAllPropertiesFrom would overwrite UseAsCurrent, so the existing flag is
                ' saved first and restored afterwards.
                blnDefaultSetting = Me.FinalSqlCollection.Item(j).UseAsCurrent
                Me.FinalSqlCollection.Item(j).CopyAllPropertiesFrom(objGivenSqlConnection)
                Me.FinalSqlCollection.Item(j).UseAsCurrent = blnDefaultSetting
            End If

            objTempAction.SaveCurrentAsTemplate_Connection(FinalSqlCollection, False, strTemplatePath)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove_Oracle.Click

        Try

            ' The combo text is used, so a typed name that matches a stored link is removed just
            ' like a selected one.
            Dim strJustToBeRemoved As String = cboQuickLink_Oracle.Text
            Dim j As Integer = 0
            Dim iTargetConnIndex As Integer = 0
            Dim blnFound As Boolean = False
            If Me.FinalSqlCollection.Count > 0 Then
                For iTargetConnIndex = 0 To Me.FinalSqlCollection.Count - 1
                    If strJustToBeRemoved.ToLower = Me.FinalSqlCollection.Item(iTargetConnIndex).ConnectionName.ToLower AndAlso Me.FinalSqlCollection.Item(iTargetConnIndex).ConnectionTypeIndex = 3 Then
                        j = iTargetConnIndex
                        blnFound = True
                        Exit For
                    End If
                Next
            End If

            If Not blnFound Then
                ' A name with no stored match only clears the input boxes.
                CleanAllTextBoxForSQLServer()
                Return
            End If

            Dim blnDeleteResult As DialogResult = MessageBox.Show("Delete saved link " & strJustToBeRemoved & "?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If blnDeleteResult = DialogResult.Yes Then
                Me.FinalSqlCollection.RemoveAt(j)

                ' This is read before PopulateComboBox, so it is still the index from the list as
                ' it was before the removal.
                Dim intSaveCurrentSelected As Integer = cboQuickLink_Oracle.SelectedIndex

                ' The combo is rebuilt only if the file write reports success; otherwise the
                ' collection has already lost the entry but the combo still shows it.
                If objTempAction.SaveCurrentAsTemplate_Connection(FinalSqlCollection, False, strTemplatePath) Then
                    PopulateComboBox()
                    If intSaveCurrentSelected = -1 Then
                        CleanAllTextBoxForSQLServer()
                    Else
                        ' Moves the selection up one place, so removing combo item 2 selects item
                        ' 1. Removing item 0 gives -1, for which the change handler returns early
                        ' and the boxes keep their values.
                        cboQuickLink_Oracle.SelectedIndex = intSaveCurrentSelected - 1
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnOracle_ConnectionTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOracle_ConnectionTest.Click

        TestConnectionAndPreViewTable(False, True)

    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        TestConnectionAndPreViewTable(True, False)

    End Sub

    ''' <summary>
    ''' Checks the boxes in order and stops at the first empty one with a message, so on failure the
    ''' object may already hold some of the earlier fields. A non-numeric port throws in CInt, the
    ''' Catch reports it, and the function returns False.
    ''' </summary>
    Private Function ReadFromInput_Oracle(ByRef objGivenConnSQL As clsConnectionSQL) As Boolean

        Try

            If Len(txtInputOracle1.Text) = 0 Then
                MessageBox.Show("Please enter a valid Oracle server address or localhost as its server name.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            Else
                objGivenConnSQL.ServerName = txtInputOracle1.Text
            End If

            If Len(txtInputOracle2.Text) = 0 Then
                MessageBox.Show("Please enter a valid Oracle Port number.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            Else
                objGivenConnSQL.PortNumber = CInt(txtInputOracle2.Text)
            End If

            If Len(txtInputOracle3.Text) = 0 Then
                MessageBox.Show("Please enter a valid Oracle Database Name.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            Else
                objGivenConnSQL.DatabaseName = txtInputOracle3.Text
            End If


            If Len(txtInputOracle4.Text) = 0 Then
                MessageBox.Show("Please enter a valid Oracle Database User Name.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            Else
                objGivenConnSQL.UserName = txtInputOracle4.Text
            End If


            If Len(txtInputOracle5.Text) = 0 Then
                MessageBox.Show("Please enter a valid Password.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            Else
                objGivenConnSQL.Password = txtInputOracle5.Text
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Opens a fresh OLE DB connection from the entered values and lists user tables. The first
    ''' argument adds a modal table preview; the second only controls the success message, since
    ''' error boxes are always shown. Returns True only when at least one table was found.
    ''' </summary>
    Private Function TestConnectionAndPreViewTable(ByVal blnGivenPreViewTableAsWell As Boolean, ByVal bonShowErrorMsg As Boolean) As Boolean

        Try

            Dim objSqlConnection As New clsConnectionSQL
            objSqlConnection.ConnectionTypeIndex = meDatabaseType.OracleDB

            If Me.ReadFromInput_Oracle(objSqlConnection) = False Then Return False

            Dim connection As New System.Data.OleDb.OleDbConnection(objSqlConnection.ConnectionString)

            ' Open sits outside the inner Try, so a failed connect is reported by the outer Catch
            ' and returns False without reaching the Finally.
            connection.Open()
            Try
                ' The restriction array follows the OLE DB Tables rowset order (catalog, schema,
                ' table name, table type), so only entries of type "TABLE" are returned.
                Dim tablesOleDb As DataTable = connection.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

                If tablesOleDb Is Nothing Then
                    MessageBox.Show("Invalid Oracle Database Connection.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                ElseIf tablesOleDb.Rows.Count = 0 Then
                    MessageBox.Show("Empty Oracle Database.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                Else
                    If Not blnGivenPreViewTableAsWell Then
                        If bonShowErrorMsg Then
                            MessageBox.Show("Oracle Database Connection is valid.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Return True
                    End If

                    Dim objPreViewForm As New ValiTest.frmOpenSQLAndSelectTable
                    objPreViewForm.SQLConnection = objSqlConnection.ConnectionString
                    objPreViewForm.NeedPickTableWhenLeave = False
                    objPreViewForm.ConnectionTypeIndex = meDatabaseType.OracleDB

                    Dim objArrayListJustTable As New ArrayList

                    Dim strTemp As String = ""
                    Dim i As Integer

                    For i = 0 To tablesOleDb.Rows.Count - 1
                        ' Column 2 of the Tables schema rowset is TABLE_NAME.
                        strTemp = tablesOleDb.Rows(i).Item(2).ToString
                        ' Names starting with APEX$ or XDB$ in any case are left out, so "apex$x"
                        ' and "XDB$ACL" are skipped while "EMP" is kept. Mid returns the whole
                        ' string when it is shorter, so short names cause no error.
                        If Mid(strTemp, 1, 5).ToUpper <> "APEX$" Then
                            If Mid(strTemp, 1, 4).ToUpper = "XDB$" Then Continue For
                            objArrayListJustTable.Add(strTemp)
                        End If
                    Next

                    objPreViewForm.aFieldsNameReadFromInputFile = objArrayListJustTable
                    ' ShowDialog blocks until the preview closes, and only then is the form
                    ' disposed and True returned.
                    objPreViewForm.ShowDialog()
                    objPreViewForm.Dispose()

                    Return True

                End If

            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Finally
                ' Closes the connection on every path out of the inner Try, including the early
                ' returns above.
                If connection Is Nothing Then
                ElseIf connection.State = ConnectionState.Open Then
                    connection.Close()
                End If
            End Try

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    Private Sub cboQuickLink_Oracle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboQuickLink_Oracle.SelectedIndexChanged

        If blnStartReact = False Then Return

        Try

            If cboQuickLink_Oracle.SelectedIndex = -1 Then Return


            ' SelectedItem is an Object, so these properties are late-bound; PortNumber is
            ' converted implicitly to text.
            Me.txtInputOracle1.Text = cboQuickLink_Oracle.SelectedItem.ServerName
            Me.txtInputOracle2.Text = cboQuickLink_Oracle.SelectedItem.PortNumber
            Me.txtInputOracle3.Text = cboQuickLink_Oracle.SelectedItem.DatabaseName
            Me.txtInputOracle4.Text = cboQuickLink_Oracle.SelectedItem.UserName
            Me.txtInputOracle5.Text = cboQuickLink_Oracle.SelectedItem.Password

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

End Class
End Namespace
