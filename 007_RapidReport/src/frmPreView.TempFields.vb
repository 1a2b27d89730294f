' Adds temporary computed columns to a table in the current working database and removes them
' again, sharing the form's cnnCurrentDb connection and cmdCurrentDb command. The row-data path
' fills a text column from a supplied SQL expression, numbers the distinct grouped values through
' a scratch autonumber table, writes those numbers into an integer column and drops the text
' column. The surviving column's name is kept in g_strInstantFieldName(7), and the pivot column's
' name in g_strInstantFieldName(8), so later calls can drop them.
Option Compare Text
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Text
Imports System.Data.OleDb

Partial Public Class frmPreView
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True when the integer id column has been built, or False after showing an error box.
    ''' strGivenAllFieldsName is a comma-separated column list used in both GROUP BY and ORDER BY.
    ''' </summary>
    Private Function AddTempFieldForRowData(ByVal strGivenSQL As String, ByVal strGivenAllFieldsName As String, ByVal strGivenTableName As String) As Boolean

        Dim mstrTempFieldName_1 As String
        Dim mstrTempFieldName_2 As String
        Dim mstrSqlQuery As String

        mstrSqlQuery = "" : mstrTempFieldName_1 = "" : mstrTempFieldName_2 = ""
        Dim mintStep As Integer = -1
        Dim mstrTempTableName As String = ""

        Try
            'first delete

            'Create temp table
            'connect to current working database

            If Len(g_strInstantFieldName(7)) > 0 Then
                mstrSqlQuery = "ALTER TABLE [" & strGivenTableName & "] DROP COLUMN [" & g_strInstantFieldName(7) & "]; "
                RunQueryWithoutWarning(mstrSqlQuery, g_strCurrentWorkingDBPath)
            End If
            g_strInstantFieldName(7) = ""
            With cnnCurrentDb
            .Open()
            With cmdCurrentDb
                .Connection = cnnCurrentDb

                ' The name takes the file-time digits from the twelfth character onward. The loop
                ' below regenerates it until no table of that name exists.
                mstrTempTableName = "tblPreSortGroupByCount" & Mid(Now().ToFileTime(), 12)

                Do While TableExists(g_strCurrentWorkingDBPath, mstrTempTableName)
                    mstrTempTableName = "tblPreSortGroupByCount" & Mid(Now().ToFileTime(), 12)
                Loop

                ' Once this is 0 the Finally block tries to drop the scratch table. At -1 nothing
                ' was created, so no drop is attempted.
                mintStep = 0
                .CommandText = "CREATE TABLE " & mstrTempTableName & " ([AutoID] COUNTER PRIMARY KEY, [RowsValue] TEXT(255))" ' NOTE: the size can not be large than 255.
                .ExecuteNonQuery()

                mstrTempFieldName_1 = CreateASafeTempFieldName()
                ' Recorded before the column exists, so the opening drop of a later call can
                ' remove it.
                g_strInstantFieldName(7) = mstrTempFieldName_1

                mintStep = 1
                mstrSqlQuery = "ALTER TABLE [" & strGivenTableName & "] ADD COLUMN [" & mstrTempFieldName_1 & "] TEXT(255)"
                .CommandText = mstrSqlQuery
                .ExecuteNonQuery()
                System.Threading.Thread.Sleep(1000)

                mintStep = 2
                ' strGivenSQL is pasted in as the right side of SET, so it must be a valid
                ' expression over this table. Each row's result is stored as text of up to 255
                ' characters.
                mstrSqlQuery = "UPDATE [" & strGivenTableName & "] SET [" & strGivenTableName & "].[" & mstrTempFieldName_1 & "] = " & strGivenSQL
                .CommandText = mstrSqlQuery
                .ExecuteNonQuery()

                mintStep = 3
                ' Yields one row per distinct combination of the fields and the computed value, in
                ' field order. For example, if the groups sort as (A,"x") then (B,"y"), "x" gets
                ' AutoID 1 and "y" gets AutoID 2.
                mstrSqlQuery = "INSERT INTO " & mstrTempTableName & "(RowsValue)" & " SELECT " & strGivenTableName & "." & _
                                            mstrTempFieldName_1 & " FROM " & strGivenTableName & _
                                            " GROUP BY " & strGivenAllFieldsName & ", " & mstrTempFieldName_1 & _
                                            " ORDER BY " & strGivenAllFieldsName

                .CommandText = mstrSqlQuery
                .ExecuteNonQuery()


                mintStep = 4
                mstrTempFieldName_2 = CreateASafeTempFieldName()
                ' From here the global names the integer column, which is the one that outlives
                ' this call.
                g_strInstantFieldName(7) = mstrTempFieldName_2
                mstrSqlQuery = "ALTER TABLE [" & strGivenTableName & "] ADD COLUMN [" & mstrTempFieldName_2 & "] INTEGER"
                .CommandText = mstrSqlQuery
                .ExecuteNonQuery()

                'update id according to the temp table
                mintStep = 5
                ' Each source row receives the AutoID of the scratch row whose text equals its
                ' computed value. Rows whose computed value is Null match nothing and keep a Null
                ' id.
                mstrSqlQuery = "UPDATE [" & mstrTempTableName & "] INNER JOIN [" & strGivenTableName & _
                            "]  ON [" & mstrTempTableName & "].[RowsValue] = [" & strGivenTableName & "].[" & mstrTempFieldName_1 & "] " & _
                            " SET [" & strGivenTableName & "].[" & mstrTempFieldName_2 & "] = [AutoID]"
                .CommandText = mstrSqlQuery
                .ExecuteNonQuery()

                mintStep = 6
                ' The text column is no longer needed once its ids have been copied.
                .CommandText = "ALTER TABLE [" & strGivenTableName & "] DROP COLUMN [" & mstrTempFieldName_1 & "]; "
                .ExecuteNonQuery()


            End With ' With cmdCurrentDb
            End With ' With cnnCurrentDb

            AddTempFieldForRowData = True

        Catch excep As Exception
            MessageBox.Show("Could not add new field for temporary row data." & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' roll back command
            Try
                With cmdCurrentDb
                    ' Only the first temporary column is dropped here, and any failure of this
                    ' drop is ignored.
                    .CommandText = "ALTER TABLE [" & strGivenTableName & "] DROP COLUMN [" & mstrTempFieldName_1 & "]; "
                    .ExecuteNonQuery()
                End With ' With cmdCurrentDb
            Catch ex As Exception

            End Try


            Return False
        Finally
            Try
                ' Drop errors are swallowed, for example when the CREATE TABLE itself failed.
                If mintStep >= 0 Then
                    cmdCurrentDb.CommandText = "DROP TABLE " & mstrTempTableName
                    cmdCurrentDb.ExecuteNonQuery()
                End If
            Catch ex As Exception

            End Try
            With cnnCurrentDb
                ' Pairs with the Open above, so the connection is closed whether the method
                ' succeeded or failed.
                .Close()
            End With
            GC.Collect()
        End Try

    End Function


    ''' <summary>
    ''' Uses RunQueryWithoutWarning rather than the shared command, so no open connection is needed.
    ''' If the drop throws, False is returned and the stored name is kept.
    ''' </summary>
    Private Function CleanTempAddedColumnForOtherPivotData(ByVal strGivenTableName As String) As Boolean

        Dim mstrSqlQuery              As String

        Try
            mstrSqlQuery = "ALTER TABLE [" & strGivenTableName & "] DROP COLUMN [" & g_strInstantFieldName(8) & "]; "
            RunQueryWithoutWarning(mstrSqlQuery, g_strCurrentWorkingDBPath)
            g_strInstantFieldName(8) = ""
        Catch excep As Exception
            Return False
        End Try

        Return True

    End Function


    ''' <summary>
    ''' Returns True once the text column is filled. The column stays in the table until
    ''' CleanTempAddedColumnForOtherPivotData drops it.
    ''' </summary>
    Private Function AddTempFieldForOtherPivotData(ByVal strGivenSQL As String, ByVal strGivenTableName As String) As Boolean

        Dim mstrTempFieldDescribe    As String = ""
        Dim mintStep                 As Integer = -1

        Dim mstrSqlQuery              As String = ""

        Try

            mstrTempFieldDescribe = CreateASafeTempFieldName()
            ' Stored first, so the clean-up method can find the column by name.
            g_strInstantFieldName(8) = mstrTempFieldDescribe

            mintStep = 1

            mstrSqlQuery = "ALTER TABLE [" & strGivenTableName & "] ADD COLUMN [" & mstrTempFieldDescribe & "] TEXT(255)"

            With cnnCurrentDb
                .Open()
                With cmdCurrentDb
                    .Connection = cnnCurrentDb
                    .CommandText = mstrSqlQuery
                    .ExecuteNonQuery()
                    System.Threading.Thread.Sleep(1000)

                    mintStep = 2

                    ' The expression's result is written into every row as text of up to 255
                    ' characters.
                    mstrSqlQuery = "UPDATE [" & strGivenTableName & "] SET [" & strGivenTableName & "].[" & mstrTempFieldDescribe & "] = " & strGivenSQL

                    .CommandText = mstrSqlQuery
                    .ExecuteNonQuery()
                End With ' With cmdCurrentDb
            End With ' With cnnCurrentDb

            AddTempFieldForOtherPivotData = True

        Catch excep As Exception
            MessageBox.Show("Could not add new field for temporary other pivot data." & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' roll back command
            Try
                With cmdCurrentDb
                    ' After this rollback the global still holds the name, so a later clean-up
                    ' call may try to drop a column that is gone.
                    .CommandText = "ALTER TABLE [" & strGivenTableName & "] DROP COLUMN [" & mstrTempFieldDescribe & "]; "
                    .ExecuteNonQuery()
                End With ' With cmdCurrentDb
            Catch ex As Exception

            End Try

            Return False
        Finally
            With cnnCurrentDb
                ' Pairs with the Open above on every path.
                .Close()
            End With
        End Try

    End Function


End Class
