' Fills the form's right-click menus with details of the item selected in the parameter, unit and
' location lists, opens web searches for a selected name, and deletes every row for one selected
' location or parameter from the dataset's input table. Each popup handler rebuilds its captions
' and submenus from the selected list item every time the menu opens, reading that item's members
' by late binding. Both delete paths can start from a menu item or from the Delete key, and both
' run the same sequence: single-selection check, optional confirmation governed by chkAsk, a
' DELETE statement built from the name, name adjustment for the connection type, execution, then
' refresh and logging. Option Compare Text makes string comparisons in the file ignore case.
Option Compare Text

Imports MathParser

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region "Name Handling for tables and columns: SiteTable, DataTable, Location"

#End Region

    ''' <summary>
    ''' Rebuilds the name and CAS entries of the library parameter menu before it shows.
    ''' ParameterName, CasNum, AltNames and AltCasNums are resolved at run time on whatever object
    ''' the list holds, so an item lacking them raises an error that ends the handler.
    ''' </summary>
    Private Sub ctxShowMoreInfo_Parameter_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxShowMoreInfo_Parameter.Popup
        Dim intTemp1 As Integer
        Dim intTemp2 As Integer
        Dim strTemp1 As String
        Dim strTemp2 As String
        Dim strTemp3 As String

        Dim intInsertIndex As Integer
        Dim cntxMenuItem As MenuItem
        Dim intCASInsertIndex As Integer
        Dim cntxMenuItemUnitCollect As MenuItem

        Try

            If lstParameterFromLib.SelectedIndex <> -1 Then


                'Alt Names
                strTemp1 = lstParameterFromLib.SelectedItem.ParameterName.ToString

                strTemp2 = lstParameterFromLib.SelectedItem.CasNum.ToString

                ' Len treats Nothing as length 0, so a missing name falls back to the generic
                ' caption.
                If Len(strTemp1) <> 0 Then
                    cmnuOtherNames.Text = strTemp1


                Else
                    cmnuOtherNames.Text = "Parameter Name"
                End If
                'Need to protect user if Parameter is Null
                If Len(strTemp2) <> 0 Then
                    cmnuCAS.Text = strTemp1 & " CAS: " & strTemp2


                Else
                    cmnuCAS.Text = strTemp1 & " CAS number"
                End If

                'starts dealing with the menu itme for Alt Names
                cmnuOtherNames.MenuItems.Clear()

                ' The submenu was emptied just above, so alternates of a previously selected item
                ' never linger; this count decides whether it is rebuilt at all.
                intTemp1 = lstParameterFromLib.SelectedItem.AltNamesTotal


                If intTemp1 > 0 Then
                    ' The entry is taken out of the context menu at its current index and put back
                    ' at that same index once its submenu is filled, so it keeps its place among
                    ' its siblings. For example, an entry at index 1 with three alternate names is
                    ' removed, given three children, and reinserted at 1.
                    intInsertIndex = cmnuOtherNames.Index
                    ctxShowMoreInfo_Parameter.MenuItems.RemoveAt(intInsertIndex)


                    cmnuOtherNames.MenuItems.Clear()
                    cmnuOtherNames.Text = "Name: " & strTemp1 & " ..."
                    For intTemp2 = 0 To intTemp1 - 1

                        strTemp3 = lstParameterFromLib.SelectedItem.AltNames(intTemp2).ToString

                        cntxMenuItem = New MenuItem(strTemp3)


                        ' Each child is inserted at its loop index, so the children appear in the
                        ' order AltNames returns them.
                        cmnuOtherNames.MenuItems.Add(intTemp2, cntxMenuItem)
                        cmnuOtherNames.MenuItems.Item(intTemp2).Visible = False
                        cmnuOtherNames.MenuItems.Item(intTemp2).Visible = True


                        ' Only alternate names get this handler, and picking one copies its text
                        ' into txtSelectedParameterTo. The CAS children built below get no
                        ' handler.
                        AddHandler cntxMenuItem.Click, AddressOf cmnuAliasNameList_Click

                    Next

                    'For re-insert position purpose
                    ctxShowMoreInfo_Parameter.MenuItems.Add(intInsertIndex, cmnuOtherNames)

                End If

                'dealing with the menu itme for ALT CAS numbers...

                cmnuCAS.MenuItems.Clear()

                ' Same remove, rebuild and reinsert sequence as for names, driven by
                ' AltCasNumsTotal.
                intTemp1 = lstParameterFromLib.SelectedItem.AltCasNumsTotal


                If intTemp1 > 0 Then
                    intCASInsertIndex = cmnuCAS.Index
                    ctxShowMoreInfo_Parameter.MenuItems.RemoveAt(intCASInsertIndex)

                    cmnuCAS.MenuItems.Clear()
                    ' The caption becomes the primary CAS number plus the count, without the
                    ' parameter name. For example, CasNum "A" with two alternates gives "A [2]:".
                    cmnuCAS.Text = strTemp2 & " [" & intTemp1 & "]:"

                    For intTemp2 = 0 To intTemp1 - 1
                        strTemp3 = lstParameterFromLib.SelectedItem.AltCasNums(intTemp2).ToString

                        cntxMenuItemUnitCollect = New MenuItem(strTemp3)


                        cmnuCAS.MenuItems.Add(intTemp2, cntxMenuItemUnitCollect)
                        cmnuCAS.MenuItems.Item(intTemp2).Visible = False
                        cmnuCAS.MenuItems.Item(intTemp2).Visible = True

                    Next

                    'For re-insert position purpose
                    ctxShowMoreInfo_Parameter.MenuItems.Add(intCASInsertIndex, cmnuCAS)


                End If


            Else
                'Alt Names
                cmnuOtherNames.Text = "Parameter Name"
                'Need to protect user if Parameter is Null
                cmnuCAS.Text = "CAS number"

                'starts dealing with the menu itme for Alt Names
                cmnuOtherNames.MenuItems.Clear()

                'dealing with the menu itme for ALT CAS numbers...
                cmnuCAS.MenuItems.Clear()

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the CAS entry of the database parameter menu with the same remove, rebuild and
    ''' reinsert steps as the library menu, but reads the item through Items(index) rather than
    ''' SelectedItem.
    ''' </summary>
    Private Sub ctxShowMoreActions_Parameter_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxShowMoreActions_Parameter.Popup
        'Purpose: avoiding the unit list selection error agains the site. 
        Dim intTemp As Integer
        Dim intTemp1 As Integer
        Dim strTemp1 As String
        Dim strTemp2 As String
        Dim strTemp3 As String

        Dim intCASInsertIndex As Integer
        Dim cntxMenuItemCASfromDB As MenuItem
        Dim intIndex As Integer
        Dim intTempIndex As Integer

        Try

            If lstParameterFromDB.SelectedIndex <> -1 Then

                intTempIndex = -1

                ' The menu's Tag is read as text and converted to a list index. An empty Tag
                ' leaves -1, which means the current selection is used.
                If Len(ctxShowMoreActions_Parameter.Tag.ToString) > 0 Then
                    intTempIndex = CType(ctxShowMoreActions_Parameter.Tag.ToString, Integer)
                End If

                intTemp = lstParameterFromDB.SelectedIndex

                ' When the Tag index differs from the selection, the Tag index wins. For example,
                ' SelectedIndex 3 with Tag "5" reads item 5, while Tag "3" or an empty Tag reads
                ' item 3.
                If intTempIndex <> -1 Then
                    If intTempIndex <> intTemp Then
                        intTemp = intTempIndex
                    End If
                End If


                strTemp1 = lstParameterFromDB.Items.Item(intTemp).ParameterName.ToString
                strTemp2 = lstParameterFromDB.Items.Item(intTemp).CasNum.ToString


                'Need to protect user if Parameter is Null
                If Len(strTemp2) = 0 Then
                    cmnuCASfromDB.Text = strTemp1 & " CAS number"


                Else
                    cmnuCASfromDB.Text = strTemp1 & " CAS: " & strTemp2

                End If


                cmnuCASfromDB.MenuItems.Clear()

                intTemp1 = lstParameterFromDB.Items(intTemp).AltCasNumsTotal

                If intTemp1 > 0 Then
                    ' The entry is removed here and reinserted at the same index after its
                    ' children are added, so it keeps its position in the menu.
                    intCASInsertIndex = cmnuCASfromDB.Index
                    ctxShowMoreActions_Parameter.MenuItems.RemoveAt(intCASInsertIndex)

                    cmnuCASfromDB.MenuItems.Clear()
                    ' The count is appended to the caption set above. For example, "Benzene CAS:
                    ' A" with two alternates becomes "Benzene CAS: A [2]:".
                    cmnuCASfromDB.Text = cmnuCASfromDB.Text & " [" & intTemp1 & "]:"

                    For intIndex = 0 To intTemp1 - 1
                        strTemp3 = lstParameterFromDB.Items(intTemp).AltCasNums(intIndex).ToString

                        cntxMenuItemCASfromDB = New MenuItem(strTemp3)


                        cmnuCASfromDB.MenuItems.Add(intIndex, cntxMenuItemCASfromDB)
                        cmnuCASfromDB.MenuItems.Item(intIndex).Visible = False
                        cmnuCASfromDB.MenuItems.Item(intIndex).Visible = True

                    Next

                    'For re-insert position purpose
                    ctxShowMoreActions_Parameter.MenuItems.Add(intCASInsertIndex, cmnuCASfromDB)


                End If
            Else

                'Need to protect user if Parameter is Null
                cmnuCASfromDB.Text = "CAS number"


                'dealing with the menu itme for ALT CAS numbers...
                cmnuCASfromDB.MenuItems.Clear()

            End If

        Catch ex As Exception
            ' Inside a Catch, Err holds the caught exception, so the box shows its message, and
            ' the title shows the VB error number.
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub ctxShowMoreActions_Unit_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxShowMoreActions_Unit.Popup
        ' Starts with the "(Null)" placeholder, which remains whenever the selected unit's
        ' FieldDescription is empty.
        Dim strMediumField As String = "(Null)"

        Try
            ' With nothing selected, cmnuMedium keeps the caption from the previous popup.
            If lstUnitsFromDB.SelectedIndex = -1 Then Exit Sub

            If Len(lstUnitsFromDB.SelectedItem.FieldDescription.ToString) > 0 Then
                strMediumField = lstUnitsFromDB.SelectedItem.FieldDescription.ToString
            End If


            cmnuMedium.Text = "Medium: " & strMediumField

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Searches the web for the selected database parameter's name. Any exception from escaping or
    ''' launching is reported in a message box.
    ''' </summary>
    Private Sub cmnuSearchParameter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSearchWeb_Parameter.Click

        Try
            If lstParameterFromDB.SelectedIndex = -1 Then Exit Sub

            ' The parameter name is escaped and added to the query string. Process.Start passes the
            ' URL to the shell, which opens the default browser.
            Dim strCmdLine As String = "http://www.google.com/search?hl=en&q=" & Uri.EscapeDataString(CStr(lstParameterFromDB.SelectedItem.ParameterName))

            Process.Start(strCmdLine)


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same search for the library parameter list, and on failure shows a message that
    ''' adds a sentence before the error text.
    ''' </summary>
    Private Sub cmnuWeb_ParameterLib_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuWeb_ParameterLib.Click

        Try
            If lstParameterFromLib.SelectedIndex = -1 Then Exit Sub

            Dim strCmdLine As String = "http://www.google.com/search?hl=en&q=" & Uri.EscapeDataString(CStr(lstParameterFromLib.SelectedItem.ParameterName))


            Process.Start(strCmdLine)

        Catch ex As Exception
            MessageBox.Show("Unable to access google the item you selected." & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try
    End Sub


    ''' <summary>
    ''' Fills the library location menu in this order: a caption from the item's ToString, then the
    ''' coordinate system, easting and northing, then one child per alternate name. With no
    ''' selection, only the alias entry is reset and emptied, and the coordinate entries keep their
    ''' earlier text.
    ''' </summary>
    Private Sub ctxShowMoreInfo_Site_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxShowMoreInfo_Site.Popup
        Dim intAltNames As Integer
        Dim intIndex As Integer

        Try
            If lstLocationFromLib.SelectedIndex = -1 Then
                cmnuAlias.Text = "Name:"
                cmnuAlias.MenuItems.Clear()
                Exit Sub
            End If

            'Alias
            If Len(lstLocationFromLib.SelectedItem.ToString) <> 0 Then
                cmnuAlias.Text = lstLocationFromLib.SelectedItem.ToString
            Else
                cmnuAlias.Text = "Alias:"
            End If

            'Coordinate System
            If Len(lstLocationFromLib.SelectedItem.LocationCoordinatesName) <> 0 Then
                ' Len of a late-bound value that is Nothing yields 0, so missing coordinate data
                ' shows the bare caption instead.
                cmnuLocationCoorSystem.Text = "Coordinates: " & lstLocationFromLib.SelectedItem.LocationCoordinatesName
            Else
                cmnuLocationCoorSystem.Text = "Coordinates"
            End If

            ' Easting
            If Len(lstLocationFromLib.SelectedItem.LocationEast) <> 0 Then
                cmnuLocEast.Text = "East: " & lstLocationFromLib.SelectedItem.LocationEast
            Else
                cmnuLocEast.Text = "East"
            End If

            'Northing
            If Len(lstLocationFromLib.SelectedItem.LocationNorth) <> 0 Then
                cmnuLocNorth.Text = "North: " & lstLocationFromLib.SelectedItem.LocationNorth
            Else
                cmnuLocNorth.Text = "North"
            End If

            'Dealing with Alt Loc Names
            cmnuAlias.MenuItems.Clear()

            intAltNames = lstLocationFromLib.SelectedItem.AltNamesTotal

            ' With no alternates, the submenu stays empty. Items added below get no click handler,
            ' unlike the alternate parameter names.
            If intAltNames < 1 Then Exit Sub

            For intIndex = 0 To intAltNames - 1
                cmnuAlias.MenuItems.Add(lstLocationFromLib.SelectedItem.AltNames(intIndex))
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Searches on the item's LocationName member rather than on the ToString text used for the
    ''' alias caption.
    ''' </summary>
    Private Sub cmnuWeb_LocationLib_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuWeb_LocationLib.Click
        Dim strLocName As String
        Dim strCmdLine As String

        Try
            If lstLocationFromLib.SelectedIndex = -1 Then Exit Sub

            strLocName = lstLocationFromLib.SelectedItem.LocationName

            strCmdLine = "http://www.google.com/search?hl=en&q=" & Uri.EscapeDataString(strLocName)
            Process.Start(strCmdLine)


        Catch ex As Exception
            MessageBox.Show("Unable to access google the item you selected." & vbNewLine & Err.Description)

        End Try
    End Sub


    ''' <summary>
    ''' Wired at run time to each alternate-name item of the library parameter menu, and copies the
    ''' clicked item's caption into txtSelectedParameterTo. sender is read late-bound, so its Text
    ''' is resolved at run time.
    ''' </summary>
    Private Sub cmnuAliasNameList_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            txtSelectedParameterTo.Text = sender.text

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub




    ''' <summary>
    ''' Menu route to the location delete. The Delete key in the list reaches the same method.
    ''' </summary>
    Private Sub cmnuDeleteLocationFromDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDeleteLocationFromDB.Click
        DeleteSingleLocation()
    End Sub

    Private Sub lstLocationFromDB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstLocationFromDB.KeyDown
        'Deletes the currently selected site
        Try
            ' Only the Delete key acts, and every other key returns at once.
            If e.KeyCode <> Keys.Delete Then Exit Sub
            DeleteSingleLocation()

        Catch ex As Exception
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every row of the input data table whose location field equals the selected location,
    ''' not just one record. The steps run in a fixed order: selection checks, optional
    ''' confirmation, a WHERE clause from the name, connection-specific name adjustment, execution,
    ''' then refresh and logging.
    ''' </summary>
    Private Sub DeleteSingleLocation()

        Dim strSQL As String
        Dim strSQLTail As String

        Dim strSelectedLocation As String


        If lstLocationFromDB.SelectedIndex = -1 Then Exit Sub
        ' A multiple selection is refused, so exactly one value feeds the WHERE clause.
        If lstLocationFromDB.SelectedItems.Count > 1 Then
            MessageBox.Show("To avoid confusion, please select only ONE Location at a time.", "Add Alias", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' While chkAsk is ticked, the confirmation dialog appears first. The dialog's answers are
        ' read inside the Using block, before it is disposed.
        If chkAsk.Checked = True Then

            'Does confirmation form logic
            Using frmTemp As New frmConfirmDelete
                frmTemp.ShowDialog()
                ' The dialog's AskAgain is written back even when the delete is declined with No, so
                ' turning it off there also stops future prompts.
                chkAsk.Checked = frmTemp.AskAgain
                If frmTemp.ConfirmedDelete = False Then
                    Exit Sub
                End If
            End Using

        End If

        strSQLTail = ""

        Try

            strSelectedLocation = lstLocationFromDB.SelectedItem.ToString


            ' The table name is bracketed so names with spaces or reserved words still parse. The
            ' WHERE tail is appended after the name is examined.
            strSQL = "DELETE FROM " & "[" & InputDataTableName & "]" & " "


            ' An empty name could stand for stored empty strings or for Nulls, so the user is
            ' asked which rows to match.
            If Len(strSelectedLocation) = 0 Then
                Dim frmNull As New frmAskAboutNull
                frmNull.ShowDialog()

                ' Choice 0 matches empty strings, 1 matches Null, and 2 matches both. Any other
                ' choice leaves the tail empty, and nothing is deleted.
                If frmNull.UserChoiceIndex = 0 Then
                    strSQLTail = " WHERE [" & strLogicField_Location & "] =''"
                End If

                If frmNull.UserChoiceIndex = 1 Then
                    strSQLTail = " WHERE [" & strLogicField_Location & "] Is Null"
                End If

                If frmNull.UserChoiceIndex = 2 Then
                    strSQLTail = " WHERE [" & strLogicField_Location & "] Is Null OR [" & strLogicField_Location & "] =''"
                End If

                ' Leaving here still runs the Finally block, which only resets the cursor.
                If Len(strSQLTail) = 0 Then Exit Sub

            ElseIf InStr(strSelectedLocation, "'", CompareMethod.Text) = 0 Then
                ' dus not contain '
                strSQLTail = " WHERE [" & strLogicField_Location & "] = '" & strSelectedLocation & "'"
            Else
                ' Embedded single quotes are doubled so the name stays one SQL literal. For
                ' example, O'Hare becomes 'O''Hare'.
                strSQLTail = " WHERE [" & strLogicField_Location & "] = '" & Replace(strSelectedLocation, "'", "''") & "'"
            End If

            strSQL = strSQL & strSQLTail

            'Rectifies table and field name according to the type of connection string
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)


            Cursor = Cursors.WaitCursor
            ' A True result from RunQueryGeneral gates the refresh and the logging. On False,
            ' nothing on the form changes apart from the cursor reset.
            If modAction.RunQueryGeneral(strSQL, SelectedDataset.ConnectionString, "") = True Then

                ' The change timestamp is set before ForceRefreshWhenDatabaseChanged runs, so the
                ' refresh sees the new time.
                datTimeStampWhenDataFromDBChanged = Now()
                ForceRefreshWhenDatabaseChanged()

                ' Add this at the end of the LOG
                rtfLog.Text = rtfLog.Text & vbNewLine & " - SampleLocation Deleted: " & strSelectedLocation
                ' The deletion is written both to the log box and to the message area. For an
                ' empty name, nothing follows the colon.
                InsertMessage(" - SampleLocation Deleted: " & strSelectedLocation, False)


            End If

        Catch ex As Exception
            InsertMessage(Err.Description, True)
        Finally
            ' Restores the normal cursor whether the query succeeded, returned False or threw.
            Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Menu route to the parameter delete, which is shared with the Delete key handler below.
    ''' </summary>
    Private Sub cmnuDeleteParameterFromDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDeleteParameterFromDB.Click
        DeleteSingleParameter()
    End Sub

    Private Sub lstParameterFromDB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstParameterFromDB.KeyDown
        Try
            ' Keys other than Delete are ignored.
            If e.KeyCode <> Keys.Delete Then Exit Sub
            DeleteSingleParameter()

        Catch ex As Exception
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors DeleteSingleLocation with the same checks, confirmation, empty-name choice and quote
    ''' doubling, but matches rows on strLogicField_Parameter. Every row holding that parameter
    ''' value is removed.
    ''' </summary>
    Private Sub DeleteSingleParameter()

        Dim strSelectedParameter As String
        Dim strSQLTail As String
        Dim strSQL As String


        If lstParameterFromDB.SelectedIndex = -1 Then Exit Sub
        If lstParameterFromDB.SelectedItems.Count > 1 Then
            MessageBox.Show("To avoid confusion, please select only ONE parameter at a time.", "Delete", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If chkAsk.Checked = True Then

            'Does confirmation form logic
            Using frmTemp As New frmConfirmDelete
                frmTemp.ShowDialog()
                ' As with locations, AskAgain is copied back even when the delete is declined.
                chkAsk.Checked = frmTemp.AskAgain
                If frmTemp.ConfirmedDelete = False Then
                    Exit Sub
                End If
            End Using
        End If


        strSQLTail = ""

        Try


            strSelectedParameter = lstParameterFromDB.SelectedItem.ToString


            strSQL = "DELETE FROM " & "[" & InputDataTableName & "]" & " "


            ' An empty parameter name is resolved through frmAskAboutNull. Only choices 0, 1 and 2
            ' produce a WHERE clause.
            If Len(strSelectedParameter) = 0 Then
                Dim frmNull As New frmAskAboutNull
                frmNull.ShowDialog()

                ' Choice 0 matches empty strings, 1 matches Null, and 2 matches both. Any other
                ' choice leaves the tail empty, and nothing is deleted.
                If frmNull.UserChoiceIndex = 0 Then
                    strSQLTail = " WHERE [" & strLogicField_Parameter & "] =''"
                End If

                If frmNull.UserChoiceIndex = 1 Then
                    strSQLTail = " WHERE [" & strLogicField_Parameter & "] Is Null"
                End If

                If frmNull.UserChoiceIndex = 2 Then
                    strSQLTail = " WHERE [" & strLogicField_Parameter & "] Is Null or [" & strLogicField_Parameter & "] =''"
                End If

                If Len(strSQLTail) = 0 Then Exit Sub

            ElseIf InStr(strSelectedParameter, "'", CompareMethod.Text) = 0 Then
                ' dus not contain '
                strSQLTail = " WHERE [" & strLogicField_Parameter & "] = '" & strSelectedParameter & "'"
            Else
                ' Quote doubling turns a name like it's into 'it''s', so the literal ends where
                ' intended.
                strSQLTail = " WHERE [" & strLogicField_Parameter & "] = '" & Replace(strSelectedParameter, "'", "''") & "'"
            End If


            strSQL = strSQL & strSQLTail

            'Rectifies table and field name according to the type of connection string
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)


            Cursor = Cursors.WaitCursor

            ' Only a successful query updates the timestamp, refreshes the form and logs the
            ' parameter.
            If modAction.RunQueryGeneral(strSQL, SelectedDataset.ConnectionString, "") = True Then

                datTimeStampWhenDataFromDBChanged = Now()
                ForceRefreshWhenDatabaseChanged()

                ' Add this at the end of the LOG
                rtfLog.Text = rtfLog.Text & vbNewLine & " - SampleParameter Deleted: " & strSelectedParameter
                InsertMessage(" - SampleParameter Deleted: " & strSelectedParameter, False)

            End If

        Catch ex As Exception
            InsertMessage(Err.Description, True)

        Finally
            ' The wait cursor is always cleared here, including after an early Exit Sub from the
            ' null-choice branch.
            Cursor = Cursors.Default

        End Try

    End Sub

#Region " frmReport : properties and general subs "


#End Region


End Class
