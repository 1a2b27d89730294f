' Implements a dialog where the user picks, for five geology categories (major, color, minor,
' accessories and moisture), a table and field pair from a valid value list template, and hands
' the picks back to the caller. On load it reads a meta template list into cboGeologyTemplate and
' then fills each category from UserPreSetTemplateArraylist through OpenTemplateFile.
' OpenTemplateFile keeps each category's full template list in aCollectionOfVVL and fills that
' category's combo. WhenComboBoxChanges then filters the list box from that stored list. Closing
' without Cancel runs WrapUpAllTemplates, which turns the five combo selections into
' UserFinalSetTemplateArraylist. The shared flag blnStartReact silences the category combo
' handlers while the code fills controls, and status messages go to a 50-slot ring buffer.
Imports System.ComponentModel
Imports System.IO
Imports EltaTix

Namespace EPIPHINY
''' <summary>
''' The caller sets UserSetMetaTemplatePath and UserPreSetTemplateArraylist before showing the form,
''' because Load reads both. After the form closes, the caller reads UserCanceled and
''' UserFinalSetTemplateArraylist.
''' </summary>
Public Class frmGemsGeologyResetTemplates
    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCanceled
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCanceled = value
        End Set
    End Property

    ''' <summary>
    ''' OpenTemplateFile reads one entry per category from this list, using the category index as
    ''' the position. The entry's ToString supplies the template file path, and its FieldTableName
    ''' and FieldName give the pair to preselect. Load keeps the form open when the meta file is
    ''' missing only if this list has entries.
    ''' </summary>
    Public Property UserPreSetTemplateArraylist() As System.Collections.ArrayList
        Get
            Return m_aPreTemplateFilePathList
        End Get
        Set(ByVal value As System.Collections.ArrayList)
            m_aPreTemplateFilePathList = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored reference, so a list the caller assigns here is itself cleared
    ''' and refilled by WrapUpAllTemplates.
    ''' </summary>
    Public Property UserFinalSetTemplateArraylist() As System.Collections.ArrayList
        Get
            Return m_aFinalTemplateFilePathList
        End Get
        Set(ByVal value As System.Collections.ArrayList)
            m_aFinalTemplateFilePathList = value
        End Set
    End Property

    ''' <summary>
    ''' Load reads this meta file, and adding, saving, setting a default or removing a template
    ''' rewrites it.
    ''' </summary>
    Public Property UserSetMetaTemplatePath() As String
        Get
            Return m_strDefaultGeoMetaTemplatePath
        End Get
        Set(ByVal value As String)
            m_strDefaultGeoMetaTemplatePath = value
        End Set
    End Property

    ''' <summary>
    ''' The flag is set before Close because FormClosing reads it and skips building the result when
    ''' it is True.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserCanceled = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' The result is not built here but in FormClosing. Because the flag starts False, closing from
    ''' the title bar also builds the result unless Cancel was pressed first.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        UserCanceled = False

        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs on every close, whatever started it. Cancel is the only path that sets UserCanceled to
    ''' True before closing, apart from Load when both the meta file and the preset list are
    ''' missing.
    ''' </summary>
    Private Sub frmGemsGeologyResetTemplates_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If (UserCanceled) = True Then Exit Sub

            WrapUpAllTemplates()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Always adds exactly five entries, in the order major, color, minor, accessories and
    ''' moisture, so each position matches a category. A combo with no selection still adds a fresh,
    ''' unfilled clsValidValueList, which keeps the later positions aligned. For example, if only
    ''' cboMinor is empty, entry 2 is blank and entries 3 and 4 still hold accessories and moisture.
    ''' FieldValidValue receives FieldDescription, which OpenTemplateFile set to the source template
    ''' path. FieldCategory stores the category index as a string.
    ''' </summary>
    Private Sub WrapUpAllTemplates()
        Try
            UserFinalSetTemplateArraylist.Clear()

            Dim objVVL As clsValidValueList
            objVVL = New clsValidValueList

            If cboSelectedFieldFromDB_Major.SelectedIndex <> -1 Then
                ' SelectedItem is late-bound, so these property reads depend on the combo items
                ' being the value list objects that OpenTemplateFile added.
                objVVL.FieldValidValue = cboSelectedFieldFromDB_Major.SelectedItem.FieldDescription.ToString
                objVVL.FieldTableName = cboSelectedFieldFromDB_Major.SelectedItem.FieldTableName.ToString
                objVVL.FieldName = cboSelectedFieldFromDB_Major.SelectedItem.FieldName.ToString
                objVVL.FieldCategory = CStr(enumValidValueFieldCategoryIndex.MajorFieldCategoryIndex)
            End If
            UserFinalSetTemplateArraylist.Add(objVVL)

            objVVL = New clsValidValueList
            If cboColor.SelectedIndex <> -1 Then
                objVVL.FieldValidValue = cboColor.SelectedItem.FieldDescription.ToString
                objVVL.FieldTableName = cboColor.SelectedItem.FieldTableName.ToString
                objVVL.FieldName = cboColor.SelectedItem.FieldName.ToString
                objVVL.FieldCategory = CStr(enumValidValueFieldCategoryIndex.ColorFieldCategoryIndex)
            End If
            UserFinalSetTemplateArraylist.Add(objVVL)

            objVVL = New clsValidValueList
            If cboMinor.SelectedIndex <> -1 Then
                objVVL.FieldValidValue = cboMinor.SelectedItem.FieldDescription.ToString
                objVVL.FieldTableName = cboMinor.SelectedItem.FieldTableName.ToString
                objVVL.FieldName = cboMinor.SelectedItem.FieldName.ToString
                objVVL.FieldCategory = CStr(enumValidValueFieldCategoryIndex.MinorFieldCategoryIndex)
            End If
            UserFinalSetTemplateArraylist.Add(objVVL)

            objVVL = New clsValidValueList
            If cboAccessories.SelectedIndex <> -1 Then
                objVVL.FieldValidValue = cboAccessories.SelectedItem.FieldDescription.ToString
                objVVL.FieldTableName = cboAccessories.SelectedItem.FieldTableName.ToString
                objVVL.FieldName = cboAccessories.SelectedItem.FieldName.ToString
                objVVL.FieldCategory = CStr(enumValidValueFieldCategoryIndex.AccessoriesFieldCategoryIndex)
            End If
            UserFinalSetTemplateArraylist.Add(objVVL)

            objVVL = New clsValidValueList
            If cboMoisture.SelectedIndex <> -1 Then
                objVVL.FieldValidValue = cboMoisture.SelectedItem.FieldDescription.ToString
                objVVL.FieldTableName = cboMoisture.SelectedItem.FieldTableName.ToString
                objVVL.FieldName = cboMoisture.SelectedItem.FieldName.ToString
                objVVL.FieldCategory = CStr(enumValidValueFieldCategoryIndex.MoistureFieldCategoryIndex)
            End If
            UserFinalSetTemplateArraylist.Add(objVVL)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The order matters: the five empty category lists must exist before any OpenTemplateFile or
    ''' WhenComboBoxChanges call indexes aCollectionOfVVL. The template combo is filled next, and
    ''' the preset categories are applied last so they override whatever the template selection
    ''' loaded.
    ''' </summary>
    Private Sub frmGemsGeologyResetTemplates_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            blnStartReact = False

            Dim index As Integer

            ' The context menu gives the template combo its set-default, remove, delete-file, add
            ' and save items.
            cboGeologyTemplate.ContextMenu = Me.ctxTemplate
            'initail all category values 
            For index = 0 To 4
                Dim aVVL As System.Collections.ArrayList
                aVVL = New System.Collections.ArrayList
                aCollectionOfVVL.Add(aVVL)
            Next

            ' A missing meta file is reported but is fatal only when there is also no preset list.
            ' Otherwise the form carries on with an empty template combo.
            If Not File.Exists(Me.UserSetMetaTemplatePath) Then
                MessageBox.Show("System critical file is missing: " & vbCrLf & Me.UserSetMetaTemplatePath, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                If Me.UserPreSetTemplateArraylist.Count = 0 Then
                    UserCanceled = True
                    Me.Close()
                    Exit Sub
                End If
            Else
                Dim objMetaTemplate As clsMetaTemplates
                objMetaTemplate = New clsMetaTemplates

                ' The entries in aAllMetaFileList become the combo items, so each item is a meta
                ' template entry that exposes UITemplatePath and UITemplateAsDefault.
                If ReadMetaUI_General(UserSetMetaTemplatePath, aAllMetaFileList, objMetaTemplate) = True Then
                    Dim setSelection As Integer
                    setSelection = 0
                    For index = 0 To aAllMetaFileList.Count - 1
                        cboGeologyTemplate.Items.Add(aAllMetaFileList(index))
                        ' If several entries are flagged as default, the last one wins; if none is
                        ' flagged, index 0 is used. For example, flags on entries 1 and 3 leave
                        ' setSelection at 3.
                        If aAllMetaFileList(index).UITemplateAsDefault Then
                            setSelection = index
                        End If
                        ' This assignment raises cboGeologyTemplate_SelectedIndexChanged each time
                        ' the index changes. That handler does not test blnStartReact, so the
                        ' chosen template loads into the categories during Load, before the preset
                        ' calls below.
                        cboGeologyTemplate.SelectedIndex = setSelection
                    Next
                End If
            End If

            ' The preset list is applied after the template selection, so for any category where
            ' it has an entry, its file and preselected field replace what the template loaded.
            blnStartReact = True

            'add data to UI in last
            OpenTemplateFile(enumValidValueFieldCategoryIndex.MajorFieldCategoryIndex, True, UserPreSetTemplateArraylist, cboSelectedFieldFromDB_Major, lstMajor)
            OpenTemplateFile(enumValidValueFieldCategoryIndex.ColorFieldCategoryIndex, True, UserPreSetTemplateArraylist, cboColor, lstColor)
            OpenTemplateFile(enumValidValueFieldCategoryIndex.MinorFieldCategoryIndex, True, UserPreSetTemplateArraylist, cboMinor, lstMinor)
            OpenTemplateFile(enumValidValueFieldCategoryIndex.AccessoriesFieldCategoryIndex, True, UserPreSetTemplateArraylist, cboAccessories, lstAccessories)
            OpenTemplateFile(enumValidValueFieldCategoryIndex.MoistureFieldCategoryIndex, True, UserPreSetTemplateArraylist, cboMoisture, lstMoisture)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Works in two modes. With blnUsingDefault, the file path and preselected table and field come
    ''' from the given list at the category index. Otherwise the user picks a file and nothing is
    ''' preselected, so index 0 is chosen. Either way, the template's full value list goes into
    ''' aCollectionOfVVL for that category. Only the entries that survive the scan are shown in the
    ''' combo, and setting the selection then fills the list box through WhenComboBoxChanges.
    ''' </summary>
    Private Sub OpenTemplateFile(ByVal intGivenFieldIndex As Integer, ByVal blnUsingDefault As Boolean, ByVal aGivenArrayListHasFilePathAndTableFieleNamePairCong As System.Collections.ArrayList, ByRef cboGivenComboBox As ComboBox, ByRef lstGivenListbox As ListBox)
        Try
            Dim strTemplateFilePath As String
            Dim strPredefinedTableName As String
            Dim strPredefinedFieldName As String
            Dim aAllVVLfromTemplate As System.Collections.ArrayList
            Dim aAllLeagalVVL As System.Collections.ArrayList
            Dim i As Integer
            Dim intDefaultSelectedIndex As Integer
            Try
                strTemplateFilePath = ""
                strPredefinedTableName = ""
                strPredefinedFieldName = ""

                If blnUsingDefault Then
                    ' A short or empty list leaves this category exactly as it was. For example, a
                    ' three-entry list still fills any category whose index is 0, 1 or 2, and
                    ' skips the rest.
                    If aGivenArrayListHasFilePathAndTableFieleNamePairCong.Count = 0 OrElse intGivenFieldIndex >= aGivenArrayListHasFilePathAndTableFieleNamePairCong.Count Then Exit Sub

                    ' The entry's ToString is used as the file path, while its table and field
                    ' names give the pair to preselect later.
                    strTemplateFilePath = aGivenArrayListHasFilePathAndTableFieleNamePairCong(intGivenFieldIndex).ToString
                    strPredefinedTableName = aGivenArrayListHasFilePathAndTableFieleNamePairCong(intGivenFieldIndex).FieldTableName.ToString
                    strPredefinedFieldName = aGivenArrayListHasFilePathAndTableFieleNamePairCong(intGivenFieldIndex).FieldName.ToString
                Else
                    With Me.OpenFileDialog1
                        .InitialDirectory = g_objAiFolder.SelectFolder ' currently selected scheme folder
                        .Title = "Open a Meta Valid Value List template or a Valid Value List template"
                        .Filter = "VVL Template (*.xml)|*.xml|All Files (*.*)|*.*"
                        .FilterIndex = 1
                        .FileName = ""
                    End With

                    ' A cancelled dialog returns before any state changes, so the category keeps
                    ' its previous contents.
                    If Me.OpenFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
                    strTemplateFilePath = Me.OpenFileDialog1.FileName
                End If

                ' This check runs before any control is cleared, so a bad path never empties the
                ' category.
                If Not File.Exists(strTemplateFilePath) Then
                    MessageBox.Show("Invalid file path: " & vbCrLf & strTemplateFilePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                If blnUsingDefault Then g_objAiFolder.ResetCurrentDirectory_AfterFileReturned(strTemplateFilePath, False) '<==For subsequent functions 

                aAllVVLfromTemplate = New System.Collections.ArrayList
                aAllLeagalVVL = New System.Collections.ArrayList
                ' Clearing and refilling the combo below would otherwise trigger
                ' WhenComboBoxChanges while the items are only half loaded.
                blnStartReact = False

                'open selected template file
                If OpenValidValueListTemplate(strTemplateFilePath, aAllVVLfromTemplate) = False OrElse SacnValidValueListArraylist(aAllVVLfromTemplate, aAllLeagalVVL) = False Then Exit Sub

                'clear up templated checklist before adding values
                aCollectionOfVVL(intGivenFieldIndex).clear()


                'Write validvalues back to list array
                aCollectionOfVVL(intGivenFieldIndex) = aAllVVLfromTemplate
                ' The category's stored list has already been replaced at this point. If either
                ' read above had failed, the method would have returned before that replacement
                ' and before the controls were cleared.
                cboGivenComboBox.Items.Clear()
                lstGivenListbox.Items.Clear()

                'Add data to control box
                intDefaultSelectedIndex = 0
                ' With no usable entries, the combo and list box stay empty and a status message
                ' is posted. The Finally block still restores blnStartReact.
                If aAllLeagalVVL.Count = 0 Then
                    InsertMessage("Selected VVL template file " & strTemplateFilePath & " has no values", True)
                    Exit Sub
                End If
                ' Each shown entry is rewritten so that FieldValidValue reads as table.field, for
                ' example GEOL and LITH give GEOL.LITH. FieldDescription carries the template
                ' path, which WrapUpAllTemplates later copies into the result.
                For i = 0 To aAllLeagalVVL.Count - 1
                    'add the template path to the current VVL object  
                    aAllLeagalVVL(i).FieldValidValue = aAllLeagalVVL(i).FieldTableName.ToString & "." & aAllLeagalVVL(i).FieldName.ToString
                    aAllLeagalVVL(i).FieldDescription = strTemplateFilePath

                    cboGivenComboBox.Items.Add(aAllLeagalVVL(i))
                    ' The match ignores case and the last match wins. For example, with a preset
                    ' pair of "geol" and "lith", an entry of GEOL and LITH at position 4 makes 4
                    ' the default. With no match, the selection stays at 0.
                    If aAllLeagalVVL(i).FieldTableName.ToString.ToLower = strPredefinedTableName.ToLower AndAlso aAllLeagalVVL(i).FieldName.ToString.ToLower = strPredefinedFieldName.ToLower Then
                        intDefaultSelectedIndex = i
                    End If
                Next

                blnStartReact = True

                ' Clearing the items reset the index to -1, so this assignment is a change and
                ' raises SelectedIndexChanged. blnStartReact is already True at this point, so the
                ' list box is filled.
                cboGivenComboBox.SelectedIndex = intDefaultSelectedIndex
                Exit Sub

            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        Finally
            ' Runs on every exit, including the early Exit Sub calls and caught errors, so the
            ' combo handlers are never left turned off by this method.
            blnStartReact = True
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the list box from a category's full template list. With matching turned on, only
    ''' entries whose table and field equal the given pair, ignoring case, are added. With matching
    ''' off, every entry is added.
    ''' </summary>
    Private Sub PopulateListBoxWithSelection(ByVal strTableName As String, ByVal strFieldName As String, ByVal aGivenAllVVL As System.Collections.ArrayList, ByRef lstGivenListBox As ListBox, ByVal blnGivenNeedMatchTableAndField As Boolean)
        Try
            blnStartReact = False

            Dim i As Integer

            lstGivenListBox.Items.Clear()

            With aGivenAllVVL
                For i = 0 To aGivenAllVVL.Count - 1
                    If blnGivenNeedMatchTableAndField Then
                        ' For example, a combo selection of table "Geol" and field "Color" lists
                        ' every stored entry whose names are GEOL and COLOR in any letter case.
                        If aGivenAllVVL(i).FieldTableName.ToString.ToUpper = strTableName.ToUpper Then
                            If aGivenAllVVL(i).FieldName.ToString.ToUpper = strFieldName.ToUpper Then
                                lstGivenListBox.Items.Add(aGivenAllVVL(i))
                            End If
                        End If
                    Else
                        lstGivenListBox.Items.Add(aGivenAllVVL(i))
                    End If
                Next
            End With

            blnStartReact = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Each link opens a user-chosen template for one category, with no preselected field. The
    ''' category index, combo and list box passed here must belong together, or the values would
    ''' land in another category's controls.
    ''' </summary>
    Private Sub lnkMajor_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMajor.LinkClicked
        Try
            OpenTemplateFile(enumValidValueFieldCategoryIndex.MajorFieldCategoryIndex, False, UserPreSetTemplateArraylist, cboSelectedFieldFromDB_Major, lstMajor)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lnkColor_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkColor.LinkClicked
        Try
            OpenTemplateFile(enumValidValueFieldCategoryIndex.ColorFieldCategoryIndex, False, UserPreSetTemplateArraylist, cboColor, lstColor)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lnkMinor_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMinor.LinkClicked
        Try
            OpenTemplateFile(enumValidValueFieldCategoryIndex.MinorFieldCategoryIndex, False, UserPreSetTemplateArraylist, cboMinor, lstMinor)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lnkAccessories_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAccessories.LinkClicked
        Try
            OpenTemplateFile(enumValidValueFieldCategoryIndex.AccessoriesFieldCategoryIndex, False, UserPreSetTemplateArraylist, cboAccessories, lstAccessories)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lnkMoisture_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMoisture.LinkClicked
        Try
            OpenTemplateFile(enumValidValueFieldCategoryIndex.MoistureFieldCategoryIndex, False, UserPreSetTemplateArraylist, cboMoisture, lstMoisture)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuCopyAllMsgToClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyAllMsgToClipBoard.Click
        CopyAllMesgs()
    End Sub
    ''' <summary>
    ''' Joins the non-empty slots in array order, 0 to 49, which is not time order once the ring
    ''' buffer has wrapped. Each message is preceded by a line break, so the copied text starts with
    ''' an empty line.
    ''' </summary>
    Private Sub CopyAllMesgs()
        Try
            Dim x As Integer
            Dim strInputMsg As String

            strInputMsg = ""
            For x = 0 To UBound(strAllMsgs, 1)
                If Len(strAllMsgs(x)) > 0 Then strInputMsg = strInputMsg + vbCrLf + strAllMsgs(x)
            Next
            System.Windows.Forms.Clipboard.SetDataObject(strInputMsg)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' Keeps ProgressBar1 over the message panel's area. DrawItem fires only for owner-drawn
    ''' panels, so this stops once InsertMessage switches stpMessage to Text style.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        If sbdevent.Panel Is stpMessage Then
            Dim rec As New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = rec
        End If
    End Sub

    ''' <summary>
    ''' The Back and Next panels browse the message buffer, the front and end panels open the status
    ''' bar menu, and clicking the message copies all messages. Errors here are ignored without any
    ''' prompt.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            If e.StatusBarPanel Is stpBack Then  'Handle the Back button
                ShowLastMessage()
            ElseIf e.StatusBarPanel Is stpNext Then  'Handle the Next button
                ShowNextMessage()
            ElseIf e.StatusBarPanel Is stpEnd Then ' Handle the smallest, hidden panel
                ctxStatusBar.Show(StatusBar1, New System.Drawing.Point(e.X, e.Y))
            ElseIf e.StatusBarPanel Is stpFront Then ' Handle the smallest, hidden panel
                ctxStatusBar.Show(StatusBar1, New System.Drawing.Point(e.X, e.Y))
            ElseIf e.StatusBarPanel Is stpMessage Then
                CopyAllMesgs()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes into the 50-slot ring buffer strAllMsgs and shows the message in the status bar. The
    ''' write index wraps to slot 0 after slot 49. Errors get a running number, as in "Error (3):
    ''' ...". intMsgIndex points at the newest slot, so Back and Next start browsing from it.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        If intAllMsgCount > UBound(strAllMsgs, 1) Then
            ' With UBound = 49, the count can only reach 50 here, and (50 Mod 49) - 1 = 0, so the
            ' oldest slot 0 is overwritten next.
            intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs, 1)) - 1 ' override the oldest message
        End If

        If blnIsItAError Then
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If

        stpMessage.Style = StatusBarPanelStyle.Text
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1 'Update index for  the next message
    End Sub
    ''' <summary>
    ''' Steps back one slot, wrapping from 0 to 49, but moves only when that slot holds text. For
    ''' example, before 50 messages exist, going back from slot 0 finds slot 49 empty and stays on
    ''' slot 0.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intTerminate As Integer
        intTerminate = intMsgIndex
        If intTerminate = 0 Then
            intTerminate = UBound(strAllMsgs, 1)
        Else
            intTerminate = intTerminate - 1
        End If
        If strAllMsgs(intTerminate) IsNot Nothing Then 'Prevents nullreference exception from UBound
            If Len(strAllMsgs(intTerminate)) <> 0 Then
                stpMessage.Text = strAllMsgs(intTerminate)
                intMsgIndex = intTerminate
            End If
        End If
    End Sub

    ''' <summary>
    ''' Steps forward one slot, wrapping from 49 to 0. An empty slot stops it, so before the buffer
    ''' wraps, Next from the newest message does nothing.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intTerminate As Integer
        intTerminate = intMsgIndex
        If intTerminate = UBound(strAllMsgs, 1) Then
            intTerminate = 0
        Else
            intTerminate = intTerminate + 1
        End If

        If strAllMsgs(intTerminate) IsNot Nothing Then 'Prevents nullreference exception from UBound
            If Len(strAllMsgs(intTerminate)) <> 0 Then
                stpMessage.Text = strAllMsgs(intTerminate)
                intMsgIndex = intTerminate
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by all five category combos, where intGivenIndex selects the stored template list in
    ''' aCollectionOfVVL. It is skipped while blnStartReact is False so that fills done by code do
    ''' not rebuild the list box halfway through.
    ''' </summary>
    Private Sub WhenComboBoxChanges(ByVal intGivenIndex As Integer, ByRef cboGivenComboBox As ComboBox, ByRef lstGivenListbox As ListBox)
        Try
            If blnStartReact = False Then Exit Sub

            ' A cleared selection also empties the list box, so the list box never shows values
            ' for a field that is no longer selected.
            If cboGivenComboBox.SelectedIndex = -1 Then
                lstGivenListbox.Items.Clear()

                Exit Sub
            End If

            Dim strTableName As String
            Dim strFieldName As String

            strTableName = cboGivenComboBox.SelectedItem.FieldTableName.ToString
            strFieldName = cboGivenComboBox.SelectedItem.FieldName.ToString
            lstGivenListbox.Items.Clear()

            If aCollectionOfVVL(intGivenIndex).count = 0 Then Exit Sub
            PopulateListBoxWithSelection(strTableName, strFieldName, CType(aCollectionOfVVL(intGivenIndex), System.Collections.ArrayList), lstGivenListbox, True)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Each combo handler passes its own category index and list box. These pairings must match the
    ''' ones in Load and in the link handlers, or the list box would filter against another
    ''' category's stored list.
    ''' </summary>
    Private Sub cboSelectedFieldFromDB_Major_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSelectedFieldFromDB_Major.SelectedIndexChanged
        Try
            WhenComboBoxChanges(enumValidValueFieldCategoryIndex.MajorFieldCategoryIndex, cboSelectedFieldFromDB_Major, lstMajor)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cboColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboColor.SelectedIndexChanged
        WhenComboBoxChanges(enumValidValueFieldCategoryIndex.ColorFieldCategoryIndex, cboColor, lstColor)
    End Sub
    Private Sub cboMinor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMinor.SelectedIndexChanged
        WhenComboBoxChanges(enumValidValueFieldCategoryIndex.MinorFieldCategoryIndex, cboMinor, lstMinor)
    End Sub
    Private Sub cboAccessories_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAccessories.SelectedIndexChanged
        WhenComboBoxChanges(enumValidValueFieldCategoryIndex.AccessoriesFieldCategoryIndex, cboAccessories, lstAccessories)
    End Sub
    Private Sub cboMoisture_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMoisture.SelectedIndexChanged
        WhenComboBoxChanges(enumValidValueFieldCategoryIndex.MoistureFieldCategoryIndex, cboMoisture, lstMoisture)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            SaveGeologyTemplate()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Both this button and the context menu item open an existing template file to register it in
    ''' the list.
    ''' </summary>
    Private Sub btnSetLib_P_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetLib_P.Click
        Try
            OpenGeologyTemplate()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Registers an existing template file in the meta list, after a duplicate check on the full
    ''' path that ignores case. The user names the template, and the names already in use are passed
    ''' to the input form. An empty name is refused. The entry is added to the combo only after
    ''' InsertAndSaveMetaGeneralUICollection succeeds. Adding does not select the entry, so the
    ''' categories are not reloaded.
    ''' </summary>
    Private Sub OpenGeologyTemplate()
        Try
            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(modSystem.MyProject.DirectoryOfMetaUI)
                .Title = "Open saved Geology Meta Template"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            Dim intMIndex As Integer
            Dim strNewMPath As String
            Dim blnNewOne As Boolean

            If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                strNewMPath = Path.GetFullPath(OpenFileDialog1.FileName)
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

                blnNewOne = True
                For intMIndex = 0 To cboGeologyTemplate.Items.Count - 1
                    ' Items are compared through the late-bound UITemplatePath, which works
                    ' because every combo item is a meta template entry.
                    If cboGeologyTemplate.Items.Item(intMIndex).UITemplatePath.ToUpper = strNewMPath.ToUpper Then
                        blnNewOne = False
                        Exit For
                    End If
                Next

                If blnNewOne AndAlso MessageBox.Show("Do you want to add the new selected template to current Template list? " & vbCrLf & strNewMPath, "Geology templates", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                    Dim strFileName As String
                    Dim strTName As String

                    strFileName = System.IO.Path.GetFileNameWithoutExtension(strNewMPath)
                    strTName = ""
                    Dim aAllExistingTemplateNames As System.Collections.ArrayList
                    aAllExistingTemplateNames = New System.Collections.ArrayList

                    For intMIndex = 0 To cboGeologyTemplate.Items.Count - 1
                        aAllExistingTemplateNames.Add(cboGeologyTemplate.Items.Item(intMIndex).ToString)
                    Next

                    Dim frmTextInput As frmAskForUserTextInput
                    frmTextInput = New frmAskForUserTextInput
                    frmTextInput.UserPredefinedTitle = "Add Geology Template"
                    frmTextInput.UserPredefinedLabel = "Please enter a meaningful name of this Geology template."
                    frmTextInput.UserInputText = strFileName
                    frmTextInput.UserPredefinedArrayList = aAllExistingTemplateNames
                    frmTextInput.ShowDialog()
                    If frmTextInput.UserCanceled Then Exit Sub

                    strTName = frmTextInput.UserInputText

                    If Len(strTName) = 0 Then
                        MessageBox.Show("Geology Template name can not be empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    Dim objAnMTemplate As clsMetaTemplates
                    objAnMTemplate = New clsMetaTemplates
                    objAnMTemplate.UIType = "GeologyWindow"
                    objAnMTemplate.UIName = strTName
                    objAnMTemplate.UITemplatePath = strNewMPath
                    ' New entries are never default or system entries. Making one the default goes
                    ' through cmnuTemplateSetAsDefault_Click.
                    objAnMTemplate.UITemplateAsDefault = False
                    objAnMTemplate.UISystemFlag = False
                    If InsertAndSaveMetaGeneralUICollection(objAnMTemplate, Me.UserSetMetaTemplatePath) = True Then
                        cboGeologyTemplate.Items.Add(objAnMTemplate)

                        Dim objLog As clsLogItem
                        objLog = New clsLogItem
                        objLog.LogType = "User Interface"
                        objLog.LogEvent = "Geology Template was added: " & strNewMPath
                        InsertLogItem(objLog)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the current five category selections as a template file and can then register it. The
    ''' proposed name is the selected template's text, or "Geology Template" when nothing is
    ''' selected, and it becomes the suggested file name. The file written is the same five-entry
    ''' list, one per category, that selecting the entry in cboGeologyTemplate reads back and hands
    ''' to OpenTemplateFile by category index.
    ''' </summary>
    Private Sub SaveGeologyTemplate()
        Try
            Dim strTName As String
            Dim intMoIndex As Integer

            If cboGeologyTemplate.SelectedIndex = -1 Or cboGeologyTemplate.Items.Count = 0 Then
                strTName = "Geology Template"
            Else
                strTName = cboGeologyTemplate.SelectedItem.ToString
            End If

            Dim aAllExistingTemplateNames As System.Collections.ArrayList
            aAllExistingTemplateNames = New System.Collections.ArrayList

            For intMoIndex = 0 To cboGeologyTemplate.Items.Count - 1
                aAllExistingTemplateNames.Add(cboGeologyTemplate.Items.Item(intMoIndex).ToString)
            Next

            Dim frmTextInput As frmAskForUserTextInput
            frmTextInput = New frmAskForUserTextInput
            frmTextInput.UserPredefinedTitle = "Save Geology Template"
            frmTextInput.UserPredefinedLabel = "Please enter a meaningful name of this meta template."
            frmTextInput.UserInputText = strTName
            frmTextInput.UserPredefinedArrayList = aAllExistingTemplateNames
            frmTextInput.ShowDialog()
            If frmTextInput.UserCanceled Then Exit Sub

            strTName = frmTextInput.UserInputText
            With Me.SaveFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(modSystem.MyProject.DirectoryOfMetaUI)
                .Title = "Save the template set up as"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = strTName & ".xml"
            End With

            Dim strNewMPath As String
            Dim blnNewOne As Boolean

            If SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

            strNewMPath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
            ResetCurrentDirectory_AfterFileReturned(strNewMPath, False)
            ' Builds the five-entry list from the current selections. This also replaces the
            ' result the caller reads, although FormClosing rebuilds it again anyway.
            WrapUpAllTemplates()

            If SaveValidValueListCollection(Me.UserFinalSetTemplateArraylist, False, strNewMPath) = False Then Exit Sub

            Dim objLog As clsLogItem
            objLog = New clsLogItem
            objLog.LogType = "Geology Templates Meta"
            objLog.LogEvent = "Geology Templates Meta was saved as: " & strNewMPath
            InsertLogItem(objLog)

            InsertMessage("Geology Templates Meta " & strNewMPath & " was saved successfully.", False)

            ' Saving over a path already in the list writes the file but adds no duplicate entry.
            blnNewOne = True
            For intMoIndex = 0 To cboGeologyTemplate.Items.Count - 1
                If cboGeologyTemplate.Items.Item(intMoIndex).UITemplatePath.ToUpper = strNewMPath.ToUpper Then
                    blnNewOne = False
                    Exit For
                End If
            Next

            If blnNewOne AndAlso MessageBox.Show("Do you want to add the new saved meta template to the current list? " & vbCrLf & strNewMPath, "Geology templates", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim objAnMTemplate As clsMetaTemplates
                objAnMTemplate = New clsMetaTemplates
                objAnMTemplate.UIType = "GeologyWindow"
                objAnMTemplate.UIName = strTName
                objAnMTemplate.UITemplatePath = strNewMPath
                objAnMTemplate.UITemplateAsDefault = False
                objAnMTemplate.UISystemFlag = False
                If InsertAndSaveMetaGeneralUICollection(objAnMTemplate, Me.UserSetMetaTemplatePath) = True Then
                    cboGeologyTemplate.Items.Add(objAnMTemplate)
                    ' cboGeologyTemplate_SelectedIndexChanged does not test blnStartReact, so
                    ' selecting the new entry still reloads all five categories from the file just
                    ' saved.
                    blnStartReact = False
                    cboGeologyTemplate.SelectedIndex = cboGeologyTemplate.Items.Count - 1
                    blnStartReact = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the selected template file and passes its entries to OpenTemplateFile as the preset
    ''' list for each category. A category whose index is beyond the file's entry count keeps its
    ''' current contents. A selection of -1, as set by the remove handlers, changes nothing.
    ''' </summary>
    Private Sub cboGeologyTemplate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGeologyTemplate.SelectedIndexChanged
        Try
            If Me.cboGeologyTemplate.SelectedIndex = -1 Or Me.cboGeologyTemplate.Items.Count = 0 Then Exit Sub

            Dim strTemplatePath As String
            strTemplatePath = Me.cboGeologyTemplate.SelectedItem.UITemplatePath
            Dim aReadNewVVL As System.Collections.ArrayList
            aReadNewVVL = New System.Collections.ArrayList

            If OpenValidValueListTemplate(strTemplatePath, aReadNewVVL) = False Then
                Exit Sub
            End If

            OpenTemplateFile(enumValidValueFieldCategoryIndex.MajorFieldCategoryIndex, True, aReadNewVVL, cboSelectedFieldFromDB_Major, lstMajor)
            OpenTemplateFile(enumValidValueFieldCategoryIndex.ColorFieldCategoryIndex, True, aReadNewVVL, cboColor, lstColor)
            OpenTemplateFile(enumValidValueFieldCategoryIndex.MinorFieldCategoryIndex, True, aReadNewVVL, cboMinor, lstMinor)
            OpenTemplateFile(enumValidValueFieldCategoryIndex.AccessoriesFieldCategoryIndex, True, aReadNewVVL, cboAccessories, lstAccessories)
            OpenTemplateFile(enumValidValueFieldCategoryIndex.MoistureFieldCategoryIndex, True, aReadNewVVL, cboMoisture, lstMoisture)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmnuAddTemplateAsXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAddTemplateAsXML.Click
        Try
            OpenGeologyTemplate()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuSaveCurrentAsTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSaveCurrentAsTemplate.Click
        Try
            SaveGeologyTemplate()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the default flag on every listed entry, sets it on the selected one, and rewrites the
    ''' whole meta file. The combo items are changed in place, and the set is built in combo order,
    ''' so SelectedIndex points at the same entry in both.
    ''' </summary>
    Private Sub cmnuTemplateSetAsDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTemplateSetAsDefault.Click
        If cboGeologyTemplate.Items.Count = 0 Or cboGeologyTemplate.SelectedIndex = -1 Then Exit Sub

        Try
            Dim intMoIndex As Integer
            Dim aNMetaTemplatSet As System.Collections.ArrayList
            Dim objMTemplate As clsMetaTemplates
            Dim objLog As clsLogItem
            Dim strNewPath As String

            aNMetaTemplatSet = New System.Collections.ArrayList
            aNMetaTemplatSet.Clear()

            For intMoIndex = 0 To cboGeologyTemplate.Items.Count - 1
                objMTemplate = cboGeologyTemplate.Items.Item(intMoIndex)
                objMTemplate.UITemplateAsDefault = False
                aNMetaTemplatSet.Add(objMTemplate)
            Next

            aNMetaTemplatSet(cboGeologyTemplate.SelectedIndex).UITemplateAsDefault = True

            'save as new
            SaveMetaGeneralUICollection(aNMetaTemplatSet, False, Me.UserSetMetaTemplatePath)

            strNewPath = cboGeologyTemplate.Items.Item(cboGeologyTemplate.SelectedIndex).UITemplatePath
            objLog = New clsLogItem
            objLog.LogType = "User Interface"
            objLog.LogEvent = "Geology Template was set as default: " & strNewPath
            InsertLogItem(objLog)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the entry from the meta list and rewrites the meta file; the template file itself
    ''' stays on disk. The list cannot be emptied here, because removal is refused when only one
    ''' entry remains. Setting the selection to -1 leaves the loaded categories untouched.
    ''' </summary>
    Private Sub cmnuTemplateDeleteFromList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTemplateDeleteFromList.Click
        If cboGeologyTemplate.Items.Count = 0 Or cboGeologyTemplate.SelectedIndex = -1 Then Exit Sub

        Dim strOldPath As String
        Dim intMoIndex As Integer
        Dim aNMetaTemplatSet As System.Collections.ArrayList
        Dim objMTemplate As clsMetaTemplates
        Dim objLog As clsLogItem

        strOldPath = cboGeologyTemplate.Items.Item(cboGeologyTemplate.SelectedIndex).UITemplatePath

        If cboGeologyTemplate.Items.Count = 1 And cboGeologyTemplate.SelectedIndex = 0 Then
            MessageBox.Show("The defualt one should not be removed.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Try
            cboGeologyTemplate.Items.RemoveAt(cboGeologyTemplate.SelectedIndex)
            cboGeologyTemplate.SelectedIndex = -1
            aNMetaTemplatSet = New System.Collections.ArrayList

            aNMetaTemplatSet.Clear()
            For intMoIndex = 0 To cboGeologyTemplate.Items.Count - 1
                objMTemplate = cboGeologyTemplate.Items.Item(intMoIndex)
                aNMetaTemplatSet.Add(objMTemplate)
            Next
            'save as new
            SaveMetaGeneralUICollection(aNMetaTemplatSet, False, Me.UserSetMetaTemplatePath)

            objLog = New clsLogItem
            objLog.LogType = "User Interface"
            objLog.LogEvent = "Geology Template was removed: " & strOldPath
            InsertLogItem(objLog)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the remove handler, but also deletes the template file from disk when it exists,
    ''' and then rewrites the meta file without the entry.
    ''' </summary>
    Private Sub cmnuTemplateDeleteFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTemplateDeleteFile.Click
        If cboGeologyTemplate.Items.Count = 0 Or cboGeologyTemplate.SelectedIndex = -1 Then Exit Sub

        Dim intMoIndex As Integer
        Dim strOldPath As String
        Dim strNewPath As String
        Dim aNMetaTemplatSet As System.Collections.ArrayList
        Dim objMTemplate As clsMetaTemplates
        Dim objLog As clsLogItem

        strOldPath = cboGeologyTemplate.Items.Item(cboGeologyTemplate.SelectedIndex).UITemplatePath

        If cboGeologyTemplate.Items.Count = 1 And cboGeologyTemplate.SelectedIndex = 0 Then
            MessageBox.Show("The defualt one should not be removed.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Try
            strNewPath = cboGeologyTemplate.Items.Item(cboGeologyTemplate.SelectedIndex).UITemplatePath
            cboGeologyTemplate.Items.RemoveAt(cboGeologyTemplate.SelectedIndex)
            cboGeologyTemplate.SelectedIndex = -1
            If File.Exists(strNewPath) Then File.Delete(strNewPath)

            aNMetaTemplatSet = New System.Collections.ArrayList
            aNMetaTemplatSet.Clear()
            For intMoIndex = 0 To cboGeologyTemplate.Items.Count - 1
                objMTemplate = cboGeologyTemplate.Items.Item(intMoIndex)
                aNMetaTemplatSet.Add(objMTemplate)
            Next
            'save as new
            SaveMetaGeneralUICollection(aNMetaTemplatSet, False, Me.UserSetMetaTemplatePath)
            objLog = New clsLogItem
            objLog.LogType = "User Interface"
            objLog.LogEvent = "Geology Template was removed: " & strOldPath
            InsertLogItem(objLog)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' This handler has no Handles clause. ctxTemplate_Popup attaches it to the menu item it
    ''' creates, which opens the selected template's path with the shell's default program.
    ''' </summary>
    Private Sub cmnuTemplateFullPath_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim strNewPath As String
            With cboGeologyTemplate.Items(cboGeologyTemplate.SelectedIndex)
                strNewPath = "File://" & .UITemplatePath.ToString
            End With

            System.Diagnostics.Process.Start(strNewPath)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the path submenu each time the menu opens, with one item showing the selected
    ''' template's path. The clear comes first so items do not pile up across popups. When
    ''' blnStartReact is False, the submenu is left as it was.
    ''' </summary>
    Private Sub ctxTemplate_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxTemplate.Popup
        Try
            If blnStartReact = False Then Exit Sub
            Me.cmnuShowTemplatePath.MenuItems.Clear()

            If cboGeologyTemplate.SelectedIndex = -1 Then Exit Sub

            Dim strNewPath As String
            Dim ctmnu As MenuItem
            With cboGeologyTemplate.Items(cboGeologyTemplate.SelectedIndex)
                strNewPath = .UITemplatePath.ToString

                ctmnu = New MenuItem(strNewPath)
                ctmnu.Text = strNewPath
                Me.cmnuShowTemplatePath.MenuItems.Add(ctmnu)
                AddHandler ctmnu.Click, AddressOf cmnuTemplateFullPath_Click
            End With

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


#Region "commonly shared variances and objects for this form"
    Private m_blnUserCanceled As Boolean
    ''' <summary>
    ''' This list is not Nothing before the caller assigns it, so Load can check Count without a
    ''' null test.
    ''' </summary>
    Private m_aPreTemplateFilePathList As System.Collections.ArrayList = New System.Collections.ArrayList
    Private m_aFinalTemplateFilePathList As System.Collections.ArrayList = New System.Collections.ArrayList
    ''' <summary>
    ''' This array is the message ring buffer, with indices 0 to 49, so UBound is 49.
    ''' </summary>
    Private strAllMsgs(49) As String
    Private intErrMsgCount As Integer
    ''' <summary>
    ''' Holds the next slot InsertMessage will write, which lies in 0..49 once wrapped.
    ''' </summary>
    Private intAllMsgCount As Integer
    ''' <summary>
    ''' Holds the slot currently shown, which the Back and Next panels move from.
    ''' </summary>
    Private intMsgIndex As Integer
    ''' <summary>
    ''' While this flag is False, WhenComboBoxChanges and the path submenu rebuild do nothing. It
    ''' starts False so the combo changes made during Load are ignored.
    ''' </summary>
    Private blnStartReact As Boolean = False
    ''' <summary>
    ''' Load fills this with five lists, one per category index. Each list holds that category's
    ''' full template values and is replaced by OpenTemplateFile.
    ''' </summary>
    Private aCollectionOfVVL As New ArrayList
    Private m_strDefaultGeoMetaTemplatePath As String
    ''' <summary>
    ''' Holds the meta template entries read at load, which become the template combo's items.
    ''' </summary>
    Private aAllMetaFileList As New System.Collections.ArrayList

#End Region
End Class
End Namespace
