' Collects the user's choices for appending a result table to a target database and returns them
' through properties that the caller reads after the dialog closes. The choices are the database
' type, how overlapping records are handled, whether extra fields are kept, and simple-append
' mode. For Access, the target file path lives in the shared g_strINIOriginals(5) and is chosen
' through a file dialog and then a table picker. For SQL Server, it builds an OLE DB connection
' that uses Windows authentication, checks that the database has tables, and lets the user pick
' one. Each successful pick writes the connection details into UserTargetDataset.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SqlDataAdapter
Imports System.Data.OleDb
Imports System.IO
Imports EltaTix

Public Class frmAskBeforeAdd
  Private m_blnSimpleAppend As Boolean
  Private m_blnHaveExtra As Boolean
  Private m_blnKeepExtra As Boolean
  Private m_blnCancel As Boolean
  Private m_DBType As String
  Private m_strTableName As String
  Private m_intAppendActionIndex As Integer
  Private m_strResultTableName As String = ""
  ''' <summary>
  ''' Field names chosen by the caller; the dup-checking form receives this same ArrayList instance,
  ''' not a copy.
  ''' </summary>
  Private aFiledNamesListFromDB As New ArrayList
  ''' <summary>
  ''' Both datasets are created up front so the properties return an object even when the caller
  ''' never assigns one.
  ''' </summary>
  Private m_objCurrentEpiDB1 As New clsEpiphinyDataset
  Private m_objCurrentEpiDB2 As New clsEpiphinyDataset

#Region "Public propertids"
  Public Property SimpleAppend() As Boolean
    Get
      Return m_blnSimpleAppend
    End Get
    Set(ByVal value As Boolean)
      m_blnSimpleAppend = value
    End Set
  End Property

  Public Property HaveExtraFields() As Boolean
    Get
      Return m_blnHaveExtra
    End Get
    Set(ByVal value As Boolean)
      m_blnHaveExtra = value
    End Set
  End Property

  Public Property KeepExtraFields() As Boolean
    Get
      Return m_blnKeepExtra
    End Get
    Set(ByVal value As Boolean)
      m_blnKeepExtra = value
    End Set
  End Property

  Public Property UserCanceled() As Boolean
    Get
      Return m_blnCancel
    End Get
    Set(ByVal value As Boolean)
      m_blnCancel = value
    End Set
  End Property

  Public Property DatabaseType() As String
    Get
      Return m_DBType
    End Get
    Set(ByVal value As String)
      m_DBType = value
    End Set
  End Property

  Public Property UserSelectedTableName_Target() As String
    Get
      Return m_strTableName
    End Get
    Set(ByVal value As String)
      m_strTableName = value
    End Set
  End Property

  ''' <summary>
  ''' Set by btnRun_Click: 0 when optAllRecords is checked, 1 for optReaplce, and 2 when neither is
  ''' checked.
  ''' </summary>
  Public Property OverlapRecordsActionIndex() As Integer
    Get
      Return m_intAppendActionIndex
    End Get
    Set(ByVal value As Integer)
      m_intAppendActionIndex = value
    End Set
  End Property

  Public Property InputDataTableName() As String
    Get
      Return m_strResultTableName
    End Get
    Set(ByVal value As String)
      m_strResultTableName = value
    End Set
  End Property

  Public Property UserSelectedFiledNamesListFromDB() As ArrayList
    Get
      Return aFiledNamesListFromDB
    End Get
    Set(ByVal value As ArrayList)
      aFiledNamesListFromDB = value
    End Set
  End Property

  Public Property UserSourceDataset() As clsEpiphinyDataset
    Get
      Return m_objCurrentEpiDB1
    End Get
    Set(ByVal value As clsEpiphinyDataset)
      m_objCurrentEpiDB1 = value
    End Set
  End Property

  Public Property UserTargetDataset() As clsEpiphinyDataset
    Get
      Return m_objCurrentEpiDB2
    End Get
    Set(ByVal value As clsEpiphinyDataset)
      m_objCurrentEpiDB2 = value
    End Set
  End Property
#End Region

  Private strTemplatePath As String
  Private aTemplateArrayList As New ArrayList
  ''' <summary>
  ''' The caller must set HaveExtraFields and KeepExtraFields before showing the form, because Load
  ''' reads them once to configure and seed the checkbox.
  ''' </summary>
  Private Sub frmAskBeforeAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      If HaveExtraFields = False Then
        chkKeepExtraFields.Visible = False
        chkKeepExtraFields.Enabled = False
      Else
        chkKeepExtraFields.Visible = True
        chkKeepExtraFields.Enabled = True
      End If
      chkKeepExtraFields.Checked = KeepExtraFields

      ' Every load resets the type to Access with both server tabs disabled; btnRun_Click later
      ' overwrites the type from the radio buttons.
      DatabaseType = "Access"
      tabMySQL.Enabled = False
      tabSQL.Enabled = False

      strTemplatePath = ""
      lblSummaryTableName.Text = UserSelectedTableName_Target
      ' g_strINIOriginals(5) is the Access target path that the preview and path-finder routines
      ' read and update.
      lblSummaryPath.Text = g_strINIOriginals(5)

    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
    Try
      ' Clearing the flag here lets the caller tell a confirmed close from btnCancel_Click, which
      ' sets it to True.
      UserCanceled = False
      ' If neither Access nor SQL Server is checked, the type falls through to "MySQL".
      If optAccess.Checked = True Then
        DatabaseType = "Access"

      ElseIf optSQLServer.Checked = True Then
        DatabaseType = "SQLServer"

      Else
        DatabaseType = "MySQL"

      End If

      If optAllRecords.Checked = True Then
        OverlapRecordsActionIndex = 0
      ElseIf optReaplce.Checked = True Then
        OverlapRecordsActionIndex = 1
      Else
        OverlapRecordsActionIndex = 2
      End If

      ' All result properties are copied from the controls only here, so closing the form any
      ' other way leaves them as they were last set.
      KeepExtraFields = chkKeepExtraFields.Checked

      SimpleAppend = optSimpleAppend.Checked
      Me.Close()

    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' Only the cancel flag changes; the other properties keep whatever values they had.
    UserCanceled = True
    Me.Close()
  End Sub

#Region "Choose DB server type radio buttons"
  Private Sub lbl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl1.DoubleClick
    ' Double-clicking the label selects SQL Server only while its tab is disabled, which means it
    ' is not already the active choice.
    If tabSQL.Enabled = True Then Exit Sub
    optSQLServer.Checked = True
  End Sub

  Private Sub lblMy1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMy1.DoubleClick
    If tabMySQL.Enabled = True Then Exit Sub
    optMySQL.Checked = True
  End Sub

  Private Sub optAccess_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAccess.CheckedChanged
    Try
      ' Selecting Access clears the five input boxes, disables both server tabs and shows the
      ' Access summary controls; unselecting hides them. Exceptions are swallowed.
      If optAccess.Checked = True Then
        CleanAllTextBoxForSQLServer()
        CleanAllTextBoxForMySQL()
        tabSQL.Enabled = False
        tabMySQL.Enabled = False

        lblSummaryTableName.Visible = True
        lblSummaryPath.Visible = True
        lnkPathFinder.Visible = True
        lnkSetTable.Visible = True
        GroupBox1.Visible = True

      Else
        lblSummaryTableName.Visible = False
        lblSummaryPath.Visible = False
        lnkPathFinder.Visible = False
        lnkSetTable.Visible = False
        GroupBox1.Visible = False

      End If
    Catch ex As Exception

    End Try

  End Sub

  Private Sub optSQLServer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSQLServer.CheckedChanged
    Try
      If optSQLServer.Checked = True Then
        CleanAllTextBoxForSQLServer()
        tabSQL.Enabled = True
        tabMySQL.Enabled = False

      End If
    Catch ex As Exception

    End Try

  End Sub

  Private Sub optMySQL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMySQL.CheckedChanged
    Try
      If optMySQL.Checked = True Then
        CleanAllTextBoxForMySQL()
        tabMySQL.Enabled = True
        tabSQL.Enabled = False

      End If
    Catch ex As Exception

    End Try

  End Sub

  ''' <summary>
  ''' This method and CleanAllTextBoxForMySQL clear the same five text boxes.
  ''' </summary>
  Private Sub CleanAllTextBoxForSQLServer()

    txtInput1.Text = ""
    txtInput2.Text = ""
    txtInput3.Text = ""
    txtInput4.Text = ""
    txtInput5.Text = ""
  End Sub

  Private Sub CleanAllTextBoxForMySQL()
    txtInput1.Text = ""
    txtInput2.Text = ""
    txtInput3.Text = ""
    txtInput4.Text = ""
    txtInput5.Text = ""
  End Sub
#End Region

#Region "Preview the table"
  Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

    Try
      ' Step2 runs after Step1 returns, whether or not a file was chosen in Step1.
      If optAccess.Checked = True Then
        PreViewAccessTableStep1()

        PreViewAccessTableStep2()



      ElseIf optMySQL.Checked = True Then
        PrerViewMySQLTable()

      Else
        PreViewSQLServerTable()

      End If

    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub lnkPathFinder_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPathFinder.LinkClicked
    Try
      ' Blanking the path makes Step1 show the file dialog even when a valid file is already set.
      ' If the user cancels, the path stays empty, so the old path is restored and the table
      ' picker is skipped.
      Dim strOldPath As String = g_strINIOriginals(5)
      g_strINIOriginals(5) = ""
      PreViewAccessTableStep1()
      If Len(g_strINIOriginals(5)) = 0 Then
        g_strINIOriginals(5) = strOldPath
        Exit Sub
      End If
      PreViewAccessTableStep2()

    Catch ex As Exception

    End Try
  End Sub

  Private Sub lnkSetTable_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSetTable.LinkClicked
    Try
      PreViewAccessTableStep2()

    Catch ex As Exception

    End Try
  End Sub

  Private Sub PreViewAccessTableStep1()

    Try

      ' The file dialog appears only when no path is stored or the stored file no longer exists;
      ' otherwise the stored path is reused as is.
      If Len(g_strINIOriginals(5)) = 0 Or File.Exists(g_strINIOriginals(5)) = False Then
        With OpenFileDialog1
          .InitialDirectory = g_objAiFolder.SelectFolder
          .Title = "Append the result to"
          .Filter = "Access database (*.mdb;*.accdb)|*.mdb;*.accdb"
          .FilterIndex = 1
          .FileName = ""

        End With
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
          g_strINIOriginals(5) = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
          Call ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

        Else
          ' On cancel, the method exits before the target dataset or the summary labels are
          ' touched.
          Exit Sub
        End If

      End If

      ' Index 0 marks the target as Access; PreViewSQLServerTable sets 1 for SQL Server.
      UserTargetDataset.ConnectionTypeIndex = 0

      UserTargetDataset.EpiAccessDatabase.ConnectionFilePath = g_strINIOriginals(5)

      lblSummaryTableName.Text = UserSelectedTableName_Target
      lblSummaryPath.Text = g_strINIOriginals(5)

    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub PreViewAccessTableStep2()
   
    Try
      ' The table picker opens read-only on the stored path with the current target table
      ' preselected. An Exit Sub inside Using still disposes the picker.
      Using NewTargetDatabase As New frmOpenDBSelectTable
      NewTargetDatabase.extDatabasePath = g_strINIOriginals(5)
      NewTargetDatabase.SelectedTableName = UserSelectedTableName_Target
      NewTargetDatabase.OpenAsViewOnly = True
      NewTargetDatabase.ShowDialog()

      ' The target table changes only if the picker was not canceled and returned a non-empty
      ' name.
      If NewTargetDatabase.UserCanceled = True Then Exit Sub
      If Len(NewTargetDatabase.SelectedTableName) = 0 Then Exit Sub

      UserSelectedTableName_Target = NewTargetDatabase.SelectedTableName
      End Using

    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub PreViewSQLServerTable()

    ' The network message appears only when both the network and server name boxes are empty; a
    ' missing server name alone is caught by the next check.
    If Len(txtInput1.Text) = 0 And Len(txtInput2.Text) = 0 Then
      MessageBox.Show("Please enter valid SQL Server Network path or localhost as its server name.", "ERROR", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
      Exit Sub
    End If

    Dim ConnectionString As String
    Dim SQLServerNetwork As String = txtInput1.Text
    If Len(txtInput2.Text) = 0 Then
      MessageBox.Show("Please enter valid SQL Server Name.", "ERROR", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
      Exit Sub
    End If
    Dim ServerName As String = txtInput2.Text
    If Len(txtInput3.Text) = 0 Then
      MessageBox.Show("Please enter valid SQL Server Database Name.", "ERROR", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
      Exit Sub
    End If
    Dim DatabaseName As String = txtInput3.Text
    ' With SSPI the current Windows credentials are used, so no user name or password is included.
    ' For example, server "localhost" and database "Sales" give "Provider=SQLOLEDB;Data
    ' Source=localhost;Initial Catalog=Sales;Integrated Security=SSPI;".
    ConnectionString = "Provider=SQLOLEDB;Data Source=" & ServerName & ";Initial Catalog=" & DatabaseName & ";Integrated Security=SSPI;"
    Dim SQLConnection As New OleDbConnection(ConnectionString)
    Dim DBTableInfo As DataTable

    Try
      SQLConnection.Open()
      ' The restriction array is {catalog, schema, table name, table type}; "TABLE" limits the
      ' result to user tables, which excludes views and system tables.
      DBTableInfo = SQLConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

      ' When no tables are found, the method exits silently and leaves the target unchanged.
      If DBTableInfo Is Nothing Then
        Exit Sub

      ElseIf DBTableInfo.Rows.Count = 0 Then
        Exit Sub

      Else
        ' The picker receives the connection string rather than the open connection, so it opens
        ' its own connection.
        Using NewTargetDatabase As New frmOpenSQLAndSelectTable
        NewTargetDatabase.SQLConnection = ConnectionString
        NewTargetDatabase.ShowDialog()
        If Len(NewTargetDatabase.SelectedTableName) = 0 Then
          Exit Sub
        End If
        UserSelectedTableName_Target = NewTargetDatabase.SelectedTableName
        ' The target dataset switches to SQL Server only after a table has been chosen, so backing
        ' out of the picker keeps the previous target.
        UserTargetDataset.ConnectionTypeIndex = 1
        UserTargetDataset.EpiSqlDatabase.ConnectionTypeIndex = 1
        UserTargetDataset.EpiSqlDatabase.ServerName = ServerName
        UserTargetDataset.EpiSqlDatabase.DatabaseName = DatabaseName
        End Using


      End If


    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

    Finally
      ' The Finally block closes the connection on every path, including the early exits and a
      ' failed Open.
      If SQLConnection Is Nothing Then
      ElseIf SQLConnection.State = ConnectionState.Open Then
        SQLConnection.Close()

      End If
    End Try

  End Sub

  Private Sub PrerViewMySQLTable()

    Try


    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Try
  End Sub
#End Region

  Private Sub btnSaveQuickLinkAs_SQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveQuickLinkAs_SQL.Click
    Try

    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)


    End Try
  End Sub

  Private Sub btnSQL_ConnectionTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSQL_ConnectionTest.Click
    Try
      ' Applies the same server and database checks as the preview, then only reports the result
      ' in a message box; no property or dataset is changed.
      If Len(txtInput2.Text) = 0 Then
        MessageBox.Show("Please enter valid SQL Server Name.", "ERROR", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
        Exit Sub
      End If

      Dim strServerName As String = txtInput2.Text

      If Len(txtInput3.Text) = 0 Then
        MessageBox.Show("Please enter valid SQL Server Database Name.", "ERROR", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
        Exit Sub
      End If

      Dim strDatabaseName As String = txtInput3.Text

      Dim ConnectionString As String = "Provider=SQLOLEDB;Data Source=" & strServerName & ";Initial Catalog=" & strDatabaseName & ";Integrated Security=SSPI;"
      Dim SQLConnection As New OleDbConnection(ConnectionString)
      Dim DBTableInfo As DataTable
      Try
        SQLConnection.Open()
        DBTableInfo = SQLConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

        If DBTableInfo Is Nothing Then
          MessageBox.Show("Invalid SQL Server Connection.", "ERROR", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
          Exit Sub
        ElseIf DBTableInfo.Rows.Count = 0 Then
          MessageBox.Show("Empty SQL Server Database.", "ERROR", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
          Exit Sub
        Else
          MessageBox.Show("SQL Server Connection is valid.", EPI_ProductName_VT, MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        End If

      Finally
        ' The inner Finally also runs on the Exit Sub branches, so the connection is closed before
        ' any of them leaves the method.
        If SQLConnection.State = ConnectionState.Open Then
          SQLConnection.Close()
        End If
      End Try

    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Try
  End Sub

  Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDupCheck.LinkClicked
    Try
      ' The Access path step runs only when the target dataset's string form is empty.
      If Len(UserTargetDataset.ToString) = 0 Then
        Call PreViewAccessTableStep1()
      End If
      ' The dup-checking form receives references to this form's field list and datasets, so any
      ' changes it makes to those objects remain visible here.
      Dim objOverlap As New frmExtraDupchecking
      With objOverlap
        .UserSelectedFiledNamesListFromDB = aFiledNamesListFromDB
        .InputDataTableName = Me.InputDataTableName
        .UserSourceDataset = Me.UserSourceDataset

        .UserSelectedTableName_Target = Me.UserSelectedTableName_Target
        .UserTargetDataset = Me.UserTargetDataset
      End With

      objOverlap.ShowDialog()
      ' The form is disposed once its modal dialog closes. Any exception in this handler is
      ' swallowed without a message.
      objOverlap.Dispose()

    Catch ex As Exception
      
    End Try
  End Sub

End Class
