' Lets a user pair each output-format field with fields read from an input file. The user drags or
' double-clicks entries of a list box into text boxes, one per output field, each beside a label
' that names it. The caller sets the input and output field lists before showing the form. Load
' captures the geometry of the first designer row, then PopulateUI fills the list, labels the four
' designer rows and builds extra rows for any further output fields. Each placed field is wrapped
' in brackets, moved from the visible list to a hidden one and copied to the clipboard; closing
' without cancel gathers each row's text into UserFinalMatchingFields.
Option Compare Text

Imports EltaTix

Public Class frmFieldMatchingSimple

#Region "NEED TO BE COUNTED IF MORE OR LESS LABEL AND TEXT IS CREATED"
    ''' <summary>
    ''' Layout metrics copied from lbl01 and txt01 in Load; PopulateUI places generated rows with
    ''' them, so they must be captured before it runs.
    ''' </summary>
    Dim intDefaultTextBoxNum As Integer
    Dim intDefaultTextBoxXPosition As Integer
    Dim intFirstTextBoxYPosition As Integer
    Dim intCurrentTextBoxWidth As Integer
    Dim intDefaultTextBoxHeight As Integer

    Dim intDefaultLabelXPosition As Integer
    Dim intFirstLabelYPosition As Integer
    Dim intCurrentLabelWidth As Integer
    Dim intDefaultLabelHeight As Integer

    ''' <summary>
    ''' The group box grows to at least this offset plus one margin per output field; see PopulateUI
    ''' for a worked height.
    ''' </summary>
    Dim intDefaultGroupBoxAnchorYPosition As Integer
    Dim intDefaultGroupBoxHeight As Integer

    ''' <summary>
    ''' Vertical step between rows, set in Load to the label height plus 2.
    ''' </summary>
    Dim intMargin As Integer

#End Region

    ''' <summary>
    ''' Stays False while Load populates the rows, so the TextChanged handlers leave the error
    ''' provider alone until the form is ready.
    ''' </summary>
    Dim blnStartReact As Boolean
    ''' <summary>
    ''' Index of the list item being dragged; the drop handlers use it to move that item out of
    ''' lstFieldsFromInput, so it must still point at the dragged item when the drop arrives.
    ''' </summary>
    Dim intListIndex As Integer
    Dim intTextIndex As Integer
    ''' <summary>
    ''' Row index of the label last right-clicked, found by control name in pnlLabel.
    ''' </summary>
    Dim intGroupItemIndex As Integer

    Dim aFieldsNameReadFromInputFile As New ArrayList
    Dim aFieldsNameInOutputFormat As New ArrayList
    ''' <summary>
    ''' Filled only when the form closes without cancel, one entry per output field in row order.
    ''' </summary>
    Dim aFileldsMatching As New ArrayList

    ''' <summary>
    ''' Both datasets are fresh instances until the caller assigns them through the properties
    ''' below.
    ''' </summary>
    Dim m_objCurrentEpiDB1 As New clsEpiphinyDataset
    Dim m_objCurrentEpiDB2 As New clsEpiphinyDataset

    Dim blnUserCancel As Boolean = False

    ''' <summary>
    ''' Read by PopulateUI during Load, so it must be assigned before the form is shown.
    ''' </summary>
    Public Property UserFieldsAsInput() As ArrayList
        Get
            Return aFieldsNameReadFromInputFile
        End Get
        Set(ByVal value As ArrayList)
            aFieldsNameReadFromInputFile = value
        End Set
    End Property
    Public Property UserFieldsAsOutput() As ArrayList
        Get
            Return aFieldsNameInOutputFormat
        End Get
        Set(ByVal value As ArrayList)
            aFieldsNameInOutputFormat = value
        End Set
    End Property
    ''' <summary>
    ''' Entry i is the text of text box i at close, e.g. "[FIRST] [LAST]" when two input fields were
    ''' dropped on that row.
    ''' </summary>
    Public ReadOnly Property UserFinalMatchingFields() As ArrayList
        Get
            Return aFileldsMatching
        End Get
    End Property
    ''' <summary>
    ''' The context-menu handlers take this dataset's ToString as a file path.
    ''' </summary>
    Public Property UserSourceDataset() As clsEpiphinyDataset
        Get
            Return m_objCurrentEpiDB1
        End Get
        Set(ByVal value As clsEpiphinyDataset)
            m_objCurrentEpiDB1 = value
        End Set
    End Property

    Public Property UserTargetDataset() As clsEpiphinyDataset
        Get
            Return m_objCurrentEpiDB2
        End Get
        Set(ByVal value As clsEpiphinyDataset)
            m_objCurrentEpiDB2 = value
        End Set
    End Property
    ''' <summary>
    ''' Load resets this to False, so a value set before showing is overwritten; closing through the
    ''' window frame leaves it False and runs the same validation as OK.
    ''' </summary>
    Public Property UserCanceled() As Boolean
        Get
            Return blnUserCancel
        End Get
        Set(ByVal value As Boolean)
            blnUserCancel = value
        End Set
    End Property
    ''' <summary>
    ''' Clearing the flag makes FormClosing validate the rows and collect the matches.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        UserCanceled = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' With the flag set, FormClosing returns at once and UserFinalMatchingFields keeps its
    ''' previous contents.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserCanceled = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Text box i in pnlText is taken as the match for output field i, and label i in pnlLabel
    ''' names it, so both panels must hold their rows in output-field order.
    ''' </summary>
    Private Sub frmFieldMatchingSimple_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If UserCanceled Then Exit Sub

            ' Cleared first so a blocked close followed by a successful one does not leave
            ' duplicate entries.
            aFileldsMatching.Clear()
            For intTargetIndex As Integer = 0 To UserFieldsAsOutput.Count - 1
                If Len(pnlText.Controls(intTargetIndex).Text.ToString) = 0 Then
                    MessageBox.Show("Field " & pnlLabel.Controls(intTargetIndex).Text & "] is not filled out with matching field yet.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    ' Cancel keeps the form open so the user can fill the named row; entries
                    ' gathered before it stay in the list until the next close attempt clears
                    ' them.
                    e.Cancel = True
                    Exit Sub
                Else
                    aFileldsMatching.Add(pnlText.Controls(intTargetIndex).Text.ToString)
                End If
            Next
        Catch ex As Exception
            ' An exception here is reported but e.Cancel stays unset, so the form still closes.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmFieldMatchingSimple_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            blnStartReact = False
            intListIndex = 0
            intTextIndex = 0
            intGroupItemIndex = 0

            ' The first designer row supplies the X positions, widths and heights reused for every
            ' generated row.
            intDefaultLabelXPosition = lbl01.Location.X
            intFirstLabelYPosition = lbl01.Location.Y
            intCurrentLabelWidth = lbl01.Width
            intDefaultLabelHeight = lbl01.Height

            intDefaultTextBoxXPosition = txt01.Location.X
            intFirstTextBoxYPosition = txt01.Location.Y
            intCurrentTextBoxWidth = txt01.Width
            intDefaultTextBoxHeight = txt01.Height

            ' Fixed offset used in the group box height formula in PopulateUI.
            intDefaultGroupBoxAnchorYPosition = 64
            intDefaultGroupBoxHeight = Me.grpOutPut.Height

            ' Number of label and text box rows placed in the designer; output fields past this
            ' count get rows built in code.
            intDefaultTextBoxNum = 4
            ' For example, a 20-pixel label gives a 22-pixel row step.
            intMargin = intDefaultLabelHeight + 2

            ' Must follow the captures above, since generated rows copy those metrics.
            PopulateUI()
            blnStartReact = True
            UserCanceled = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns False only when an exception was reported; the outer Finally runs the layout call in
    ''' either case.
    ''' </summary>
    Private Function PopulateUI() As Boolean
        Try
            Dim intIndex As Integer
            Dim intDefaultCount As Integer
            Dim intExceedCount As Integer
            Dim intTotalCount As Integer
            Dim intII As Integer

            Dim intTopYPosition As Integer

            Dim lblText As Label
            Dim txtText As TextBox

            Try
                Me.ResumeLayout()
                ' The list holds the objects of UserFieldsAsInput as given and displays their
                ' ToString.
                For intIndex = 0 To UserFieldsAsInput.Count - 1
                    Me.lstFieldsFromInput.Items.Add(UserFieldsAsInput(intIndex))
                Next


                'Group Output field
                intTotalCount = UserFieldsAsOutput.Count

                Call CleanLabelAndTextAndResetFont(pnlText, ToolTip1)
                Call CleanLabelAndTextAndResetFont(pnlLabel, ToolTip1)

                ' Example: 7 output fields with intDefaultTextBoxNum 4 give intDefaultCount 4 and
                ' intExceedCount 3; with a 22-pixel margin the height becomes the larger of the
                ' designer height and 64 + 7 * 22 = 218. With 4 or fewer fields the box keeps its
                ' designer height.
                If intTotalCount > intDefaultTextBoxNum Then
                    intDefaultCount = intDefaultTextBoxNum
                    intExceedCount = intTotalCount - intDefaultTextBoxNum
                    Me.grpOutPut.Size = New System.Drawing.Size(Me.grpOutPut.Width, Math.Max(intDefaultGroupBoxHeight, intDefaultGroupBoxAnchorYPosition + intTotalCount * intMargin))
                    Me.grpOutPut.Refresh()
                Else
                    intDefaultCount = intTotalCount
                    intExceedCount = 0
                    Me.grpOutPut.Size = New System.Drawing.Size(Me.grpOutPut.Width, intDefaultGroupBoxHeight)
                End If
                intCurrentTextBoxWidth = txt01.Width
                intCurrentLabelWidth = lbl01.Width

                ' Tag and Text both receive the output field name; the double-click handler
                ' matches input field names against the Tag.
                For intII = 0 To intDefaultCount - 1
                    Me.pnlLabel.Controls.Item(intII).Tag = UserFieldsAsOutput(intII).ToString
                    Me.pnlLabel.Controls.Item(intII).Text = UserFieldsAsOutput(intII).ToString
                    ToolTip1.SetToolTip(pnlLabel.Controls(intII), UserFieldsAsOutput(intII).ToString)
                    Me.pnlLabel.Controls.Item(intII).Visible = True
                    Me.pnlText.Controls.Item(intII).Visible = True
                    Me.pnlLabel.Controls.Item(intII).ForeColor = Color.Black
                Next
                If intExceedCount > 0 Then
                    ' Removes generated rows from an earlier call before adding new ones, so the
                    ' row count follows the current output list.
                    Call CleanAdditionalTextBoxAndLables()
                    ' Generated rows start one margin below lbl04, e.g. the row with intIndex 2
                    ' sits at lbl04.Y + 3 * intMargin.
                    intTopYPosition = Me.lbl04.Location.Y + intMargin
                    For intIndex = 0 To intExceedCount - 1
                        intII = intIndex + intDefaultTextBoxNum
                        txtText = New TextBox
                        lblText = New Label

                        With txtText
                            ' Names continue from the designer rows without zero padding, so the
                            ' fifth row is txt5 and lbl5.
                            .Name = "txt" & CType(intII + 1, String)
                            .Text = ""
                            .Tag = ""
                            .Visible = True
                            .ForeColor = Color.Black
                            .AllowDrop = True
                            .Location = New Point(intDefaultTextBoxXPosition, intTopYPosition + intIndex * intMargin)
                            .Size = New Size(intCurrentTextBoxWidth, intDefaultTextBoxHeight)
                            .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
                        End With
                        ErrorProvider1.SetIconAlignment(txtText, ErrorIconAlignment.MiddleLeft)
                        ' Controls built at run time cannot use Handles clauses, so each generated
                        ' box is wired here to the same behaviour the designer boxes get.
                        AddHandler txtText.TextChanged, AddressOf AllTextBox_TextChanged
                        AddHandler txtText.DragDrop, AddressOf AllTextBox_DragDrop
                        AddHandler txtText.DragEnter, AddressOf AllTextBox_DragEnter
                        AddHandler txtText.DoubleClick, AddressOf AllTextBox_DoubleClick
                        Me.pnlText.Controls.Add(txtText)

                        With lblText
                            .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
                            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                            .Cursor = System.Windows.Forms.Cursors.Hand
                            .ForeColor = System.Drawing.Color.Black
                            .Location = New Point(intDefaultLabelXPosition, intTopYPosition + intIndex * intMargin)
                            .Name = "lbl" & CType(intII + 1, String)
                            .Size = New System.Drawing.Size(intCurrentLabelWidth, intDefaultLabelHeight)
                            .Text = UserFieldsAsOutput.Item(intII).ToString
                            .Tag = UserFieldsAsOutput.Item(intII).ToString
                            .TextAlign = ContentAlignment.MiddleLeft
                            .Visible = True
                        End With
                        ErrorProvider1.SetIconAlignment(lblText, ErrorIconAlignment.MiddleRight)
                        AddHandler lblText.MouseDown, AddressOf AllLableIndividual_MouseDown
                        ToolTip1.SetToolTip(lblText, UserFieldsAsOutput.Item(intII).ToString)
                        ' Each label is added in the same pass as its text box, so pnlLabel and
                        ' pnlText grow in step and share indices.
                        Me.pnlLabel.Controls.Add(lblText)
                    Next
                End If

                Return True


            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
        Finally
            Me.ResumeLayout()
        End Try
    End Function
    ''' <summary>
    ''' Walks backwards from the last control so each removal does not shift controls still to be
    ''' visited, and stops at index intDefaultTextBoxNum so the first four positions stay. Only
    ''' controls whose exact type is Label or TextBox are removed, since a derived type fails the
    ''' full-name comparison.
    ''' </summary>
    Private Sub CleanAdditionalTextBoxAndLables()
        Try
            For intIndex = pnlLabel.Controls.Count - 1 To intDefaultTextBoxNum Step -1
                If pnlLabel.Controls(intIndex) Is Nothing = False Then
                    If pnlLabel.Controls(intIndex).GetType.FullName.ToUpper = "System.Windows.Forms.Label".ToUpper Then
                        pnlLabel.Controls.Remove(pnlLabel.Controls(intIndex))
                    End If
                End If
            Next
            For intIndex = pnlText.Controls.Count - 1 To intDefaultTextBoxNum Step -1
                If pnlText.Controls(intIndex) Is Nothing = False Then
                    If pnlText.Controls(intIndex).GetType.FullName.ToUpper = "System.Windows.Forms.TextBox".ToUpper Then
                        pnlText.Controls.Remove(pnlText.Controls(intIndex))
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lstFieldsFromInput_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstFieldsFromInput.MouseDown
        Dim strFieldNameWithinBracket As String

        Try
            Me.lstFieldsFromInput.Focus()
            ' IndexFromPoint gives -1 below the last item; the next line then selects the last
            ' item, so a click on empty space still drags something when the list is not empty.
            Me.lstFieldsFromInput.SelectedIndex = Me.lstFieldsFromInput.IndexFromPoint(New Point(e.X, e.Y))
            If Me.lstFieldsFromInput.SelectedIndex = -1 AndAlso Me.lstFieldsFromInput.Items.Count > 0 Then Me.lstFieldsFromInput.SelectedIndex = Me.lstFieldsFromInput.Items.Count - 1
        Catch ex As Exception
        End Try

        If Me.lstFieldsFromInput.SelectedIndex <> -1 Then
            If Me.lstFieldsFromInput.Items.Count = 0 Then Exit Sub
            ' A second click starts no drag, leaving the DoubleClick handler to place the item.
            If e.Clicks = 2 Then
                Exit Sub
            End If

            ' Saved before DoDragDrop, which does not return until the drag ends, so the drop
            ' handlers can find the item.
            intListIndex = Me.lstFieldsFromInput.SelectedIndex
            Try
                If e.Button = MouseButtons.Left Then
                    ' The drag carries the item's ToString, while the double-click handler reads
                    ' the item's FieldName instead.
                    strFieldNameWithinBracket = Me.lstFieldsFromInput.Items(Me.lstFieldsFromInput.SelectedIndex).ToString
                    Me.lstFieldsFromInput.DoDragDrop(strFieldNameWithinBracket, DragDropEffects.Move)
                End If
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Private Sub lstFromFile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFieldsFromInput.SelectedIndexChanged
        ' Keeps intListIndex in step when the selection changes by keyboard as well as by mouse.
        intListIndex = Me.lstFieldsFromInput.SelectedIndex
    End Sub
    ''' <summary>
    ''' Attached in code to generated labels; a right click records the label's position in pnlLabel
    ''' by comparing names, so names must be unique in the panel.
    ''' </summary>
    Private Sub AllLableIndividual_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim intIndex As Integer
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If pnlLabel.Contains(sender) Then
                    For intIndex = 0 To pnlLabel.Controls.Count - 1
                        If pnlLabel.Controls(intIndex).Name = sender.name Then
                            intGroupItemIndex = intIndex
                            Exit For
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup as AllLableIndividual_MouseDown, bound to the four designer labels.
    ''' </summary>
    Private Sub First4LableIndividual_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl01.MouseDown, lbl02.MouseDown, lbl03.MouseDown, lbl04.MouseDown
        Dim intIndex As Integer
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If pnlLabel.Contains(sender) Then
                    For intIndex = 0 To pnlLabel.Controls.Count - 1
                        If pnlLabel.Controls(intIndex).Name = sender.name Then
                            intGroupItemIndex = intIndex
                            Exit For
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the whole box text with the clipboard text; any error is ignored.
    ''' </summary>
    Private Sub First4UserText_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt01.DoubleClick, txt02.DoubleClick, txt03.DoubleClick, txt04.DoubleClick
        Dim strClipString As String
        Try
            If Clipboard.GetText Is Nothing Then Exit Sub
            strClipString = System.Windows.Forms.Clipboard.GetText
            sender.Text = strClipString
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Clears the box's error icon once the user changes its text after Load.
    ''' </summary>
    Private Sub First4TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt01.TextChanged, txt02.TextChanged, txt03.TextChanged, txt04.TextChanged
        Try
            If blnStartReact = False Then Exit Sub
            Me.ErrorProvider1.SetError(sender, "")
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Example: dropping AGE on an empty box, or one reading "null" in any case, yields "[AGE]";
    ''' dropping it on "[NAME]" yields "[NAME] [AGE]".
    ''' </summary>
    Private Sub First4TextBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txt01.DragDrop, txt02.DragDrop, txt03.DragDrop, txt04.DragDrop
        Dim strOrigTextContain As String

        Try
            If sender.Text Is Nothing Then Exit Sub
            strOrigTextContain = sender.Text
            If strOrigTextContain.ToUpper = "null".ToUpper Or Len(strOrigTextContain) = 0 Then
                sender.Text = "[" & e.Data.GetData(DataFormats.Text).ToString & "]"
            Else
                sender.Text = strOrigTextContain & " [" & e.Data.GetData(DataFormats.Text).ToString & "]"
            End If
            ' The whole combined box text, not just the dropped name, goes to the clipboard.
            System.Windows.Forms.Clipboard.SetDataObject(sender.Text)

            ' The placed item moves to the top of lstHide and leaves the visible list, so it
            ' cannot be dragged from the list a second time.
            Me.lstHide.Items.Insert(0, Me.lstFieldsFromInput.Items(intListIndex))
            Me.lstFieldsFromInput.Items.RemoveAt(intListIndex)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub First4TextBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txt01.DragEnter, txt02.DragEnter, txt03.DragEnter, txt04.DragEnter
        ' Accepts any drag without checking its data format; a missing text format fails in
        ' DragDrop and is reported there.
        e.Effect = DragDropEffects.Move
    End Sub
    ''' <summary>
    ''' Run-time counterpart of First4UserText_DoubleClick for generated rows.
    ''' </summary>
    Private Sub AllTextBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strClipString As String
        Try
            If Clipboard.GetText Is Nothing Then Exit Sub
            strClipString = System.Windows.Forms.Clipboard.GetText
            sender.Text = strClipString
        Catch ex As Exception
        End Try
    End Sub
    Private Sub AllTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If blnStartReact = False Then Exit Sub
            Me.ErrorProvider1.SetError(sender, "")
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub AllTextBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        e.Effect = DragDropEffects.Move
    End Sub
    ''' <summary>
    ''' Same result as First4TextBox_DragDrop, for generated rows.
    ''' </summary>
    Private Sub AllTextBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim strOrigTextContain As String

        Try
            If sender.Text Is Nothing Then Exit Sub
            strOrigTextContain = sender.Text
            If strOrigTextContain.ToUpper = "null".ToUpper Or Len(strOrigTextContain) = 0 Then
                sender.Text = "[" & e.Data.GetData(DataFormats.Text).ToString & "]"
            Else
                sender.Text = strOrigTextContain & " [" & e.Data.GetData(DataFormats.Text).ToString & "]"
            End If
            System.Windows.Forms.Clipboard.SetDataObject(sender.Text)

            Me.lstHide.Items.Insert(0, Me.lstFieldsFromInput.Items(intListIndex))
            Me.lstFieldsFromInput.Items.RemoveAt(intListIndex)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' DrawItem fires for owner-drawn panels; this lays ProgressBar1 exactly over the stpMessage
    ''' panel bounds.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        Dim SBRect As Rectangle
        Try
            If sbdevent.Panel Is stpMessage Then
                SBRect = New System.Drawing.Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
                ProgressBar1.Bounds = SBRect
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Back and Next panels step through the message history; the other panels do nothing.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            If e.StatusBarPanel Is stpBack Then
                Call ShowLastMessage()
                Exit Sub
            ElseIf e.StatusBarPanel Is stpNext Then
                Call ShowNextMessage()
                Exit Sub
            ElseIf e.StatusBarPanel Is stpOptions Then
                Exit Sub
            ElseIf e.StatusBarPanel Is stpMessage Then
                Exit Sub
            ElseIf e.StatusBarPanel Is stpFront Then
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ring of 100 messages (slots 0 to 99); intAllMsgCount is the next slot to write and
    ''' intMsgIndex the slot on show.
    ''' </summary>
    Dim strAllMsgs(99) As String
    Dim intErrMsgCount As Integer
    Dim intAllMsgCount As Integer
    Dim intMsgIndex As Integer
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        Try

            ' Once intAllMsgCount reaches 100, 100 Mod 99 - 1 gives 0, so writing resumes over
            ' slot 0.
            If intAllMsgCount > UBound(strAllMsgs) Then intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
            If blnIsItAError Then
                ' Errors carry their own running number, so the third error reads "Error (3): ..."
                ' whichever slot holds it.
                intErrMsgCount = intErrMsgCount + 1
                strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
            Else
                strAllMsgs(intAllMsgCount) = strGivenMessage
            End If

            ' Text style makes the panel show the message set on the next line as plain panel
            ' text.
            stpMessage.Style = StatusBarPanelStyle.Text
            stpMessage.Text = strAllMsgs(intAllMsgCount)
            intMsgIndex = intAllMsgCount
            intAllMsgCount = intAllMsgCount + 1
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Steps back one slot, wrapping from 0 to 99, and stays put when that slot is empty, so before
    ''' the ring fills, browsing halts at the first message.
    ''' </summary>
    Private Sub ShowLastMessage()
        Try
            Dim intIndex As Integer = intMsgIndex
            If intIndex = 0 Then
                intIndex = UBound(strAllMsgs)
            Else
                intIndex = intIndex - 1
            End If
            If strAllMsgs(intIndex) Is Nothing Then
                Exit Sub
            ElseIf Len(strAllMsgs(intIndex)) = 0 Then
                Exit Sub
            Else
                stpMessage.Text = strAllMsgs(intIndex)
                intMsgIndex = intIndex
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Forward counterpart of ShowLastMessage, wrapping from 99 to 0; before the ring fills, an
    ''' empty next slot means the newest message is already on show.
    ''' </summary>
    Private Sub ShowNextMessage()
        Try
            Dim intIndex As Integer = intMsgIndex
            If intIndex = UBound(strAllMsgs) Then
                intIndex = 0
            Else
                intIndex = intIndex + 1
            End If
            If strAllMsgs(intIndex) Is Nothing Then
                Exit Sub
            ElseIf Len(strAllMsgs(intIndex)) = 0 Then
                Exit Sub
            Else
                stpMessage.Text = strAllMsgs(intIndex)
                intMsgIndex = intIndex
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens each dataset, taking its ToString as the path, with the application the shell
    ''' associates with it; if the first start fails, the second is not attempted.
    ''' </summary>
    Private Sub cmnuOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFile.Click
        Try

            Dim strFilePath = Me.UserSourceDataset.ToString
            System.Diagnostics.Process.Start(strFilePath)

            Dim strFilePath2 = Me.UserTargetDataset.ToString
            System.Diagnostics.Process.Start(strFilePath2)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmnuOpenFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuOpenFolder.Click
        Try
            Dim strDirPath As String = System.IO.Path.GetDirectoryName(Me.UserSourceDataset.ToString)
            System.Diagnostics.Process.Start(strDirPath)

            Dim strDirPath2 As String = System.IO.Path.GetDirectoryName(Me.UserTargetDataset.ToString)

            ' The target folder opens only when its path differs from the source folder's,
            ' compared ignoring case under Option Compare Text.
            If strDirPath <> strDirPath2 Then System.Diagnostics.Process.Start(strDirPath2)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub lstFieldsFromInput_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFieldsFromInput.DoubleClick

        Dim intIndex As Integer
        Dim blnCanAppend As Boolean
        ' This local hides the field of the same name, so the form-level intTextIndex is not
        ' changed here.
        Dim intTextIndex As Integer

        Try
            If Me.lstFieldsFromInput.SelectedIndex = -1 Then Exit Sub

            ' FieldName is read late-bound from the list item; an item without that member raises
            ' an error that the catch reports.
            Dim strFieldNameWithinBracket As String = Me.lstFieldsFromInput.SelectedItem.FieldName.ToString
            Dim strFieldNameWithBracket As String = "[" & strFieldNameWithinBracket & "]"

            ' The preferred row is the one whose label Tag equals the field name ignoring case,
            ' otherwise the first empty row; with output fields Name and Age, double-clicking
            ' "age" fills row 1.
            blnCanAppend = False
            For intIndex = 0 To Me.pnlLabel.Controls.Count - 1
                If strFieldNameWithinBracket.ToLower = Me.pnlLabel.Controls(intIndex).Tag.ToString.ToLower Then
                    blnCanAppend = True
                    intTextIndex = intIndex
                    Exit For
                End If
            Next

            If blnCanAppend = False Then intTextIndex = FindCurrentTextIndex()

            ' Unlike a drop, a double-click puts the new name in front, so "[AGE]" on "[NAME]"
            ' gives "[AGE] [NAME]".
            If Len(Me.pnlText.Controls(intTextIndex).Text) = 0 Then
                Me.pnlText.Controls(intTextIndex).Text = strFieldNameWithBracket
            Else
                Me.pnlText.Controls(intTextIndex).Text = (strFieldNameWithBracket & " " & Me.pnlText.Controls(intTextIndex).Text)
            End If

            ' SelectedItem is read before RemoveAt changes the selection.
            Me.lstHide.Items.Insert(0, Me.lstFieldsFromInput.SelectedItem)
            Me.lstFieldsFromInput.Items.RemoveAt(Me.lstFieldsFromInput.SelectedIndex)

            'Copy to system clipboard
            System.Windows.Forms.Clipboard.SetDataObject(strFieldNameWithBracket)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Scans only rows present in both pnlText and the output list, and "Null" matches in any case
    ''' under Option Compare Text. When every row is filled it returns 0, so the first row receives
    ''' the field.
    ''' </summary>
    Private Function FindCurrentTextIndex() As Integer
        Dim intTextIndex As Integer
        Dim i As Integer

        Try
            intTextIndex = 0
            For i = 0 To Math.Min(pnlText.Controls.Count, UserFieldsAsOutput.Count) - 1
                If Me.pnlText.Controls(i).Text = "" Or Me.pnlText.Controls(i).Text = "Null" Then
                    intTextIndex = i
                    Return intTextIndex
                End If
            Next
            Return intTextIndex

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End Try

    End Function


End Class
