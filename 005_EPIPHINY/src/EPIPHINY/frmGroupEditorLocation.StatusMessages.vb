Option Strict On
Namespace EPIPHINY
Partial Public Class frmGroupEditorLocation
	Inherits System.Windows.Forms.Form
    'added 2009-04-16 to keep record of error or warning messages
    'added 2010-01-31
    'enter the collected error or warning message into an array, display in status
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        ' strAllMsgs must be dimensioned before the first call. Past the last slot the count
        ' restarts at 0 and overwrites the oldest entry, e.g. UBound 9, count 10 gives 10 Mod 9 -
        ' 1 = 0.
        If intAllMsgCount > UBound(strAllMsgs) Then
            'start over if memory used up
            intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        End If
        If blnIsItAError Then
            ' Only errors are numbered, and the number keeps rising across wrap-arounds.
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        stpMessage.Style = StatusBarPanelStyle.Text
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        ' Browsing restarts from the newest message.
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1
    End Sub
    'added 2010-01-31 to retrieve error messages in reverse order
    Private Sub ShowLastMessage()
        Dim intTemp As Integer
        intTemp = intMsgIndex
        If intTemp = 0 Then
            intTemp = UBound(strAllMsgs)
        Else
            intTemp = intTemp - 1
        End If
        ' An empty slot was never filled, so the index stays put and stepping stops there.
        If strAllMsgs(intTemp) IsNot Nothing AndAlso Len(strAllMsgs(intTemp)) <> 0 Then
            stpMessage.Text = strAllMsgs(intTemp)
            intMsgIndex = intTemp
        End If
    End Sub
    'added 2010-01-31 to sweep error messages in increasing order
    Private Sub ShowNextMessage()
        Dim intTemp As Integer
        intTemp = intMsgIndex
        If intTemp = UBound(strAllMsgs) Then
            intTemp = 0
        Else
            intTemp = intTemp + 1
        End If
        ' Stepping forward stops at an empty slot as well.
        If strAllMsgs(intTemp) IsNot Nothing AndAlso Len(strAllMsgs(intTemp)) <> 0 Then
            stpMessage.Text = strAllMsgs(intTemp)
            intMsgIndex = intTemp
        End If
    End Sub
End Class
End Namespace
