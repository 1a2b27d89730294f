' Lets the user build a text formula that combines the parameters of two tables, then hands that
' formula back to the caller. The caller sets SelectedTable1 and SelectedTable2 before the form
' loads. Load wraps each name in square brackets and puts it in one of two operand labels, and
' each operator button appends a fragment built from those labels to the formula box. OK copies
' the formula text into FinalSql, and Cancel sets UserCancel, so the caller reads both after the
' form closes. A 20-slot ring of messages backs the status bar: InsertMessage writes to it, and
' the back and next panels step through the filled slots.
Option Strict On
Namespace EPIPHINY
Public Class frmQueryCalculation
    Private m_strTableName1 As String
    Private m_strTableName2 As String
    Private m_strFinalSQL As String
    ''' <summary>
    ''' Starts False and only Cancel sets it True, so closing the form any other way leaves it
    ''' False.
    ''' </summary>
    Private m_blnUserCancel As Boolean = False

    #Region "status bar message functions"
    ''' <summary>
    ''' Indices 0 to 19 form a ring. InsertMessage writes at intAllMsgCount and wraps it, while
    ''' intMsgIndex marks the slot the status bar currently shows.
    ''' </summary>
    Dim strAllMsgs(19) As String        'For message handling (display previous & next message).
    Dim intErrMsgCount As Int32         'For displaying sequential error messages (e.g. 1,2,3...)
    Dim intAllMsgCount As Int32         'For identifying the current number of messages between 0 and 19.
    Dim intMsgIndex As Int32            'For identifying the current status bar message.
    #End Region

    #Region "properties"
    Public Property SelectedTable1() As String
        Get
            Return m_strTableName1
        End Get
        Set(ByVal strTableName As String)
            m_strTableName1 = strTableName
        End Set
    End Property
    Public Property SelectedTable2() As String
        Get
            Return m_strTableName2
        End Get
        Set(ByVal strTableName As String)
            m_strTableName2 = strTableName
        End Set
    End Property
    Public Property FinalSql() As String
        Get
            Return m_strFinalSQL
        End Get
        Set(ByVal strFinalSQLStr As String)
            m_strFinalSQL = strFinalSQLStr
        End Set
    End Property
    Public Property UserCancel() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(ByVal blnUserCancel As Boolean)
            m_blnUserCancel = blnUserCancel
        End Set
    End Property
    #End Region

    Private Sub frmQueryCalculation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Parents: none. Children: none.
        Dim strTmp As String = "Calculate the new parameter based on parameters from the dataset with the same context."
        Me.InsertMessage((strTmp), False)
        rtfFormula.Text = ""
        ' The operator buttons read these label texts rather than the properties, so a table named
        ' Flow appears as [Flow] in every fragment, and any swap made by the link carries into
        ' later fragments.
        lblQ1_Adv.Text = "[" & SelectedTable1 & "]"
        lblQ2_Adv.Text = "[" & SelectedTable2 & "]"
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        m_blnUserCancel = False
        ' The formula text passes through unchanged, including the leading space that the first
        ' appended fragment brings. An empty formula gives an empty string.
        FinalSql = rtfFormula.Text
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            ' Each click appends after a single space, so with [A] and [B] two clicks give "
            ' [A]+[B] [A]+[B]", and nothing joins the two fragments.
            rtfFormula.Text = rtfFormula.Text & " " & lblQ1_Adv.Text & "+" & lblQ2_Adv.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnTimes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimes.Click
        Try
            rtfFormula.Text = rtfFormula.Text & " " & lblQ1_Adv.Text & "*" & lblQ2_Adv.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinus.Click
        Try
            rtfFormula.Text = rtfFormula.Text & " " & lblQ1_Adv.Text & "-" & lblQ2_Adv.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnDiv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiv.Click
        Try
            rtfFormula.Text = rtfFormula.Text & " " & lblQ1_Adv.Text & "/" & lblQ2_Adv.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnLn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLn.Click
        Try
            ' Ln, Log, EXP, 1/x and the square button use only the first label. Swapping the
            ' labels with the link applies them to the second table instead.
            rtfFormula.Text = rtfFormula.Text & " Ln(" & lblQ1_Adv.Text & ")"
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog.Click
        Try
            rtfFormula.Text = rtfFormula.Text & " Log(" & lblQ1_Adv.Text & ")"
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExp.Click
        Try
            rtfFormula.Text = rtfFormula.Text & " EXP(" & lblQ1_Adv.Text & ")"
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn1X_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1X.Click
        Try
            rtfFormula.Text = rtfFormula.Text & " (1/" & lblQ1_Adv.Text & ")"
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnX2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX2.Click
        Try
            rtfFormula.Text = rtfFormula.Text & " " & lblQ1_Adv.Text & "*" & lblQ1_Adv.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXY.Click
        Try
            ' The first label is the base and the second is the exponent.
            rtfFormula.Text = rtfFormula.Text & " " & lblQ1_Adv.Text & "^" & lblQ2_Adv.Text
        Catch ex As Exception
        End Try
    End Sub
    Private Sub lnkOperation_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOperation.LinkClicked
        ' Swapping the labels reverses the operand order for later clicks, so [A]-[B] becomes
        ' [B]-[A]. Text already in the formula is left as it is.
        Dim strTableName As String = lblQ1_Adv.Text
        lblQ1_Adv.Text = lblQ2_Adv.Text
        lblQ2_Adv.Text = strTableName
    End Sub
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
    End Sub

    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Dim intIndex As Int32
        Dim strConsolidatedMsg As String

        If e.StatusBarPanel Is stpBack Then
            ShowLastMessage()
        End If
        If e.StatusBarPanel Is stpNext Then
            ShowNextMessage()
        End If
        If e.StatusBarPanel Is stpEnd Then
        End If
        If e.StatusBarPanel Is stpMessage Then
            ' Only a double-click on the message panel copies. The history is joined in slot order
            ' 0 to 19, with a line break before each entry, so the result starts with a line break
            ' and is no longer chronological once the ring has wrapped.
            If e.Clicks = 2 Then
                strConsolidatedMsg = ""
                For intIndex = 0 To UBound(strAllMsgs)
                    If Len(strAllMsgs(intIndex)) > 0 Then
                        strConsolidatedMsg = strConsolidatedMsg & vbCrLf & strAllMsgs(intIndex)
                    End If
                Next
                Clipboard.SetDataObject(strConsolidatedMsg)
            End If
        End If
        If e.StatusBarPanel Is stpFront Then
        End If
    End Sub

    #Region "status bar message functions"
    ' Parents: main form. Children: UpDown subs.
    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        ' Populate messages array, which allows the addressing of any recent message for display.
        ' Reset the array and move to the beginning if max array size has already been reached.
        ' Parents: several. Children: none.
        If intAllMsgCount > UBound(strAllMsgs) Then
            ' With UBound 19, the count reaches 20 after twenty messages, and (20 Mod 19) - 1 = 0,
            ' so the next message overwrites slot 0, which holds the oldest entry.
            intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
        End If
        If blnIsItAError = True Then
            intErrMsgCount = intErrMsgCount + 1
            ' Errors carry their own running number, which does not reset when the ring wraps, so
            ' the third error reads "Error (3): " followed by the message.
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        ' The slot just written becomes the one shown, so back and next move relative to the
        ' latest message.
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1
    End Sub
    Private Sub ShowLastMessage()
        ' Parents: main form. Children: none.
        Dim intTempIndex As Int32

        intTempIndex = intMsgIndex  ' Update global pointer to current error message location.
        ' From slot 0 the index wraps to 19. While fewer than twenty messages exist that slot is
        ' Nothing, so the checks below leave the display unchanged.
        If intTempIndex = 0 Then
            ' Handle top boundary by jumping to last element in array.
            intTempIndex = UBound(strAllMsgs)
        Else
            intTempIndex = intTempIndex - 1  ' "rewind" by one message.
        End If
        ' An unfilled or empty slot ends the step without moving intMsgIndex, so back stops at the
        ' oldest stored message instead of showing a blank.
        If strAllMsgs(intTempIndex) IsNot Nothing Then
            If Len(strAllMsgs(intTempIndex)) <> 0 Then
                stpMessage.Text = strAllMsgs(intTempIndex)
                intMsgIndex = intTempIndex
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub
    Private Sub ShowNextMessage()
        ' Parents: main form. Children: none.
        Dim intTempIndex As Int32

        intTempIndex = intMsgIndex  ' Update global pointer to current error message location.
        ' From 19 the index wraps to 0, which the first InsertMessage call fills, because
        ' intAllMsgCount starts at 0.
        If intTempIndex = UBound(strAllMsgs) Then
            ' Handle bottom boundary by jumping back to beginning of the array.
            intTempIndex = 0
        Else
            intTempIndex = intTempIndex + 1  ' Advance by one message.
        End If
        ' Before the ring has wrapped, stepping past the newest message lands on an unfilled slot,
        ' so next stops there. After wrapping, the slot ahead holds an older message and is shown.
        If strAllMsgs(intTempIndex) IsNot Nothing Then
            If Len(strAllMsgs(intTempIndex)) <> 0 Then
                stpMessage.Text = strAllMsgs(intTempIndex)
                intMsgIndex = intTempIndex
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub
    #End Region
End Class
End Namespace
