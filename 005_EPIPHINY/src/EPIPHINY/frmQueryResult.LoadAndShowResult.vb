' Loads the result of a stored SQL query into this form's grid and manages the side panel, where
' the user picks which fields to show and up to five sort keys. On load, the dataset's connection
' details are prepared and the SQL parts are passed through the connection-type handlers.
' ShowCurrentQueryResult then opens an OLE DB connection, fills the field checklist and sort combo
' boxes from MyLocalDataTable, runs the query into dstShowResult and binds the table's default
' view to the grid. SaveTheChangesBackToTable uses the adapter and command builder created there
' to write edits back. SortByFileds reorders that same default view. When the form closes, it
' removes its own entry, matched by Tag, from the shared list of open result forms.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.Windows.Forms.Control
Imports System.Drawing
Imports System.Data.OleDb
Imports EltaTix
Namespace EPIPHINY
Partial Public Class frmQueryResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records whether the side panel column is currently expanded; ShowPanel reads it to skip
    ''' redundant changes and updates it after each change.
    ''' </summary>
    Public Property ShowSidePanel() As Boolean
        Get
            Return m_blnShowPanel
        End Get
        Set(ByVal value As Boolean)
            m_blnShowPanel = value
        End Set
    End Property

    Public Property QueryCurrent() As clsQuerySqlStatement
        Get
            QueryCurrent = m_CurrentQuery
        End Get
        Set(ByVal value As clsQuerySqlStatement)
            m_CurrentQuery = value
        End Set
    End Property

    ''' <summary>
    ''' Never returns Nothing: an unset filter reads as an empty string, so callers can concatenate
    ''' or test its length without a null check.
    ''' </summary>
    Public Property OverAllRowFilters() As String
        Get
            If m_strFilterAll Is Nothing Then
                Return ""
            Else
                Return m_strFilterAll
            End If
        End Get
        Set(ByVal Value As String)
            m_strFilterAll = Value
        End Set
    End Property

    ''' <summary>
    ''' Like the location path below, an unset value reads as an empty string rather than Nothing.
    ''' </summary>
    Public Property SelectedParameterGroupPathCurrent() As String
        Get
            If m_TragetParameterGroupPath Is Nothing Then
                Return ""
            Else
                Return m_TragetParameterGroupPath
            End If
        End Get
        Set(ByVal Value As String)
            m_TragetParameterGroupPath = Value
        End Set
    End Property
    Public Property SelectedLocationGroupPathCurrent() As String
        Get
            If m_TragetLocationGroupPath Is Nothing Then
                Return ""
            Else
                Return m_TragetLocationGroupPath
            End If
        End Get
        Set(ByVal Value As String)
            m_TragetLocationGroupPath = Value
        End Set
    End Property
    Public Property SelectedSampleDateStart() As Date
        Get
            Return m_datStart
        End Get
        Set(ByVal Value As Date)
            m_datStart = Value
        End Set
    End Property
    Public Property SelectedSampleDateEnd() As Date
        Get
            Return m_datEnd
        End Get
        Set(ByVal Value As Date)
            m_datEnd = Value
        End Set
    End Property
    Public Property SelectedDataset() As clsEpiphinyDataset
        Get
            Return m_objCurrentEpiDB
        End Get
        Set(ByVal Value As clsEpiphinyDataset)
            m_objCurrentEpiDB = Value
        End Set
    End Property



    ''' <summary>
    ''' Prepares the connection and SQL, restores the side panel state, shows the query result and
    ''' enables menu items for the query type, in that order. Any exception shows a message box and
    ''' closes the form.
    ''' </summary>
    Private Sub frmQueryResult_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The flag stays False for the whole setup and becomes True only after the result has
            ' been shown.
            blnStartReact = False
            ' The progress bar is placed inside the status bar and hidden until needed.
            StatusBar1.Controls.Add(ProgressBar1)
            stpMessage.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
            cmnuSampleDate.Tag = ""

            'Set input parameter
            If SelectedDataset.ConnectionTypeIndex = -1 Then
                ' An index of -1 means the dataset has no connection type yet, so it is filled in
                ' from the project before ConnectionString and ConnectionTypeIndex are read below.
                InitializeEpiDatasetByEpiProject(SelectedDataset, MyProject)
            End If
            SelectedDataset.EpiDatasetName = Me.Text
            ' ShowCurrentQueryResult builds its connection from this value, so it must be set
            ' before that call.
            strConnection_localPublic = SelectedDataset.ConnectionString
            InsertMessage(SelectedDataset.EpiDatasetPath, False)
            ' Each of the three SQL parts is given to the date-time handler and then to the
            ' table/field name handler, along with the dataset's connection type index.
            g_objConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, QueryCurrent.SQL_From)
            g_objConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, QueryCurrent.SQL_Where)
            g_objConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, QueryCurrent.SQL_Statement)
            g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, QueryCurrent.SQL_From)
            g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, QueryCurrent.SQL_Where)
            g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, QueryCurrent.SQL_Statement)

            Me.WindowState = FormWindowState.Normal
            ' Restores the normal window state first, so the fixed 824 x 655 size takes effect.
            Me.Size = New Size(824, 655)
            Dim blnPreShowSidePanelStatus As Boolean = ShowSidePanel
            ' ShowSidePanel is forced to True before the call, so ShowPanel acts only when the
            ' earlier state was hidden. If it was False, ShowPanel saves the current column width
            ' and collapses the column. If it was True, ShowPanel exits and the designed layout
            ' stays.
            ShowSidePanel = True
            ShowPanel(blnPreShowSidePanelStatus)


            'Show the current SQL results
            ShowCurrentQueryResult()


            blnStartReact = True
            blnTabVistiedP = False
            blnTabVistiedL = False
            blnTabVistiedD = False
            ' Starts each load with no overall row filter, since the getter turns this back into
            ' an empty string.
            OverAllRowFilters = ""
            DataGridView1.ReadOnly = True

            'If it is joined 
            If QueryCurrent.SQL_JoinedQuery = True Then
                cmnuRunQAQC.Enabled = False
                cmnuQuickDelete.Enabled = False
                lnkAssignReportDate.Enabled = False
                cmnuRunSampleInterpolator.Enabled = False
                cmnuMakeNewParameter.Enabled = False
                lnkOpenSelectedAsNewWindow.Enabled = False
                lnkOpenFilteredResultAsNewWindow.Enabled = False
                lnkAssignReportDate.Enabled = False

            Else
                'If it is simple query, we need to deal with the extra parameters
                cmnuRunQAQC.Enabled = True
                cmnuQuickDelete.Enabled = True
                lnkAssignReportDate.Enabled = True
                cmnuRunSampleInterpolator.Enabled = True
                cmnuMakeNewParameter.Enabled = True
                lnkOpenSelectedAsNewWindow.Enabled = True
                lnkOpenFilteredResultAsNewWindow.Enabled = True
                lnkAssignReportDate.Enabled = True


            End If

        Catch exp As Exception
            ' Err.Description and Err.Number describe the caught exception, because Visual Basic
            ' sets the Err object when a Catch block runs.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub
    Private Sub cmnuRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuRefresh.Click
        Try
            ' Exceptions that escape ShowCurrentQueryResult, such as a failed connection open, are
            ' shown here in a message.
            ShowCurrentQueryResult()
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmQueryResult_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try

        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Searches the shared list for the first form whose Tag text equals this form's Tag, removes
    ''' it and refreshes the list window. Exit For stops the loop right after RemoveAt, so the
    ''' shifted indexes are never read. A form with a Nothing Tag makes ToString throw, which goes
    ''' to the message box.
    ''' </summary>
    Private Sub frmQueryResult_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Try
            Dim lCount As Integer
            If g_aFrmResult.Count > 0 Then
                For lCount = 0 To g_aFrmResult.Count - 1
                    If g_aFrmResult.Item(lCount).Tag.ToString = Me.Tag.ToString Then
                        g_aFrmResult.RemoveAt(lCount)
                        frmAllResultForms.RefreshResultList()
                        Exit For
                    End If
                Next

            End If


        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Passing True expands the side panel column to the width saved earlier, and passing False
    ''' saves the current width and collapses the column to zero.
    ''' </summary>
    Private Sub ShowPanel(ByVal blnGivenActionAsShow As Boolean)
        Try
            If blnGivenActionAsShow Then
                ' The early exits keep a second hide from overwriting the saved width with 0,
                ' which would leave a later show with a zero-width panel.
                If ShowSidePanel Then Exit Sub
                Me.TableLayoutPanel_Upper_LeftAndRight.ColumnStyles(1).Width = slgPanelWidth
                ShowSidePanel = True
            Else
                If ShowSidePanel = False Then Exit Sub
                slgPanelWidth = Me.TableLayoutPanel_Upper_LeftAndRight.ColumnStyles(1).Width
                Me.TableLayoutPanel_Upper_LeftAndRight.ColumnStyles(1).Width = 0
                ShowSidePanel = False
            End If

        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnOptions_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOptions.MouseDown
        Dim intTempX As Integer
        Dim intTempY As Integer

        Try
            btnOptions.Focus()
            ' Only a left click opens the options menu. It opens at the click point, one pixel
            ' right and down, relative to the button.
            If e.Button = Windows.Forms.MouseButtons.Left Then
                intTempX = e.X
                intTempY = e.Y
                ctxMoreOptions.Show(Me.btnOptions, New Point(intTempX + 1, intTempY + 1))
            End If

        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds every list that depends on the field set, then runs QueryCurrent.SQL_Statement into
    ''' dstShowResult and binds it to the grid.
    ''' </summary>
    Private Sub ShowCurrentQueryResult()
        Dim oleConnection As OleDbConnection = New OleDbConnection(strConnection_localPublic)
        Dim strTableName As String = ""
        Dim strFieldCurrentName As String = ""
        Dim strFieldNameOnField As String = ""

        ' The connection opens outside the Try, so a failure to open reaches the caller rather
        ' than this method's handler. The Finally block closes the connection only after the open
        ' has succeeded.
        oleConnection.Open()
        Try
            Me.SuspendLayout()
            ' The field checklist and all five sort lists are cleared first, so repeated refreshes
            ' do not pile up duplicate entries.
            chklstFields.Items.Clear()
            cboSort1.Items.Clear()
            cboSort2.Items.Clear()
            cboSort3.Items.Clear()
            cboSort4.Items.Clear()
            cboSort5.Items.Clear()

            'Show the data values
            'Pre-fill the order by combo boxes
            Dim ListComboItem As EltaTix.clsValidValueList
            Dim i As Integer
            Dim j As Integer
            ' All five sort combo boxes receive the same field objects in the same order, so an
            ' index in one list means the same field in every other list.
            For i = 0 To MyLocalDataTable.FieldsArrayList.Count - 1
                ListComboItem = MyLocalDataTable.FieldsArrayList.Item(i)
                cboSort1.Items.Add(ListComboItem)
                cboSort2.Items.Add(ListComboItem)
                cboSort3.Items.Add(ListComboItem)
                cboSort4.Items.Add(ListComboItem)
                cboSort5.Items.Add(ListComboItem)
            Next
            'Set the sort related UI
            SetSortFieldComboBox()
            ' The checklist is built only when the template loads. If LoadFieldsSelectorTemplate
            ' returns False, chklstFields stays empty after the clear above.
            If LoadFieldsSelectorTemplate(MyProject.MetaUIFieldsSelectorTemplate, aFieldListReadFromTemplateAsTFDs, False, True) = True Then
                Dim blnIsInTheSameOrder As Boolean = True
                Dim blnFoundMatchField As Boolean = False
                For i = 0 To MyLocalDataTable.FieldsArrayList.Count - 1
                    Dim objTempField As New EltaTix.clsValidValueList

                    objTempField = MyLocalDataTable.FieldsArrayList.Item(i)
                    strTableName = objTempField.FieldTableName
                    strFieldCurrentName = objTempField.FieldValidValue
                    strFieldNameOnField = objTempField.FieldName
                    blnFoundMatchField = False

                    ' An empty template list means every result field is added as a new checked
                    ' entry, in result order.
                    If aFieldListReadFromTemplateAsTFDs.Count = 0 Then
                        'Template is not available, therefore, use all available data fields (need to be converted to TFD format)
                        Dim objNewTDF As New clsTableField
                        objNewTDF.OptionalSepertor = ""
                        objNewTDF.TableName = strTableName
                        objNewTDF.FieldName = strFieldCurrentName
                        objNewTDF.FieldSelected = True
                        chklstFields.Items.Add(objNewTDF)
                        chklstFields.SetItemChecked(chklstFields.Items.Count - 1, True)

                    Else
                        'Template is available, therefore, use the template as the one that is going to check off
                        For j = 0 To aFieldListReadFromTemplateAsTFDs.Count - 1
                            ' A field matches only when its value equals a template FieldName
                            ' (ignoring case) and its own FieldName is the literal text
                            ' FieldNameOfTDATA (also ignoring case). After Exit For, j still
                            ' points at the match. A loop that finds nothing leaves j equal to the
                            ' count, so the flag below has to guard its use.
                            If strFieldCurrentName.ToLower = aFieldListReadFromTemplateAsTFDs.Item(j).FieldName.ToLower _
                            AndAlso strFieldNameOnField.ToLower = "FieldNameOfTDATA".ToLower Then

                                blnFoundMatchField = True
                                'Found a match
                                Exit For
                            End If
                        Next
                        If blnFoundMatchField = True Then
                            ' The template entry object itself goes into the checklist, so
                            ' clearing its separator here also changes the entry held in
                            ' aFieldListReadFromTemplateAsTFDs.
                            aFieldListReadFromTemplateAsTFDs.Item(j).OptionalSepertor = "" 'clean the sepertor for preview use
                            chklstFields.Items.Add(aFieldListReadFromTemplateAsTFDs.Item(j))
                            chklstFields.SetItemChecked(chklstFields.Items.Count - 1, aFieldListReadFromTemplateAsTFDs.Item(j).FieldSelected)

                        Else
                            'Template is avaible, but, this current field is not in the template TFDs, therefore, we need to use it as another TFD
                            If strTableName.ToLower = gTDATA.ToLower Then
                                InsertMessage("Data table field [" & strFieldCurrentName & "] is not in the pre-defined field list.", True)
                            Else
                                InsertMessage("Joined table field [" & strTableName & "].[" & strFieldCurrentName & "] is not in the pre-defined field list.", True)
                            End If
                            blnIsInTheSameOrder = False 'Indicate the list of current fields is different from the pre-defined field list.

                            Dim objNewTDF As New clsTableField
                            objNewTDF.OptionalSepertor = ""
                            objNewTDF.FieldName = objTempField.FieldValidValue
                            objNewTDF.TableName = objTempField.FieldTableName
                            objNewTDF.FieldSelected = True
                            chklstFields.Items.Add(objNewTDF)
                            chklstFields.SetItemChecked(chklstFields.Items.Count - 1, True)
                        End If
                    End If
                Next
                ' One summary message is added after the loop if any field was missing from the
                ' template. If every field matched, nothing more is reported.
                If blnIsInTheSameOrder = False Then
                    InsertMessage("Local Field List is not the same as the pre-defined Field List.", True)
                Else
                    'All field's display name match. We don't need to change a thing.

                End If
            End If

            'Create command for fill the data table
            adpCurrentQueryResult.SelectCommand = New System.Data.OleDb.OleDbCommand(QueryCurrent.SQL_Statement, oleConnection)
            ' The command builder is bound to the adapter, so adapter Update in
            ' SaveTheChangesBackToTable can generate insert, update and delete commands from this
            ' select statement.
            cmdbCurrentDb = New OleDbCommandBuilder(adpCurrentQueryResult)

            ' Clearing the data set first means Fill replaces the previous rows instead of
            ' appending to them.
            dstShowResult.Clear()
            'Step1 - 02282008: Recording the execution time
            datStart = Now

            ' Both branches run the same Fill. They differ only in the extra message added when
            ' the registration object is not activated.
            If CType(EpiphinyReg, EltaTix.clsObviroSimpleReg).Actived = True Then
                adpCurrentQueryResult.Fill(dstShowResult, "CurrentQueryResult")
            Else
                'Showing the reminding window here
                adpCurrentQueryResult.Fill(dstShowResult, "CurrentQueryResult")
                InsertMessage("As a trial edition, only the first 50 records are returned, please activate your EPIPHINY to use its full functions.", False)
            End If

            dtbResult = dstShowResult.Tables("CurrentQueryResult")

            'Rebing the grid after update the data table
            DataGridView1.SuspendLayout()
            Dim TempView As DataView
            TempView = dtbResult.DefaultView
            ' Clearing RowFilter on the default view brings back every row after a refresh.
            ' Sorting in SortByFileds is applied to this same view.
            TempView.RowFilter = ""
            DataGridView1.DataSource = TempView

            intTotalFinalRecordsReturned = dtbResult.Rows.Count
            intTotalRows = dtbResult.Rows.Count
            intTotalColumns = dtbResult.Columns.Count


            'Step1 - 02282008: Just to confirm the execution time
            datEnd = Now
            Dim strTTemp As String
            ' The time is rounded to two decimals, for example 1.2367 s becomes 1.24. The Double
            ' is converted to text implicitly, which Option Strict Off allows.
            strTTemp = Math.Round(datEnd.Subtract(datStart).TotalSeconds, 2)
            InsertMessage("Returned records: " & intTotalFinalRecordsReturned & "    Total recods: " & MyLocalDataTable.TotalRecordsNumber & "          (" & strTTemp & " sec.)", False)

            'Refresh, get ready to sepreate the header columns
            RefreshTheTableStylesBasedOnColumnsSelection()
            Dim iC As Integer
            ' Each grid row's Tag gets its index in the filled table, so a row keeps its original
            ' position after the view is sorted. The loop assumes the grid has at least as many
            ' rows as the table.
            For iC = 0 To dtbResult.Rows.Count - 1
                DataGridView1.Rows(iC).Tag = iC
            Next

        Catch exp As Exception
            'Fix the bug when 0 record is returned 08/26/2009
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)


        Finally
            oleConnection.Close()
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Pushes the rows changed in CurrentQueryResult back through the adapter and the command
    ''' builder set up in ShowCurrentQueryResult, so a result must have been shown first. On failure
    ''' the "Done" message is never added.
    ''' </summary>
    Private Sub SaveTheChangesBackToTable()
        Try
            InsertMessage("Please be patient while system is updating your data ......", False)
            adpCurrentQueryResult.Update(dstShowResult.Tables("CurrentQueryResult"))
            InsertMessage("Done", False)
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' For each of the first five sort slots, this finds the saved sort field whose
    ''' FieldDescription converts to the slot number and selects it in that slot's combo box. For
    ''' example, descriptions "2" and "1" put the second saved field in cboSort1. A description that
    ''' is not numeric makes CInt throw, and the error is shown.
    ''' </summary>
    Private Sub SetSortFieldComboBox()
        Dim aSortCom() As ComboBox
        Dim aSortAsc() As CheckBox
        Dim i As Integer
        Dim intTempSort As Integer
        Dim intTotalItemNumber As Integer
        Try
            If MyLocalDataTable.SortFieldsArrayList.Count = 0 Then Exit Sub
            ' Only indexes 0 to 4 are filled, one for each of the five combo box and check box
            ' pairs.
            ReDim aSortCom(5)
            aSortCom(0) = cboSort1
            aSortCom(1) = cboSort2
            aSortCom(2) = cboSort3
            aSortCom(3) = cboSort4
            aSortCom(4) = cboSort5

            ReDim aSortAsc(5)
            aSortAsc(0) = chkSort1
            aSortAsc(1) = chkSort2
            aSortAsc(2) = chkSort3
            aSortAsc(3) = chkSort4
            aSortAsc(4) = chkSort5


            ' Limits the number of filled slots to five, even when more sort fields are saved.
            intTotalItemNumber = Math.Min(5, MyLocalDataTable.SortFieldsArrayList.Count)
            For i = 0 To intTotalItemNumber - 1
                For intTempSort = 0 To MyLocalDataTable.SortFieldsArrayList.Count - 1
                    If CInt(MyLocalDataTable.SortFieldsArrayList.Item(intTempSort).FieldDescription) = i + 1 Then


                        SetSingleSortFieldCombox(aSortCom(i), MyLocalDataTable.SortFieldsArrayList.Item(intTempSort).FieldValidValue, aSortAsc(i), MyLocalDataTable.SortFieldsArrayList.Item(intTempSort).FieldFlag)
                    End If
                Next
            Next


        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the first combo box item whose text equals the field name, ignoring case. With no
    ''' match, the selection stays as it was. The check box means ascending, so it is the opposite
    ''' of the DESC flag.
    ''' </summary>
    Private Sub SetSingleSortFieldCombox(ByRef objGivenCombox As ComboBox, ByVal strGivenFieldName As String, ByRef objGivenCheckBox As CheckBox, ByVal blnGivenDESC As Boolean)
        Dim i As Integer

        Try
            For i = 0 To objGivenCombox.Items.Count - 1
                If objGivenCombox.Items.Item(i).ToString.ToUpper = strGivenFieldName.ToUpper Then
                    objGivenCombox.SelectedIndex = i
                    Exit For
                End If
            Next
            objGivenCheckBox.Checked = Not blnGivenDESC


        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a DataView sort string from the five sort slots in order, skipping empty slots
    ''' without leaving a gap. For example, slot 1 = Site (ascending) and slot 3 = Value
    ''' (descending) give "Site ASC, Value DESC". If no slot is chosen, the string is empty and any
    ''' sort is removed.
    ''' </summary>
    Private Sub SortByFileds()
        Dim ChangedView As DataView

        Dim strtemp As String

        Try


            ChangedView = dtbResult.DefaultView
            strtemp = ""
            Dim strTempFName As String = ""
            If cboSort1.SelectedIndex <> -1 Then
                ' The field name goes through duplicate checking, so a name shared by two joined
                ' tables gets a table prefix and the view's sort refers to one column only.
                strTempFName = SameFieldNameChecking_VVL(cboSort1.SelectedItem)
                If Len(strtemp) = 0 Then
                    strtemp = strTempFName
                Else
                    strtemp = strtemp & ", " & strTempFName
                End If
                If chkSort1.Checked = True Then
                    strtemp = strtemp & " ASC"
                Else
                    strtemp = strtemp & " DESC"
                End If
            End If

            If cboSort2.SelectedIndex <> -1 Then
                strTempFName = SameFieldNameChecking_VVL(cboSort2.SelectedItem)
                If Len(strtemp) = 0 Then
                    strtemp = strTempFName
                Else
                    strtemp = strtemp & ", " & strTempFName
                End If
                If chkSort2.Checked = True Then
                    strtemp = strtemp & " ASC"
                Else
                    strtemp = strtemp & " DESC"
                End If
            End If

            If cboSort3.SelectedIndex <> -1 Then
                strTempFName = SameFieldNameChecking_VVL(cboSort3.SelectedItem)
                If Len(strtemp) = 0 Then
                    strtemp = strTempFName
                Else
                    strtemp = strtemp & ", " & strTempFName
                End If
                If chkSort3.Checked = True Then
                    strtemp = strtemp & " ASC"
                Else
                    strtemp = strtemp & " DESC"
                End If
            End If

            If cboSort4.SelectedIndex <> -1 Then
                strTempFName = SameFieldNameChecking_VVL(cboSort4.SelectedItem)
                If Len(strtemp) = 0 Then
                    strtemp = strTempFName
                Else
                    strtemp = strtemp & ", " & strTempFName
                End If
                If chkSort4.Checked = True Then
                    strtemp = strtemp & " ASC"
                Else
                    strtemp = strtemp & " DESC"
                End If
            End If

            If cboSort5.SelectedIndex <> -1 Then
                strTempFName = SameFieldNameChecking_VVL(cboSort5.SelectedItem)
                If Len(strtemp) = 0 Then
                    strtemp = strTempFName
                Else
                    strtemp = strtemp & ", " & strTempFName
                End If
                If chkSort5.Checked = True Then
                    strtemp = strtemp & " ASC"
                Else
                    strtemp = strtemp & " DESC"
                End If
            End If

            ChangedView.Sort = strtemp
            ' ChangedView is the table's default view, the same one bound at load, so resetting
            ' DataSource keeps the grid bound to the sorted view.
            DataGridView1.DataSource = ChangedView


        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Counts the fields in MyLocalDataTable whose text equals the given field's text, ignoring
    ''' case. More than one match means the name is shared, so the table name is added in front, for
    ''' example two SampleDate fields give "T2.SampleDate" for the one from T2. If an error occurs,
    ''' the name is returned without a prefix.
    ''' </summary>
    Private Function SameFieldNameChecking_VVL(ByVal objGivenFieldInTheFormatAsVVL As clsValidValueList) As String
        Dim lCount As Integer
        Dim intTempCount As Integer

        Dim strFieldName As String

        'Step 1: Initialization
        strFieldName = objGivenFieldInTheFormatAsVVL.ToString
        intTempCount = 0

        Try
            'Step 2: Go through all the selected fields to identify duplicated name
            'we just need to know the total count
            For lCount = 0 To MyLocalDataTable.FieldsArrayList.Count - 1
                If strFieldName.ToLower = MyLocalDataTable.FieldsArrayList.Item(lCount).ToString.ToLower Then
                    intTempCount = intTempCount + 1
                End If
            Next

            'Step 3: If the field name is duplicated, use the table name as the prefix.
            If intTempCount > 1 Then
                strFieldName = objGivenFieldInTheFormatAsVVL.FieldTableName.ToString & "." & strFieldName
            End If

            'Step 4: Return the result
            SameFieldNameChecking_VVL = strFieldName
        Catch exp As Exception
            SameFieldNameChecking_VVL = strFieldName

        End Try
    End Function
    ''' <summary>
    ''' Adds the table name in front of the field name if it appears among the local fields. If the
    ''' formatted field text also appears there, the table-prefixed name is replaced by that text
    ''' plus a numeric suffix.
    ''' </summary>
    Private Function SameFieldNameChecking_TFD(ByVal objGivenFieldInTheFormatAsTFD As clsTableField) As String
        'This function is used to generate the field name as the sort field name used in the SQL statement
        Dim lCount As Integer
        Dim intTempCount As Integer
        Dim intTempPublicFieldCount As Integer
        Dim strFieldName As String
        Dim strFieldDBName As String


        'Note: database field that has the same name with the public field name + ".1; .2;...." because
        'the same field is joined more than once
        Dim blnAccumulation As Boolean
        Dim intTempCount2 As Integer
        Dim strTempDBFieldNameFormated As String

        'Step 1: Initialization
        strFieldName = objGivenFieldInTheFormatAsTFD.FieldName.ToString
        strFieldDBName = objGivenFieldInTheFormatAsTFD.ToString


        'Convert into an acceptable field name format
        'Note: This function is added to take out all the situations that might brought up the error when running SQL staement
        PassAccessFieldNameChecking(strFieldDBName)

        Try
            intTempCount = 0
            intTempPublicFieldCount = 0

            'Step 2: Go through all the selected fields to identify duplicated name 
            For lCount = 0 To MyLocalDataTable.FieldsArrayList.Count - 1
                'we just need to know the total count
                If strFieldName.ToLower = MyLocalDataTable.FieldsArrayList.Item(lCount).ToString.ToLower Then
                    intTempCount = intTempCount + 1
                End If

                If strFieldDBName.ToLower = MyLocalDataTable.FieldsArrayList.Item(lCount).ToString.ToLower Then
                    intTempPublicFieldCount = intTempPublicFieldCount + 1
                End If
            Next

            'Step 3: If the field name is duplicated, use the table name as the prefix.
            If intTempCount >= 1 Then
                strFieldName = objGivenFieldInTheFormatAsTFD.TableName.ToString & "." & strFieldName
            End If

            ' Suffix search: if "Result" occurs once, the candidate is "Result.1". If the list
            ' also holds "Result.1", the count rises to 2 and "Result.2" is tried, and so on until
            ' a candidate matches no field.
            If intTempPublicFieldCount >= 1 Then
                'If we have duplication
                blnAccumulation = True

                strTempDBFieldNameFormated = strFieldDBName & "." & intTempPublicFieldCount.ToString
                intTempCount2 = 0

                Do While blnAccumulation
                    'Check if the name is the same as any line that has been used
                    PassAccessFieldNameChecking(strTempDBFieldNameFormated)
                    intTempCount2 = 0
                    For lCount = 0 To MyLocalDataTable.FieldsArrayList.Count - 1
                        If strTempDBFieldNameFormated.ToLower = MyLocalDataTable.FieldsArrayList.Item(lCount).ToString.ToLower Then
                            intTempCount2 = intTempCount2 + 1
                            intTempPublicFieldCount = intTempPublicFieldCount + 1
                        End If
                    Next

                    'If duplicaiton, get a new name and try again
                    If intTempCount2 >= 1 Then
                        strTempDBFieldNameFormated = strFieldDBName & "." & intTempPublicFieldCount.ToString
                    Else
                        'No more duplication
                        blnAccumulation = False
                        Exit Do
                    End If
                Loop

                ' The returned name uses the final count, built from strFieldDBName, and replaces
                ' any table-prefixed name set above.
                strFieldName = strFieldDBName & "." & intTempPublicFieldCount.ToString
            End If


            SameFieldNameChecking_TFD = strFieldName
        Catch exp As Exception
            SameFieldNameChecking_TFD = strFieldName

        End Try
    End Function

    ''' <summary>
    ''' Expands the side panel if it is collapsed, then switches to the columns tab, where the field
    ''' checklist is.
    ''' </summary>
    Private Sub cmnuFileSelector_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuFileSelector.Click
        ShowPanel(True)
        TabControl1.SelectedTab = tabColumns
    End Sub
End Class
End Namespace
