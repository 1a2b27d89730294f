Imports EltaTix 'exceptional case of allow namespace lead to shortcut for the importing of class, one reason is this is a very fundermental class that could be used any where outside this project. but the "Global" method like "modSystem.g_objPublic.EPI_PRODUCTNAME" should be used the most

Namespace EPIPHINY
'VB containes two type of inherited method. one is hide, one is override, the salient feature of override is as long as original base class instance as long as it calls overriden method then the sub class version of that method will always be called. however, in the case of hide the subclass instance method will only be called when you explicitly call it from the sub class instance. call it from metaclass instance will cause the metaclass override method being called


Public Class frmSQLServer

    Private m_blnUserCancel As Boolean = True
    Private m_objFinalSQL As New clsConnectionSQL
    Private m_aSqlConnectionArrayList As New System.Collections.ArrayList
    ''' <summary>
    ''' -1 means no preselection.
    ''' </summary>
    Private intPreSelectedIndex As Integer = -1

    'Below are the templateAction related code used to retrieved and save data from metaDataset
    'Get text out of the template.xml
    Private strTemplatePath As String
    Private objTempAction As New clsTemplateActions

    'Solves a problem: when we direct type in a letter in saved quick link field(comboBox) if matchs the saved quik link, the selectionIndexChanged event would fire, when such a letter triggers the event not pleasedly: 1, it will empty all other fields besides the quick link name, which is not good, a letter cannot overwrite what is already there, "clear the field" is not same as "get string replace the field". 2 it may do other crap, one I observed is the rewrite string to the template file, logically not nessessary(unnecessary)
    'To cope with the class, instead of using cbo.IsHancleCreate function, which will make fields other than comboBox not display, I chose to explicitly indicate which page the system should be reactive to events
    Private blnStartReact As Boolean 'which is on when page is loaded, off, when page unloaded

    Public Property UserCancel() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserCancel = Value
        End Set
    End Property

    Public Property SelectedSQLConnection() As clsConnectionSQL
        Get
            Return m_objFinalSQL
        End Get
        Set(ByVal Value As clsConnectionSQL)
            m_objFinalSQL = Value
        End Set
    End Property


    Public Property FinalSqlCollection() As System.Collections.ArrayList
        Get
            Return m_aSqlConnectionArrayList
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            m_aSqlConnectionArrayList = Value
        End Set
    End Property

    'Preselected index was to enable preselect during load, this is to convenient user in situation like quicklinks. user will just add to the recent collections can direct push to a previously added connected. as oppose to simply put these connections in the front of the collection, which is also benificial but of little more limited as it does not change the attribute of the connection object(like userasAsCurrent property), all it does is change the ordered sequence in the saved quicklink collection
    Public Property PreSelectedIndex() As Integer
        Get
            Return intPreSelectedIndex
        End Get
        Set(ByVal Value As Integer)
            intPreSelectedIndex = Value
        End Set
    End Property
    Private Sub frmSQLServer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If cboQuickLink_SQL.SelectedIndex = -1 Then
                If UserCancel Then
                    Exit Sub
                End If

            End If
            If Not PreSelectedIndex = -1 Then
                If UserCancel Then
                    Exit Sub
                End If
            End If
            ' Only an OK close runs the test here, without a success message. A failed test sets
            ' e.Cancel, so the dialog stays open with its values. Closing from the title bar does
            ' not set UserCancel; it starts True and a failed test sets it again, so that close is
            ' handled like Cancel.
            If Not UserCancel Then
                If TestConnectionAndPreViewTable(False, False) = False Then
                    UserCancel = True
                    e.Cancel = True
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            ' InitializeAll runs before the fields are refilled from the text boxes. Under Windows
            ' authentication UserName and Password are not copied from the boxes.
            SelectedSQLConnection.InitializeAll()
            SelectedSQLConnection.SystemFlag = True
            SelectedSQLConnection.ConnectionTypeIndex = meDatabaseType.SqlServerDB
            SelectedSQLConnection.NetWorkName = txtInput1.Text
            SelectedSQLConnection.ServerName = txtInput2.Text
            SelectedSQLConnection.DatabaseName = txtInput3.Text

            ' With an empty quick link name a default is built. For example, database Sales gives
            ' "SQL_Sales_" followed by the FormatNowAsYYYYMMDD string.
            If Len(cboQuickLink_SQL.Text) = 0 Then
                Dim strDate As String = FormatNowAsYYYYMMDD()
                SelectedSQLConnection.ConnectionName = "SQL_" & SelectedSQLConnection.DatabaseName & "_" & strDate
            Else
                SelectedSQLConnection.ConnectionName = cboQuickLink_SQL.Text
            End If


            If cboAuthentication.SelectedIndex = 0 Then
                SelectedSQLConnection.WindowsAuthentication = True
            Else
                SelectedSQLConnection.WindowsAuthentication = False
                SelectedSQLConnection.UserName = txtInput4.Text
                SelectedSQLConnection.Password = txtInput5.Text
            End If


            ' Saving on close also stores the returned connection as a quick link. If an SQL link
            ' with the same name exists, ignoring case, its properties are overwritten.
            Me.InsertNewConnectionAndSave(SelectedSQLConnection)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub frmSQLServer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' While this is off, setting cboAuthentication below does not run its handler.
            ' txtInput4 and txtInput5 stay disabled as the designer left them, which matches index
            ' 0, Windows.
            blnStartReact = False
            strTemplatePath = modSystem.MyProject.DirectoryOfMetaDataset & "\Connection.xml"
            If System.IO.File.Exists(strTemplatePath) = False Then
                If objTempAction.MakeCopyFromTemplate_Connection(strTemplatePath) = False Then

                    ' If the template copy fails, the combo stays empty and blnStartReact stays
                    ' off, so quick link and authentication changes are ignored while the dialog
                    ' is open.
                    Exit Sub
                End If
            End If

            cboAuthentication.SelectedIndex = 0

            Me.PopulateComboBox()
            Me.blnStartReact = True


            ' This runs after blnStartReact is on so that the SelectedIndexChanged handler fills
            ' the text boxes. The index counts combo items, which hold only ConnectionTypeIndex 1
            ' entries, so it is not an index into FinalSqlCollection. An index out of range
            ' throws, and the Catch shows it.
            If PreSelectedIndex > -1 Then
                cboQuickLink_SQL.SelectedIndex = PreSelectedIndex
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        Try
            ' This is cleared before Close so FormClosing validates and saves the connection.
            UserCancel = False
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' This is set before Close so FormClosing skips validation and saving.
        UserCancel = True
        Me.Close()
    End Sub

    Private Sub PopulateComboBox()

        Try

            Me.cboQuickLink_SQL.Items.Clear()
            ' Only SQL entries (type 1) go into the combo, so combo positions differ from
            ' collection positions whenever other types are present.
            For i As Integer = 0 To Me.FinalSqlCollection.Count - 1
                If Me.FinalSqlCollection.Item(i).ConnectionTypeIndex = 1 Then
                    cboQuickLink_SQL.Items.Add(Me.FinalSqlCollection.Item(i))
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub lbl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl1.DoubleClick
        CleanAllTextBoxForSQLServer()
    End Sub

    Private Sub CleanAllTextBoxForSQLServer()
        txtInput1.Text = ""
        txtInput2.Text = ""
        txtInput3.Text = ""
        txtInput4.Text = ""
        txtInput5.Text = ""
    End Sub

    Private Sub btnSaveQuickLinkAs_SQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveQuickLinkAs_SQL.Click
        Try
            If Len(cboQuickLink_SQL.Text) = 0 Then
                MessageBox.Show("Please enter a valid Quick Link name.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If


            Dim objSqlConnection As New clsConnectionSQL
            objSqlConnection.ConnectionName = cboQuickLink_SQL.Text
            objSqlConnection.ConnectionTypeIndex = meDatabaseType.SqlServerDB
            objSqlConnection.ConnectionDescription = "User defined SQL Server connection"

            objSqlConnection.NetWorkName = txtInput1.Text
            objSqlConnection.ServerName = txtInput2.Text
            objSqlConnection.DatabaseName = txtInput3.Text

            If cboAuthentication.SelectedIndex = 0 Then
                objSqlConnection.WindowsAuthentication = True
            Else
                objSqlConnection.WindowsAuthentication = False
                objSqlConnection.UserName = txtInput4.Text
                objSqlConnection.Password = txtInput5.Text
            End If

            Me.InsertNewConnectionAndSave(objSqlConnection)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub InsertNewConnectionAndSave(ByVal objGivenSqlConnection As clsConnectionSQL)
        Try

            Dim blnAdd As Boolean = True
            Dim H As Integer = 0
            Dim X As Integer = 0

            If Me.FinalSqlCollection.Count > 0 Then
                For H = 0 To Me.FinalSqlCollection.Count - 1
                    ' Names match case-insensitively, and only among SQL entries (type 1). An
                    ' entry of another type with the same name does not count as a match, so a new
                    ' entry is added.
                    If objGivenSqlConnection.ConnectionName.ToLower = Me.FinalSqlCollection.Item(H).ConnectionName.tolower Then
                        If Me.FinalSqlCollection.Item(H).ConnectionTypeIndex = 1 Then
                            X = H
                            blnAdd = False
                            Exit For
                        End If
                    End If
                Next
            End If

            ' The file is checked again in case it was removed after load. If the copy fails, the
            ' method exits before the collection or combo is changed.
            If System.IO.File.Exists(strTemplatePath) = False Then
                If objTempAction.MakeCopyFromTemplate_Connection(strTemplatePath) = False Then

                    Exit Sub
                End If
            End If


            If blnAdd Then
                Me.FinalSqlCollection.Add(objGivenSqlConnection)
                ' The combo holds the same object reference as the collection, so a later
                ' CopyAllPropertiesFrom on that entry changes the combo item too.
                Me.cboQuickLink_SQL.Items.Add(objGivenSqlConnection)
            Else
                ' The existing entry keeps its own UseAsCurrent flag, because
                ' CopyAllPropertiesFrom would replace it with the given object's value.
                Dim blnOriginalIsDefault As Boolean = Me.FinalSqlCollection.Item(X).UseAsCurrent
                Me.FinalSqlCollection.Item(X).CopyAllPropertiesFrom(objGivenSqlConnection)
                Me.FinalSqlCollection.Item(X).UseAsCurrent = blnOriginalIsDefault
            End If

            ' The whole collection is written, including entries that are not SQL connections.
            objTempAction.SaveCurrentAsTemplate_Connection(Me.FinalSqlCollection, False, strTemplatePath)


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            Dim blnQuickLinkExists As Boolean
            Dim H As Integer = 0
            Dim X As Integer = 0
            Dim strConnectionName As String

            strConnectionName = cboQuickLink_SQL.Text
            blnQuickLinkExists = False

            If Me.FinalSqlCollection.Count > 0 Then
                For H = 0 To Me.FinalSqlCollection.Count - 1
                    If strConnectionName.ToLower = Me.FinalSqlCollection.Item(H).ConnectionName.tolower Then
                        If Me.FinalSqlCollection.Item(H).ConnectionTypeIndex = 1 Then
                            X = H
                            blnQuickLinkExists = True
                            Exit For
                        End If
                    End If
                Next
            End If

            If blnQuickLinkExists = False Then

                ' A name with no saved SQL link only clears the text boxes. No prompt is shown and
                ' nothing is saved.
                CleanAllTextBoxForSQLServer()
                Exit Sub
            End If

            Dim objResult As System.Windows.Forms.DialogResult
            objResult = MessageBox.Show("Delete saved link " + strConnectionName + "?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If objResult = Windows.Forms.DialogResult.Yes Then

                Me.FinalSqlCollection.RemoveAt(X)
                ' The index is read before PopulateComboBox, because Items.Clear drops the
                ' selection. Afterwards the item before the removed one is selected. Removing item
                ' 0 gives -1, which means no selection.
                Dim objCurrentIndex As Integer = Me.cboQuickLink_SQL.SelectedIndex
                If objTempAction.SaveCurrentAsTemplate_Connection(Me.FinalSqlCollection, False, strTemplatePath) Then
                    Call PopulateComboBox()

                    If objCurrentIndex = -1 Then
                        CleanAllTextBoxForSQLServer()
                    Else
                        Me.cboQuickLink_SQL.SelectedIndex = objCurrentIndex - 1
                    End If

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnSQL_ConnectionTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSQL_ConnectionTest.Click
        Me.TestConnectionAndPreViewTable(False, True)
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Me.TestConnectionAndPreViewTable(True, False)
    End Sub


    Private Function ReadFromInput_SQL(ByRef objGivenConnSQL As clsConnectionSQL) As Boolean

        Try

            ' A blank network path is accepted when a server name is given. When both are blank
            ' this message comes first.
            If Len(txtInput1.Text) = 0 Then
                If Len(txtInput2.Text) = 0 Then

                    MessageBox.Show("Please enter valid SQL Server Network path or localhost as its server name.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False

                End If
            End If
            objGivenConnSQL.NetWorkName = txtInput1.Text


            If Len(txtInput2.Text) = 0 Then

                MessageBox.Show("Please enter valid SQL Server Name.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False

            End If
            objGivenConnSQL.ServerName = txtInput2.Text

            If Len(txtInput3.Text) = 0 Then

                MessageBox.Show("Please enter valid SQL Server Database Name.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            objGivenConnSQL.DatabaseName = txtInput3.Text


            ' Credentials are required only for index 1, SQL Server authentication. They are still
            ' copied below in either mode.
            If cboAuthentication.SelectedIndex = 1 Then
                If Len(txtInput4.Text) = 0 Then

                    MessageBox.Show("Please enter a valid SQL Server Database User Name.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
            End If

            objGivenConnSQL.UserName = txtInput4.Text

            If cboAuthentication.SelectedIndex = 1 Then
                If Len(txtInput5.Text) = 0 Then

                    MessageBox.Show("Please enter a valid Password.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
            End If

            objGivenConnSQL.Password = txtInput5.Text

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Function TestConnectionAndPreViewTable(ByVal blnGivenPreViewTableAsWell As Boolean, ByVal bonShowErrorMsg As Boolean) As Boolean

        Try
            Dim objTempSqlConnection As New clsConnectionSQL
            objTempSqlConnection.ConnectionTypeIndex = meDatabaseType.SqlServerDB

            If Me.ReadFromInput_SQL(objTempSqlConnection) = False Then
                Return False
            End If


            Dim cnOLEDBTemp As New System.Data.OleDb.OleDbConnection(objTempSqlConnection.ConnectionString)
            ' An Open failure goes to the outer Catch, which shows the error even when
            ' bonShowErrorMsg is False. That flag only controls the success message.
            cnOLEDBTemp.Open()

            Try

                Dim mySchemaTable As System.Data.DataTable

                ' OLE DB restriction order is catalog, schema, table name, table type. "TABLE"
                ' leaves out views and system tables.
                mySchemaTable = cnOLEDBTemp.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, _
             New Object() {Nothing, Nothing, Nothing, "TABLE"})


                If mySchemaTable Is Nothing Then
                    MessageBox.Show("Invalid SQL Server Connection.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If

                ' A database with no user tables counts as a failure, so OK cannot close on it.
                If mySchemaTable.Rows.Count = 0 Then

                    MessageBox.Show("Empty SQL Server Database.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If

                ''Temporary solution
                If blnGivenPreViewTableAsWell = False Then
                    If bonShowErrorMsg Then
                        MessageBox.Show("SQL Server Connection is valid.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    Return True
                End If

                Dim frmOpenSQLAndSelectTableTemp As New ValiTest.frmOpenSQLAndSelectTable
                frmOpenSQLAndSelectTableTemp.SQLConnection = objTempSqlConnection.ConnectionString
                frmOpenSQLAndSelectTableTemp.NeedPickTableWhenLeave = False
                frmOpenSQLAndSelectTableTemp.ConnectionTypeIndex = meDatabaseType.SqlServerDB
                frmOpenSQLAndSelectTableTemp.ShowDialog()
                frmOpenSQLAndSelectTableTemp.Dispose()
                ' The preview dialog's result is not checked, so a preview that opened always
                ' returns True.
                Return True

            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Finally
                ' Finally closes the connection on every exit from the inner Try, including the
                ' early Returns.
                If cnOLEDBTemp Is Nothing Then
                ElseIf cnOLEDBTemp.State = ConnectionState.Open Then
                    cnOLEDBTemp.Close()
                End If
            End Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub cboQuickLink_SQL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboQuickLink_SQL.SelectedIndexChanged

        If Me.blnStartReact = False Then Exit Sub
        Try
            If cboQuickLink_SQL.SelectedIndex = -1 Then
                Exit Sub
            End If

            ' All five boxes are overwritten, including the credentials of a
            ' Windows-authentication link.
            txtInput1.Text = cboQuickLink_SQL.SelectedItem.NetWorkName
            txtInput2.Text = cboQuickLink_SQL.SelectedItem.ServerName
            txtInput3.Text = cboQuickLink_SQL.SelectedItem.DatabaseName
            txtInput4.Text = cboQuickLink_SQL.SelectedItem.UserName
            txtInput5.Text = cboQuickLink_SQL.SelectedItem.Password

            ' Setting this index fires cboAuthentication_SelectedIndexChanged, which enables or
            ' disables the credential boxes.
            If cboQuickLink_SQL.SelectedItem.WindowsAuthentication Then
                cboAuthentication.SelectedIndex = 0
            Else
                cboAuthentication.SelectedIndex = 1
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cboAuthentication_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAuthentication.SelectedIndexChanged
        If Not Me.blnStartReact Then Exit Sub
        If cboAuthentication.SelectedIndex = -1 Then Exit Sub
        Try

            If cboAuthentication.SelectedIndex = 0 Then
                ' Disabling the boxes keeps their text, and ReadFromInput_SQL still copies it.
                txtInput4.Enabled = False
                txtInput5.Enabled = False
            Else
                txtInput4.Enabled = True
                txtInput5.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
End Namespace
