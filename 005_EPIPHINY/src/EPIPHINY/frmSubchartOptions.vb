' Runs a dialog for one subchart where the user reviews statistics of the selected subsets, sets a
' plot method for each subset, and builds a list of reference lines. The caller fills
' SelectedSubsetsCollection, SelectedLinesCollection, SelectedSubChartIndex, GraphingFieldNameX
' and SelectedLisBoxItemIndex before showing the form. Load copies both collections into list
' boxes, and closing copies the list boxes back into the same ArrayList objects through
' WrapUpUserSetups. The blnStartReact flag keeps selection handlers idle while lists are filled,
' and blnInEditSession tracks whether the plot-method combo is unlocked. Status-bar messages go
' into a 20-slot ring that the Back and Next panels step through.
Namespace EPIPHINY
Public Class frmSubchartOptions

    ''' <summary>
    ''' Shown in the subset caption as a 1-based number and stamped onto each new line's
    ''' SubchartIndex.
    ''' </summary>
    Private m_intSelectedSubChartIndex As Integer = 0

    Public Property SelectedSubChartIndex() As Integer
        Get
            Return m_intSelectedSubChartIndex
        End Get
        Set(ByVal Value As Integer)
            m_intSelectedSubChartIndex = Value
        End Set
    End Property

    Private m_strGraphicFieldNameX As String = ""
    ''' <summary>
    ''' Compared case-insensitively with astrReservedFieldTranslated_tData(1). When they match, X
    ''' statistics are left out and vertical line values must be dates.
    ''' </summary>
    Public Property GraphingFieldNameX() As String
        Get
            Return m_strGraphicFieldNameX
        End Get
        Set(ByVal Value As String)
            m_strGraphicFieldNameX = Value
        End Set
    End Property

    Private m_intSelectedLisBoxItemIndex As Integer = 0
    ''' <summary>
    ''' Selected in lstSubsets after Load fills the list, so it must be a valid index into
    ''' SelectedSubsetsCollection.
    ''' </summary>
    Public Property SelectedLisBoxItemIndex() As Integer
        Get
            Return m_intSelectedLisBoxItemIndex
        End Get
        Set(ByVal Value As Integer)
            m_intSelectedLisBoxItemIndex = Value
        End Set
    End Property

    Private m_aobjSubsetCollection As New ArrayList
    ''' <summary>
    ''' The setter stores the caller's reference, so WrapUpUserSetups clears and refills that same
    ''' ArrayList. The caller reads the result from the object it passed in.
    ''' </summary>
    Public Property SelectedSubsetsCollection() As ArrayList
        Get
            Return m_aobjSubsetCollection
        End Get
        Set(ByVal Value As ArrayList)
            m_aobjSubsetCollection = Value
        End Set
    End Property

    Private m_aobjLinesCollection As New ArrayList
    Public Property SelectedLinesCollection() As ArrayList
        Get
            Return m_aobjLinesCollection
        End Get
        Set(ByVal Value As ArrayList)
            m_aobjLinesCollection = Value
        End Set
    End Property

    Private m_blnUserCanceled As Boolean
    ''' <summary>
    ''' Set by the OK and Cancel buttons before Close. Its default of False means closing by other
    ''' means saves edits without asking.
    ''' </summary>
    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCanceled
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserCanceled = Value
        End Set
    End Property

    ''' <summary>
    ''' True while the plot-method combo is unlocked; btnSetAxis_Click and ChangeSetAxisButtonStatus
    ''' switch it.
    ''' </summary>
    Private blnInEditSession As Boolean = False
    ''' <summary>
    ''' Set when a subset is selected. lstValue_SelectedIndexChanged uses it to read statistics, and
    ''' lstValue only has items after such a selection.
    ''' </summary>
    Private intSelectedIndexOfAllSubsets As Integer = -1
    ''' <summary>
    ''' Set by a successful plot-method change, an added line or a removed line. The closing logic
    ''' and the OK button depend on it.
    ''' </summary>
    Private blnUserMadeChanges As Boolean = False

    ''' <summary>
    ''' Twenty message slots, 0 to 19, used as a ring. intAllMsgCount is the next slot to write,
    ''' intMsgIndex is the slot on display, and intErrMsgCount numbers error messages.
    ''' </summary>
    Private strAllMsgs(19) As String
    Private intErrMsgCount, intAllMsgCount, intMsgIndex As Integer

    ''' <summary>
    ''' Decides whether the edits are written back. Without changes nothing is copied. After Cancel
    ''' the user chooses Yes to save, No to discard, or Cancel to keep the form open. After OK the
    ''' edits are saved without asking.
    ''' </summary>
    Private Sub frmSubchartOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try

            If Not blnUserMadeChanges Then Exit Sub

            If UserCanceled Then

                Dim objReply As DialogResult = MessageBox.Show("Save the changes before closing the window?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                If objReply = Windows.Forms.DialogResult.Cancel Then
                    ' Setting e.Cancel stops the close, and the form stays open with its edits.
                    e.Cancel = True
                    Exit Sub
                ElseIf objReply = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If

            End If

            ' Reached by the Yes answer or by a close without a cancel request.
            Call WrapUpUserSetups()

        Catch ex As Exception

        End Try

    End Sub

    Private blnStartReact As Boolean = False

    ''' <summary>
    ''' Fills the lists with blnStartReact off, so the selection handlers ignore the changes. It
    ''' then turns the flag on before selecting the caller's subset, so that selection fills the
    ''' statistics and caption.
    ''' </summary>
    Private Sub frmSubchartOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            blnStartReact = False

            lstSubsets.Items.Clear()
            Dim intIndex As Integer
            For intIndex = 0 To SelectedSubsetsCollection.Count - 1
                lstSubsets.Items.Add(SelectedSubsetsCollection.Item(intIndex))
            Next intIndex

            Call InsertMessage(CStr(SelectedSubsetsCollection.Count) & " subsets are selected.", False)

            lstLines.Items.Clear()
            For intIndex = 0 To SelectedLinesCollection.Count - 1
                lstLines.Items.Add(SelectedLinesCollection.Item(intIndex))
            Next intIndex

            ' Done while handlers are off, so only the combo's index changes.
            cboLineType.SelectedIndex = 0
            blnStartReact = True

            ' Fires lstSubsets_SelectedIndexChanged now that blnStartReact is True.
            lstSubsets.SelectedIndex = SelectedLisBoxItemIndex

            ' Selecting the first line loads its settings into the line editors.
            If lstLines.Items.Count > 0 Then lstLines.SelectedIndex = 0

            ' OK starts disabled; Set, adding a line or deleting one enables it.
            btnOK.Enabled = False

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try

            UserCanceled = False
            Call Me.Close()

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Try

            UserCanceled = True
            Call Me.Close()

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Replaces the contents of both caller collections with the current list box items, in list
    ''' order, so removed lines drop out and added ones appear.
    ''' </summary>
    Private Sub WrapUpUserSetups()

        Dim intIndex As Integer

        Try

            SelectedSubsetsCollection.Clear()
            For intIndex = 0 To lstSubsets.Items.Count - 1
                SelectedSubsetsCollection.Add(lstSubsets.Items.Item(intIndex))
            Next intIndex

            SelectedLinesCollection.Clear()
            For intIndex = 0 To lstLines.Items.Count - 1
                SelectedLinesCollection.Add(lstLines.Items.Item(intIndex))
            Next intIndex

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Only the Back and Next panels act; the rest of the panels are handled but do nothing.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick

        Try

            If e.StatusBarPanel Is stpBack Then ShowLastMessage()
            If e.StatusBarPanel Is stpNext Then ShowNextMessage()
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
    ''' Writes a message into the next ring slot, shows it, and makes it the browsing position.
    ''' Error messages get a running number, for example "Error (2): ...".
    ''' </summary>
    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)

        Try

            ' Wraps the write position once all 20 slots are used: at a count of 20, 20 Mod 19 - 1
            ' gives 0, so the oldest slot is overwritten next.
            If intAllMsgCount > UBound(strAllMsgs) Then
                intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
            End If

            If blnIsItAError Then
                intErrMsgCount = intErrMsgCount + 1
                strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
            Else
                strAllMsgs(intAllMsgCount) = strGivenMessage
            End If

            stpMessage.Text = strAllMsgs(intAllMsgCount)
            intMsgIndex = intAllMsgCount
            intAllMsgCount = intAllMsgCount + 1

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Steps one slot back, going from slot 0 to slot 19. It stays put if the target slot was never
    ''' written or is empty.
    ''' </summary>
    Private Sub ShowLastMessage()

        Dim intMsgIdx As Integer

        Try

            intMsgIdx = intMsgIndex
            If intMsgIdx = 0 Then
                intMsgIdx = UBound(strAllMsgs)
            Else
                intMsgIdx = intMsgIdx - 1
            End If

            ' Stops browsing at slots that are Nothing or empty. For example, before the ring
            ' fills, Back from slot 0 finds slot 19 unwritten and does nothing.
            If strAllMsgs(intMsgIdx) Is Nothing Then Exit Sub
            If Len(strAllMsgs(intMsgIdx)) = 0 Then Exit Sub

            stpMessage.Text = strAllMsgs(intMsgIdx)
            intMsgIndex = intMsgIdx

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Steps one slot forward, going from slot 19 to slot 0. It stays put on an unwritten or empty
    ''' slot. With messages in slots 0 to 2 and slot 2 shown, Next finds slot 3 empty and stays.
    ''' </summary>
    Private Sub ShowNextMessage()

        Dim intMsgIdx As Integer

        Try

            intMsgIdx = intMsgIndex
            If intMsgIdx = UBound(strAllMsgs) Then
                intMsgIdx = 0
            Else
                intMsgIdx = intMsgIdx + 1
            End If

            If strAllMsgs(intMsgIdx) Is Nothing Then Exit Sub
            If Len(strAllMsgs(intMsgIdx)) = 0 Then Exit Sub

            stpMessage.Text = strAllMsgs(intMsgIdx)
            intMsgIndex = intMsgIdx

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub txtLineValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLineValue.TextChanged

        Try

            If Not blnStartReact Then Exit Sub

            If Len(txtLineValue.Text) > 0 Then
                If IsNumeric(txtLineValue.Text) = True Then

                Else

                End If
            End If

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub cboLineValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            If Not blnStartReact Then Exit Sub

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Shows the chosen subset's caption, statistics and plot method, and closes any open
    ''' plot-method edit. The subset items are used through late binding, so they must provide these
    ''' members at run time.
    ''' </summary>
    Private Sub lstSubsets_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSubsets.SelectedIndexChanged

        Dim intListIndex As Integer

        Try

            If Not blnStartReact Then Exit Sub
            If lstSubsets.SelectedIndex = -1 Then Exit Sub
            intListIndex = lstSubsets.SelectedIndex
            intSelectedIndexOfAllSubsets = intListIndex
            txtSubChartName2.Text = "Current Subchart: " & SelectedSubChartIndex + 1 & "    Subset(" & intListIndex + 1 & ") : " & SelectedSubsetsCollection.Item(intListIndex).ToString

            ' Passing False ends an open edit session without applying the combo. OK is then
            ' enabled only if changes already exist.
            Call ChangeSetAxisButtonStatus(False)

            lstValue.Items.Clear()

            ' Statistics are listed only for subsets whose data is populated. The order fixes the
            ' lstValue indexes: Y entries are 0 to 5 and X entries are 6 to 11.
            If SelectedSubsetsCollection.Item(intListIndex).DataHasBeenPopulated Then

                lstValue.Items.Clear()
                lstValue.Items.Add("Y Max: " & SelectedSubsetsCollection.Item(intListIndex).StatMaxy)
                lstValue.Items.Add("Y Min: " & SelectedSubsetsCollection.Item(intListIndex).StatMiny)
                lstValue.Items.Add("Y Mean: " & SelectedSubsetsCollection.Item(intListIndex).StatMeany)
                lstValue.Items.Add("Y StdDev: " & SelectedSubsetsCollection.Item(intListIndex).StatStdDivy)
                lstValue.Items.Add("Y Mean + StdDev: " & CDbl(SelectedSubsetsCollection.Item(intListIndex).StatMeany + SelectedSubsetsCollection.Item(intListIndex).StatStdDivy))
                lstValue.Items.Add("Y Mean - StdDev: " & CDbl(SelectedSubsetsCollection.Item(intListIndex).StatMeany - SelectedSubsetsCollection.Item(intListIndex).StatStdDivy))

                ' X statistics are added only when the X field differs from the reserved field, so
                ' in the reserved case the list holds only the six Y entries.
                If GraphingFieldNameX.ToLower <> astrReservedFieldTranslated_tData(1).ToLower Then

                    lstValue.Items.Add("X Max: " & SelectedSubsetsCollection.Item(intListIndex).StatMaxX)
                    lstValue.Items.Add("X Min: " & SelectedSubsetsCollection.Item(intListIndex).StatMinX)
                    lstValue.Items.Add("X Mean: " & SelectedSubsetsCollection.Item(intListIndex).StatMeanX)
                    lstValue.Items.Add("X StdDev: " & SelectedSubsetsCollection.Item(intListIndex).StatStdDivX)
                    lstValue.Items.Add("X Mean + StdDev: " & CDbl(SelectedSubsetsCollection.Item(intListIndex).StatMeanX + SelectedSubsetsCollection.Item(intListIndex).StatStdDivX))
                    lstValue.Items.Add("X Mean - StdDev: " & CDbl(SelectedSubsetsCollection.Item(intListIndex).StatMeanX - SelectedSubsetsCollection.Item(intListIndex).StatStdDivX))

                End If

            End If

            ' Shows the subset's current method; FinalizeNewSetup compares this index with the
            ' combo to detect a change.
            cboSubsetPlotMethod.SelectedIndex = SelectedSubsetsCollection.Item(intListIndex).SubsetPlotMethodSimpleIndex

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Copies the chosen statistic into txtLineValue and picks the line orientation. A Y statistic
    ''' gives a horizontal line and an X statistic a vertical one. For example, index 7 gives
    ''' StatMinX and a vertical line.
    ''' </summary>
    Private Sub lstValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstValue.SelectedIndexChanged

        Try

            If lstValue.Items.Count = 0 Then Exit Sub
            If lstValue.SelectedIndex = -1 Then Exit Sub

            ' In the reserved-field case only indexes 0 to 5 exist. The early exit leaves the
            ' orientation buttons as they were.
            If GraphingFieldNameX.ToLower = astrReservedFieldTranslated_tData(1).ToLower Then

                Select Case lstValue.SelectedIndex
                    Case 0 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatMaxy
                    Case 1 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatMiny
                    Case 2 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatMeany
                    Case 3 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatStdDivy
                    Case 4 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatMeany + SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatStdDivy
                    Case 5 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatMeany - SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatStdDivy
                End Select

                Exit Sub

            Else

                Select Case lstValue.SelectedIndex
                    Case 0 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatMaxy
                    Case 1 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatMiny
                    Case 2 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatMeany
                    Case 3 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatStdDivy
                    Case 4 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatMeany + SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatStdDivy
                    Case 5 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatMeany - SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatStdDivy
                    Case 6 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatMaxX
                    Case 7 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatMinX
                    Case 8 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatMeanx
                    Case 9 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatStdDivX
                    Case 10 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatMeanX + SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatStdDivX
                    Case 11 : txtLineValue.Text = SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatMeanX - SelectedSubsetsCollection.Item(intSelectedIndexOfAllSubsets).StatStdDivX
                End Select

            End If

            ' Indexes above 5 are the X entries.
            If lstValue.SelectedIndex > 5 Then
                optVertical.Checked = True
                optHorizonal.Checked = False
            Else
                optVertical.Checked = False
                optHorizonal.Checked = True
            End If

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Toggles the edit session. "Change" unlocks the plot-method combo and disables OK. "Set"
    ''' locks it, applies the choice through FinalizeNewSetup, and enables OK.
    ''' </summary>
    Private Sub btnSetAxis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetAxis.Click

        Try

            If blnInEditSession Then
                blnInEditSession = False
                btnSetAxis.Text = "Change"
                cboSubsetPlotMethod.Enabled = False
                Call FinalizeNewSetup()
                btnOK.Enabled = True
            Else
                blnInEditSession = True
                btnSetAxis.Text = "Set"
                cboSubsetPlotMethod.Enabled = True
                btnOK.Enabled = False
            End If

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the edit session for True unless it is already open. For False it closes an open
    ''' session without applying the combo and restores OK from blnUserMadeChanges.
    ''' </summary>
    Private Sub ChangeSetAxisButtonStatus(ByVal blnUserRequestAsEditing As Boolean)

        Try

            If blnUserRequestAsEditing Then

                If blnInEditSession Then

                    Exit Sub

                Else

                    blnInEditSession = True
                    btnSetAxis.Text = "Set"
                    cboSubsetPlotMethod.Enabled = True

                End If

            Else

                If blnInEditSession Then
                    blnInEditSession = False
                    btnSetAxis.Text = "Change"
                    cboSubsetPlotMethod.Enabled = False
                    btnOK.Enabled = blnUserMadeChanges
                End If

            End If

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Applies the combo's plot method to the selected subset only when it differs from the current
    ''' one. Changes are flagged only when SetMethodBySimpleIndex returns True. With no subset
    ''' selected, the index lookup throws and the error is shown.
    ''' </summary>
    Private Sub FinalizeNewSetup()

        Dim blnUserCancel As Boolean
        Dim intTagNumber As Integer
        Dim intIndexOfEnteredName As Integer
        Dim strJustNewlyEnteredName As String

        Try

            strJustNewlyEnteredName = lstSubsets.Items(lstSubsets.SelectedIndex).ToString

            blnUserCancel = False
            intTagNumber = 0
            intIndexOfEnteredName = -1

            If lstSubsets.Items(lstSubsets.SelectedIndex).SubsetPlotMethodSimpleIndex <> cboSubsetPlotMethod.SelectedIndex Then
                If lstSubsets.Items(lstSubsets.SelectedIndex).SetMethodBySimpleIndex(cboSubsetPlotMethod.SelectedIndex) Then
                    blnUserMadeChanges = True
                End If
            End If

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Checks the value, builds a line from the editor controls, and adds it unless SameAs matches
    ''' an existing line. Changes are flagged and OK is enabled whether or not the line was added.
    ''' </summary>
    Private Sub btnAddLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddLine.Click

        Dim objLine As clsGraphSubChartLine
        Dim blnIsLoneLine As Boolean
        Dim intIndex As Integer

        Try

            If Len(txtLineValue.Text) = 0 Then Exit Sub

            ' For the reserved X field a vertical line sits on the X axis and needs a date/time.
            ' Horizontal lines and all other fields need a number.
            If GraphingFieldNameX.ToLower = astrReservedFieldTranslated_tData(1).ToLower Then
                If optVertical.Checked Then
                    If Not IsDate(txtLineValue.Text) Then
                        MessageBox.Show("Please enter a valid line value in proper date/time formats.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        ' Replaces the date text with its OLE Automation date number, so the CDbl
                        ' below can read it as the line value.
                        txtLineValue.Text = CStr(CDate(txtLineValue.Text).ToOADate)
                    End If
                Else
                    If Not IsNumeric(txtLineValue.Text) Then
                        MessageBox.Show("Please enter a valid line value in proper numeric formats.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
            Else
                If Not IsNumeric(txtLineValue.Text) Then
                    MessageBox.Show("Please enter a valid line value in proper numeric formats.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            objLine = New clsGraphSubChartLine

            objLine.SubchartIndex = SelectedSubChartIndex
            objLine.SubchartLineAsHorizon = optHorizonal.Checked
            objLine.SubchartLineValue = CDbl(txtLineValue.Text)
            objLine.SubchartLineText = txtLineText.Text
            objLine.SubchartLineTypeIndex = cboLineType.SelectedIndex
            ' The chosen color is kept in the label's ForeColor by btnLineColor_Click.
            objLine.SubchartLineColor = lblLineColor.ForeColor

            blnIsLoneLine = True
            For intIndex = 0 To lstLines.Items.Count - 1
                If lstLines.Items.Item(intIndex).SameAs(objLine) Then
                    blnIsLoneLine = False
                    Exit For
                End If
            Next intIndex

            If blnIsLoneLine Then lstLines.Items.Add(objLine)

            blnUserMadeChanges = True
            btnOK.Enabled = True

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Loads the selected line back into the editors. CleatLineSetups first resets them to
    ''' horizontal, blank text and the first line type, so only a vertical line needs the
    ''' orientation set here.
    ''' </summary>
    Private Sub lstLines_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLines.SelectedIndexChanged

        Dim intIndex As Integer

        Try

            If Not blnStartReact Then Exit Sub
            If lstLines.SelectedIndex = -1 Then Exit Sub
            If lstLines.Items.Count = 0 Then Exit Sub

            intIndex = lstLines.SelectedIndex
            Call CleatLineSetups()
            If lstLines.Items.Item(intIndex).SubchartLineAsHorizon Then
            Else
                optVertical.Checked = True
                optHorizonal.Checked = False
            End If

            txtLineValue.Text = CStr(lstLines.Items.Item(intIndex).SubchartLineValue)

            ' "N/A" stored as line text is shown as an empty box.
            If lstLines.Items.Item(intIndex).SubchartLineText = "N/A" Then
                txtLineText.Text = ""
            Else
                txtLineText.Text = lstLines.Items.Item(intIndex).SubchartLineText
            End If

            lblLineColor.ForeColor = lstLines.Items.Item(intIndex).SubchartLineColor
            cboLineType.SelectedIndex = CInt(lstLines.Items.Item(intIndex).SubchartLineTypeIndex)

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Resets the line editors to their defaults: horizontal orientation, empty value and text, and
    ''' the first line type.
    ''' </summary>
    Private Sub CleatLineSetups()

        Try

            optVertical.Checked = False
            optHorizonal.Checked = True

            txtLineText.Text = ""
            txtLineValue.Text = ""

            cboLineType.SelectedIndex = 0

        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Delete and Backspace both remove the selected line and flag a change. The caller's
    ''' collection changes only when WrapUpUserSetups runs on close.
    ''' </summary>
    Private Sub lstLines_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstLines.KeyDown

        Dim intIndex As Integer

        Try

            If lstLines.Items.Count = 0 Then Exit Sub
            If lstLines.SelectedIndex = -1 Then Exit Sub

            If e.KeyCode = Keys.Delete Then
                intIndex = lstLines.SelectedIndex
                lstLines.Items.RemoveAt(intIndex)
                blnUserMadeChanges = True
                btnOK.Enabled = True
            ElseIf e.KeyCode = Keys.Back Then
                intIndex = lstLines.SelectedIndex
                lstLines.Items.RemoveAt(intIndex)
                blnUserMadeChanges = True
                btnOK.Enabled = True
            End If

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Cancelling the color dialog keeps the current color. btnAddLine_Click reads the chosen color
    ''' from lblLineColor.ForeColor.
    ''' </summary>
    Private Sub btnLineColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLineColor.Click

        Try

            If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            lblLineColor.ForeColor = ColorDialog1.Color

        Catch ex As Exception

        End Try

    End Sub

End Class
End Namespace
