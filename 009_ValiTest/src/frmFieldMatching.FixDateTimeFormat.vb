' Cleans one date or time column of a table in an OleDb data source and writes the cleaned values
' back. Each function reads the whole table into a DataSet table named ExcelBadData. It picks a
' rewrite rule from the field object's FieldName and FieldDataFormat, rewrites the column named by
' FieldValidValue row by row in memory, then sends only that column back through a hand-built
' UPDATE keyed on vtAutoID. The two functions differ only in where the database path comes from:
' the first uses InternalDatabasePath and the second takes it as an argument. Option Compare Text
' makes the string Select Case matches ignore case, so "date" and "DATE" choose the same branch.
Option Compare Text

#Region " Imports "

Imports System
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Office.Interop

#End Region

Partial Public Class frmFieldMatching
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the rewrite and update finish and False when any step after the fill
    ''' throws. Failures while opening the connection or filling the table reach the caller as
    ''' exceptions instead. FieldDescription supplies the base year or base date for the offset
    ''' rules. A FieldName and FieldDataFormat pair that matches no case leaves every row untouched
    ''' but still returns True.
    ''' </summary>
    Private Function FixDateTimeFormatError(ByVal objCurrentField As EltaTix.clsValidValueList, ByVal strGivenTableName As String) As Boolean
        Dim cpath As String = InternalDatabasePath
        ' The path is stored on the shared connection-string object before its ConnectionString is
        ' read a few lines below, so this order must be kept.
        modSystem_ValiTest.g_objDbConnString.ConnectionFilePath = cpath
        '--- Declaration of variable
        Dim dbConnection As OleDb.OleDbConnection
        Dim dbDataAdapter As OleDb.OleDbDataAdapter
        Dim dbCommandBuilder As OleDb.OleDbCommandBuilder
        Dim dbataDataset As DataSet
        Dim dbDataCommand As OleDb.OleDbCommand
        Dim dbdtTable As DataTable
        Dim dbProvider As String = g_objDbConnString.ConnectionString
        dbConnection = New OleDb.OleDbConnection(dbProvider)
        dbDataAdapter = New OleDb.OleDbDataAdapter()
        dbCommandBuilder = New OleDb.OleDbCommandBuilder()
        dbataDataset = New DataSet()
        dbDataCommand = New OleDb.OleDbCommand()
        Dim row As DataRow
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim Name As String
        Dim Param As String
        Dim varString As String
        Dim source_column As String
        Dim strSqlTable As String
        ' Closing brackets in the table name are doubled so the whole name stays inside one
        ' bracketed identifier; for example a]b becomes [a]]b].
        strSqlTable = "SELECT * FROM [" & Replace(strGivenTableName, "]", "]]") & "]"
        dbDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSqlTable, dbConnection)
        ' Open sits outside any Try, so a failure here reaches the caller with no connection to
        ' close.
        dbConnection.Open()
        Try
            dbDataAdapter.Fill(dbataDataset, "ExcelBadData")
        Catch
            ' A fill failure closes the connection and rethrows, unlike later failures, which
            ' return False.
            dbConnection.Close()
            Throw
        End Try
        ' The builder is tied to the adapter, but because UpdateCommand is set explicitly further
        ' down, that explicit command is the one Update runs.
        dbCommandBuilder = New OleDb.OleDbCommandBuilder(dbDataAdapter)
        Dim strField As String
        ' strField names the one column that every branch reads and writes; the other columns are
        ' loaded but never changed.
        strField = objCurrentField.FieldValidValue
        Dim strFieldDesc As String
        strFieldDesc = objCurrentField.FieldDescription
        Dim myParam As OleDb.OleDbParameter
        Try

            ' In every branch, rows whose column holds DBNull are skipped and stay null.
            Select Case objCurrentField.FieldName
                Case "Date"
                    Select Case objCurrentField.FieldDataFormat
                        Case "DateAction1"
                            For j = 0 To dbataDataset.Tables("ExcelBadData").Rows.Count - 1
                                row = dbataDataset.Tables("ExcelBadData").Rows(j)
                                If row(strField) IsNot DBNull.Value Then
                                    If Len(row(strField)) > 0 Then
                                        If IsNumeric(row(strField)) Then
                                            ' A number is a day of the year counted from the first
                                            ' day of the year given in FieldDescription. Value 1
                                            ' gives that first day, and value 32 gives
                                            ' AddDays(31), the first day of February. CInt rounds
                                            ' fractions, so 32.6 counts as 33. The result is
                                            ' stored as a culture-formatted short date string.
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = CDate("1/1/" & strFieldDesc).AddDays(CInt(row(strField)) - 1).ToShortDateString
                                        Else
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                        End If
                                    Else
                                        ' An empty value is written as empty again, so its content
                                        ' does not change.
                                        dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                    End If
                                End If
                            Next j
                        Case "DateAction2"
                            'take "Day of the year and then current date
                            For j = 0 To dbataDataset.Tables("ExcelBadData").Rows.Count - 1
                                row = dbataDataset.Tables("ExcelBadData").Rows(j)
                                If row(strField) IsNot DBNull.Value Then
                                    If Len(row(strField)) > 0 Then
                                        If IsNumeric(row(strField)) Then
                                            ' Here FieldDescription must parse as a full date, and
                                            ' a number n moves it by n-1 days: 1 keeps the base
                                            ' date and 10 gives nine days later. If the base does
                                            ' not parse, CDate throws on the first numeric row and
                                            ' the function returns False with nothing written.
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = CDate(strFieldDesc).AddDays(CInt(row(strField)) - 1).ToShortDateString
                                        Else
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                        End If
                                    Else
                                        dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                    End If
                                End If
                            Next j
                        Case "DateAction3"
                            For j = 0 To dbataDataset.Tables("ExcelBadData").Rows.Count - 1
                                row = dbataDataset.Tables("ExcelBadData").Rows(j)
                                If row(strField) IsNot DBNull.Value Then
                                    If Len(row(strField)) > 0 Then
                                        If IsNumeric(row(strField)) Then
                                            ' The offset is in minutes but only the short date is
                                            ' kept. With a base at midnight, 1441 moves 1440
                                            ' minutes and yields the next day, while any value
                                            ' from 1 to 1440 yields the base date itself.
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = CDate(strFieldDesc).AddMinutes(CInt(row(strField)) - 1).ToShortDateString
                                        Else
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                        End If
                                    Else
                                        dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                    End If
                                End If
                            Next j
                        Case "DateAction4"
                            'purge date field if not date
                            For j = 0 To dbataDataset.Tables("ExcelBadData").Rows.Count - 1
                                row = dbataDataset.Tables("ExcelBadData").Rows(j)
                                If row(strField) IsNot DBNull.Value Then
                                    ' Unlike the other date rules, numbers and empty text are not
                                    ' treated specially. Any non-null value that IsDate rejects,
                                    ' empty text included, becomes empty.
                                    If Not IsDate(row(strField)) Then
                                        dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                    End If
                                End If
                            Next j
                    End Select
                Case "Time"
                    Select Case objCurrentField.FieldDataFormat
                        ' Values that IsDate already accepts are left as they are. Other values
                        ' are rebuilt from their digits alone and kept only if the rebuilt text
                        ' passes IsDate.
                        Case "TimeAction1"
                            For j = 0 To dbataDataset.Tables("ExcelBadData").Rows.Count - 1
                                row = dbataDataset.Tables("ExcelBadData").Rows(j)
                                If row(strField) IsNot DBNull.Value Then
                                    If Not IsDate(row(strField)) Then
                                        If Len(row(strField)) = 0 Then
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                        Else
                                            Dim strTest As String
                                            strTest = row(strField).ToString
                                            ' Dots and colons are removed, then the loop keeps
                                            ' only characters that IsNumeric accepts one at a
                                            ' time. So 9h30 becomes 930, and text with no digits
                                            ' becomes empty.
                                            strTest = strTest.Replace(".", "")
                                            strTest = strTest.Replace(":", "")
                                            Dim varNewtimeString As String
                                            varNewtimeString = ""
                                            For k = 1 To Len(strTest)
                                                If IsNumeric(Mid(strTest, k, 1)) Then
                                                    varNewtimeString = varNewtimeString & Mid(strTest, k, 1)
                                                End If
                                            Next k
                                            ' Up to two digits are written unchanged, so 9 stays
                                            ' 9. Empty stays empty, and both still face the IsDate
                                            ' check below.
                                            If Len(varNewtimeString) <= 2 Then
                                                dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = varNewtimeString
                                            ElseIf Len(varNewtimeString) > 2 AndAlso Len(varNewtimeString) <= 4 Then
                                                ' Three or four digits split into hours and minutes
                                                ' counted from the right: 930 gives 9:30 and 1405
                                                ' gives 14:05.
                                                dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = Mid(varNewtimeString, 1, Len(varNewtimeString) - 2) & ":" & Mid(varNewtimeString, Len(varNewtimeString) - 1, 2)
                                            ElseIf Len(varNewtimeString) > 4 AndAlso Len(varNewtimeString) <= 6 Then
                                                ' Five or six digits add seconds: 123045 gives
                                                ' 12:30:45 and 93045 gives 9:30:45.
                                                dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = Mid(varNewtimeString, 1, Len(varNewtimeString) - 4) & ":" & Mid(varNewtimeString, Len(varNewtimeString) - 3, 2) & ":" & Mid(varNewtimeString, Len(varNewtimeString) - 1, 2)

                                            ElseIf Len(varNewtimeString) > 6 Then
                                                ' With more than six digits, the leading extra
                                                ' digits go before a space and the last six become
                                                ' h:mm:ss, so 7123045 gives 7 12:30:45.
                                                dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = Mid(varNewtimeString, 1, Len(varNewtimeString) - 6) & " " & Mid(varNewtimeString, Len(varNewtimeString) - 5, 2) & ":" & Mid(varNewtimeString, Len(varNewtimeString) - 3, 2) & ":" & Mid(varNewtimeString, Len(varNewtimeString) - 1, 2)
                                            End If
                                            ' row refers to the same DataRow as Rows(j), so this
                                            ' check sees the value just written and blanks it if
                                            ' IsDate rejects it.
                                            If Not IsDate(row(strField)) Then
                                                dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                            End If
                                        End If
                                    End If
                                End If
                            Next j
                        Case "TimeAction2"
                            For j = 0 To dbataDataset.Tables("ExcelBadData").Rows.Count - 1
                                row = dbataDataset.Tables("ExcelBadData").Rows(j)
                                If row(strField) IsNot DBNull.Value Then
                                    If Len(row(strField)) > 0 Then
                                        If IsNumeric(row(strField)) Then
                                            ' This uses the same n-1 offset as the date rules, but
                                            ' in minutes and written as a short time: 61 moves the
                                            ' base date from FieldDescription by 60 minutes, one
                                            ' hour later.
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = CDate(strFieldDesc).AddMinutes(CInt(row(strField)) - 1).ToShortTimeString
                                        Else
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                        End If
                                    Else
                                        dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                    End If
                                End If
                            Next j
                        Case "TimeAction3"
                            For j = 0 To dbataDataset.Tables("ExcelBadData").Rows.Count - 1
                                row = dbataDataset.Tables("ExcelBadData").Rows(j)
                                If row(strField) IsNot DBNull.Value Then
                                    ' Blanks any non-null value that IsDate rejects and leaves the
                                    ' others unchanged.
                                    If Not IsDate(row(strField)) Then
                                        dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                    End If
                                End If
                            Next j
                    End Select
            End Select
            ' i keeps its default of 0, so the placeholder becomes @N0 and the clause reads
            ' [column] = @N0.
            Param = "[" & Replace(strField, "]", "]]") & "] = @N" & i
            ' The UPDATE sets only the rewritten column and finds each row by vtAutoID, so the
            ' table needs that column. Brackets in both names are doubled, as in the SELECT.
            dbDataAdapter.UpdateCommand = New OleDb.OleDbCommand("Update [" & Replace(strGivenTableName, "]", "]]") & "] SET " & Param & " WHERE vtAutoID = @vtAutoID", dbConnection)
            ' OleDb binds parameters in the order they are added, not by name, so the value must
            ' be added before the key to match the SET-then-WHERE order. The value is each row's
            ' current strField content, declared as VarChar of size 75.
            dbDataAdapter.UpdateCommand.Parameters.Add("@N" & i, OleDb.OleDbType.VarChar, 75, strField)
            myParam = dbDataAdapter.UpdateCommand.Parameters.Add("@vtAutoID", OleDb.OleDbType.UnsignedInt, 0, "vtAutoID")
            ' The key uses the row's Original version, the value loaded by Fill, so the WHERE
            ' clause matches the row as stored.
            myParam.SourceVersion = DataRowVersion.Original
            ' Update sends only rows whose state is Modified, one statement per row with no
            ' transaction. Rows written before a failure therefore stay written.
            dbDataAdapter.Update(dbataDataset.Tables("ExcelBadData"))
            dbConnection.Close()

            Return True
        Catch ex As Exception
            ' Any exception from the rewrite loops or the Update ends up here. The connection is
            ' closed and the exception itself is dropped, leaving only False for the caller.
            dbConnection.Close()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Runs the same rewrite and update as FixDateTimeFormatError, with the same return rules, but
    ''' opens the database file named by strGivenDatasetPath instead of InternalDatabasePath.
    ''' </summary>
    Private Function FixDateTimeFormatErrorWithFullService(ByVal objCurrentField As EltaTix.clsValidValueList, ByVal strGivenTableName As String, ByVal strGivenDatasetPath As String) As Boolean
        Dim cpath As String = strGivenDatasetPath
        ' As in the first function, the caller's path must be set before ConnectionString is read.
        modSystem_ValiTest.g_objDbConnString.ConnectionFilePath = cpath
        '--- Declaration of variable
        Dim dbConnection As OleDb.OleDbConnection
        Dim dbDataAdapter As OleDb.OleDbDataAdapter
        Dim dbCommandBuilder As OleDb.OleDbCommandBuilder
        Dim dbataDataset As DataSet
        Dim dbDataCommand As OleDb.OleDbCommand
        Dim dbdtTable As DataTable
        Dim dbProvider As String = g_objDbConnString.ConnectionString
        dbConnection = New OleDb.OleDbConnection(dbProvider)
        dbDataAdapter = New OleDb.OleDbDataAdapter()
        dbCommandBuilder = New OleDb.OleDbCommandBuilder()
        dbataDataset = New DataSet()
        dbDataCommand = New OleDb.OleDbCommand()
        Dim row As DataRow
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim Name As String
        Dim Param As String
        Dim varString As String
        Dim source_column As String
        Dim strSqlTable As String
        strSqlTable = "SELECT * FROM [" & Replace(strGivenTableName, "]", "]]") & "]"
        dbDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSqlTable, dbConnection)
        ' An open failure here also escapes to the caller rather than returning False.
        dbConnection.Open()
        Try
            dbDataAdapter.Fill(dbataDataset, "ExcelBadData")
        Catch
            ' As before, a fill failure is rethrown after the connection is closed.
            dbConnection.Close()
            Throw
        End Try
        dbCommandBuilder = New OleDb.OleDbCommandBuilder(dbDataAdapter)
        Dim strField As String
        strField = objCurrentField.FieldValidValue
        Dim strFieldDesc As String
        strFieldDesc = objCurrentField.FieldDescription
        Dim myParam As OleDb.OleDbParameter
        Try

            Select Case objCurrentField.FieldName
                Case "Date"
                    Select Case objCurrentField.FieldDataFormat
                        Case "DateAction1"
                            For j = 0 To dbataDataset.Tables("ExcelBadData").Rows.Count - 1
                                row = dbataDataset.Tables("ExcelBadData").Rows(j)
                                ' Each date and time branch below repeats its counterpart in the
                                ' first function rule for rule, so a change to one must be copied
                                ' to the other to keep them alike.
                                If row(strField) IsNot DBNull.Value Then
                                    If Len(row(strField)) > 0 Then
                                        If IsNumeric(row(strField)) Then
                                            ' For example, with FieldDescription holding a year, a
                                            ' cell holding 60 becomes AddDays(59) from the first
                                            ' day of that year.
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = CDate("1/1/" & strFieldDesc).AddDays(CInt(row(strField)) - 1).ToShortDateString
                                        Else
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                        End If
                                    Else
                                        dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                    End If
                                End If
                            Next j
                        Case "DateAction2"
                            'take "Day of the year and then current date
                            For j = 0 To dbataDataset.Tables("ExcelBadData").Rows.Count - 1
                                row = dbataDataset.Tables("ExcelBadData").Rows(j)
                                If row(strField) IsNot DBNull.Value Then
                                    If Len(row(strField)) > 0 Then
                                        If IsNumeric(row(strField)) Then
                                            ' A cell holding 1 yields the FieldDescription date
                                            ' unchanged, because the offset is n-1.
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = CDate(strFieldDesc).AddDays(CInt(row(strField)) - 1).ToShortDateString
                                        Else
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                        End If
                                    Else
                                        dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                    End If
                                End If
                            Next j
                        Case "DateAction3"
                            For j = 0 To dbataDataset.Tables("ExcelBadData").Rows.Count - 1
                                row = dbataDataset.Tables("ExcelBadData").Rows(j)
                                If row(strField) IsNot DBNull.Value Then
                                    If Len(row(strField)) > 0 Then
                                        If IsNumeric(row(strField)) Then
                                            ' Minutes are added, but only the date part reaches
                                            ' the cell.
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = CDate(strFieldDesc).AddMinutes(CInt(row(strField)) - 1).ToShortDateString
                                        Else
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                        End If
                                    Else
                                        dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                    End If
                                End If
                            Next j
                        Case "DateAction4"
                            'purge date field if not date
                            For j = 0 To dbataDataset.Tables("ExcelBadData").Rows.Count - 1
                                row = dbataDataset.Tables("ExcelBadData").Rows(j)
                                If row(strField) IsNot DBNull.Value Then
                                    ' Non-null text that IsDate rejects is replaced with empty
                                    ' text.
                                    If Not IsDate(row(strField)) Then
                                        dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                    End If
                                End If
                            Next j
                    End Select
                Case "Time"
                    Select Case objCurrentField.FieldDataFormat
                        Case "TimeAction1"
                            For j = 0 To dbataDataset.Tables("ExcelBadData").Rows.Count - 1
                                row = dbataDataset.Tables("ExcelBadData").Rows(j)
                                If row(strField) IsNot DBNull.Value Then
                                    ' Cells already accepted by IsDate skip the digit rebuild
                                    ' entirely.
                                    If Not IsDate(row(strField)) Then
                                        If Len(row(strField)) = 0 Then
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                        Else
                                            Dim strTest As String
                                            strTest = row(strField).ToString
                                            strTest = strTest.Replace(".", "")
                                            strTest = strTest.Replace(":", "")
                                            Dim varNewtimeString As String
                                            varNewtimeString = ""
                                            For k = 1 To Len(strTest)
                                                If IsNumeric(Mid(strTest, k, 1)) Then
                                                    varNewtimeString = varNewtimeString & Mid(strTest, k, 1)
                                                End If
                                            Next k
                                            If Len(varNewtimeString) <= 2 Then
                                                ' Digit strings of length 0 to 2 pass through as
                                                ' they are, and only the check below decides whether
                                                ' they survive.
                                                dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = varNewtimeString
                                            ElseIf Len(varNewtimeString) > 2 AndAlso Len(varNewtimeString) <= 4 Then
                                                dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = Mid(varNewtimeString, 1, Len(varNewtimeString) - 2) & ":" & Mid(varNewtimeString, Len(varNewtimeString) - 1, 2)
                                            ElseIf Len(varNewtimeString) > 4 AndAlso Len(varNewtimeString) <= 6 Then
                                                dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = Mid(varNewtimeString, 1, Len(varNewtimeString) - 4) & ":" & Mid(varNewtimeString, Len(varNewtimeString) - 3, 2) & ":" & Mid(varNewtimeString, Len(varNewtimeString) - 1, 2)

                                            ElseIf Len(varNewtimeString) > 6 Then
                                                dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = Mid(varNewtimeString, 1, Len(varNewtimeString) - 6) & " " & Mid(varNewtimeString, Len(varNewtimeString) - 5, 2) & ":" & Mid(varNewtimeString, Len(varNewtimeString) - 3, 2) & ":" & Mid(varNewtimeString, Len(varNewtimeString) - 1, 2)
                                            End If
                                            ' Rebuilt text that still fails IsDate, such as an
                                            ' all-letter value reduced to empty, ends up empty.
                                            If Not IsDate(row(strField)) Then
                                                dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                            End If
                                        End If
                                    End If
                                End If
                            Next j
                        Case "TimeAction2"
                            For j = 0 To dbataDataset.Tables("ExcelBadData").Rows.Count - 1
                                row = dbataDataset.Tables("ExcelBadData").Rows(j)
                                If row(strField) IsNot DBNull.Value Then
                                    If Len(row(strField)) > 0 Then
                                        If IsNumeric(row(strField)) Then
                                            ' A cell holding 1 yields the base time itself,
                                            ' formatted as a short time.
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = CDate(strFieldDesc).AddMinutes(CInt(row(strField)) - 1).ToShortTimeString
                                        Else
                                            dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                        End If
                                    Else
                                        dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                    End If
                                End If
                            Next j
                        Case "TimeAction3"
                            For j = 0 To dbataDataset.Tables("ExcelBadData").Rows.Count - 1
                                row = dbataDataset.Tables("ExcelBadData").Rows(j)
                                If row(strField) IsNot DBNull.Value Then
                                    If Not IsDate(row(strField)) Then
                                        dbataDataset.Tables("ExcelBadData").Rows(j)(strField) = ""
                                    End If
                                End If
                            Next j
                    End Select
            End Select
            Param = "[" & Replace(strField, "]", "]]") & "] = @N" & i
            dbDataAdapter.UpdateCommand = New OleDb.OleDbCommand("Update [" & Replace(strGivenTableName, "]", "]]") & "] SET " & Param & " WHERE vtAutoID = @vtAutoID", dbConnection)
            ' The parameter order must again match the SET-then-WHERE order.
            dbDataAdapter.UpdateCommand.Parameters.Add("@N" & i, OleDb.OleDbType.VarChar, 75, strField)
            myParam = dbDataAdapter.UpdateCommand.Parameters.Add("@vtAutoID", OleDb.OleDbType.UnsignedInt, 0, "vtAutoID")
            myParam.SourceVersion = DataRowVersion.Original
            ' Only the rows that the chosen branch assigned are sent back.
            dbDataAdapter.Update(dbataDataset.Tables("ExcelBadData"))
            dbConnection.Close()

            Return True
        Catch ex As Exception
            ' Errors from the loops or the update are turned into False here, just as in the first
            ' function.
            dbConnection.Close()
            Return False
        End Try
    End Function
End Class
