' Handles input on the join-update form: the two calculated-field list boxes, the formula and
' condition text boxes, and a status bar that keeps a message history. Mouse handlers select the
' list item under the cursor, and lstCalFields2 then starts a text drag that the formula and local
' condition boxes accept and append in brackets. SimpleCheckInput normalizes spacing and quoting
' in all three text boxes. InsertMessage writes into the circular array strAllMsgs and shows the
' entry in stpMessage, while the Back and Next panels move through it via intMsgIndex. Option
' Compare Text makes = and InStr comparisons case-insensitive by default.
Option Compare Text

#Region " Imports "
Imports System.Data.OleDb
#End Region

Partial Public Class frmJoinUpdate
    Inherits System.Windows.Forms.Form

#Region " Declarations "

#End Region

#Region " Text Box Initial "

    ''' <summary>
    ''' Delete removes the same index from both lstCalFields and lstCalFields2, so entries in the
    ''' two lists stay paired by position.
    ''' </summary>
    Private Sub lstCalFields_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstCalFields.KeyDown
        Try
            ' Exits when nothing is selected, because RemoveAt(-1) would throw.
            If lstCalFields.SelectedIndex = -1 OrElse lstCalFields.Items.Count = 0 Then Exit Sub
            If e.KeyCode = Keys.Delete Then
                Dim a As Integer = lstCalFields.SelectedIndex
                lstCalFields.Items.RemoveAt(a)
                lstCalFields2.Items.RemoveAt(a)

                ErrorProvider1.SetError(lstCalFields, "")
                ErrorProvider1.SetError(lstCalFields2, "")
            End If
        Catch ex As Exception
            ' Err is filled from the caught exception, so its number and description describe the
            ' failed RemoveAt or SetError call.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of lstCalFields_KeyDown, keyed off the selection in lstCalFields2.
    ''' </summary>
    Private Sub lstCalFields2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstCalFields2.KeyDown
        Try
            If lstCalFields2.SelectedIndex = -1 OrElse lstCalFields2.Items.Count = 0 Then Exit Sub
            If e.KeyCode = Keys.Delete Then
                Dim a As Integer = lstCalFields2.SelectedIndex
                lstCalFields.Items.RemoveAt(a)
                lstCalFields2.Items.RemoveAt(a)
                ErrorProvider1.SetError(lstCalFields, "")
                ErrorProvider1.SetError(lstCalFields2, "")
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cboAllFieldsForUpdateSet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAllFieldsForUpdateSet.SelectedIndexChanged
        ' A formula written for one update target is cleared when a different target field is
        ' chosen.
        txtFormular.Text = ""
    End Sub

    ''' <summary>
    ''' Double-clicking either box normalizes all three condition and formula boxes at once.
    ''' </summary>
    Private Sub txtBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFormular.DoubleClick, txtConditionLocal.DoubleClick
        SimpleCheckInput()
    End Sub

    ''' <summary>
    ''' Each Replace is a single pass, so a double space before a bracket loses only one space per
    ''' call.
    ''' </summary>
    Private Sub SimpleCheckInput()
        Try
            Dim strReplaceSource As String
            If Len(txtFormular.Text) <> 0 Then
                strReplaceSource = txtFormular.Text
                strReplaceSource = strReplaceSource.Replace(" [", "[")
                strReplaceSource = strReplaceSource.Replace("[ ", "[")
                strReplaceSource = strReplaceSource.Replace(" ]", "]")
                strReplaceSource = strReplaceSource.Replace("] ", "]")
                ' Formula example: "a = [ x ]" becomes "a =[ x ]", then "a =[x ]", then "a =[x]",
                ' and finally "a[x]" once " =" is removed; any remaining "=" is also dropped.
                strReplaceSource = strReplaceSource.Replace(" =", "")
                strReplaceSource = strReplaceSource.Replace("= ", "")
                strReplaceSource = strReplaceSource.Replace("=", "")
                txtFormular.Text = strReplaceSource
            End If

            If Len(txtConditionLocal.Text) <> 0 Then
                strReplaceSource = txtConditionLocal.Text
                ' Two double quotes in a row become one single quote, e.g. [Name] = ""x"" becomes
                ' [Name]= 'x' after the bracket-spacing steps.
                strReplaceSource = strReplaceSource.Replace("""""", "'")
                strReplaceSource = strReplaceSource.Replace(" [", "[")
                strReplaceSource = strReplaceSource.Replace("[ ", "[")
                strReplaceSource = strReplaceSource.Replace(" ]", "]")
                strReplaceSource = strReplaceSource.Replace("] ", "]")
                txtConditionLocal.Text = strReplaceSource
            End If

            If Len(txtConditionExternal.Text) <> 0 Then
                strReplaceSource = txtConditionExternal.Text
                strReplaceSource = strReplaceSource.Replace("""""", "'")
                strReplaceSource = strReplaceSource.Replace(" [", "[")
                strReplaceSource = strReplaceSource.Replace("[ ", "[")
                strReplaceSource = strReplaceSource.Replace(" ]", "]")
                strReplaceSource = strReplaceSource.Replace("] ", "]")
                txtConditionExternal.Text = strReplaceSource
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' lstCalFields2 is also listed in AllListBox_MouseDown, which runs the same selection logic;
    ''' this handler adds the drag start.
    ''' </summary>
    Private Sub lstCalFields2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstCalFields2.MouseDown
        Try
            sender.Focus()
            ' IndexFromPoint returns -1 when the click falls below the last item, so the next line
            ' selects the last item instead.
            sender.SelectedIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch ex As Exception
        End Try

        ' Also do new DragDrop logic
        Try
            If lstCalFields2.SelectedIndex = -1 Then Exit Sub
            ' A double-click does not start a drag.
            If e.Clicks = 2 Then Exit Sub
            Dim strSource As String
            strSource = lstCalFields2.Items(lstCalFields2.SelectedIndex).ToString
            ' Names containing spaces are bracketed before dragging, e.g. "Unit Price" becomes
            ' "[Unit Price]".
            If InStr(strSource, " ", vbTextCompare) <> 0 Then strSource = "[" & strSource & "]"
            SimpleCheckInput()

            ' DoDragDrop blocks until the drop finishes or is cancelled; the Copy effect must
            ' match what the DragEnter handler allows.
            lstCalFields2.DoDragDrop(strSource, DragDropEffects.Copy)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtFormular_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFormular.DragEnter, txtConditionLocal.DragEnter
        ' Without setting Effect to Copy, the boxes would refuse the drop started by
        ' lstCalFields2.
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub txtCondition_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtConditionLocal.DragDrop
        Try
            SimpleCheckInput()
            ' If the dragged data has no text format, GetData returns Nothing and ToString throws;
            ' the empty Catch ignores the drop.
            Dim strDropped As String = e.Data.GetData(DataFormats.Text).ToString
            ' Text not already bracketed gets brackets, so "Qty" arrives as "[Qty]" and "[Unit
            ' Price]" is left as is.
            If Not (strDropped.StartsWith("[") AndAlso strDropped.EndsWith("]")) Then strDropped = "[" & strDropped & "]"
            ' The leading space stays until the next SimpleCheckInput call, which collapses " ["
            ' into "[".
            txtConditionLocal.Text = txtConditionLocal.Text & " " & strDropped
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtFormular_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFormular.DragDrop
        Try
            SimpleCheckInput()
            Dim strDropped As String = e.Data.GetData(DataFormats.Text).ToString
            If Not (strDropped.StartsWith("[") AndAlso strDropped.EndsWith("]")) Then strDropped = "[" & strDropped & "]"
            txtFormular.Text = txtFormular.Text & " " & strDropped
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Late-bound calls on sender; any failure, for example from a control without IndexFromPoint,
    ''' is swallowed.
    ''' </summary>
    Private Sub AllListBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstJoinedFields.MouseDown, lstAllFieldsFromOtherTable.MouseDown, lstCalFields.MouseDown, lstAllFieldsFromLocalTable.MouseDown, lstCalFields2.MouseDown
        Try
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' DrawItem fires only for owner-drawn panels, and it places ProgressBar1 over the stpMessage
    ''' panel area.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        If sbdevent.Panel Is stpMessage Then
            Dim r As Rectangle = sbdevent.Bounds
            Dim rect As New Rectangle(r.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = rect
        End If
    End Sub

    ''' <summary>
    ''' Only the Back and Next panels act; clicks on the other panels do nothing.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        If e.StatusBarPanel Is stpBack Then
            ShowLastMessage()
        End If
        If e.StatusBarPanel Is stpNext Then
            ShowNextMessage()
        End If
        If e.StatusBarPanel Is stpOptions Then
        End If
        If e.StatusBarPanel Is stpMessage Then
        End If
        If e.StatusBarPanel Is stpFront Then
        End If
    End Sub

    ''' <summary>
    ''' strAllMsgs is a ring: intAllMsgCount is the next slot to write, intMsgIndex the slot shown,
    ''' and intErrMsgCount numbers error messages.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        If intAllMsgCount > UBound(strAllMsgs) Then
            ' Wraps the write position, e.g. with UBound 9 and count 10: 10 Mod 9 = 1, minus 1
            ' gives slot 0, overwriting the oldest message.
            intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
        End If
        If blnIsItAError = True Then
            ' The error counter is never reset here, so error numbers keep rising across wraps.
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        ' Switching the panel to Text style stops owner drawing, so DrawItem no longer repositions
        ' ProgressBar1 afterwards.
        stpMessage.Style = StatusBarPanelStyle.Text
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        ' Navigation restarts from the newest message.
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1
    End Sub

    Private Sub ShowLastMessage()
        Dim intA As Integer
        intA = intMsgIndex
        ' Moving back from slot 0 wraps to the last slot.
        If intA = 0 Then
            intA = UBound(strAllMsgs)
        Else
            intA = intA - 1
        End If
        ' Empty or unwritten slots leave the display unchanged, so before the ring first fills,
        ' Back stops at slot 0.
        If strAllMsgs(intA) Is Nothing OrElse Len(strAllMsgs(intA)) = 0 Then
        Else
            stpMessage.Text = strAllMsgs(intA)
            intMsgIndex = intA
        End If
    End Sub

    Private Sub ShowNextMessage()
        Dim intA As Integer
        intA = intMsgIndex
        ' Moving forward from the last slot wraps to slot 0; an empty slot again leaves the
        ' current message shown.
        If intA = UBound(strAllMsgs) Then
            intA = 0
        Else
            intA = intA + 1
        End If
        If strAllMsgs(intA) Is Nothing OrElse Len(strAllMsgs(intA)) = 0 Then
        Else
            stpMessage.Text = strAllMsgs(intA)
            intMsgIndex = intA
        End If
    End Sub

#End Region

#Region " Input Control For Last Update Destination Folder "

#End Region

    ''' <summary>
    ''' Editing a field clears its ErrorProvider1 mark right away, before any revalidation.
    ''' </summary>
    Private Sub txtLinkDBPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLinkDBPath.TextChanged
        ErrorProvider1.SetError(txtLinkDBPath, "")
    End Sub

    Private Sub txtFormular_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFormular.TextChanged
        ErrorProvider1.SetError(txtFormular, "")
    End Sub

    Private Sub txtPrecision_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrecision.TextChanged
        ErrorProvider1.SetError(txtPrecision, "")
    End Sub

End Class
