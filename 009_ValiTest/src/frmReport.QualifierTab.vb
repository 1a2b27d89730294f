' Drives the qualifier and unit lists on the report form: it shows qualifier entries from the
' database and from a library XML file, filtered by each entry's FieldFlag as matched or
' unmatched, and lets the user tie a qualifier to one of three detection-limit kinds. Data flows
' from aQualifierListFromDB and aQualifierListFromLib into the list boxes through
' ShowQualifierFromDB and ShowQualifierFromLib. Loading a file or inserting a qualifier calls
' MarkMatchedQualifiers first and then rebuilds both lists. Several labels keep their previous
' text in Tag, so a double-click swaps the current and previous values. Option Compare Text makes
' every string "=" here case-insensitive, including the description and valid-value matches.
Option Compare Text

Imports ValiTest.modSystem_ValiTest
Imports EltaTix
Imports System.Data.OleDb
Imports System.Math
Imports System.Xml
Imports System.IO

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region "Tab - Unit File - Controls Center"
#Region "Tab - Unit File - Left - Samples"
    Private Sub lstSampleDateFromDB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSampleDateFromDB.SelectedIndexChanged
        Try
            ' Selection changes raised while the form is still loading are ignored until
            ' blnLoadFinished is set.
            If Not blnLoadFinished Then Return
            If lstSampleDateFromDB.SelectedIndex <> -1 Then
                ' The old caption is kept in Tag so that lblSelectSampleDateFrom_DoubleClick can
                ' swap back to it.
                lblSelectSampleDateFrom.Tag = lblSelectSampleDateFrom.Text
                lblSelectSampleDateFrom.Text = lstSampleDateFromDB.SelectedItem.ToString
                txtSelectSampleDateTo.Text = lstSampleDateFromDB.SelectedItem.ToString
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Swaps the label's Text and Tag, using txtSelectSampleDateTo.Tag as scratch space; for
    ''' example, Text "A" with Tag "B" becomes Text "B" with Tag "A".
    ''' </summary>
    Private Sub lblSelectSampleDateFrom_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSelectSampleDateFrom.DoubleClick
        txtSelectSampleDateTo.Tag = lblSelectSampleDateFrom.Text
        lblSelectSampleDateFrom.Text = lblSelectSampleDateFrom.Tag
        lblSelectSampleDateFrom.Tag = txtSelectSampleDateTo.Tag
    End Sub
#End Region

#Region "Tab - Qualifier File - Left - Qualifier"
    ''' <summary>
    ''' Rebuilds lstQualifierFromDB from aQualifierListFromDB according to the checked filter
    ''' option. It counts flagged entries in every mode so the three option captions always show
    ''' totals for the whole list.
    ''' </summary>
    Private Sub ShowQualifierFromDB()
        Try
            Dim i As Int32
            Dim n As Int32
            Dim intCount As Int32

            intCount = aQualifierListFromDB.Count
            ' The list is cleared before the empty check, so an empty source leaves an empty list
            ' box while the option captions keep their old counts.
            lstQualifierFromDB.Items.Clear()
            If intCount = 0 Then Return

            n = 0
            ' Black shows all entries, blue shows only those with FieldFlag True, and red shows
            ' only those with FieldFlag False.
            If optShowAllQ_DB.Checked = True Then
                lstQualifierFromDB.ForeColor = Color.Black
                For i = 0 To intCount - 1
                    If aQualifierListFromDB(i).FieldFlag = True Then
                        n += 1
                    End If
                    lstQualifierFromDB.Items.Add(aQualifierListFromDB(i))
                Next
            ElseIf optShowMQ_DB.Checked = True Then
                lstQualifierFromDB.ForeColor = Color.Blue
                For i = 0 To intCount - 1
                    If aQualifierListFromDB(i).FieldFlag = True Then
                        n += 1
                        lstQualifierFromDB.Items.Add(aQualifierListFromDB(i))
                    End If
                Next
            ElseIf optShowUMQ_DB.Checked = True Then
                lstQualifierFromDB.ForeColor = Color.Red
                For i = 0 To intCount - 1
                    If aQualifierListFromDB(i).FieldFlag = True Then
                        n += 1
                    Else
                        lstQualifierFromDB.Items.Add(aQualifierListFromDB(i))
                    End If
                Next
            End If

            ' For example, 10 entries with 4 flagged give "All (10)", "Matched (4)" and "Unmatched
            ' (6)".
            optShowAllQ_DB.Text = " All (" & intCount & ")"
            optShowMQ_DB.Text = " Matched (" & n & ")"
            optShowUMQ_DB.Text = " Unmatched (" & intCount - n & ")"
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same filtering as ShowQualifierFromDB for the library list, but it also keeps the
    ''' user's current selection across the rebuild.
    ''' </summary>
    Private Sub ShowQualifierFromLib()
        Dim i As Int32
        Dim n As Int32
        Dim intCount As Int32
        Dim intNewSelectedIndex As Int32
        Dim strName As String

        Try
            intCount = aQualifierListFromLib.Count
            ' Unlike the DB version, this returns before clearing, so an empty library list leaves
            ' the previous items and captions on screen.
            If intCount = 0 Then Exit Sub
            Me.SuspendLayout()
            strName = ""
            ' The selected text is captured before Items.Clear, because clearing the list drops
            ' the selection.
            If lstQualifierFromLib.SelectedIndex <> -1 Then strName = lstQualifierFromLib.Items(lstQualifierFromLib.SelectedIndex).ToString

            lstQualifierFromLib.Items.Clear()
            intNewSelectedIndex = -1

            n = 0
            If optShowAllQ_Lib.Checked = True Then
                lstQualifierFromLib.ForeColor = Color.Black
                For i = 0 To intCount - 1
                    If aQualifierListFromLib(i).FieldFlag = True Then
                        n += 1
                    End If
                    lstQualifierFromLib.Items.Add(aQualifierListFromLib(i))
                Next
            ElseIf optShowMQ_Lib.Checked = True Then
                lstQualifierFromLib.ForeColor = Color.Blue
                For i = 0 To intCount - 1
                    If aQualifierListFromLib(i).FieldFlag = True Then
                        n += 1
                        lstQualifierFromLib.Items.Add(aQualifierListFromLib(i))
                    End If
                Next
            ElseIf optShowUMQ_Lib.Checked = True Then
                lstQualifierFromLib.ForeColor = Color.Red
                For i = 0 To intCount - 1
                    If aQualifierListFromLib(i).FieldFlag = True Then
                        n += 1
                    Else
                        lstQualifierFromLib.Items.Add(aQualifierListFromLib(i))
                    End If
                Next
            End If

            optShowAllQ_Lib.Text = " All (" & intCount & ")"
            optShowMQ_Lib.Text = " Matched (" & n & ")"
            optShowUMQ_Lib.Text = " Unmatched (" & intCount - n & ")"

            ' The saved name is found again by a case-insensitive text match. If the entry is
            ' filtered out or missing, intNewSelectedIndex stays -1 and no item is selected.
            If Len(strName) <> 0 Then
                For i = 0 To lstQualifierFromLib.Items.Count - 1
                    If strName.ToLower = lstQualifierFromLib.Items(i).ToString.ToLower Then intNewSelectedIndex = i : Exit For
                Next
            End If
            lstQualifierFromLib.SelectedIndex = intNewSelectedIndex
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the chosen DB qualifier's valid value into the "from" label, the "to" box and the
    ''' assigned box. It then clears the detection-limit choice, because a DB entry has no limit
    ''' kind mapped to it here.
    ''' </summary>
    Private Sub lstQualifierFromDB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstQualifierFromDB.SelectedIndexChanged
        Try
            If lstQualifierFromDB.SelectedIndex <> -1 Then
                txtQualifierAssigned.Enabled = False
                ' The previous label text goes into Tag so that
                ' lblSelectedQualifierFrom_DoubleClick can restore it.
                lblSelectedQualifierFrom.Tag = lblSelectedQualifierFrom.Text
                lblSelectedQualifierFrom.Text = lstQualifierFromDB.SelectedItem.FieldValidValue
                txtSelectedQualifierTo.Text = lstQualifierFromDB.SelectedItem.FieldValidValue
                txtQualifierAssigned.Text = lstQualifierFromDB.SelectedItem.FieldValidValue
                cboSelectDetectionLimit.Enabled = False
                cboSelectDetectionLimit.SelectedIndex = -1
                ' A trailing space is flagged because values that differ only by trailing blanks
                ' look identical on screen. An empty text gives "" from Right and clears the
                ' error.
                If Strings.Right(lblSelectedQualifierFrom.Text, 1) = " " Then
                    ErrorProvider1.SetError(lblSelectedQualifierFrom, "There is a hidden empty space at the end of the string.")
                Else
                    ErrorProvider1.SetError(lblSelectedQualifierFrom, "")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the assigned and target boxes from the library entry. It then infers the
    ''' detection-limit kind by comparing FieldDescription with the translated reserved names, using
    ''' the same index order as btnInsertQualifier_Click.
    ''' </summary>
    Private Sub lstQualifierFromLib_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstQualifierFromLib.SelectedIndexChanged
        Try
            Dim strItem As String
            Dim strDescription As String
            Dim strText As String

            If lstQualifierFromLib.SelectedIndex <> -1 Then
                strItem = lstQualifierFromLib.SelectedItem.FieldValidValue.ToString

                txtQualifierAssigned.Enabled = False
                txtQualifierAssigned.Text = strItem

                txtSelectedQualifierTo.Text = strItem

                cboSelectDetectionLimit.Enabled = False

                strDescription = (lstQualifierFromLib.SelectedItem.FieldDescription.ToString)
                ' Index 0 means DetectionLimit (MDL), 1 means RDL (RL) and 2 means PQL. Any other
                ' description clears the combo and the tooltip text.
                If strDescription = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.DetectionLimit) Then
                    cboSelectDetectionLimit.SelectedIndex = 0
                    strText = "Selected item " & strItem & " is associated with" & " MDL" & " (Method Detection Limits)"
                ElseIf strDescription = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.RDL) Then
                    cboSelectDetectionLimit.SelectedIndex = 1
                    strText = "Selected item " & strItem & " is associated with" & " RL" & " (Reporting Limits)"
                ElseIf strDescription = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.PQL) Then
                    cboSelectDetectionLimit.SelectedIndex = 2
                    strText = "Selected item " & strItem & " is associated with" & " PQL" & " (Practical Quantitation Limits)"
                Else
                    cboSelectDetectionLimit.SelectedIndex = -1
                    strText = ""
                End If
                ToolTip1.SetToolTip(lstQualifierFromLib, strText)
            Else
                ' With nothing selected, the tooltip falls back to a general hint about the list.
                ToolTip1.SetToolTip(lstQualifierFromLib, "Assigned Non-Detected Qualifier and its associated Detection Limit")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lstQualifierFromLib_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstQualifierFromLib.KeyDown
        Try
            If lstQualifierFromLib.SelectedIndex = -1 Then Exit Sub
            If e.KeyCode = Keys.Delete Then
                ' Only the list box item is removed; aQualifierListFromLib keeps the entry, so the
                ' next ShowQualifierFromLib rebuild lists it again.
                lstQualifierFromLib.Items.RemoveAt(lstQualifierFromLib.SelectedIndex)
            End If
        Catch ex As Exception

        End Try
    End Sub

#Region "Tab - Qualifier File - Center - QDL & Insert"
    ''' <summary>
    ''' Builds a new valid-value entry for the assigned qualifier, with the chosen limit caption as
    ''' its description. It replaces any same-valued entry in lstPresetQDL, updates the matching DB
    ''' entry's description, refreshes match flags and both lists, and then logs the setup.
    ''' </summary>
    Private Sub btnInsertQualifier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInsertQualifier.Click
        Try
            Dim i As Int32
            Dim strItem As String
            Dim strCaption As String
            Dim objValidValueList As EltaTix.clsValidValueList


            If Not txtQualifierAssigned.Enabled And (Not cboSelectDetectionLimit.Enabled) Then Exit Sub
            If Len(txtQualifierAssigned.Text) = 0 Or cboSelectDetectionLimit.SelectedIndex = -1 Then Exit Sub

            strItem = txtQualifierAssigned.Text
            ' This reverses the mapping used in lstQualifierFromLib_SelectedIndexChanged: index 0
            ' gives DetectionLimit, 1 gives RDL and 2 gives PQL.
            Select Case cboSelectDetectionLimit.SelectedIndex
                Case 0
                    strCaption = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.DetectionLimit)
                Case 1
                    strCaption = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.RDL)
                Case 2
                    strCaption = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.PQL)
                Case Else
                    Exit Sub
            End Select

            objValidValueList = New EltaTix.clsValidValueList _
            ("SystemTable", astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier), "Text", strItem, strCaption, False)

            ' Exit For stops after the first match, because RemoveAt shifts the later indices. The
            ' new entry is then appended at the end, so re-inserting a qualifier moves it to the
            ' end rather than duplicating it.
            If lstPresetQDL.Items.Count > 0 Then
                For i = 0 To lstPresetQDL.Items.Count - 1
                    If lstPresetQDL.Items(i).FieldValidValue = strItem Then
                        lstPresetQDL.Items.RemoveAt(i)
                        Exit For
                    End If
                Next
            End If
            lstPresetQDL.Items.Add(objValidValueList)

            ' Only the first DB entry with the same valid value gets the new caption as its
            ' FieldDescription.
            If lstQualifierFromDB.Items.Count > 0 Then
                For i = 0 To lstQualifierFromDB.Items.Count - 1
                    If lstQualifierFromDB.Items(i).FieldValidValue = strItem Then
                        lstQualifierFromDB.Items(i).FieldDescription = strCaption
                        Exit For
                    End If
                Next
            End If

            ' Flags are recomputed before the rebuild so the matched and unmatched filters and
            ' counts reflect the new description.
            MarkMatchedQualifiers()
            ShowQualifierFromDB()
            ShowQualifierFromLib()

            rtfLog.Text = rtfLog.Text & vbNewLine & " - Qualifier setup : " & strItem & " as Non-Detected with " & strCaption

            InsertMessage(" - Qualifier setup : " & strItem & " as Non-Detected with " & strCaption, False)
        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Asks for an XML qualifier list, starting in g_objAiFolder.SelectFolder. Cancelling or
    ''' choosing a path that does not exist returns without any change.
    ''' </summary>
    Private Sub btnOpenQ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenQ.Click
        Try
            Dim strFilePath As String
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open the saved Qualifier list"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub
            strFilePath = Path.GetFullPath(OpenFileDialog1.FileName)
            If Not File.Exists(strFilePath) Then Exit Sub

            ' The dialog's raw FileName is passed on, not the normalised strFilePath.
            Call ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            OpenFileAndRefreshUI_Q(OpenFileDialog1.FileName)
        Catch ex As Exception
            MessageBox.Show("Open file failed." & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the library qualifier list with the rows of the "FieldsValidValueList" table in the
    ''' given XML file. It then refreshes match flags and both lists, and shows the path in
    ''' lblVVL_Qualifier.
    ''' </summary>
    Private Sub OpenFileAndRefreshUI_Q(ByVal strGivenFilePath As String)
        Dim objDataSet As DataSet
        Dim objDT As DataTable
        Dim objDataRow As DataRow
        Dim i As Int32
        Dim objValidValueList As EltaTix.clsValidValueList
        Dim objXmlTextReader As XmlTextReader = Nothing

        Try
            objDataSet = New DataSet
            objDT = New DataTable
            objXmlTextReader = New XmlTextReader(strGivenFilePath)
            ' Setting XmlResolver to Nothing stops the reader from fetching external resources
            ' that the XML refers to.
            objXmlTextReader.XmlResolver = Nothing
            objDataSet.Clear()
            objDataSet.ReadXml(objXmlTextReader)
            ' If the file has no table by this name, objDT is Nothing. The Rows access below then
            ' throws into the Catch, which only closes the reader.
            objDT = objDataSet.Tables("FieldsValidValueList")

            ' The reader is closed right after ReadXml, because the DataSet already holds all rows
            ' in memory.
            objXmlTextReader.Close()

            ' An empty table leaves the current library list untouched.
            If objDT.Rows.Count = 0 Then
                MessageBox.Show("Your template is empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The list box and the backing list are cleared together and filled in the same order,
            ' so item i in one matches item i in the other until a filter rebuild.
            lstQualifierFromLib.Items.Clear()
            aQualifierListFromLib.Clear()
            For i = 0 To objDT.Rows.Count - 1
                objDataRow = objDT.Rows(i)
                objValidValueList = New EltaTix.clsValidValueList _
                ("SystemTable", " & astrReservedFieldTranslated_tData(8) & ", "Text", "", "", False)
                ' Each column value is converted with CStr or CBool. A missing column or a null
                ' value throws into the Catch, which leaves the lists holding only the rows read
                ' so far.
                objValidValueList.FieldTableName = CStr(objDataRow.Item("FieldTableName"))
                objValidValueList.FieldName = CStr(objDataRow.Item("FieldName"))
                objValidValueList.FieldDataFormat = CStr(objDataRow.Item("FieldDataFormat"))
                objValidValueList.FieldValidValue = CStr(objDataRow.Item("FieldValidValue"))
                objValidValueList.FieldDescription = CStr(objDataRow.Item("FieldDescription"))
                objValidValueList.FieldFlag = CBool(objDataRow.Item("FieldFlag"))

                lstQualifierFromLib.Items.Add(objValidValueList)
                aQualifierListFromLib.Add(objValidValueList)
            Next

            MarkMatchedQualifiers()
            ShowQualifierFromDB()
            ShowQualifierFromLib()

            ' The path label is updated only after the whole load and refresh have succeeded.
            lblVVL_Qualifier.Text = strGivenFilePath
        Catch ex As Exception
            If objXmlTextReader IsNot Nothing Then objXmlTextReader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the label's current and previous values the same way as
    ''' lblSelectSampleDateFrom_DoubleClick, then rechecks the restored text for a trailing space.
    ''' </summary>
    Private Sub lblSelectedQualifierFrom_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSelectedQualifierFrom.DoubleClick
        Try
            txtSelectedQualifierTo.Tag = lblSelectedQualifierFrom.Text
            lblSelectedQualifierFrom.Text = lblSelectedQualifierFrom.Tag
            lblSelectedQualifierFrom.Tag = txtSelectedQualifierTo.Tag
            If Strings.Right(lblSelectedQualifierFrom.Text, 1) = " " Then
                ErrorProvider1.SetError(lblSelectedQualifierFrom, "There is a hidden empty space at the end of the string.")
            Else
                ErrorProvider1.SetError(lblSelectedQualifierFrom, "")
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#End Region

#Region "Tab - Unit File - Left - Unit"
    ''' <summary>
    ''' Rebuilds lstUnitsFromDB from aUnitListFromDB with the same all, matched and unmatched
    ''' filtering, colours and caption counts as ShowQualifierFromDB.
    ''' </summary>
    Private Sub ShowUnitFromDB()
        Try
            Dim i As Int32
            Dim n As Int32
            Dim intCount As Int32

            intCount = aUnitListFromDB.Count
            lstUnitsFromDB.Items.Clear()
            If intCount = 0 Then Return

            n = 0
            If optShowAllU_DB.Checked = True Then
                lstUnitsFromDB.ForeColor = Color.Black
                For i = 0 To intCount - 1
                    If aUnitListFromDB(i).FieldFlag = True Then
                        n += 1
                    End If
                    lstUnitsFromDB.Items.Add(aUnitListFromDB(i))
                Next
            ElseIf optShowMU_DB.Checked = True Then
                lstUnitsFromDB.ForeColor = Color.Blue
                For i = 0 To intCount - 1
                    If aUnitListFromDB(i).FieldFlag = True Then
                        n += 1
                        lstUnitsFromDB.Items.Add(aUnitListFromDB(i))
                    End If
                Next
            ElseIf optShowUMU_DB.Checked = True Then
                lstUnitsFromDB.ForeColor = Color.Red
                For i = 0 To intCount - 1
                    If aUnitListFromDB(i).FieldFlag = True Then
                        n += 1
                    Else
                        lstUnitsFromDB.Items.Add(aUnitListFromDB(i))
                    End If
                Next
            End If

            optShowAllU_DB.Text = " All (" & intCount & ")"
            optShowMU_DB.Text = " Matched (" & n & ")"
            optShowUMU_DB.Text = " Unmatched (" & intCount - n & ")"
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
