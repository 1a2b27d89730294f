Imports System.Xml
Imports System.IO
Imports ValiTest

Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

#Region "Global Variables"

#End Region

#Region "Query cbo help"

    Private Sub LoadSampleDateListAndPopulateSampleDateComboBox()

        Dim blnIsDefault As Boolean
        Dim blnIsEvent As Boolean

        Dim dtEndDate As DateTime
        Dim dtStartDate As DateTime

        Dim ds As DataSet
        Dim myDataRow As DataRow
        Dim myDataTable As DataTable

        Dim intDefaultCount As Integer
        Dim intIndex As Integer
        Dim i As Integer

        Dim objEvent As clsEvent

        Dim strComments As String
        Dim strDate As String
        Dim strEventID As String
        Dim strEventName As String

        Dim xtr As XmlTextReader

        Dim ks As Integer
        Dim k As Integer
        Dim kn As Integer
        Try
            kn = GlobalCurrentDataTable.StartDate.Year
            k = GlobalCurrentDataTable.EndData.Year
            cboYear.Items.Clear()
            cboYear2.Items.Clear()
            ' Years run from the end year down to the start year, newest first. A range of 2015 to
            ' 2018 gives 2018, 2017, 2016, 2015. If the end year is before the start year, nothing
            ' is added. Any exception here is swallowed, so the year lists may be left empty.
            For ks = k To kn Step -1
                cboYear.Items.Add(ks)
                cboYear2.Items.Add(ks)
            Next
        Catch ex As Exception

        End Try

        If Not IO.File.Exists(MyProject.MetaSampleDateTemplate) Then
            strDate = _
                    "Invalid path: SampleDate Group Meta List template. " + _
                    MyProject.MetaSampleDateTemplate
            InsertMessage(strDate, True)
            Exit Sub
        End If

        ' Proceed if the TEMPLATE has a DateListMeta element

        xtr = New XmlTextReader(MyProject.MetaSampleDateTemplate)
        ' With no resolver, the reader fetches no external DTDs or entities referenced by the
        ' template.
        xtr.XmlResolver = Nothing
        ds = New DataSet
        myDataTable = New DataTable

        Try

            intDefaultCount = 0

            ds.Clear()
            ds.ReadXml(xtr)
            ' This is Nothing when the template has no DateListMeta element, which is checked
            ' below.
            myDataTable = ds.Tables("DateListMeta")

            '-------

            xtr.Close()

            If myDataTable Is Nothing Then
                strDate = _
                        "Invalid format: SampleDate Group Meta List template. " + _
                        MyProject.MetaSampleDateTemplate
                InsertMessage(strDate, True)
                Exit Sub
            End If

            If myDataTable.Rows.Count = 0 Then
                strDate = _
                        "Empty template: SampleDate Group Meta List template. " + _
                        MyProject.MetaSampleDateTemplate
                InsertMessage(strDate, True)
                Exit Sub
            End If

            intIndex = 0
            cboDateSelect.Items.Clear()
            aSampleDateList.Clear()
            ErrorProvider1.SetError(cboDateSelect, "")

            'add user defined date option 

            cboDateSelect.Items.Add("User Defined Duration")
            cboDateSelect.Items.Add("Select All")
            cboDateSelect.Items.Add(c_strLine)

            cboDateSelect.Items.Add("Select The Entire Month")
            cboDateSelect.Items.Add("Select The Entire Quarter")
            cboDateSelect.Items.Add("Select The Entire Year")
            cboDateSelect.Items.Add("Select The Entire Month until")
            cboDateSelect.Items.Add("Select The Entire Quarter until")
            cboDateSelect.Items.Add("Select The Entire Year until")

            cboDateSelect.Items.Add(c_strLine)

            ' Only rows whose AsEvent is a false value are listed. Rows with a null or empty
            ' AsEvent are skipped, and so are rows marked as events. intIndex counts only the rows
            ' actually added.
            For i = 0 To myDataTable.Rows.Count - 1
                myDataRow = myDataTable.Rows(i)
                'EventID, EventName, StartDate, EndDate, AsEvent, Comments, AsDefault

                If myDataRow("AsEvent") Is System.DBNull.Value Or _
                    Len(myDataRow("AsEvent").ToString) = 0 Then
                    Continue For
                Else
                    blnIsEvent = CBool(myDataRow("AsEvent").ToString)
                End If

                If Not blnIsEvent Then
                    ' CBool throws on text that is not a boolean. The outer Catch then shows a
                    ' message box, and the rows after that one are not loaded.
                    blnIsDefault = CBool(myDataRow("AsDefault").ToString)
                    strEventName = myDataRow("EventName").ToString
                    If IsDate(myDataRow("StartDate").ToString) Then
                        Try
                            ' CDate uses the current culture. If it throws, the text is parsed
                            ' again with the fixed en-US culture.
                            dtStartDate = CDate(myDataRow("StartDate").ToString)
                        Catch ex As Exception
                            dtStartDate = Date.Parse( _
                                    myDataRow("StartDate").ToString, _
                                    g_myFixedCultureAsENUS)
                        End Try
                    End If

                    If IsDate(myDataRow("EndDate").ToString) Then
                        Try
                            dtEndDate = CDate(myDataRow("EndDate").ToString)
                        Catch ex As Exception
                            dtEndDate = Date.Parse( _
                                    myDataRow("EndDate").ToString, _
                                    g_myFixedCultureAsENUS)
                        End Try
                    End If
                    strEventID = myDataRow("EventID").ToString
                    strComments = myDataRow("Comments").ToString

                    objEvent = New clsEvent( _
                            strEventName, _
                            strEventID, _
                            dtStartDate, dtEndDate, _
                            blnIsEvent, _
                            strComments, blnIsDefault)

                    aSampleDateList.Add(objEvent)
                    cboDateSelect.Items.Add(objEvent)

                    ' Reads only one default SAMPLEDATEs 
                    If blnIsDefault Then

                        intDefaultCount += 1
                        ' The 10 fixed entries added above fill indices 0 to 9: three items, six
                        ' "Entire" items and the second separator. The first template row added
                        ' therefore sits at index 10. Changing the fixed entries means changing
                        ' this offset.
                        cboDateSelect.SelectedIndex = intIndex + 10  'First 10 items are userdefined
                        dtpStart.Value = dtStartDate
                        dtpEnd.Value = dtEndDate

                    End If

                    intIndex += 1

                End If

            Next

            ' Checks if there was a Default SAMPLEDATE read in
            If intDefaultCount = 0 Then
                ' The flag is raised only around this assignment and put back afterwards. If it
                ' was already set, it is left as it is. Index 1 is "Select All".
                If Not blnAllControlStartReactNow Then
                    blnAllControlStartReactNow = True
                    cboDateSelect.SelectedIndex = 1
                    blnAllControlStartReactNow = False
                Else
                    cboDateSelect.SelectedIndex = 1
                End If
            End If

            cboDateSelect.Refresh()
            ds.Dispose()

            If intDefaultCount > 1 Then
                InsertMessage( _
                        "SampleDate meta list set up error, you have more than one default choice.", _
                        True)
            End If

        Catch ex As Exception
            ' Inside a Catch, Err reflects the caught exception.
            MessageBox.Show( _
                        Err.Description, _
                        "Error: " & Err.Number.ToString, _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Stop)
            xtr.Close()
        End Try

    End Sub

    Private Sub cboParameter_KeyPress( _
                    ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                    Handles cboParameter.KeyPress

        Try
            ' The implementation of each KeyPress event
            ' follows a common pattern.

            ' Skip non-displaying control characters.
            If Char.IsControl(e.KeyChar) Then Return

            ' Display the drop down.
            ' This fires the SelectedIndexChanged event.
            cboParameter.DroppedDown = True

            ' Select the first match for the current text.
            ' When the DropDownStyle is DropDownList,
            ' pressing a non-control key triggers an incremental search.
            ' Contrary to the MSDN documentation, all keys, not just
            ' letters, invoke an incremental search on the text in
            ' the edit box.
            ' When the DropDownStyle is DropDown, the built-in search
            ' is disabled and we are responsible for implementing
            ' support for incremental search ourselves.

            Dim strText As String
            Dim intIndex As Integer

            ' Determine the first match for the current text.
            strText = _
                cboParameter.Text.Substring(0, cboParameter.SelectionStart) & _
                e.KeyChar

            ' First use FindStringExact to find an exact match.
            intIndex = cboParameter.FindStringExact(strText)

            ' If there is no exact match, find a match that begins
            ' with the edit box text.
            If intIndex = -1 Then intIndex = cboParameter.FindString(strText)

            ' If there is no match, cancel the keystroke.
            If intIndex = -1 Then
                e.Handled = True
                Return
            End If

            ' Force the first exact match.
            cboParameter.SelectedIndex = intIndex

            ' Select the best matching text after the cursor.
            '
            ' KLUDGE: Current .NET implementation chokes if
            ' SelectionStart is set to the end of the text.
            ' It seems to be confused by the fact that the Text
            ' property does not match the list text.

            cboParameter.SelectionStart = strText.Length
            ' This highlights the auto-completed remainder, so the next key press overwrites it.
            ' Typing "Te" against "Temperature" gives start 2 and length 9.
            cboParameter.SelectionLength = _
                cboParameter.Text.Length - cboParameter.SelectionStart

            ' Cancel the keystroke.
            e.Handled = True

        Catch ex As Exception
            InsertMessage(Err.Description, True)
        End Try

    End Sub

    Private Sub cboLocation_KeyPress( _
                    ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                    Handles cboLocation.KeyPress

        Try
            ' The implementation of each KeyPress event
            ' follows a common pattern.

            ' Skip non-displaying control characters.
            If Char.IsControl(e.KeyChar) Then Return

            ' Display the drop down.
            ' This fires the SelectedIndexChanged event.
            cboLocation.DroppedDown = True

            ' Select the first match for the current text.
            ' When the DropDownStyle is DropDownList,
            ' pressing a non-control key triggers an incremental search.
            ' Contrary to the MSDN documentation, all keys, not just
            ' letters, invoke an incremental search on the text in
            ' the edit box.
            ' When the DropDownStyle is DropDown, the built-in search
            ' is disabled and we are responsible for implementing
            ' support for incremental search ourselves.

            Dim strText As String
            Dim intIndex As Integer

            ' Determine the first match for the current text.
            strText = _
                cboLocation.Text.Substring(0, cboLocation.SelectionStart) & _
                e.KeyChar

            ' First use FindStringExact to find an exact match.
            intIndex = cboLocation.FindStringExact(strText)

            ' If there is no exact match, find a match that begins
            ' with the edit box text.
            If intIndex = -1 Then intIndex = cboLocation.FindString(strText)

            ' If there is no match, cancel the keystroke.
            If intIndex = -1 Then
                e.Handled = True
                Return
            End If

            ' Force the first exact match.
            cboLocation.SelectedIndex = intIndex

            ' Select the best matching text after the cursor.
            '
            ' KLUDGE: Current .NET implementation chokes if
            ' SelectionStart is set to the end of the text.
            ' It seems to be confused by the fact that the Text
            ' property does not match the list text.

            cboLocation.SelectionStart = strText.Length
            cboLocation.SelectionLength = _
                cboLocation.Text.Length - cboLocation.SelectionStart

            ' Cancel the keystroke.
            e.Handled = True

        Catch ex As Exception
            InsertMessage(Err.Description, True)
        End Try

    End Sub

    Private Sub cboDayMonthYear_KeyPress( _
                ByVal sender As Object, _
                ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                Handles cboDay.KeyPress, _
                    cboYear.KeyPress, _
                    cboMonth.KeyPress, _
                    cboDay2.KeyPress, _
                    cboMonth2.KeyPress, _
                    cboYear2.KeyPress

        Try
            ' Digits and control keys such as Backspace pass through. Every other key is
            ' swallowed.
            If Not Char.IsDigit(e.KeyChar) Then
                ' Skip non-displaying control characters.
                If Char.IsControl(e.KeyChar) Then Return

                e.Handled = True
            End If
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region " Right-Click Menu Items on Error "

    Private Sub cmnuOpenFile_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) _
                    Handles cmnuOpenFile.Click

        OpenDbFile()

    End Sub

    Private Sub cmnuOpenFolder_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) _
                    Handles cmnuOpenFolder.Click

        OpenDbFolder()

    End Sub

    Private Sub cmnuCopyAllMsgToClipBoard_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) _
                    Handles cmnuCopyAllMsgToClipBoard.Click

        CopyAllMesgs()

    End Sub

    Private Sub OpenDbFile()

        Try

            ' Type index 0 is treated as a file path opened with its shell association. Any other
            ' index opens the SQL dialog with the stored connection string.
            If MyProject.ProjectCurrentSelectedDBTypeIndex = 0 Then
                If Len(MyProject.ProjectCurrentSelectedDB) > 0 Then
                    If IO.File.Exists(MyProject.ProjectCurrentSelectedDB) Then
                        System.Diagnostics.Process.Start(MyProject.ProjectCurrentSelectedDB)
                    End If
                End If
            Else
                Dim strConnection As String
                Dim frmSQLDatabases As New frmOpenSQLAndSelectTable

                strConnection = MyProject.ProjectCurrentSelectedSqlDB.ConnectionString
                frmSQLDatabases.SQLConnection = strConnection
                frmSQLDatabases.NeedPickTableWhenLeave = False
                frmSQLDatabases.ConnectionTypeIndex = MyProject.ProjectCurrentSelectedDBTypeIndex
                frmSQLDatabases.ShowDialog()

            End If

        Catch ex As Exception
            MessageBox.Show( _
                    Err.Description, _
                    "Error: " & Err.Number.ToString, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub OpenDbFolder()

        Dim strFolder As String

        Try

            If MyProject.ProjectCurrentSelectedDBTypeIndex = 0 Then
                If Len(MyProject.ProjectCurrentSelectedDB) > 0 Then

                    strFolder = Path.GetDirectoryName(MyProject.ProjectCurrentSelectedDB)

                    If Directory.Exists(strFolder) Then
                        System.Diagnostics.Process.Start(strFolder)
                        Exit Sub
                    End If
                End If
            Else

                ' GetDirectoryName returns the parent of the given path, unless the path ends in a
                ' separator.
                strFolder = Path.GetDirectoryName(MyProject.DirectoryOfProjectCurrent)

                If Directory.Exists(strFolder) Then
                    System.Diagnostics.Process.Start(strFolder)
                    Exit Sub
                End If

            End If

            ' DB does not exist Or is !not accessible, open the config default folder
            strFolder = g_objEpiphinyConfig.DefaultTempFolder
            If Directory.Exists(strFolder) Then
                System.Diagnostics.Process.Start(strFolder)
            End If

        Catch ex As Exception
            MessageBox.Show( _
                    Err.Description, _
                    "Error: " & Err.Number.ToString, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub CopyAllMesgs()

        Dim intCount As Integer
        Dim strTemp As String

        Try
            strTemp = ""
            ' Non-empty slots are joined in slot order, which is not insertion order once the
            ' buffer has wrapped. Each message is preceded by CRLF, so the copied text begins with
            ' a line break.
            For intCount = 0 To UBound(strAllMsgs)
                If Len(strAllMsgs(intCount)) > 0 Then
                    strTemp = strTemp + vbCrLf + strAllMsgs(intCount)
                End If
            Next intCount
            Clipboard.SetDataObject(strTemp)

        Catch ex As Exception
            MessageBox.Show( _
                    Err.Description, _
                    "Error: " & Err.Number.ToString, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub StatusBar1_PanelClick( _
                    ByVal sender As System.Object, _
                    ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) _
                    Handles StatusBar1.PanelClick

        Try

            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()
            ElseIf e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
            ElseIf e.StatusBarPanel Is stpEnd Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
            ElseIf e.StatusBarPanel Is stpMessage Then
                ' The left half of the status bar steps back and the right half steps forward.
                If e.X > StatusBar1.Width / 2 Then
                    ShowNextMessage()
                Else
                    ShowLastMessage()
                End If

                ' Navigation runs before these checks. A double-click copies the full history, and
                ' a right-click copies the message just navigated to.
                If e.Clicks = 2 Then
                    CopyAllMesgs()
                End If

                If e.Button = MouseButtons.Right Then
                    Clipboard.SetDataObject(stpMessage.Text)
                End If
            ElseIf e.StatusBarPanel Is stpFront Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Status Bar"

    Public Sub InsertMessage( _
                    ByVal strGivenMessage As String, _
                    ByVal blnIsItAError As Boolean)

        Try

            If intAllMsgCount > UBound(strAllMsgs) Then
                ' Mod binds tighter than the subtraction, so this is (count Mod UBound) - 1. With
                ' UBound 99, a count of 100 gives 100 Mod 99 - 1 = 0, so writing wraps back to
                ' slot 0 and overwrites the oldest messages.
                intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
            End If

            If blnIsItAError Then
                ' Only errors are numbered, and the counter is never reset.
                intErrMsgCount += 1
                strAllMsgs(intAllMsgCount) = "Error (" + CStr(intErrMsgCount) + "): " + strGivenMessage
            Else
                strAllMsgs(intAllMsgCount) = strGivenMessage
            End If

            stpMessage.Text = strAllMsgs(intAllMsgCount)
            ' The view jumps to the newest message, so Back and Next start from here.
            intMsgIndex = intAllMsgCount
            intAllMsgCount += 1

        Catch ex As Exception

        End Try

    End Sub

    Private Sub ShowLastMessage()

        Try

            Dim intTempIndex As Integer
            intTempIndex = intMsgIndex
            ' Stepping back from slot 0 wraps to the last slot.
            If intTempIndex = 0 Then
                intTempIndex = UBound(strAllMsgs)
            Else
                intTempIndex -= 1
            End If

            ' Empty slots are not shown and the index stays put, so browsing stops at the edge of
            ' the filled history.
            If Not strAllMsgs(intTempIndex) Is Nothing AndAlso Len(strAllMsgs(intTempIndex)) <> 0 Then
                stpMessage.Text = strAllMsgs(intTempIndex)
                intMsgIndex = intTempIndex
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub ShowNextMessage()

        Try

            Dim intTempIndex As Integer
            intTempIndex = intMsgIndex
            ' Stepping forward from the last slot wraps to slot 0.
            If intTempIndex = UBound(strAllMsgs) Then
                intTempIndex = 0
            Else
                intTempIndex += 1
            End If

            If Not strAllMsgs(intTempIndex) Is Nothing AndAlso Len(strAllMsgs(intTempIndex)) <> 0 Then
                stpMessage.Text = strAllMsgs(intTempIndex)
                intMsgIndex = intTempIndex
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region " Tool Bar "

    Private Sub cboQueryTemplate_SelectedIndexChanged( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) _
                    Handles cboQueryTemplate.SelectedIndexChanged

        Dim strTemplatePath As String

        Try

            If cboQueryTemplate.SelectedIndex = -1 Or cboQueryTemplate.Items.Count = 0 Then
                ToolTip_frmQ.SetToolTip(cboQueryTemplate, "")
                Exit Sub
            End If

            ' SelectedItem is late-bound here, so the item must expose UITemplatePath or the call
            ' throws into the Catch.
            strTemplatePath = cboQueryTemplate.SelectedItem.UITemplatePath
            ToolTip_frmQ.SetToolTip(cboQueryTemplate, strTemplatePath)

            ' The template is applied only when it was read successfully.
            If ReadUITemplate_Query(strTemplatePath) Then
                AppllyUITemplate_Query()
            End If

        Catch ex As Exception
            MessageBox.Show( _
                    Err.Description, _
                    "Error: " & Err.Number.ToString, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub btnOpenTemplate_Query_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) _
                    Handles btnOpenTemplate_Query.Click

        OpenQueryTemplate()

    End Sub

    Private Sub btnSaveTemplate_Query_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) _
                    Handles btnSaveTemplate_Query.Click

        SaveQueryTemplate()

    End Sub

#End Region

End Class

End Namespace
