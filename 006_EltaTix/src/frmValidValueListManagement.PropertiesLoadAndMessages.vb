Option Compare Text
Option Explicit On

Partial Public Class frmValidValueListManagement
    Inherits System.Windows.Forms.Form

#Region "Data Access and Property"
    '------------------------------------------
    '' for final outcome
    Public Property WorkingOnGroupHasBeenChanged() As Boolean
        Get
            Return m_blnWorkingOnGroupChanged
        End Get
        Set(ByVal Value As Boolean)
            m_blnWorkingOnGroupChanged = Value
        End Set
    End Property
    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCanceled
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserCanceled = Value
        End Set
    End Property
    Public Property UserUpdatedInfoAndNeedRefresh() As Boolean
        Get
            Return m_blnUserUpdatedInfoAndNeedRefresh
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserUpdatedInfoAndNeedRefresh = Value
        End Set
    End Property
    ''' <summary>
    ''' Get the one user working on now, not all in the merged list.
    ''' </summary>
    Public Property UserOpenAsSingle() As Boolean
        Get
            Return m_blnUserOpenAsSingle
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserOpenAsSingle = Value
        End Set
    End Property
    ''' <summary>
    ''' get the template in string form (or the original group before changed)
    ''' </summary>
    Public Property UserCurrentWorkingOnTemplateFilePath() As String
        Get
            Return m_strCurrentTemplatePath
        End Get
        Set(ByVal Value As String)
            m_strCurrentTemplatePath = Value
        End Set
    End Property
    ''' <summary>
    ''' get the single selected one (and the original before changed)
    ''' </summary>
    Public Property SelectedValidValueListItem() As clsValidValueList
        Get
            Return m_objSelectedVVL
        End Get
        Set(ByVal Value As clsValidValueList)
            ' The setter calls CopyFrom on the object already held instead of replacing the
            ' reference, so m_objSelectedVVL must hold an object before anything is assigned here,
            ' or the call throws.
            m_objSelectedVVL.CopyFrom(Value)
        End Set
    End Property
    Public Property UserSimpleChangeTableAndFieldNameBeTreatedAsChange() As Boolean
        Get
            Return m_blnSimpleChangeTableAndFieldNameBeTreatedAsChange
        End Get
        Set(ByVal Value As Boolean)
            m_blnSimpleChangeTableAndFieldNameBeTreatedAsChange = Value
        End Set
    End Property

    ''' <summary>
    ''' final return.
    ''' </summary>
    Public Property UserFinalSelectedValidValueListItem() As clsValidValueList
        Get
            Return m_objFinalSelectedVVL
        End Get
        Set(ByVal Value As clsValidValueList)
            ' Same rule as SelectedValidValueListItem: m_objFinalSelectedVVL must already hold an
            ' object, because the setter calls CopyFrom on it.
            m_objFinalSelectedVVL.CopyFrom(Value)
        End Set
    End Property
    Public Property SelectedDialogueTitle() As String
        Get
            Return m_strTitle
        End Get
        Set(ByVal Value As String)
            m_strTitle = Value
        End Set
    End Property
    Public Property SelectedLocalAiFolder() As clsAiFolder
        Get
            Return m_objLocalAiFolder
        End Get
        Set(ByVal Value As clsAiFolder)
            m_objLocalAiFolder = Value
        End Set
    End Property


#End Region


#Region "Buttons on the top"

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel and OK only set the flag and close; what gets saved and what is reported is
        ' decided in FormClosing.
        UserCanceled = True
        Me.Close()
        Return
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        UserCanceled = False
        Me.Close()
        Return
    End Sub

    Private Sub frmValidValueListManagement_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim objSelectionOnScreen As clsValidValueList
        Dim objFinalActual As clsValidValueList
        Dim myDialogResult As System.Windows.Forms.DialogResult

        Try
            ' check ok first or 
            objFinalActual = New clsValidValueList
            ' The snapshot is taken before the combo values are written below, so the SimplySameAs
            ' test compares against the item as it was when the dialog opened.
            objFinalActual.CopyFrom(UserFinalSelectedValidValueListItem)

            ' ok, assign select table and fieldname and field value
            If Me.cboSelectedFieldFromDB.SelectedIndex <> -1 Then
                If UserSimpleChangeTableAndFieldNameBeTreatedAsChange = True Then
                    If Me.UserCanceled = False Then
                        ' TableName and FieldName are resolved at run time on the combo item, so
                        ' every item put in the combo must expose both members.
                        Me.UserFinalSelectedValidValueListItem.FieldTableName = Me.cboSelectedFieldFromDB.Items(Me.cboSelectedFieldFromDB.SelectedIndex).TableName.ToString
                        Me.UserFinalSelectedValidValueListItem.FieldName = Me.cboSelectedFieldFromDB.Items(Me.cboSelectedFieldFromDB.SelectedIndex).FieldName.ToString
                        Me.UserFinalSelectedValidValueListItem.FieldValidValue = Me.txtValidValueListAsCurrentWorkingOn.Tag.ToString
                    End If
                End If
            End If

            ' then check if has been changed from the working copy
            If Me.WorkingOnGroupHasBeenChanged Then
                myDialogResult = MessageBox.Show("Do you want to save the changes?", Me.SelectedDialogueTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If myDialogResult = DialogResult.No Then
                    Return
                    ' go to form closed procedure
                End If
                If myDialogResult = DialogResult.Cancel Then
                    ' Setting e.Cancel keeps the dialog open with the changes still pending.
                    e.Cancel = True
                    Return
                    ' stay
                End If
                If myDialogResult = DialogResult.Yes Then
                    Me.SaveWorkingOnGroup(False)
                    Return
                    ' go to form closed procedure
                End If
            Else


                ' An unchanged final item reports the dialog as canceled even after OK, so the
                ' caller only refreshes when something really differs.
                If Me.UserFinalSelectedValidValueListItem.SimplySameAs(objFinalActual) = True Then
                    Me.UserCanceled = True
                Else
                    Me.UserUpdatedInfoAndNeedRefresh = True
                End If
            End If
        Catch ex As Exception
            ' After an error the close still goes ahead, because e.Cancel is left unset.
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' this procedure is to control not actually modify the file but the object. Means to let the object -  
    ''' the final result just shows, it just shows. after that, depending on:
    ''' 1- user press save: to whatever the selected file be.
    ''' 2- user press ok: to the path to object or the file.
    ''' 3- user press cancel: nothing at all.
    ''' 4- user close the form or press exit: judging by any changes or not during this period
    ''' </summary>
    Private Sub frmValidValueListManagement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i, j As Integer

        Try
            ' initial start
            Me.UserCanceled = False
            Me.WorkingOnGroupHasBeenChanged = False
            Me.blnStartReact = False

            ' first need the current working on -> gord or template_TFD_Main.xml
            If Len(Me.UserCurrentWorkingOnTemplateFilePath) = 0 Then
                Me.txtValidValueListAsCurrentWorkingOn.Text = ""
                Me.txtValidValueListAsCurrentWorkingOn.Tag = ""
            Else
                ' if tag, check its right or not
                If Me.PreScanVVLTemplate(Me.UserCurrentWorkingOnTemplateFilePath, Me.blnWorkingOnTemplateFileAsTFD, Me.aFieldValueVVLFromDB, Me.cboSelectedFieldFromDB) = False Then
                    ' error found
                    Me.UserCanceled = True
                    Me.Close()
                    Return
                End If
                Me.txtValidValueListAsCurrentWorkingOn.Text = IO.Path.GetFileName(Me.UserCurrentWorkingOnTemplateFilePath)
                Me.txtValidValueListAsCurrentWorkingOn.Tag = Me.UserCurrentWorkingOnTemplateFilePath
                Me.InsertMessage("Current working on Valid Value List File Path: " + Me.UserCurrentWorkingOnTemplateFilePath, False)
            End If
            Me.ToolTip1.SetToolTip(Me.txtValidValueListAsCurrentWorkingOn, "Double click to open file: " + Me.txtValidValueListAsCurrentWorkingOn.Tag.ToString())


            ' second, show current working group list if not given in form, load the one coming from thru xmlrecord file
            ' third, wait for further action.
            ' then the rest of design.
            Me.lstAllValuesWorkingOn.ContextMenu = Me.ctxWorkingOnItem


            ' set controls
            ' ok, if vvl exist, find it and fill in, if not, the first one
            Me.SwitchWithSingleOrDouble(Me.UserOpenAsSingle)
            ' Turned on only after the first layout switch, so any GetProgressBarReady call made
            ' while that switch runs returns early.
            Me.blnStartReact = True
            ' All three parts must be non-empty to restore an earlier choice; otherwise the first
            ' combo entry is selected.
            If Not Me.SelectedValidValueListItem Is Nothing AndAlso Len(Me.SelectedValidValueListItem.FieldTableName) > 0 AndAlso Len(Me.SelectedValidValueListItem.FieldName) > 0 AndAlso Len(Me.SelectedValidValueListItem.FieldValidValue) > 0 Then
                If Me.cboSelectedFieldFromDB.Items.Count > 0 Then
                    ' just set a base, the first one
                    j = 0
                    ' one by one
                    For i = 0 To Me.cboSelectedFieldFromDB.Items.Count - 1 Step 1
                        ' if found
                        If Me.cboSelectedFieldFromDB.Items(i).ToString().ToLower = Me.SelectedValidValueListItem.FieldTableName.ToLower + "." + Me.SelectedValidValueListItem.FieldName.ToLower Then
                            j = i
                            Exit For
                        End If
                    Next
                    ' set
                    Me.cboSelectedFieldFromDB.SelectedIndex = j

                    ' and value
                    j = 0
                    ' just set a base, check for its validValue
                    If Me.lstAllValuesWorkingOn.Items.Count > 0 Then
                        For i = 0 To Me.lstAllValuesWorkingOn.Items.Count - 1 Step 1
                            ' Same fallback for the value: with no case-insensitive match the
                            ' first list item is selected.
                            If Me.lstAllValuesWorkingOn.Items(i).ToString.ToLower = Me.SelectedValidValueListItem.FieldValidValue.ToLower Then
                                j = i
                                Exit For
                            End If
                        Next
                        Me.lstAllValuesWorkingOn.SelectedIndex = j
                    End If
                    ' done
                    Return
                End If
            Else
                If Me.cboSelectedFieldFromDB.Items.Count > 0 Then
                    Me.cboSelectedFieldFromDB.SelectedIndex = 0
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.UserCanceled = True
            Me.Close()
        End Try

    End Sub

#End Region

#Region "Main Controls Panel"

    ''' <summary>
    ''' When in the small mode
    ''' </summary>
    Private Sub cmnuOpenOtherVVL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenOtherVVL.Click
        Try
            ' if already now is double, then return
            If Me.UserOpenAsSingle = True Then
                Me.SwitchWithSingleOrDouble(False)
            Else
                ' do nothing
                Return
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' When in the big mode
    ''' </summary>
    Private Sub cmnuWorkWithOneVVL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuWorkWithOneVVL.Click
        Try
            ' if already now is single, then return
            If Me.UserOpenAsSingle = True Then
                ' do nothing
                Return
            Else
                Me.SwitchWithSingleOrDouble(True)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' input as string, either single or double
    ''' </summary>
    ''' <param name="bonGivenUserAskedShowingSingle"></param>
    Private Sub SwitchWithSingleOrDouble(ByVal bonGivenUserAskedShowingSingle As Boolean)

        Try

            If bonGivenUserAskedShowingSingle = True Then
                ' ok, assign it the width of the Panel2
                Me.btnOptions.Tag = CStr(Me.SplitContainer_right_UD.Panel2.Width)

                Me.Size = New System.Drawing.Size(Me.Size.Width - Me.SplitContainer_right_UD.Panel2.Width, Me.Size.Height)
                SplitContainer_All.Panel2Collapsed = True
                SplitContainer_left_UD.Panel2Collapsed = True


                ' assign the single selected one
                If Me.optShowAll_DB.Checked = False Then
                    Me.optShowAll_DB.Checked = True
                End If

                ' set variable 
                Me.UserOpenAsSingle = True
            Else

                ' make the form size bigger
                Me.Size = New System.Drawing.Size(Me.Size.Width + CInt(Me.btnOptions.Tag), Me.Size.Height)

                ' got it, don't worry about the event it may trigger to react due to the vvl list changed,that's it changed.
                SplitContainer_All.Panel2Collapsed = False
                SplitContainer_left_UD.Panel2Collapsed = False

                ' set variable 
                Me.UserOpenAsSingle = False

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Message and status bar"
    Private Sub cmnuCopyAllMsgToClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyAllMsgToClipBoard.Click
        Me.CopyAllMesgs()
    End Sub
    Private Sub CopyAllMesgs()
        Dim strMsg As String
        Dim i As Integer

        Try
            ' copy all msgArry to clipboard
            strMsg = ""
            ' Messages are joined in slot order, so after the buffer wraps the text is not in the
            ' order they were added. Empty slots are skipped, and each message is preceded by CR
            ' LF, so the copied text starts with a line break.
            For i = 0 To UBound(Me.strAllMsgs)
                If Len(Me.strAllMsgs(i)) > 0 Then
                    strMsg = strMsg + ChrW(13) + ChrW(10) + Me.strAllMsgs(i)
                End If
            Next
            Clipboard.SetDataObject(strMsg)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Private Sub GetProgressBarReady(ByVal intGivenMax As Integer, ByVal intGivenMargin As Integer, ByVal intGivenStep As Integer)
        Try
            ' The cursor is reset first, so an early return before start-up leaves the default
            ' cursor.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            If Me.blnStartReact = False Then
                Return
            End If
            Me.stpMessage.Style = StatusBarPanelStyle.OwnerDraw
            Me.ProgressBar1.Visible = True
            Me.StatusBar1.Refresh()

            ' The margin raises the maximum beyond the given count, and the bar starts one step
            ' above 1. For example, max 100, margin 5 and step 1 give Maximum 105 with Value
            ' starting at 2.
            Me.ProgressBar1.Maximum = intGivenMax + intGivenMargin
            Me.ProgressBar1.Step = intGivenStep
            Me.ProgressBar1.Value = 1
            Me.ProgressBar1.PerformStep()

            Me.Cursor = Cursors.WaitCursor
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TurnOffProgressbar()
        Try
            Me.stpMessage.Style = StatusBarPanelStyle.Text
            Me.ProgressBar1.Visible = False
        Catch ex As Exception

        Finally
            ' Finally restores the default cursor even if hiding the bar fails.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick

        Try
            If e.StatusBarPanel Is Me.stpBack Then
                Me.ShowLastMessage()
            ElseIf e.StatusBarPanel Is Me.stpNext Then
                Me.ShowNextMessage()
            ElseIf e.StatusBarPanel Is Me.stpEnd Then
                Me.ctxStatusBar.Show(Me.StatusBar1, New Point(e.X, e.Y))
            ElseIf e.StatusBarPanel Is Me.stpMessage Then
                ' Only a double click copies the messages; a single click on the message panel
                ' does nothing.
                If e.Clicks = 2 Then
                    Me.CopyAllMesgs()
                End If
            ElseIf e.StatusBarPanel Is Me.stpFront Then
                Me.ctxStatusBar.Show(Me.StatusBar1, New Point(e.X, e.Y))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        ' strAllMsgs must already be sized before the first message is inserted. When the count
        ' passes the last slot it wraps back to slot 0. With UBound 9, the count reaches 10, 10
        ' Mod 9 = 1, minus 1 gives 0, and the oldest message is overwritten.
        If Me.intAllMsgCount > UBound(Me.strAllMsgs) Then
            Me.intAllMsgCount = (intAllMsgCount Mod UBound(Me.strAllMsgs)) - 1
        End If
        If blnIsItAError Then
            Me.intErrMsgCount += 1
            Me.strAllMsgs(Me.intAllMsgCount) = "Error (" + CStr(Me.intErrMsgCount) + "): " + strGivenMessage
        Else
            Me.strAllMsgs(Me.intAllMsgCount) = strGivenMessage
        End If

        Me.stpMessage.Text = Me.strAllMsgs(Me.intAllMsgCount)
        ' Paging with Back and Next starts from the newest message.
        Me.intMsgIndex = Me.intAllMsgCount
        Me.intAllMsgCount += 1
        Return
    End Sub

    Private Sub ShowLastMessage()
        Dim intTmpIndex As Integer
        intTmpIndex = Me.intMsgIndex
        ' Going back from slot 0 wraps to the last slot.
        If intTmpIndex = 0 Then
            intTmpIndex = UBound(Me.strAllMsgs)
        Else
            intTmpIndex -= 1
        End If
        ' An empty or unset slot ends the move, and the index stays on the message already shown,
        ' so paging never lands on a blank.
        If Not Me.strAllMsgs(intTmpIndex) Is Nothing AndAlso Len(Me.strAllMsgs(intTmpIndex)) <> 0 Then
            Me.stpMessage.Text = Me.strAllMsgs(intTmpIndex)
            Me.intMsgIndex = intTmpIndex
            Return
        End If

    End Sub

    Private Sub ShowNextMessage()
        Dim intTmpIndex As Integer
        intTmpIndex = Me.intMsgIndex
        ' Going forward from the last slot wraps to slot 0; the same empty-slot rule stops the
        ' move.
        If intTmpIndex = UBound(Me.strAllMsgs) Then
            intTmpIndex = 0
        Else
            intTmpIndex += 1
        End If
        If Not Me.strAllMsgs(intTmpIndex) Is Nothing AndAlso Len(Me.strAllMsgs(intTmpIndex)) <> 0 Then
            Me.stpMessage.Text = Me.strAllMsgs(intTmpIndex)
            Me.intMsgIndex = intTmpIndex
            Return
        End If

    End Sub
#End Region

    ''' <summary>
    ''' to scan the thru xml record file to know if it is template_TFD file if yes then get the table.field -> value
    ''' and put into arraylist
    ''' </summary>
    ''' <param name="strGivenTemplatePath">given template xml path</param>
    ''' <param name="blnReturnTemplateAsTFD">return file is TFD (template_TFD_Main.xml format) or not (template_FV_Main.xml format)</param>
    ''' <param name="aReturnArrayList">return arraylist as a list of tablename.fieldname = value as clsValidValueList</param>
    ''' <param name="ctrlGivenCombox">the drop down combox box in the main form (Not prescan form or dik form)</param>
    Private Function PreScanVVLTemplate(ByVal strGivenTemplatePath As String, ByRef blnReturnTemplateAsTFD As Boolean, _
                                        ByRef aReturnArrayList As System.Collections.ArrayList, ByRef ctrlGivenCombox As ComboBox) As Boolean
        Dim dsTemp As DataSet

        Dim xml_tr As New System.Xml.XmlTextReader(strGivenTemplatePath)
        ' With no resolver the reader does not fetch external resources such as DTDs referenced by
        ' the file.
        xml_tr.XmlResolver = Nothing
        dsTemp = New DataSet()

        Dim dtVVListTablenameWithFieldNameTFD As New DataTable()
        Dim dtVVLFieldTableAndFIeldNames As New DataTable()

        Try
            ' The list must already exist; Nothing throws here and the function returns False
            ' after showing the error.
            aReturnArrayList.Clear()
            dsTemp.Clear()

            dsTemp.ReadXml(xml_tr)

            ' A table name absent from the file yields Nothing rather than an error. That is how
            ' the format is detected below.
            dtVVListTablenameWithFieldNameTFD = dsTemp.Tables("FieldsDefinationAndSelection")
            dtVVLFieldTableAndFIeldNames = dsTemp.Tables("FieldsValidValueList")

            xml_tr.Close()

            ' The TFD format wins. The FV table is only considered when
            ' FieldsDefinationAndSelection is absent.
            If Not dtVVListTablenameWithFieldNameTFD Is Nothing Then
                If dtVVListTablenameWithFieldNameTFD.Rows.Count = 0 Then
                    ' An empty table fails before the combo is cleared, so the combo keeps its
                    ' previous items.
                    MessageBox.Show("Empty template: " + strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If

                Dim drTemp As DataRow
                Dim strTmpTableName, strTmpFieldName, strTmpFieldValue As String
                Dim i As Integer
                Dim valueNameList As clsTableField

                ' ok, scan thru rows one by one
                ' in order: tablename, then fieldname, then fieldvalue
                ' tablename, no dups create, no need to scan for dups
                ' fieldname, no dups within the group either, but may have dups for other groups
                ' field value, no dups say A-gm-mm = 1 and A-gm-mm = 2. A could be dropdown with elements 1, 2 and other certain numbers

                blnReturnTemplateAsTFD = True
                ctrlGivenCombox.Items.Clear()

                ' first
                For i = 0 To dtVVListTablenameWithFieldNameTFD.Rows.Count - 1 Step 1
                    drTemp = dtVVListTablenameWithFieldNameTFD.Rows(i)

                    ' tablename 
                    If drTemp("TableName") Is DBNull.Value Then
                        Continue For
                    Else

                        ' ok, only change the column name to FieldValidValue, so just valishing the table and field name here, no dups there.
                        ' later, when really to add the object to combox, check the dups there before add.
                        ' fieldname
                        If drTemp("FieldName") Is DBNull.Value Then
                            Continue For
                        Else

                            strTmpTableName = drTemp("TableName").ToString
                            strTmpFieldName = drTemp("FieldName").ToString

                            If Len(strTmpTableName) = 0 OrElse Len(strTmpFieldName) = 0 Then
                                Continue For
                            Else

                                ' field value
                                If drTemp("FieldValue") Is DBNull.Value Then
                                    Continue For
                                Else
                                    strTmpFieldValue = drTemp("FieldValue").ToString

                                    ' ok, here will not check if dup or not
                                    ' show the dups
                                    valueNameList = New clsTableField(strTmpTableName, strTmpFieldName, strTmpFieldValue)
                                    ctrlGivenCombox.Items.Add(valueNameList)
                                    Continue For

                                End If
                            End If
                        End If
                    End If
                Next

                ' part II: en masses all fieldvalue like A-gm-mm single table- gm field (name) mm (value)
                ctrlGivenCombox.SelectedIndex = -1


                dtVVListTablenameWithFieldNameTFD.Dispose()
                dsTemp.Dispose()

                ' turns out get from vvl file
                Return True
            End If


            ' ok, maybe template_FV_Main.xml
            If Not dtVVLFieldTableAndFIeldNames Is Nothing Then
                If dtVVLFieldTableAndFIeldNames.Rows.Count = 0 Then
                    MessageBox.Show("Empty template: " + strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If

                Dim drTemp As DataRow
                Dim i, j As Integer
                Dim strTmpTableName, strTmpFieldName, strTmpFieldValue As String
                Dim valueNameList As clsTableField
                Dim blnExist As Boolean
                Dim strNewValueName, strScannedValueName As String

                ' this time, read in from templatexml's gord not the one saved before.
                ' so all required field are , in order are: file as, fieldTable, fieldName, fieldValidvalue
                ' start
                blnReturnTemplateAsTFD = False
                ctrlGivenCombox.Items.Clear()

                ' first
                For i = 0 To dtVVLFieldTableAndFIeldNames.Rows.Count - 1 Step 1
                    drTemp = dtVVLFieldTableAndFIeldNames.Rows(i)

                    blnExist = False
                    ' tablename 
                    If drTemp("FieldTableName") Is DBNull.Value Then
                        Continue For
                    Else

                        ' first check the dup
                        ' fieldname
                        If drTemp("FieldName") Is DBNull.Value Then
                            Continue For
                        Else

                            strTmpTableName = drTemp("FieldTableName").ToString
                            strTmpFieldName = drTemp("FieldName").ToString
                            ' In the FV format every entry's FieldValue is the template path
                            ' itself, not a value from the row.
                            strTmpFieldValue = strGivenTemplatePath
                            valueNameList = New clsTableField(strTmpTableName, strTmpFieldName, strTmpFieldValue)

                            ' ok, check if the same table and field and value has been add then 
                            ' get each 
                            If ctrlGivenCombox.Items.Count = 0 Then
                                blnExist = False
                            Else
                                For j = 0 To ctrlGivenCombox.Items.Count - 1 Step 1
                                    ' Because every FieldValue from this file is the same path,
                                    ' this check in effect drops entries whose text repeats,
                                    ' ignoring case. Unlike the TFD branch, empty table or field
                                    ' names are not skipped.
                                    strNewValueName = valueNameList.ToString() + valueNameList.FieldValue
                                    strScannedValueName = ctrlGivenCombox.Items(j).ToString() & ctrlGivenCombox.Items(j).FieldValue
                                    If strNewValueName.ToUpper = strScannedValueName.ToUpper Then
                                        blnExist = True
                                        Exit For
                                    End If
                                Next
                            End If

                            If blnExist = False Then
                                ctrlGivenCombox.Items.Add(valueNameList)
                                Continue For
                            End If

                        End If
                    End If
                Next

                ' part II: en masses all fieldvalue like A-gm-mm single table- gm field (name) mm (value)
                ctrlGivenCombox.SelectedIndex = -1


                dtVVLFieldTableAndFIeldNames.Dispose()

                dsTemp.Dispose()

                ' turns out get from vvl file
                Return True
            End If

            ' A file with neither table returns False without a message, and Load then closes the
            ' dialog as canceled.
            Return False

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            xml_tr.Close()
            Return False
        End Try

    End Function
End Class
