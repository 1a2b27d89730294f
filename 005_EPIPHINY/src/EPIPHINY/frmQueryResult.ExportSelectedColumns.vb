Imports System.IO

Namespace EPIPHINY
Partial Public Class frmQueryResult
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Data"
#End Region

#Region " Properties"


#End Region

#Region "Subs Related with save and export"

    Private Sub ExportToCSVWithSelectedColumns()
        'This routine is created to export the displayed DatagridView into a formated text file
        'It based on selection of columns, not followed the definition of table
        '*-Last Modified Date: 31 AUG 2005
        Dim objTextFileWriter As StreamWriter = Nothing
        Try
            Dim dlgTextExport As New frmQueryTextExportor
            Dim lngRowIndex As Integer
            Dim lngCountIndex As Integer

            Dim strFieldNameLook As String

            Dim strDelimiter As String
            Dim strSingleRowValue As String
            Dim strSingleCellValue As String
            Dim strSingleCellStringQualified As String
            Dim strFullFileName As String
            Dim strSelectedFieldString As String
            Dim strTextQualifier As String

            Dim drSingleRow As DataRow
            Dim blnUsingHeaderForExport As Boolean
            Dim blnIncludingTextNull As Boolean

            Dim arySelectedIndicator As Boolean()
            Dim intSelectedField As Integer

            dlgTextExport.ShowDialog()

            ' SelectedContinue is False when the options dialog was left without confirming.
            ' Nothing is written and no file dialog is shown.
            If dlgTextExport.SelectedContinue = False Then
                Exit Sub
            End If

            blnUsingHeaderForExport = dlgTextExport.SelectedUsingHeader
            blnIncludingTextNull = dlgTextExport.SelectedUsingTextNull
            strDelimiter = dlgTextExport.SelectedDelimiter
            strTextQualifier = dlgTextExport.SelectedTextQualifier

            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save query result to as formatted text file"
                .Filter = "Formatted Text File (*.csv)|*.csv|Text File (*.txt)|*.txt|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If

            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            ' GetFullPath turns the chosen name into an absolute path. That same path is written
            ' to and then opened.
            strFullFileName = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
            ' StreamWriter(path) overwrites any existing file and writes UTF-8 text. It is opened
            ' before the empty-result check, so an export that is refused below still leaves an
            ' empty file at the chosen path.
            objTextFileWriter = New StreamWriter(strFullFileName)
            strSingleCellValue = ""
            strSingleRowValue = ""
            strSelectedFieldString = ""

            'Make sure the table should contains at least records
            If DataGridView1.DisplayedRowCount(False) < 1 OrElse _
                DataGridView1.DisplayedColumnCount(False) < 1 Then
                ' The writer is closed before leaving so the empty file it created is released.
                objTextFileWriter.Close()
                InsertMessage("The current query result shows as empty row or empty column.", True)
                MessageBox.Show("The current query result shows as empty row or empty column." _
                    & vbNewLine & "Please change your query or selection setups." _
                    , g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            'Each of the field shall be used to compare once and once only
            'fill that into the array
            ReDim arySelectedIndicator(dtbResult.Columns.Count - 1)

            ' Each flag records whether the column at that position in dtbResult is checked in
            ' chklstFields. The header and row loops index the same positions.
            For lngRowIndex = 0 To dtbResult.Columns.Count - 1
                ' Column names are read from the grid's first row and paired with dtbResult by
                ' position, so the grid columns must keep the same order and count as
                ' dtbResult.Columns. Rows(0) needs at least one grid row, which the empty check
                ' above requires.
                strFieldNameLook = DataGridView1.Rows(0).Cells(lngRowIndex).OwningColumn.Name
                ' Column 0, the key, is written in every row, so it is taken as selected.
                If lngRowIndex = 0 OrElse FieldIsSelectedByUser(strFieldNameLook) = True Then
                    '29 AUG 2005
                    arySelectedIndicator(lngRowIndex) = True
                Else
                    arySelectedIndicator(lngRowIndex) = False
                End If
            Next

            'Convert header to string 
            '                       the first line text to be used as a header
            'If the user select the option of using header, the string will contains the field names of result table grid
            '                       the first line text to be used as a header
            If blnUsingHeaderForExport = True Then
                ' intSelectedField counts the header names written so far, so the delimiter goes
                ' before every name except the first. Header names are wrapped in the text
                ' qualifier: column 0 and the checked columns, as in the rows.
                intSelectedField = 0
                For lngRowIndex = 0 To dtbResult.Columns.Count - 1
                    strFieldNameLook = DataGridView1.Rows(0).Cells(lngRowIndex).OwningColumn.Name
                    If arySelectedIndicator(lngRowIndex) = True Then
                        If intSelectedField = 0 Then
                            strSelectedFieldString = strTextQualifier & strFieldNameLook & strTextQualifier & ""
                        Else
                            strSelectedFieldString = strSelectedFieldString & strDelimiter _
                                                        & strTextQualifier & strFieldNameLook & strTextQualifier & ""
                        End If
                        intSelectedField = intSelectedField + 1
                    End If
                Next
                ' When no column is checked, the header is written as an empty line.
                objTextFileWriter.WriteLine(strSelectedFieldString)
            End If

            'Each row of the result table
            For lngCountIndex = 0 To dtbResult.Rows.Count - 1
                drSingleRow = dtbResult.Rows(lngCountIndex)

                'As the first field (key) would be searched and shall be on the first column
                'For the first column the delimiter should not be attached
                If drSingleRow.Item(0).GetType().Name.ToUpper = "DBNull".ToUpper Then
                    'Database null value
                    If blnIncludingTextNull = True Then
                        strSingleRowValue = "Null"
                    Else
                        strSingleRowValue = ""
                    End If
                ElseIf drSingleRow.Item(0).GetType().Name.ToUpper = "String".ToUpper Then
                    'Matched by a string
                    If Len(CStr(drSingleRow.Item(0))) = 0 Then
                        'It is an empty string
                        strSingleRowValue = ""
                    Else
                        strSingleRowValue = strTextQualifier & CStr(drSingleRow.Item(0)) & strTextQualifier
                    End If
                Else
                    ' Any other value, such as a number, date or boolean, is turned into text by
                    ' the default Visual Basic conversion for the current culture. It is written
                    ' without the text qualifier.
                    strSingleRowValue = drSingleRow.Item(0)
                End If

                'Field count for each row on the first column
                For lngRowIndex = 1 To dtbResult.Columns.Count - 1
                    If arySelectedIndicator(lngRowIndex) = True Then
                        If drSingleRow.Item(lngRowIndex).GetType().Name.ToUpper = "DBNull".ToUpper Then
                            '21 AUG 2005
                            '       Give users the choice of displaying nothing when encountering a NULL string
                            If blnIncludingTextNull = True Then
                                strSingleCellValue = "Null"
                            Else
                                strSingleCellValue = ""
                            End If
                        ElseIf drSingleRow.Item(lngRowIndex).GetType().Name.ToUpper = "String".ToUpper Then
                            'Matched by a string
                            If Len(CStr(drSingleRow.Item(lngRowIndex))) = 0 Then
                                'It is an empty string
                                '                             NO NEED to include the text qualifier when field is empty
                                strSingleCellValue = ""
                            Else
                                strSingleCellValue = strTextQualifier & CStr(drSingleRow.Item(lngRowIndex)) & strTextQualifier
                            End If
                        Else
                            strSingleCellValue = drSingleRow.Item(lngRowIndex)
                        End If
                        ' Take delimiter "," with a double-quote qualifier and null text on. The
                        ' row ("Ann", DBNull, 3, "") becomes "Ann",Null,3, in the file. With null
                        ' text off, the DBNull field is also empty, so a null and an empty string
                        ' look the same.
                        strSingleRowValue = strSingleRowValue & strDelimiter & strSingleCellValue
                    End If
                Next
                'Write the contents of current row into the output file
                objTextFileWriter.WriteLine(strSingleRowValue)
            Next

            objTextFileWriter.Close()

            MessageBox.Show("The query result was exported successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            'Use default program to open the query result file
            System.Diagnostics.Process.Start(strFullFileName)

        Catch ex As Exception
            If objTextFileWriter IsNot Nothing Then
                objTextFileWriter.Close()
            End If
            ' Err.Description and Err.Number describe the exception caught here. After this the
            ' export ends and nothing is opened.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try

    End Sub

    ''' <summary>
    ''' Looks up strGivenField in chklstFields by FieldName, ignoring case, and the first matching
    ''' item wins. Items are read late-bound, so each one must expose FieldName and TableName.
    ''' strReturnTableName is set whenever the name matches, checked or not. When nothing matches it
    ''' keeps the caller's value and the function returns False. An error also returns False, after
    ''' showing and logging the message.
    ''' </summary>
    Private Function FieldIsSelectedByUser(ByVal strGivenField As String, Optional ByRef strReturnTableName As String = "") As Boolean
        'This function will find the field given in the parameter if found
        'The sub will check if it is selected by user
        '  1. If it is selected by user, return the table name it belongs to 
        '                                to the routine so if-phase remark could be built
        '                                by parsing the table name
        '  2. If it is not chosen by user, return the table name as empty string ""
        '
        '*-Created Date: 01 SEP 2005
        Try
            Dim lngRowIndex As Integer
            Dim chkListFieldItem As Object

            For lngRowIndex = 0 To chklstFields.Items.Count - 1
                chkListFieldItem = chklstFields.Items(lngRowIndex)

                ' Both names are lower-cased, so "FileName" and "FILENAME" match the same item.
                If chkListFieldItem.FieldName.ToString.ToLower = _
                    strGivenField.ToLower Then

                    strReturnTableName = chkListFieldItem.TableName.ToString
                    Return chklstFields.GetItemChecked(lngRowIndex)
                End If
            Next
            ' Reached when no list item has this field name; strReturnTableName is left untouched.
            Return False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a comma-and-space list of the checked columns in dtbResult order. For example, with A
    ''' checked in table T1 and B in T2, the result is "[T1].[A], [T2].[B]" when
    ''' blnGivenUsingTableName is True and "A, B" when it is False. With nothing checked,
    ''' strReturnHeader is "" and the result is still True. False means an error was shown.
    ''' </summary>
    Private Function GetSelectedFieldsName(ByRef strReturnHeader As String, _
            Optional ByVal blnGivenUsingTableName As Boolean = True) As Boolean
        'This routine is used to combine the selected fields names together and put 
        'them into an string delimitered by COMMA
        '       For the purpose of using display tree to be built
        '1. User selected fields are first put into an array
        '2. The array is looped through and put those items into a list which delimitered by COMMA
        'blnGivenUsingTableName will be used in the program like
        '       [DATACLIP].[DATACLIPID], [DATACLIP].[FileName]
        '       [DATACLIP_PIECE].[DATACLIPPIECEID], [DATACLIP_PIECE].[FIRSTNAME]
        'Or just list all column names as
        '       DATACLIPID, FileName, DATACLIPPIECEID, FIRSTNAME
        '       blnGivenUsingTableName = true   -> display [Table].[Column] into combined string
        '       blnGivenUsingTableName = false  -> display Column into combined string
        '*-Last Modified Date: 21 JUL 2006
        '*-Last Modified Date: 19 OCT 2008
        Try
            Dim strFieldNameLook As String
            Dim strTableNameAppliedTo As String
            Dim lngCountIndex As Integer
            Dim lngSelectedFieldOrder As Integer
            Dim strSingleFieldTableName As String

            strFieldNameLook = ""
            strTableNameAppliedTo = ""

            lngSelectedFieldOrder = 1
            strReturnHeader = ""

            ' This prefix is replaced by the list item's table name before any field is added.
            strSingleFieldTableName = "[" & QueryCurrent.SQL_SingleFromSource & "].["

            'Should consider the ALL field size of the opened table
            'As in September 2005 there is no sort by user available
            '   We should follow the original order
            For lngCountIndex = 0 To dtbResult.Columns.Count - 1
                strFieldNameLook = DataGridView1.Rows(0).Cells(lngCountIndex).OwningColumn.Name
                ' The table name comes from the matching list item, so each column can carry a
                ' different table.
                If FieldIsSelectedByUser(strFieldNameLook, strTableNameAppliedTo) = True Then
                    'If find out the table which it is going to apply the current field to
                    If lngSelectedFieldOrder = 1 Then
                        '1. First field found by user
                        'WHAT'S OUR DIRECTION OF USING THE DIFFERENT TABLE NAMES?
                        '       The original field names version. refer to the project
                        '       EPISOnTouch built before epiphiny system. Here
                        If blnGivenUsingTableName = True Then
                            strSingleFieldTableName = "[" & strTableNameAppliedTo & "].["
                            strReturnHeader = strSingleFieldTableName & strFieldNameLook & "]"
                        Else
                            strReturnHeader = strFieldNameLook
                        End If
                    Else
                        '2. More fields found by user
                        'WHAT'S OUR DIRECTION OF USING THE DIFFERENT TABLE NAMES?
                        '       The original field names version. refer to the project
                        '       EPISOnTouch built before epiphiny system. Here
                        If blnGivenUsingTableName = True Then
                            strSingleFieldTableName = "[" & strTableNameAppliedTo & "].["
                            strReturnHeader = strReturnHeader & ", " & strSingleFieldTableName & strFieldNameLook & "]"
                        Else
                            strReturnHeader = strReturnHeader & ", " & strFieldNameLook
                        End If
                    End If
                    ' The counter only advances for checked fields, so the first checked field
                    ' never gets a leading ", ".
                    lngSelectedFieldOrder = lngSelectedFieldOrder + 1
                End If
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the same list shape as GetSelectedFieldsName, but every dtbResult column is included
    ''' whatever its check state.
    ''' </summary>
    Private Function SetAndGetAllFieldsName(ByRef strReturnHeader As String, _
                Optional ByVal blnGivenUsingTableName As Boolean = True) As Boolean
        'Version created 19 OCT 2008
        'This function is a duplicate to the sub GetSelectedFieldsName().
        'The difference is this function will list all column name of the table "as is"
        'regardless of the current selection status

        'This routine is used to combine the selected fields names together and put 
        'them into an string delimitered by COMMA
        '       For the purpose of using display tree to be built
        '1. User selected fields are first put into an array
        '2. The array is looped through and put those items into a list which delimitered by COMMA
        'blnGivenUsingTableName will be used in the program like
        '       [DATACLIP].[DATACLIPID], [DATACLIP].[FileName]
        '       [DATACLIP_PIECE].[DATACLIPPIECEID], [DATACLIP_PIECE].[FIRSTNAME]
        'Or just list all column names as
        '       DATACLIPID, FileName, DATACLIPPIECEID, FIRSTNAME
        '       blnGivenUsingTableName = true   -> display [Table].[Column] into combined string
        '       blnGivenUsingTableName = false  -> display Column into combined string
        '*-Last Modified Date: 21 JUL 2006
        '*-Last Modified Date: 19 OCT 2008
        Try
            Dim strFieldNameLook As String
            Dim strTableNameAppliedTo As String
            Dim lngCountIndex As Integer
            Dim lngSelectedFieldOrder As Integer
            Dim strSingleFieldTableName As String

            strFieldNameLook = ""
            strTableNameAppliedTo = ""

            lngSelectedFieldOrder = 1
            strReturnHeader = ""

            strSingleFieldTableName = "[" & QueryCurrent.SQL_SingleFromSource & "].["

            'Should consider the ALL field size of the opened table
            'As in September 2005 there is no sort by user available
            '   We should follow the original order
            For lngCountIndex = 0 To dtbResult.Columns.Count - 1
                strFieldNameLook = DataGridView1.Rows(0).Cells(lngCountIndex).OwningColumn.Name
                ' This call is made only for the table name it hands back through
                ' strTableNameAppliedTo; the checked state is ignored. A column with no matching
                ' list item reuses the table name of the column before it, or "" when it is the
                ' first column.
                FieldIsSelectedByUser(strFieldNameLook, strTableNameAppliedTo)
                'If find out the table which it is going to apply the current field to
                If lngSelectedFieldOrder = 1 Then
                    '1. First field found by user
                    'WHAT'S OUR DIRECTION OF USING THE DIFFERENT TABLE NAMES?
                    '       The original field names version. refer to the project
                    '       EPISOnTouch built before epiphiny system. Here
                    If blnGivenUsingTableName = True Then
                        strSingleFieldTableName = "[" & strTableNameAppliedTo & "].["
                        strReturnHeader = strSingleFieldTableName & strFieldNameLook & "]"
                    Else
                        strReturnHeader = strFieldNameLook
                    End If
                Else
                    '2. More fields found by user
                    'WHAT'S OUR DIRECTION OF USING THE DIFFERENT TABLE NAMES?
                    '       The original field names version. refer to the project
                    '       EPISOnTouch built before epiphiny system. Here
                    If blnGivenUsingTableName = True Then
                        strSingleFieldTableName = "[" & strTableNameAppliedTo & "].["
                        strReturnHeader = strReturnHeader & ", " & strSingleFieldTableName & strFieldNameLook & "]"
                    Else
                        strReturnHeader = strReturnHeader & ", " & strFieldNameLook
                    End If
                End If
                lngSelectedFieldOrder = lngSelectedFieldOrder + 1
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lists every dtbResult column, checked or not, each prefixed with strPreferedTableName. For
    ''' example, P with columns A and B gives "[P].[A], [P].[B]".
    ''' </summary>
    Private Function GetUnifiedSelectedFieldsName(ByRef strReturnHeader As String, _
                    ByVal strPreferedTableName As String) As Boolean
        'This function is a revised version of GetSelectedFieldsName().
        'It will regardless of any table name collection from current information source
        '           Will apply the name of strPreferedTableName to all selected fields
        'This routine is used to combine the selected fields names together and put 
        'them into an string delimitered by COMMA
        '       For the purpose of using display tree to be built
        '1. User selected fields are first put into an array
        '2. The array is looped through and put those items into a list which delimitered by COMMA
        '*-Last Modified Date: 20 SEP 2005
        '*-Last Modified Date: 21 JUL 2006
        '*-Last Modified Date: 19 OCT 2008
        Try
            Dim strFieldNameLook As String
            Dim strTableNameAppliedTo As String
            Dim lngCountIndex As Integer
            Dim lngSelectedFieldOrder As Integer
            Dim strSingleFieldTableName As String

            strFieldNameLook = ""
            strTableNameAppliedTo = ""

            lngSelectedFieldOrder = 1
            strReturnHeader = ""

            'As the table name passed in, so we don't need to collect it from collection
            strSingleFieldTableName = "[" & strPreferedTableName & "].["

            'Should consider the ALL field size of the opened table
            'As in September 2005 there is no sort by user available
            '   We should follow the original order
            For lngCountIndex = 0 To dtbResult.Columns.Count - 1
                strFieldNameLook = DataGridView1.Rows(0).Cells(lngCountIndex).OwningColumn.Name
                FieldIsSelectedByUser(strFieldNameLook, strTableNameAppliedTo)

                'If find out the table which it is going to apply the current field to
                If lngSelectedFieldOrder = 1 Then
                    '1. First field found by user
                    'WHAT'S OUR DIRECTION OF USING THE DIFFERENT TABLE NAMES?
                    '       The original field names version. refer to the project
                    '       EPISOnTouch built before epiphiny system. Here
                    strReturnHeader = strSingleFieldTableName & strFieldNameLook & "]"
                Else
                    '2. More fields found by user
                    'WHAT'S OUR DIRECTION OF USING THE DIFFERENT TABLE NAMES?
                    '       The original field names version. refer to the project
                    '       EPISOnTouch built before epiphiny system. Here
                    strReturnHeader = strReturnHeader & ", " & strSingleFieldTableName & strFieldNameLook & "]"
                End If
                lngSelectedFieldOrder = lngSelectedFieldOrder + 1
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        End Try
    End Function

#End Region


#Region "Menu Does start here - Sub control"

    Private Sub cmnuExportToHTML_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportToHTML.Click
        Me.ExportToHTML()
    End Sub

    ''' <summary>
    ''' The file is written by DataSet.WriteXml as XML, whatever name or extension is chosen, and
    ''' the message reports an XML export.
    ''' </summary>
    Private Sub ExportToHTML()
        Dim strFullFileName As String

        Try
            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save query result to a html file"
                .Filter = "HTML File (*.html;*.htm)|*.html;*.htm|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If

            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            strFullFileName = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)

            ' WriteXml writes dstShowResult, not dtbResult, and replaces any file already at the
            ' path.
            dstShowResult.WriteXml(strFullFileName)

            MessageBox.Show("The query result was exported as a XML file successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            'Use default program to open the query result file
            System.Diagnostics.Process.Start(strFullFileName)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    Private Sub cmnuExportToSO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportToSO.Click
        Dim strFullFileName As String

        Try

            ' The export stops without a message when FeatureAvailAbleToSqlChecking returns False.
            If FeatureAvailAbleToSqlChecking() = False Then Exit Sub

            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save query result as a SampleOptimizer™ csv file"
                .Filter = "CSV File (*.csv)|*.csv|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If

            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            strFullFileName = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
            ' Any file already at the chosen path is removed first, so ExportToSO starts with no
            ' file there.
            If File.Exists(strFullFileName) = True Then
                File.Delete(strFullFileName)
            End If

            ExportToSO(strFullFileName, True)

        Catch ex As Exception
            ' Unlike the other exports, this error is shown but not passed to InsertMessage.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

End Class
End Namespace
