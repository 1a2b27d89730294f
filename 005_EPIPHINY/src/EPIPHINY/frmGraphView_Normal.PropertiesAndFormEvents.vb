' Holds the public settings of a graph window, plus its startup, shutdown and subset-list
' housekeeping. Load fills default field names and places the window beside the main window's
' Panel1. It then resets the six axis combos and subset lists, takes title and label text from the
' graph main window or from its own controls, and either opens the file at SelectedPgFilePath or
' runs the normal load. Chart text moves between three holders: objCurrentTextSetups matches the
' controls, objSavedTextSetups keeps the prior copy, and the main window's objModifiedTextSetups
' overrides both when it has content. The AI-Stack button switches between one chart and stacked
' sub-charts, and the refill routines rebuild lstSubsetAll from aSubItem_PL or aSubItem_LP, taking
' data from aCurrentSetups by matching four name fields.
Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums

Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing.Imaging

Imports System.IO

Imports EltaTix
Imports System.Xml.Serialization
Namespace EPIPHINY
Partial Public Class frmGraphView_Normal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each public property below only reads or writes its backing field, with no checks or side
    ''' effects, so setting one redraws nothing; the form's other code reads the fields when it next
    ''' runs.
    ''' </summary>
    Public Property GraphingFieldNameX() As String
        Get
            Return m_strGraphicFieldNameX
        End Get
        Set(ByVal value As String)
            m_strGraphicFieldNameX = value
        End Set
    End Property


    Public Property GraphingTimeSeries() As Boolean
        Get
            Return m_blnGraphingTimeSeries
        End Get
        Set(ByVal value As Boolean)
            m_blnGraphingTimeSeries = value
        End Set
    End Property


    ''' <summary>
    ''' Load fills this with entry 9 of modTableStructure.astrReservedFieldTranslated_tData when it
    ''' is empty; Len counts Nothing as 0, so an unset value also gets the default.
    ''' </summary>
    Public Property GraphingFieldNameY() As String
        Get
            Return m_strGraphicFieldNameY
        End Get
        Set(ByVal value As String)
            m_strGraphicFieldNameY = value
        End Set
    End Property

    Public Property DataPointOptionIndex() As Integer
        Get
            Return m_intDataPointOptionIndex
        End Get
        Set(ByVal value As Integer)
            m_intDataPointOptionIndex = value
        End Set
    End Property


    ''' <summary>
    ''' Same default rule as GraphingFieldNameY, using entry 2 of the same array.
    ''' </summary>
    Public Property GraphingLocationName() As String
        Get
            Return m_strLocationName
        End Get
        Set(ByVal value As String)
            m_strLocationName = value
        End Set
    End Property


    ''' <summary>
    ''' btnAiStack_Click reads this flag and then flips it, so after a click it names the layout
    ''' just built.
    ''' </summary>
    Public Property DisplayAsAiStackCharts() As Boolean
        Get
            Return m_blnDisplayAsAiStack
        End Get
        Set(ByVal value As Boolean)
            m_blnDisplayAsAiStack = value
        End Set
    End Property

    ''' <summary>
    ''' ReFillSubAllByParameter sets this True and ReFillSubAllByLocation sets it False;
    ''' btnAiStack_Click passes it to SortAndFillSubsetListAll so the lists keep the last chosen
    ''' order.
    ''' </summary>
    Public Property SubsetSortedByParameter() As Boolean
        Get
            Return m_sortByParameter
        End Get
        Set(ByVal value As Boolean)
            m_sortByParameter = value
        End Set
    End Property

    Public Property QueryCurrent() As clsQuerySqlStatement
        Get
            Return m_CurrentQuery
        End Get
        Set(ByVal value As clsQuerySqlStatement)
            m_CurrentQuery = value
        End Set
    End Property


    Public Property QR_DB_TypeIndex() As Integer
        Get
            Return m_intDbTypeIndex
        End Get
        Set(ByVal value As Integer)
            m_intDbTypeIndex = value
        End Set
    End Property

    Public Property QR_DB_SQL() As clsConnectionSQL
        Get
            Return m_objQR_DB_SQL
        End Get
        Set(ByVal value As clsConnectionSQL)
            m_objQR_DB_SQL = value
        End Set
    End Property

    Public Property QR_DB_AccessPath() As String
        Get
            Return m_objQR_DB_AccessPath
        End Get
        Set(ByVal value As String)
            m_objQR_DB_AccessPath = value
        End Set
    End Property
    Public Property SelectedSampleDateStart() As Date
        Get
            Return m_datStart
        End Get
        Set(ByVal value As Date)
            m_datStart = value
        End Set
    End Property
    Public Property SelectedSampleDateEnd() As Date
        Get
            Return m_datEnd
        End Get
        Set(ByVal value As Date)
            m_datEnd = value
        End Set
    End Property

    ''' <summary>
    ''' A non-empty path makes Load open that file instead of running GraphWindowLoadup; if opening
    ''' fails, the window closes during Load.
    ''' </summary>
    Public Property SelectedPgFilePath() As String
        Get
            Return m_strPgPath
        End Get
        Set(ByVal value As String)
            m_strPgPath = value
        End Set
    End Property

   

#Region "settingup/reading the graph elements - like titles, label, legend texts etc."

   ''' <summary>
   ''' Prefers text set in the graph main window: when that window is loaded and holds any modified
   ''' text, the text is copied into objCurrentTextSetups and pushed to the controls. If the window
   ''' is loaded but all its text is empty, nothing changes. Only when it is not loaded are the
   ''' controls read back into objCurrentTextSetups.
   ''' </summary>
   Private Sub ReadFromGraphMainWindow()
        Try
            'check the main window status, if closed, then try to read from graphing window setups
            If (frmMyGraphMain.MyStatus <> clsWindowsStatus.WindowsStatus.NotLoaded) Then
                ' Called before the emptiness test so that edits still pending in the main window
                ' are counted.
                frmMyGraphMain.WrapupModifiedText()
                If frmMyGraphMain.objModifiedTextSetups.IsItAllEmpty() = True Then
                    Exit Sub        '---do nothing
                End If
                '---makesure currentsetups copy from text setups that were modified by graph main window
                objCurrentTextSetups.CopyFromOthers(frmMyGraphMain.objModifiedTextSetups)

                '---apply to the UIs ---
                ApplyTextSetupsToUI()
            Else
                '---read what current setup are---
                ReadFromUserCurrrentTextSetup()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
       ''' <summary>
       ''' Copies the previous text setup into objSavedTextSetups before objCurrentTextSetups is
       ''' overwritten with the control values, so the old values are not lost.
       ''' </summary>
       Private Sub ReadFromUserCurrrentTextSetup()
        Try
            ' makesure save the current setup first
            objSavedTextSetups.CopyFromOthers(objCurrentTextSetups)

            objCurrentTextSetups.MainTitle = txtMainTitle.Text
            ' SelectedIndex is -1 when no option is chosen, and that -1 is stored as is.
            objCurrentTextSetups.MainTitleOptionIndex = cboMainTitleOptions.SelectedIndex

            objCurrentTextSetups.SubTitle = txtSubTitle.Text
            objCurrentTextSetups.SubTitleOptionIndex = cboSubTitleOptions.SelectedIndex

            objCurrentTextSetups.XLabel = txtXAxis.Text
            objCurrentTextSetups.XLabelOptionIndex = cboXAxisOptions.SelectedIndex

            objCurrentTextSetups.YLabel = txtYAxis.Text
            objCurrentTextSetups.YLabelOptionIndex = cboYAxisOptions.SelectedIndex

            objCurrentTextSetups.LegendLabel = txtLegendSubTitle.Text
            ' The legend position is stored as the combo index itself, not as a translated value.
            objCurrentTextSetups.LegendPosition = cboLengendLocation.SelectedIndex

            objCurrentTextSetups.NullDataValue = txtOffsetValue.Text
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reverse of ReadFromUserCurrrentTextSetup: writes each field of objCurrentTextSetups to its
    ''' control, using the same pairing.
    ''' </summary>
    Private Sub ApplyTextSetupsToUI()

        Try
            '--- Main Title 
            txtMainTitle.Text = objCurrentTextSetups.MainTitle
            ' An option index of -1 clears the combo. A value below -1, or one not less than the
            ' item count, throws ArgumentOutOfRangeException; the catch shows it and every field
            ' after that one is left unapplied.
            cboMainTitleOptions.SelectedIndex = objCurrentTextSetups.MainTitleOptionIndex

            '--- Sub Title 
            txtSubTitle.Text = objCurrentTextSetups.SubTitle
            cboSubTitleOptions.SelectedIndex = objCurrentTextSetups.SubTitleOptionIndex

            '--- X-Labels
            txtXAxis.Text = objCurrentTextSetups.XLabel
            cboXAxisOptions.SelectedIndex = objCurrentTextSetups.XLabelOptionIndex

            '--- Y-Labels 
            txtYAxis.Text = objCurrentTextSetups.YLabel
            cboYAxisOptions.SelectedIndex = objCurrentTextSetups.YLabelOptionIndex

            '--- Legend 
            txtLegendSubTitle.Text = objCurrentTextSetups.LegendLabel
            cboLengendLocation.SelectedIndex = objCurrentTextSetups.LegendPosition

            txtOffsetValue.Text = objCurrentTextSetups.NullDataValue

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub



#End Region



    ' ======================== Form Related Control =================== 
#Region " Form Event Handlers - For this form "

    ''' <summary>
    ''' Removes only the first entry of g_aFrmGraph whose Tag text equals this form's Tag, so each
    ''' window needs a distinct Tag for the right entry to be removed.
    ''' </summary>
    Private Sub frmGraphView_Normal_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            '--remove me from the list that tracking me
            If g_aFrmGraph.Count > 0 Then
                Dim i As Integer
                For i = 0 To g_aFrmGraph.Count - 1
                    If g_aFrmGraph.Item(i).Tag.ToString() = Me.Tag.ToString() Then    ' by comparing the tag
                        ' Exit For is needed: after RemoveAt the list is shorter, and the For
                        ' bound, fixed when the loop starts, would run past its end on later
                        ' passes.
                        g_aFrmGraph.RemoveAt(i)
                        Exit For
                    End If
                Next i
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Runs before FormClosed, so the chart control is disposed before the window leaves
    ''' g_aFrmGraph; any error from Dispose is ignored, and the Finally still forces a garbage
    ''' collection.
    ''' </summary>
    Private Sub frmGraphView_Normal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Me.Pesgo1.Dispose()

        Catch ex As Exception

        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: defaults and layout come first, then control setup, the reset, text controls,
    ''' text setups, general graph setup and text features, and only then the subset data.
    ''' blnReactNow is set True only at the very end, so it is left unchanged if the pg file fails
    ''' to open or any step throws.
    ''' </summary>
    Private Sub frmGraphView_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            '--- graph with Y values first ---
            If Len(GraphingFieldNameY) = 0 Then
                GraphingFieldNameY = modTableStructure.astrReservedFieldTranslated_tData(9)
            End If


            '--- locations ---
            If Len(GraphingLocationName) = 0 Then
                GraphingLocationName = modTableStructure.astrReservedFieldTranslated_tData(2)
            End If

            ' Fits the window to the right of the main window's Panel1. Example: a main width of
            ' 1200 and a Panel1 of 300 by 700 give 1200 - 300 - 70 = 830 by 700 - 50 = 650; with
            ' the main window at (100, 50) the form goes to (100 + 300 + 30, 50 + 70) = (430,
            ' 120).
            Me.Size = New Size(modSystem.frmMyMainWindow.Size.Width - modSystem.frmMyMainWindow.Panel1.Size.Width - 70, modSystem.frmMyMainWindow.Panel1.Size.Height - 50)
            Me.Location = New Point(modSystem.frmMyMainWindow.Location.X + modSystem.frmMyMainWindow.Panel1.Size.Width + 30, modSystem.frmMyMainWindow.Location.Y + 70)

            Me.Refresh()

            AssignContextMenu()
            InitializeAxisCombox()

            btnReset.Enabled = True

            ' DirectCast throws if EpiphinyReg is not a clsObviroSimpleReg. The outer catch then
            ' skips the rest of the load.
            If DirectCast(modRegistry.EpiphinyReg, clsObviroSimpleReg).Actived = True Then
                btnReset.Enabled = True
            Else
                Me.InsertMessage("As a trial edition, the feature to reset subsets is disabled, please activate your EPIPHINY to use its full functions.", False)
                ToolTip_ChartView.SetToolTip(btnReset, "As a trial edition, the feature to reset subsets is disabled, please activate your EPIPHINY to use its full functions.")
            End If

            '-------------------------------------------------
            OverAllReset(True)
            '-------------------------------------------------

            '---mainly for setting up colors on the combox items
            InitializeTextControls()

            ' Runs after InitializeTextControls because it reads or writes those text controls and
            ' combos.
            ReadFromGraphMainWindow()

            GeneralGraphSetup()

            SetupMajorTextFeatuesWithCurrentConfigs()

            '---need to decide if to do, if pgfile path is specified, then open it; otherwise do the normal handling
            If Len(SelectedPgFilePath) > 0 Then
                ' The open routine's Boolean result decides whether the window survives Load; on
                ' False, Me.Close is called and the rest of Load is skipped.
                Dim blnHasPgFile As Boolean = OpenPGFileAndRefillTheSubsets(SelectedPgFilePath)
                If blnHasPgFile = False Then
                    Me.Close()      'close the graph window if it's fail
                    Exit Sub
                End If
            Else
                GraphWindowLoadup()
            End If

            blnReactNow = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' All six subset lists share the single ctxMoreSubsetOptions menu instance.
    ''' </summary>
    Private Sub AssignContextMenu()
        Try
            lstSubset1.ContextMenu = ctxMoreSubsetOptions
            lstSubset2.ContextMenu = ctxMoreSubsetOptions
            lstSubset3.ContextMenu = ctxMoreSubsetOptions
            lstSubset4.ContextMenu = ctxMoreSubsetOptions
            lstSubset5.ContextMenu = ctxMoreSubsetOptions
            lstSubset6.ContextMenu = ctxMoreSubsetOptions
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

  
    ''' <summary>
    ''' Puts the six axis combos, with their lists and labels, back to a starting state. The prior
    ''' blnReactNow value is held and restored, and the flag stays False while the indexes change;
    ''' if any step throws, the empty catch skips the restore and the flag is left False.
    ''' </summary>
    Private Sub InitializeAxisCombox()

        Try
            Dim blnNowReact As Boolean
            blnNowReact = blnReactNow
            blnReactNow = False

            ' Index 0 needs each combo to hold at least one item; an empty combo throws here.
            cboAxis1.SelectedIndex = 0
            cboAxis2.SelectedIndex = 0
            cboAxis3.SelectedIndex = 0
            cboAxis4.SelectedIndex = 0
            cboAxis5.SelectedIndex = 0
            cboAxis6.SelectedIndex = 0

            ' Lists and labels get Tag 0, while each combo gets its own number from 1 to 6, so the
            ' Tag tells the six combos apart.
            lstSubset1.Tag = 0
            lstSubset2.Tag = 0
            lstSubset3.Tag = 0
            lstSubset4.Tag = 0
            lstSubset5.Tag = 0
            lstSubset6.Tag = 0

            lblAxis1.Tag = 0
            lblAxis2.Tag = 0
            lblAxis3.Tag = 0
            lblAxis4.Tag = 0
            lblAxis5.Tag = 0
            lblAxis6.Tag = 0

            cboAxis1.Tag = 1
            cboAxis2.Tag = 2
            cboAxis3.Tag = 3
            cboAxis4.Tag = 4
            cboAxis5.Tag = 5
            cboAxis6.Tag = 6

            ' An empty message clears any error icon left on the combo.
            Me.ErrorProvider1.SetError(Me.cboAxis1, "")
            Me.ErrorProvider1.SetError(Me.cboAxis2, "")
            Me.ErrorProvider1.SetError(Me.cboAxis3, "")
            Me.ErrorProvider1.SetError(Me.cboAxis4, "")
            Me.ErrorProvider1.SetError(Me.cboAxis5, "")
            Me.ErrorProvider1.SetError(Me.cboAxis6, "")

            cboAxis1.Enabled = True
            cboAxis2.Enabled = True
            cboAxis3.Enabled = True
            cboAxis4.Enabled = True
            cboAxis5.Enabled = True
            cboAxis6.Enabled = True

            blnReactNow = blnNowReact
        Catch ex As Exception

        End Try

    End Sub

#End Region

    ' ********************************************************************************************  
    ' ***************** Chart View - Control Panel functions  
    ' ********************************************************************************************
#Region " Button Click Events, starting with btnAiStack and then click again on btnAiStack "


    ''' <summary>
    ''' Rebuilds the subset lists in the current sort order and runs OverAllReset before switching
    ''' layout. The flag is read first and then flipped: True leads to UnStackChart for a single
    ''' chart, and False leads to StackChart. Image 7 is set when unstacking and image 6 when
    ''' stacking.
    ''' </summary>
    Private Sub btnAiStack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAiStack.Click
        Try
            Call ClearAllSubListBox()
            Call SortAndFillSubsetListAll(False, SubsetSortedByParameter, False)
            Call OverAllReset(False)


            If DisplayAsAiStackCharts = True Then
                '--- make a swap to the image ----
                btnAiStack.Image = ImageList1.Images.Item(7)

                DisplayAsAiStackCharts = False
                Call UnStackChart()
                InsertMessage("Showing as single scatter/line chart", False)
            Else
                '--- make a swap to the image ----
                btnAiStack.Image = ImageList1.Images.Item(6)


                DisplayAsAiStackCharts = True
                Call StackChart()
                InsertMessage("Showing as AI-Stack chart", False)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub StackChart()
        Try


            ' intYH counts sub-charts from 1, and intYTotal is the number of sub-charts to build.
            Dim intYH, intYTotal As Integer

            '==========================CATCH-UP the GUI status ========================
            '---must do the following so that the following combox guided function will operate with the data updated

            '---ideally this should not matter
            Me.lstLocation.SelectedIndex = 0
            ' Both lists start at their first entry because the stacking loop below steps
            ' lstParameter forward from index 0, one entry per sub-chart.
            Me.lstParameter.SelectedIndex = 0
            '=========================== DONE with the Catch-up ======================


            '------ stacking charts by many subsets ----
            '------ based on parameter or location?
            'Then to determine the stacking chart based on Parameter grouping or location grouping
            If aSubItem_P.Count >= 1 And aSubItem_L.Count = 1 Then
                ' Runs when there is exactly one location and at least one parameter; a False
                ' result leaves StackChart before the refresh below. With one parameter and one
                ' location, this block and the next both run. With no parameters or no locations,
                ' none of the three blocks runs.
                If AutoSetUpSingleSubsetPerSubChartSortByLocation(True) = False Then
                    Exit Sub
                End If
            End If

            If aSubItem_P.Count = 1 And aSubItem_L.Count >= 1 Then
                ' Runs when there is exactly one parameter and at least one location, with the
                ' same early exit on False.
                If AutoSetUpSingleSubsetPerSubChartSortByParameter(True) = False Then
                    Exit Sub
                End If
            End If

            'Then stacking the charts, based on parameter or locations by itself
            If aSubItem_P.Count > 1 And aSubItem_L.Count > 1 Then
                ' The sub-chart count is capped by intMaxChartPerPage. Example: with 5 parameters
                ' and a cap of 3, intYTotal is 3, sub-charts 1 to 3 are built, and lstParameter
                ' moves from index 0 to 3; parameters past the cap get no sub-chart.
                intYTotal = Math.Min(intMaxChartPerPage, aSubItem_P.Count)

                For intYH = 1 To intYTotal

                    Call AutoSetUpMultipleSubsetPerSubChartSortByParameter(intYH)

                    'diminished below to accommodate the maxiam allowable subset chart number
                    If lstParameter.SelectedIndex <> aSubItem_P.Count - 1 Then
                        ' The index stops at the last parameter. Example: with 3 parameters and a
                        ' cap above 3, the passes move it 0 to 1 and 1 to 2, and the third pass
                        ' leaves it at 2.
                        lstParameter.SelectedIndex = lstParameter.SelectedIndex + 1
                    End If
                Next
            End If



            ' Both stack paths finish by checking setup changes and redrawing; an early exit above
            ' skips this redraw.
            Call Me.ExamineGraphingSetupChanges(False)
            Call Me.BasedOnCurrentSetupRefreshTheGraph()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub UnStackChart()
        '---the the user wants to be back to scatter chart, make sure all the existing subsets are all on subchart#1.
        Try
            ' Moves every subset back onto sub-chart 1; a False result returns before the setup
            ' check and redraw.
            If AssignAllSubsetsToSubChart1() = False Then
                Exit Sub
            End If

            Call Me.ExamineGraphingSetupChanges(False)
            Call Me.BasedOnCurrentSetupRefreshTheGraph()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

#Region " 3 subroutines: ClearAllSubListBox(); ReFillSubAllByParameter(); and ReFillSubAllByLocation() "


    ''' <summary>
    ''' Layout is suspended on all six lists while they are emptied and resumed in the Finally, so
    ''' resuming happens even if a Clear throws; other errors are ignored.
    ''' </summary>
    Private Sub ClearAllSubListBox()
        Try
            ' May 23, 2009 - try to speed up 
            Me.lstSubset1.SuspendLayout()
            Me.lstSubset2.SuspendLayout()
            Me.lstSubset3.SuspendLayout()
            Me.lstSubset4.SuspendLayout()
            Me.lstSubset5.SuspendLayout()
            Me.lstSubset6.SuspendLayout()

            Call Me.lstSubset1.Items.Clear()
            Call Me.lstSubset2.Items.Clear()
            Call Me.lstSubset3.Items.Clear()
            Call Me.lstSubset4.Items.Clear()
            Call Me.lstSubset5.Items.Clear()
            Call Me.lstSubset6.Items.Clear()

        Catch ex As Exception

        Finally
            Me.lstSubset1.ResumeLayout()
            Me.lstSubset2.ResumeLayout()
            Me.lstSubset3.ResumeLayout()
            Me.lstSubset4.ResumeLayout()
            Me.lstSubset5.ResumeLayout()
            Me.lstSubset6.ResumeLayout()
        End Try


    End Sub

    'This subroutine is now only used when need to display all the subsets in the buffer
    Private Sub ReFillSubAllByParameter()
        Try
            Dim i As Integer

            ' Nothing is touched when aSubItem_PL is empty, so lstSubsetAll and the sort flag keep
            ' their old state.
            If aSubItem_PL.Count = 0 Then
                Exit Sub
            End If
            'already sorted by the currentsetups

            lstSubsetAll.SuspendLayout()
            lstSubsetAll.Items.Clear()

            ' With no current setups, the subsets are listed as they are. Otherwise each subset
            ' has its plot method reset and, if its data is not yet filled, gets data copied from
            ' the matching aCurrentSetups entry before it is listed.
            If aCurrentSetups.Count = 0 Then
                For i = 0 To (aSubItem_PL.Count - 1)
                    lstSubsetAll.Items.Add(aSubItem_PL.Item(i))
                Next i
            Else
                For i = 0 To (aSubItem_PL.Count - 1)

                    'make sure to tell the subset object to recalculate in the next round
                    Call aSubItem_PL.Item(i).ResetPlotMethod()
                    'clear all lines then refill
                    Call ClearAllLines()

                    If aSubItem_PL.Item(i).DataHasBeenPopulated = False Then
                        'refill the data from the resultset associated
                        'forget about the lines, not building it back if not in aCurrentSetups
                        Call Me.TransferSubsetXY(aSubItem_PL.Item(i), True)
                    End If

                    lstSubsetAll.Items.Add(aSubItem_PL.Item(i))

                Next i
            End If


            lstSubsetAll.ResumeLayout()

            ' The flag and label are set only after a full refill; the early exit on an empty list
            ' leaves both as they were.
            SubsetSortedByParameter = True
            lblSort.Text = "Parameter     |     Location"
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

   
  
    ''' <summary>
    ''' Empties both line collections and the chart's X and Y axis line annotations; any error is
    ''' ignored.
    ''' </summary>
    Private Sub ClearAllLines()
        Try
            '---clear the collection - used to replace the arraylist of lines that resides clsGraphSubset
            Me.aCurrentLinesCollection.Clear()
            Me.aTempLinesCollection.Clear()

            '---clear the lines annotations - added on May.06.2007
            Me.Pesgo1.PeAnnotation.Line.YAxis.Clear()
            Me.Pesgo1.PeAnnotation.Line.XAxis.Clear()

        Catch ex As Exception

        End Try
     End Sub

    Private Sub ReFillSubAllByLocation()
       
        Try

            'Only if subset have been loaded before execution
            Dim i As Integer

            ' Same flow as ReFillSubAllByParameter but over aSubItem_LP, and each subset also gets
            ' AbsoulatePosition set to its index in the list, starting at 0.
            If aSubItem_LP.Count = 0 Then
                Exit Sub
            End If

            'already sorted by the currentsetups

            lstSubsetAll.SuspendLayout()
            lstSubsetAll.Items.Clear()
            If aCurrentSetups.Count = 0 Then
                For i = 0 To (aSubItem_LP.Count - 1)
                    aSubItem_LP.Item(i).AbsoulatePosition = i
                    lstSubsetAll.Items.Add(aSubItem_LP.Item(i))
                Next i
            Else
                For i = 0 To (aSubItem_LP.Count - 1)

                    'make sure to tell the subset object to recalculate in the next round
                    Call aSubItem_LP.Item(i).ResetPlotMethod()
                    'clear all lines then refill
                    Call ClearAllLines()
                    aSubItem_LP.Item(i).AbsoulatePosition = i

                    If aSubItem_LP.Item(i).DataHasBeenPopulated = False Then
                        'refill the data from the resultset associated
                        'forget about the lines, not building it back if not in aCurrentSetups
                        Call Me.TransferSubsetXY(aSubItem_LP.Item(i), False)
                    End If

                    lstSubsetAll.Items.Add(aSubItem_LP.Item(i))

                Next i
            End If

            lstSubsetAll.ResumeLayout()
            SubsetSortedByParameter = False
            lblSort.Text = "Location     |     Parameter"
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Copies data into the given subset from the first aCurrentSetups entry whose parameter,
    ''' location, medium and unit names all match. Both branches test the same four names in a
    ''' different order, so the chosen entry does not depend on blnGivenSortByParameter. No match,
    ''' or an empty aCurrentSetups, leaves the subset unchanged, and errors are ignored.
    ''' </summary>
    Private Sub TransferSubsetXY(ByRef objReturnSubset As clsGraphSubset, ByVal blnGivenSortByParameter As Boolean)
        Try
            Dim i As Integer
            If blnGivenSortByParameter = True Then
                '---find the match with the one inside aCurrentSetups, then return the data (based on the four key fields
                For i = 0 To (aCurrentSetups.Count - 1)
                    If objReturnSubset.ParameterName = aCurrentSetups.Item(i).ParameterName AndAlso
                        objReturnSubset.LocationName = aCurrentSetups.Item(i).LocationName AndAlso
                        objReturnSubset.MediumName = aCurrentSetups.Item(i).MediumName AndAlso
                        objReturnSubset.UnitName = aCurrentSetups.Item(i).UnitName Then

                        objReturnSubset.CopyDataRealtedFrom(aCurrentSetups.Item(i))

                        ' Exit For keeps a later duplicate entry from overwriting the first match.
                        Exit For
                    End If
                Next i
            Else
                For i = 0 To (aCurrentSetups.Count - 1)
                    If objReturnSubset.LocationName = aCurrentSetups.Item(i).LocationName AndAlso
                        objReturnSubset.ParameterName = aCurrentSetups.Item(i).ParameterName AndAlso
                        objReturnSubset.MediumName = aCurrentSetups.Item(i).MediumName AndAlso
                        objReturnSubset.UnitName = aCurrentSetups.Item(i).UnitName Then

                        objReturnSubset.CopyDataRealtedFrom(aCurrentSetups.Item(i))

                        Exit For
                    End If
                Next i
            End If

        Catch ex As Exception

        End Try

    End Sub


#End Region

End Class
End Namespace
