Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Partial Public Class frmActionCrossTabRange
    Inherits System.Windows.Forms.Form


#Region "Variables"

#Region "Declarations"
#End Region

#End Region

#Region "Controls"
#End Region

#Region "Structures"
    Private Structure ColumnHeader
        Public FieldName As String
        Public FieldValue As String
        Public Position As Integer
    End Structure

    Private Structure RowHeader
        Public FieldName As String
        Public FieldValue As String
        Public Position As Integer
    End Structure
#End Region

#Region "Text Changed Events"
    Private Sub txt21ReceivedDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt21ReceivedDate.TextChanged
        ErrorProvider1.SetError(txt21ReceivedDate, "")
    End Sub

    Private Sub txt20LabSampID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt20LabSampID.TextChanged

        ErrorProvider1.SetError(txt20LabSampID, "")
    End Sub

    Private Sub txt19Laboratory_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt19Laboratory.TextChanged

        ErrorProvider1.SetError(txt19Laboratory, "")
    End Sub

    Private Sub txt18RDL_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt18RDL.TextChanged

        ErrorProvider1.SetError(txt18RDL, "")
    End Sub

    Private Sub txt17PQL_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt17PQL.TextChanged

        ErrorProvider1.SetError(txt17PQL, "")
    End Sub

    Private Sub txt16DetectionLimit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt16DetectionLimit.TextChanged

        ErrorProvider1.SetError(txt16DetectionLimit, "")
    End Sub

    Private Sub txt15Modifier_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt15Modifier.TextChanged

        ErrorProvider1.SetError(txt15Modifier, "")
    End Sub

    Private Sub txt14Qualifier_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt14Qualifier.TextChanged

        ErrorProvider1.SetError(txt14Qualifier, "")
    End Sub

    Private Sub txt13GraphicResult_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt13GraphicResult.TextChanged

        ErrorProvider1.SetError(txt13GraphicResult, "")
    End Sub

    Private Sub txt12NumericResult_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt12NumericResult.TextChanged

        ErrorProvider1.SetError(txt12NumericResult, "")
    End Sub

    Private Sub txt11TextResult_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt11TextResult.TextChanged

        ErrorProvider1.SetError(txt11TextResult, "")
    End Sub

    Private Sub txt10Units_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt10Units.TextChanged

        ErrorProvider1.SetError(txt10Units, "")
    End Sub

    Private Sub txt09Medium_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt09Medium.TextChanged

        ErrorProvider1.SetError(txt09Medium, "")
    End Sub

    Private Sub txt08CAS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt08CAS.TextChanged

        ErrorProvider1.SetError(txt08CAS, "")
    End Sub

    Private Sub txt07Parameter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt07Parameter.TextChanged

        ErrorProvider1.SetError(txt07Parameter, "")
    End Sub

    Private Sub txt06SampEndDepth_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt06SampEndDepth.TextChanged

        ErrorProvider1.SetError(txt06SampEndDepth, "")
    End Sub

    Private Sub txt05SampBegDepth_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt05SampBegDepth.TextChanged

        ErrorProvider1.SetError(txt05SampBegDepth, "")
    End Sub

    Private Sub txt04FieldSampleID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt04FieldSampleID.TextChanged

        ErrorProvider1.SetError(txt04FieldSampleID, "")
    End Sub

    Private Sub txt03SampledBy_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt03SampledBy.TextChanged
        ErrorProvider1.SetError(txt03SampledBy, "")
    End Sub

    Private Sub txt02SampleDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt02SampleDate.TextChanged
        ErrorProvider1.SetError(txt02SampleDate, "")
    End Sub

    ''' <summary>
    ''' An empty string removes the ErrorProvider icon, so any warning clears as soon as the user
    ''' edits the field. Every entry box below follows the same rule.
    ''' </summary>
    Private Sub txt01SampleLocation_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt01SampleLocation.TextChanged
        ErrorProvider1.SetError(txt01SampleLocation, "")
    End Sub

#End Region

#Region "Status Bar Code"
#Region "Draw Item2"
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        ' The progress bar is laid over the message panel's drawn rectangle, so it follows the
        ' panel when the status bar resizes. DrawItem is raised only for owner-drawn panels.
        ' InsertMessage switches this panel to Text style, and after that the bar is no longer
        ' repositioned here.
        If sbdevent.Panel Is stpMessage Then ProgressBar1.Bounds = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
    End Sub
#End Region
#Region "Panel Click2"
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        ' Only the Back and Next panels act on a click. The other panels are tested but do
        ' nothing.
        If e.StatusBarPanel Is stpBack Then ShowLastMessage()
        If e.StatusBarPanel Is stpNext Then ShowNextMessage()
        If e.StatusBarPanel Is stpOptions Then
        End If
        If e.StatusBarPanel Is stpMessage Then
        End If
        If e.StatusBarPanel Is stpFront Then
        End If
    End Sub

#End Region
#Region " Insert Message "
    'gives all of your errors long life and permanency
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        'used to 'reset' count if it goes to high 
        If intAllMsgCount > UBound(strAllMsgs) Then intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1


        ' Only errors get a numbered "Error (n): " prefix. The error count keeps rising when the
        ' buffer wraps, so the numbers stay unique across overwritten slots.
        If blnIsItAError Then
            'this will increment the number of errors there are 
            intErrMsgCount = intErrMsgCount + 1

            'appends error text with the number of error 
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            'store the message as it is (do not alter number)
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If


        'Sets the panel to show plain text
        stpMessage.Style = StatusBarPanelStyle.Text

        'displays the most recent error
        stpMessage.Text = strAllMsgs(intAllMsgCount)

        'sets the Displaying message index (located in the bottom status bar)
        intMsgIndex = intAllMsgCount

        'increments the total number of error messages 
        intAllMsgCount = intAllMsgCount + 1

    End Sub
#End Region
#Region "Show Last Meesage"
    'Sets the field index down and out to say the previous panel message
    Private Sub ShowLastMessage()
        ' Stepping starts from the message currently shown, not from the newest one.
        Dim intIndex As Integer = intMsgIndex

        'if the index is at the begining then move to the end of the array
        If intIndex = 0 Then
            ' Stepping back from slot 0 wraps to the last slot. That slot stays empty until the
            ' buffer has filled once, so before then Back does nothing at the oldest message. For
            ' example, with UBound 9 and slots 0 to 3 written, Back at index 0 tries slot 9, finds
            ' it empty and leaves the display unchanged.
            intIndex = UBound(strAllMsgs)
        Else
            intIndex = intIndex - 1
        End If

        'actually set the message if not null or ""
        If Not strAllMsgs(intIndex) Is Nothing AndAlso Len(strAllMsgs(intIndex)) <> 0 Then
            ' The index moves only when the target slot holds text. An empty or unwritten slot
            ' stops the step, so the user never lands on a blank message.
            stpMessage.Text = strAllMsgs(intIndex)

            'set index if displayed text is a good message
            intMsgIndex = intIndex
        End If
    End Sub
#End Region
#Region "Show Next Message"
    'Sets the field index up and stuff to say the next panel message
    Private Sub ShowNextMessage()
        Dim intIndex As Integer = intMsgIndex

        'if the index is at the end then move to the beginning of array
        If intIndex = UBound(strAllMsgs) Then
            ' Stepping forward past the last slot wraps to slot 0. Before the buffer has filled,
            ' the slot after the newest message is empty, so Next stops at the newest message.
            intIndex = 0
        Else
            intIndex = intIndex + 1
        End If

        'actually set the message if not null or ""
        If Not strAllMsgs(intIndex) Is Nothing AndAlso Len(strAllMsgs(intIndex)) <> 0 Then
            stpMessage.Text = strAllMsgs(intIndex)

            'set index if displayed text is a good message
            intMsgIndex = intIndex
        End If
    End Sub
#End Region
#End Region

    Private Sub SplitContainer5_SplitterMoved(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitContainer5.SplitterMoved
        ' Setting the other container's distance raises its SplitterMoved, which writes the same
        ' value back here. The echo ends once both distances are equal. The value must also lie
        ' within the other container's allowed splitter range, or the assignment throws.
        SplitContainer6.SplitterDistance = SplitContainer5.SplitterDistance

    End Sub

    Private Sub SplitContainer6_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer6.SplitterMoved
        ' This is the mirror of the SplitterContainer5 handler. Both handlers together keep the
        ' two dividers at the same position whichever one is dragged.
        SplitContainer5.SplitterDistance = SplitContainer6.SplitterDistance
    End Sub
End Class
