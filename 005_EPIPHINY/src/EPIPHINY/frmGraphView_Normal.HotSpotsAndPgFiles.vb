' Handles clicks and cursor moves on the Pesgo1 chart and saves or loads its .pg graph files.
' Cursor moves and data hotspot events both go through ShowDataHotPoint, which writes a readable
' description of the point into lblDataPoint and stores a SQL query for the matching source rows
' in lblDataPoint.Tag. Double-clicking a hotspot or the label then opens that stored query in a
' popup record form, so ShowDataHotPoint must have run first. Saving writes the chart's .pg file
' plus an XML list describing each subset beside it. Opening either takes only styles through a
' preview form or hands the file to OpenPGFileAndRefillTheSubsets.
Imports System.Math
Imports System.Data.OleDb
Imports System.Xml


Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums

Imports EltaTix
Imports ValiTest.GeneralIO

Imports SensorDataFastLane

Namespace EPIPHINY
Partial Public Class frmGraphView_Normal
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' ShowDataHotPoint runs on every hotspot event, single or double click, so the label and its
    ''' Tag always describe this point before any popup opens; if it fails, nothing is opened.
    ''' </summary>
    Private Sub Pesgo1_PeDataHotSpot(ByVal sender As Object, ByVal e As Gigasoft.ProEssentials.EventArg.DataHotSpotEventArgs) Handles Pesgo1.PeDataHotSpot
        ' Event will fire when user dbl clicks on a data hotpoint
        ' This will provide us with just the index value pair
        Try

            Dim intSubsetIndex As Integer = e.SubsetIndex
            Dim intPointIndex As Integer = e.PointIndex

            If ShowDataHotPoint(intSubsetIndex, intPointIndex) = False Then
                Exit Sub
            End If

            Dim strSubsetLabel As String = Pesgo1.PeString.SubsetLabels(intSubsetIndex)
            ' ShowDataHotPoint has just returned True, so Tag holds the query it built for this
            ' subset and point.
            Dim strSQLtoOpen As String = lblDataPoint.Tag.ToString

            ' A popup opens only on a double click and only when the subset has a non-empty label.
            If e.DoubleClick And Len(strSubsetLabel) > 0 Then
                ' lets me test this so we know the event also handles double click

                If chkPopAllInOne.Checked = True Then
                    ' With chkPopAllInOne checked, the one shared floating form is reused
                    ' read-only and each double click replaces its query; otherwise every double
                    ' click creates a new, editable frmPopupRecord.
                    frmFloatingPopUpDataPoint.OpenAsFloatingSingleWindow = True
                    frmFloatingPopUpDataPoint.OpenAsReadOnly = True
                    frmFloatingPopUpDataPoint.QueryCurrent.SQL_Statement = strSQLtoOpen
                    frmFloatingPopUpDataPoint.RefreshEverything()
                    frmFloatingPopUpDataPoint.Show()
                Else
                    Dim frmNewPopupDetail As New frmPopupRecord
                    frmNewPopupDetail.OpenAsFloatingSingleWindow = False
                    frmNewPopupDetail.OpenAsReadOnly = False
                    frmNewPopupDetail.QueryCurrent.SQL_Statement = strSQLtoOpen
                    frmNewPopupDetail.OpenWithPresetFieldSelection = False
                    frmNewPopupDetail.RefreshEverything()
                    frmNewPopupDetail.Show()

                End If


            End If

        Catch ex As Exception
            ' Any error is shown in a message box and swallowed, so the chart keeps running.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only refreshes the label and Tag for the point under the cursor; the Boolean result is
    ''' ignored because nothing is opened here.
    ''' </summary>
    Private Sub Pesgo1_PeCursorMoved(ByVal sender As Object, ByVal e As System.EventArgs) Handles Pesgo1.PeCursorMoved
        Try


            'Get the current graph cursor Subset.
            Dim intSubsetIndex As Integer = Pesgo1.PeUserInterface.Cursor.Subset
            'Get the current graph cursor Point.
            Dim intPointIndex As Integer = Pesgo1.PeUserInterface.Cursor.Point

            ' On failure ShowDataHotPoint leaves the label empty, which makes a later label double
            ' click do nothing.
            ShowDataHotPoint(intSubsetIndex, intPointIndex)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reopens the query last stored by ShowDataHotPoint, so a user can open the record after
    ''' moving the cursor onto a point.
    ''' </summary>
    Private Sub lblDataPoint_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDataPoint.DoubleClick
        ' An empty label means the last ShowDataHotPoint call failed or never ran.
        If Len(lblDataPoint.Text) = 0 Then
            Exit Sub
        End If

        If lblDataPoint.Tag Is Nothing Then
            Exit Sub
        End If
        If Len(lblDataPoint.Tag.ToString) = 0 Then
            Exit Sub
        End If

        Try

            Dim strSQLtoOpen As String = lblDataPoint.Tag.ToString

            ' Same popup choice as in the hotspot handler: shared read-only form or a new editable
            ' one.
            If chkPopAllInOne.Checked = True Then
                frmFloatingPopUpDataPoint.OpenAsFloatingSingleWindow = True
                frmFloatingPopUpDataPoint.OpenAsReadOnly = True
                frmFloatingPopUpDataPoint.QueryCurrent.SQL_Statement = strSQLtoOpen
                frmFloatingPopUpDataPoint.RefreshEverything()
                frmFloatingPopUpDataPoint.Show()
            Else
                Dim frmNewPopupDetail As New frmPopupRecord
                frmNewPopupDetail.OpenAsFloatingSingleWindow = False
                frmNewPopupDetail.OpenAsReadOnly = False
                frmNewPopupDetail.QueryCurrent.SQL_Statement = strSQLtoOpen
                frmNewPopupDetail.OpenWithPresetFieldSelection = False
                frmNewPopupDetail.RefreshEverything()
                frmNewPopupDetail.Show()

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The prompt is prefilled with "AnnotationIndex: n" rather than the annotation text itself.
    ''' </summary>
    Private Sub Pesgo1_PeXAxisAnnotHotSpot(ByVal sender As Object, ByVal e As Gigasoft.ProEssentials.EventArg.GraphAnnotHotSpotEventArgs) Handles Pesgo1.PeXAxisAnnotHotSpot
        Try
            'Get the current graph X axis annotation.
            Dim strX_Axis As String = "AnnotationIndex: " & e.AnnotationIndex
            ' InputBox returns an empty string on Cancel, so Cancel and an unchanged entry
            ' (compared case-insensitively) both leave the handler.
            Dim strNewX_Axis As String = InputBox("Please enter a new X Annotation.", g_objPublic.EPI_PRODUCTNAME, strX_Axis)
            ' nothing was returned
            If Len(strNewX_Axis) = 0 Or strX_Axis.ToUpper = strNewX_Axis.ToUpper Then Exit Sub


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same prompt and exit rules as the X axis handler, for the Y axis annotation.
    ''' </summary>
    Private Sub Pesgo1_PeYAxisAnnotHotSpot(ByVal sender As Object, ByVal e As Gigasoft.ProEssentials.EventArg.GraphAnnotHotSpotEventArgs) Handles Pesgo1.PeYAxisAnnotHotSpot
        Try
            'Get the current graph Y axis annotation.
            Dim strY_Axis As String = "AnnotationIndex: " & e.AnnotationIndex
            Dim strNewY_Axis As String = InputBox("Please enter a new Y Annotation.", g_objPublic.EPI_PRODUCTNAME, strY_Axis)
            ' nothing was returned
            If Len(strNewY_Axis) = 0 Or strY_Axis.ToUpper = strNewY_Axis.ToUpper Then Exit Sub


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when it has built both the label text and the SQL in lblDataPoint.Tag; the
    ''' subset label is expected to read "Parameter | Location" (or the reverse), and a label
    ''' without " | " is looked up through SearchSubsetName.
    ''' </summary>
    Private Function ShowDataHotPoint(ByVal intGivenSubsetIndex As Integer, ByVal intGivenPointIndex As Integer) As Boolean
        Try
            Dim strLocationName, strFieldNameY As String
            Dim strParameterAndLocationFromTestName As String
            Dim dtmValueX As DateTime
            Dim strValueCategory As String
            Dim strSQLtoOpen As String
            Dim strValueX As String
            Dim strValueY As String
            Dim strSubsetCategory, strUnitName As String
            Dim strTemp As String

            strValueX = ""
            ' Clearing the label first means every failure path leaves it empty, which the label
            ' double-click handler treats as nothing to open.
            lblDataPoint.Text = ""
            strValueY = Pesgo1.PeData.Yii(intGivenSubsetIndex, intGivenPointIndex)
            If GraphingTimeSeries = True Then
                ' In time-series mode the X data holds OLE Automation date numbers; the fractional
                ' part is the time of day, so x.5 becomes 12:00.
                dtmValueX = DateTime.FromOADate(Pesgo1.PeData.Xii(intGivenSubsetIndex, intGivenPointIndex))
            Else
                strValueX = Pesgo1.PeData.Xii(intGivenSubsetIndex, intGivenPointIndex)
            End If
            strParameterAndLocationFromTestName = Pesgo1.PeString.SubsetLabels(intGivenSubsetIndex)
            strSubsetCategory = aCurrentSetups.Item(intGivenSubsetIndex).ToString
            strUnitName = aCurrentSetups.Item(intGivenSubsetIndex).UnitName.ToString

            strLocationName = ""

            ' InStr returns 0 when the separator is absent, as with labels set for the index
            ' display.
            If InStr(strParameterAndLocationFromTestName, " | ", CompareMethod.Text) = 0 Then
                ' ok this better be something where the label was set fresh..like the index display or something
                ' let let me see if I can match it to the category name and test something


                If SearchSubsetName(strParameterAndLocationFromTestName, strLocationName, strUnitName) = True Then
                    ' ok we got a response lets just use that
                ElseIf SearchSubsetName(strSubsetCategory, strLocationName, strUnitName) = True Then
                    ' ok we got a response lets just use that
                Else
                    ' Both lookups, first by label and then by the setup's category text, failed
                    ' to fill strLocationName.
                    InsertMessage("Could not find Parameter and Location value.", True)
                    ShowDataHotPoint = False
                    Exit Function

                End If
            Else
                strLocationName = strParameterAndLocationFromTestName
            End If

            If Len(strLocationName) > 0 Then
                ' The brackets are part of the label and the Mid arithmetic below depends on them;
                ' "pH | Well1" becomes "[pH | Well1]".
                strLocationName = "[" & strLocationName & "]"
            End If

            If GraphingTimeSeries = True Then
                lblDataPoint.Text = strLocationName & "      " & dtmValueX.ToString & "      " & strValueY & "      " & strUnitName
            Else
                lblDataPoint.Text = strLocationName & "      " & GraphingFieldNameX & ":" & strValueX & "      " & strValueY & "      " & strUnitName
            End If



            ' remove the label from the front
            If InStr(strLocationName, " | ", CompareMethod.Text) > 0 Then
                ' For "[pH | Well1]" the separator starts at 4, so Mid(s, 2, 2) gives "pH"; then
                ' Mid(s, 2 + 5) gives "Well1]" and the last character is dropped, leaving "Well1".
                strFieldNameY = Mid(strLocationName, 2, InStr(strLocationName, " | ", CompareMethod.Text) - 2)
                strLocationName = Mid(strLocationName, Len(strFieldNameY) + 5)
                strLocationName = Mid(strLocationName, 1, Len(strLocationName) - 1)
            Else
                ' A name found by SearchSubsetName that has no " | " cannot be split, so the point
                ' cannot be queried.
                lblDataPoint.Text = ""
                InsertMessage("Could not find Parameter and Location value.", True)
                ShowDataHotPoint = False
                Exit Function

            End If

            ' When subsets are not sorted by parameter the label holds the two parts the other way
            ' round, so they are swapped; afterwards strFieldNameY holds the parameter and
            ' strLocationName the location in both cases.
            If SubsetSortedByParameter = True Then
                ' this is fine the way it is 
            Else
                ' reverse then they are strLocationName and strFieldNameLocation
                strTemp = strFieldNameY
                strFieldNameY = strLocationName
                strLocationName = strTemp
            End If

            ' Outside time-series mode dtmValueX keeps its default value, and this result is only
            ' used by the time-series query.
            strValueCategory = g_objConnString.DateTimeFormatHandler_YYYYMMDD_HHMMSS(dtmValueX)

            Dim strUnitNameModified As String = ""
            ' An empty unit is matched with IS NULL instead of comparing against an empty string.
            If Len(strUnitName) = 0 Then
                strUnitNameModified = " IS NULL"
            Else
                ' Doubling embedded double quotes keeps the literal intact: 5"A becomes "5""A".
                strUnitNameModified = " = """ & strUnitName.Replace("""", """""") & """"
            End If

            If GraphingTimeSeries = True Then
                ' The current query becomes a subquery filtered on parameter (reserved field 3),
                ' location, unit (reserved field 6) and the exact timestamp (reserved field 1) as
                ' a #...# date literal.
                strSQLtoOpen = "SELECT *  FROM (" & QueryCurrent.SQL_Statement & ")  WHERE ([" _
            & astrReservedFieldTranslated_tData(3) & "] = """ & strFieldNameY.Replace("""", """""") & """ AND [" _
            & GraphingLocationName & "] = """ & strLocationName.Replace("""", """""") & """" & _
            " AND [" & astrReservedFieldTranslated_tData(6) & "]" & strUnitNameModified & " AND [" _
            & astrReservedFieldTranslated_tData(1) & "] = #" & strValueCategory & "#)  ORDER BY ["
                strSQLtoOpen = strSQLtoOpen & astrReservedFieldTranslated_tData(1) & "]"
            Else
                ' In X/Y mode the X value goes into the comparison unquoted, so the X field is
                ' treated as a number.
                strSQLtoOpen = "SELECT *  FROM (" & QueryCurrent.SQL_Statement & ")  WHERE ([" _
         & astrReservedFieldTranslated_tData(3) & "] = """ & strFieldNameY.Replace("""", """""") & """ AND [" _
         & GraphingLocationName & "] = """ & strLocationName.Replace("""", """""") & """" & _
         " AND [" & astrReservedFieldTranslated_tData(6) & "]" & strUnitNameModified & " AND [" _
         & GraphingFieldNameX & "] = " & strValueX & ")  ORDER BY ["
                strSQLtoOpen = strSQLtoOpen & GraphingFieldNameX & "]"
            End If


            ' The statement uses #dates#, [names] and double-quoted strings; it is passed through
            ' the date handler and then the name handler for the active connection type before it
            ' is stored.
            modSystem.g_objConnString.DateTimeFormatHandler(QR_DB_SQL.ConnectionTypeIndex, strSQLtoOpen)
            modSystem.g_objConnString.TableAndFieldNameHandler(QR_DB_SQL.ConnectionTypeIndex, strSQLtoOpen)



            ' The Tag is how the query reaches both double-click handlers.
            lblDataPoint.Tag = strSQLtoOpen
            ShowDataHotPoint = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            ShowDataHotPoint = False
        End Try
    End Function

    ''' <summary>
    ''' Saving writes the chart with ProEssentials, then a companion XML list with one entry per
    ''' current subset so the graph can later be matched back to its parameters and locations.
    ''' </summary>
    Private Sub btnSaveToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveToFile.Click
        Try

            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save a graph"
                .Filter = "Graph File (*.pg)|*.pg|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            ' Cancel leaves before any file is written.
            If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then Return
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            Dim strGraphPGFile As String = SaveFileDialog1.FileName



            ' The .pg file is written before WrapUpTheCurrentSetups, so only the XML reflects the
            ' setups after that call.
            Pesgo1.PeFunction.SaveObjectToFile(strGraphPGFile)

            ' begin to update the aCurrentSetups
            WrapUpTheCurrentSetups()

            ' ok lets build a simple qvl of the graph file and valid subset
            ' paramter to give us some sort of argument when opening the graph
            Dim aGraphFieldSetup As New ArrayList
            For i = 0 To aCurrentSetups.Count - 1
                ' Every entry gets table "GraphPgSupport", field "SubsetConfigs" and the same
                ' SubsetSortedByParameter flag, which is exactly what ValiDatePgSupportArray
                ' checks.
                Dim objDetail As New clsValidValueList
                objDetail.FieldTableName = "GraphPgSupport"
                objDetail.FieldName = "SubsetConfigs"
                objDetail.FieldValidValue = aCurrentSetups(i).SubsetLabel().ToString
                objDetail.FieldDescription = aCurrentSetups(i).SubsetLegendLable.ToString
                objDetail.FieldDataFormat = aCurrentSetups(i).ParameterName.ToString
                objDetail.FieldCategory = aCurrentSetups(i).LocationName.ToString
                objDetail.FieldFlag = SubsetSortedByParameter
                aGraphFieldSetup.Add(objDetail)
            Next

            ' The XML takes the graph file's name with its extension changed: a.pg gives a.xml in
            ' the same folder.
            Dim strVVLFile As String = System.IO.Path.ChangeExtension(strGraphPGFile, ".xml")
            Call SaveValidValueListCollection(aGraphFieldSetup, True, strVVLFile)

            InsertMessage("Graph is saved as " & strGraphPGFile, False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                   MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Applies only the look of a saved graph (subset styles, subchart plot methods and text
    ''' setups) to the current data, after the user confirms it in a preview form.
    ''' </summary>
    Private Sub btnOpenPgFormatOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenPgFormatOnly.Click
        Try

            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a graph"
                .Filter = "Graph File (*.pg)|*.pg|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then Return
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            Dim strGraphPGFile As String = OpenFileDialog1.FileName

            Dim frmGraphPreview As New frmGraphPreview
            frmGraphPreview.GraphPGFilePath = strGraphPGFile
            frmGraphPreview.ShowDialog()
            ' On cancel the preview is disposed and the current graph is left untouched.
            If frmGraphPreview.UserCanceled = True Then
                frmGraphPreview.Dispose()
                Exit Sub
            End If

            ' The current setups are dumped to the previous ones before any style is overwritten.
            Call DumpCurrentSetupsToPrevious()
            aCurrentStylesReadFromPG.Clear()
            aCurrentSubchartsReadFromPG.Clear()
            aCurrentStylesReadFromPG = frmGraphPreview.GraphStyleCollection
            aCurrentSubchartsReadFromPG = frmGraphPreview.GraphSubchartCollection
            objCurrentTextSetups = frmGraphPreview.GraphTextSetups
            Call ApplyTextSetups()

            ' Style stickiness is forced on while the graph is rebuilt and restored only when the
            ' refresh succeeds; on failure it stays checked.
            Dim bChkWasChecked As Boolean = chkStyleSticky.Checked
            chkStyleSticky.Checked = True
            Dim i As Integer
            ' Only subsets present in both lists are restyled: with 5 current subsets and 3 read
            ' styles, the first 3 change and the last 2 keep theirs.
            Dim intMax As Integer = Min(aCurrentSetups.Count, aCurrentStylesReadFromPG.Count)
            For i = 0 To intMax - 1
                aCurrentSetups(i).SubsetColors = aCurrentStylesReadFromPG(i).SubsetColors
                aCurrentSetups(i).SubsetLineTypes = aCurrentStylesReadFromPG(i).SubsetLineTypes
                aCurrentSetups(i).SubsetPointTypes = aCurrentStylesReadFromPG(i).SubsetPointTypes
                aCurrentSetups(i).SubsetPlotMethod() = aCurrentStylesReadFromPG(i).SubsetPlotMethod
            Next

            ' wanted to put here to loop through all the subcharts to find out what we have


            For i = 0 To aCurrentSubchartsReadFromPG.Count - 1
                ' WorkingAxis selects which subchart the plot method applies to; it is set back to
                ' 0 after each assignment so later code works on the default axis.
                Pesgo1.PeGrid.WorkingAxis = i
                Pesgo1.PePlot.Method = aCurrentSubchartsReadFromPG(i).SubchartPlotMethod
                Pesgo1.PeGrid.WorkingAxis = 0 ' go back to the default 
            Next
            frmGraphPreview.Dispose()

            ' The graph is rebuilt from aCurrentSetups, which now carry the styles read from the
            ' file.
            If BasedOnCurrentSetupRefreshTheGraph() = True Then
                chkStyleSticky.Checked = bChkWasChecked
                InsertMessage("Open graph format from " & strGraphPGFile, False)
            Else
                InsertMessage("Failed to open graph format from " & strGraphPGFile, True)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                   MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads both format and data; after the file dialog, all the work is done by
    ''' OpenPGFileAndRefillTheSubsets.
    ''' </summary>
    Private Sub btnOpenPgFormatAndData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenPgFormatAndData.Click
        Try

            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a graph"
                .Filter = "Graph File (*.pg)|*.pg|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then Return
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)


            Dim strGraphPGFile As String = OpenFileDialog1.FileName
            OpenPGFileAndRefillTheSubsets(strGraphPGFile)


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                   MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' True only when the list is non-empty, has exactly intTotalNumber entries, every entry is
    ''' tagged GraphPgSupport/SubsetConfigs (case-insensitively) and every FieldFlag equals the
    ''' first one's; 3 entries against an expected 4 gives False.
    ''' </summary>
    Private Function ValiDatePgSupportArray(ByVal aGivenCollectionAsVVL As ArrayList, ByVal intTotalNumber As Integer) As Boolean
        Try
            ' Or evaluates all three tests, which is harmless here; a Nothing list would throw, be
            ' reported, and yield False.
            If aGivenCollectionAsVVL.Count = 0 Or intTotalNumber = 0 Or aGivenCollectionAsVVL.Count <> intTotalNumber Then Return False
            Dim i As Integer
            ' Walking backwards changes nothing, because any single mismatch returns False at
            ' once.
            For i = aGivenCollectionAsVVL.Count - 1 To 0 Step -1
                If aGivenCollectionAsVVL(i).FieldTableName.ToString.ToLower <> "GraphPgSupport".ToLower Then Return False
                If aGivenCollectionAsVVL(i).FieldName.ToString.ToLower <> "SubsetConfigs".ToLower Then Return False
                If aGivenCollectionAsVVL(0).FieldFlag <> aGivenCollectionAsVVL(i).FieldFlag Then Return False
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                   MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


End Class
End Namespace
