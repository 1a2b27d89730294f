Option Compare Text
Option Explicit On

Imports System.Xml

''' <summary>
''' A wizard page that edits up to six conditional-format slots. Each slot pairs a text box holding
''' a SQL WHERE expression with a label whose font, fore color and back color are the format for
''' that slot. Field lists and pivot fields come from the step 3 XML template. Next turns the
''' conditions into flag columns of a new sorted temporary table, records the combined flag column
''' in ConditionField and writes the step 4 XML. The caller reads UserNextAction after the form
''' closes to decide where the wizard goes.
''' </summary>
Public Class frmFormatting
    Inherits System.Windows.Forms.Form

#Region " Varialbes Used in whole Form window "

    ''' <summary>
    ''' Load sets this to "CloseAll", so any close that is not through Back or Next ends the wizard.
    ''' </summary>
    Dim m_strNextAction As String       ' One of three values: "Back", "Next", "CloseAll"
    ''' <summary>
    ''' When True, Load calls StartNewWindow to fill the form from the saved templates. When False
    ''' the controls keep whatever they already hold.
    ''' </summary>
    Dim m_blnStartAsNew As Boolean
    Dim m_intTotalOtherPivot As Integer
    ''' <summary>
    ''' Next sets this True when at least one condition text is non-empty. It is cleared again if
    ''' building the condition table fails.
    ''' </summary>
    Dim m_blnApplyCondition As Boolean
    ''' <summary>
    ''' Holds the name of the combined flag column that CheckAndSaveCondition creates. It is empty
    ''' until a Next succeeds.
    ''' </summary>
    Dim m_strConditionField As String
    ''' <summary>
    ''' Chooses the sort direction in CreateSortedTempTable. True sorts the pivot terms ascending;
    ''' False appends DESC to them.
    ''' </summary>
    Dim m_blnUsingFirstReturn As Boolean

    ''' <summary>
    ''' The fntCondition, colFontCondition and colCondition fields keep the last font, fore color
    ''' and back color picked for each slot. The saved template is taken from the lblConditionN
    ''' labels, which the same handlers set in the same step.
    ''' </summary>
    Dim fntCondition1 As System.Drawing.Font
    Dim fntCondition2 As System.Drawing.Font
    Dim fntCondition3 As System.Drawing.Font
    Dim fntCondition4 As System.Drawing.Font
    Dim fntCondition5 As System.Drawing.Font
    Dim fntCondition6 As System.Drawing.Font
    Dim colFontCondition1 As System.Drawing.Color
    Dim colFontCondition2 As System.Drawing.Color
    Dim colFontCondition3 As System.Drawing.Color
    Dim colFontCondition4 As System.Drawing.Color
    Dim colFontCondition5 As System.Drawing.Color
    Dim colFontCondition6 As System.Drawing.Color
    Dim colCondition1 As System.Drawing.Color
    Dim colCondition2 As System.Drawing.Color
    Dim colCondition3 As System.Drawing.Color
    Dim colCondition4 As System.Drawing.Color
    Dim colCondition5 As System.Drawing.Color
    Dim colCondition6 As System.Drawing.Color

    ''' <summary>
    ''' Holds bracketed pivot field names. Index 0 is the PivotData field and indexes 1 upward are
    ''' OtherPivotData fields in file order. Both loaders size it to the template's row count and
    ''' then trim it to the last used index.
    ''' </summary>
    Dim strPivotField() As String

    ' Make a connection to the data base for entire form window life
    Dim cnnCurrentDb As System.Data.OleDb.OleDbConnection

#End Region

    ''' <summary>
    ''' The caller reads this after the form closes. The handlers here set it to "Back", "Next" or
    ''' "CloseAll".
    ''' </summary>
    Public Property UserNextAction() As String
        Get
            Return m_strNextAction
        End Get
        Set(ByVal Value As String)
            m_strNextAction = Value
        End Set
    End Property

    Public Property StartAsNew() As Boolean
        Get
            Return m_blnStartAsNew
        End Get
        Set(ByVal Value As Boolean)
            m_blnStartAsNew = Value
        End Set
    End Property

    Public Property TotalOtherPivot() As Integer
        Get
            Return m_intTotalOtherPivot
        End Get
        Set(ByVal Value As Integer)
            m_intTotalOtherPivot = Value
        End Set
    End Property

    ''' <summary>
    ''' Load and Next write this flag, and the caller reads it after the form closes.
    ''' </summary>
    Public Property ApplyConditionalFormatting() As Boolean
        Get
            Return m_blnApplyCondition
        End Get
        Set(ByVal Value As Boolean)
            m_blnApplyCondition = Value
        End Set
    End Property
    Public Property ConditionField() As String
        Get
            Return m_strConditionField
        End Get
        Set(ByVal Value As String)
            m_strConditionField = Value
        End Set
    End Property

    Public Property UsingFirstReturn() As Boolean
        Get
            Return m_blnUsingFirstReturn
        End Get
        Set(ByVal Value As Boolean)
            m_blnUsingFirstReturn = Value
        End Set
    End Property

    ' Start up procedure
    Private Sub frmFormatting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every exception in this handler is caught and discarded. A failure part way through
        ' leaves the form shown with the settings made up to that point.
        Try
            StatusBarPanel1.Text = ""
            StatusBarPanel2.Text = ""
            ' Add progress bar to intended group of status bar panel 
            StatusBar1.Controls.Add(ProgressBar1)

            ' In auto-pilot runs the font, color, open and save buttons are disabled, so the
            ' loaded template is used as it stands.
            If g_RunAutoPilot.Enabled Then
                btnFont1.Enabled = False
                btnColor1.Enabled = False
                btnFontColor1.Enabled = False
                btnOpen.Enabled = False
                btnSave.Enabled = False
            Else
                btnFont1.Enabled = True
                btnColor1.Enabled = True
                btnFontColor1.Enabled = True
                btnOpen.Enabled = True
                btnSave.Enabled = True
            End If

            ' Finish stays disabled on this page. The user leaves through Back, Next or Cancel.
            btnFinish.Enabled = False
            ApplyConditionalFormatting = False
            ConditionField = ""

            ' Default flow - stop user from doing things out of order
            UserNextAction = "CloseAll"

            ' StartAsNew alone decides whether the controls are reloaded from disk when the form
            ' loads.
            If StartAsNew Then StartNewWindow()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Picks the source of the form's contents. In auto-pilot with step 4 enabled, the recorded
    ''' step 4 file is loaded in full when it exists; otherwise nothing is loaded. If step 4
    ''' auto-pilot is off, nothing is loaded either. Outside auto-pilot the step 3 template is
    ''' loaded, and if that fails the form closes with "Back" so the wizard returns to the previous
    ''' page.
    ''' </summary>
    Private Sub StartNewWindow()
        ' Name of form represents what file we are manipulating (original, reduced, result 1, result2, etc)
        ' This procedure is called when the user clicks the "New" toolbar button or when the internal form is 
        ' added dynamically. 

        Try
            'read the lastsavefilename.xml template and show it on the current screen.
            If g_RunAutoPilot.Enabled Then
                If g_Step4AutoPilot.Enabled Then
                    If IO.File.Exists(g_Step4AutoPilot.AutoPilotPath) Then
                        OpenSavedCondition(g_Step4AutoPilot.AutoPilotPath, False)
                    Else
                        Return
                    End If
                End If
            Else
                If Not OpenSavedSetup3File(g_strStep3Path) Then
                    UserNextAction = "Back"
                    Me.Close()
                    Return
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills lstAllFields, the two heading lists and strPivotField from the FieldsValidValueList
    ''' table and returns True. It returns False with a message when the table has no rows or any
    ''' step throws. That includes a missing table, a null column value, or a FieldValidValue that
    ''' does not convert to an integer.
    ''' </summary>
    Private Function OpenSavedSetup3File(ByVal strGivenFilePath As String) As Boolean
        ' This function will read the strGivenFilePath XML File (Saved Template file) 
        ' and load the template into current screen
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim intPivot As Integer

        ' The DataSet is built only for this read and is discarded when the function ends.
        Dim dstTempHolder As DataSet = New DataSet
        Dim dtbValidValue As DataTable = New DataTable
        Dim objValidList As clsValidValueList_RR
        Dim r As DataRow

        Dim xr As XmlTextReader = Nothing
        Try
            xr = New XmlTextReader(strGivenFilePath)
            ' With no resolver set, the reader does not fetch external DTDs or entities named in
            ' the file.
            xr.XmlResolver = Nothing

            ' Loads the XML file
            dstTempHolder.Clear()
            dstTempHolder.ReadXml(xr)

            ' Get a reference (pointer) to the Valid Values table
            dtbValidValue = dstTempHolder.Tables("FieldsValidValueList")
            ' The reader is closed as soon as the DataSet holds the data. The rest of the function
            ' works on the in-memory table.
            xr.Close()

            ' An empty template returns False before any control is cleared, so the form keeps its
            ' previous contents.
            If dtbValidValue.Rows.Count = 0 Then
                ' XML template file is empty
                MessageBox.Show("Your template is empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                OpenSavedSetup3File = False
                Exit Function
            End If

            ' reset current screen to default status
            lstAllFields.Items.Clear()
            lstRowHeadings.Items.Clear()
            lstColumnHeadings.Items.Clear()

            txtCondition1.Text = ""
            txtCondition2.Text = ""
            txtCondition3.Text = ""
            txtCondition4.Text = ""
            txtCondition5.Text = ""
            txtCondition6.Text = ""
            optCondition1.Checked = True

            ' The array is sized to the row count before the pivot pass fills it, and it is
            ' trimmed once that pass is done.
            ReDim strPivotField(dtbValidValue.Rows.Count - 1)
            ' Restores lblStandard's font and colors on all six condition labels and clears their
            ' text boxes.
            ResetDefaultFont(0)

            ' Orders lstAllFields by stored position. For each position i, it scans all rows for
            ' the first FieldsSetup/AllFields row whose FieldValidValue converts to i and adds
            ' that row. For example, rows with values 2, 0, 1 are added in the order 0, 1, 2. A
            ' position with no matching row is skipped, and a later row with the same value is
            ' ignored. This pass includes rows whose FieldFlag is False.
            For i = 0 To dtbValidValue.Rows.Count - 1
                ' Read every row into
                For j = 0 To dtbValidValue.Rows.Count - 1
                    ' Read every row into
                    r = dtbValidValue.Rows.Item(j)

                    objValidList = New clsValidValueList_RR
                    objValidList.FieldTableName = CType(r.Item("FieldTableName"), String)
                    objValidList.FieldName = CType(r.Item("FieldName"), String)
                    objValidList.FieldDataFormat = CType(r.Item("FieldDataFormat"), String)
                    objValidList.FieldValidValue = CType(r.Item("FieldValidValue"), String)
                    objValidList.FieldCategory = CType(r.Item("FieldCategory"), String)
                    objValidList.FieldDescription = CType(r.Item("FieldDescription"), String)
                    objValidList.FieldFlag = CType(r.Item("FieldFlag"), Boolean)

                    If objValidList.FieldTableName.ToUpper = "FieldsSetup".ToUpper AndAlso _
                    objValidList.FieldCategory.ToUpper = "AllFields".ToUpper Then
                        ' CType to Integer throws on non-numeric text, which sends the whole load
                        ' to the Catch and makes the function return False.
                        k = CType(objValidList.FieldValidValue, Integer)
                        If k = i Then
                            lstAllFields.Items.Add(objValidList)
                            Exit For
                        End If
                    End If
                Next
            Next

            ' The second pass runs in file order over flagged FieldsSetup/AllFields rows only.
            ' FieldDescription routes each row to a heading list or to the pivot array; rows with
            ' any other description are left out.
            For j = 0 To dtbValidValue.Rows.Count - 1
                ' Read every row into
                r = dtbValidValue.Rows.Item(j)

                objValidList = New clsValidValueList_RR
                objValidList.FieldTableName = CType(r.Item("FieldTableName"), String)
                objValidList.FieldName = CType(r.Item("FieldName"), String)
                objValidList.FieldDataFormat = CType(r.Item("FieldDataFormat"), String)
                objValidList.FieldValidValue = CType(r.Item("FieldValidValue"), String)
                objValidList.FieldCategory = CType(r.Item("FieldCategory"), String)
                objValidList.FieldDescription = CType(r.Item("FieldDescription"), String)
                objValidList.FieldFlag = CType(r.Item("FieldFlag"), Boolean)

                If objValidList.FieldTableName.ToUpper = "FieldsSetup".ToUpper AndAlso _
                   objValidList.FieldCategory.ToUpper = "AllFields".ToUpper AndAlso objValidList.FieldFlag Then

                    ' RowData items go to lstColumnHeadings and ColumnData items go to
                    ' lstRowHeadings. FixDateFormatToMetricSystem and CreateSortedTempTable read
                    ' these lists and depend on this routing.
                    If objValidList.FieldDescription.ToUpper = "RowData".ToUpper Then
                        lstColumnHeadings.Items.Add(objValidList)
                    ElseIf objValidList.FieldDescription.ToUpper = "ColumnData".ToUpper Then
                        lstRowHeadings.Items.Add(objValidList)
                    ElseIf objValidList.FieldDescription.ToUpper = "PivotData".ToUpper Then
                        ' Only one PivotData field is kept. A later PivotData row overwrites slot
                        ' 0.
                        strPivotField(0) = "[" & objValidList.FieldName & "]"
                    ElseIf objValidList.FieldDescription.ToUpper = "OtherPivotData".ToUpper Then
                        ' intPivot starts at zero, so the first OtherPivotData field lands in slot
                        ' 1.
                        intPivot = intPivot + 1
                        strPivotField(intPivot) = "[" & objValidList.FieldName & "]"
                    End If
                End If
            Next

            ' Trims the array to intPivot + 1 entries. For example, 10 rows with one PivotData and
            ' two OtherPivotData fields give an array of 10 slots, trimmed to slots 0 to 2. With
            ' no OtherPivotData rows only slot 0 remains.
            ReDim Preserve strPivotField(intPivot)

            OpenSavedSetup3File = True

        Catch ex As Exception
            MessageBox.Show("Could not open the template." & vbCrLf & Err.Description, _
            "System Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The reader is still open if the failure happened during ReadXml.
            If Not xr Is Nothing Then xr.Close()
            OpenSavedSetup3File = False
        End Try
    End Function

    ''' <summary>
    ''' Opens the font dialog for whichever condition slot's option button is checked and shows the
    ''' choice on that slot's label. Cancel leaves the slot unchanged. The label's font is what
    ''' WriteBackXML_Step4 stores in the template.
    ''' </summary>
    Private Sub btnFont1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont1.Click
        Try
            If optCondition1.Checked Then
                If FontDialog1.ShowDialog() = DialogResult.OK Then
                    fntCondition1 = FontDialog1.Font
                    lblCondition1.Font = fntCondition1
                End If
            ElseIf optCondition2.Checked Then
                If FontDialog1.ShowDialog() = DialogResult.OK Then
                    fntCondition2 = FontDialog1.Font
                    lblCondition2.Font = fntCondition2
                End If
            ElseIf optCondition3.Checked Then
                If FontDialog1.ShowDialog() = DialogResult.OK Then
                    fntCondition3 = FontDialog1.Font
                    lblCondition3.Font = fntCondition3
                End If
            ElseIf optCondition4.Checked Then
                If FontDialog1.ShowDialog() = DialogResult.OK Then
                    fntCondition4 = FontDialog1.Font
                    lblCondition4.Font = fntCondition4
                End If
            ElseIf optCondition5.Checked Then
                If FontDialog1.ShowDialog() = DialogResult.OK Then
                    fntCondition5 = FontDialog1.Font
                    lblCondition5.Font = fntCondition5
                End If
            ElseIf optCondition6.Checked Then
                If FontDialog1.ShowDialog() = DialogResult.OK Then
                    fntCondition6 = FontDialog1.Font
                    lblCondition6.Font = fntCondition6
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same checked-slot rule to set the back color of that slot's label, which is saved
    ''' as the slot's FieldDescription.
    ''' </summary>
    Private Sub btnColor1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor1.Click
        Try
            If optCondition1.Checked Then
                If ColorDialog1.ShowDialog() = DialogResult.OK Then
                    colCondition1 = ColorDialog1.Color
                    lblCondition1.BackColor = colCondition1
                End If
            ElseIf optCondition2.Checked Then
                If ColorDialog1.ShowDialog() = DialogResult.OK Then
                    colCondition2 = ColorDialog1.Color
                    lblCondition2.BackColor = colCondition2
                End If
            ElseIf optCondition3.Checked Then
                If ColorDialog1.ShowDialog() = DialogResult.OK Then
                    colCondition3 = ColorDialog1.Color
                    lblCondition3.BackColor = colCondition3
                End If
            ElseIf optCondition4.Checked Then
                If ColorDialog1.ShowDialog() = DialogResult.OK Then
                    colCondition4 = ColorDialog1.Color
                    lblCondition4.BackColor = colCondition4
                End If
            ElseIf optCondition5.Checked Then
                If ColorDialog1.ShowDialog() = DialogResult.OK Then
                    colCondition5 = ColorDialog1.Color
                    lblCondition5.BackColor = colCondition5
                End If
            ElseIf optCondition6.Checked Then
                If ColorDialog1.ShowDialog() = DialogResult.OK Then
                    colCondition6 = ColorDialog1.Color
                    lblCondition6.BackColor = colCondition6
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same checked-slot rule to set the text color of that slot's label, which is saved
    ''' as the slot's FieldValidValue.
    ''' </summary>
    Private Sub btnFontColor1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFontColor1.Click
        Try
            If optCondition1.Checked Then
                If ColorDialog1.ShowDialog() = DialogResult.OK Then
                    colFontCondition1 = ColorDialog1.Color
                    lblCondition1.ForeColor = colFontCondition1
                End If
            ElseIf optCondition2.Checked Then
                If ColorDialog1.ShowDialog() = DialogResult.OK Then
                    colFontCondition2 = ColorDialog1.Color
                    lblCondition2.ForeColor = colFontCondition2
                End If
            ElseIf optCondition3.Checked Then
                If ColorDialog1.ShowDialog() = DialogResult.OK Then
                    colFontCondition3 = ColorDialog1.Color
                    lblCondition3.ForeColor = colFontCondition3
                End If
            ElseIf optCondition4.Checked Then
                If ColorDialog1.ShowDialog() = DialogResult.OK Then
                    colFontCondition4 = ColorDialog1.Color
                    lblCondition4.ForeColor = colFontCondition4
                End If
            ElseIf optCondition5.Checked Then
                If ColorDialog1.ShowDialog() = DialogResult.OK Then
                    colFontCondition5 = ColorDialog1.Color
                    lblCondition5.ForeColor = colFontCondition5
                End If
            ElseIf optCondition6.Checked Then
                If ColorDialog1.ShowDialog() = DialogResult.OK Then
                    colFontCondition6 = ColorDialog1.Color
                    lblCondition6.ForeColor = colFontCondition6
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Typing in a slot selects it, so the font and color buttons and double-click insertion then
    ''' act on that slot. Clearing the text does not change the selection. The other five handlers
    ''' follow the same rule.
    ''' </summary>
    Private Sub txtCondition1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCondition1.TextChanged
        If Len(txtCondition1.Text) = 0 Then
            Exit Sub
        End If
        optCondition1.Checked = True
    End Sub

    Private Sub txtCondition2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCondition2.TextChanged
        If Len(txtCondition2.Text) = 0 Then
            Exit Sub
        End If
        optCondition2.Checked = True
    End Sub

    Private Sub txtCondition3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCondition3.TextChanged
        If Len(txtCondition3.Text) = 0 Then
            Exit Sub
        End If
        optCondition3.Checked = True
    End Sub

    Private Sub txtCondition4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCondition4.TextChanged
        If Len(txtCondition4.Text) = 0 Then
            Exit Sub
        End If
        optCondition4.Checked = True
    End Sub

    Private Sub txtCondition5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCondition5.TextChanged
        If Len(txtCondition5.Text) = 0 Then
            Exit Sub
        End If
        optCondition5.Checked = True
    End Sub

    Private Sub txtCondition6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCondition6.TextChanged
        If Len(txtCondition6.Text) = 0 Then
            Exit Sub
        End If
        optCondition6.Checked = True
    End Sub

    ''' <summary>
    ''' Shared by all six condition boxes. Only plain-text drags, such as a field name dragged from
    ''' lstAllFields, get the Move cursor; any other data is refused.
    ''' </summary>
    Private Sub txtBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtCondition1.DragEnter, txtCondition2.DragEnter, txtCondition3.DragEnter, txtCondition4.DragEnter, txtCondition5.DragEnter, txtCondition6.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then e.Effect = DragDropEffects.Move Else e.Effect = DragDropEffects.None
    End Sub

    ''' <summary>
    ''' Wraps a dropped field name in brackets. An empty box gets "[Name]"; otherwise " [Name]" is
    ''' appended after a space. For example, "[Amount] &gt;" plus a dropped Region becomes "[Amount]
    ''' &gt; [Region]". Any text between names has to be typed by the user.
    ''' </summary>
    Private Sub txtCondition1_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtCondition1.DragDrop
        If Len(txtCondition1.Text) = 0 Then
            txtCondition1.Text = "[" & e.Data.GetData(DataFormats.Text).ToString & "]"
        Else
            txtCondition1.Text = txtCondition1.Text & " [" & e.Data.GetData(DataFormats.Text).ToString & "]"
        End If
    End Sub

    Private Sub txtCondition2_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtCondition2.DragDrop
        If Len(txtCondition2.Text) = 0 Then
            txtCondition2.Text = "[" & e.Data.GetData(DataFormats.Text).ToString & "]"
        Else
            txtCondition2.Text = txtCondition2.Text & " [" & e.Data.GetData(DataFormats.Text).ToString & "]"
        End If
    End Sub

    Private Sub txtCondition3_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtCondition3.DragDrop
        If Len(txtCondition3.Text) = 0 Then
            txtCondition3.Text = "[" & e.Data.GetData(DataFormats.Text).ToString & "]"
        Else
            txtCondition3.Text = txtCondition3.Text & " [" & e.Data.GetData(DataFormats.Text).ToString & "]"
        End If
    End Sub

    Private Sub txtCondition4_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtCondition4.DragDrop
        If Len(txtCondition4.Text) = 0 Then
            txtCondition4.Text = "[" & e.Data.GetData(DataFormats.Text).ToString & "]"
        Else
            txtCondition4.Text = txtCondition4.Text & " [" & e.Data.GetData(DataFormats.Text).ToString & "]"
        End If
    End Sub

    Private Sub txtCondition5_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtCondition5.DragDrop
        If Len(txtCondition5.Text) = 0 Then
            txtCondition5.Text = "[" & e.Data.GetData(DataFormats.Text).ToString & "]"
        Else
            txtCondition5.Text = txtCondition5.Text & " [" & e.Data.GetData(DataFormats.Text).ToString & "]"
        End If
    End Sub

    Private Sub txtCondition6_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtCondition6.DragDrop
        If Len(txtCondition6.Text) = 0 Then
            txtCondition6.Text = "[" & e.Data.GetData(DataFormats.Text).ToString & "]"
        Else
            txtCondition6.Text = txtCondition6.Text & " [" & e.Data.GetData(DataFormats.Text).ToString & "]"
        End If
    End Sub

    ''' <summary>
    ''' Starts a drag of the field under the mouse. sender is late-bound, so IndexFromPoint and
    ''' SelectedIndex are resolved at run time against the list box.
    ''' </summary>
    Private Sub lstAllFields_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAllFields.MouseDown
        ' Start a Drag/Drop operation
        Dim strMySelection As String
        Dim strDataFmt As String

        Try
            sender.Focus()

            ' Select item under cursor
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))
            ' IndexFromPoint returns -1 for a point below the last item. The last item is then
            ' selected, so a click in the empty area drags the last field.
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                ' Move off list
                sender.SelectedIndex = sender.Items.Count - 1
            End If

            ' Populate safeguard data
            If lstAllFields.SelectedIndex = -1 Then
                ' Do nothing if there is no selection
                Exit Sub
            End If

            ' Do nothing on a double click
            If e.Clicks = 2 Then Exit Sub

            ' Get the Selection to drag from the ListBox.
            strMySelection = CStr(lstAllFields.Items.Item(lstAllFields.SelectedIndex).ToString())
            ' get the datatype of the field
            strDataFmt = (lstAllFields.Items.Item(lstAllFields.SelectedIndex).FieldDataFormat).ToString

            ' Strips the namespace for display, so "System.DateTime" becomes "DateTime".
            strDataFmt = strDataFmt.Replace("System.", "")
            ' DoDragDrop returns only when the drag ends. The status text and the context menu
            ' below therefore appear after the drop, or after a plain click is released.
            lstAllFields.DoDragDrop(strMySelection, DragDropEffects.Move)

            StatusBarPanel2.Text = "DataType of Field [" & strMySelection & "]: " & strDataFmt
            ' A right click shows the field's data type in the ctxShowType menu at the cursor.
            If e.Button = MouseButtons.Right Then
                cmnuDataType.Text = "DataType: " & strDataFmt
                ctxShowType.Show(lstAllFields, New Point(e.X, e.Y))
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Delete removes the selected field from lstAllFields only, not from the heading lists or the
    ''' template. It does nothing in auto-pilot runs. The selection stays at the same index, or
    ''' moves to the new last item when the last item was removed. When the list becomes empty the
    ''' index becomes -1.
    ''' </summary>
    Private Sub lstAllFields_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstAllFields.KeyDown
        Dim intWorkingIndex As Integer

        Try
            If g_RunAutoPilot.Enabled Then Exit Sub
            If (lstAllFields.SelectedIndex = -1) Or (lstAllFields.Items.Count = 0) Then Exit Sub

            If e.KeyCode = Keys.Delete Then
                ' Remove the selected item
                intWorkingIndex = lstAllFields.SelectedIndex
                If intWorkingIndex = lstAllFields.Items.Count - 1 Then
                    ' Selected last position
                    lstAllFields.Items.RemoveAt(intWorkingIndex)
                    lstAllFields.SelectedIndex = lstAllFields.Items.Count - 1
                Else
                    lstAllFields.Items.RemoveAt(intWorkingIndex)
                    lstAllFields.SelectedIndex = intWorkingIndex
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Appends " [Name]" to each slot whose option is checked. Unlike the drop handler it always
    ''' adds the leading space, so an empty box starts with a space.
    ''' </summary>
    Private Sub lstAllFields_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllFields.DoubleClick
        Dim strMySelection As String
        Try
            If (lstAllFields.SelectedIndex = -1) Or (lstAllFields.Items.Count = 0) Then Exit Sub
            ' Safeguard done
            strMySelection = lstAllFields.Items.Item(lstAllFields.SelectedIndex).ToString

            If optCondition1.Checked Then
                txtCondition1.Text = txtCondition1.Text & " [" & strMySelection & "]"
            End If
            If optCondition2.Checked Then
                txtCondition2.Text = txtCondition2.Text & " [" & strMySelection & "]"
            End If
            If optCondition3.Checked Then
                txtCondition3.Text = txtCondition3.Text & " [" & strMySelection & "]"
            End If
            If optCondition4.Checked Then
                txtCondition4.Text = txtCondition4.Text & " [" & strMySelection & "]"
            End If
            If optCondition5.Checked Then
                txtCondition5.Text = txtCondition5.Text & " [" & strMySelection & "]"
            End If
            If optCondition6.Checked Then
                txtCondition6.Text = txtCondition6.Text & " [" & strMySelection & "]"
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' "CloseAll" tells the caller to end the wizard.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserNextAction = "CloseAll"
        Me.Close()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' "Back" tells the caller to show the previous page.
        UserNextAction = "Back"

        ' A closed modal dialog keeps its data (in case they move forward again)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Builds the conditional columns and saves step 4 before moving on. ApplyConditionalFormatting
    ''' ends True only when some condition text exists and every later step succeeds.
    ''' CheckAndSaveCondition runs even when all six texts are empty; each flag column then holds
    ''' '0' on every row.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            ApplyConditionalFormatting = True
            Cursor = Cursors.WaitCursor

            ' first check the sytax
            If Len(txtCondition1.Text) = 0 AndAlso Len(txtCondition2.Text) = 0 _
            AndAlso Len(txtCondition3.Text) = 0 AndAlso Len(txtCondition4.Text) = 0 _
            AndAlso Len(txtCondition5.Text) = 0 AndAlso Len(txtCondition6.Text) = 0 Then
                ApplyConditionalFormatting = False
            Else
                ' Each condition text is passed to SQL_SynteCheck in slot order, including the
                ' empty ones.
                SQL_SynteCheck(txtCondition1.Text)
                SQL_SynteCheck(txtCondition2.Text)
                SQL_SynteCheck(txtCondition3.Text)
                SQL_SynteCheck(txtCondition4.Text)
                SQL_SynteCheck(txtCondition5.Text)
                SQL_SynteCheck(txtCondition6.Text)
                Cursor = Cursors.Default
            End If


            ' The wait cursor is set again because the syntax branch restored the default. Finally
            ' puts it back whatever happens.
            Cursor = Cursors.WaitCursor
            ' On failure the table named in g_strDbTableNameNewTemp is dropped from the working
            ' database, and the form stays open with UserNextAction unchanged.
            If Not CheckAndSaveCondition() Then
                ApplyConditionalFormatting = False
                DropTheTable(g_strDbTableNameNewTemp, g_strCurrentWorkingDBPath)
                Exit Sub
            End If

            ' Save the step 4 setup
            If WriteBackXML_Step4(g_strStep4Path) Then
                ' Ready to move on
                UserNextAction = "Next"

                ' A closed modal dialog keeps its data (in case they move backwards again)
                Me.Close()
            End If
        Catch ex As Exception
            ' The form stays open after an unexpected error, because Me.Close is only reached
            ' after a successful write.
            MessageBox.Show("System failed: " & vbCrLf & Err.Description, "System Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user load a saved template. If the chosen file is not the step 3 file and
    ''' CompareTwoSavedTemplates with argument 4 returns False, the user may load only its
    ''' formatting rows; answering No cancels. Otherwise the whole setup is reloaded from the file.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        ' open a file from default customerID folder.
        Dim strTemp As String
        Dim blnOpenFormattingsOnly As Boolean
        Dim dlgResult As DialogResult

        Try
            With OpenFileDialog1
                .FileName = ""
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open the Conditional Format Template"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
            End With

            ' Cancelling the dialog leaves the form as it was.
            If OpenFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub

            ' Reset current directory
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            ' The chosen name is expanded to a full path before the existence check and before the
            ' comparison with g_strStep3Path, which ignores case.
            strTemp = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
            If Not IO.File.Exists(strTemp) Then Exit Sub
            blnOpenFormattingsOnly = False

            If strTemp.ToLower <> g_strStep3Path.ToLower AndAlso _
                Not CompareTwoSavedTemplates(g_strStep3Path, strTemp, 4) Then
                ' User selected a template file that was saved as result1
                ' ask if they want to use only the formattings which is saved in the file
                dlgResult = MessageBox.Show("Do you want to open the saved template file and read the formatting setups only?" & vbCrLf & vbCrLf & _
                strTemp, EPI_ProductName, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If dlgResult = DialogResult.No Then
                    Exit Sub
                Else
                    blnOpenFormattingsOnly = True
                End If
            End If

            OpenSavedCondition(strTemp, blnOpenFormattingsOnly)

        Catch ex As Exception
            MessageBox.Show("Could not open the file" & vbCrLf & Err.Description, _
            "System Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a template from disk. With blnOpenFormattingsOnly False it rebuilds lstAllFields, the
    ''' heading lists and strPivotField from flagged FieldsSetup rows. With True those rows are
    ''' skipped and only the ConditionalFormatSetup1 to 6 rows are applied. Errors show a message
    ''' and can leave the form partly loaded.
    ''' </summary>
    Private Sub OpenSavedCondition(ByVal strGivenFilePath As String, ByVal blnOpenFormattingsOnly As Boolean)
        ' This sub usd to open the previously saved condition formatting template file 
        ' then load it to current screen
        ' strGivenFilePath represents the full path of saved procedure
        ' blnOpenFormattingsOnly is the boolean value that used to tell if we shroud open the formattings
        ' or we shroud re-open the whole set up as the last time we saved

        ' temporary variables.
        Dim i, intPivot As Integer
        Dim xr As XmlTextReader = Nothing
        Dim dstTempHolder As DataSet = New DataSet
        Dim dtbValidValue As DataTable = New DataTable
        Dim objValidList As clsValidValueList_RR
        Dim r As DataRow

        Try
            ' If the user says "Yes" then read the selected template into this form 
            xr = New XmlTextReader(strGivenFilePath)
            xr.XmlResolver = Nothing

            ' Loads the XML file
            dstTempHolder.Clear()
            dstTempHolder.ReadXml(xr)

            ' Get a reference (pointer) to the table you want to read
            dtbValidValue = dstTempHolder.Tables("FieldsValidValueList")
            xr.Close()

            ' An empty table leaves the form untouched and g_Step4AutoPilot unchanged.
            If dtbValidValue.Rows.Count = 0 Then
                MessageBox.Show("Your template is empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' In formattings-only mode the field lists and the pivot array keep their current
            ' contents.
            If blnOpenFormattingsOnly = False Then
                lstAllFields.Items.Clear()
                lstRowHeadings.Items.Clear()
                lstColumnHeadings.Items.Clear()
                ' reset the pivot data caption array
                ReDim strPivotField(dtbValidValue.Rows.Count - 1)
            End If

            ' All six slots are cleared before reading, so a slot with no row in the file ends
            ' blank with lblStandard's look.
            ResetDefaultFont(0)
            optCondition1.Checked = True
            intPivot = 0
            For i = 0 To dtbValidValue.Rows.Count - 1
                ' Read every row into
                r = dtbValidValue.Rows.Item(i)

                objValidList = New clsValidValueList_RR
                objValidList.FieldTableName = CType(r.Item("FieldTableName"), String)
                objValidList.FieldName = CType(r.Item("FieldName"), String)
                objValidList.FieldDataFormat = CType(r.Item("FieldDataFormat"), String)
                objValidList.FieldValidValue = CType(r.Item("FieldValidValue"), String)
                objValidList.FieldCategory = CType(r.Item("FieldCategory"), String)
                objValidList.FieldDescription = CType(r.Item("FieldDescription"), String)
                objValidList.FieldFlag = CType(r.Item("FieldFlag"), Boolean)

                If objValidList.FieldTableName.ToUpper = "FieldsSetup".ToUpper Then
                    If blnOpenFormattingsOnly = False Then
                        ' Unlike OpenSavedSetup3File, this takes only flagged rows into
                        ' lstAllFields, in file order, and does not use FieldValidValue for
                        ' ordering. Every flagged row goes into lstAllFields. The description
                        ' decides which other list or pivot slot also gets the row.
                        If objValidList.FieldCategory.ToUpper = "AllFields".ToUpper AndAlso objValidList.FieldFlag Then
                            If objValidList.FieldDescription.ToUpper = "RowData".ToUpper Then
                                lstAllFields.Items.Add(objValidList)
                                lstColumnHeadings.Items.Add(objValidList)
                            ElseIf objValidList.FieldDescription.ToUpper = "ColumnData".ToUpper Then
                                lstAllFields.Items.Add(objValidList)
                                lstRowHeadings.Items.Add(objValidList)
                            ElseIf objValidList.FieldDescription.ToUpper = "PivotData".ToUpper Then
                                lstAllFields.Items.Add(objValidList)
                                strPivotField(0) = "[" & objValidList.FieldName & "]"
                            ElseIf objValidList.FieldDescription.ToUpper = "OtherPivotData".ToUpper Then
                                lstAllFields.Items.Add(objValidList)
                                intPivot = intPivot + 1
                                strPivotField(intPivot) = "[" & objValidList.FieldName & "]"
                            Else
                                lstAllFields.Items.Add(objValidList)
                            End If
                        End If
                    End If
                End If

                ' Uses the row layout that WriteBackXML_Step4 writes. If the file holds two rows
                ' for the same slot, the later row wins.
                If objValidList.FieldTableName.ToUpper = "ConditionalFormatSetup1".ToUpper Then
                    ' This field is not the original field, it keeps the calculation as LastName, FirstName
                    ' The DataType is the font and the value is the foreColor the description is the BackColor
                    txtCondition1.Text = objValidList.FieldName
                    lblCondition1.Font = ReadFontFromString(objValidList.FieldDataFormat)
                    lblCondition1.ForeColor = ReadColorFromString(objValidList.FieldValidValue)
                    lblCondition1.BackColor = ReadColorFromString(objValidList.FieldDescription)
                End If

                If objValidList.FieldTableName.ToUpper = "ConditionalFormatSetup2".ToUpper Then
                    ' This field is not the original field, it keeps the calculation as LastName, FirstName
                    ' The DataType is the font and the value is the foreColor the description is the BackColor
                    txtCondition2.Text = objValidList.FieldName
                    lblCondition2.Font = ReadFontFromString(objValidList.FieldDataFormat)
                    lblCondition2.ForeColor = ReadColorFromString(objValidList.FieldValidValue)
                    lblCondition2.BackColor = ReadColorFromString(objValidList.FieldDescription)
                End If

                If objValidList.FieldTableName.ToUpper = "ConditionalFormatSetup3".ToUpper Then
                    ' This field is not the original field, it keeps the calculation as LastName, FirstName
                    ' The DataType is the font and the value is the foreColor the description is the BackColor
                    txtCondition3.Text = objValidList.FieldName
                    lblCondition3.Font = ReadFontFromString(objValidList.FieldDataFormat)
                    lblCondition3.ForeColor = ReadColorFromString(objValidList.FieldValidValue)
                    lblCondition3.BackColor = ReadColorFromString(objValidList.FieldDescription)
                End If

                If objValidList.FieldTableName.ToUpper = "ConditionalFormatSetup4".ToUpper Then
                    ' This field is not the original field, it keeps the calculation as LastName, FirstName
                    ' The DataType is the font and the value is the foreColor the description is the BackColor
                    txtCondition4.Text = objValidList.FieldName
                    lblCondition4.Font = ReadFontFromString(objValidList.FieldDataFormat)
                    lblCondition4.ForeColor = ReadColorFromString(objValidList.FieldValidValue)
                    lblCondition4.BackColor = ReadColorFromString(objValidList.FieldDescription)
                End If

                If objValidList.FieldTableName.ToUpper = "ConditionalFormatSetup5".ToUpper Then
                    ' This field is not the original field, it keeps the calculation as LastName, FirstName
                    ' The DataType is the font and the value is the foreColor the description is the BackColor
                    txtCondition5.Text = objValidList.FieldName
                    lblCondition5.Font = ReadFontFromString(objValidList.FieldDataFormat)
                    lblCondition5.ForeColor = ReadColorFromString(objValidList.FieldValidValue)
                    lblCondition5.BackColor = ReadColorFromString(objValidList.FieldDescription)
                End If

                If objValidList.FieldTableName.ToUpper = "ConditionalFormatSetup6".ToUpper Then
                    ' This field is not the original field, it keeps the calculation as LastName, FirstName
                    ' The DataType is the font and the value is the foreColor the description is the BackColor
                    txtCondition6.Text = objValidList.FieldName
                    lblCondition6.Font = ReadFontFromString(objValidList.FieldDataFormat)
                    lblCondition6.ForeColor = ReadColorFromString(objValidList.FieldValidValue)
                    lblCondition6.BackColor = ReadColorFromString(objValidList.FieldDescription)
                End If

                ' This runs for every row, so after any non-empty file the step 4 auto-pilot
                ' points at the file just opened, in either mode.
                g_Step4AutoPilot.Enabled = True
                g_Step4AutoPilot.AutoPilotName = "Step4"
                g_Step4AutoPilot.AutoPilotPath = strGivenFilePath
            Next
            ' Uses the same trim as OpenSavedSetup3File: slots 0 to intPivot are kept.
            If blnOpenFormattingsOnly = False Then
                ' resize the pivot data caption array
                ReDim Preserve strPivotField(intPivot)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not open the template." & vbCrLf & Err.Description, _
            "System Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            If Not xr Is Nothing Then xr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Saves the current step 4 setup to a file the user names. On success WriteBackXML_Step4 also
    ''' points g_Step4AutoPilot at that file.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' This sub used to save the current template to indicated name as xml file

        Dim strTemp As String

        With SaveFileDialog1
            .FileName = ""
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Save the Conditional Format Template As"
            .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
        End With

        Try
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
                strTemp = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
                If WriteBackXML_Step4(strTemp) Then
                    MessageBox.Show("Template file was saved successfully.", _
                    "Save Template", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' WriteBackXML_Step4 has already shown its own message when it returns False.
                    Exit Sub
                End If

            Else
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the output from a fresh read of the step 3 file, not from the file being written. It
    ''' copies the FieldsValidValueList rows, appends six ConditionalFormatSetup rows, and writes
    ''' the whole DataSet to strGivenFilePath. The step 3 file itself is not changed. It returns
    ''' False with a message if the step 3 file is missing or unreadable, or if building or writing
    ''' the output fails.
    ''' </summary>
    Private Function WriteBackXML_Step4(ByVal strGivenFilePath As String) As Boolean
        ' This function will write the current setup for step4 to the indicated file
        ' updated version will create the duplcaited row in step3 file.
        ' This procedure will read the original xml file into the image of dataset
        ' then update the dataRow then write back to the original file.

        Dim dstTempHolder_OLD As DataSet = New DataSet
        Dim dtbValidValue As DataTable = New DataTable

        Dim r As DataRow

        Try
            ' Nothing is written when the step 3 file is absent.
            If IO.File.Exists(g_strStep3Path) = False Then
                ' Bad programming – there is supposed to be a copy of this file
                MessageBox.Show("The critical component is missing: " & vbCrLf & g_strStep3Path & _
                    vbCrLf & "please contact customer service for trouble shooting.", "System Error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Else
                ' Read the last setup from XML to database
                ' Reset variables
                dstTempHolder_OLD = New DataSet
                dtbValidValue = New DataTable

                Dim xr As XmlTextReader = Nothing
                Try
                    xr = New XmlTextReader(g_strStep3Path)
                    xr.XmlResolver = Nothing
                    ' Loads the XML file
                    dstTempHolder_OLD.Clear()
                    dstTempHolder_OLD.ReadXml(xr)
                    ' Get a reference (pointer) to the table you want to write back
                    dtbValidValue = dstTempHolder_OLD.Tables("FieldsValidValueList")
                    xr.Close()
                Catch ex As Exception
                    If Not xr Is Nothing Then xr.Close()
                    MessageBox.Show("XML file handler failed." & vbCrLf & Err.Description, _
                        "System error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                ' add the 6 condition rows to the dataset
                Try

                    ' Each slot's row stores the condition text in FieldName and the label font as
                    ' text in FieldDataFormat. FieldValidValue holds the fore color and
                    ' FieldDescription the back color. FieldCategory is empty and FieldFlag
                    ' records whether that slot's option was checked. OpenSavedCondition reads
                    ' these columns back the same way.
                    r = dtbValidValue.NewRow()
                    r.Item("FieldTableName") = "ConditionalFormatSetup1"
                    r.Item("FieldName") = txtCondition1.Text
                    r.Item("FieldDataFormat") = SaveFontAsString(lblCondition1.Font)
                    r.Item("FieldValidValue") = SaveColorAsString(lblCondition1.ForeColor)
                    r.Item("FieldCategory") = ""
                    r.Item("FieldDescription") = SaveColorAsString(lblCondition1.BackColor)
                    r.Item("FieldFlag") = optCondition1.Checked
                    dtbValidValue.Rows.Add(r)

                    r = dtbValidValue.NewRow()
                    r.Item("FieldTableName") = "ConditionalFormatSetup2"
                    r.Item("FieldName") = txtCondition2.Text
                    r.Item("FieldDataFormat") = SaveFontAsString(lblCondition2.Font)
                    r.Item("FieldValidValue") = SaveColorAsString(lblCondition2.ForeColor)
                    r.Item("FieldCategory") = ""
                    r.Item("FieldDescription") = SaveColorAsString(lblCondition2.BackColor)
                    r.Item("FieldFlag") = optCondition2.Checked
                    dtbValidValue.Rows.Add(r)

                    r = dtbValidValue.NewRow()
                    r.Item("FieldTableName") = "ConditionalFormatSetup3"
                    r.Item("FieldName") = txtCondition3.Text
                    r.Item("FieldDataFormat") = SaveFontAsString(lblCondition3.Font)
                    r.Item("FieldValidValue") = SaveColorAsString(lblCondition3.ForeColor)
                    r.Item("FieldCategory") = ""
                    r.Item("FieldDescription") = SaveColorAsString(lblCondition3.BackColor)
                    r.Item("FieldFlag") = optCondition3.Checked
                    dtbValidValue.Rows.Add(r)

                    r = dtbValidValue.NewRow()
                    r.Item("FieldTableName") = "ConditionalFormatSetup4"
                    r.Item("FieldName") = txtCondition4.Text
                    r.Item("FieldDataFormat") = SaveFontAsString(lblCondition4.Font)
                    r.Item("FieldValidValue") = SaveColorAsString(lblCondition4.ForeColor)
                    r.Item("FieldCategory") = ""
                    r.Item("FieldDescription") = SaveColorAsString(lblCondition4.BackColor)
                    r.Item("FieldFlag") = optCondition4.Checked
                    dtbValidValue.Rows.Add(r)

                    r = dtbValidValue.NewRow()
                    r.Item("FieldTableName") = "ConditionalFormatSetup5"
                    r.Item("FieldName") = txtCondition5.Text
                    r.Item("FieldDataFormat") = SaveFontAsString(lblCondition5.Font)
                    r.Item("FieldValidValue") = SaveColorAsString(lblCondition5.ForeColor)
                    r.Item("FieldCategory") = ""
                    r.Item("FieldDescription") = SaveColorAsString(lblCondition5.BackColor)
                    r.Item("FieldFlag") = optCondition5.Checked
                    dtbValidValue.Rows.Add(r)

                    r = dtbValidValue.NewRow()
                    r.Item("FieldTableName") = "ConditionalFormatSetup6"
                    r.Item("FieldName") = txtCondition6.Text
                    r.Item("FieldDataFormat") = SaveFontAsString(lblCondition6.Font)
                    r.Item("FieldValidValue") = SaveColorAsString(lblCondition6.ForeColor)
                    r.Item("FieldCategory") = ""
                    r.Item("FieldDescription") = SaveColorAsString(lblCondition6.BackColor)
                    r.Item("FieldFlag") = optCondition6.Checked
                    dtbValidValue.Rows.Add(r)

                    ' Write dataset as XML file
                    dstTempHolder_OLD.WriteXml(strGivenFilePath)

                    ' Clear changes in table and dataset objects
                    dtbValidValue.AcceptChanges()
                    dstTempHolder_OLD.AcceptChanges()

                    ' The step 4 auto-pilot now points at the file just written, whether the call
                    ' came from Next or from Save.
                    g_Step4AutoPilot.Enabled = True
                    g_Step4AutoPilot.AutoPilotName = "Step4"
                    g_Step4AutoPilot.AutoPilotPath = strGivenFilePath

                Catch ex As Exception
                    MessageBox.Show(Err.Description, "System error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try

                ' release memory
                dstTempHolder_OLD.Dispose()

                ' The DataSet is disposed only on this successful path.
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' An index from 1 to 6 clears that slot's text and copies lblStandard's font and colors to its
    ''' label. 0 does this for all six slots, and any other value changes nothing. The fntCondition
    ''' and color fields are left as they were.
    ''' </summary>
    Private Sub ResetDefaultFont(ByVal intGivenIndex As Integer)
        Select Case intGivenIndex
            Case 1
                txtCondition1.Text = ""
                lblCondition1.Font = lblStandard.Font
                lblCondition1.ForeColor = lblStandard.ForeColor
                lblCondition1.BackColor = lblStandard.BackColor
            Case 2
                txtCondition2.Text = ""
                lblCondition2.Font = lblStandard.Font
                lblCondition2.ForeColor = lblStandard.ForeColor
                lblCondition2.BackColor = lblStandard.BackColor
            Case 3
                txtCondition3.Text = ""
                lblCondition3.Font = lblStandard.Font
                lblCondition3.ForeColor = lblStandard.ForeColor
                lblCondition3.BackColor = lblStandard.BackColor
            Case 4
                txtCondition4.Text = ""
                lblCondition4.Font = lblStandard.Font
                lblCondition4.ForeColor = lblStandard.ForeColor
                lblCondition4.BackColor = lblStandard.BackColor
            Case 5
                txtCondition5.Text = ""
                lblCondition5.Font = lblStandard.Font
                lblCondition5.ForeColor = lblStandard.ForeColor
                lblCondition5.BackColor = lblStandard.BackColor
            Case 6
                txtCondition6.Text = ""
                lblCondition6.Font = lblStandard.Font
                lblCondition6.ForeColor = lblStandard.ForeColor
                lblCondition6.BackColor = lblStandard.BackColor
            Case 0
                txtCondition1.Text = ""
                lblCondition1.Font = lblStandard.Font
                lblCondition1.ForeColor = lblStandard.ForeColor
                lblCondition1.BackColor = lblStandard.BackColor
                txtCondition2.Text = ""
                lblCondition2.Font = lblStandard.Font
                lblCondition2.ForeColor = lblStandard.ForeColor
                lblCondition2.BackColor = lblStandard.BackColor
                txtCondition3.Text = ""
                lblCondition3.Font = lblStandard.Font
                lblCondition3.ForeColor = lblStandard.ForeColor
                lblCondition3.BackColor = lblStandard.BackColor
                txtCondition4.Text = ""
                lblCondition4.Font = lblStandard.Font
                lblCondition4.ForeColor = lblStandard.ForeColor
                lblCondition4.BackColor = lblStandard.BackColor
                txtCondition5.Text = ""
                lblCondition5.Font = lblStandard.Font
                lblCondition5.ForeColor = lblStandard.ForeColor
                lblCondition5.BackColor = lblStandard.BackColor
                txtCondition6.Text = ""
                lblCondition6.Font = lblStandard.Font
                lblCondition6.ForeColor = lblStandard.ForeColor
                lblCondition6.BackColor = lblStandard.BackColor
        End Select
    End Sub

    ''' <summary>
    ''' Clicking a label selects its slot, so the font and color buttons act on it.
    ''' </summary>
    Private Sub lblCondition1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCondition1.Click
        If optCondition1.Checked Then
            Exit Sub
        Else
            optCondition1.Checked = True
        End If
    End Sub

    Private Sub lblCondition2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCondition2.Click
        If optCondition2.Checked Then
            Exit Sub
        Else
            optCondition2.Checked = True
        End If
    End Sub

    Private Sub lblCondition3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCondition3.Click
        If optCondition3.Checked Then
            Exit Sub
        Else
            optCondition3.Checked = True
        End If
    End Sub

    Private Sub lblCondition4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCondition4.Click
        If optCondition4.Checked Then
            Exit Sub
        Else
            optCondition4.Checked = True
        End If
    End Sub

    Private Sub lblCondition5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCondition5.Click
        If optCondition5.Checked Then
            Exit Sub
        Else
            optCondition5.Checked = True
        End If
    End Sub

    Private Sub lblCondition6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCondition6.Click
        If optCondition6.Checked Then
            Exit Sub
        Else
            optCondition6.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a label resets its slot to the standard look and also clears its condition
    ''' text.
    ''' </summary>
    Private Sub lblCondition1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCondition1.DoubleClick
        ResetDefaultFont(1)
    End Sub

    Private Sub lblCondition2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCondition2.DoubleClick
        ResetDefaultFont(2)
    End Sub

    Private Sub lblCondition3_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCondition3.DoubleClick
        ResetDefaultFont(3)
    End Sub

    Private Sub lblCondition4_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCondition4.DoubleClick
        ResetDefaultFont(4)
    End Sub

    Private Sub lblCondition5_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCondition5.DoubleClick
        ResetDefaultFont(5)
    End Sub

    Private Sub lblCondition6_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCondition6.DoubleClick
        ResetDefaultFont(6)
    End Sub

    ''' <summary>
    ''' Builds the condition columns in a new temporary table. The order matters: it opens the
    ''' connection and picks a unique table name. Then it converts date fields in the original table
    ''' to text, makes the sorted copy, adds one '0'/'1' flag column per slot, and finally adds the
    ''' combined column. Every failure closes the connection, hides the progress bar and returns
    ''' False. On success ConditionField names the combined column.
    ''' </summary>
    Private Function CheckAndSaveCondition() As Boolean
        StatusBarPanel1.Style = StatusBarPanelStyle.Text
        StatusBarPanel1.Text = "Progress"
        StatusBarPanel2.Text = ""
        ' OwnerDraw on panel 2 makes StatusBar1 raise DrawItem, which lays the progress bar over
        ' that panel. The style is set back to Text on every exit.
        StatusBarPanel2.Style = StatusBarPanelStyle.OwnerDraw
        StatusBar1.Refresh()
        '1:Check the date format, by default, it supossed to be the yyyy/mm/dd hh:mm:ss
        '2:Update the data format of Date/Time field to Metric system.
        ProgressBar1.Minimum = 0
        ' Each stage sets Value directly and then calls PerformStep, which adds Step. For example,
        ' Value 1 shows 2 and Value 6 shows 7.
        ProgressBar1.Maximum = 15
        ProgressBar1.Step = 1
        ProgressBar1.Visible = True
        ProgressBar1.Value = 1
        ProgressBar1.PerformStep()

        ' The path is assigned before ConnectionString is read.
        g_objDbConnString.ConnectionFilePath = g_strCurrentWorkingDBPath
        Dim strConnection As String = g_objDbConnString.ConnectionString

        'step1: create new connection of this working file
        cnnCurrentDb = New System.Data.OleDb.OleDbConnection(strConnection)
        cnnCurrentDb.Open()

        ' The name is "tblPreSort" followed by the characters from position 12 onward of the
        ' current file time. It is retried while TableExists reports a table of that name. The
        ' result is stored globally so that Next can drop the table on failure.
        g_strDbTableNameNewTemp = "tblPreSort" & Mid(Now.ToFileTime, 12)
        While TableExists(g_strCurrentWorkingDBPath, g_strDbTableNameNewTemp)
            g_strDbTableNameNewTemp = "tblPreSort" & Mid(Now.ToFileTime, 12)
        End While

        ProgressBar1.Value = 2
        ProgressBar1.PerformStep()
        ' This step and CreateSortedTempTable run their queries through RunQueryWithoutWarning on
        ' the working database path. cnnCurrentDb stays open for the column changes that follow.
        If Not FixDateFormatToMetricSystem() Then
            StatusBarPanel2.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
            cnnCurrentDb.Close()
            Return False
        End If

        ' Copy sort and filtered table to intermediate table
        ' which we will modify throughout the process of making a pivot table
        If Not CreateSortedTempTable(g_strDbTableNameNewTemp) Then
            StatusBarPanel2.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
            cnnCurrentDb.Close()
            Return False
        End If

        ' Conditional formatting into field
        ProgressBar1.Value = 5
        ProgressBar1.PerformStep()
        ' Blocks the UI thread for five seconds before the flag columns are added, so the form
        ' does not repaint during the pause.
        System.Threading.Thread.Sleep(5000)

        ProgressBar1.Value = 6
        ProgressBar1.PerformStep()
        ' Slot N's flag column name goes into g_strInstantFieldName(N). All six must exist before
        ' the combined column, which refers to each of them.
        g_strInstantFieldName(1) = CreateASafeTempFieldName()
        If Not AddOneTempConditionField(g_strInstantFieldName(1), txtCondition1.Text, _
        g_strDbTableNameNewTemp) Then
            StatusBarPanel2.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
            cnnCurrentDb.Close()
            Return False
        End If

        ProgressBar1.Value = 7
        ProgressBar1.PerformStep()
        g_strInstantFieldName(2) = CreateASafeTempFieldName()
        If Not AddOneTempConditionField(g_strInstantFieldName(2), txtCondition2.Text, _
        g_strDbTableNameNewTemp) Then
            StatusBarPanel2.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
            cnnCurrentDb.Close()
            Return False
        End If

        ProgressBar1.Value = 8
        ProgressBar1.PerformStep()
        g_strInstantFieldName(3) = CreateASafeTempFieldName()
        If Not AddOneTempConditionField(g_strInstantFieldName(3), txtCondition3.Text, _
        g_strDbTableNameNewTemp) Then
            StatusBarPanel2.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
            cnnCurrentDb.Close()
            Return False
        End If

        ProgressBar1.Value = 9
        ProgressBar1.PerformStep()
        g_strInstantFieldName(4) = CreateASafeTempFieldName()
        If Not AddOneTempConditionField(g_strInstantFieldName(4), txtCondition4.Text, _
        g_strDbTableNameNewTemp) Then
            StatusBarPanel2.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
            cnnCurrentDb.Close()
            Return False
        End If

        ProgressBar1.Value = 10
        ProgressBar1.PerformStep()
        g_strInstantFieldName(5) = CreateASafeTempFieldName()
        If Not AddOneTempConditionField(g_strInstantFieldName(5), txtCondition5.Text, _
        g_strDbTableNameNewTemp) Then
            StatusBarPanel2.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
            cnnCurrentDb.Close()
            Return False
        End If

        ProgressBar1.Value = 11
        ProgressBar1.PerformStep()
        g_strInstantFieldName(6) = CreateASafeTempFieldName()
        If Not AddOneTempConditionField(g_strInstantFieldName(6), txtCondition6.Text, _
        g_strDbTableNameNewTemp) Then
            StatusBarPanel2.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
            cnnCurrentDb.Close()
            Return False
        End If

        ProgressBar1.Value = 12
        ProgressBar1.PerformStep()
        Dim comMyCommand As New System.Data.OleDb.OleDbCommand

        g_strInstantFieldName(0) = CreateASafeTempFieldName()
        ' The bar shows 11 during the combined-column step.
        ProgressBar1.Value = 10
        ProgressBar1.PerformStep()
        Dim strSQL As String

        Try
            ' TEXT(8) holds the six one-character flags joined together.
            strSQL = "ALTER TABLE [" & g_strDbTableNameNewTemp & _
            "] ADD COLUMN [" & g_strInstantFieldName(0) & _
            "] TEXT(8)"
            comMyCommand.Connection = cnnCurrentDb

            comMyCommand.CommandText = strSQL
            comMyCommand.ExecuteNonQuery()

            ' The & operator joins the six flags in slot order, one character per slot. For
            ' example, a row matching only conditions 2 and 6 gets "010001", and a row matching
            ' none gets "000000". A slot with an empty condition always contributes '0'.
            strSQL = "UPDATE [" & g_strDbTableNameNewTemp & "]" & _
            " SET [" & g_strDbTableNameNewTemp & "].[" & g_strInstantFieldName(0) & "]" & _
            " = [" & g_strDbTableNameNewTemp & "].[" & g_strInstantFieldName(1) & "]" & _
            " & [" & g_strDbTableNameNewTemp & "].[" & g_strInstantFieldName(2) & "]" & _
            " & [" & g_strDbTableNameNewTemp & "].[" & g_strInstantFieldName(3) & "]" & _
            " & [" & g_strDbTableNameNewTemp & "].[" & g_strInstantFieldName(4) & "]" & _
            " & [" & g_strDbTableNameNewTemp & "].[" & g_strInstantFieldName(5) & "]" & _
            " & [" & g_strDbTableNameNewTemp & "].[" & g_strInstantFieldName(6) & "]"
            comMyCommand.CommandText = strSQL
            comMyCommand.ExecuteNonQuery()

            ' The caller reads this through ConditionField after the form closes.
            ConditionField = g_strInstantFieldName(0)

            Return True
        Catch ex As Exception
            StatusBarPanel2.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
            MessageBox.Show(Err.Description, _
            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            StatusBarPanel2.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
            ' The connection is closed on both the success and the failure path of this last step.
            cnnCurrentDb.Close()
        End Try
    End Function

    ''' <summary>
    ''' Adds one TEXT(5) flag column, fills it with '0', then sets '1' on rows where
    ''' strGivenCondition holds. The condition is inserted as the WHERE clause exactly as typed, so
    ''' its bracketed names must be columns of the temporary table. CreateSortedTempTable copies
    ''' such fields in for this. cnnCurrentDb must already be open.
    ''' </summary>
    Private Function AddOneTempConditionField(ByVal strGivenTempFieldAName As String, _
    ByVal strGivenCondition As String, ByVal strGivenTableName As String) As Boolean
        Dim comMyCommand As New System.Data.OleDb.OleDbCommand
        Dim strSQL As String

        Try
            ' Sets the connection to the Conditional format table
            ' and executes the SQL statement.
            strSQL = "ALTER TABLE [" & strGivenTableName & "] ADD COLUMN [" & strGivenTempFieldAName & "] TEXT(5)"

            comMyCommand.Connection = cnnCurrentDb
            comMyCommand.CommandText = strSQL
            comMyCommand.ExecuteNonQuery()

            ' Writing '0' to every row first means rows that fail the condition, or any row when
            ' the condition is empty, still get a flag character.
            strSQL = "UPDATE [" & strGivenTableName & "] SET [" & strGivenTableName & "].[" & strGivenTempFieldAName & "] = '0' "
            comMyCommand.CommandText = strSQL
            comMyCommand.ExecuteNonQuery()

            ' Set the flag to 1 where the condition holds
            If Len(strGivenCondition) > 0 Then
                ' For example, the condition "[Amount] > 100" gives UPDATE [tbl] SET [tbl].[f] =
                ' '1' Where [Amount] > 100.
                strSQL = "UPDATE [" & strGivenTableName & "] SET [" & strGivenTableName & "].[" & _
                    strGivenTempFieldAName & "] = '1' Where " & strGivenCondition
                comMyCommand.CommandText = strSQL
                comMyCommand.ExecuteNonQuery()
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show("Could not add new field for condition setups." & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On failure the new column is dropped and any error from the drop is ignored. When
            ' the drop succeeds, the failed slot leaves no column behind.
            Try
                comMyCommand.CommandText = "ALTER TABLE [" & strGivenTableName & "] DROP COLUMN [" & strGivenTempFieldAName & "]; "
                comMyCommand.ExecuteNonQuery()
            Catch ex2 As Exception
                'do nothing
            End Try
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' DrawItem is raised for owner-drawn panels. When panel 2 is owner-drawn, the progress bar
    ''' that Load added to StatusBar1's controls is resized to cover that panel.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        ' Display a progress bar in one of the panels


        If sbdevent.Panel Is StatusBarPanel2 Then
            Dim r As New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = r
        End If

    End Sub

    ''' <summary>
    ''' Converts every DateTime field listed in lstColumnHeadings (the RowData fields) inside the
    ''' original table, not the temporary copy. First the column type becomes TEXT(255), then each
    ''' value is rewritten with Format and the pattern 'yyyy/mm/dd hh:mm:ss'. It stops with False at
    ''' the first failed query. Fields in lstRowHeadings are not converted.
    ''' </summary>
    Private Function FixDateFormatToMetricSystem() As Boolean
        ' This procedure is used to fixed all date / time format data into ISO 8601 format 
        ' or universal Format yyyy/mm/dd hh:mm:ss
        ' Will change the field from Date/Time to Text (255) first
        ' then will update the field format by the expected format.
        Dim ColIndex As Integer
        Dim strCurrentField As String
        Dim strCurrentFieldType As String
        Dim strSQL As String

        Try
            For ColIndex = 0 To lstColumnHeadings.Items.Count - 1
                strCurrentField = lstColumnHeadings.Items.Item(ColIndex).ToString
                ' FieldDataFormat is read late-bound from the list item. The type is matched as
                ' the text "System.DateTime", ignoring case.
                strCurrentFieldType = lstColumnHeadings.Items.Item(ColIndex).FieldDataFormat.ToString

                If strCurrentFieldType.ToUpper = "System.DateTime".ToUpper Then
                    ' this step is tested in SQL server 7.0
                    ' if we change the Fomart by expression directly,
                    ' sqlserver 7.0 will have problem to export the selection to Excel.
                    ' At this point, if we change the field Type to be Text(255),
                    ' everthing looks fine.
                    ' So, convert Date/Time type to text first, then update values by expression.
                    ' based on this requirement, some characters are not allowed at the begining 
                    ' or the ending of field name
                    ' Like '-'. Thinking about your going to create a field named with
                    ' primary_1-3 this program will give you the field name as
                    '[primary_1-3]. if you modify them here, there are many places
                    ' has to be covered. This should be tested.
                    strSQL = "ALTER TABLE [" & g_strDbTableNameOriginal & _
                    "] ALTER COLUMN [" & strCurrentField & "] TEXT(255)"
                    ' The type change runs before the Format update on the same field, and both go
                    ' through the working database path.
                    If Not RunQueryWithoutWarning(strSQL, g_strCurrentWorkingDBPath) Then
                        MessageBox.Show("Could not convert Date/Time field to Metric System.", _
                        "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If

                    strSQL = "UPDATE [" & g_strDbTableNameOriginal & "] " & _
                    "SET [" & strCurrentField & "]= Format([" & strCurrentField & "], 'yyyy/mm/dd hh:mm:ss')"
                    If Not RunQueryWithoutWarning(strSQL, g_strCurrentWorkingDBPath) Then
                        MessageBox.Show("Could not convert Date/Time field to Metric System.", _
                        "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
                End If
            Next
            ' Reaching here means every DateTime heading was converted, or none was listed.
            Return True
        Catch ex As Exception
            MessageBox.Show("Could not convert Date/Time field to Metric System." & vbCrLf & Err.Description, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a SELECT ... INTO that copies the heading fields, the pivot fields and any fields
    ''' named in conditions from the original table into a new sorted table. The target is the
    ''' global g_strDbTableNameNewTemp, which CheckAndSaveCondition sets to the same name it passes
    ''' in. If the query fails, the target table is dropped.
    ''' </summary>
    Private Function CreateSortedTempTable(ByVal strGivenNewTableName As String) As Boolean
        ' This Procedure will copy sort and filtered table to intermediate table
        ' which we will modify throughout the process of making a pivot table
        Dim intIndex As Integer
        Dim strCurrentField As String
        Dim strFromCaluse As String
        Dim strOrderbyClause As String
        Dim strCurrentExpression As String
        Dim strSQL As String

        Try
            strFromCaluse = ""
            strOrderbyClause = ""
            strCurrentExpression = ""

            ' Build From statement from column, row, etc.
            ' Step 1:Build item for group clause based on column head field array
            For intIndex = 0 To lstColumnHeadings.Items.Count - 1
                strCurrentField = "[" & lstColumnHeadings.Items.Item(intIndex).ToString & "]"
                If Len(strCurrentExpression) = 0 Then
                    strCurrentExpression = strCurrentField
                Else
                    strCurrentExpression = strCurrentExpression & "," & strCurrentField
                End If
            Next
            ' Step 2:Build item for group clause based on Row head field array     
            For intIndex = 0 To lstRowHeadings.Items.Count - 1
                strCurrentField = "[" & lstRowHeadings.Items.Item(intIndex).ToString & "]"
                If Len(strCurrentExpression) = 0 Then
                    strCurrentExpression = strCurrentField
                Else
                    strCurrentExpression = strCurrentExpression & "," & strCurrentField
                End If
            Next
            ' Step 3:Build item for group clause based on pivot data                         
            strCurrentExpression = strCurrentExpression & ", " & strPivotField(0)
            strOrderbyClause = strCurrentExpression
            ' The ORDER BY starts as a copy of the list so far. When UsingFirstReturn is False, "
            ' DESC" is appended once and binds only to the last term, the main pivot. For example,
            ' "[A],[B], [P] DESC" sorts A and B ascending and P descending.
            If UsingFirstReturn Then

            Else
                strOrderbyClause = strOrderbyClause & " DESC"
            End If

            ' Other pivot fields are added to both lists, and empty slots are skipped. When
            ' UsingFirstReturn is False, each one gets its own DESC in the ORDER BY, as in "...,
            ' [P] DESC, [Q] DESC".
            For intIndex = 1 To strPivotField.Length - 1
                If Len(strPivotField(intIndex)) = 0 Then
                    ' do nothing
                Else
                    strCurrentExpression = strCurrentExpression & ", " & strPivotField(intIndex)
                    If UsingFirstReturn Then
                        strOrderbyClause = strOrderbyClause & ", " & strPivotField(intIndex)
                    Else
                        strOrderbyClause = strOrderbyClause & ", " & strPivotField(intIndex) & " DESC"
                    End If
                End If
            Next

            ' Step 4: Add Last condition file for intermidate table
            If Len(txtCondition1.Text) > 0 Then
                strCurrentField = txtCondition1.Text
                For intIndex = 0 To lstAllFields.Items.Count - 1
                    ' strFromCaluse holds one bracketed field name here, not a FROM clause.
                    strFromCaluse = "[" & lstAllFields.Items.Item(intIndex).ToString & "]"
                    If InStr(strCurrentField.ToUpper, strFromCaluse.ToUpper) _
                    AndAlso (InStr(strCurrentExpression.ToUpper, strFromCaluse.ToUpper) = 0) Then
                        strCurrentExpression = strCurrentExpression & ", " & strFromCaluse
                    End If
                Next
            End If
            If Len(txtCondition2.Text) > 0 Then
                strCurrentField = txtCondition2.Text
                For intIndex = 0 To lstAllFields.Items.Count - 1
                    strFromCaluse = "[" & lstAllFields.Items.Item(intIndex).ToString & "]"
                    If InStr(strCurrentField.ToUpper, strFromCaluse.ToUpper) _
                    AndAlso (InStr(strCurrentExpression.ToUpper, strFromCaluse.ToUpper) = 0) Then
                        strCurrentExpression = strCurrentExpression & ", " & strFromCaluse
                    End If
                Next
            End If
            If Len(txtCondition3.Text) > 0 Then
                strCurrentField = txtCondition3.Text
                For intIndex = 0 To lstAllFields.Items.Count - 1
                    strFromCaluse = "[" & lstAllFields.Items.Item(intIndex).ToString & "]"
                    If InStr(strCurrentField.ToUpper, strFromCaluse.ToUpper) _
                    AndAlso (InStr(strCurrentExpression.ToUpper, strFromCaluse.ToUpper) = 0) Then
                        strCurrentExpression = strCurrentExpression & ", " & strFromCaluse
                    End If
                Next
            End If
            If Len(txtCondition4.Text) > 0 Then
                strCurrentField = txtCondition4.Text
                For intIndex = 0 To lstAllFields.Items.Count - 1
                    strFromCaluse = "[" & lstAllFields.Items.Item(intIndex).ToString & "]"
                    If InStr(strCurrentField.ToUpper, strFromCaluse.ToUpper) _
                    AndAlso (InStr(strCurrentExpression.ToUpper, strFromCaluse.ToUpper) = 0) Then
                        strCurrentExpression = strCurrentExpression & ", " & strFromCaluse
                    End If
                Next
            End If
            If Len(txtCondition5.Text) > 0 Then
                strCurrentField = txtCondition5.Text
                For intIndex = 0 To lstAllFields.Items.Count - 1
                    strFromCaluse = "[" & lstAllFields.Items.Item(intIndex).ToString & "]"
                    If InStr(strCurrentField.ToUpper, strFromCaluse.ToUpper) _
                    AndAlso (InStr(strCurrentExpression.ToUpper, strFromCaluse.ToUpper) = 0) Then
                        strCurrentExpression = strCurrentExpression & ", " & strFromCaluse
                    End If
                Next
            End If
            If Len(txtCondition6.Text) > 0 Then
                strCurrentField = txtCondition6.Text
                For intIndex = 0 To lstAllFields.Items.Count - 1
                    strFromCaluse = "[" & lstAllFields.Items.Item(intIndex).ToString & "]"
                    If InStr(strCurrentField.ToUpper, strFromCaluse.ToUpper) _
                    AndAlso (InStr(strCurrentExpression.ToUpper, strFromCaluse.ToUpper) = 0) Then
                        strCurrentExpression = strCurrentExpression & ", " & strFromCaluse
                    End If
                Next
            End If
            'Create the new table into the updating databased based on current database

            ' SELECT Table.Field1, etc, INTO New_Table FROM Table ORDER BY Table.Field1, etc DESC
            ' The reason I used the SELECTION to create new table is becasue
            ' Append query will not sort the selection. which we could not if we use SELECTION method to create new table
            strSQL = "SELECT " & strCurrentExpression & " INTO [" & g_strDbTableNameNewTemp & _
            "] " & " FROM [" & g_strDbTableNameOriginal & "] " & " ORDER BY " & strOrderbyClause

            ' The statement has the form SELECT list INTO [temp] FROM [original] ORDER BY
            ' ordering.
            If Not RunQueryWithoutWarning(strSQL, g_strCurrentWorkingDBPath) Then
                Call DropTheTable(g_strDbTableNameNewTemp, g_strCurrentWorkingDBPath)
                Return False
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show("Could not create pre-sorted table for further processing." & vbCrLf & Err.Description, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
