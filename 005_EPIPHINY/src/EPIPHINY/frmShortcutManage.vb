' Lets the user pick one module shortcut for the current session from an XML template and, on
' closing, optionally write the choice back. On load, PopulateModuleArrayList reads the template
' into aModuleArray, which holds rows for every session. PopulateListViewOfModuleSelection then
' shows only the rows whose session name matches SelectedModuleSessionName. The ItemCheck handler
' allows only one checked row and refuses to uncheck it, and check changes or label edits set
' Changed. On closing, a Yes answer rebuilds the array from the list in UpdateModuleArrayList and
' passes it with the template path to SaveModuleShortCut.
Option Explicit On
Imports System.Data
Imports System.Xml

Namespace EPIPHINY
Public Class frmShortcutManage
    Inherits System.Windows.Forms.Form


#Region "Private Property"
    Private m_strMessage As String = ""
    Private m_strGroupPath As String = ""                 'Group definition full template path
    Private m_strModuleSessionName As String = ""       'Get current session name
    Private m_strModuleName As String = ""              'User selected group name from the template file
    Private m_strModuleDisplayName As String = ""       'User selected display name of the group
    ''' <summary>
    ''' Set by a label edit or an enforced check change; when True, the Closing handler asks whether
    ''' to save.
    ''' </summary>
    Private m_blnChanged As Boolean = False
    ''' <summary>
    ''' Set True when the user answers Yes to the save prompt and False on No; it is left unchanged
    ''' on Cancel or when nothing changed, so callers can read it after the form closes.
    ''' </summary>
    Private m_SaveUpdated As Boolean
    ''' <summary>
    ''' Holds clsModuleSelection entries for every session in the template, not only the one shown;
    ''' UpdateModuleArrayList appends to it rather than replacing entries.
    ''' </summary>
    Private aModuleArray As New ArrayList()
    ''' <summary>
    ''' Reentrancy guard for lstModule_ItemCheck: 1 means user checks are handled, 2 means the
    ''' handler is itself unchecking other rows and nested events must return at once.
    ''' </summary>
    Private intLevel As Integer = 1
#End Region
#Region "Public Property"

    ''' <summary>
    ''' Copied into lblMessage only at the end of Load; because ItemCheck ignores events while that
    ''' label is blank, an empty value here leaves single selection unenforced.
    ''' </summary>
    Public Property LabelMessage() As String
        Get
            Return m_strMessage
        End Get
        Set(ByVal Value As String)
            m_strMessage = Value
        End Set
    End Property

    Public Property SelectedTemplatePath() As String
        Get
            Return m_strGroupPath
        End Get
        Set(ByVal Value As String)
            m_strGroupPath = Value
        End Set
    End Property
    Public Property SelectedModuleSessionName() As String
        Get
            Return m_strModuleSessionName
        End Get
        Set(ByVal Value As String)
            m_strModuleSessionName = Value
        End Set
    End Property
    Public Property SelectedModuleName() As String
        Get
            Return m_strModuleName
        End Get
        Set(ByVal Value As String)
            m_strModuleName = Value
        End Set
    End Property
    Public Property SelectedModuleDisplayName() As String
        Get
            Return m_strModuleDisplayName
        End Get
        Set(ByVal Value As String)
            m_strModuleDisplayName = Value
        End Set
    End Property
    Public Property Changed() As Boolean
        Get
            Return m_blnChanged
        End Get
        Set(ByVal Value As Boolean)
            m_blnChanged = Value
        End Set
    End Property
    Public Property SaveUpdated() As Boolean
        Get
            Return m_SaveUpdated
        End Get
        Set(ByVal Value As Boolean)
            m_SaveUpdated = Value
        End Set
    End Property
#End Region
#Region "Private Function"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmDataShortcutManage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lblMessage.Text = ""

            ' An empty or missing path is handed to CheckModuleTemplate first; a False result
            ' stops loading and leaves the list empty.
            If System.Convert.ToBoolean(Len(SelectedTemplatePath) = 0) = True _
                Or System.Convert.ToBoolean(System.IO.File.Exists(SelectedTemplatePath)) = False Then
                If CheckModuleTemplate(SelectedTemplatePath, aModuleArray, False) = False Then
                    Exit Sub
                End If
            End If
            ' The label is filled only after this step, so the Checked flags set while populating
            ' do not trigger the single-selection logic or mark the form changed.
            If PopulateModuleArrayList(SelectedTemplatePath) = True Then
                PopulateListViewOfModuleSelection()
            End If

            'lblMessage initialization
            lblMessage.Text = LabelMessage
        Catch exp As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmDataShortcutManage_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Try
            ' Only edits made through the list cause a prompt; otherwise the form closes with
            ' SaveUpdated untouched.
            If Changed = True Then
                Dim nExit As System.Windows.Forms.DialogResult
                nExit = MessageBox.Show("Shortcut info has been changed, do you want to update permanently?", _
                                    g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                If nExit = System.Windows.Forms.DialogResult.Yes Then
                    e.Cancel = False
                    SaveUpdated = True
                    ' If UpdateModuleArrayList fails, nothing is saved but the form still closes.
                    If UpdateModuleArrayList() = True Then
                        SaveModuleShortCut(aModuleArray, True, SelectedTemplatePath)
                    End If
                End If

                If nExit = System.Windows.Forms.DialogResult.No Then
                    e.Cancel = False
                    SaveUpdated = False
                End If

                If nExit = System.Windows.Forms.DialogResult.Cancel Then
                    ' Cancel keeps the form open and leaves Changed True, so the prompt appears
                    ' again on the next close.
                    e.Cancel = True
                End If
            End If
        Catch exp As System.Exception
        End Try
    End Sub

    'Populate the clsModuleSelection array list for the coming editing session
    Private Function PopulateModuleArrayList(ByVal strGivenTemplatePath As String) As Boolean
        Dim blnModuleSelected As Boolean
        Dim objModuleSelection As clsModuleSelection
        Dim nR As DataRow
        'Read the template

        Dim xmlR As New XmlTextReader(strGivenTemplatePath)
        ' Turning off the resolver stops the reader from fetching external entities or DTDs
        ' referenced by the template.
        xmlR.XmlResolver = Nothing
        Dim ds As New DataSet()    'DataSet
        Dim dt As New DataTable()   'datatable
        Dim i As Integer
        Try
            ds.Clear()
            ds.ReadXml(xmlR)
            'Found the DataTable. 
            dt = ds.Tables("ModuleShortcut")
            xmlR.Close()
            ' ReadXml names tables after element names, so a template without ModuleShortcut
            ' elements yields no table and is rejected as a format error.
            If dt Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            Dim strDescription As String
            Dim strDisplayName As String
            Dim strName As String
            Dim strSessionName As String

            ' The array is rebuilt from scratch on every read, so a reset discards earlier
            ' in-memory changes.
            aModuleArray.Clear()
            For i = 0 To dt.Rows.Count - 1 'the number of parameter in the template
                nR = dt.Rows(i)
                ' Indexing a column the table lacks throws, which lands in the Catch and fails the
                ' whole read, so the three name columns are required.
                If nR("ModuleSessionName") Is Nothing Then
                    GoTo Skip
                End If
                If nR("ModuleName") Is Nothing Then
                    GoTo Skip
                End If
                If nR("ModuleDisplayName") Is Nothing Then
                    GoTo Skip
                End If

                strSessionName = nR("ModuleSessionName").ToString()
                strName = nR("ModuleName").ToString()
                strDisplayName = nR("ModuleDisplayName").ToString()
                ' Rows without a session or module name are skipped; a blank display name falls
                ' back to the module name, e.g. name Sales with an empty display name shows as
                ' Sales.
                If Len(strSessionName) = 0 Or Len(strName) = 0 Then
                    GoTo Skip
                End If
                If Len(strDisplayName) = 0 Then
                    strDisplayName = strName
                End If

                ' ModuleSelected and ModuleDescription are optional columns; a missing or empty
                ' selection counts as unselected, while text that cannot convert to Boolean throws
                ' and fails the read.
                If Not dt.Columns.Contains("ModuleSelected") OrElse nR("ModuleSelected") Is Nothing Then
                    blnModuleSelected = False
                ElseIf Len(nR("ModuleSelected")) = 0 Then
                    blnModuleSelected = False
                Else
                    blnModuleSelected = CType(nR("ModuleSelected").ToString(), Boolean)
                End If

                If Not dt.Columns.Contains("ModuleDescription") OrElse nR("ModuleDescription") Is Nothing Then
                    strDescription = ""
                Else
                    strDescription = nR("ModuleDescription").ToString()
                End If

                objModuleSelection = New clsModuleSelection(strSessionName, strName, strDisplayName, strDescription, blnModuleSelected, True)
                
                aModuleArray.Add(objModuleSelection)
Skip:
            Next

            dt.Clear()
            dt.Dispose()
            ds.Dispose()

            Return True
        Catch
            ' The reader is closed here too because the Close inside the Try is skipped when
            ' ReadXml throws.
            xmlR.Close()
            MessageBox.Show("Valid Value List XML template reader failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        End Try
    End Function

    Private Sub PopulateListViewOfModuleSelection()
        Dim intC As Integer
        Dim intS As Integer
        Dim lstT As ListViewItem
        Try
            ' With no entries the method returns before clearing, so any rows already in lstModule
            ' stay.
            If aModuleArray.Count = 0 Then
                Exit Sub
            End If
            lstModule.Items.Clear()
            intS = 0
            For intC = 0 To aModuleArray.Count - 1
                ' Session names are compared case-insensitively by upper-casing both sides.
                If aModuleArray.Item(intC).ModuleSessionName.ToString.ToUpper = SelectedModuleSessionName.ToUpper Then
                    lstT = New ListViewItem
                    lstT.Text = CType(aModuleArray.Item(intC).ModuleDisplayName, String)
                    lstT.SubItems.Add(aModuleArray.Item(intC).ModuleDescription)
                    ' Columns are added as display name, description, module name;
                    ' UpdateModuleArrayList reads SubItems 0, 1 and 2 in this same order.
                    lstT.SubItems.Add(aModuleArray.Item(intC).ModuleName)
                    lstModule.Items.Add(lstT)

                    ' When lblMessage already has text, as after a reset, setting Checked here
                    ' raises ItemCheck, which unchecks the other rows and sets Changed.
                    If CType(aModuleArray.Item(intC).ModuleSelected, Boolean) = True _
                        Then
                        ' intS counts rows added so far and gives the ListView index of the row
                        ' just added; intC cannot be used because rows of other sessions are
                        ' skipped. If only array entries 1 and 3 match, they become list rows 0
                        ' and 1.
                        lstModule.Items.Item(intS).Checked = True
                    End If
                    intS = intS + 1
                End If

            Next
        Catch
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Function UpdateModuleArrayList() As Boolean
        Dim blnChecked As Boolean
        Dim intC As Integer
        Dim objQuerySelection As clsModuleSelection
        Dim strName As String
        Dim strDescription As String
        Dim strDisplayName As String
        Try
            ' Existing entries of this session are only flagged False, not removed; the list rows
            ' are then appended as new entries, so the array ends with both the flagged old
            ' entries and the current ones.
            For intC = 0 To aModuleArray.Count - 1
                If aModuleArray.Item(intC).ModuleSessionName.ToString.ToUpper = SelectedModuleSessionName.ToUpper Then
                    aModuleArray.Item(intC).ModuleFlag = False
                End If
            Next
            For intC = 0 To lstModule.Items.Count - 1
                blnChecked = lstModule.Items(intC).Checked
                strDisplayName = lstModule.Items(intC).SubItems(0).Text
                strDescription = lstModule.Items(intC).SubItems(1).Text
                strName = lstModule.Items(intC).SubItems(2).Text
                ' If more than one row is checked, the last checked row sets the selected name and
                ' display name.
                If blnChecked = True Then
                    SelectedModuleName = strName
                    SelectedModuleDisplayName = strDisplayName
                End If
                ' Each row becomes a new entry for the current session and carries the possibly
                ' edited display name.
                objQuerySelection = New clsModuleSelection(SelectedModuleSessionName, strName, strDisplayName, _
                        strDescription, blnChecked, True)

                aModuleArray.Add(objQuerySelection)
            Next

            Return True
        Catch
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    Private Sub lstModule_AfterLabelEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles lstModule.AfterLabelEdit

        ' A Nothing label means the edit ended without a new value, so nothing is marked changed.
        If e.Label Is Nothing Then
            Exit Sub
        End If
        ' Cancelling keeps the old text; a non-empty label is applied after this handler and is
        ' read later by UpdateModuleArrayList.
        If Len(e.Label) = 0 Then
            e.CancelEdit = True
            MessageBox.Show("Invalid name." & Chr(13) & "The name cannot be blank.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Changed = True
        End If
        Exit Sub
    End Sub

    Private Sub lstModule_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstModule.ItemCheck
        ' Ignored while lblMessage is blank, as during the first population, and while intLevel is
        ' 2. That level is set when this handler unchecks other rows, which would otherwise
        ' re-enter it.
        If lblMessage.Text = "" Or intLevel = 2 Then
            Exit Sub
        End If

        If e.NewValue = CheckState.Checked Then
            Dim i As Integer
            Dim intI As Integer

            i = e.Index
            ' Every other row is unchecked, so the list acts like radio buttons. For example,
            ' checking row 2 of four clears rows 0, 1 and 3.
            If i > 0 Then
                For intI = 0 To i - 1
                    intLevel = 2
                    lstModule.Items(intI).Checked = False
                Next
            End If

            If i < lstModule.Items.Count - 1 Then
                For intI = i + 1 To lstModule.Items.Count - 1
                    intLevel = 2
                    lstModule.Items(intI).Checked = False
                Next
            End If
            ' The guard is restored only after both loops, so every nested ItemCheck event raised
            ' by the unchecks returns early.
            intLevel = 1
            Changed = True
        Else
            ' An uncheck is turned back into a check, so the only way to move the selection is to
            ' check another row.
            e.NewValue = CheckState.Checked
        End If
    End Sub

    Private Sub lnkReset_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkReset.LinkClicked
        Try
            ' The path is cleared before CheckModuleTemplate runs, here with True as its third
            ' argument instead of the False used on load. On success, the array and list are
            ' rebuilt from SelectedTemplatePath, replacing unsaved in-memory changes.
            SelectedTemplatePath = ""
            If CheckModuleTemplate(SelectedTemplatePath, aModuleArray, True) = False Then
                Exit Sub
            End If
            If PopulateModuleArrayList(SelectedTemplatePath) = True Then
                PopulateListViewOfModuleSelection()
            End If
        Catch
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
End Class
End Namespace
