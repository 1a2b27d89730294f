Option Strict Off
Option Explicit On
Imports System
Imports System.IO
Imports ADODB

Imports EPIPHINY.modQueryResult
Imports EPIPHINY.modGroup
Imports EPIPHINY.modSystem
Imports EPIPHINY.modProcessLegalFile
Imports EPIPHINY.clsGeneralDatabaseConnection
Imports EPIPHINY.clsDatabaseInfo
Imports EPIPHINY.modGeneralDatabase
Imports EPIPHINY.modTableStructure
Imports EPIPHINY.modNativeQuerySyntax
Imports EPIPHINY.modShapeFileWriter
Imports EPIPHINY.modMetaGIS
Imports EPIPHINY.clsEpiExportReader
Imports EPIPHINY.modDataServerExport
Imports EPIPHINY.clsSensorDataApp
Imports EPIPHINY.modEpiMap

Imports EltaTix.modEpiphinyUtil
Imports EltaTix.modRestoreBackup


Imports System.Linq

Namespace EPIPHINY
Partial Public Class frmQueryResult
    Inherits System.Windows.Forms.Form

#Region "windows_definitions"

#End Region

#Region "export_shape_file"
    ''' <summary>
    ''' Builds a temp copy of the query result, joins the location coordinates and any extra
    ''' location columns, checks the DBF limits (coordinates, 10-character names, memo fields, total
    ''' text length), optionally narrows the table to a fixed selection, then writes a dBase IV file
    ''' and the shapefile from it.
    ''' </summary>
    Private Sub ExportToArcShape()
        'Query result to Shape file
        'GIS query result to GIS world
        Dim bTooLongName As Boolean
        Dim namePart1, namePart2, stpShape, stpDBF As String
        Dim stpCreatedNoExtensionTable As String
        Dim directoryPart As String
        Dim s_ShpFileFullPath As String
        Dim sSql As String
        Dim sError As String
        Dim isConformToArc As Boolean
        Dim isExportFromSelection As Boolean
        Dim isFound As Boolean
        Dim fieldFullName As String
        Dim fieldStrippedName As String
        Dim j As Integer
        Dim ans As DialogResult

        Try
            '//...make sure the query is really against the backend with table 'Location'
            If Not FeatureAvailAbleToSqlChecking() Then
                Exit Sub
            End If

            With Me.SaveFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaGIS)
                .Title = "Save query result as a Shape file"
                .Filter = "ESRI ArcGIS shapefile (*.shp)|*.shp"
                .FilterIndex = 1
                .FileName = ""
            End With

            If SaveFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            s_ShpFileFullPath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)

            directoryPart = Path.GetDirectoryName(SaveFileDialog1.FileName)
            namePart1 = Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName)
            stpShape = directoryPart + "\" + namePart1 + ".DBF"

            stpDBF = stpShape
            ' A name of 8 characters or fewer is used unchanged.
            If Len(namePart1) > 8 Then
                'the ESRI Shape which accepts DBF file only accepts DBF file name with no more than 8 characters...
                bTooLongName = True
                stpDBF = directoryPart + "\" + Mid(namePart1, 1, 8) + ".DBF"
            Else
                bTooLongName = False
                stpDBF = stpShape
            End If
            ' namePart2 is taken from stpDBF after the 8-character truncation above, so it holds
            ' the file name that the dBase SELECT INTO later writes to.
            namePart2 = System.IO.Path.GetFileName(stpDBF)

            ' The form's Tag starts with TEMPQUERYNAME; the rest of it names the temp table, e.g.
            ' a Tag of TEMPQUERYNAME + "Wells" gives "Wells".
            Dim tableFromLocationTable As String = Mid(Me.Tag.ToString, Len(TEMPQUERYNAME) + 1)
            stpCreatedNoExtensionTable = TEMPTABLENAME + "Arc_" + tableFromLocationTable


            '1a. first we create a NORMAL table which is exactly the same as the custom query result
            '... just removing the brackets in the table name which could not be recognized by 
            '... other windows tools unless it is a VBA query
            sSql = QueryCurrent.SQL_Select + " INTO " + stpCreatedNoExtensionTable + " " + Mid(QueryCurrent.SQL_Statement, Len(QueryCurrent.SQL_Select) + 1)
            sError = ""
            ' The SELECT INTO above only works if SQL_Statement begins with exactly the SQL_Select
            ' text, because everything after that prefix is appended after the INTO clause. If a
            ' table of this name already exists it is kept as is and not rebuilt.
            If Not TableExistsInAccess(SelectedDataset.EpiDatasetPath, stpCreatedNoExtensionTable) Then
                If Not CreateTableSilentlyInAccess(sSql, stpCreatedNoExtensionTable, SelectedDataset.EpiDatasetPath, sError) Then
                    MessageBox.Show(sError, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    InsertMessage(sError, True)
                    Exit Sub
                End If
            End If

            Dim strLocationTable As String = ""
            Dim strLocationField As String = ""
            Dim stpExtendedTableHasNoExtension As String
            ' Each temp table gets a new name from g_intSQLID, which is increased right after, so
            ' a later export in the same session does not collide with this table.
            stpExtendedTableHasNoExtension = TEMPTABLENAME + CStr(g_intSQLID)
            g_intSQLID += 1
            '//...set the primary key field 'recno' to be selected as a column of the query result at first
            Dim sSql1 As String = "SELECT " + stpCreatedNoExtensionTable + ".*, " + _
                                gTLOCATION + "." + astrReservedFieldTranslated_tblLocation(eumTableLocationSchemaDef.LocationID) + ", " & _
                                gTLOCATION + "." + astrReservedFieldTranslated_tblLocation(eumTableLocationSchemaDef.East) + ", " & _
                                gTLOCATION + "." + astrReservedFieldTranslated_tblLocation(eumTableLocationSchemaDef.North)

            '// extra table 
            Dim sSqlFrom As String = stpCreatedNoExtensionTable + " LEFT JOIN " + gTLOCATION + " ON " + _
                           stpCreatedNoExtensionTable + "." + astrReservedFieldTranslated_tData(eumTDataSchemaDef.LocationID) + _
                           " = " + gTLOCATION + "." + astrReservedFieldTranslated_tblLocation(eumTableLocationSchemaDef.LocationID)

            Dim bl As DialogResult
            ' 'No' exports the query columns plus LocationID, East and North only.
            bl = MessageBox.Show("Do you want to export other location related info too?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            Dim arrFieldNames As New ArrayList
            Dim arrTdf As New ArrayList
            Dim arrCurrentSelection As New ArrayList
            If bl = DialogResult.Yes Then '///...let it go
                'Test the current selection
                Dim arrOptions As New ArrayList
                arrOptions.Add(gTLOCATION)
                arrOptions.Add("tWell")
                arrOptions.Add(gTLAYER)
                arrOptions.Add("tBoringLog")

                Dim optionForm As New frmAskForUserOptions_ComboBox
                optionForm.UserOptionsAsArraylist = arrOptions
                optionForm.UserOptionIndex = 0
                optionForm.UserMessage = "Choose location related table"
                optionForm.ShowDialog()
                If optionForm.UserCanceled Then Exit Sub

                strLocationTable = optionForm.UserOptionsAsArraylist.Item(optionForm.UserOptionIndex).ToString
                strLocationField = FindLocationFieldByTableName(strLocationTable)
                If Not InitializeFieldsArrayListGeneralByReadingSchemaTable(0, SelectedDataset.ConnectionString, strLocationTable, arrTdf, False) Then Exit Sub
                If Not MakeFieldNameArrayListAsVvlFromTdf(arrTdf, arrFieldNames, "", sError) Then
                    MessageBox.Show(sError)
                    Exit Sub
                End If

                Dim userForm As New frmSimpleLogicFieldsSelectorWithRestriction
                userForm.UserPreSetFieldsList = arrFieldNames
                userForm.UserSetShortFieldName = False
                userForm.ShowDialog()

                If userForm.UserCanceled Then Exit Sub

                arrCurrentSelection = userForm.UserFinalFieldsList
                If arrCurrentSelection.Count = 0 Then
                    MessageBox.Show("User selection is invalid.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                ' Walks backwards because RemoveAt shifts every later item down one place.
                For i As Integer = arrCurrentSelection.Count - 1 To 0 Step -1
                    ' Only for the location table itself: sSql1 already selects LocationID, East
                    ' and North from it, so choosing them again would put the same column into the
                    ' result twice.
                    If strLocationTable.ToLower = gTLOCATION.ToLower Then
                        '//Remove the reserved fields from specific table query.
                        '// specific table query is focused on specific group
                        '// the reserved field would duplicate if located within the same table.
                        If arrCurrentSelection(i).fieldName.ToString.ToLower = astrReservedFieldTranslated_tblLocation(eumTableLocationSchemaDef.LocationID).ToLower OrElse _
                            arrCurrentSelection(i).fieldName.ToString.ToLower = astrReservedFieldTranslated_tblLocation(eumTableLocationSchemaDef.East).ToLower OrElse _
                            arrCurrentSelection(i).fieldName.ToString.ToLower = astrReservedFieldTranslated_tblLocation(eumTableLocationSchemaDef.North).ToLower Then
                            '//Remove those fields which would appeared in temptable as
                            '//BTW: below logic is not quite right, here we show tblLocation has higher priority than 
                            '//other location related table.... unless we can make sure those location related tables are
                            '//conform to reserved field name as defined in modTableStructure....
                            '//We will assume the field name in location related table are conform to the reserved field name
                            arrCurrentSelection.RemoveAt(i)
                        End If
                    End If
                Next

                ' The selection can become empty here when the user picked only reserved location
                ' fields.
                If arrCurrentSelection.Count = 0 Then
                    MessageBox.Show("User selection is invalid." + vbCrLf + _
                                    "You chose some columns from table " + gTLOCATION + " which are reserved for shapefile export by defualt." + vbCrLf + _
                                    "If that is all you need, you don't have to choose any columns here.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If


                For i As Integer = 0 To arrCurrentSelection.Count - 1
                    ' Brackets keep table and field names with spaces or reserved words valid in
                    ' Access SQL.
                    sSql1 += ", [" + strLocationTable + "].[" + arrCurrentSelection(i).ToString + "]"
                Next

                '// finally add extra field to query 
                If strLocationTable.ToLower = gTLOCATION.ToLower = False Then
                    '//Extra 
                    sSqlFrom = "(" + sSqlFrom + ") LEFT JOIN " + strLocationTable + " ON " + _
                           stpCreatedNoExtensionTable + "." + astrReservedFieldTranslated_tData(eumTDataSchemaDef.LocationID) + _
                           " = " + strLocationTable + "." + strLocationField
                End If
                '// END - Extra Table 
            End If

            '1b. then based on the NORMAL table created in step 1a, create another table without extension name which is DBF favor
            sSql = sSql1 & " INTO " + stpExtendedTableHasNoExtension + _
                    " FROM " + sSqlFrom

            ' When the chosen table is the location table, no second join is added because its
            ' columns already come from the first LEFT JOIN.
            If Not CreateTableSilentlyInAccess(sSql, stpExtendedTableHasNoExtension, SelectedDataset.EpiDatasetPath, sError) Then
                MessageBox.Show(sError, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                InsertMessage(sError, True)
                Exit Sub
            End If


            Dim arrExportTdf As New ArrayList
            Dim arrExportFields As New ArrayList
            If Not InitializeFieldsArrayListGeneralByReadingSchemaTable(0, SelectedDataset.ConnectionString, stpExtendedTableHasNoExtension, arrExportTdf, False) Then Exit Sub
            If Not MakeFieldNameArrayListAsVvlFromTdf(arrExportTdf, arrExportFields, "", sError) Then
                MessageBox.Show(sError)
                Exit Sub
            End If

            ' If qualified for MetaGIS, continue to convert
            'dbf file required, as in VBA, a dbf file will be the auto play criteria
            'dbf file can be opened and closed only once
            isConformToArc = True
            sError = ""
            ' The shapefile needs both coordinate columns. Without them the export is not rejected
            ' outright; it goes to the fix-up dialog with this message.
            If Not FoundTextInReservedTextArrayList("EASTCOORDINATE", arrExportFields) OrElse Not FoundTextInReservedTextArrayList("NORTHCOORDINATE", arrExportFields) Then
                sError = "Field EASTCOORDINATE and/or NORTHCOORDINATE is required."
                isConformToArc = False
            End If

            ' Flags are reset so that each export builds its own selection from the checklist.
            For i As Integer = 0 To arrExportFields.Count - 1
                arrExportFields.Item(i).FieldFlag = False
            Next

            For i As Integer = 0 To arrExportFields.Count - 1
                fieldFullName = arrExportFields.Item(i).ToString
                ' Strips the "table." prefix by skipping the table name plus the dot, e.g.
                ' "<temp>.Depth" gives "Depth", so a field can match a checklist entry listed with
                ' or without its table name.
                If InStr(fieldFullName, stpCreatedNoExtensionTable, CompareMethod.Text) > 0 Then
                    fieldStrippedName = Mid(fieldFullName, Len(stpCreatedNoExtensionTable) + 2)
                Else
                    fieldStrippedName = ""
                End If

                isFound = False
                For j = 0 To chklstFields.Items.Count - 1
                    If fieldFullName.ToLower = chklstFields.Items.Item(j).ToString.ToLower OrElse _
                            fieldStrippedName.ToLower = chklstFields.Items.Item(j).ToString.ToLower Then
                        isFound = True
                        Exit For
                    End If
                Next

                'meta query does not include reserved fields LocationID, EndTime, StartTime
                If isFound Then
                    arrExportFields.Item(i).FieldFlag = Me.chklstFields.GetItemChecked(j)
                Else
                    ' Fields not listed in chklstFields, such as the location columns added by the
                    ' join, are always exported.
                    arrExportFields.Item(i).FieldFlag = True
                End If
            Next

            Dim iTotalTextCount As Integer = 0
            Dim iMaxTextCount As Integer = 4000
            Dim strTooLongTextFields As String = ""
            ' Field names in a DBF file hold at most 10 characters.
            Dim iMaxFieldNameLength As Integer = 10

            If isConformToArc Then
                'International enable, with short field name implemented and handled automatically
                For i As Integer = 0 To arrExportFields.Count - 1
                    If arrExportFields.Item(i).FieldFlag = True OrElse Me.cmnuExportAllDataset.Checked Then
                        Dim tmpFieldNameShort As String
                        tmpFieldNameShort = arrExportFields.Item(i).ToString.ToLower
                        ' Names are cut to the 10-character DBF limit and compared in lower case,
                        ' e.g. "northcoordinate" becomes "northcoord", so two long names sharing
                        ' their first 10 letters collide. Only pairs where both fields are
                        ' flagged, or all fields are exported, count, and the first collision ends
                        ' the search.
                        If Len(tmpFieldNameShort) >= iMaxFieldNameLength Then tmpFieldNameShort = Mid(tmpFieldNameShort, 1, iMaxFieldNameLength)
                        '//...check if the same short name whether we will need to change to another name 
                        'for example, we may suggest to change to '_field_1' and '_field_2' seperately
                        'or we just test if short name conflicts and report it then let the user decide
                        For j = 0 To arrExportFields.Count - 1
                            If i <> j Then '//...skip its own name
                                If arrExportFields.Item(j).FieldFlag = True OrElse Me.cmnuExportAllDataset.Checked Then
                                    '//must be checked to count
                                    Dim tmpFieldNameShort1 As String
                                    tmpFieldNameShort1 = arrExportFields.Item(j).ToString.ToLower
                                    If Len(tmpFieldNameShort1) >= iMaxFieldNameLength Then tmpFieldNameShort1 = Mid(tmpFieldNameShort1, 1, iMaxFieldNameLength)
                                    If tmpFieldNameShort.ToLower = tmpFieldNameShort1.ToLower Then
                                        isConformToArc = False
                                        sError = "2 fields will have the the same short name: " + tmpFieldNameShort + " from " + arrExportFields.Item(i).ToString + " and " + arrExportFields.Item(j).ToString
                                        Exit For
                                    End If
                                End If
                            End If
                        Next

                        If Not isConformToArc Then Exit For
                    End If
                Next
            End If

            If isConformToArc Then
                For i As Integer = 0 To arrExportFields.Count - 1
                    If arrExportFields.Item(i).FieldFlag = True OrElse Me.cmnuExportAllDataset.Checked Then
                        ' DBF cannot hold memo columns, so any exported memo field fails the
                        ' check.
                        If arrExportFields.Item(i).FieldDescription.ToString.ToUpper = "Memo".ToUpper Then
                            sError = "Memo field is invalid: " + arrExportFields.Item(i).ToString
                            isConformToArc = False
                            Exit For
                        End If
                    End If
                Next
            End If

            If isConformToArc Then
                For i As Integer = 0 To arrExportFields.Count - 1
                    If arrExportFields.Item(i).FieldDataFormat.ToString.ToUpper = "system.string".ToUpper Then
                        iTotalTextCount += CInt(arrExportFields.Item(i).FieldCategory.ToString)
                        ' 255 is the largest text length, so those fields are listed in the
                        ' message as the likely cause. FieldCategory holds the text length; e.g.
                        ' 16 fields of 255 give 4080, which is over 4000 and fails the check.
                        If CInt(arrExportFields.Item(i).FieldCategory.ToString) = 255 Then
                            If Len(strTooLongTextFields) = 0 Then
                                strTooLongTextFields = arrExportFields.Item(i).ToString
                            Else
                                strTooLongTextFields = strTooLongTextFields + ", " + arrExportFields.Item(i).ToString
                            End If
                        End If
                    End If
                Next

                If iTotalTextCount > iMaxTextCount Then
                    sError = "Invalid selection: too many text fields which may exceed the maximum record length. " + strTooLongTextFields
                    isConformToArc = False
                End If
            End If

            ' Unless a narrowed selection is made below, every column of the joined table is
            ' exported.
            Dim stpExportTable As String = stpExtendedTableHasNoExtension
            isExportFromSelection = False
            Dim arrExportSelection As New ArrayList

            ' 'Yes' lets the selector fix the selection by itself and shows the dialog only if
            ' WrapupFinalSelection fails; 'No' opens the dialog directly. Both paths export only
            ' the fields the selector returns.
            If Not isConformToArc Then
                ans = MessageBox.Show("Shapefile requires a DBF format file which has restrictions that your selection does not satisfy: " + vbCrLf + vbCrLf + _
                             sError + vbCrLf + vbCrLf + _
                             g_objPublic.EPI_PRODUCTNAME + " can fix the problem automatically for you, do you want to proceed?" + vbCrLf + vbCrLf + _
                             "Click 'Yes' to proceed, click 'No' to manually solve the problem.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                Dim formX As New frmSimpleLogicFieldsSelectorWithRestriction
                formX.UserPreSetFieldsList = arrExportFields
                formX.UserSetShortFieldName = True
                formX.UserAskExtraCheck = True
                formX.UserMessage = sError

                'simple start up without options just to let the user confirm accept the result
                If ans = DialogResult.No Then
                    formX.ShowDialog()
                    If formX.UserCanceled Then Exit Sub
                Else
                    formX.StartUpByItself()
                    If formX.WrapupFinalSelection = False Then
                        formX.ShowDialog()
                        If formX.UserCanceled Then Exit Sub
                    End If
                End If

                arrExportSelection = formX.UserFinalFieldsList
                isExportFromSelection = True

            ElseIf Me.cmnuExportSelectionOnly.Checked Then
                'above, it may be the table which contains some stupid field, so we only want to export the selection result 'only'
                '//This should be certain criteria filtering the required data on multiple tables or in one specific table
                isExportFromSelection = True

                ' Only the checked fields are copied into the narrowed table.
                For i As Integer = 0 To arrExportFields.Count - 1
                    If arrExportFields.Item(i).FieldFlag Then
                        arrExportSelection.Add(arrExportFields.Item(i))
                    End If
                Next
            End If

            If isExportFromSelection Then
                stpExportTable = TEMPTABLENAME + CStr(g_intSQLID)
                g_intSQLID += 1

                Dim addingListFields As String

                addingListFields = "SELECT "
                'use the table reference to create our own SQLSTATEMENT
                'make the field name short enough to include in the dbf file
                For i As Integer = 0 To arrExportSelection.Count - 1
                    ' When the display name differs from FieldName, the selector has assigned a
                    ' short name, so the column is aliased with AS; the DBF column then carries
                    ' that name, which must fit the 10-character limit.
                    If arrExportSelection.Item(i).FieldName.ToString.ToLower = arrExportSelection.Item(i).ToString.ToLower Then
                        If i = 0 Then
                            addingListFields = addingListFields + arrExportSelection.Item(i).ToString
                        Else
                            addingListFields = addingListFields + ", " + arrExportSelection.Item(i).ToString
                        End If
                    Else
                        'As Shape require every field to have its own short name to write to dbf
                        If i = 0 Then
                            addingListFields = addingListFields + arrExportSelection.Item(i).FieldName.ToString + " AS " + arrExportSelection.Item(i).ToString
                        Else
                            addingListFields = addingListFields + ", " + arrExportSelection.Item(i).FieldName.ToString + " AS " + arrExportSelection.Item(i).ToString
                        End If
                    End If
                Next


                addingListFields = addingListFields + " INTO " + stpExportTable + " FROM " + stpExtendedTableHasNoExtension
                If Not CreateTableSilentlyInAccess(addingListFields, stpExportTable, SelectedDataset.EpiDatasetPath, sError) Then
                    MessageBox.Show(sError, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    InsertMessage(sError, True)
                    Exit Sub
                End If

            End If


            ' SELECT INTO fails when the target file already exists, so any previous DBF is
            ' removed first.
            If System.IO.File.Exists(stpDBF) Then System.IO.File.Delete(stpDBF)
            If System.IO.File.Exists(stpShape) Then System.IO.File.Delete(stpShape)

            'As we round building of temp table, we can simply select all filds into table
            Dim querySelect As String = "SELECT * INTO [dBase IV; DATABASE=" + directoryPart + "].[" + namePart2 + "]" + _
                    " FROM " + stpExportTable

            ' AndAlso runs Table2Arc only after the DBF was written. If either step fails, no
            ' success message is shown and the DBF is not renamed.
            If RunQueryInAccess(querySelect, SelectedDataset.EpiDatasetPath) AndAlso Table2Arc(SelectedDataset.EpiDatasetPath, directoryPart, namePart1, stpExportTable) Then
                MessageBox.Show("The query result was exported successfully." + vbCrLf + s_ShpFileFullPath, "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)

                'change name when necessary
                'our temp table is title DB4 but should be dbf
                If bTooLongName = True Then
                    ' The DBF was written under its 8-character name; this gives it back the full
                    ' name that matches the .shp file.
                    System.IO.File.Move(stpDBF, stpShape)
                End If

                InsertMessage("The query result was exported as shapefile successfully. " + Chr(9) + Chr(9) + s_ShpFileFullPath, False)
            End If

        Catch ex As Exception
            ' Err is filled in by the Catch, so its description and number describe the exception
            ' that was caught.
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
    Private Sub cmnuExportToEI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportToEI.Click
        TempExportToEnviroInsite()

    End Sub

End Class
End Namespace
