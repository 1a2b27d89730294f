' Windows form for browsing and editing the boring-log layers of table tBoringLog, one site at a
' time. A site chosen in cboSiteList is loaded through a parameterised query into dtbResult, and
' one row at a time is shown in the text boxes. The navigation buttons, Make New and Remove write
' changes back through adpCurrentQueryResult or plain SQL. Five pick lists (Major, Color, Minor,
' Accessories, Moisture) are filled from valid-value template files whose path, table and field
' sit in aUserDefaultTemplateList at fixed indices 0 to 4, taken at load from a meta template file
' or built as defaults. txtRecPosition.Tag carries the 1-based position of the shown row and is
' what commit and navigation read, while blnStartReact keeps event handlers quiet during load and
' programmatic refills. A 50-slot ring of status messages backs the status bar, which can step
' through the messages or copy them all.
Option Explicit On

Imports ADODB '//Microsoft ActiveX Data Objects Library 
Imports System.Data.OleDb
Imports System.IO
Imports ValiTest
Imports EltaTix
Imports System.Security.Permissions

Namespace EPIPHINY
Public Class frmGemsGeology


    ''' <summary>
    ''' Backing field of UserCanceled. Cancel sets it True, and OK and Load set it False;
    ''' FormClosing skips saving only when it is True.
    ''' </summary>
    Private m_blnUserCanceled As Boolean
    ''' <summary>
    ''' Ring of 50 status messages, indices 0 to 49, written by InsertMessage and read by the
    ''' back/next panels and CopyAllMesgs. An unused slot is Nothing, which counts as empty.
    ''' </summary>
    Private strAllMsgs(49) As String
    ''' <summary>
    ''' Running count of error messages, used only to number the "Error (n):" prefix. Nothing here
    ''' resets it, so the numbering continues after the ring wraps.
    ''' </summary>
    Private intErrMsgCount As Integer
    ''' <summary>
    ''' Slot InsertMessage writes next; it wraps from 50 back to 0.
    ''' </summary>
    Private intAllMsgCount As Integer
    ''' <summary>
    ''' Slot currently shown in stpMessage. InsertMessage moves it to the newest message, and
    ''' ShowLastMessage and ShowNextMessage step it.
    ''' </summary>
    Private intMsgIndex As Integer
    ''' <summary>
    ''' OLE DB connection string for the selected project database, set once in Load and used by
    ''' every query and RunQueryGeneral call in this form.
    ''' </summary>
    Private strConnection As String
    ''' <summary>
    ''' Holds table "CurrentQueryResult" with the rows of the selected site; it is cleared and
    ''' refilled on each site load.
    ''' </summary>
    Private dstShowResult As New DataSet
    ''' <summary>
    ''' The "CurrentQueryResult" table, which stays Nothing until a site is loaded; that is why
    ''' handlers test it first. Rows follow ORDER BY [TYPE], [LayerTop], and a shown record's
    ''' 1-based position is its row index plus one.
    ''' </summary>
    Private dtbResult As DataTable
    ''' <summary>
    ''' Adapter whose select command is rebuilt for each site; Update on it writes edits and
    ''' deletions in dtbResult back to tBoringLog.
    ''' </summary>
    Private adpCurrentQueryResult As New OleDbDataAdapter
    ''' <summary>
    ''' Replaced on each site load by a builder bound to adpCurrentQueryResult, so that Update can
    ''' generate its UPDATE and DELETE commands from the SELECT.
    ''' </summary>
    Private cmdbCurrentDb As New OleDbCommandBuilder

    ''' <summary>
    ''' Guard tested by the event handlers. It is False during Load, while
    ''' PopulateContentsBasedOnPosition fills the boxes and while the site list is rebuilt, so
    ''' events raised by code are ignored.
    ''' </summary>
    Private blnStartReact As Boolean
    ''' <summary>
    ''' Five template entries in fixed order: 0 Major, 1 Color, 2 Minor, 3 Accessories, 4 Moisture.
    ''' The link handlers and ResetTemplates index it by these positions.
    ''' </summary>
    Private aUserDefaultTemplateList As New ArrayList
    ''' <summary>
    ''' Filled by ReadMetaUI_General in Load with the entries of the meta template file.
    ''' </summary>
    Private aAllMetaFileList As New ArrayList
    ''' <summary>
    ''' Path of MetaUIGeneral.xml, set in Load and handed to the reset-templates dialog.
    ''' </summary>
    Private strDefaultGeoMetaTemplatePath As String = ""
    ''' <summary>
    ''' Lets the caller tell afterwards whether the form was left with Cancel.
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
    ''' The flag must be set before Close, because FormClosing reads it to skip committing the shown
    ''' record.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserCanceled = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clearing the flag makes FormClosing commit the shown record when the form is in edit mode.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        UserCanceled = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' OK and the window's close button both save the shown record in edit mode; only Cancel skips
    ''' it. Saving needs a shown record, whose position txtRecPosition.Tag holds.
    ''' </summary>
    Private Sub frmGemsGeology_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim strGivenRecNumber As String
        Dim lngGivenRecNumber As Integer
        Try

            If UserCanceled = True Then
                Exit Sub
            End If

            If optEdit.Checked = True Then
                ' The Tag holds the 1-based position set by PopulateContentsBasedOnPosition.
                ' HideNavigation empties it, so with no record shown IsNumeric fails and nothing
                ' is saved.
                strGivenRecNumber = CStr(txtRecPosition.Tag)
                If IsNumeric(strGivenRecNumber) Then
                    lngGivenRecNumber = CType(strGivenRecNumber, Integer)
                    CommitChangesOnRecord(lngGivenRecNumber)
                End If
            End If


        Catch ex As Exception
            ' The error is reported but the close is not cancelled, so the form still closes.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds aUserDefaultTemplateList from five template files under
    ''' g_strApplPath\Templates\Geology, all for table GEMS, with categories "0" to "4". The order
    ''' of the Add calls fixes the indices the rest of the form uses, so Major, Color, Minor,
    ''' Accessories and Moisture must stay at 0 to 4.
    ''' </summary>
    Private Sub SetDefaultTemplates()
        Try
            ' Cleared first, so a repeat call, as Load makes after a failed template read, leaves
            ' exactly five entries.
            aUserDefaultTemplateList.Clear()
            Dim objVVL1, objVVL2, objVVL3, objVVL4, objVVL5 As New clsValidValueList

            objVVL1.FieldValidValue = g_strApplPath & "\Templates\Geology\Geology_Major.xml"
            objVVL1.FieldTableName = "GEMS"
            objVVL1.FieldName = "Major"
            objVVL1.FieldCategory = CStr(0)
            aUserDefaultTemplateList.Add(objVVL1)

            objVVL2.FieldValidValue = g_strApplPath & "\Templates\Geology\Geology_Color.xml"
            objVVL2.FieldTableName = "GEMS"
            objVVL2.FieldName = "Color"
            objVVL2.FieldCategory = CStr(1)
            aUserDefaultTemplateList.Add(objVVL2)

            objVVL3.FieldValidValue = g_strApplPath & "\Templates\Geology\Geology_Minor.xml"
            objVVL3.FieldTableName = "GEMS"
            objVVL3.FieldName = "Minor"
            objVVL3.FieldCategory = CStr(2)
            aUserDefaultTemplateList.Add(objVVL3)

            objVVL4.FieldValidValue = g_strApplPath & "\Templates\Geology\Geology_Accessories.xml"
            objVVL4.FieldTableName = "GEMS"
            objVVL4.FieldName = "Accessories"
            objVVL4.FieldCategory = CStr(3)
            aUserDefaultTemplateList.Add(objVVL4)

            objVVL5.FieldValidValue = g_strApplPath & "\Templates\Geology\Geology_Moisture.xml"
            objVVL5.FieldTableName = "GEMS"
            objVVL5.FieldName = "Moisture"
            objVVL5.FieldCategory = CStr(4)
            aUserDefaultTemplateList.Add(objVVL5)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Replaces aUserDefaultTemplateList with the items of aGivenList. The inner loop matches only
    ''' when intSub equals intMain, so each item is added once and in its original order: a list of
    ''' five gives the same five at indices 0 to 4. An empty list leaves aUserDefaultTemplateList
    ''' empty and still returns True; ResetTemplates expects at least five entries.
    ''' </summary>
    Private Function ResortTemplateFiels(ByVal aGivenList As ArrayList) As Boolean
        Dim intMain As Integer
        Dim intSub As Integer

        Try

            ' The old entries are dropped before copying. If an error stops the copy, the list is
            ' left partly filled, and the False result tells Load to rebuild the defaults.
            aUserDefaultTemplateList.Clear()
            For intMain = 0 To (aGivenList.Count - 1)
                For intSub = 0 To (aGivenList.Count - 1)
                    If intSub = intMain Then
                        aUserDefaultTemplateList.Add(aGivenList(intMain))
                    End If
                Next intSub
            Next intMain

            ResortTemplateFiels = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ResortTemplateFiels = False
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Load order matters. The connection string is needed by every query, and the site list and
    ''' templates must be in place before SwitchBetweenViewAndEdit runs. blnStartReact turns True
    ''' only at the end, so no handler acts on the half-built form.
    ''' </summary>
    Private Sub frmGemsGeology_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strAskingDefaultTemplate As String
        Dim OClsMetaTemplates As clsMetaTemplates
        Dim aTempList As ArrayList
        Dim ClsMetaTemplatesForDefault As clsMetaTemplates
        Dim strTemplatePath As String

        Try

            UserCanceled = False
            ' Held False until the end of Load, so the selection and check events raised while
            ' controls are filled are ignored.
            blnStartReact = False

            ' Points the shared connection-string object at the selected database and reads the
            ' resulting string into strConnection.
            g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB
            strConnection = g_objConnString.ConnectionString

            ' Called so that the date column of tBoringLog is named SampleDate, the name
            ' PopulateContentsBasedOnPosition and CommitChangesOnRecord use.
            RenameTableColumnInAccess(MyProject.ProjectCurrentSelectedDB, "tBoringLog", "Date", "SampleDate", "DATE")

            ' Fills cboSiteList with each distinct SiteID. No site is selected yet, so no rows
            ' load until the user picks one.
            PopulateLocationFromGemsTable("tBoringLog", "SiteID", cboSiteList)
            InsertMessage("Open database: " & MyProject.ProjectCurrentSelectedDB, False)
            InsertMessage("Open table tBoringLog based on field SiteID.", False)


            ' The meta file lists geology UI templates, and the default template path is read from
            ' it.
            strDefaultGeoMetaTemplatePath = (MyProject.DirectoryOfMetaUI & "\MetaUIGeneral.xml")
            InsertMessage("Geology meta template file path: " & strDefaultGeoMetaTemplatePath, False)
            strAskingDefaultTemplate = (MyProject.DirectoryOfMetaUI & "\GeologyTemplate.xml")



            ' On first run there is no meta file. The five default entries are saved as
            ' GeologyTemplate.xml and registered in a new meta file as the default entry "GEMS
            ' Default".
            If File.Exists(strDefaultGeoMetaTemplatePath) = False Then
                SetDefaultTemplates()

                ' If saving fails, Load stops here with blnStartReact still False. The guarded
                ' handlers then ignore input, and the pick lists stay unfilled.
                If SaveValidValueListCollection(aUserDefaultTemplateList, False, strAskingDefaultTemplate) = False Then
                    Exit Sub
                End If

                OClsMetaTemplates = New clsMetaTemplates
                OClsMetaTemplates.UIType = "GeologyWindow"
                OClsMetaTemplates.UIName = "GEMS Default"
                OClsMetaTemplates.UITemplatePath = strAskingDefaultTemplate
                OClsMetaTemplates.UITemplateAsDefault = True
                OClsMetaTemplates.UISystemFlag = False
                InsertAndSaveMetaGeneralUICollection(OClsMetaTemplates, strDefaultGeoMetaTemplatePath)
                InsertMessage("Selected meta template file path: " & strAskingDefaultTemplate, False)

            Else
                ' An existing meta file supplies the template path. If that template can't be
                ' opened or copied, the built-in defaults are used instead.
                ClsMetaTemplatesForDefault = New clsMetaTemplates

                ReadMetaUI_General(strDefaultGeoMetaTemplatePath, aAllMetaFileList, ClsMetaTemplatesForDefault)
                strTemplatePath = ClsMetaTemplatesForDefault.UITemplatePath

                aTempList = New ArrayList
                If OpenValidValueListTemplate(strTemplatePath, aTempList) = True Then

                    If ResortTemplateFiels(aTempList) = True Then
                        InsertMessage("Selected meta template file path: " & strTemplatePath, False)
                    Else
                        SetDefaultTemplates()
                    End If

                Else
                    SetDefaultTemplates()
                End If
            End If


            ' Fills the five list boxes and stores each template path in the Tag of the matching
            ' link.
            ResetTemplates(aUserDefaultTemplateList)


            ' Applies whichever of view or edit is checked at start, resizing the form to match.
            SwitchBetweenViewAndEdit()
            ' No site is selected yet, so the record navigation stays hidden.
            HideNavigation()

            blnStartReact = True


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Load failures close the form. UserCanceled is False here, so FormClosing runs, but
            ' it commits only when a record position is held.
            Me.Close()
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Fills a combo box with the distinct values of one column, sorted. The table and field names
    ''' are concatenated into the SQL text, so they must be valid identifiers; this form passes only
    ''' the constants tBoringLog and SiteID. Each value is added as text, so a null SiteID appears
    ''' as an empty entry.
    ''' </summary>
    Private Sub PopulateLocationFromGemsTable(ByVal strGivenTableName As String, ByVal strGivenFieldName As String, ByRef objGivenComboBox As ComboBox)
        Dim strSelect As String
        Dim daUnit As OleDbDataAdapter
        Dim cnUnit As OleDbConnection
        Dim dstDupRecord As DataSet
        Dim dtbDupRecord As DataTable
        Dim intCounter As Integer

        Try

            strSelect = "SELECT DISTINCT " & strGivenFieldName & " FROM " & strGivenTableName & " ORDER BY " & strGivenFieldName

            cnUnit = New OleDbConnection(strConnection)
            cnUnit.Open()

            daUnit = New OleDbDataAdapter
            dstDupRecord = New DataSet

            daUnit.SelectCommand = New OleDbCommand(strSelect, cnUnit)
            dstDupRecord.Clear()
            ' The result table is named "DistinctSiteID" whatever field is queried.
            daUnit.Fill(dstDupRecord, "DistinctSiteID")
            dtbDupRecord = dstDupRecord.Tables("DistinctSiteID")

            If dtbDupRecord Is Nothing Then
                Exit Sub
            End If

            ' The combo is cleared only after the query succeeds, so a failing query leaves the
            ' previous items. Clearing also drops the selection; callers that have a site selected
            ' lower blnStartReact around this call, so any resulting change event does not reload
            ' rows.
            objGivenComboBox.Items.Clear()
            For intCounter = 0 To dtbDupRecord.Rows.Count - 1

                objGivenComboBox.Items.Add(dtbDupRecord.Rows(intCounter).Item(0).ToString())

            Next intCounter

            cnUnit.Close()


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Fills a list box with the template entries whose FieldName and FieldTableName match the
    ''' given names, ignoring case. The entry objects themselves are added, so the box shows their
    ''' ToString text and the pick handlers append that text. Example: for a template holding
    ''' GEMS/Major and GEMS/Color entries, a call for GEMS and Major lists only the Major ones.
    ''' </summary>
    Private Sub PopulateListbox(ByVal strGivenTemplateFilePath As String, ByVal strGivenTableName As String, ByVal strGivenFieldName As String, ByRef objGivenListbox As ListBox)
        Dim intRecTotal As Integer
        Dim aListAllFieldInfo As ArrayList
        Try


            aListAllFieldInfo = New ArrayList
            ' On a failed read or an empty template the box keeps its previous items, because
            ' clearing happens only after these checks.
            If OpenValidValueListTemplate(strGivenTemplateFilePath, aListAllFieldInfo) = False Then
                Exit Sub
            End If

            If aListAllFieldInfo Is Nothing OrElse aListAllFieldInfo.Count = 0 Then
                Exit Sub
            End If


            objGivenListbox.Items.Clear()
            For intRecTotal = 0 To aListAllFieldInfo.Count - 1

                ' Member access on the ArrayList items is late-bound; an item without FieldName or
                ' FieldTableName ends in the catch below.
                If aListAllFieldInfo(intRecTotal).FieldName.ToLower = strGivenFieldName.ToLower Then

                    If aListAllFieldInfo(intRecTotal).FieldTableName.ToLower = strGivenTableName.ToLower Then
                        objGivenListbox.Items.Add(aListAllFieldInfo(intRecTotal))
                    End If

                End If

            Next intRecTotal

            Exit Sub


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' optView is the only radio button with a handler here, and its CheckedChanged fires whenever
    ''' its checked state changes in either direction. The guard keeps Load's own setup from
    ''' triggering a second resize.
    ''' </summary>
    Private Sub optView_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optView.CheckedChanged
        Try

            If blnStartReact = False Then
                Exit Sub
            End If

            SwitchBetweenViewAndEdit()


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the form between a compact read-only view and the full edit layout. View mode saves
    ''' the height of SplitContainer_OverAll.Panel1 in optView.Tag, collapses that panel and shrinks
    ''' the form by the same amount; edit mode adds the saved height back. Example: a form 600 high
    ''' with a 180-high Panel1 becomes 420 in view and returns to 600 in edit. The two branches must
    ''' alternate for the sizes to match, since edit reads the height that view stored.
    ''' </summary>
    Private Sub SwitchBetweenViewAndEdit()
        Dim intDiffHeight As Integer
        Dim intFinalHeight As Integer
        Try

            If optView.Checked = True Then

                TurnOffControls()
                ' Read before Panel1Collapsed is set, while the panel still has its height.
                intDiffHeight = Me.SplitContainer_OverAll.Panel1.Height
                optView.Tag = CType(intDiffHeight, String)

                intFinalHeight = Me.Height - intDiffHeight

                Me.Size = New System.Drawing.Size(Me.Size.Width, intFinalHeight)
                Me.SplitContainer_OverAll.Panel1Collapsed = True
                chkAutoLayerDepth.Enabled = False

                btnMakeNew.Visible = False
                btnRemove.Visible = False

                lnkSiteID.Enabled = False
                lnkASTMSymbol.Enabled = False
                lnkFindASTM.Enabled = False
                lnkRemark.Enabled = False
                lnkResetTemplates.Enabled = False

            Else

                ' optEdit.Tag records whether the one-time warning about committing changes has
                ' been shown: "NotYet" shows it once and is then replaced by "Done".
                If optEdit.Tag.ToString = "NotYet" Then
                    MessageBox.Show("Please be aware that any changes during the editing session will be committed when you switch or add a new record.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    optEdit.Tag = "Done"
                End If

                TurnOnControls()
                intFinalHeight = Me.Height + CType(optView.Tag, Integer)

                Me.Size = New System.Drawing.Size(Me.Size.Width, intFinalHeight)
                Me.SplitContainer_OverAll.Panel1Collapsed = False
                chkAutoLayerDepth.Enabled = True

                ' Make New and Remove need a selected site, so in edit mode they stay hidden until
                ' one is chosen.
                If cboSiteList.SelectedIndex = -1 Then
                    btnMakeNew.Visible = False
                    btnRemove.Visible = False
                Else
                    btnMakeNew.Visible = True
                    btnRemove.Visible = True
                End If

                lnkSiteID.Enabled = True
                lnkASTMSymbol.Enabled = True
                lnkFindASTM.Enabled = True
                lnkRemark.Enabled = True
                lnkResetTemplates.Enabled = True


            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Resets the display to "no record". The label, position text and both Tags are emptied
    ''' whatever the visibility. The controls are hidden only if lblShow is visible, which serves as
    ''' the marker for the whole group. An empty txtRecPosition.Tag is what keeps FormClosing,
    ''' navigation and Make New from committing a record.
    ''' </summary>
    Private Sub HideNavigation()
        Try
            lblShow.Text = ""
            lblShow.Tag = ""
            txtRecPosition.Text = ""
            txtRecPosition.Tag = ""

            If lblShow.Visible = True Then
                lblShow.Visible = False
                lblShowFixed.Visible = False
                txtRecPosition.Visible = False
                btnOptionsBackwardToEnd.Visible = False
                btnOptionsBackward.Visible = False
                btnOptionsForwardToEnd.Visible = False
                btnOptionsForward.Visible = False
                btnMakeNew.Visible = False
                btnRemove.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Shows the navigation controls with the record count in lblShow. Position text and Tag are
    ''' reset here and set again by the PopulateContentsBasedOnPosition call that follows. Make New
    ''' and Remove follow the mode only when the group is being made visible; if it is already
    ''' showing, their visibility stays as SwitchBetweenViewAndEdit left it.
    ''' </summary>
    Private Sub ShowNavigation(ByVal strGivenShowLabel As String)
        Try
            lblShow.Text = strGivenShowLabel
            lblShow.Tag = ""
            txtRecPosition.Text = ""
            txtRecPosition.Tag = ""

            If lblShow.Visible = False Then
                lblShow.Visible = True
                lblShowFixed.Visible = True
                txtRecPosition.Visible = True
                btnOptionsBackwardToEnd.Visible = True
                btnOptionsBackward.Visible = True
                btnOptionsForwardToEnd.Visible = True
                btnOptionsForward.Visible = True

                If optView.Checked = True Then
                    btnMakeNew.Visible = False
                    btnRemove.Visible = False
                Else
                    btnMakeNew.Visible = True
                    btnRemove.Visible = True
                End If


            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Makes the twelve record boxes read-only for view mode; TurnOnControls enables the same set
    ''' for edit mode.
    ''' </summary>
    Private Sub TurnOffControls()
        Try

            txtSampleDate.Enabled = False
            txtLayer.Enabled = False
            txtGroupSymbol.Enabled = False
            txtGroupName.Enabled = False
            txtTop.Enabled = False
            txtBottom.Enabled = False
            txtColor.Enabled = False
            txtMajor.Enabled = False
            txtMinor.Enabled = False
            txtOtherModifier.Enabled = False

            txtMoisture.Enabled = False
            txtRemark.Enabled = False


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub TurnOnControls()
        Try
            txtSampleDate.Enabled = True
            txtLayer.Enabled = True
            txtGroupSymbol.Enabled = True
            txtGroupName.Enabled = True
            txtTop.Enabled = True
            txtBottom.Enabled = True
            txtColor.Enabled = True
            txtMajor.Enabled = True
            txtMinor.Enabled = True
            txtOtherModifier.Enabled = True
            txtMoisture.Enabled = True
            txtRemark.Enabled = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Empties ten record boxes before another site loads; txtSampleDate and txtLayer are not
    ''' touched.
    ''' </summary>
    Private Sub ClearControlContents()
        Try
            txtGroupSymbol.Text = ""
            txtGroupName.Text = ""
            txtOtherModifier.Text = ""
            txtBottom.Text = ""
            txtColor.Text = ""
            txtMajor.Text = ""
            txtMinor.Text = ""
            txtMoisture.Text = ""
            txtRemark.Text = ""
            txtTop.Text = ""


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Loads every tBoringLog row of the selected site into dtbResult, ordered by TYPE then
    ''' LayerTop. It then shows either the first row with fresh navigation or the last row. Example:
    ''' for a site with three rows, a call with True shows "3" in lblShow and record 1. With no site
    ''' selected, SelectedItem is Nothing and the ToString call ends in the catch.
    ''' </summary>
    Private Sub PopulateContentsBasedOnCurrentSite(ByVal blnGoesToFirstRecord As Boolean)
        Dim strSelect As String
        Dim strCurrentSite As String
        Dim cnUnit As OleDbConnection

        Try


            strCurrentSite = cboSiteList.SelectedItem.ToString()

            ' Under OLE DB the ? placeholder is positional, so the name "@SiteID" is not matched;
            ' only the order of the added parameters counts.
            strSelect = "SELECT * FROM [tBoringLog] Where [SiteID] = ? ORDER BY [TYPE], [LayerTop]"

            cnUnit = New OleDbConnection(strConnection)
            cnUnit.Open()

            adpCurrentQueryResult.SelectCommand = New OleDbCommand(strSelect, cnUnit)
            adpCurrentQueryResult.SelectCommand.Parameters.AddWithValue("@SiteID", strCurrentSite)
            ' The builder derives its UPDATE and DELETE statements from this SELECT, so the
            ' adapter's Update in CommitChangesOnRecord and btnRemove_Click works on the same
            ' columns. OleDbCommandBuilder needs a primary key or unique column in the result to
            ' build them.
            cmdbCurrentDb = New OleDbCommandBuilder(adpCurrentQueryResult)
            ' Clear empties the previous site's rows so that Fill does not append to them.
            dstShowResult.Clear()

            adpCurrentQueryResult.Fill(dstShowResult, "CurrentQueryResult")
            ' The connection is closed after Fill; a later Update on the adapter opens and closes
            ' it by itself.
            cnUnit.Close()
            dtbResult = dstShowResult.Tables("CurrentQueryResult")

            ' A site with no rows hides the navigation, which leaves txtRecPosition.Tag empty so
            ' nothing is committed from it.
            If dtbResult Is Nothing OrElse dtbResult.Rows.Count = 0 Then
                HideNavigation()
                Exit Sub
            End If


            If blnGoesToFirstRecord = True Then
                ShowNavigation(dtbResult.Rows.Count.ToString)

                PopulateContentsBasedOnPosition(0)

            Else
                ' The False path is used after Make New inserts a row. The navigation is already
                ' visible, and the caller updates the count in lblShow.
                PopulateContentsBasedOnPosition(dtbResult.Rows.Count - 1)
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Shows row intGivenPositionIndexInTable (0-based) in the boxes and sets txtRecPosition to its
    ''' 1-based number in both Text and Tag, so index 0 shows as "1". Navigation and commit read the
    ''' Tag, since the user may type in Text. An index past the last row is ignored; callers keep
    ''' the index at zero or above.
    ''' </summary>
    Private Sub PopulateContentsBasedOnPosition(ByVal intGivenPositionIndexInTable As Integer)
        Dim drGiveRow As DataRow
        Try


            If dtbResult Is Nothing OrElse dtbResult.Rows.Count = 0 Then
                Exit Sub
            End If

            ' Leaving here, for example after a typed number larger than the count, keeps the
            ' boxes and the Tag on the previous record.
            If intGivenPositionIndexInTable > (dtbResult.Rows.Count - 1) Then
                Exit Sub
            End If


            drGiveRow = dtbResult.Rows(intGivenPositionIndexInTable)

            ' Lowered while the boxes are filled. Finally raises it again on every exit, including
            ' the early ones above, so this method also turns the guard back on if it was called
            ' while the guard was False.
            blnStartReact = False
            txtRecPosition.Text = (intGivenPositionIndexInTable + 1)
            txtRecPosition.Tag = CStr(intGivenPositionIndexInTable + 1)

            txtTop.Text = drGiveRow("LayerTop").ToString()
            txtBottom.Text = drGiveRow("LayerBottom").ToString()
            txtGroupSymbol.Text = drGiveRow("GroupSymbol").ToString()
            txtGroupName.Text = drGiveRow("GroupName").ToString()
            txtLayer.Text = drGiveRow("Layer").ToString()

            ' A null or unparsable SampleDate leaves the box empty; otherwise the date is turned
            ' into text in the current culture.
            If drGiveRow("SampleDate") Is DBNull.Value OrElse IsDate(drGiveRow("SampleDate").ToString()) = False Then
                txtSampleDate.Text = ""
            Else
                txtSampleDate.Text = CDate(drGiveRow("SampleDate"))
            End If

            txtOtherModifier.Text = drGiveRow("OtherModifier").ToString()
            txtColor.Text = drGiveRow("Color").ToString()
            txtMajor.Text = drGiveRow("Major").ToString()
            txtMinor.Text = drGiveRow("Minor").ToString()
            txtMoisture.Text = drGiveRow("Moisture").ToString()
            txtRemark.Text = drGiveRow("Remark").ToString()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            blnStartReact = True
        End Try
    End Sub

    ''' <summary>
    ''' Copies the boxes into the row at 1-based position intGivenPositionIndex (the Tag value) and
    ''' saves through the adapter; 0 means no record and does nothing. Example: Tag "3" writes row 2
    ''' of dtbResult. An empty box becomes DBNull. LayerTop and LayerBottom also become DBNull when
    ''' their text is not numeric, and SampleDate when its text is not a date, so text such as "4.0
    ''' ft" clears the stored value.
    ''' </summary>
    Private Sub CommitChangesOnRecord(ByVal intGivenPositionIndex As Integer)
        Dim drGiveRow As DataRow
        Try

            If dtbResult Is Nothing OrElse dtbResult.Rows.Count = 0 Then
                Exit Sub
            End If

            If intGivenPositionIndex = 0 Then
                Exit Sub
            End If

            intGivenPositionIndex = intGivenPositionIndex - 1

            drGiveRow = dtbResult.Rows(intGivenPositionIndex)

            If Len(txtTop.Text) > 0 AndAlso IsNumeric(txtTop.Text) Then
                drGiveRow("LayerTop") = CDbl(txtTop.Text)
            Else
                drGiveRow("LayerTop") = System.DBNull.Value
            End If

            If Len(txtBottom.Text) > 0 AndAlso IsNumeric(txtBottom.Text) Then
                drGiveRow("LayerBottom") = CDbl(txtBottom.Text)
            Else
                drGiveRow("LayerBottom") = System.DBNull.Value
            End If

            If Len(txtGroupSymbol.Text) > 0 Then
                drGiveRow("GroupSymbol") = txtGroupSymbol.Text
            Else
                drGiveRow("GroupSymbol") = System.DBNull.Value
            End If

            If Len(txtGroupName.Text) > 0 Then
                drGiveRow("GroupName") = txtGroupName.Text
            Else
                drGiveRow("GroupName") = System.DBNull.Value
            End If

            If Len(txtLayer.Text) > 0 Then
                drGiveRow("Layer") = txtLayer.Text
            Else
                drGiveRow("Layer") = System.DBNull.Value
            End If

            ' IsDate and CDate parse in the current culture, the same culture
            ' PopulateContentsBasedOnPosition writes the date in, so a shown date reads back as
            ' the same value.
            If Len(txtSampleDate.Text) > 0 AndAlso IsDate(txtSampleDate.Text) Then
                drGiveRow("SampleDate") = CDate(txtSampleDate.Text)
            Else
                drGiveRow("SampleDate") = System.DBNull.Value
            End If

            If Len(txtOtherModifier.Text) > 0 Then
                drGiveRow("OtherModifier") = txtOtherModifier.Text
            Else
                drGiveRow("OtherModifier") = System.DBNull.Value
            End If

            If Len(txtColor.Text) > 0 Then
                drGiveRow("Color") = txtColor.Text
            Else
                drGiveRow("Color") = System.DBNull.Value
            End If

            If Len(txtMajor.Text) > 0 Then
                drGiveRow("Major") = txtMajor.Text
            Else
                drGiveRow("Major") = System.DBNull.Value
            End If

            If Len(txtMinor.Text) > 0 Then
                drGiveRow("Minor") = txtMinor.Text
            Else
                drGiveRow("Minor") = System.DBNull.Value
            End If

            If Len(txtMoisture.Text) > 0 Then
                drGiveRow("Moisture") = txtMoisture.Text
            Else
                drGiveRow("Moisture") = System.DBNull.Value
            End If

            ' An empty remark is first built from the other boxes by MakeAutoRemark, so a saved
            ' row gets a remark whenever any of those boxes has text.
            If Len(txtRemark.Text) = 0 Then
                MakeAutoRemark()
            End If

            If Len(txtRemark.Text) > 0 Then
                drGiveRow("Remark") = txtRemark.Text
            Else
                drGiveRow("Remark") = System.DBNull.Value
            End If

            ' Update sends every pending change in "CurrentQueryResult", not only this row's. On
            ' failure the catch shows the error, and the row keeps its edited values in memory.
            adpCurrentQueryResult.Update(dstShowResult, "CurrentQueryResult")

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Moves back one record. The Tag holds the 1-based position, so the previous row's 0-based
    ''' index is Tag minus 2: at record 3 the shown row is committed and index 1, record 2, is
    ''' displayed. At record 1 or below there is nowhere to go back to.
    ''' </summary>
    Private Sub btnOptionsBackward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptionsBackward.Click
        Dim strCurrentPosition As String
        Dim intGivenPositionIndex As Integer
        Dim intWantGoTo As Integer

        Try

            If blnStartReact = False Then
                Exit Sub
            End If

            If Len(txtRecPosition.Text) = 0 Then
                Exit Sub
            End If

            If dtbResult Is Nothing Then
                Exit Sub
            Else
                If dtbResult.Rows.Count = 0 Then
                    Exit Sub
                End If
            End If


            strCurrentPosition = CStr(txtRecPosition.Tag)
            If IsNumeric(strCurrentPosition) Then
                intGivenPositionIndex = CType(strCurrentPosition, Integer)

                If intGivenPositionIndex <= 1 Then
                    Exit Sub
                End If

                ' In edit mode the record being left is saved before its boxes are overwritten.
                If optEdit.Checked = True Then
                    CommitChangesOnRecord(intGivenPositionIndex)
                End If

                intWantGoTo = intGivenPositionIndex - 1 - 1

                PopulateContentsBasedOnPosition(intWantGoTo)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Jumps to record 1 after committing the shown record in edit mode; if record 1 is already
    ''' shown, nothing happens.
    ''' </summary>
    Private Sub btnOptionsBackwardToEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptionsBackwardToEnd.Click
        Dim strCurrentPosition As String
        Dim intGivenPositionIndex As Integer

        Try

            If blnStartReact = False Then
                Exit Sub
            End If

            If Len(txtRecPosition.Text) = 0 Then
                Exit Sub
            End If

            If dtbResult Is Nothing Then
                Exit Sub
            Else
                If dtbResult.Rows.Count = 0 Then
                    Exit Sub
                End If
            End If


            strCurrentPosition = CStr(txtRecPosition.Tag)
            If IsNumeric(strCurrentPosition) Then
                intGivenPositionIndex = CType(strCurrentPosition, Integer)

                If intGivenPositionIndex = 1 Then
                    Exit Sub
                End If

                If optEdit.Checked = True Then
                    CommitChangesOnRecord(intGivenPositionIndex)
                End If

                PopulateContentsBasedOnPosition(0)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Moves forward one record. A 1-based Tag equals the next row's 0-based index, so at record 2
    ''' of 5, index 2 (record 3) is shown. At the last record, where the Tag equals the count,
    ''' nothing happens.
    ''' </summary>
    Private Sub btnOptionsForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptionsForward.Click
        Dim strCurrentPosition As String
        Dim intGivenPositionIndex As Integer

        Try

            If blnStartReact = False Then
                Exit Sub
            End If

            If Len(txtRecPosition.Text) = 0 Then
                Exit Sub
            End If

            If dtbResult Is Nothing Then
                Exit Sub
            Else
                If dtbResult.Rows.Count = 0 Then
                    Exit Sub
                End If
            End If


            strCurrentPosition = CStr(txtRecPosition.Tag)
            If IsNumeric(strCurrentPosition) Then
                intGivenPositionIndex = CType(strCurrentPosition, Integer)

                If intGivenPositionIndex >= dtbResult.Rows.Count Then
                    Exit Sub
                End If

                If optEdit.Checked = True Then
                    CommitChangesOnRecord(intGivenPositionIndex)
                End If

                PopulateContentsBasedOnPosition(intGivenPositionIndex)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Jumps to the last record, index count minus 1, after committing the shown record in edit
    ''' mode; if the last record is already shown, nothing happens.
    ''' </summary>
    Private Sub btnOptionsForwardToEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptionsForwardToEnd.Click
        Dim strCurrentPosition As String
        Dim intGivenPositionIndex As Integer

        Try

            If blnStartReact = False Then
                Exit Sub
            End If

            If Len(txtRecPosition.Text) = 0 Then
                Exit Sub
            End If

            If dtbResult Is Nothing Then
                Exit Sub
            Else
                If dtbResult.Rows.Count = 0 Then
                    Exit Sub
                End If
            End If


            strCurrentPosition = CStr(txtRecPosition.Tag)
            If IsNumeric(strCurrentPosition) Then
                intGivenPositionIndex = CType(strCurrentPosition, Integer)

                If intGivenPositionIndex >= dtbResult.Rows.Count Then
                    Exit Sub
                End If

                If optEdit.Checked = True Then
                    CommitChangesOnRecord(intGivenPositionIndex)
                End If

                PopulateContentsBasedOnPosition(dtbResult.Rows.Count - 1)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Jumps to the record number typed into txtRecPosition when Enter is released, reading the
    ''' typed text rather than the Tag. Typing 0 gives index -1, which is ignored. A number above
    ''' the count is ignored by PopulateContentsBasedOnPosition, leaving the typed text beside the
    ''' old Tag.
    ''' </summary>
    Private Sub txtRecPosition_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRecPosition.KeyUp
        Dim strCurrentPosition As String
        Dim intGivenPositionIndex As Integer
        Dim intWantGoTo As Integer

        Try

            If blnStartReact = False Then
                Exit Sub
            End If


            If Len(txtRecPosition.Text) = 0 Then
                Exit Sub
            End If

            If dtbResult Is Nothing Then
                Exit Sub
            Else
                If dtbResult.Rows.Count = 0 Then
                    Exit Sub
                End If
            End If

            ' Keys.Enter and Keys.Return are the same enumeration value, so both tests match the
            ' one key.
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
                strCurrentPosition = txtRecPosition.Text
                If IsNumeric(strCurrentPosition) Then
                    intGivenPositionIndex = CType(strCurrentPosition, Integer)
                Else
                    Exit Sub
                End If

                intWantGoTo = intGivenPositionIndex - 1
                If intWantGoTo < 0 Then
                    Exit Sub
                End If

                PopulateContentsBasedOnPosition(intWantGoTo)

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' The guard sits outside the Try, so a list rebuilt with blnStartReact False, or a selection
    ''' cleared to -1, never reloads rows.
    ''' </summary>
    Private Sub cboSiteList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSiteList.SelectedIndexChanged

        If blnStartReact = False Then
            Exit Sub
        End If

        If cboSiteList.SelectedIndex = -1 Then
            Exit Sub
        End If

        Try
            InsertMessage("Site " & cboSiteList.SelectedItem.ToString() & " is selected.", False)

            ' The boxes are cleared before loading so the previous site's values in them don't
            ' remain if the new site has no rows.
            ClearControlContents()
            PopulateContentsBasedOnCurrentSite(True)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' In edit mode and after load, appends the chosen Major term to txtMajor with a space between.
    ''' Example: "SAND" plus the pick "silty" gives "SAND silty". Picking the item that is already
    ''' selected raises no change event, so clicking it again does not add it twice.
    ''' </summary>
    Private Sub lstMajor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMajor.SelectedIndexChanged
        Try
            If blnStartReact = False Then
                Exit Sub
            End If

            If optView.Checked = True Then
                Exit Sub
            End If

            If lstMajor.SelectedIndex = -1 Then
                Exit Sub
            End If

            If Len(txtMajor.Text) = 0 Then
                txtMajor.Text = lstMajor.SelectedItem.ToString

            Else
                txtMajor.Text = txtMajor.Text & " " & lstMajor.SelectedItem.ToString
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for Color, appending to txtColor.
    ''' </summary>
    Private Sub lstColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstColor.SelectedIndexChanged
        Try
            If blnStartReact = False Then
                Exit Sub
            End If

            If optView.Checked = True Then
                Exit Sub
            End If

            If lstColor.SelectedIndex = -1 Then
                Exit Sub
            End If

            If Len(txtColor.Text) = 0 Then
                txtColor.Text = lstColor.SelectedItem.ToString

            Else
                txtColor.Text = txtColor.Text & " " & lstColor.SelectedItem.ToString
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for Minor, appending to txtMinor.
    ''' </summary>
    Private Sub lstMinor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMinor.SelectedIndexChanged
        Try
            If blnStartReact = False Then
                Exit Sub
            End If

            If optView.Checked = True Then
                Exit Sub
            End If

            If lstMinor.SelectedIndex = -1 Then
                Exit Sub
            End If

            If Len(txtMinor.Text) = 0 Then
                txtMinor.Text = lstMinor.SelectedItem.ToString

            Else
                txtMinor.Text = txtMinor.Text & " " & lstMinor.SelectedItem.ToString
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The Accessories list appends to txtOtherModifier; there is no separate accessories box.
    ''' </summary>
    Private Sub lstAccessories_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAccessories.SelectedIndexChanged
        Try
            If blnStartReact = False Then
                Exit Sub
            End If

            If optView.Checked = True Then
                Exit Sub
            End If

            If lstAccessories.SelectedIndex = -1 Then
                Exit Sub
            End If

            If Len(txtOtherModifier.Text) = 0 Then
                txtOtherModifier.Text = lstAccessories.SelectedItem.ToString

            Else
                txtOtherModifier.Text = txtOtherModifier.Text & " " & lstAccessories.SelectedItem.ToString
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for Moisture, appending to txtMoisture.
    ''' </summary>
    Private Sub lstMoisture_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMoisture.SelectedIndexChanged
        Try
            If blnStartReact = False Then
                Exit Sub
            End If

            If optView.Checked = True Then
                Exit Sub
            End If

            If lstMoisture.SelectedIndex = -1 Then
                Exit Sub
            End If

            If Len(txtMoisture.Text) = 0 Then
                txtMoisture.Text = lstMoisture.SelectedItem.ToString

            Else
                txtMoisture.Text = txtMoisture.Text & " " & lstMoisture.SelectedItem.ToString
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Adds a new site by inserting one seed row for it, with Type 'Layer' and LayerTop and
    ''' LayerBottom both 0. The existing site names are handed to the input dialog along with the
    ''' prompt.
    ''' </summary>
    Private Sub lnkSiteID_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSiteID.LinkClicked
        Dim aListAllSiteInfo As ArrayList
        Dim intGivenIndex As Integer
        Dim intReturnNewSiteIndex As Integer
        Dim strSQLInsert As String
        Dim strGivenSiteName As String


        Try
            aListAllSiteInfo = New ArrayList

            For intGivenIndex = 0 To cboSiteList.Items.Count - 1
                aListAllSiteInfo.Add(cboSiteList.Items(intGivenIndex).ToString)
            Next intGivenIndex

            Dim tmpAskFrm As New frmAskForUserTextInput
            tmpAskFrm.UserPredefinedTitle = "User Input"
            tmpAskFrm.UserPredefinedLabel = "Please enter a new site name"
            tmpAskFrm.UserInputText = ""
            tmpAskFrm.UserPredefinedArrayList = aListAllSiteInfo
            tmpAskFrm.ShowDialog()
            If tmpAskFrm.UserCanceled = True Then
                Exit Sub
            End If

            strGivenSiteName = tmpAskFrm.UserInputText


            ' The name is placed in the SQL text with single quotes doubled, so North'A becomes
            ' 'North''A'. The seed row is what makes the site appear in the DISTINCT SiteID list,
            ' since a site exists only while it has at least one row.
            strSQLInsert = "INSERT INTO tBoringLog (SiteID, [Type], LayerTop, LayerBottom) SELECT '" & Replace(strGivenSiteName, "'", "''") & "' AS Expr1, 'Layer' AS Expr2, 0 AS Expr3, 0 AS Expr4 "

            If RunQueryGeneral(strSQLInsert, strConnection) = True Then
                ' The guard is lowered while the site list is rebuilt. It is raised again before
                ' SelectedIndex is set, so that change event does load the new site's rows.
                blnStartReact = False
                PopulateLocationFromGemsTable("tBoringLog", "SiteID", cboSiteList)

                ' Falls back to the first entry if the exact name is not found in the rebuilt
                ' list.
                intReturnNewSiteIndex = 0
                For intGivenIndex = 0 To cboSiteList.Items.Count - 1
                    If cboSiteList.Items(intGivenIndex).ToString = strGivenSiteName Then
                        intReturnNewSiteIndex = intGivenIndex
                        Exit For
                    End If
                Next intGivenIndex

                blnStartReact = True
                cboSiteList.SelectedIndex = intReturnNewSiteIndex

                InsertMessage(strGivenSiteName & ", a new site is added to the table tBoringLog.", False)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Opens the single valid-value list editor on one template and returns True only when the
    ''' dialog reports UserUpdatedInfoAndNeedRefresh. When the dialog closes without Cancel, or with
    ''' updates, its final path, table and field are written back to the ByRef arguments even if the
    ''' result is False. The callers pass locals and use them only on True.
    ''' </summary>
    Private Function OpenValidValueListTemplateFileInSingleEditor(ByRef strGivenTemplatePath As String, ByVal blnGivenUserCanChangeCurrentVVL As Boolean, ByRef strReturnTableName As String, ByRef strReturnFieldName As String) As Boolean
        Try

            Dim tmpVVSingle As New frmValidValueListManagement

            ' Single mode, seeded with the current template path, table and field through
            ' UserFinalSelectedValidValueListItem.
            tmpVVSingle.UserOpenAsSingle = True
            tmpVVSingle.UserCurrentWorkingOnTemplateFilePath = strGivenTemplatePath
            Dim objTemp As New clsValidValueList

            objTemp.FieldValidValue = strGivenTemplatePath
            objTemp.FieldTableName = strReturnTableName
            objTemp.FieldName = strReturnFieldName
            tmpVVSingle.UserFinalSelectedValidValueListItem = objTemp

            tmpVVSingle.SelectedDialogueTitle = g_objPublic.EPI_PRODUCTNAME

            tmpVVSingle.SelectedLocalAiFolder = g_objAiFolder
            tmpVVSingle.UserSimpleChangeTableAndFieldNameBeTreatedAsChange = True
            tmpVVSingle.ShowDialog()

            ' Either condition copies the dialog's values back; the return value still comes from
            ' the update flag alone.
            If tmpVVSingle.UserUpdatedInfoAndNeedRefresh = True Or tmpVVSingle.UserCanceled = False Then
                strGivenTemplatePath = tmpVVSingle.UserCurrentWorkingOnTemplateFilePath
                strReturnTableName = tmpVVSingle.UserFinalSelectedValidValueListItem.FieldTableName
                strReturnFieldName = tmpVVSingle.UserFinalSelectedValidValueListItem.FieldName
                OpenValidValueListTemplateFileInSingleEditor = tmpVVSingle.UserUpdatedInfoAndNeedRefresh
            Else
                OpenValidValueListTemplateFileInSingleEditor = False
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            OpenValidValueListTemplateFileInSingleEditor = False
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' The Major link edits the template whose path is in lnkMajor.Tag, using the table and field
    ''' of entry 0. When the editor reports a change, the new path, table and field go into both the
    ''' Tag and entry 0, and lstMajor is refilled.
    ''' </summary>
    Private Sub lnkMajor_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMajor.LinkClicked
        Dim strTemplatePath As String
        Dim strTableName As String
        Dim strFieldName As String

        Try
            strTemplatePath = lnkMajor.Tag.ToString()
            strTableName = aUserDefaultTemplateList(0).FieldTableName.ToString
            strFieldName = aUserDefaultTemplateList(0).FieldName.ToString

            If OpenValidValueListTemplateFileInSingleEditor(strTemplatePath, False, strTableName, strFieldName) = True Then
                lnkMajor.Tag = strTemplatePath
                aUserDefaultTemplateList(0).FieldValidValue = strTemplatePath
                aUserDefaultTemplateList(0).FieldTableName = strTableName
                aUserDefaultTemplateList(0).FieldName = strFieldName
                PopulateListbox(strTemplatePath, strTableName, strFieldName, lstMajor)
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Color link: same steps with entry 1 and lstColor.
    ''' </summary>
    Private Sub lnkColor_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkColor.LinkClicked
        Dim strTemplatePath As String
        Dim strTableName As String
        Dim strFieldName As String

        Try
            strTemplatePath = lnkColor.Tag.ToString()
            strTableName = aUserDefaultTemplateList(1).FieldTableName.ToString
            strFieldName = aUserDefaultTemplateList(1).FieldName.ToString

            If OpenValidValueListTemplateFileInSingleEditor(strTemplatePath, False, strTableName, strFieldName) = True Then
                lnkColor.Tag = strTemplatePath
                aUserDefaultTemplateList(1).FieldValidValue = strTemplatePath
                aUserDefaultTemplateList(1).FieldTableName = strTableName
                aUserDefaultTemplateList(1).FieldName = strFieldName
                PopulateListbox(strTemplatePath, strTableName, strFieldName, lstColor)
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Minor link: same steps with entry 2 and lstMinor. Here the list entry is updated before the
    ''' Tag, with the same outcome.
    ''' </summary>
    Private Sub lnkMinor_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMinor.LinkClicked
        Dim strTemplatePath As String
        Dim strTableName As String
        Dim strFieldName As String

        Try
            strTemplatePath = lnkMinor.Tag.ToString()
            strTableName = aUserDefaultTemplateList(2).FieldTableName.ToString
            strFieldName = aUserDefaultTemplateList(2).FieldName.ToString

            If OpenValidValueListTemplateFileInSingleEditor(strTemplatePath, False, strTableName, strFieldName) = True Then
                aUserDefaultTemplateList(2).FieldValidValue = strTemplatePath
                aUserDefaultTemplateList(2).FieldTableName = strTableName
                aUserDefaultTemplateList(2).FieldName = strFieldName
                lnkMinor.Tag = strTemplatePath
                PopulateListbox(strTemplatePath, strTableName, strFieldName, lstMinor)
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Accessories link: same steps with entry 3 and lstAccessories.
    ''' </summary>
    Private Sub lnkAccessories_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAccessories.LinkClicked
        Dim strTemplatePath As String
        Dim strTableName As String
        Dim strFieldName As String

        Try
            strTemplatePath = lnkAccessories.Tag.ToString()
            strTableName = aUserDefaultTemplateList(3).FieldTableName.ToString
            strFieldName = aUserDefaultTemplateList(3).FieldName.ToString

            If OpenValidValueListTemplateFileInSingleEditor(strTemplatePath, False, strTableName, strFieldName) = True Then
                lnkAccessories.Tag = strTemplatePath
                aUserDefaultTemplateList(3).FieldValidValue = strTemplatePath
                aUserDefaultTemplateList(3).FieldTableName = strTableName
                aUserDefaultTemplateList(3).FieldName = strFieldName
                PopulateListbox(strTemplatePath, strTableName, strFieldName, lstAccessories)
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Moisture link: same steps with entry 4 and lstMoisture.
    ''' </summary>
    Private Sub lnkMoisture_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMoisture.LinkClicked
        Dim strTemplatePath As String
        Dim strTableName As String
        Dim strFieldName As String

        Try
            strTemplatePath = lnkMoisture.Tag.ToString()
            strTableName = aUserDefaultTemplateList(4).FieldTableName.ToString
            strFieldName = aUserDefaultTemplateList(4).FieldName.ToString

            If OpenValidValueListTemplateFileInSingleEditor(strTemplatePath, False, strTableName, strFieldName) = True Then
                lnkMoisture.Tag = strTemplatePath
                aUserDefaultTemplateList(4).FieldValidValue = strTemplatePath
                aUserDefaultTemplateList(4).FieldTableName = strTableName
                aUserDefaultTemplateList(4).FieldName = strFieldName
                PopulateListbox(strTemplatePath, strTableName, strFieldName, lstMoisture)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub





    Private Sub cmnuCopyAllMsgToClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyAllMsgToClipBoard.Click
        CopyAllMesgs()
    End Sub

    ''' <summary>
    ''' Joins every non-empty message slot into one text and puts it on the clipboard. Slots are
    ''' read from 0 to 49, so after the ring has wrapped the newest messages come before the older
    ''' ones. Each message is preceded by a line break, so the text starts with one.
    ''' </summary>
    Private Sub CopyAllMesgs()
        Dim intCounter As Integer
        Dim strClipBoardText As String
        Try

            strClipBoardText = ""

            For intCounter = 0 To UBound(strAllMsgs)
                If Len(strAllMsgs(intCounter)) > 0 Then
                    strClipBoardText = strClipBoardText & vbCrLf & strAllMsgs(intCounter)
                End If

            Next intCounter

            Clipboard.SetDataObject(strClipBoardText)


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
    End Sub

    Private Sub cmnuOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFile.Click
        OpenDbFile()
    End Sub

    Private Sub cmnuOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFolder.Click
        OpenDbFolder()
    End Sub

    ''' <summary>
    ''' DB type index 0 is treated as a database file on disk and opened with the program the system
    ''' associates with its type. Any other type opens the SQL table dialog on the project's SQL
    ''' connection string.
    ''' </summary>
    Private Sub OpenDbFile()
        Try
            If MyProject.ProjectCurrentSelectedDBTypeIndex = 0 Then
                If Len(MyProject.ProjectCurrentSelectedDB) > 0 AndAlso System.IO.File.Exists(MyProject.ProjectCurrentSelectedDB) = True Then
                    System.Diagnostics.Process.Start(MyProject.ProjectCurrentSelectedDB)
                End If
            Else

                Dim tmpFrmSQL As New ValiTest.frmOpenSQLAndSelectTable
                tmpFrmSQL.SQLConnection = MyProject.ProjectCurrentSelectedSqlDB.ConnectionString

                tmpFrmSQL.NeedPickTableWhenLeave = False
                tmpFrmSQL.ConnectionTypeIndex = MyProject.ProjectCurrentSelectedDBTypeIndex
                tmpFrmSQL.ShowDialog()

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Opens the folder of the file database, or for other types the parent of the project
    ''' directory. If the chosen folder doesn't exist, it falls back to DefaultTempFolder. Each
    ''' success exits, so at most one folder window opens.
    ''' </summary>
    Private Sub OpenDbFolder()
        Dim strFolder As String

        Try

            If MyProject.ProjectCurrentSelectedDBTypeIndex = 0 Then
                If Len(MyProject.ProjectCurrentSelectedDB) > 0 Then
                    strFolder = Path.GetDirectoryName(MyProject.ProjectCurrentSelectedDB)
                    If System.IO.Directory.Exists(strFolder) = True Then
                        System.Diagnostics.Process.Start(strFolder)
                        Exit Sub
                    End If
                End If
            Else

                ' GetDirectoryName drops the last path segment, so for a project directory path
                ' without a trailing separator this is its parent folder.
                strFolder = Path.GetDirectoryName(MyProject.DirectoryOfProjectCurrent)
                If System.IO.Directory.Exists(strFolder) = True Then
                    System.Diagnostics.Process.Start(strFolder)
                    Exit Sub
                End If

            End If



            ' Reached when the first folder was missing or, for a file database, when its path was
            ' empty.
            strFolder = g_objEpiphinyConfig.DefaultTempFolder
            If System.IO.Directory.Exists(strFolder) = True Then
                System.Diagnostics.Process.Start(strFolder)
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Routes clicks on status-bar panels. stpBack and stpNext step through the message ring,
    ''' stpEnd and stpFront open the context menu at the click point, and a double click on
    ''' stpMessage copies all messages. Errors are swallowed so a click never shows a dialog.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick


        Try
            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()
            ElseIf e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
            ElseIf e.StatusBarPanel Is stpEnd Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
            ElseIf e.StatusBarPanel Is stpMessage Then
                If e.Clicks = 2 Then
                    CopyAllMesgs()
                End If
            ElseIf e.StatusBarPanel Is stpFront Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
            Else

            End If
        Catch ex As Exception
            ' Ignore all errors
        End Try
    End Sub

    ''' <summary>
    ''' Writes a message into the ring at intAllMsgCount, shows it in stpMessage and makes it the
    ''' current message for the back/next panels. Error messages get an "Error (n): " prefix with a
    ''' running number. It is Public so other code can log to this form's status bar.
    ''' </summary>
    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)


        ' Wrap test. The count grows by one per call, so it only reaches 50 here. Mod binds before
        ' minus, so 50 Mod 49 - 1 is 1 - 1 = 0: writing restarts at slot 0 and overwrites the
        ' oldest message.
        If intAllMsgCount > UBound(strAllMsgs) Then
            intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs) - 1)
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

    End Sub

    ''' <summary>
    ''' Steps to the previous slot, going from 0 round to 49. An empty slot stops the step, so
    ''' before the ring wraps the walk ends at the oldest message. Example: with messages in slots 0
    ''' to 2 and slot 2 shown, back shows 1, then 0, then stays at 0 because slot 49 is empty.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intLocalMsgIndex As Integer

        intLocalMsgIndex = intMsgIndex

        If intLocalMsgIndex = 0 Then
            intLocalMsgIndex = UBound(strAllMsgs)
        Else
            intLocalMsgIndex = intLocalMsgIndex - 1
        End If

        If strAllMsgs(intLocalMsgIndex) Is Nothing OrElse Len(strAllMsgs(intLocalMsgIndex)) = 0 Then
            Exit Sub
        End If

        stpMessage.Text = strAllMsgs(intLocalMsgIndex)
        intMsgIndex = intLocalMsgIndex
    End Sub

    ''' <summary>
    ''' Steps to the next slot, going from 49 round to 0. It stops at an empty slot, so before the
    ''' ring wraps it cannot move past the newest message.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intLocalMsgIndex As Integer

        intLocalMsgIndex = intMsgIndex

        If intLocalMsgIndex = UBound(strAllMsgs) Then
            intLocalMsgIndex = 0
        Else
            intLocalMsgIndex = intLocalMsgIndex + 1
        End If

        If strAllMsgs(intLocalMsgIndex) Is Nothing OrElse Len(strAllMsgs(intLocalMsgIndex)) = 0 Then
            Exit Sub
        End If
        stpMessage.Text = strAllMsgs(intLocalMsgIndex)
        intMsgIndex = intLocalMsgIndex
    End Sub

    ''' <summary>
    ''' Adds a layer to the selected site in edit mode. It commits the shown record, moves to the
    ''' last record and derives the new depths from it. It then inserts the row with SQL and reloads
    ''' the site, showing its last row.
    ''' </summary>
    Private Sub btnMakeNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMakeNew.Click
        Dim dblSelectedLayerTop As Double
        Dim dblSelectedLayerBottom As Double
        Dim dblSelectedLayerThick As Double

        Dim strSQLInsert As String
        Dim strGivenPosition As String
        Dim intGivenPositionIndex As Integer
        Dim strCurrentSite As String

        Dim strOptionalSampleDate As String

        Dim intOriginalSelectedSiteIndex As Integer

        Try

            If blnStartReact = False Then
                Exit Sub
            End If

            If cboSiteList.SelectedIndex = -1 Then
                Exit Sub
            End If

            If Len(txtRecPosition.Text) = 0 Then
                Exit Sub
            End If

            If dtbResult Is Nothing Then
                Exit Sub

            End If

            If optEdit.Checked = False Then
                Exit Sub
            End If

            ' Refused when the shown record has top and bottom both empty or both "0", the state
            ' of the seed row that lnkSiteID_LinkClicked inserts.
            If (Len(txtTop.Text) = 0 AndAlso Len(txtBottom.Text) = 0) OrElse (txtTop.Text = "0" AndAlso txtBottom.Text = "0") Then
                MessageBox.Show("You can have only one record per site that has layerTop and layerBottom both as 0 or empty.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If


            strGivenPosition = CStr(txtRecPosition.Tag)
            If IsNumeric(strGivenPosition) = False Then
                Exit Sub
            End If

            intGivenPositionIndex = CType(strGivenPosition, Integer)

            ' Saved through the adapter before the SQL insert, so the reload below reads the
            ' committed values.
            CommitChangesOnRecord(intGivenPositionIndex)
            Threading.Thread.Sleep(500)

            If dtbResult.Rows.Count > 0 Then
                ' The 1-based position is below the count unless the last record is already shown;
                ' otherwise the last row is shown and becomes the base for the new depths.
                ' Example: at record 2 of 5, record 5 is shown.
                If intGivenPositionIndex < dtbResult.Rows.Count Then
                    PopulateContentsBasedOnPosition(dtbResult.Rows.Count - 1)
                End If
            End If

            'Responsible to get calculated LayerTop, LayerBottom, and LayerThick value.
            dblSelectedLayerTop = 0
            dblSelectedLayerBottom = 0
            dblSelectedLayerThick = 0

            ' Depths come from the boxes of the record now shown; non-numeric text counts as 0.
            If Len(txtBottom.Text) > 0 AndAlso IsNumeric(txtBottom.Text) Then
                dblSelectedLayerBottom = CType(txtBottom.Text, Double)
            End If

            If Len(txtTop.Text) > 0 AndAlso IsNumeric(txtTop.Text) Then
                dblSelectedLayerTop = CType(txtTop.Text, Double)
            End If

            ' Thickness is bottom minus top, and stays 0 when both are 0.
            If dblSelectedLayerTop = 0 AndAlso dblSelectedLayerBottom = 0 Then
                'Use default value 0.
            Else
                dblSelectedLayerThick = dblSelectedLayerBottom - dblSelectedLayerTop
            End If


            If dtbResult Is Nothing Then
                Exit Sub
            End If

            strSQLInsert = ""

            strCurrentSite = cboSiteList.Items(cboSiteList.SelectedIndex).ToString
            strOptionalSampleDate = ""


            ' With auto depth, the new layer starts at the old bottom and keeps the same
            ' thickness: a layer from 2.5 to 4.0 has thickness 1.5 and gives a new layer from 4.0
            ' to 5.5. Without auto depth the new layer gets 0 and 0.
            If chkAutoLayerDepth.Checked = True Then
                dblSelectedLayerTop = dblSelectedLayerBottom
                dblSelectedLayerBottom = dblSelectedLayerBottom + dblSelectedLayerThick

            Else
                dblSelectedLayerTop = 0
                dblSelectedLayerBottom = 0

            End If

            If Len(txtSampleDate.Text) > 0 AndAlso IsDate(txtSampleDate.Text) Then
                ' The date goes in as an Access #...# literal written in month/day/year order.
                strOptionalSampleDate = "#" & CDate(txtSampleDate.Text).ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#  AS Expr5"
                ' Depths are written with the invariant culture, so the decimal separator is
                ' always '.' whatever the user's locale and 5.5 never becomes 5,5. The site name
                ' has its quotes doubled, as in lnkSiteID_LinkClicked.
                strSQLInsert = "INSERT INTO tBoringLog (SiteID, [Type], LayerTop, LayerBottom, [SampleDate]) SELECT '" & Replace(strCurrentSite, "'", "''") & "' AS Expr1, 'Layer' AS Expr2, " & dblSelectedLayerTop.ToString(System.Globalization.CultureInfo.InvariantCulture) & " AS Expr3, " & dblSelectedLayerBottom.ToString(System.Globalization.CultureInfo.InvariantCulture) & " AS Expr4, " & strOptionalSampleDate
            Else
                strSQLInsert = "INSERT INTO tBoringLog (SiteID, [Type], LayerTop, LayerBottom) SELECT '" & Replace(strCurrentSite, "'", "''") & "' AS Expr1, 'Layer' AS Expr2, " & dblSelectedLayerTop.ToString(System.Globalization.CultureInfo.InvariantCulture) & " AS Expr3, " & dblSelectedLayerBottom.ToString(System.Globalization.CultureInfo.InvariantCulture) & " AS Expr4 "
            End If

            intOriginalSelectedSiteIndex = cboSiteList.SelectedIndex

            ' The reload runs only when RunQueryGeneral reports success; otherwise the last record
            ' stays shown.
            If RunQueryGeneral(strSQLInsert, strConnection) = True Then
                ' Reloading with False shows the last row in TYPE, LayerTop order and leaves the
                ' navigation as it is, so the count label is refreshed here.
                PopulateContentsBasedOnCurrentSite(False)
                lblShow.Text = dtbResult.Rows.Count
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the shown layer after a Yes/No prompt, taking the 1-based position from
    ''' txtRecPosition.Text. If it is the site's only row, the whole site is deleted by SQL and the
    ''' site list rebuilt. Otherwise the row is deleted in dtbResult and the deletion sent through
    ''' the adapter.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim intGivenPositionIndex As Integer
        Dim intDeletedIndex As Integer
        Dim strMsg As String
        Dim msgResult As DialogResult
        Dim strCurrentSite As String
        Dim strSqlDeleteSite As String
        Dim intOriginalSelectedSiteIndex As Integer

        Try

            If cboSiteList.SelectedIndex = -1 Then
                Exit Sub
            End If

            If Len(txtRecPosition.Text) = 0 Then
                Exit Sub
            End If


            If Not IsNumeric(txtRecPosition.Text) Then
                Exit Sub
            End If


            intGivenPositionIndex = CType(txtRecPosition.Text, Integer)

            strCurrentSite = cboSiteList.Items(cboSiteList.SelectedIndex).ToString

            strMsg = ""
            ' A single row means that removing it also removes the site from the distinct list, so
            ' the prompt asks about the site.
            If dtbResult.Rows.Count = 1 Then
                strMsg = "There is only one layer of site " & strCurrentSite & vbCrLf & "Delete the layer and the site as well?"
            Else
                strMsg = "Delete site " & strCurrentSite & " layer No. " & txtRecPosition.Text & "?"
            End If

            msgResult = MessageBox.Show(strMsg, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If msgResult = DialogResult.No Then
                Exit Sub
            End If

            ' Deleting the only row removes the site, so the dataset, boxes and navigation are
            ' reset before the list is rebuilt.
            If dtbResult.Rows.Count = 1 Then
                intOriginalSelectedSiteIndex = cboSiteList.SelectedIndex
                strSqlDeleteSite = "DELETE * FROM [tBoringLog] Where [SiteID] = '" & Replace(strCurrentSite, "'", "''") & "'"
                If RunQueryGeneral(strSqlDeleteSite, strConnection) = True Then
                    dstShowResult.Clear()
                    ClearControlContents()
                    HideNavigation()
                    blnStartReact = False
                    PopulateLocationFromGemsTable("tBoringLog", "SiteID", cboSiteList)
                    blnStartReact = True
                    ' Selects the site before the removed one: with A, B, C and B removed, index 1
                    ' - 1 = 0 picks A and loads it. Removing the first site gives -1, which the
                    ' change handler ignores, leaving nothing selected.
                    cboSiteList.SelectedIndex = (intOriginalSelectedSiteIndex - 1)

                End If
                Exit Sub
            End If

            If (dtbResult Is Nothing) OrElse (dtbResult.Rows.Count = 0) OrElse (intGivenPositionIndex = 0) Then
                Exit Sub
            End If

            intDeletedIndex = intGivenPositionIndex - 1

            ' Delete only marks the row. Update then sends the DELETE built by the command builder
            ' and, on success, removes the row from Rows, so later indices shift down by one.
            dtbResult.Rows(intDeletedIndex).Delete()

            adpCurrentQueryResult.Update(dstShowResult, "CurrentQueryResult")
            lblShow.Text = CInt(lblShow.Text) - 1

            ' Shows the record before the deleted one, or the first record: deleting record 3 of 5
            ' shows record 2, and lblShow goes from 5 to 4.
            PopulateContentsBasedOnPosition(Math.Max(intDeletedIndex - 1, 0))

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Handles lnkRemark, rebuilding the remark from the other boxes on demand.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRemark.LinkClicked
        MakeAutoRemark()
    End Sub

    ''' <summary>
    ''' Joins the non-empty Major, Color, Minor, OtherModifier and Moisture texts with ", " and ends
    ''' with a period: "SAND", "brown" and "dry" in Major, Color and Moisture give "SAND, brown,
    ''' dry.". If all five are empty, the remark box is left unchanged. CommitChangesOnRecord also
    ''' calls it when the remark is empty.
    ''' </summary>
    Private Sub MakeAutoRemark()
        Dim strRemark As String

        Try

            strRemark = ""
            If Len(txtMajor.Text) <> 0 Then
                strRemark = txtMajor.Text
            End If

            If Len(txtColor.Text) <> 0 Then
                If Len(strRemark) = 0 Then
                    strRemark = txtColor.Text
                Else
                    strRemark = strRemark & ", " & txtColor.Text
                End If
            End If

            If Len(txtMinor.Text) <> 0 Then
                If Len(strRemark) = 0 Then
                    strRemark = txtMinor.Text
                Else
                    strRemark = strRemark & ", " & txtMinor.Text
                End If
            End If

            If Len(txtOtherModifier.Text) <> 0 Then
                If Len(strRemark) = 0 Then
                    strRemark = txtOtherModifier.Text
                Else
                    strRemark = strRemark & ", " & txtOtherModifier.Text
                End If
            End If

            If Len(txtMoisture.Text) <> 0 Then
                If Len(strRemark) = 0 Then
                    strRemark = txtMoisture.Text
                Else
                    strRemark = strRemark & ", " & txtMoisture.Text
                End If
            End If

            If Len(strRemark) > 0 Then
                txtRemark.Text = strRemark & "."
            End If

        Catch ex As Exception
            ' Ignore All errors
        End Try

    End Sub


    ''' <summary>
    ''' Opens the reset dialog with the current template list and the meta path. Unless the dialog
    ''' is cancelled, ResetTemplates applies the list it returns to the link Tags and list boxes.
    ''' aUserDefaultTemplateList keeps the object that was passed to the dialog.
    ''' </summary>
    Private Sub lnkResetTemplates_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkResetTemplates.LinkClicked
        Dim OfrmGeologyTemplates As frmGemsGeologyResetTemplates
        Dim aReturnList As ArrayList

        Try

            OfrmGeologyTemplates = New frmGemsGeologyResetTemplates
            OfrmGeologyTemplates.UserPreSetTemplateArraylist = aUserDefaultTemplateList
            OfrmGeologyTemplates.UserSetMetaTemplatePath = strDefaultGeoMetaTemplatePath
            OfrmGeologyTemplates.ShowDialog()

            If OfrmGeologyTemplates.UserCanceled = True Then
                Exit Sub
            End If

            aReturnList = New ArrayList
            aReturnList = OfrmGeologyTemplates.UserFinalSetTemplateArraylist
            ResetTemplates(aReturnList)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Applies a five-entry template list in the fixed order 0 Major, 1 Color, 2 Minor, 3
    ''' Accessories, 4 Moisture. Each entry's ToString text becomes the template path stored in the
    ''' link's Tag, and its table and field names filter the list box. A list shorter than five
    ''' stops at the first missing index, with the earlier list boxes already filled.
    ''' </summary>
    Private Sub ResetTemplates(ByVal aGivenTemplateList As ArrayList)
        Dim strTemplatePath As String

        Try
            strTemplatePath = aGivenTemplateList.Item(0).ToString
            lnkMajor.Tag = strTemplatePath
            PopulateListbox(strTemplatePath, aGivenTemplateList(0).FieldTableName.ToString, aGivenTemplateList(0).FieldName.ToString, lstMajor)

            strTemplatePath = aGivenTemplateList.Item(1).ToString
            lnkColor.Tag = strTemplatePath
            PopulateListbox(strTemplatePath, aGivenTemplateList(1).FieldTableName.ToString, aGivenTemplateList(1).FieldName.ToString, lstColor)

            strTemplatePath = aGivenTemplateList.Item(2).ToString
            lnkMinor.Tag = strTemplatePath
            PopulateListbox(strTemplatePath, aGivenTemplateList(2).FieldTableName.ToString, aGivenTemplateList(2).FieldName.ToString, lstMinor)

            strTemplatePath = aGivenTemplateList.Item(3).ToString
            lnkAccessories.Tag = strTemplatePath
            PopulateListbox(strTemplatePath, aGivenTemplateList(3).FieldTableName.ToString, aGivenTemplateList(3).FieldName.ToString, lstAccessories)

            strTemplatePath = aGivenTemplateList.Item(4).ToString
            lnkMoisture.Tag = strTemplatePath
            PopulateListbox(strTemplatePath, aGivenTemplateList(4).FieldTableName.ToString, aGivenTemplateList(4).FieldName.ToString, lstMoisture)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

End Class
End Namespace
