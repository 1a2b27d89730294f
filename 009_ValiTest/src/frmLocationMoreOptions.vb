' Lets the user pick an Access database, copies its tSampleCollection table into the working
' database, and then fills sampling columns of a caller-named table by matching FieldSampleID to
' SampleId. The caller sets CurrentWorkingOnDatabasePath and InputDataTableName before showing the
' form, and reads MemoToSave and UpdatedChanges after it closes. Load clears the memo. A
' successful import writes a memo entry, sets UpdatedChanges and closes the form, while OK just
' closes it. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Public Class frmLocationMoreOptions

    ''' <summary>
    ''' Text handed back to the caller that describes the import; it stays empty unless an import
    ''' succeeds after Load.
    ''' </summary>
    Private m_strMemoToSave As String
    ''' <summary>
    ''' This form sets the flag to True only after a successful import and never sets it to False,
    ''' so otherwise it keeps whatever value it already had.
    ''' </summary>
    Private m_blnUpdatedChanges As Boolean
    ''' <summary>
    ''' Path of the database that receives the copied rows and the updates; it is passed to
    ''' g_objDbConnString just before the connection opens.
    ''' </summary>
    Private m_strResultDatabasePath As String

    ''' <summary>
    ''' Inserted unquoted into every UPDATE statement, so it must be a table name that SQL can use
    ''' as written and that has the FieldSampleID, SampBegDepth, SampEndDepth, SampleLocation,
    ''' SampledBy and SampleDate columns.
    ''' </summary>
    Private m_strResultTableName As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property MemoToSave() As String
        Get
            Return m_strMemoToSave
        End Get
        Set(ByVal Value As String)
            m_strMemoToSave = Value
        End Set
    End Property

    Public Property UpdatedChanges() As Boolean
        Get
            Return m_blnUpdatedChanges
        End Get
        Set(ByVal Value As Boolean)
            m_blnUpdatedChanges = Value
        End Set
    End Property

    Public Property CurrentWorkingOnDatabasePath() As String
        Get
            Return m_strResultDatabasePath
        End Get
        Set(ByVal Value As String)
            m_strResultDatabasePath = Value
        End Set
    End Property

    Public Property InputDataTableName() As String
        Get
            Return m_strResultTableName
        End Get
        Set(ByVal Value As String)
            m_strResultTableName = Value
        End Set
    End Property

    ''' <summary>
    ''' Closes without importing, so MemoToSave remains the empty string set in Load.
    ''' </summary>
    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub frmLocationMoreOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            ' Clears the memo so that a close without an import hands back an empty string.
            Me.MemoToSave = ""

        Catch ex As Exception
            ' Err is filled from the caught exception, so its description and number describe that
            ' exception.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Import flow: choose a source file, confirm it exists, run the import, and close the form
    ''' only if the import reports success.
    ''' </summary>
    Private Sub btnGetDepthExternally_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnGetDepthExternally.Click
        Try

            Dim strDBPath As String
            Dim strReturnDescription As String

            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Find EPIPHINY Database"
                .Filter = "Access database (*.mdb;*.accdb)|*.mdb;*.accdb"
                .FilterIndex = 1
            End With

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Turns the chosen name into an absolute path, because this path is placed inside
                ' the SQL text and also appears in the memo.
                strDBPath = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
            Else
                Exit Sub
            End If

            If Not System.IO.File.Exists(strDBPath) Then
                MessageBox.Show("The file path is invalid.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            strReturnDescription = ""
            ' On failure the called function has already shown a message; the form stays open and
            ' the memo stays unchanged.
            If ReadDepthInfoFromSampleCollection(strDBPath, strReturnDescription) Then
                ' With C:\Data\src.mdb the memo becomes " - Setup Sample Begin/End Depth info
                ' based on: C:\Data\src.mdb", a line break, five spaces, " - Depth info was
                ' populated based on: C:\Data\src.mdb", and a closing line break.
                Me.MemoToSave = " - Setup Sample Begin/End Depth info based on: " & strDBPath _
                              & vbCrLf _
                              & "     " & strReturnDescription _
                              & vbCrLf
                Me.UpdatedChanges = True

                Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a fixed sequence of statements on the working database: empty tSampleCollection, refill
    ''' it from the chosen file, then run five UPDATEs. It returns True, and sets
    ''' strReturnDescription, only when every statement succeeds.
    ''' </summary>
    Private Function ReadDepthInfoFromSampleCollection(ByVal strGivenDBPath As String, ByRef strReturnDescription As String) As Boolean

        Dim newConnection As OleDb.OleDbConnection = Nothing
        Dim newCommand As OleDb.OleDbCommand = Nothing

        Try

            ' The path is later wrapped in square brackets as an external database reference, and
            ' a ']' would end that identifier early, so such paths are refused before any
            ' connection is opened.
            If InStr(strGivenDBPath, "]") > 0 Then
                MessageBox.Show("The file path is invalid.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            Dim strConn As String
            ' The connection opens the working database, not the chosen file; the chosen file is
            ' reached only through the bracketed path in the INSERT.
            g_objDbConnString.ConnectionFilePath = Me.CurrentWorkingOnDatabasePath
            strConn = g_objDbConnString.ConnectionString

            newConnection = New OleDb.OleDbConnection(strConn)
            newCommand = New OleDb.OleDbCommand()

            newConnection.Open()
            newCommand.Connection = newConnection

            Dim strRunDataCMD As String
            ' The wait cursor is restored on both the success path and the error path.
            Me.Cursor = Cursors.WaitCursor

            '-------- Update the table tSampleCollection by emptying data in it and then push values from source db to it
            strRunDataCMD = "DELETE tSampleCollection.* FROM tSampleCollection"
            ' Emptying the table first makes the import replace the rows instead of adding to
            ' them.
            newCommand.CommandText = strRunDataCMD
            newCommand.ExecuteNonQuery()

            ' Uses the Access syntax [path].[table] to read from another database file; SELECT *
            ' requires the source table to have the same column layout as the local
            ' tSampleCollection.
            strRunDataCMD = "INSERT INTO tSampleCollection " & _
                            " SELECT [tSampleCollection].* FROM [" + strGivenDBPath + "].[tSampleCollection]"
            newCommand.CommandText = strRunDataCMD
            newCommand.ExecuteNonQuery()


            '-------- Update the table by pull from tSampleCollection
            If chkOnlyEmpty.Checked Then
                strRunDataCMD = "UPDATE " & Me.InputDataTableName _
                                          & " LEFT JOIN tSampleCollection ON (" & Me.InputDataTableName & ".FieldSampleID = tSampleCollection.SampleId) " _
                                          & " SET " & Me.InputDataTableName & ".SampBegDepth = [tSampleCollection.LayerTop]" _
                                          & " WHERE ((" & Me.InputDataTableName & ".SampBegDepth) Is Null) "
            Else

                strRunDataCMD = "UPDATE " & Me.InputDataTableName _
                                          & " LEFT JOIN tSampleCollection ON (" & Me.InputDataTableName & ".FieldSampleID = tSampleCollection.SampleId) " _
                                          & " SET " & Me.InputDataTableName & ".SampBegDepth = [tSampleCollection.LayerTop]"
            End If
            newCommand.CommandText = strRunDataCMD
            newCommand.ExecuteNonQuery()

            ' The same pattern fills the end depth from LayerBottom.
            If chkOnlyEmpty.Checked Then
                strRunDataCMD = "UPDATE " & Me.InputDataTableName _
                                          & " LEFT JOIN tSampleCollection ON (" & Me.InputDataTableName & ".FieldSampleID = tSampleCollection.SampleId) " _
                                          & " SET " & Me.InputDataTableName & ".SampEndDepth = [tSampleCollection.LayerBottom]" _
                                          & " WHERE ((" & Me.InputDataTableName & ".SampEndDepth) Is Null) "
            Else

                strRunDataCMD = "UPDATE " & Me.InputDataTableName _
                                          & " LEFT JOIN tSampleCollection ON (" & Me.InputDataTableName & ".FieldSampleID = tSampleCollection.SampleId) " _
                                          & " SET " & Me.InputDataTableName & ".SampEndDepth = [tSampleCollection.LayerBottom]"
            End If
            newCommand.CommandText = strRunDataCMD
            newCommand.ExecuteNonQuery()

            ' Location and sampler are treated as empty when they hold either Null or '', while
            ' the depth and date updates test only for Null.
            If chkOnlyEmpty.Checked Then
                strRunDataCMD = "UPDATE " & Me.InputDataTableName _
                                          & " LEFT JOIN tSampleCollection ON (" & Me.InputDataTableName & ".FieldSampleID = tSampleCollection.SampleId) " _
                                          & " SET " & Me.InputDataTableName & ".SampleLocation = [tSampleCollection.SiteID]" _
                                          & " WHERE ((" & Me.InputDataTableName & ".SampleLocation) Is Null) OR ((" & Me.InputDataTableName & ".SampleLocation)='' )"
            Else

                strRunDataCMD = "UPDATE " & Me.InputDataTableName _
                                          & " LEFT JOIN tSampleCollection ON (" & Me.InputDataTableName & ".FieldSampleID = tSampleCollection.SampleId) " _
                                          & " SET " & Me.InputDataTableName & ".SampleLocation = [tSampleCollection.SiteID]"
            End If
            newCommand.CommandText = strRunDataCMD
            newCommand.ExecuteNonQuery()

            ' Fills SampledBy from Workby under the same empty-only rule as the location.
            If chkOnlyEmpty.Checked Then
                strRunDataCMD = "UPDATE " & Me.InputDataTableName _
                                          & " LEFT JOIN tSampleCollection ON (" & Me.InputDataTableName & ".FieldSampleID = tSampleCollection.SampleId) " _
                                          & " SET " & Me.InputDataTableName & ".SampledBy = [tSampleCollection.Workby]" _
                                          & " WHERE ((" & Me.InputDataTableName & ".SampledBy) Is Null) OR ((" & Me.InputDataTableName & ".SampledBy)='' )"
            Else

                strRunDataCMD = "UPDATE " & Me.InputDataTableName _
                                          & " LEFT JOIN tSampleCollection ON (" & Me.InputDataTableName & ".FieldSampleID = tSampleCollection.SampleId) " _
                                          & " SET " & Me.InputDataTableName & ".SampledBy = [tSampleCollection.Workby]"
            End If
            newCommand.CommandText = strRunDataCMD
            newCommand.ExecuteNonQuery()

            ' Date is bracketed in these statements because it is also an SQL function name.
            If chkOnlyEmpty.Checked Then
                strRunDataCMD = "UPDATE " & Me.InputDataTableName _
                                          & " LEFT JOIN tSampleCollection ON (" & Me.InputDataTableName & ".FieldSampleID = tSampleCollection.SampleId) " _
                                          & " SET " & Me.InputDataTableName & ".SampleDate = [tSampleCollection.Date]" _
                                          & " WHERE ((" & Me.InputDataTableName & ".SampleDate) Is Null) "
            Else

                strRunDataCMD = "UPDATE " & Me.InputDataTableName _
                                          & " LEFT JOIN tSampleCollection ON (" & Me.InputDataTableName & ".FieldSampleID = tSampleCollection.SampleId) " _
                                          & " SET " & Me.InputDataTableName & ".SampleDate = [tSampleCollection.Date]"
            End If
            newCommand.CommandText = strRunDataCMD
            newCommand.ExecuteNonQuery()

            Me.Cursor = Cursors.Default

            MessageBox.Show("Sampling info was populated based on " & vbCrLf & strGivenDBPath & vbCrLf & "successfully.", "Setup Depth Info", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' This description is returned to the caller, which puts it on the second line of the
            ' memo.
            strReturnDescription = " - Depth info was populated based on: " + strGivenDBPath

            Return True

        Catch ex As Exception

            Me.Cursor = Cursors.Default

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returning False keeps the dialog open so the user can choose another file.
            Return False

        Finally
            ' The Finally block also runs after the early Return at the ']' check, when neither
            ' object has been created yet, which is why both are tested for Nothing.
            If newCommand IsNot Nothing Then newCommand.Dispose()
            If newConnection IsNot Nothing Then newConnection.Dispose()

        End Try

    End Function



End Class
