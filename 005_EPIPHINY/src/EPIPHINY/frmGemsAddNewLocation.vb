Imports System.Data.OleDb

Namespace EPIPHINY
Public Class frmGemsAddNewLocation
    Private m_blnUserCanceled As Boolean    'if user click cancel button to leave the form
    Public Property UserCanceled As Boolean 'if user click cancel button to leave the form
        Get
            Return m_blnUserCanceled
        End Get
        Set(value As Boolean)
            m_blnUserCanceled = value
        End Set
    End Property

    Private strBigMsg As String             'big help message

    'for connection 
    Private strConnection As String         'connection string for ADODB
    Private dstShowResult As New DataSet
    Public dtbResult As DataTable           'the datastructure to hold the result retrieved from the database
    Private adpCurrentQueryResult As New OleDbDataAdapter   'it is the mediator between database and dataset
    Private cmdbCurrentDb As New OleDbCommandBuilder 'datatable
    Private blnStartReact As Boolean        'if start reacment

    Private strColl As New AutoCompleteStringCollection  'use for AutoCompleteMode

 
#Region "About the Form"

    'user leaves the form without adding
    Private Sub btnCancel_Click(sender As Object, e As System.EventArgs) Handles btnCancel.Click
        UserCanceled = True
        Me.Close()
    End Sub

    'user finishes and leaves the form
    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        UserCanceled = False
        Me.Close()
    End Sub

    'do the clean-up work like save info if user click the button without procedding to the next page
    Private Sub frmGemsAddNewLocation_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' On Cancel at the prompt, e.Cancel is set and the code falls through; neither the No nor
        ' the Yes branch runs, so the form stays open with nothing written. On Yes the form closes
        ' even if AddSiteToTwoTables returns False.
        Try
            'if user click "cancel" button in this page or no site name, leave without problem
            If UserCanceled Then Exit Sub
            ' Reached after OK or the window's close box. Only a nonblank name not already in
            ' cboSiteList is offered for saving, so a name just added with Add is not offered
            ' again.
            If Len(txtSampleLocationName.Text) = 0 Then Exit Sub

            'check if the name is valid
            If Not CheckNewSiteName(txtSampleLocationName.Text, False) Then Exit Sub

            'check if ask user if want to save it before leave the form
            Dim result As DialogResult = MessageBox.Show("Do you want to add site " & txtSampleLocationName.Text & " before leaving?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            'if the user cancel, stay there and not start following up success.
            If result = DialogResult.Cancel Then e.Cancel = True

            'if the user click NO, leave without saving
            If result = DialogResult.No Then Exit Sub

            'if the user click YES, saved, and then leave
            If result = DialogResult.Yes Then AddSiteToTwoTables()

        Catch ex As Exception
            ' Inside Catch, Err reflects the caught exception, so Err.Description is its message.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    'load the page
    Private Sub frmGemsAddNewLocation_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Try
            ' Reset on each load so a Cancel from an earlier showing of this instance does not
            ' skip the save prompt.
            UserCanceled = False        'reset the user cancel variable as not clicking cancel button
            blnStartReact = False       'it still in PopulateComboBox...() phase, stop reaction from user input

            'always to update connection to the current database path for this project
            g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB
            ' Rebuilt on every load from the project's currently selected database. The site list
            ' is read from that file, and the inserts use the same path through RunQueryInAccess.
            strConnection = g_objConnString.ConnectionString

            'get all site from tSampleLocation and put it in a Combobox, not displayed.
            PopulateLocationFromGemsTable("tSampleLocation", "SiteID", cboSiteList)
            txtSampleLocationName.AutoCompleteCustomSource = strColl

            'get site class from valid value list file
            Dim strClassTemplatePath As String = g_strApplPath & "\Templates\Geology\SampleLocation_SiteClass.xml"
            lnkSampleLocationClass.Tag = strClassTemplatePath
            PopulateComboBoxWithVVL(strClassTemplatePath, cboSiteClass)

            'get site type from valid value list file
            Dim strTypeTemplatePath As String = g_strApplPath & "\Templates\Geology\SampleLocation_SiteType.xml"
            lnkSampleLocationType.Tag = strTypeTemplatePath
            PopulateComboBoxWithVVL(strTypeTemplatePath, cboSiteType)

            'set big help message
            strBigMsg = "Enter the new sample location name.  " & _
                "Enter the new sample location class from the pulldown list. " & _
                "New location classes can be added in Lookups.  " & _
                "Add a sample location type from the pulldown list.  " & _
                "No sample location type is required unless there is a value in the pulldown list.  " & _
                "Additional location types can be added in Lookups.  " & _
                "Sample location type is a sub-definition of sample location class. " & _
                "When done press 'Add' to add the site to the database."
            lblHelp.Text = strBigMsg

            'start the reaction function for the page
            blnStartReact = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    'wrapper for value click or press enter
    Private Sub btnAdd_Click(sender As Object, e As System.EventArgs) Handles btnAdd.Click
        Try
            'check if the name is valid
            If Not CheckNewSiteName(txtSampleLocationName.Text, True) Then
                ' Cleared for both blank and duplicate names; with blnGivenShowMsg True the user
                ' has already been told which.
                txtSampleLocationName.Text = ""
                Exit Sub
            End If

            'save the site name then clear it right after adding
            Dim strSaveSiteName As String = txtSampleLocationName.Text

            'add the site into the two table
            If AddSiteToTwoTables() Then
                'update the combo box
                cboSiteList.Items.Add(strSaveSiteName)
                ' Both lists take the new name so the duplicate check and autocomplete include it
                ' without reloading from the database.
                strColl.Add(strSaveSiteName)
                lblHelp.Text = "Site " & strSaveSiteName & " is added to table tSampleLocation and tWell successfully."
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
#End Region

#Region "Self-Built Function"
    'add the site info into database
    Private Function AddSiteToTwoTables() As Boolean
        Try
            Dim strSiteName As String = txtSampleLocationName.Text
            'get values from screen, so it is needed for combobox relied on validvaluelist file
            Dim strSiteClass As String = ""
            ' Reads the selected item rather than Text, so a value typed into the editable combo
            ' counts as no selection and stores "".
            If cboSiteClass.SelectedIndex <> -1 Then strSiteClass = cboSiteClass.Items(cboSiteClass.SelectedIndex).ToString
            Dim strSiteType As String = ""
            If cboSiteType.SelectedIndex <> -1 Then strSiteType = cboSiteType.Items(cboSiteType.SelectedIndex).ToString

            'Add the name into tSampleLocation table
            Dim strSqlCommand As String = "INSERT INTO tSampleLocation (SiteID, SiteClass, SiteType) SELECT '" & _
                Replace(strSiteName, "'", "''") & "' AS Expr1, '" & Replace(strSiteClass, "'", "''") & "' AS Expr2, '" & Replace(strSiteType, "'", "''") & "' AS Expr3"
            ' Single quotes are doubled so a name stays inside its SQL literal, e.g. Pond 'A'
            ' becomes 'Pond ''A'''. Site type is written both to SiteType here and to
            ' tWell.WellType. An unselected class or type is stored as an empty string, not Null.
            If Not RunQueryInAccess(strSqlCommand, MyProject.ProjectCurrentSelectedDB) Then Return False

            'Add the name into tWell table
            strSqlCommand = "INSERT INTO tWell (SiteID, WellType) SELECT '" & _
                Replace(strSiteName, "'", "''") & "' AS Expr1, '" & Replace(strSiteType, "'", "''") & "' AS Expr2"
            ' Runs only after the tSampleLocation insert succeeded. If this one fails, that row
            ' stays in tSampleLocation and False is returned; nothing here undoes it.
            If Not RunQueryInAccess(strSqlCommand, MyProject.ProjectCurrentSelectedDB) Then Return False

            'try to implement all function, meaning everything is fine
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try
    End Function

    'return all field from tSampleLocation table, list that comboxt, a.k.a. dropdown list
    Private Sub PopulateLocationFromGemsTable(ByVal strGivenTableName As String, ByVal strGivenFieldName As String, ByRef objGivenComboBox As ComboBox)
        ' Table and field names go into the SQL unquoted, so callers must pass plain identifiers.
        Try
            'set SQL command
            Dim strSqlCommand As String = "SELECT DISTINCT " & strGivenFieldName & " FROM " & strGivenTableName & " ORDER BY " & strGivenFieldName

            'open the connection to the database
            Using mobjConnection As New OleDbConnection(strConnection)
            mobjConnection.Open()

            'fill out data
            adpCurrentQueryResult.SelectCommand = New OleDbCommand(strSqlCommand, mobjConnection)
            cmdbCurrentDb = New OleDbCommandBuilder(adpCurrentQueryResult)
            dstShowResult.Clear()
            adpCurrentQueryResult.Fill(dstShowResult, "CurrentQueryResult")
            dtbResult = dstShowResult.Tables("CurrentQueryResult")

            'see if it is empty, if not empty, start insert it.  
            If dtbResult Is Nothing Then Exit Sub
            objGivenComboBox.Items.Clear()
            Dim strInsertString As String = ""
            For intRowCount = 0 To dtbResult.Rows.Count - 1
                ' A Null SiteID becomes "" through DBNull.ToString, giving an empty entry. Blank
                ' names are refused before the duplicate check, so it never matches.
                strInsertString = dtbResult.Rows(intRowCount).Item(0).ToString
                objGivenComboBox.Items.Add(strInsertString)
                ' strColl is filled here, before Load assigns it as the textbox's custom source.
                strColl.Add(strInsertString)
            Next

            'close the connection
            mobjConnection.Close()
            End Using

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    'populate the combo box with the given Vaid Value List and return T/F if successful
    Private Function PopulateComboBoxWithVVL(ByVal strGivenTemplateFilePath As String, ByRef objGivenComboBox As ComboBox) As Boolean
        Try
            'create arraylist to grab value
            Dim listValidValueList As New ArrayList

            'open vvl file and grab values into the arraylist
            If Not OpenValidValueListTemplate(strGivenTemplateFilePath, listValidValueList) Then
                ' On failure or an empty list the combo keeps its previous items, because Clear is
                ' reached only once there are values to add.
                Return False        'fail to open valid value list template file
            End If

            'make sure the list is good and ready to create combox list
            If listValidValueList Is Nothing OrElse listValidValueList.Count = 0 Then Return False

            'populate combo box
            objGivenComboBox.Items.Clear()
            For counter = 0 To listValidValueList.Count - 1
                objGivenComboBox.Items.Add(listValidValueList.Item(counter))
            Next

            'success populate combo box
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try
    End Function

    'when site class has been changed, reset site type
    Private Sub cboSiteClass_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboSiteClass.SelectedIndexChanged
        ' Filling the combos during Load clears their items, which can raise this event;
        ' blnStartReact keeps that from clearing site type. After Load, refilling the class list
        ' from the editor also clears the type selection.
        Try
            'if screen not ready start yet
            If Not blnStartReact Then Exit Sub

            'reset the combox
            cboSiteType.SelectedIndex = -1

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    'provide more infomation on help
    Private Sub btnCancel_MouseHover(sender As Object, e As System.EventArgs) Handles btnCancel.MouseHover
        Try
            lblHelp.Text = "This button will cancel the command and close the form."

        Catch ex As Exception

        End Try
    End Sub

    'return to the original big help message upon mouse hover
    Private Sub ShowBig_MouseHover(sender As Object, e As System.EventArgs) Handles txtSampleLocationName.MouseHover, cboSiteType.MouseHover, Label1.MouseHover, btnOK.MouseHover, btnAdd.MouseHover, cboSiteList.MouseHover, cboSiteClass.MouseHover, lnkSampleLocationType.MouseHover, lnkSampleLocationClass.MouseHover
        Try
            lblHelp.Text = strBigMsg

        Catch ex As Exception

        End Try
    End Sub

    'check the site name when press end or enter key
    Private Sub txtSampleLocationName_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSampleLocationName.KeyUp
        ' End or Enter runs the check with messages shown, so pressing either in an empty box
        ' reports "Invalid Site Name."
        Try
            'if press end key, do the check and if the value is not a good site name, clear its content
            If e.KeyCode = Keys.[End] OrElse e.KeyCode = Keys.Enter Then
                'check if the name is valid
                If Not CheckNewSiteName(txtSampleLocationName.Text, True) Then txtSampleLocationName.Text = ""
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    'return T/F if the site name is qualified to be added 
    Private Function CheckNewSiteName(ByVal strGivenName As String, ByVal blnGivenShowMsg As Boolean) As Boolean
        Try
            'if the given name is nothing or blank, return false
            If strGivenName Is Nothing OrElse Len(strGivenName) = 0 Then
                If blnGivenShowMsg Then
                    MessageBox.Show("Invalid Site Name.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Return False
            End If

            'it might add multiple records for the same site.  Search the whole table before do the insert.
            Dim blnSiteExisted As Boolean = False       'reset the sign
            For counter = 0 To cboSiteList.Items.Count - 1
                ' Case-insensitive: "MW-1" matches an existing "mw-1". Nothing is trimmed, so "
                ' MW-1" passes. The list holds names loaded at open plus those added here, so
                ' names added elsewhere after the form opened are not seen.
                If strGivenName.ToLower = cboSiteList.Items(counter).ToString.ToLower Then
                    blnSiteExisted = True
                    Exit For
                End If
            Next
            If blnSiteExisted Then
                If blnGivenShowMsg Then
                    MessageBox.Show("Site " & strGivenName & " is already in the table tSampleLocation and tWell.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Return False
            End If

            'if a continue action
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    'open the validvaluelist wizard
    Private Sub lnkSampleLocationClass_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSampleLocationClass.LinkClicked
        Try
            Dim strCurrentVvlPath As String = lnkSampleLocationClass.Tag.ToString

            'call the form to open the value lisr
            If OpenValidValueListTemplateFileInSingleEditor(strCurrentVvlPath) Then
                'if user save it, then update the current valid value list in the GUI
                lnkSampleLocationClass.Tag = strCurrentVvlPath
                ' Tag carries the list path between clicks. The editor may hand back a different
                ' path, and storing it makes the next click open that file.
                PopulateComboBoxWithVVL(strCurrentVvlPath, cboSiteClass)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    'open the validvaluelist wizard
    Private Sub lnkSampleLocationType_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSampleLocationType.LinkClicked
        Try
            Dim strCurrentVvlPath As String = lnkSampleLocationType.Tag.ToString

            'call the form to open the value lisr
            If OpenValidValueListTemplateFileInSingleEditor(strCurrentVvlPath) Then
                'if user save it, then update the current valid value list in the GUI
                lnkSampleLocationType.Tag = strCurrentVvlPath
                PopulateComboBoxWithVVL(strCurrentVvlPath, cboSiteType)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    'open selected vvl template path in single value editor; return True if the user saved changes
    Private Function OpenValidValueListTemplateFileInSingleEditor(ByRef strGivenTemplatePath As String, Optional ByVal blnGivenUserCanChangeCurrentVVL As Boolean = False) As Boolean
        Try
            'open a form to do data insertion
            Dim obj As New EltaTix.frmValidValueListManagement With {.UserOpenAsSingle = True, _
                                    .UserCurrentWorkingOnTemplateFilePath = strGivenTemplatePath, _
                                    .SelectedDialogueTitle = g_objPublic.EPI_PRODUCTNAME, _
                                    .SelectedLocalAiFolder = g_objAiFolder}
            ' Modal, so the path and refresh flag below are read only after the editor closes.
            obj.ShowDialog()

            'if user does nothing, return without change
            If Not obj.UserUpdatedInfoAndNeedRefresh Then Return False

            'receive the updated template file path and inform the parent page the save is success
            strGivenTemplatePath = obj.UserCurrentWorkingOnTemplateFilePath
            ' Always True here, given the check above.
            Return obj.UserUpdatedInfoAndNeedRefresh

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

#End Region

End Class
End Namespace
