' Loads a saved chart definition into the Pesgo1 chart control so the user can preview it, and
' copies its settings into collections that the opener reads back through public properties. The
' caller must set GraphPGFilePath before the form loads. Load then fills GraphTextSetups, builds
' one clsGraphSubset per subset in GraphStyleCollection, and groups those subsets by Y axis into
' GraphSubchartCollection. Only the OK button sets UserCanceled to False; any other way of closing
' leaves it True. Progress notes go into a 20-slot ring of messages shown in the status bar, which
' the Back and Next panels step through.
Imports System.IO

Namespace EPIPHINY
Public Class frmGraphPreview

#Region " Declarations "

    ''' <summary>
    ''' Must be set before the form is shown, because Load reads it once and closes the form when it
    ''' is empty or the file does not exist.
    ''' </summary>
    Private m_strGraphFilePath As String = ""
    Private m_blnUserCanceled As Boolean

    ''' <summary>
    ''' Each item is a clsGraphSubset, held in the chart's subset order. The second pass in Load
    ''' looks items up by that position.
    ''' </summary>
    Private m_aStyleCollection As New ArrayList
    Private m_aSubchartCollection As New ArrayList

    ' Storage for content of graph's title, x/y labels, subtitle, legend and null data value.
    Private m_objGraphText As New clsGraphText

    ''' <summary>
    ''' Ring buffer with slots 0 to 19 for status messages. Empty or Nothing slots mark places never
    ''' written, and the Back/Next browsing stops at them.
    ''' </summary>
    Private strAllMsgs(19) As String
    ''' <summary>
    ''' Counts error messages only, so that errors can be numbered in their own prefix.
    ''' </summary>
    Private intErrMsgCount As Integer
    ''' <summary>
    ''' Slot that the next InsertMessage writes to. It runs from 0 to 20 and is wrapped before it is
    ''' used.
    ''' </summary>
    Private intAllMsgCount As Integer
    ''' <summary>
    ''' Slot currently shown in the status bar. ShowLastMessage and ShowNextMessage start from it.
    ''' </summary>
    Private intMsgIndex As Integer

#End Region

#Region " Properties "

    Public Property GraphPGFilePath() As String
        Get
            Return m_strGraphFilePath
        End Get
        Set(ByVal value As String)
            m_strGraphFilePath = value
        End Set
    End Property

    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCanceled
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCanceled = value
        End Set
    End Property

    Public Property GraphStyleCollection() As ArrayList
        Get
            Return m_aStyleCollection
        End Get
        Set(ByVal value As ArrayList)
            m_aStyleCollection = value
        End Set
    End Property

    Public Property GraphSubchartCollection() As ArrayList
        Get
            Return m_aSubchartCollection
        End Get
        Set(ByVal value As ArrayList)
            m_aSubchartCollection = value
        End Set
    End Property

    Public Property GraphTextSetups() As clsGraphText
        Get
            Return m_objGraphText
        End Get
        Set(ByVal value As clsGraphText)
            m_objGraphText = value
        End Set
    End Property

#End Region

#Region " Methods "

    ' This method should populate all the graph details from the existing graph 
    '  file, given path of which must be defined earlier.
    Private Sub frmGraphPreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Set first, so that the early close below and any failure caught later both report a
            ' cancel to the caller.
            UserCanceled = True

            If Len(GraphPGFilePath) = 0 OrElse _
                File.Exists(GraphPGFilePath) = False Then
                Me.Close()
                Exit Sub
            End If

            ' Loading definition from given file.
            Pesgo1.PeFunction.LoadObjectFromFile(GraphPGFilePath)
            InsertMessage("Load up saved graph file: " & GraphPGFilePath, False)

            GraphTextSetups.MainTitle = Pesgo1.PeString.MainTitle
            GraphTextSetups.SubTitle = Pesgo1.PeString.SubTitle
            GraphTextSetups.LegendPosition = Pesgo1.PeLegend.Location
            GraphTextSetups.XLabel = Pesgo1.PeString.XAxisLabel
            GraphTextSetups.YLabel = Pesgo1.PeString.YAxisLabel
            GraphTextSetups.NullDataValue = Pesgo1.PeData.NullDataValue


            ' Reset both arraylist.
            GraphStyleCollection.Clear()
            GraphSubchartCollection.Clear()

            ' Retrieve plot/point style, legend name of each subset.
            Dim intFakeCounter As Integer = 1

            Dim lngSubsetPointCount As Integer = Pesgo1.PeData.Points
            Dim intSubSetCounter As Integer

            ' First pass: one clsGraphSubset per chart subset. RelativePosition and SubChartIndex
            ' stay -1 until the axis pass below fills them.
            For intSubSetCounter = 0 To Pesgo1.PeData.Subsets - 1

                Dim objGraphSubset As New clsGraphSubset

                ' Store the subset's position and proper index.
                objGraphSubset.AbsoulatePosition = intSubSetCounter
                objGraphSubset.RelativePosition = -1
                objGraphSubset.SubChartIndex = -1

                ' The color is kept as the decimal string of its ARGB integer, not as a Color.
                objGraphSubset.SubsetColors = Pesgo1.PePlot.SubsetColors(intSubSetCounter).ToArgb.ToString
                objGraphSubset.SubsetLineTypes = Pesgo1.PePlot.SubsetLineTypes(intSubSetCounter)
                objGraphSubset.SubsetPointTypes = Pesgo1.PePlot.SubsetPointTypes(intSubSetCounter)

                objGraphSubset.SubsetLabel = Pesgo1.PeString.SubsetLabels(intSubSetCounter)

                ' Split subset label into location name and parameter name.
                If InStr(objGraphSubset.SubsetLabel, " | ", CompareMethod.Binary) > 0 Then
                    objGraphSubset.ParameterName = Mid(objGraphSubset.SubsetLabel, 1, InStr(objGraphSubset.SubsetLabel, " | ", CompareMethod.Binary) - 1)
                    objGraphSubset.LocationName = Mid(objGraphSubset.SubsetLabel, InStr(objGraphSubset.SubsetLabel, " | ", CompareMethod.Binary) + 3)
                Else
                    ' Labels without the separator get numbered placeholder names. Only these
                    ' labels advance the counter, so the first and second unsplit labels get (1)
                    ' and (2) even if other subsets come between them.
                    objGraphSubset.LocationName = "Location NA (" & intFakeCounter & ")"
                    objGraphSubset.ParameterName = "Parameter NA (" & intFakeCounter & ")"
                    intFakeCounter += 1
                End If

                ' Every subset is sized to the chart-wide point count, so each one copies the same
                ' number of X/Y pairs.
                objGraphSubset.ResetSubSetXY(lngSubsetPointCount)
                Dim intPointCounter As Integer = 0

                For intPointCounter = 0 To lngSubsetPointCount - 1
                    objGraphSubset.SubSetX(intPointCounter) = Pesgo1.PeData.Xii(intSubSetCounter, intPointCounter)
                    objGraphSubset.SubSetY(intPointCounter) = Pesgo1.PeData.Yii(intSubSetCounter, intPointCounter)
                Next

                ' Save this subset's setup to arraylist.
                GraphStyleCollection.Add(objGraphSubset)

                ' Restore the default working axis.
                Pesgo1.PeGrid.WorkingAxis = 0

            Next

            InsertMessage("Graph has " & GraphStyleCollection.Count() & " subsets", False)


            '============================
            '== Saving subchart info.
            '============================
            Dim intStyleIndex As Integer = 0
            Dim intAxisCounter As Integer

            ' Second pass: MultiAxesSubsets holds how many consecutive subsets sit on each Y axis.
            ' intStyleIndex walks GraphStyleCollection across all axes, so with {2,3} subsets 0
            ' and 1 go to subchart 0 (relative 0,1) and subsets 2 to 4 go to subchart 1 (relative
            ' 0,1,2). If the counts add up to more than the number of subsets, Item throws and the
            ' Catch below runs.
            For intAxisCounter = 0 To Pesgo1.PeGrid.MultiAxesSubsets.Length() - 1

                ' Retrieve the store subchart's count of subsets.
                ' by moving on to next working axis.
                Pesgo1.PeGrid.WorkingAxis = intAxisCounter

                Dim objGraphSubchart As New clsGraphSubChart

                Dim intCounter As Integer = 0

                For intSubSetCounter = 0 To Pesgo1.PeGrid.MultiAxesSubsets(intAxisCounter) - 1

                    ' Save the subchart's count of subsets.
                    ' This is a temp value first, and it stores what subchart this subset should
                    ' belong to when we are restoring the graph in the target/active window.
                    GraphStyleCollection.Item(intStyleIndex).RelativePosition = intCounter

                    ' Save the subshart index from absolute Y axis location.
                    GraphStyleCollection.Item(intStyleIndex).SubChartIndex = intAxisCounter

                    GraphStyleCollection.Item(intStyleIndex).SubsetPlotMethod = Pesgo1.PePlot.Methods(intStyleIndex)

                    ' The first subset of each axis supplies the subchart's label. The subchart's
                    ' plot method is read while this axis is the working axis.
                    If intCounter = 0 Then
                        objGraphSubchart.SubChartIndex = intAxisCounter
                        objGraphSubchart.SubchartLabel = GraphStyleCollection.Item(intStyleIndex).SubsetLabel
                        objGraphSubchart.SubchartPlotMethod = Pesgo1.PePlot.Method

                        InsertMessage("Plot method of subchart (" & intAxisCounter + 1 & ") is: " & Pesgo1.PePlot.Method.ToString, False)

                        ' This extra note is logged only when the axis uses the plotting method
                        ' value 10.
                        If Pesgo1.PePlot.Method = CType(10, Gigasoft.ProEssentials.Enums.SGraphPlottingMethod) Then
                            InsertMessage("Plot method of " & Pesgo1.PePlot.Method.ToString & " may take quite a lot of time to calculate the size of bar, especially when the underlying data subsets have huge amount of data.", False)
                        End If

                    End If

                    ' The subchart receives a new clsGraphSubset filled by CopyFromOtherSubset,
                    ' not the same object that sits in GraphStyleCollection.
                    Dim objTempGraphSubset As New clsGraphSubset
                    objTempGraphSubset.CopyFromOtherSubset(CType(GraphStyleCollection.Item(intStyleIndex), clsGraphSubset))

                    objGraphSubchart.AddSubsetToCollection(objTempGraphSubset)

                    intStyleIndex += 1
                    intCounter += 1
                Next

                ' Save this subchart settings to arraylist.
                GraphSubchartCollection.Add(objGraphSubchart)

                ' Restore the default working axis.
                Pesgo1.PeGrid.WorkingAxis = 0
            Next

            InsertMessage("Graph has " & GraphSubchartCollection.Count() & " subcharts", False)

        Catch ex As Exception
            ' Disabling OK stops the user from accepting a graph that was only partly read.
            ' UserCanceled is still True from the start of Load.
            btnOK.Enabled = False
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Indicate that the user wanted to go ahead and overwrite the target graph.
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' The only place that sets UserCanceled to False. The caller can then use the
            ' collections filled in Load.
            UserCanceled = False
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            UserCanceled = True
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#Region " From Frmepiphiny.vb "

    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            ' Only the Back and Next panels act. Clicks on the End, Message and Front panels do
            ' nothing.
            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()

            End If

            If e.StatusBarPanel Is stpNext Then
                ShowNextMessage()

            End If

            If e.StatusBarPanel Is stpEnd Then
            End If

            If e.StatusBarPanel Is stpMessage Then
            End If

            If e.StatusBarPanel Is stpFront Then
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a message into the ring, shows it in stpMessage and makes it the current browsing
    ''' position. Errors get an "Error (n): " prefix, where n comes from intErrMsgCount.
    ''' </summary>
    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        Try
            If intAllMsgCount > UBound(strAllMsgs) Then
                ' Because Mod binds tighter than minus, a count of 20 gives (20 Mod 19) - 1 = 0.
                ' The count only grows by one per call, so this always wraps back to slot 0 and
                ' overwrites the oldest message.
                intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
            End If

            If blnIsItAError = True Then
                intErrMsgCount += 1

                strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage

            Else
                strAllMsgs(intAllMsgCount) = strGivenMessage
            End If

            ' Keeping last index for later access.
            stpMessage.Text = strAllMsgs(intAllMsgCount)
            intMsgIndex = intAllMsgCount

            ' Only this reference to intAllMsgCount should increment it.
            intAllMsgCount += 1

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ShowLastMessage()
        Try
            ' Keeping last index: intMsgIndex

            ' Moving the index by 1 place backward.
            Dim intIndex As Integer = intMsgIndex

            ' Stepping back from slot 0 wraps to slot 19. Before the ring has filled up, that slot
            ' is empty, so the check below leaves the display as it is.
            If intIndex = 0 Then
                intIndex = UBound(strAllMsgs)
            Else
                intIndex -= 1
            End If

            ' An unwritten slot ends browsing, so Back cannot move past the oldest stored message.
            If strAllMsgs(intIndex) Is Nothing OrElse _
                Len(strAllMsgs(intIndex)) = 0 Then
                ' No other message could be found in array, simply returning.
                Exit Sub
            End If

            stpMessage.Text = strAllMsgs(intIndex)
            intMsgIndex = intIndex

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ShowNextMessage()
        Try
            ' Keeping last index: intMsgIndex

            ' Moving the index by 1 place forward.
            Dim intIndex As Integer = intMsgIndex

            ' Stepping forward from slot 19 wraps to slot 0. Before the ring has wrapped, the slot
            ' after the newest message is empty, so Next stops at the newest message.
            If intIndex = UBound(strAllMsgs) Then
                intIndex = 0
            Else
                intIndex += 1
            End If

            If strAllMsgs(intIndex) Is Nothing OrElse _
                Len(strAllMsgs(intIndex)) = 0 Then
                ' No other message could be found in array, simply returning.
                Exit Sub
            End If

            stpMessage.Text = strAllMsgs(intIndex)
            intMsgIndex = intIndex

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Opens the chart control's own print dialog for the loaded graph. Unlike the other handlers,
    ''' it has no Try block.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        ' let user select a printer
        Pesgo1.PeFunction.Dialog.Print(True, 632, 482)

    End Sub


#End Region

End Class
End Namespace
