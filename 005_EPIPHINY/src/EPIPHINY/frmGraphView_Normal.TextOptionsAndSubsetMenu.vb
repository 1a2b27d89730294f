' Loads a saved chart file and its optional xml field list into this form, and handles the title
' and axis text controls and the subchart context menu. OpenPGFileAndRefillTheSubsets shows a
' preview dialog and takes its subset, subchart and text collections. It applies the text, loads
' the chart into Pesgo1, and rebuilds the two sort-order lists aSubItem_PL and aSubItem_LP and the
' six subchart list boxes. The context menu popup stores the clicked subchart number (1-6) in
' ctxMoreSubsetOptions.Tag. ShowContextMenuWithChoice reads that number back, edits copies of the
' list items in a dialog, and copies only their plot method back. The Hide/Show combos keep hidden
' text in each text box's Tag.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums
Imports System.IO


Namespace EPIPHINY
Partial Public Class frmGraphView_Normal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False if the user cancels the preview or anything throws, and True once the chart,
    ''' lists and labels are rebuilt. The order matters: the preview supplies the collections, the
    ''' text is applied, and only then is the chart loaded and the list boxes refilled.
    ''' </summary>
    Private Function OpenPGFileAndRefillTheSubsets(ByVal strGivenPGFilePath As String) As Boolean
        Try
            Using frmPreview As New frmGraphPreview
            frmPreview.GraphPGFilePath = strGivenPGFilePath
            frmPreview.ShowDialog()


            ' Cancelling returns here, before any collection is cleared, so the graph already open
            ' stays intact.
            If frmPreview.UserCanceled Then Return False

            ' The old lists are emptied first, and then the fields are pointed at the preview
            ' form's collections.
            aCurrentStylesReadFromPG.Clear()
            aCurrentSubchartsReadFromPG.Clear()
            aCurrentSetups.Clear()

            aCurrentSetups = frmPreview.GraphStyleCollection
            aCurrentSubchartsReadFromPG = frmPreview.GraphSubchartCollection
            objCurrentTextSetups = frmPreview.GraphTextSetups
            End Using
            ' Runs after the Using block has disposed the preview form, but objCurrentTextSetups
            ' still holds the reference it took from it.
            Call Me.ApplyTextSetups()

            Pesgo1.PeFunction.LoadObjectFromFile(strGivenPGFilePath)
            Pesgo1.Refresh()
            ' The point count is read only after the file is loaded and the chart refreshed, so it
            ' matches the new data.
            intMaxPoints = Pesgo1.PeData.Points
            ' Every list is emptied before refilling, so opening a second file does not add to the
            ' items of the first.
            lstSubsetAll.Items.Clear()
            Call Me.ClearAllSubListBox()
            Call OverAllReset(False)
            aSubItem_PL.Clear()
            aSubItem_LP.Clear()

            Dim strParameterLocationFile As String

            ' The xml file must sit beside the pg file with the same name, for example
            ' "C:\charts\trend.pg" becomes "C:\charts\trend.xml". Only the file extension is
            ' changed.
            strParameterLocationFile = Path.ChangeExtension(strGivenPGFilePath, ".xml")

            ' Filled by OpenValidValueListTemplate, with one entry per subset when the xml is
            ' accepted.
            Dim aGeneralStatsFields As New ArrayList

            ' Defaults to parameter-first ordering, which is what the fallback branch and the sort
            ' label use when no valid xml is found.
            Dim blnFieldAZ As Boolean = True

            Dim intCounter As Integer

            ' AndAlso stops at the first failure: the pg file must exist, the xml must open, and
            ' the fields must pass validation against the subset count. Any failure drops to the
            ' generic branch below.
            If File.Exists(strGivenPGFilePath) AndAlso modGroup.OpenValidValueListTemplate(strParameterLocationFile, aGeneralStatsFields) AndAlso ValiDatePgSupportArray(aGeneralStatsFields, aCurrentSetups.Count) Then


                ' The first field's flag alone decides the ordering for the whole graph.
                blnFieldAZ = aGeneralStatsFields(0).FieldFlag


                'Display the correct header names when the PG file has the corresponding xml file
                For intCounter = 0 To aGeneralStatsFields.Count - 1
                    ' Field i is written onto setup i, so the xml fields must be in the same order
                    ' as the chart's subsets.
                    aCurrentSetups(intCounter).SubsetLabel = aGeneralStatsFields(intCounter).ToString()

                    aCurrentSetups(intCounter).SetupLegendDisplayLabel(aGeneralStatsFields(intCounter).FieldDescription.ToString())
                    aCurrentSetups(intCounter).ParameterName = aGeneralStatsFields(intCounter).FieldDataFormat.ToString() 'this might not be a parameter
                    aCurrentSetups(intCounter).LocationName = aGeneralStatsFields(intCounter).FieldCategory.ToString() 'this might not be a location
                Next
                'Adjust the label
                lblDistinctParameter.Text = "Parameter"
                lblDistinctLocation.Text = "Location"

                ' Each setup goes into both lists. The list that matches the current ordering gets
                ' the original object, and the other gets a new copy with its display name
                ' switched or reset. For example, with blnFieldAZ True, aSubItem_PL shares objects
                ' with aCurrentSetups, while aSubItem_LP holds copies that later edits to the
                ' originals do not reach.
                For intCounter = 0 To aCurrentSetups.Count - 1
                    If blnFieldAZ Then
                        aSubItem_PL.Add(aCurrentSetups(intCounter))
                        Dim objTempSetup As clsGraphSubset = New clsGraphSubset()
                        objTempSetup.CopyFromOtherSubset(aCurrentSetups(intCounter))
                        Call objTempSetup.SwitchDisplayName()
                        aSubItem_LP.Add(objTempSetup)
                    Else
                        aSubItem_LP.Add(aCurrentSetups(intCounter))
                        Dim objTempSetup As clsGraphSubset = New clsGraphSubset()
                        objTempSetup.CopyFromOtherSubset(aCurrentSetups(intCounter))
                        Call objTempSetup.ResetDisplayName()
                        aSubItem_PL.Add(objTempSetup)
                    End If
                Next
            Else '   If only when they open a non-epiphiny graph
                lblDistinctParameter.Text = "Parameter/Location"
                lblDistinctLocation.Text = "Location/Parameter"
                ' Without a valid xml, both lists hold the same objects, and the labels show both
                ' possible orders.
                For intCounter = 0 To aCurrentSetups.Count - 1
                    aSubItem_PL.Add(aCurrentSetups(intCounter))
                    aSubItem_LP.Add(aCurrentSetups(intCounter))
                Next
            End If

            ' One comparer sorts both lists. SubsetSortedByParameter is set first from the xml
            ' flag, or to True when there is no xml.
            Dim objClsGraphsubsetComparer As clsSubsetComparer = New clsSubsetComparer()
            Me.SubsetSortedByParameter = blnFieldAZ
            aSubItem_PL.Sort(objClsGraphsubsetComparer)
            aSubItem_LP.Sort(objClsGraphsubsetComparer)
            Dim intSubchartIndex As Integer, intCounterb As Integer
            For intCounterb = 0 To aCurrentSetups.Count - 1
                ' SubChartIndex is zero-based: 0 goes to lstSubset1 and 5 to lstSubset6. Any other
                ' value, such as -1 or 6, puts the subset in lstSubsetAll.
                intSubchartIndex = aCurrentSetups(intCounterb).SubChartIndex
                Select Case intSubchartIndex
                    Case 0
                        lstSubset1.Items.Add(aCurrentSetups(intCounterb))
                    Case 1
                        lstSubset2.Items.Add(aCurrentSetups(intCounterb))
                    Case 2
                        lstSubset3.Items.Add(aCurrentSetups(intCounterb))
                    Case 3
                        lstSubset4.Items.Add(aCurrentSetups(intCounterb))
                    Case 4
                        lstSubset5.Items.Add(aCurrentSetups(intCounterb))
                    Case 5
                        lstSubset6.Items.Add(aCurrentSetups(intCounterb))
                    Case Else
                        lstSubsetAll.Items.Add(aCurrentSetups(intCounterb))
                End Select
            Next


            If blnFieldAZ Then
                lblSort.Text = "Parameter     |     Location"
            Else
                lblSort.Text = "Location     |     Parameter"
            End If


            Call SortSubsets()

            Call Me.InsertMessage("Open graph from " & strGivenPGFilePath, False)
            ' The selected path is recorded only on success. A failed open keeps the previous
            ' value.
            Me.SelectedPgFilePath = strGivenPGFilePath
            Return True
        Catch ex As Exception
            ' The legacy Err object supplies the message and number here, not ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the chart's current colour, line type and point type for each subset index back into
    ''' the matching setup. Colours are stored as the ARGB integer in text form, so opaque red
    ''' becomes "-65536". Setup i is read from chart slot i.
    ''' </summary>
    Private Sub ResetCurrentStyles()
        Try
            If aCurrentSetups.Count = 0 Then Exit Sub
            For intCounter As Integer = 0 To aCurrentSetups.Count - 1
                aCurrentSetups(intCounter).SubsetColors = Pesgo1.PePlot.SubsetColors(intCounter).ToArgb.ToString
                aCurrentSetups(intCounter).SubsetLineTypes = Pesgo1.PePlot.SubsetLineTypes(intCounter)
                aCurrentSetups(intCounter).SubsetPointTypes = Pesgo1.PePlot.SubsetPointTypes(intCounter)
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' For each title, the combo is set to Show (0) first so the text box is enabled while its text
    ''' is written. The X and Y axis combos are then switched to Hide (1), which moves their text
    ''' into Tag and blanks the box. The axis titles therefore end up hidden but can be restored.
    ''' Any exception here is ignored silently.
    ''' </summary>
    Private Sub ApplyTextSetups()
        Try
            cboMainTitleOptions.SelectedIndex = 0
            txtMainTitle.Text = objCurrentTextSetups.MainTitle

            cboSubTitleOptions.SelectedIndex = 0
            txtSubTitle.Text = objCurrentTextSetups.SubTitle

            txtLegendSubTitle.Text = objCurrentTextSetups.LegendLabel

            cboXAxisOptions.SelectedIndex = 0
            txtXAxis.Text = objCurrentTextSetups.XLabel
            cboXAxisOptions.SelectedIndex = 1


            cboYAxisOptions.SelectedIndex = 0
            txtYAxis.Text = objCurrentTextSetups.YLabel
            cboYAxisOptions.SelectedIndex = 1


            ' The stored legend position is used directly as the combo index.
            cboLengendLocation.SelectedIndex = objCurrentTextSetups.LegendPosition
            txtOffsetValue.Text = objCurrentTextSetups.NullDataValue


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Index 1 hides the title: the current text is saved in Tag, then the box is blanked and
    ''' disabled. Any other index re-enables the box and restores the text from Tag. So hiding
    ''' "Trend" and then showing it brings back "Trend".
    ''' </summary>
    Private Sub cboMainTitleOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMainTitleOptions.SelectedIndexChanged
        'Change the main title
        If cboMainTitleOptions.SelectedIndex = 1 Then '[Hide]
            txtMainTitle.Tag = txtMainTitle.Text
            txtMainTitle.Text = ""
            txtMainTitle.Enabled = False
        Else '[Show]
            txtMainTitle.Enabled = True
            txtMainTitle.Text = txtMainTitle.Tag.ToString
        End If
    End Sub

    ''' <summary>
    ''' Same Hide/Show handling as the main title, applied to the sub title.
    ''' </summary>
    Private Sub cboSubTitleOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSubTitleOptions.SelectedIndexChanged
        'Change the sub title
        If cboSubTitleOptions.SelectedIndex = 1 Then '[Hide]
            txtSubTitle.Tag = txtSubTitle.Text
            txtSubTitle.Text = ""
            txtSubTitle.Enabled = False
        Else '[Show]
            txtSubTitle.Enabled = True
            txtSubTitle.Text = txtSubTitle.Tag.ToString
        End If
    End Sub

    ''' <summary>
    ''' Same Hide/Show handling, applied to the X axis title. ApplyTextSetups and
    ''' InitializeTextControls both end with this combo on Hide.
    ''' </summary>
    Private Sub cboXAxisOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboXAxisOptions.SelectedIndexChanged
        'Change the X axis title
        If cboXAxisOptions.SelectedIndex = 1 Then '[Hide]
            txtXAxis.Tag = txtXAxis.Text
            txtXAxis.Text = ""
            txtXAxis.Enabled = False
        Else '[Show]
            txtXAxis.Enabled = True
            txtXAxis.Text = txtXAxis.Tag.ToString
        End If
    End Sub

    ''' <summary>
    ''' Same Hide/Show handling, applied to the Y axis title. Both setup routines also leave this
    ''' combo on Hide.
    ''' </summary>
    Private Sub cboYAxisOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboYAxisOptions.SelectedIndexChanged
        'Change the Y axis title
        If cboYAxisOptions.SelectedIndex = 1 Then '[Hide]
            txtYAxis.Tag = txtYAxis.Text
            txtYAxis.Text = ""
            txtYAxis.Enabled = False
        Else '[Show]
            txtYAxis.Enabled = True
            txtYAxis.Text = txtYAxis.Tag.ToString
        End If
    End Sub
    ''' <summary>
    ''' Sets the default texts and gives each Tag the same value, so that a Show choice has text to
    ''' restore.
    ''' </summary>
    Private Sub InitializeTextControls()
        txtMainTitle.Text = " Parameter trending "
        txtMainTitle.Tag = " Parameter trending "
        cboMainTitleOptions.SelectedIndex = 0

        txtSubTitle.Text = " Location "
        txtSubTitle.Tag = " Location "
        cboSubTitleOptions.SelectedIndex = 0

        txtXAxis.Text = " SampleDate "
        txtXAxis.Tag = " SampleDate "
        cboXAxisOptions.SelectedIndex = 0

        txtYAxis.Text = " Value "
        txtYAxis.Tag = " Value "
        cboYAxisOptions.SelectedIndex = 0

        txtLegendSubTitle.Text = " Legend "
        txtLegendSubTitle.Tag = " Legend "

        ' The default legend location is the fourth combo entry.
        cboLengendLocation.SelectedIndex = 3

        ' As in ApplyTextSetups, the axis titles end up hidden with their defaults kept in Tag.
        cboXAxisOptions.SelectedIndex = 1
        cboYAxisOptions.SelectedIndex = 1
    End Sub
    ''' <summary>
    ''' Does nothing while blnReactNow is False. When the box is checked, the current setups are
    ''' saved to the previous set before the chart's styles overwrite them, so the saved copy keeps
    ''' the values from before the reset.
    ''' </summary>
    Private Sub chkStyleSticky_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStyleSticky.CheckedChanged
        Try
            If blnReactNow = False Then Exit Sub
            If chkStyleSticky.Checked Then
                Call DumpCurrentSetupsToPrevious()
                Call ResetCurrentStyles()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ctxMoreSubsetOptions_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxMoreSubsetOptions.Popup
        Try
            ' Late-bound access to the menu's source control gives the name of the list box that
            ' was right-clicked.
            Dim clkListboxClick As String = sender.sourceControl.name.ToString
            ' Mid with start Len(s) returns the last character, so "lstSubset3" yields 3. The menu
            ' relies on the subchart list boxes' names ending in their number.
            Dim intPosClicked As Integer = CInt(Mid(clkListboxClick, Len(clkListboxClick)))
            cmnuSubchartName.Text = "Subchart (" & intPosClicked & ")"
            ctxMoreSubsetOptions.Tag = intPosClicked

            Dim lstCurrentListBox As ListBox = Nothing

            ' For numbers 1 to 6 this returns the matching subchart list box.
            FindListBoxBasedOnIndex(intPosClicked, lstCurrentListBox)

            ' The subchart options are enabled only when the clicked subchart has at least one
            ' subset.
            If lstCurrentListBox.Items.Count = 0 Then
                TurnCtxSubchartOptionsMenuOff()
            Else
                TurnCtxSubchartOptionsMenuOn()
            End If

            Dim str1CmnuSubsetName As String = "Subset Label"
            Dim str1CmnuLegendName As String = "Subset Legend"

            ' With no selection the tags are emptied, and the menu captions keep their plain text
            ' with no ": name" suffix.
            If lstCurrentListBox.SelectedIndex = -1 Then
                cmnuSubsetName.Tag = ""
                cmnuLegendName.Tag = ""
                cmnuSubchartName.Tag = ""
            Else
                cmnuSubsetName.Tag = lstCurrentListBox.Items(lstCurrentListBox.SelectedIndex).ToString
                ' Items are typed as Object, so SubsetLegendDisplayLable and UnitName are resolved
                ' at run time. The member names must match the item class exactly.
                cmnuLegendName.Tag = lstCurrentListBox.Items(lstCurrentListBox.SelectedIndex).SubsetLegendDisplayLable.ToString
                cmnuSubchartName.Tag = lstCurrentListBox.Items(lstCurrentListBox.SelectedIndex).UnitName.ToString
                str1CmnuSubsetName = str1CmnuSubsetName & " : " & lstCurrentListBox.Items(lstCurrentListBox.SelectedIndex).ToString
                str1CmnuLegendName = str1CmnuLegendName & " : " & lstCurrentListBox.Items(lstCurrentListBox.SelectedIndex).SubsetLegendDisplayLable.ToString
            End If
            cmnuSubsetName.Text = str1CmnuSubsetName
            cmnuLegendName.Text = str1CmnuLegendName
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills aTempSubsetCollection with new copies of every item in the list box, in list order.
    ''' The dialog can then change the copies without touching the list items until the changes are
    ''' committed.
    ''' </summary>
    Private Sub MakeSelectedSubsetCollection(ByVal lstGivenListBox As ListBox)
        Try
            Dim objTempSubset As clsGraphSubset
            aTempSubsetCollection.Clear()
            For intCounter As Integer = 0 To lstGivenListBox.Items.Count - 1
                objTempSubset = New clsGraphSubset
                objTempSubset.CopyFromOtherSubset(lstGivenListBox.Items(intCounter))
                aTempSubsetCollection.Add(objTempSubset)
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Commits the edited copies by index. Only the plot method is copied back onto each list item.
    ''' If the counts differ, nothing is copied.
    ''' </summary>
    Private Sub MakeSelectedSubsetCollectionPermanent(ByVal lstGivenListBox As ListBox)
        Try
            If lstGivenListBox.Items.Count <> aTempSubsetCollection.Count Then
                Exit Sub
            End If
            For intCounter As Integer = 0 To lstGivenListBox.Items.Count - 1
                lstGivenListBox.Items(intCounter).CopyPlotMethodFrom(aTempSubsetCollection(intCounter))
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Disables the four subchart menu items together. The popup calls this when the clicked list
    ''' box is empty.
    ''' </summary>
    Private Sub TurnCtxSubchartOptionsMenuOff()
        Try
            cmnuMultiplePlotMethod.Enabled = False
            cmnuDrawLines.Enabled = False
            cmnuSubchartName.Enabled = False
            cmnuLegendName.Enabled = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Re-enables the same four items. The popup calls this when the list box has subsets.
    ''' </summary>
    Private Sub TurnCtxSubchartOptionsMenuOn()
        Try
            cmnuMultiplePlotMethod.Enabled = True
            cmnuDrawLines.Enabled = True
            cmnuSubchartName.Enabled = True
            cmnuLegendName.Enabled = True


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ShowContextMenuWithChoice()
        Try
            ' The number here is the one the popup stored, 1 to 6.
            Dim intSubChartIndex As Integer = CInt(ctxMoreSubsetOptions.Tag)
            Dim lstCurrentListBox As ListBox = Nothing
            Dim intPreSelectedIndex As Integer = 0
            ' If the tag is empty or not numeric, CInt throws and the preselected index stays at
            ' 0.
            Try
                intPreSelectedIndex = CInt(cmnuMultiplePlotMethod.Tag)
            Catch ex As Exception
            End Try
            FindListBoxBasedOnIndex(intSubChartIndex, lstCurrentListBox)
            MakeSelectedSubsetCollection(lstCurrentListBox)

            Using frmSelectSubchartOptions As New frmSubchartOptions()

            frmSelectSubchartOptions.SelectedLisBoxItemIndex = intPreSelectedIndex
            ' The menu uses numbers 1 to 6, and the dialog expects 0 to 5.
            frmSelectSubchartOptions.SelectedSubChartIndex = intSubChartIndex - 1 ' (From 0-5)
            frmSelectSubchartOptions.GraphingFieldNameX = Me.GraphingFieldNameX
            frmSelectSubchartOptions.SelectedSubsetsCollection = aTempSubsetCollection
            frmSelectSubchartOptions.SelectedLinesCollection = aTempLinesCollection

            frmSelectSubchartOptions.ShowDialog()

            ' Cancelling leaves the list items and aTempLinesCollection unchanged.
            If frmSelectSubchartOptions.UserCanceled Then Exit Sub

            aTempSubsetCollection = frmSelectSubchartOptions.SelectedSubsetsCollection
            ' The collection returned by the dialog must be assigned before the commit, because
            ' the commit reads aTempSubsetCollection by index.
            Call MakeSelectedSubsetCollectionPermanent(lstCurrentListBox)

            ' The edited lines go into aTempLinesCollection. DrawLines reads
            ' aCurrentLinesCollection instead.
            aTempLinesCollection = frmSelectSubchartOptions.SelectedLinesCollection
            End Using
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Maps numbers 1 to 6 to lstSubset1 to lstSubset6. Unlike SubChartIndex this is one-based, so
    ''' a subset with SubChartIndex 2 sits in the box found by 3. Other numbers give lstSubsetAll
    ''' only when blnIncludeListboxAll is True, and otherwise leave the ByRef argument as it was.
    ''' </summary>
    Private Sub FindListBoxBasedOnIndex(ByVal intGivenIndex As Integer, ByRef lstReturnListBox As System.Windows.Forms.ListBox, Optional ByVal blnIncludeListboxAll As Boolean = False)
        Try
            Select Case intGivenIndex
                Case 1
                    lstReturnListBox = Me.lstSubset1
                Case 2
                    lstReturnListBox = Me.lstSubset2
                Case 3
                    lstReturnListBox = Me.lstSubset3
                Case 4
                    lstReturnListBox = Me.lstSubset4
                Case 5
                    lstReturnListBox = Me.lstSubset5
                Case 6
                    lstReturnListBox = Me.lstSubset6
                Case Else
                    If blnIncludeListboxAll Then
                        lstReturnListBox = Me.lstSubsetAll
                    End If

            End Select
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Both context menu items open the same options dialog.
    ''' </summary>
    Private Sub cmnuDrawLines_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDrawLines.Click

        ShowContextMenuWithChoice()

    End Sub

    Private Sub cmnuMultiplePlotMethod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMultiplePlotMethod.Click

        ShowContextMenuWithChoice()

    End Sub

    ''' <summary>
    ''' Line i in the collection is written to annotation slot i, so slots stay aligned with the
    ''' collection even when entries are skipped. Horizontal lines become Y-axis annotations placed
    ''' on their subchart's axis. The rest become X-axis annotations at the given value.
    ''' </summary>
    Private Sub DrawLines()
        Try
            For intCounter As Integer = 0 To aCurrentLinesCollection.Count - 1
                ' Entries whose text is "N/A" are skipped, and their slot is left untouched.
                If aCurrentLinesCollection(intCounter).SubchartLineText = "N/A" Then Continue For
                If aCurrentLinesCollection(intCounter).SubchartLineAsHorizon Then
                    Pesgo1.PeAnnotation.Line.YAxis(intCounter) = aCurrentLinesCollection(intCounter).SubchartLineValue
                    Pesgo1.PeAnnotation.Line.YAxisType(intCounter) = ConvertLineType(aCurrentLinesCollection(intCounter).SubchartLineTypeIndex)
                    Pesgo1.PeAnnotation.Line.YAxisColor(intCounter) = aCurrentLinesCollection(intCounter).SubchartLineColor
                    Pesgo1.PeAnnotation.Line.YAxisText(intCounter) = aCurrentLinesCollection(intCounter).SubchartLineText
                    Pesgo1.PeAnnotation.Line.YAxisAxis(intCounter) = aCurrentLinesCollection(intCounter).SubchartIndex
                Else
                    Pesgo1.PeAnnotation.Line.XAxis(intCounter) = aCurrentLinesCollection(intCounter).SubchartLineValue
                    Pesgo1.PeAnnotation.Line.XAxisType(intCounter) = ConvertLineType(aCurrentLinesCollection(intCounter).SubchartLineTypeIndex)
                    Pesgo1.PeAnnotation.Line.XAxisColor(intCounter) = aCurrentLinesCollection(intCounter).SubchartLineColor
                    Pesgo1.PeAnnotation.Line.XAxisText(intCounter) = aCurrentLinesCollection(intCounter).SubchartLineText

                End If
            Next
        Catch ex As Exception
            ' Unlike the other handlers in this form, this message uses the warning icon.
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

End Class
End Namespace
