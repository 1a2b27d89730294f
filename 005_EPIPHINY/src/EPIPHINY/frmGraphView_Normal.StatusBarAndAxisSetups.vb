' Runs the graph view form's status bar message history and its menu actions, and checks the axis
' choices for each sub-chart. InsertMessage writes into strAllMsgs as a ring buffer and sets
' intMsgIndex; the back and next panel clicks then move that index, and the copy actions join the
' whole buffer onto the clipboard. Each axis combo box handler does nothing while blnReactNow is
' False. Each one parses its selection with GetLeftRightPositionAxis and keeps the result in
' control Tags: the sub-chart list box Tag holds 0 for left or 1 for right, the combo Tag holds
' the position, and the label Tag holds the last accepted index. Accepting a choice for sub-chart
' n disables combo boxes 1 through n, and levels 3 and 4 also check the new position against the
' earlier ones.
Imports System.IO
Imports Microsoft.Win32
Imports ValiTest

Namespace EPIPHINY
Partial Public Class frmGraphView_Normal
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region


#Region " StatusBar ProEssentialsX payload and methods "


    ''' <summary>
    ''' Maps a stored line style index to a ProEssentials annotation line type. Indexes 1 to 10 pick
    ''' distinct styles. Any other value, including 0 and negatives, falls through to ThinSolid, so
    ''' ThinSolid acts as the default.
    ''' </summary>
    Private Function ConvertLineType(ByVal intGivenLineTypeIndex As Integer) As Gigasoft.ProEssentials.Enums.LineAnnotationType
        Try
            Select Case intGivenLineTypeIndex
                Case 1
                    Return Gigasoft.ProEssentials.Enums.LineAnnotationType.Dash
                Case 2
                    Return Gigasoft.ProEssentials.Enums.LineAnnotationType.Dot
                Case 3
                    Return Gigasoft.ProEssentials.Enums.LineAnnotationType.DashDot
                Case 4
                    Return Gigasoft.ProEssentials.Enums.LineAnnotationType.DashDotDot
                Case 5
                    Return Gigasoft.ProEssentials.Enums.LineAnnotationType.MediumSolid
                Case 6
                    Return Gigasoft.ProEssentials.Enums.LineAnnotationType.ThickSolid
                Case 7
                    Return Gigasoft.ProEssentials.Enums.LineAnnotationType.MediumThinSolid
                Case 8
                    Return Gigasoft.ProEssentials.Enums.LineAnnotationType.MediumThickSolid
                Case 9
                    Return Gigasoft.ProEssentials.Enums.LineAnnotationType.ExtraThickSolid
                Case 10
                    Return Gigasoft.ProEssentials.Enums.LineAnnotationType.ExtraThinSolid
                Case Else
                    Return Gigasoft.ProEssentials.Enums.LineAnnotationType.ThinSolid
            End Select
        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' Opens a folder in the shell. For database type 0 this is the folder holding the Access file.
    ''' For other types it is GetDirectoryName of the project path, which is the parent of that path
    ''' unless the path ends in a separator. If that folder is missing, the configured default temp
    ''' folder is opened instead, and only if it exists. Any failure is silently ignored.
    ''' </summary>
    Private Sub cmnuOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFolder.Click
        Try
            Dim strFolder As String = ""
            If Me.QR_DB_TypeIndex = 0 Then
                strFolder = Path.GetDirectoryName(QR_DB_AccessPath)
            Else
                strFolder = System.IO.Path.GetDirectoryName(modSystem.MyProject.DirectoryOfProjectCurrent)
            End If

            If Directory.Exists(strFolder) Then
                System.Diagnostics.Process.Start(strFolder)
            Else
                Dim strDefault As String = g_objEpiphinyConfig.DefaultTempFolder
                If Directory.Exists(strDefault) Then System.Diagnostics.Process.Start(strDefault)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Type 0 hands the Access file to the shell, so it opens with whatever program is associated
    ''' with it. Types 1 and 2 open an OleDb connection and show the table picker only when the
    ''' schema lists at least one user table. Any other type does nothing.
    ''' </summary>
    Private Sub cmnuOpenCurrentWorkingOnDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenCurrentWorkingOnDB.Click
        Dim frmSQLSelect As frmOpenSQLAndSelectTable, objConnDB As OleDb.OleDbConnection
        Dim dS As DataTable
        Try
            Dim strDefaultSQL As String
            If Me.QR_DB_TypeIndex = 0 Then 'Jet OLEDB Database
                Dim strPathFileName As String = QR_DB_AccessPath
                Process.Start(strPathFileName)
            ElseIf Me.QR_DB_TypeIndex = 1 Or Me.QR_DB_TypeIndex = 2 Then
                strDefaultSQL = QR_DB_SQL.ConnectionString
                objConnDB = New OleDb.OleDbConnection(strDefaultSQL)
                objConnDB.Open()
                ' The restriction array filters the schema rows on the fourth column, the table
                ' type, so views and system tables are left out.
                dS = objConnDB.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                If dS Is Nothing OrElse dS.Rows.Count = 0 Then
                    ' Exit Sub inside Try still runs the Finally block, so the open connection is
                    ' disposed here too.
                    Exit Sub
                Else
                    frmSQLSelect = New frmOpenSQLAndSelectTable
                    frmSQLSelect.SQLConnection = strDefaultSQL
                    frmSQLSelect.NeedPickTableWhenLeave = False
                    frmSQLSelect.ConnectionTypeIndex = Me.QR_DB_TypeIndex

                    frmSQLSelect.ShowDialog()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Both objects may still be Nothing here, for example when type 0 was taken or no
            ' tables were found, so each one is tested before it is disposed.
            If Not frmSQLSelect Is Nothing Then frmSQLSelect.Dispose()
            If Not objConnDB Is Nothing Then objConnDB.Dispose()
        End Try
    End Sub

    Private Sub cmnuCopyAllMsgToClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyAllMsgToClipBoard.Click
        Try
            CopyAllMesgs()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Joins every non-empty slot of the message ring buffer in array order, not arrival order.
    ''' Once the buffer has wrapped, older and newer messages are interleaved. Len returns 0 for
    ''' Nothing, so unused slots are skipped. Each message is preceded by a newline, so the copied
    ''' text starts with a blank line.
    ''' </summary>
    Private Sub CopyAllMesgs()
        Try
            Dim i As Integer, strContents As String = ""
            For i = 0 To UBound(strAllMsgs)
                If (Len(strAllMsgs(i)) > 0) Then
                    strContents = strContents & ControlChars.NewLine & strAllMsgs(i)
                End If
            Next
            Clipboard.SetDataObject(strContents)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' The back and next panels walk the message history. The front and end panels both pop up the
    ''' context menu where the click happened. On the message panel, a double click copies the whole
    ''' history and a right click copies only the shown message. Both can fire on the same click.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()
            ElseIf e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
            ElseIf e.StatusBarPanel Is stpEnd Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
            ElseIf e.StatusBarPanel Is stpMessage Then
                If e.Clicks = 2 Then CopyAllMesgs()
                If e.Button = MouseButtons.Right Then Clipboard.SetDataObject(stpMessage.Text)
            ElseIf e.StatusBarPanel Is stpFront Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Stores a message in the next ring buffer slot, shows it, and points intMsgIndex at it so
    ''' back and next navigation starts from the newest message. Error messages get their own
    ''' running number that never resets, for example "Error (3): ...".
    ''' </summary>
    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        Try
            ' Mod binds tighter than minus, so the count wraps to (count Mod UBound) - 1. For
            ' example, with UBound 99 a count of 100 gives 100 Mod 99 - 1 = 0, so the 101st
            ' message overwrites slot 0. The count only ever reaches UBound + 1, because it grows
            ' by one per call.
            If intAllMsgCount > UBound(strAllMsgs) Then intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
            If blnIsItAError = True Then
                intErrMsgCount = intErrMsgCount + 1
                strAllMsgs(Me.intAllMsgCount) = "Error (" & CStr(intErrMsgCount) & "): " & strGivenMessage
            Else
                strAllMsgs(Me.intAllMsgCount) = strGivenMessage
            End If
            stpMessage.Text = strAllMsgs(Me.intAllMsgCount)
            intMsgIndex = intAllMsgCount
            intAllMsgCount = intAllMsgCount + 1
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Steps one slot back, wrapping from 0 to the top slot. The index only moves when that slot
    ''' holds text. Before the buffer has filled, stepping back from slot 0 lands on an empty top
    ''' slot, so the display stays on the oldest message.
    ''' </summary>
    Private Sub ShowLastMessage()
        Try
            Dim intIndex As Integer = intMsgIndex
            If intIndex = 0 Then
                intIndex = UBound(strAllMsgs)
            Else
                intIndex = intIndex - 1
            End If

            If Not strAllMsgs(intIndex) Is Nothing AndAlso _
            Len(strAllMsgs(intIndex)) <> 0 Then
                stpMessage.Text = strAllMsgs(intIndex)
                intMsgIndex = intIndex
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The forward counterpart of ShowLastMessage: it wraps from the top slot to 0. It refuses to
    ''' move onto an empty slot, so it stops at the newest message until the buffer has wrapped.
    ''' </summary>
    Private Sub ShowNextMessage()
        Try
            Dim intIndex As Integer = intMsgIndex
            If intIndex = UBound(strAllMsgs) Then
                intIndex = 0
            Else
                intIndex = intIndex + 1
            End If

            If Not strAllMsgs(intIndex) Is Nothing AndAlso _
            Len(strAllMsgs(intIndex)) <> 0 Then
                stpMessage.Text = strAllMsgs(intIndex)
                intMsgIndex = intIndex
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region



#Region " Link Controls "

    ''' <summary>
    ''' Each click opens a new, non-modal distribution window. Earlier ones are not reused, and
    ''' errors are ignored.
    ''' </summary>
    Private Sub lnkDistributionMap_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDistributionMap.LinkClicked
        Try
            Dim frm As New frmGraphView_Distribution
            frm.Show()
        Catch ex As Exception
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Classifies the current query result by its counts. No records gives InValid. More than one
    ''' parameter, or zero parameters, gives Stackable. With exactly one parameter: one site with at
    ''' least one date gives Stackable_Basic, several sites with one date gives Distribution, and
    ''' several of each gives Stackable. For example, 1 parameter, 3 sites and 1 date gives
    ''' Distribution. One parameter with no sites, or one site with no dates, stays InValid.
    ''' </summary>
    Public Sub CheckChartStyle()
        Try
            Dim MyChartStyle As String = "InValid"
            If MyQueryResultTable.TotalRecordsNumber < 1 Then
                MyChartStyle = "InValid"
            Else
                If MyQueryResultTable.ParameterNumbers = 1 Then
                    If MyQueryResultTable.SiteNumbers = 1 And MyQueryResultTable.DateNumbers >= 1 Then
                        MyChartStyle = "Stackable_Basic"
                    ElseIf MyQueryResultTable.SiteNumbers > 1 And MyQueryResultTable.DateNumbers = 1 Then
                        MyChartStyle = "Distribution"
                    ElseIf MyQueryResultTable.SiteNumbers > 1 And MyQueryResultTable.DateNumbers > 1 Then
                        MyChartStyle = "Stackable"
                    End If
                Else
                    MyChartStyle = "Stackable"
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#Region "Axis Setups"

    ''' <summary>
    ''' Splits an axis label into a side flag and a position. Text starting with "LEFT" gives side
    ''' 0, and the number is read from the sixth character onward. Any other text is treated as
    ''' right, gives side 1, and is read from the seventh character onward. A text such as "LEFT 2"
    ''' thus yields 0 and 2, and "RIGHT 3" yields 1 and 3.
    ''' </summary>
    Private Function GetLeftRightPositionAxis(ByRef strGivenText As String, ByRef intReturnLeft As Integer, ByRef intReturnPosition As Integer) As Boolean
        Try
            ' Or does not short-circuit, but Len of Nothing is 0, so a Nothing argument still
            ' returns False here without throwing.
            If strGivenText Is Nothing Or Len(strGivenText) = 0 Then
                Return False
            End If

            Dim strNumber As String = ""
            If Mid(strGivenText, 1, 4) = "LEFT" Then
                intReturnLeft = 0
                strNumber = Mid(strGivenText, 6)
                ' If CInt fails, the side flag has already been written through ByRef, but the
                ' function returns False from the Catch block. Callers only copy the outputs into
                ' Tags on True.
                intReturnPosition = CInt(strNumber)
            Else
                intReturnLeft = 1
                strNumber = Mid(strGivenText, 7)
                intReturnPosition = CInt(strNumber)
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Seeds the side and position from the existing Tags. These are implicit string-to-Integer
    ''' conversions, so each Tag must already hold a number. The Tags are only overwritten when the
    ''' selection parses.
    ''' </summary>
    Private Sub SetLeftRightPositionAxis(ByRef objGivenComboBox As ComboBox, ByRef objGivenListBox As ListBox)
        Try
            If objGivenComboBox.SelectedIndex = -1 Then Exit Sub
            Dim strText As String = objGivenComboBox.SelectedItem.ToString, intLeft As Integer, intPosition As Integer

            intLeft = objGivenListBox.Tag.ToString
            intPosition = objGivenComboBox.Tag.ToString
            If GetLeftRightPositionAxis(strText, intLeft, intPosition) Then
                objGivenListBox.Tag = intLeft
                objGivenComboBox.Tag = intPosition
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Sub-chart 1 has no ordering rule. The combo is locked after any selection, whether or not it
    ''' parsed, and unlike the later levels no label Tag is recorded.
    ''' </summary>
    Private Sub cboAxis1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAxis1.SelectedIndexChanged
        Try
            If blnReactNow = False Then Exit Sub
            SetLeftRightPositionAxis(Me.cboAxis1, Me.lstSubset1)
            Me.cboAxis1.Enabled = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sub-chart 2 is accepted without comparing against sub-chart 1. On a successful parse it
    ''' records the selected index in lblAxis2.Tag, locks combos 1 and 2, and clears any earlier
    ''' error mark.
    ''' </summary>
    Private Sub cboAxis2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAxis2.SelectedIndexChanged
        Try
            If blnReactNow = False Then Exit Sub
            Dim intSub1Left As Integer = Me.lstSubset1.Tag.ToString, intSub1Pos As Integer = Me.cboAxis1.Tag.ToString
            Dim strText As String = Me.cboAxis2.SelectedItem.ToString, intLeft As Integer, intPosition As Integer

            intLeft = Me.lstSubset2.Tag.ToString
            intPosition = Me.cboAxis2.Tag.ToString
            If GetLeftRightPositionAxis(strText, intLeft, intPosition) Then
                Me.lstSubset2.Tag = intLeft
                Me.cboAxis2.Tag = intPosition
                Me.lblAxis2.Tag = Me.cboAxis2.SelectedIndex
                Me.cboAxis2.Enabled = False
                Me.cboAxis1.Enabled = False
                Me.ErrorProvider1.SetError(cboAxis2, "")
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only a choice that passes the level 3 ordering checks locks combos 1 to 3. A rejected choice
    ''' leaves them editable so the user can pick again.
    ''' </summary>
    Private Sub cboAxis3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAxis3.SelectedIndexChanged
        Try
            If blnReactNow = False Then Exit Sub
            If ExamAxisSetupsAtLevel3() Then
                Me.cboAxis3.Enabled = False
                Me.cboAxis2.Enabled = False
                Me.cboAxis1.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the sub-chart 3 axis choice. The two values, both starting at 1, are passed to
    ''' FindMaxLeftAndRightAxisPosition together with level 3, and the checks below treat them as
    ''' the last left and right positions used. A rejected choice sets an error mark and calls
    ''' SetComboBoxToReservedPosition with the label, whose Tag holds the last accepted index.
    ''' </summary>
    Private Function ExamAxisSetupsAtLevel3() As Boolean
        Try
            Dim intLastLeftAxisSetups As Integer = 1
            Dim intLastRightAxisSetups As Integer = 1
            FindMaxLeftAndRightAxisPosition(3, intLastLeftAxisSetups, intLastRightAxisSetups)

            Dim strText As String = Me.cboAxis3.SelectedItem.ToString, intLeft As Integer, intPosition As Integer
            intLeft = Me.lstSubset3.Tag.ToString
            intPosition = Me.cboAxis3.Tag.ToString
            ' If the text cannot be parsed, nothing is stored but the function still returns True
            ' below.
            If GetLeftRightPositionAxis(strText, intLeft, intPosition) Then
                ' Side rule: a new axis may not sit before the last one on the same side. For
                ' example, with last left 2, choosing LEFT 1 is rejected.
                If intLeft = 0 Then 'left axis
                    If intPosition < intLastLeftAxisSetups Then 'not ok
                        Me.ErrorProvider1.SetError(Me.cboAxis3, "The last left axis is set as LEFT(" & CType(intLastLeftAxisSetups, String) & "), sub-chart 3 can not be set as LEFT(" & CType(intPosition, String) & ")." & ControlChars.NewLine & _
                            "Please follow the rules to set up the Axis properly:  from left to right, from top to bottom.")
                        SetComboBoxToReservedPosition(Me.cboAxis3, Me.lblAxis3)
                        Return False
                    End If
                Else 'right axis
                    If intPosition < intLastRightAxisSetups Then 'not ok
                        Me.ErrorProvider1.SetError(Me.cboAxis3, "The last right axis is set as RIGHT(" & CType(intLastRightAxisSetups, String) & "), sub-chart 3 can not be set as RIGHT(" & CType(intPosition, String) & ")." & ControlChars.NewLine & _
                            "Please follow the rules to set up the Axis properly:  from left to right, from top to bottom.")
                        SetComboBoxToReservedPosition(Me.cboAxis3, Me.lblAxis3)
                        Return False
                    End If
                End If

                ' Global rule: the position must equal the highest position used on either side,
                ' or be one more than it. For example, with last left 2 and last right 1 the
                ' maximum is 2: RIGHT 1 fails here, LEFT 3 passes, and LEFT 4 fails as a gap.
                If intPosition < Math.Max(intLastLeftAxisSetups, intLastRightAxisSetups) OrElse _
                    intPosition > Math.Max(intLastLeftAxisSetups, intLastRightAxisSetups) + 1 Then
                    'not ok
                    Me.ErrorProvider1.SetError(Me.cboAxis3, "The last axis is set as (" & CType(Math.Max(intLastLeftAxisSetups, intLastRightAxisSetups), String) & "), sub-chart 3 can not be set as (" & CType(intPosition, String) & ")." & ControlChars.NewLine & _
                    "Please follow the rules to set up the Axis properly:  from left to right, from top to bottom, one after another.")
                    SetComboBoxToReservedPosition(Me.cboAxis3, Me.lblAxis3)
                    Return False
                End If

                ' Only a fully accepted choice updates the three Tags, which later levels read
                ' back as sub-chart 3's settings.
                Me.lstSubset3.Tag = intLeft
                Me.cboAxis3.Tag = intPosition
                Me.lblAxis3.Tag = Me.cboAxis3.SelectedIndex
                Me.ErrorProvider1.SetError(Me.cboAxis3, "")
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works like the level 3 handler: a choice that passes the level 4 checks locks combos 1
    ''' through 4.
    ''' </summary>
    Private Sub cboAxis4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAxis4.SelectedIndexChanged
        Try
            If blnReactNow = False Then Exit Sub
            If ExamAxisSetupsAtLevel4() Then
                Me.cboAxis4.Enabled = False
                Me.cboAxis3.Enabled = False
                Me.cboAxis2.Enabled = False
                Me.cboAxis1.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Applies the same side rule and max-or-max-plus-one rule as level 3. Here the last positions
    ''' come from passing level 4, and the checks, error marks and Tags are those of sub-chart 4.
    ''' </summary>
    Private Function ExamAxisSetupsAtLevel4() As Boolean
        Try
            Dim intLastLeftAxisSetups As Integer = 1
            Dim intLastRightAxisSetups As Integer = 1
            FindMaxLeftAndRightAxisPosition(4, intLastLeftAxisSetups, intLastRightAxisSetups)

            Dim strText As String = Me.cboAxis4.SelectedItem.ToString, intLeft As Integer, intPosition As Integer
            intLeft = Me.lstSubset4.Tag.ToString
            intPosition = Me.cboAxis4.Tag.ToString
            If GetLeftRightPositionAxis(strText, intLeft, intPosition) Then
                If intLeft = 0 Then 'left axis
                    If intPosition < intLastLeftAxisSetups Then 'not ok
                        Me.ErrorProvider1.SetError(Me.cboAxis4, "The last left axis is set as LEFT(" & CType(intLastLeftAxisSetups, String) & "), sub-chart 4 can not be set as LEFT(" & CType(intPosition, String) & ")." & ControlChars.NewLine & _
                            "Please follow the rules to set up the Axis properly:  from left to right, from top to bottom.")
                        SetComboBoxToReservedPosition(Me.cboAxis4, Me.lblAxis4)
                        Return False
                    End If
                Else 'right axis
                    If intPosition < intLastRightAxisSetups Then 'not ok
                        Me.ErrorProvider1.SetError(Me.cboAxis4, "The last right axis is set as RIGHT(" & CType(intLastRightAxisSetups, String) & "), sub-chart 4 can not be set as RIGHT(" & CType(intPosition, String) & ")." & ControlChars.NewLine & _
                            "Please follow the rules to set up the Axis properly:  from left to right, from top to bottom.")
                        SetComboBoxToReservedPosition(Me.cboAxis4, Me.lblAxis4)
                        Return False
                    End If
                End If

                If intPosition < Math.Max(intLastLeftAxisSetups, intLastRightAxisSetups) OrElse _
                    intPosition > Math.Max(intLastLeftAxisSetups, intLastRightAxisSetups) + 1 Then
                    'not ok
                    Me.ErrorProvider1.SetError(Me.cboAxis4, "The last axis is set as (" & CType(Math.Max(intLastLeftAxisSetups, intLastRightAxisSetups), String) & "), sub-chart 4 can not be set as (" & CType(intPosition, String) & ")." & ControlChars.NewLine & _
                    "Please follow the rules to set up the Axis properly:  from left to right, from top to bottom, one after another.")
                    SetComboBoxToReservedPosition(Me.cboAxis4, Me.lblAxis4)
                    Return False
                End If

                Me.lstSubset4.Tag = intLeft
                Me.cboAxis4.Tag = intPosition
                Me.lblAxis4.Tag = Me.cboAxis4.SelectedIndex
                Me.ErrorProvider1.SetError(Me.cboAxis4, "")
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works like the lower levels: when the level 5 check returns True, all five axis combo boxes
    ''' are locked.
    ''' </summary>
    Private Sub cboAxis5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAxis5.SelectedIndexChanged
        Try
            If blnReactNow = False Then Exit Sub
            If ExamAxisSetupsAtLevel5() Then
                Me.cboAxis5.Enabled = False
                Me.cboAxis4.Enabled = False
                Me.cboAxis3.Enabled = False
                Me.cboAxis2.Enabled = False
                Me.cboAxis1.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
End Namespace
