' Reads a subset's query results into parallel date and value arrays for charting, and collapses
' points that share a date. It also drives the right-click menus on the parameter and location
' lists, and provides helpers for moving graph subsets between the all-subsets list and six
' numbered subset lists. PreLoadDataWithMaxAndMin produces the arrays that MutipleYValuesHandler
' then thins in place through ByRef. Both append their notices to a caller-owned text that grows
' across subsets. The moving helpers share the form fields intListSourceIndex and the stored
' per-list selected indexes, so FindSourceObject must read an item before RemoveSourceObject
' deletes it.
Namespace EPIPHINY
Partial Public Class frmGraphView_Normal
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

#Region " Global variables and functions defined for data preparation"

#End Region

#Region "PreLoadDataWithMaxAndMin"
    ''' <summary>
    ''' Runs strGivenSQL and fills the shared dataset table "CurrentSubSetData", reading column 0 as
    ''' the sample date and column 1 as the value. It returns one array slot per row. When no rows
    ''' come back, both arrays are set to Nothing. When the query or conversion throws, the total is
    ''' set to 0, the arrays to Nothing, and the error is shown in a message box.
    ''' </summary>
    Private Sub PreLoadDataWithMaxAndMin(ByVal intGivenStep As Integer,
                                         ByVal strGivenSubsetName As String, _
                                         ByVal strGivenSQL As String, _
                                         ByRef adblX() As Double, _
                                         ByRef adblY() As Double, _
                                         ByRef intReturnTotal As Integer, _
                                         ByRef strReturnText As String, _
                                         ByRef dblReturnLocalMin As Double, _
                                         ByRef dblReturnLocalMax As Double)
        Dim adapter As New OleDb.OleDbDataAdapter
        Dim blnMisingSampleDate As Boolean = False
        Dim blnMissingSampleValue As Boolean = False
         
        Dim strSubsetMessage As String = ""
        Dim dblTemp As Double
        Dim intIndex As Integer
        Dim intDate As Integer
        Dim intNumber As Integer
        Dim strMessage As String
        Dim strTemp As String
        ' Sentinel bounds make the first numeric value replace both. For values 3 and 7, min ends
        ' at 3 and max at 7. If no row has a numeric value, min stays above max, which callers can
        ' use to detect that case.
        dblReturnLocalMin = 1.0E+9
        dblReturnLocalMax = -1.0E+9

        Try
            strTemp = ""

            ' The connection string is taken from g_objConnString, after pointing it at the Access
            ' path, only when QR_DB_TypeIndex is 0.
            If QR_DB_TypeIndex = 0 Then
                g_objConnString.ConnectionFilePath = QR_DB_AccessPath

                strTemp = g_objConnString.ConnectionString
            End If

            Dim currentConnection As New OleDb.OleDbConnection(strTemp)

            adapter.SelectCommand = New OleDb.OleDbCommand(strGivenSQL, currentConnection)
            ' The dataset is shared across calls, so clearing it first keeps rows from an earlier
            ' subset out of this table and out of the row count.
            dstCurrentDataSet.Clear()
            adapter.Fill(dstCurrentDataSet, "CurrentSubSetData")
            intReturnTotal = dstCurrentDataSet.Tables("CurrentSubSetData").Rows.Count

            If intReturnTotal < 1 Then
                InsertMessage("No records returned for subset No." & intGivenStep, True)
                adblX = Nothing
                adblY = Nothing
                Exit Sub
            End If

            InsertMessage("Subset No." & intGivenStep & " (" & strGivenSubsetName & ")" & " has " & intReturnTotal & " records. ", False)

            ' The arrays are sized exactly to the row count so that array indexes match row
            ' indexes. A row skipped for a missing date keeps the default 0 in both arrays.
            ReDim adblX(intReturnTotal - 1)
            ReDim adblY(intReturnTotal - 1)
            intDate = 0
            intNumber = 0

           
            blnMisingSampleDate = False
            blnMissingSampleValue = False
             
            For intIndex = 0 To intReturnTotal - 1
                ' Rows with an empty date are only counted. Otherwise the date becomes an OLE
                ' Automation double, where whole units are days and the fraction is the time of
                ' day, so dates can be plotted and compared numerically.
                If Len(dstCurrentDataSet.Tables("CurrentSubSetData").Rows(intIndex).Item(0).ToString) = 0 Then
                    intDate = intDate + 1
                    blnMisingSampleDate = True
                Else

                    adblX(intIndex) = CDate(dstCurrentDataSet.Tables("CurrentSubSetData").Rows(intIndex).Item(0).ToString).ToOADate
                    ' Null and non-numeric values are both stored as -1 and counted as invalid.
                    ' They never reach the min/max tracking, so the -1 does not widen the range.
                    If dstCurrentDataSet.Tables("CurrentSubSetData").Rows(intIndex).Item(1) Is DBNull.Value Then
                        intNumber = intNumber + 1
                        blnMissingSampleValue = True
                        adblY(intIndex) = -1.0
                    ElseIf IsNumeric(dstCurrentDataSet.Tables("CurrentSubSetData").Rows(intIndex).Item(1)) Then
                        dblTemp = CDbl(dstCurrentDataSet.Tables("CurrentSubSetData").Rows(intIndex).Item(1))

                        ' The two checks run independently, so a single value can set both bounds.
                        ' Using >= and <= also lets equal values update them.
                        If dblTemp >= dblReturnLocalMax Then
                            dblReturnLocalMax = dblTemp
                        End If
                        If dblTemp <= dblReturnLocalMin Then
                            dblReturnLocalMin = dblTemp
                        End If
                        adblY(intIndex) = dblTemp
                    Else
                        adblY(intIndex) = -1.0
                        intNumber = intNumber + 1
                        blnMissingSampleValue = True
                    End If
                End If
            Next

            ' This header is used only when something was missing. For 10 rows with 2 undated and
            ' 3 invalid, the text is the header followed by two indented lines giving 2 and 3.
            strMessage = intReturnTotal & " recods returned for subset No." & intGivenStep & " " & strGivenSubsetName & vbCrLf
            If blnMisingSampleDate = True Or blnMissingSampleValue = True Then
                If blnMisingSampleDate = True Then

                    strSubsetMessage = strMessage & "  " & intDate & " records returned without sample date not showing in the graph."
                End If
                If blnMissingSampleValue = True Then
                    If Len(strSubsetMessage) = 0 Then
                        strSubsetMessage = strMessage & "  " & intNumber & " records returned invalid numeric values showing as -1 in the graph."
                    Else
                        strSubsetMessage = strSubsetMessage & vbCrLf & "  " & intNumber & " records returned invalid numeric values showing as -1 in the graph."
                    End If
                End If

                ' strReturnText accumulates across subsets. Each new subset's notice is separated
                ' from the previous ones by a blank line.
                If Len(strReturnText) = 0 Then
                    strReturnText = strSubsetMessage
                Else
                    strReturnText = strReturnText & vbCrLf & vbCrLf & strSubsetMessage
                End If

            End If

            currentConnection.Close()
        Catch ex As Exception
            intReturnTotal = 0
            adblX = Nothing
            adblY = Nothing
            MessageBox.Show(ex.Message, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub
#End Region

#Region "Data preparation procedures"
    ''' <summary>
    ''' Merges runs of consecutive points with equal X into one point, keeping the larger Y when
    ''' DataPointOptionIndex is 0 and the smaller otherwise. The output buffer holds intMaxPoints
    ''' entries. If there are more distinct points than that, or the input is Nothing or empty, the
    ''' exception is caught, a message box is shown, and the caller's arrays are left unchanged.
    ''' </summary>
    Private Sub MutipleYValuesHandler(strGivenSubSetLabelWithUnit As String, intGivenStep As Integer, ByRef adblX() As Double, ByRef adblY() As Double, ByRef strAllReturnText As String)
        Dim adblDX() As Double
        Dim adblDY() As Double

        Dim dtmSampleDate As Date
        Dim intIndex As Integer
 
        Dim count As Integer
        Dim strTemp As String
        Dim strTempDate As String
        Dim strTempDate1 As String
        Dim strGivenSubsetMessage As String
        Try
            count = 0
            strTemp = ""
            strTempDate = ""
            strTempDate1 = ""

            ReDim adblDX(intMaxPoints - 1)
             
            ReDim adblDY(intMaxPoints - 1)
             
            ' The first input point seeds the output. count always indexes the last output point
            ' written.
            adblDX(0) = adblX(0)
            adblDY(0) = adblY(0)

            If DataPointOptionIndex = 0 Then
                For intIndex = 1 To adblX.Length - 1

                    ' Each point is compared only with the last kept X, so equal dates merge only
                    ' when they are adjacent. For X=[5,5,6] and Y=[2,9,4] with option 0, the
                    ' output is X=[5,6] and Y=[9,4], with 1 point removed.
                    If adblX(intIndex) = adblDX(count) Then
                        dtmSampleDate = Date.FromOADate(adblX(intIndex))
                        strTempDate = dtmSampleDate.ToShortDateString
                        adblDY(count) = Math.Max(adblY(intIndex), adblDY(count))
 
                        ' strTempDate1 holds the last date added to the list, so a date appearing
                        ' three times is named only once in the message.
                        If Not strTempDate = strTempDate1 Then
                            strTemp = strTemp & " " & strTempDate & ","
                            strTempDate1 = strTempDate
                        End If
                    Else
                        count = count + 1
                        adblDX(count) = adblX(intIndex)
                        adblDY(count) = adblY(intIndex)
                    End If
                Next

            Else
                For intIndex = 1 To adblX.Length - 1

                    If adblX(intIndex) = adblDX(count) Then
                        dtmSampleDate = Date.FromOADate(adblX(intIndex))
                        strTempDate = dtmSampleDate.ToShortDateString
                        adblDY(count) = Math.Min(adblY(intIndex), adblDY(count))
  
                        If Not strTempDate = strTempDate1 Then
                            strTemp = strTemp & " " & strTempDate & ","
                            strTempDate1 = strTempDate
                        End If
                    Else
                        count = count + 1
                        adblDX(count) = adblX(intIndex)
                        adblDY(count) = adblY(intIndex)
                    End If
                Next
            End If

            ' Trims the buffers to the count+1 points actually written.
            ReDim Preserve adblDX(count)
            ReDim Preserve adblDY(count)


            ' The removed count is the input length minus the output length. Mid drops the
            ' trailing comma, and Math.Max keeps the length at zero when no date was listed. The
            ' line is appended even when nothing was removed.
            strGivenSubsetMessage = "Subset(" & intGivenStep & "): " & strGivenSubSetLabelWithUnit & " has " & (adblX.Length - adblDX.Length) & " points removed due to multiple values on same sampleDate at" & Mid(strTemp, 1, Math.Max(Len(strTemp) - 1, 0))
            If Len(strAllReturnText) = 0 Then
                strAllReturnText = strGivenSubsetMessage
            Else
                strAllReturnText = strAllReturnText & vbCrLf & strGivenSubsetMessage
            End If

            ' The caller's arrays are replaced through ByRef by the thinned copies.
            adblX = Nothing
            adblY = Nothing
            adblX = adblDX
            adblY = adblDY
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try

    End Sub
#End Region

#Region "Listbox position X and Y"
    ''' <summary>
    ''' Selects the item under the cursor, and selects the last item when the click falls below the
    ''' list. sender is an Object, so these calls bind at run time, and any failure is swallowed. On
    ''' a right-click, the menu header shows the item in brackets and only the first
    ''' intMaxChartPerPage target entries are enabled. For 3, entries 1 to 3 are on and 4 to 6 off.
    ''' A value outside 1 to 6 leaves the entries' states as they were.
    ''' </summary>
    Private Sub lstParameter_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstParameter.MouseDown
        Try 
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))

            ' IndexFromPoint gives -1 when the point is not on an item.
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch ex As Exception

        End Try
        If lstParameter.SelectedIndex = -1 Then Exit Sub
        If lstParameter.Items.Count = 0 Then Exit Sub

        If e.Button = MouseButtons.Right Then
            cmnuP_name.Text = "[" & lstParameter.SelectedItem.ToString & "]"
 
            Select Case intMaxChartPerPage
                Case 1
                    cmnuSCP1.Enabled = True
                    cmnuSCP2.Enabled = False
                    cmnuSCP3.Enabled = False
                    cmnuSCP4.Enabled = False
                    cmnuSCP5.Enabled = False
                    cmnuSCP6.Enabled = False

                Case 2
                    cmnuSCP1.Enabled = True
                    cmnuSCP2.Enabled = True
                    cmnuSCP3.Enabled = False
                    cmnuSCP4.Enabled = False
                    cmnuSCP5.Enabled = False
                    cmnuSCP6.Enabled = False
                Case 3
                    cmnuSCP1.Enabled = True
                    cmnuSCP2.Enabled = True
                    cmnuSCP3.Enabled = True
                    cmnuSCP4.Enabled = False
                    cmnuSCP5.Enabled = False
                    cmnuSCP6.Enabled = False
                Case 4
                    cmnuSCP1.Enabled = True
                    cmnuSCP2.Enabled = True
                    cmnuSCP3.Enabled = True
                    cmnuSCP4.Enabled = True
                    cmnuSCP5.Enabled = False
                    cmnuSCP6.Enabled = False
                Case 5
                    cmnuSCP1.Enabled = True
                    cmnuSCP2.Enabled = True
                    cmnuSCP3.Enabled = True
                    cmnuSCP4.Enabled = True
                    cmnuSCP5.Enabled = True
                    cmnuSCP6.Enabled = False
                Case 6
                    cmnuSCP1.Enabled = True
                    cmnuSCP2.Enabled = True
                    cmnuSCP3.Enabled = True
                    cmnuSCP4.Enabled = True
                    cmnuSCP5.Enabled = True
                    cmnuSCP6.Enabled = True
            End Select

            ctxAutoAssignByParameter.Show(lstParameter, New Point(e.X, e.Y))
        End If
    End Sub
    ''' <summary>
    ''' Same selection and menu logic as the parameter list, applied to the location list and its
    ''' own six menu entries.
    ''' </summary>
    Private Sub lstLocation_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstLocation.MouseDown
        Try 
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))

            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch ex As Exception

        End Try
        If lstLocation.SelectedIndex = -1 Then Exit Sub
        If lstLocation.Items.Count = 0 Then Exit Sub

        If e.Button = MouseButtons.Right Then
            cmnuL_name.Text = "[" & lstLocation.SelectedItem.ToString & "]"


            Select Case intMaxChartPerPage
                Case 1
                    cmnuSCL1.Enabled = True
                    cmnuSCL2.Enabled = False
                    cmnuSCL3.Enabled = False
                    cmnuSCL4.Enabled = False
                    cmnuSCL5.Enabled = False
                    cmnuSCL6.Enabled = False

                Case 2
                    cmnuSCL1.Enabled = True
                    cmnuSCL2.Enabled = True
                    cmnuSCL3.Enabled = False
                    cmnuSCL4.Enabled = False
                    cmnuSCL5.Enabled = False
                    cmnuSCL6.Enabled = False
                Case 3
                    cmnuSCL1.Enabled = True
                    cmnuSCL2.Enabled = True
                    cmnuSCL3.Enabled = True
                    cmnuSCL4.Enabled = False
                    cmnuSCL5.Enabled = False
                    cmnuSCL6.Enabled = False
                Case 4
                    cmnuSCL1.Enabled = True
                    cmnuSCL2.Enabled = True
                    cmnuSCL3.Enabled = True
                    cmnuSCL4.Enabled = True
                    cmnuSCL5.Enabled = False
                    cmnuSCL6.Enabled = False
                Case 5
                    cmnuSCL1.Enabled = True
                    cmnuSCL2.Enabled = True
                    cmnuSCL3.Enabled = True
                    cmnuSCL4.Enabled = True
                    cmnuSCL5.Enabled = True
                    cmnuSCL6.Enabled = False
                Case 6
                    cmnuSCL1.Enabled = True
                    cmnuSCL2.Enabled = True
                    cmnuSCL3.Enabled = True
                    cmnuSCL4.Enabled = True
                    cmnuSCL5.Enabled = True
                    cmnuSCL6.Enabled = True
            End Select

            ctxAutoAssignByLocation.Show(lstLocation, New Point(e.X, e.Y))

        End If
    End Sub


#End Region

#Region "Moving Functions"

    ''' <summary>
    ''' Scans from list 6 down and returns the first enabled list that holds fewer items than the
    ''' list numbered just below it. If none qualifies, it returns 1. For counts 3,3,2,2,2,2 with
    ''' all lists enabled, it returns 3. An exception returns 0.
    ''' </summary>
    Private Function FindTheFirstSamllerList() As Integer
        Try
            If (lstSubset6.Items.Count < lstSubset5.Items.Count) AndAlso lstSubset6.Enabled = True Then
                Return 6
            ElseIf (lstSubset5.Items.Count < lstSubset4.Items.Count) AndAlso lstSubset5.Enabled = True Then
                Return 5
            ElseIf (lstSubset4.Items.Count < lstSubset3.Items.Count) AndAlso lstSubset4.Enabled = True Then
                Return 4
            ElseIf (lstSubset3.Items.Count < lstSubset2.Items.Count) AndAlso lstSubset3.Enabled = True Then
                Return 3
            ElseIf (lstSubset2.Items.Count < lstSubset1.Items.Count) AndAlso lstSubset2.Enabled = True Then
                Return 2
            Else
                Return 1
            End If

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns the number of the first empty subset list, or 7 when all six lists hold items. An
    ''' exception returns 0.
    ''' </summary>
    Private Function FindTheFirstEmptyList() As Integer
        Try
            If lstSubset1.Items.Count = 0 Then
                Return 1
            ElseIf lstSubset2.Items.Count = 0 Then
                Return 2
            ElseIf lstSubset3.Items.Count = 0 Then
                Return 3
            ElseIf lstSubset4.Items.Count = 0 Then
                Return 4
            ElseIf lstSubset5.Items.Count = 0 Then
                Return 5
            ElseIf lstSubset6.Items.Count = 0 Then
                Return 6
            Else
                Return 7
            End If

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Source 0 is the all-subsets list, and 1 to 6 are the numbered lists. A move to the same or a
    ''' lower-numbered target is always allowed. A move to a higher-numbered target is refused only
    ''' when source list 1 to 5 holds exactly one item. For example, a move from list 2 holding one
    ''' item to list 4 returns False, but a move from it to list 1 returns True.
    ''' </summary>
    Private Function CanAccept(ByVal intTempTargetIndex As Integer) As Boolean

        If intListSourceIndex >= intTempTargetIndex Then Return True 'precheck there is no permission for moving source index larger than target index

        Select Case intListSourceIndex
            Case 0
                Return True
            Case 1
                If lstSubset1.Items.Count = 1 Then Return False
            Case 2
                If lstSubset2.Items.Count = 1 Then Return False
            Case 3
                If lstSubset3.Items.Count = 1 Then Return False
            Case 4
                If lstSubset4.Items.Count = 1 Then Return False
            Case 5
                If lstSubset5.Items.Count = 1 Then Return False
            Case 6
                Return True

        End Select

        Return True
    End Function

    ''' <summary>
    ''' Returns the selected clsGraphSubset of the source list. List 1 uses its live SelectedIndex,
    ''' while the others use selected indexes stored in fields. A source index outside 0 to 6
    ''' returns Nothing.
    ''' </summary>
    Private Function FindSourceObject() As Object
        Dim aGraphSet As New clsGraphSubset

        Select Case intListSourceIndex
            Case 0
                aGraphSet = lstSubsetAll.Items(intListSelectedIndex_SubSetAll)
                Return aGraphSet
            Case 1
                aGraphSet = lstSubset1.Items(lstSubset1.SelectedIndex)
                Return aGraphSet
            Case 2
                aGraphSet = lstSubset2.Items(intListSelectedIndex_SubSet2)
                Return aGraphSet
            Case 3
                aGraphSet = lstSubset3.Items(intListSelectedIndex_SubSet3)
                Return aGraphSet
            Case 4
                aGraphSet = lstSubset4.Items(intListSelectedIndex_SubSet4)
                Return aGraphSet
            Case 5
                aGraphSet = lstSubset5.Items(intListSelectedIndex_SubSet5)
                Return aGraphSet
            Case 6
                aGraphSet = lstSubset6.Items(intListSelectedIndex_SubSet6)
                Return aGraphSet
        End Select

        Return Nothing
    End Function

    ''' <summary>
    ''' Removes the same item FindSourceObject returns, so it must run after that call. For list 1
    ''' the selection moves to the previous item, and removing item 0 leaves the list with no
    ''' selection.
    ''' </summary>
    Private Sub RemoveSourceObject()
        Select Case intListSourceIndex
            Case 0
                lstSubsetAll.Items.RemoveAt(intListSelectedIndex_SubSetAll)
            Case 1
                If lstSubset1.SelectedIndex = -1 Then Exit Sub
                If lstSubset1.Items.Count = 0 Then Exit Sub

                Dim intTemp As Integer = lstSubset1.SelectedIndex
                lstSubset1.Items.RemoveAt(lstSubset1.SelectedIndex)

                lstSubset1.SelectedIndex = intTemp - 1
            Case 2
                lstSubset2.Items.RemoveAt(intListSelectedIndex_SubSet2)
            Case 3
                lstSubset3.Items.RemoveAt(intListSelectedIndex_SubSet3)
            Case 4
                lstSubset4.Items.RemoveAt(intListSelectedIndex_SubSet4)
            Case 5
                lstSubset5.Items.RemoveAt(intListSelectedIndex_SubSet5)
            Case 6
                lstSubset6.Items.RemoveAt(intListSelectedIndex_SubSet6)
        End Select

    End Sub

    ''' <summary>
    ''' Returns the insertion index that keeps the all-subsets list ordered by AbsoulatePosition.
    ''' That is the first index whose position is at least intGivenPos, or the count to append at
    ''' the end. For positions 2, 5, 9 and a given position of 6, it returns 2. An empty list or an
    ''' error returns 0.
    ''' </summary>
    Private Function FindOriginalPosition(ByVal intGivenPos As Integer) As Integer
        Try
            If lstSubsetAll.Items.Count = 0 Then Return 0
            Dim intTemp As Integer
            For intIndex As Integer = 0 To lstSubsetAll.Items.Count - 1

                intTemp = lstSubsetAll.Items.Item(intIndex).AbsoulatePosition

                If intTemp >= intGivenPos Then
                    Return intIndex
                End If
            Next

            '-----------------------------------------------
            '  end of the list
            '-----------------------------------------------

            Return lstSubsetAll.Items.Count

        Catch ex As Exception
            Return 0
        End Try

    End Function

#End Region
End Class
End Namespace
