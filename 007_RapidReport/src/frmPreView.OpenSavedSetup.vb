' Loads a saved report template from an XML file and turns it into the crosstab queries that the
' preview form stores for later use. A first pass over the template rows sorts flagged "AllFields"
' rows into column, row, pivot and other-pivot groups, collects them in aAllFieldsFromDB, and
' applies the six conditional-format label styles. Once the group counts pass their checks, a
' second pass copies the field names into arrays of exactly that size. Those arrays are joined
' into bracketed field lists, combined fields are requested for the temp table when there are
' several row fields or any other-pivot fields, and the SQL strings are written to form fields.
' Option Compare Text makes the = string tests case-insensitive, and Option Strict Off lets Object
' cell values be assigned to typed properties without casts.
Option Compare Text
Option Strict Off
Option Explicit On 

Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports EltaTix
Imports System.IO


Partial Public Class frmPreView
    Inherits System.Windows.Forms.Form

    '============================================================================

    Private Function OpenSavedSetup3File(ByVal strGivenFilePath As String, ByVal strGivenTableName As String) As Boolean
        '
        Dim DSSavedSetup As New DataSet
        ' Returns True only after every check passes and every SQL string is built. Each failure
        ' shows a message box and returns False, leaving the shared counters, field lists and
        ' label styles in whatever state they had reached.
        Dim DTSavedSetup As New DataTable
        Dim i As Integer
        Dim m As Integer
        '
        Dim clsValidValue As clsValidValueList_RR
        Dim drNewRow As DataRow
        '
        Dim strRowDataDefination As String
        Dim strOtherPivotField As String

        ' Declared outside the Try so that the Finally block can still reach and close it.
        Dim s As System.Xml.XmlTextReader

        Try
            '1. First, open the saved user defined data input file
            s = New System.Xml.XmlTextReader(strGivenFilePath)
            DSSavedSetup.Clear()
            DSSavedSetup.ReadXml(s)
            ' If the XML has no FieldsValidValueList table, Tables returns Nothing, and the Rows
            ' access below throws into the Catch, which reports it as a system error.
            DTSavedSetup = DSSavedSetup.Tables("FieldsValidValueList")
            s.Close()
            '
            '2. If the saved data file is empty, show alert and exit
            If DTSavedSetup.Rows.Count = 0 Then
                MessageBox.Show("Your template is empty", _
                "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            '
            '3. Check whether any table exist in your template
            intRowData_ColumnsTotal = 0
            intColumnData_ColumnsTotal = 0
            intPivotData_ColumnsTotal = 0
            intOtherPivotData_ColumnsTotal = 0
            aAllFieldsFromDB.Clear()
            ' Cells are read without DBNull checks, so a missing column or a null cell throws and
            ' ends in the Catch.
            For m = 0 To DTSavedSetup.Rows.Count - 1
                drNewRow = DTSavedSetup.Rows(m)
                clsValidValue = New clsValidValueList_RR
                clsValidValue.FieldTableName = drNewRow("FieldTableName")
                clsValidValue.FieldName = drNewRow("FieldName")
                clsValidValue.FieldDataFormat = drNewRow("FieldDataFormat")
                clsValidValue.FieldValidValue = drNewRow("FieldValidValue")
                clsValidValue.FieldCategory = drNewRow("FieldCategory")
                clsValidValue.FieldDescription = drNewRow("FieldDescription")
                clsValidValue.FieldFlag = drNewRow("FieldFlag")
                '
                If clsValidValue.FieldCategory.ToUpper = "AllFields".ToUpper Then
                    '4. Count the columns of each data group
                    If clsValidValue.FieldFlag Then
                        If clsValidValue.FieldDescription.ToUpper = "ColumnData".ToUpper Then
                            intColumnData_ColumnsTotal = intColumnData_ColumnsTotal + 1
                        ElseIf clsValidValue.FieldDescription.ToUpper = "RowData".ToUpper Then
                            intRowData_ColumnsTotal = intRowData_ColumnsTotal + 1
                        ElseIf clsValidValue.FieldDescription.ToUpper = "PivotData".ToUpper Then
                            intPivotData_ColumnsTotal = intPivotData_ColumnsTotal + 1
                        ElseIf clsValidValue.FieldDescription.ToUpper = "OtherPivotData".ToUpper Then
                            intOtherPivotData_ColumnsTotal = intOtherPivotData_ColumnsTotal + 1
                        End If
                        ' Checked here because every kept name is later wrapped in brackets inside
                        ' SQL text.
                        If Not IsValidFieldName(clsValidValue.FieldName) Then
                            MessageBox.Show("The template has invalid value: a field name contains an invalid character.", _
                            "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return False
                        End If
                        aAllFieldsFromDB.Add(clsValidValue)
                    End If
                End If
                '
                If clsValidValue.FieldTableName.ToUpper = "ConditionalFormatSetup1".ToUpper Then
                    lblCondition1.Font = ReadFontFromString(clsValidValue.FieldDataFormat)
                    lblCondition1.ForeColor = ReadColorFromString(clsValidValue.FieldValidValue)
                    lblCondition1.BackColor = ReadColorFromString(clsValidValue.FieldDescription)
                End If

                If clsValidValue.FieldTableName.ToUpper = "ConditionalFormatSetup2".ToUpper Then
                    lblCondition2.Font = ReadFontFromString(clsValidValue.FieldDataFormat)
                    lblCondition2.ForeColor = ReadColorFromString(clsValidValue.FieldValidValue)
                    lblCondition2.BackColor = ReadColorFromString(clsValidValue.FieldDescription)
                End If

                If clsValidValue.FieldTableName.ToUpper = "ConditionalFormatSetup3".ToUpper Then
                    lblCondition3.Font = ReadFontFromString(clsValidValue.FieldDataFormat)
                    lblCondition3.ForeColor = ReadColorFromString(clsValidValue.FieldValidValue)
                    lblCondition3.BackColor = ReadColorFromString(clsValidValue.FieldDescription)
                End If

                If clsValidValue.FieldTableName.ToUpper = "ConditionalFormatSetup4".ToUpper Then
                    lblCondition4.Font = ReadFontFromString(clsValidValue.FieldDataFormat)
                    lblCondition4.ForeColor = ReadColorFromString(clsValidValue.FieldValidValue)
                    lblCondition4.BackColor = ReadColorFromString(clsValidValue.FieldDescription)
                End If

                If clsValidValue.FieldTableName.ToUpper = "ConditionalFormatSetup5".ToUpper Then
                    lblCondition5.Font = ReadFontFromString(clsValidValue.FieldDataFormat)
                    lblCondition5.ForeColor = ReadColorFromString(clsValidValue.FieldValidValue)
                    lblCondition5.BackColor = ReadColorFromString(clsValidValue.FieldDescription)
                End If

                If clsValidValue.FieldTableName.ToUpper = "ConditionalFormatSetup6".ToUpper Then
                    lblCondition6.Font = ReadFontFromString(clsValidValue.FieldDataFormat)
                    lblCondition6.ForeColor = ReadColorFromString(clsValidValue.FieldValidValue)
                    lblCondition6.BackColor = ReadColorFromString(clsValidValue.FieldDescription)
                End If

            Next m
            ' The group rules are exactly one PivotData field, an OtherPivotData count equal to
            ' TotalOtherPivot, and at least one RowData field. ColumnData has no count check.
            If intPivotData_ColumnsTotal <> 1 Then
                MessageBox.Show("The template has invalid value: PivotData can hold only one column.", _
                "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            '
            If intOtherPivotData_ColumnsTotal <> TotalOtherPivot Then
                MessageBox.Show("The template has invalid value: OtherPivotData total columns is wrong.", _
                "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            '
            If intRowData_ColumnsTotal = 0 Then
                MessageBox.Show("The template has invalid value: RowData needs at least one column.", _
                "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            '
            ReDim strRowData_Fiedls(0 To intRowData_ColumnsTotal - 1)
            ReDim strColumnData_Fiedls(0 To intColumnData_ColumnsTotal - 1)
            ReDim strOtherPivotData_Fields(0 To intOtherPivotData_ColumnsTotal - 1)
            intRowData_ColumnsTotal = 0
            intColumnData_ColumnsTotal = 0
            intPivotData_ColumnsTotal = 0
            intOtherPivotData_ColumnsTotal = 0
            '
            strRowDataDefination = ""
            ' The arrays are filled in the row order of the file, and that order decides the field
            ' order in every generated SQL string. The sizes fit because this pass tests the same
            ' kept rows that the first pass counted.
            For i = 0 To aAllFieldsFromDB.Count - 1
                If aAllFieldsFromDB.Item(i).FieldDescription.ToUpper = "ColumnData".ToUpper Then
                    strColumnData_Fiedls(intColumnData_ColumnsTotal) = aAllFieldsFromDB.Item(i).FieldName.ToString()
                    intColumnData_ColumnsTotal = intColumnData_ColumnsTotal + 1
                End If
                '
                If aAllFieldsFromDB.Item(i).FieldDescription.ToUpper = "RowData".ToUpper Then
                    strRowData_Fiedls(intRowData_ColumnsTotal) = aAllFieldsFromDB.Item(i).FieldName.ToString()
                    intRowData_ColumnsTotal = intRowData_ColumnsTotal + 1
                End If

                If aAllFieldsFromDB.Item(i).FieldDescription.ToUpper = "PivotData".ToUpper Then
                    strPivotData_Field = aAllFieldsFromDB.Item(i).FieldName.ToString()
                    intPivotData_ColumnsTotal = 1
                End If
                '
                ' Create the list for OtherPivot data fields
                If TotalOtherPivot > 0 And aAllFieldsFromDB.Item(i).FieldDescription.ToUpper = "OtherPivotData".ToUpper Then
                    strOtherPivotData_Fields(intOtherPivotData_ColumnsTotal) = aAllFieldsFromDB.Item(i).FieldName.ToString()
                    intOtherPivotData_ColumnsTotal = intOtherPivotData_ColumnsTotal + 1
                End If
            Next i
            '
            strColumnData_AllFields = ""
            strRowData_AllFields = ""
            strPivotConditoin = ""
            '
            SQL_ColumnDataHeaders = ""
            SQL_RowDataHeaders = ""
            SQL_PivotDataDefination = ""
            SQL_PivotDataCountQuery = ""
            SQL_OtherPivotDataDefination = ""
            SQL_PivotConditionHeaders = ""
            '=============================================================================
            '=============================================================================
            '1. Create Column Data Defination
            '2. Create Row Data Defination
            '3. Create Results data Defination
            For i = 0 To UBound(strColumnData_Fiedls)
                If i = 0 Then
                    strColumnData_AllFields = "[" & strColumnData_Fiedls(i) & "]"
                Else
                    strColumnData_AllFields = strColumnData_AllFields & ", [" & strColumnData_Fiedls(i) & "]"
                End If
            Next i
            '
            For i = 0 To UBound(strRowData_Fiedls)
                If i = 0 Then
                    strRowData_AllFields = "[" & strRowData_Fiedls(i) & "]"
                    strRowDataDefination = "[" & strRowData_Fiedls(i) & "]"
                Else
                    strRowData_AllFields = strRowData_AllFields & ", [" & strRowData_Fiedls(i) & "]"
                    strRowDataDefination = strRowDataDefination & " & ' ' & [" & strRowData_Fiedls(i) & "]"
                End If
            Next i
            ' Only with two or more row fields is the joined expression passed to
            ' AddTempFieldForRowData for the temp table. A single row field is pivoted on
            ' directly. A False result aborts the load.
            If UBound(strRowData_Fiedls) > 0 Then
                If Not (AddTempFieldForRowData(strRowDataDefination, strRowData_AllFields, g_strDbTableNameNewTemp)) Then
                    Return False
                End If
            End If
            'Add the other pivot fields into the data source
            If TotalOtherPivot > 0 Then
                '1. Clean the fields that might be saved before
                CleanTempAddedColumnForOtherPivotData(g_strDbTableNameNewTemp)

                '2. Add fields that need to be calcuated
                strOtherPivotField = "[" & strPivotData_Field & "]"
                For i = 0 To TotalOtherPivot - 1
                    strOtherPivotField = strOtherPivotField & " & '" & strSoftReturnReserved & "' & " & "[" & strOtherPivotData_Fields(i) & "]"
                Next i

                If Not (AddTempFieldForOtherPivotData(strOtherPivotField, g_strDbTableNameNewTemp)) Then
                    Return False
                End If
            End If


            ' ConditionField is checked and bracketed only when conditional formatting is on.
            ' Otherwise strPivotConditoin stays empty and SQL_PivotConditionHeaders keeps its
            ' cleared value.
            If Me.ApplyConditionalFormatting Then
                If Not IsValidFieldName(Me.ConditionField) Then
                    MessageBox.Show("The template has invalid value: a field name contains an invalid character.", _
                    "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
                strPivotConditoin = "[" & Me.ConditionField & "]"
            End If


            ' Lists the distinct combinations of the column fields in sorted order. For example:
            ' SELECT [Region], [Product] FROM [T] GROUP BY [Region], [Product] ORDER BY [Region],
            ' [Product].
            Me.SQL_ColumnDataHeaders = "SELECT " & strColumnData_AllFields & " FROM [" & strGivenTableName & "] " & " GROUP BY " & strColumnData_AllFields & " ORDER BY " & strColumnData_AllFields
            ' UBound 0 means exactly one row field, and the queries pivot on it directly. Two or
            ' more fields take the Else branch and pivot on
            ' g_strInstantFieldName(7).
            If UBound(strRowData_Fiedls) = 0 Then
                ' Lists the distinct values of the row fields in sorted order, separate from the
                ' crosstab below.
                Me.SQL_RowDataHeaders = "SELECT " & strRowData_AllFields & " FROM [" & strGivenTableName & "] " & " GROUP BY " & strRowData_AllFields & " ORDER BY " & strRowData_AllFields
                ' In these Access crosstab queries, the ColumnData fields are the grouped row
                ' headings and each distinct RowData value becomes an output column. First picks
                ' one pivot value per cell, and Count gives the number of records behind each
                ' cell. For example, ColumnData Region, RowData Year and PivotData Amount yield
                ' one row per Region and one column per Year.
                Me.SQL_PivotDataDefination = "TRANSFORM First([" & strPivotData_Field & "]) AS FirstOfPivotData SELECT " & strColumnData_AllFields & " FROM [" & strGivenTableName & "] " & " GROUP BY " & strColumnData_AllFields & " ORDER BY " & strColumnData_AllFields & " PIVOT " & strRowData_AllFields
                Me.SQL_PivotDataCountQuery = "TRANSFORM Count([" & strPivotData_Field & "]) AS CountOfPivotData SELECT " & strColumnData_AllFields & " FROM [" & strGivenTableName & "] " & " GROUP BY " & strColumnData_AllFields & " ORDER BY " & strColumnData_AllFields & " PIVOT " & strRowData_AllFields
                If Me.ApplyConditionalFormatting Then
                    Me.SQL_PivotConditionHeaders = "TRANSFORM First(" & strPivotConditoin & ") AS FirstOfPivotData SELECT " & strColumnData_AllFields & " FROM [" & strGivenTableName & "] " & " GROUP BY " & strColumnData_AllFields & " ORDER BY " & strColumnData_AllFields & " PIVOT " & strRowData_AllFields
                End If
                'Add other pivot fields into the results data
                If TotalOtherPivot > 0 Then
                    ' Uses the same grouping and pivot as the queries above, but takes its cell
                    ' values from g_strInstantFieldName(8) instead of the pivot field.
                    Me.SQL_OtherPivotDataDefination = "TRANSFORM First([" & g_strInstantFieldName(8) & "]) AS FirstOfPivotData SELECT " & strColumnData_AllFields & " FROM [" & strGivenTableName & "] " & " GROUP BY " & strColumnData_AllFields & " ORDER BY " & strColumnData_AllFields & " PIVOT " & strRowData_AllFields
                End If
            Else
                Me.SQL_RowDataHeaders = "SELECT " & strRowData_AllFields & " FROM [" & strGivenTableName & "] " & " GROUP BY " & strRowData_AllFields & " ORDER BY " & strRowData_AllFields
                ' Matches the single-field branch except in the PIVOT clause, which names
                ' g_strInstantFieldName(7). SQL_RowDataHeaders still lists the separate row
                ' fields.
                Me.SQL_PivotDataDefination = "TRANSFORM First([" & strPivotData_Field & "]) AS FirstOfPivotData SELECT " & strColumnData_AllFields & " FROM [" & strGivenTableName & "] " & " GROUP BY " & strColumnData_AllFields & " ORDER BY " & strColumnData_AllFields & " PIVOT [" & g_strInstantFieldName(7) & "]"
                Me.SQL_PivotDataCountQuery = "TRANSFORM Count([" & strPivotData_Field & "]) AS CountOfPivotData SELECT " & strColumnData_AllFields & " FROM [" & strGivenTableName & "] " & " GROUP BY " & strColumnData_AllFields & " ORDER BY " & strColumnData_AllFields & " PIVOT [" & g_strInstantFieldName(7) & "]"
                If Me.ApplyConditionalFormatting Then
                    Me.SQL_PivotConditionHeaders = "TRANSFORM First(" & strPivotConditoin & ") AS FirstOfPivotData SELECT " & strColumnData_AllFields & " FROM [" & strGivenTableName & "] " & " GROUP BY " & strColumnData_AllFields & " ORDER BY " & strColumnData_AllFields & " PIVOT [" & g_strInstantFieldName(7) & "]"
                End If
                'Add other pivot fields into the results data
                If TotalOtherPivot > 0 Then
                    Me.SQL_OtherPivotDataDefination = "TRANSFORM First([" & g_strInstantFieldName(8) & "]) AS FirstOfPivotData SELECT " & strColumnData_AllFields & " FROM [" & strGivenTableName & "] " & " GROUP BY " & strColumnData_AllFields & " ORDER BY " & strColumnData_AllFields & " PIVOT [" & g_strInstantFieldName(7) & "]"
                End If
            End If
            Return True

        Catch ex As Exception
            ' Err is the Visual Basic error object, which is filled from the caught exception, so
            ' the message shows its description and number.
            System.Windows.Forms.MessageBox.Show(Err.Description, "System Error: " & Err.Number, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return False
        Finally
            ' Runs on every exit, including the Return False paths, so the reader is also closed
            ' when ReadXml throws before the explicit Close.
            If s IsNot Nothing Then s.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns True for Nothing or for any name without "]". For example, "Sales Total" passes and
    ''' "Sales]Total" fails. Other characters, such as "[" or quotes, are not checked.
    ''' </summary>
    Private Shared Function IsValidFieldName(ByVal strName As String) As Boolean
        ' A bracketed Access identifier ends at the first closing bracket
        Return strName Is Nothing OrElse strName.IndexOf("]"c) < 0
    End Function

End Class
