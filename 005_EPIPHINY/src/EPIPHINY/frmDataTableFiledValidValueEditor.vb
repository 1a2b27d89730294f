' Edits the valid value list kept in an XML template file, one table-and-field pair at a time.
' Load reads every usable FieldsValidValueList row of the template into aAllValidValueList. The
' table combo box lists the distinct table names, the field combo box lists the fields of the
' chosen table, and the grid shows that pair's entries through dtbValidValueList, which is cleared
' and refilled on each selection. Saving rebuilds the list from the grid for the pair named in
' CurrentSelection and writes every entry flagged True back over the file. Selection changes, file
' switches and closing each offer to save first when CurrentSelection.ValidValueChanged is set,
' and the status bar keeps a ring of the last 100 messages.
Option Explicit On
Imports EltaTix

Namespace EPIPHINY
Public Class frmDataTableFiledValidValueEditor
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region


#Region " Global variables "

    ''' <summary>
    ''' Load copies this into CurrentSelection and loads its TemplatePath; apart from that, the form
    ''' only reads it.
    ''' </summary>
    Private m_objInitilialSelection As New clsVVLTemplateFile
    ''' <summary>
    ''' Working selection, holding the template path, the selected table and field names, and the
    ''' change and save flags. The selected names are the pair that saves file the grid rows under,
    ''' and PreCheckTableOrFieldChange updates them only after it has offered a save.
    ''' </summary>
    Private m_objCurrentSelection As New clsVVLTemplateFile
    ''' <summary>
    ''' Cleared on load and after each successful write.
    ''' </summary>
    Private m_blnTableFieldChange As Boolean   'to identify whether user ever changed table or field selection

    'arraylist to hold the dataset/datatable
    Public aAllValidValueList As New ArrayList  'original array list to store info contained in VVL file
    ''' <summary>
    ''' Scratch list. The ClearValidValueArrayList overloads build the kept entries in it, and the
    ''' two-argument WriteBackVVLAsXML builds the exported table in it, so its contents are only
    ''' meaningful until the next such call.
    ''' </summary>
    Public aRestValidValueList As New ArrayList 'editor arraylist used for temp default arraylist group changes 

    'local dataset to hold selectino
    Private dasValidValueList As New DataSet
    ''' <summary>
    ''' Points at the FieldsValidValueList table inside dasValidValueList after each load. Between
    ''' loads it holds only the rows of the selected table and field and is the grid's data source,
    ''' so grid edits land here and saves read them back from here.
    ''' </summary>
    Private dtbValidValueList As New DataTable

    'message system for status bar
    Private strAllMsgs(99) As String
    ''' <summary>
    ''' Running count of error messages, used only to number them in the message text.
    ''' </summary>
    Private intErrMsgCount As Integer
    ''' <summary>
    ''' Next slot that InsertMessage writes.
    ''' </summary>
    Private intAllMsgCount As Integer
    ''' <summary>
    ''' Slot whose text is on the status bar; the back and next panels step from it.
    ''' </summary>
    Private intMsgIndex As Integer

    ''' <summary>
    ''' False while Load fills the combo boxes, so their SelectedIndexChanged handlers neither run
    ''' PreCheckTableOrFieldChange nor show save prompts during setup.
    ''' </summary>
    Private blnStartReact As Boolean

#End Region

#Region " Properties "


    ''' <summary>
    ''' Load copies this into CurrentSelection and loads its TemplatePath, so it must be assigned
    ''' before the form loads; otherwise the default clsVVLTemplateFile from the field initializer
    ''' is used.
    ''' </summary>
    Public Property InitilialSelection() As clsVVLTemplateFile
        Get
            Return m_objInitilialSelection
        End Get
        Set(ByVal Value As clsVVLTemplateFile)
            m_objInitilialSelection = Value
        End Set
    End Property

    ''' <summary>
    ''' Shared across the form: the loaders read its selected names, PreCheckTableOrFieldChange
    ''' rewrites them, saves use its TemplatePath, and the save prompts read ValidValueChanged and
    ''' set UserRequestSaveUpdatedVVL.
    ''' </summary>
    Public Property CurrentSelection() As clsVVLTemplateFile
        Get
            Return m_objCurrentSelection
        End Get
        Set(ByVal Value As clsVVLTemplateFile)
            m_objCurrentSelection = Value
        End Set
    End Property

    ''' <summary>
    ''' True when the last PreCheckTableOrFieldChange found a table or field different from the pair
    ''' stored before it; each successful write resets it.
    ''' </summary>
    Public Property UserChangedTableOrField() As Boolean
        Get
            Return m_blnTableFieldChange
        End Get
        Set(ByVal Value As Boolean)
            m_blnTableFieldChange = Value
        End Set
    End Property

#End Region

#Region " Control "
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing raises frmDataTableFiledValidValueEditor_Closing, which may prompt to save and
        ' can keep the form open.
        Me.Close()
    End Sub
#End Region

#Region " Loading and closing "

    'load default valid value template according to InitilialSelection
    Private Sub frmDataTableFiledValidValueEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Cleared first so that filling the combo boxes inside the loader does not fire the
            ' selection handlers.
            blnStartReact = False
            ' all setting follow InitialSelection
            UserChangedTableOrField = False
            ' The loader reads the selected table and field from CurrentSelection, so
            ' CurrentSelection is filled from InitilialSelection before the load call.
            CurrentSelection.CopyFrom(InitilialSelection)
            ' The return value is not checked; on failure the loader has already shown its own
            ' message, and the form stays open with whatever the controls hold.
            InitilalizeLoadValidValueList(InitilialSelection.TemplatePath)

            InsertMessage("Edit valid value list of a selected table field.", False)

            ' Set only after loading, so from here on any user change to either combo box runs the
            ' save check.
            blnStartReact = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    'to ascertain if user like to save the edition 
    Private Sub frmDataTableFiledValidValueEditor_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' Nothing to ask when no edit is recorded, so the form closes at once.
            If CurrentSelection.ValidValueChanged = False Then Exit Sub

            ' Yes saves to CurrentSelection.TemplatePath and closes once saved, No closes without saving, and
            ' Cancel keeps the form open.
            Dim result As DialogResult = MessageBox.Show("Field Valid Value List info has been changed, do you want to update permenently?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If result = DialogResult.Yes Then
                CurrentSelection.UserRequestSaveUpdatedVVL = True
                ' A failed write keeps the form open so the edits are not lost; WriteBackVVLAsXML
                ' shows its own error message.
                If Not WriteBackVVLAsXML(CurrentSelection.TemplatePath) Then e.Cancel = True
            End If
            If result = DialogResult.No Then
                CurrentSelection.UserRequestSaveUpdatedVVL = False
            End If
            If result = DialogResult.Cancel Then e.Cancel = True
        Catch ex As Exception
            ' The catch leaves e.Cancel as it was, so an exception after the prompt still lets the
            ' form close unless Cancel had already been set.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region " datasource "

    ''' <summary>
    ''' Full load: replaces aAllValidValueList with every usable row of the template at the given
    ''' path, then rebuilds both combo boxes and the grid, selecting CurrentSelection's table and
    ''' field where they exist. Returns False with the lists untouched when the file cannot be
    ''' created or read, or lacks a FieldsValidValueList table. Returns False after the lists have
    ''' already been emptied when no row is usable.
    ''' </summary>
    Private Function InitilalizeLoadValidValueList(ByVal StrGivenTemplatePath As String) As Boolean
        'check the existence of VVL template file
        Dim strFilePath As String = StrGivenTemplatePath
        If Not System.IO.File.Exists(strFilePath) Then
            ' A missing file is created by MakeCopyFromLatestTemplate_ValiValueList; if that
            ' fails, the load stops before touching any list.
            If Not MakeCopyFromLatestTemplate_ValiValueList(strFilePath) Then
                Return False
            End If
        End If

        'load valid value list template, and save into dataset and datatable from the given tableName
        Dim drowRow As DataRow
        Dim intRowIndex As Integer

        Dim xmlReader As System.Xml.XmlTextReader
        xmlReader = New System.Xml.XmlTextReader(strFilePath)
        ' With no resolver, the reader does not fetch external DTDs or entities that the file
        ' references.
        xmlReader.XmlResolver = Nothing
        Try
            ' Clear empties the rows of every table but keeps the schema from earlier loads, so
            ' ReadXml fills the same tables again instead of adding to old rows.
            dasValidValueList.Clear()
            Try
                dasValidValueList.ReadXml(xmlReader)
            Finally
                xmlReader.Close()
            End Try

            ' Looked up by name; a file without this table leaves dtbValidValueList Nothing and is
            ' rejected below.
            dtbValidValueList = dasValidValueList.Tables("FieldsValidValueList")
            xmlReader.Close()

            If dtbValidValueList Is Nothing Then  'not valid template format
                MessageBox.Show("Invalid format", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' Both lists are emptied only here, after the file was read and checked, so a file
            ' that fails to parse keeps the previous entries.
            ClearValidValueArrayList()
            'write to array list
            Dim clsVVL As clsValidValueList

            Dim strTableName As String
            Dim strValue As String
            Dim strFieldName As String

            For intRowIndex = 0 To dtbValidValueList.Rows.Count - 1
                drowRow = dtbValidValueList.Rows(intRowIndex)

                clsVVL = New clsValidValueList

                If drowRow("FieldTableName") Is Nothing Or _
                         drowRow("FieldName") Is Nothing Or _
                        drowRow("FieldValidValue") Is Nothing Then
                    ' error processing: do nothing
                Else
                    strTableName = drowRow("FieldTableName").ToString
                    strFieldName = drowRow("FieldName").ToString
                    strValue = drowRow("FieldValidValue").ToString

                    ' Missing values come out of ToString as empty strings, so this length test
                    ' drops rows that lack a table name, field name or value; description, format
                    ' and flag are optional. A column absent from the table raises an exception,
                    ' which is reported below as a reader failure.
                    If Len(strTableName) = 0 Or Len(strFieldName) = 0 Or Len(strValue) = 0 Then
                        'error  processing: do nothing
                    Else
                        clsVVL.FieldTableName = strTableName
                        clsVVL.FieldName = strFieldName
                        clsVVL.FieldValidValue = strValue
                        If drowRow("FieldDescription") Is Nothing Then
                            'error  processing: do nothing
                        Else
                            clsVVL.FieldDescription = drowRow("FieldDescription").ToString
                        End If
                        If drowRow("FieldDataFormat") Is Nothing Then
                            'error  processing: do nothing
                        Else
                            clsVVL.FieldDataFormat = drowRow("FieldDataFormat").ToString
                        End If
                        If drowRow("FieldFlag") Is Nothing Then
                            'error  processing: do nothing
                        Else
                            ' The flag comes from the file. PopulateFieldValueDataGrid sets it
                            ' True for the entries it shows, and saves write only entries flagged
                            ' True, so an entry read as False and never shown is left out of the
                            ' next full save.
                            clsVVL.FieldFlag = drowRow("FieldFlag")
                        End If
                        aAllValidValueList.Add(clsVVL)
                    End If
                End If
            Next

            ' Zero usable rows leaves both lists empty.
            If aAllValidValueList.Count = 0 Then
                MessageBox.Show("Please download system default Valid Value List template.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' Order matters: the field box lists the fields of the table selected here, and the
            ' grid needs both selections.
            PopulateTableNameComboBox(CurrentSelection.SelectedTableName)  'initiate the table name combobox
            PopulateFieldNameComboBox(CurrentSelection.SelectedFieldName)
            PopulateFieldValueDataGrid()

            Return True
        Catch ex As Exception
            MessageBox.Show("Valid Value List XML template reader failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Imports one table. Entries of strGivenTableName already in aAllValidValueList are dropped
    ''' and that table's rows from the given file are appended, while entries of other tables stay.
    ''' Example: with A/x, A/y and B/z loaded and a file holding rows for A/x and C/w, importing
    ''' table "a" leaves B/z followed by the file's A/x rows. Table names match ignoring case, and
    ''' C/w is skipped.
    ''' </summary>
    Private Function PreLoadValidValueList(ByVal StrGivenTemplatePath As String, ByVal strGivenTableName As String) As Boolean
        'check the existence of VVL template file
        Dim strFilePath As String = StrGivenTemplatePath
        ' Unlike the full load, a missing file is not created; the import just returns False.
        If Not System.IO.File.Exists(strFilePath) Then
            Return False
        End If

        'load valid value list template, and save into dataset and datatable from the given tableName
        Dim drowRow As DataRow
        Dim intRowIndex As Integer

        Dim xmlReader As System.Xml.XmlTextReader
        xmlReader = New System.Xml.XmlTextReader(strFilePath)
        xmlReader.XmlResolver = Nothing
        Try
            ' The same dataset and table are reused, so dtbValidValueList holds the imported
            ' file's rows until the grid is refilled below.
            dasValidValueList.Clear()
            Try
                dasValidValueList.ReadXml(xmlReader)
            Finally
                xmlReader.Close()
            End Try

            dtbValidValueList = dasValidValueList.Tables("FieldsValidValueList")
            xmlReader.Close()

            If dtbValidValueList Is Nothing Then  'not valid template format
                MessageBox.Show("Invalid format", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' Runs only after the file has passed the format check, so a rejected file leaves the
            ' list as it was. It also overwrites aRestValidValueList.
            ClearValidValueArrayList(strGivenTableName)
            'write to array list
            Dim clsVVL As clsValidValueList

            Dim strTableName As String
            Dim strValue As String
            Dim strFieldName As String

            For intRowIndex = 0 To dtbValidValueList.Rows.Count - 1
                drowRow = dtbValidValueList.Rows(intRowIndex)

                clsVVL = New clsValidValueList

                If drowRow("FieldTableName") Is Nothing Or _
                         drowRow("FieldName") Is Nothing Or _
                        drowRow("FieldValidValue") Is Nothing Then
                    ' error processing: do nothing
                Else
                    strTableName = drowRow("FieldTableName").ToString
                    strFieldName = drowRow("FieldName").ToString
                    strValue = drowRow("FieldValidValue").ToString

                    If Len(strTableName) = 0 Or Len(strFieldName) = 0 Or Len(strValue) = 0 Then
                        'error  processing: do nothing
                    Else
                        If strTableName.ToUpper = strGivenTableName.ToUpper Then
                            clsVVL.FieldTableName = strTableName
                            clsVVL.FieldName = strFieldName
                            clsVVL.FieldValidValue = strValue
                            If drowRow("FieldDescription") Is Nothing Then
                                'error  processing: do nothing
                            Else
                                clsVVL.FieldDescription = drowRow("FieldDescription").ToString
                            End If
                            If drowRow("FieldDataFormat") Is Nothing Then
                                'error  processing: do nothing
                            Else
                                clsVVL.FieldDataFormat = drowRow("FieldDataFormat").ToString
                            End If
                            If drowRow("FieldFlag") Is Nothing Then
                                'error  processing: do nothing
                            Else
                                clsVVL.FieldFlag = drowRow("FieldFlag")
                            End If
                            aAllValidValueList.Add(clsVVL)
                        End If
                    End If
                End If
            Next

            ' The count includes the kept entries of other tables, so this message appears only
            ' when nothing at all remains.
            If aAllValidValueList.Count = 0 Then
                MessageBox.Show("Please download system default Valid Value List template.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' The imported table is reselected and its first field shown, since the field list may
            ' have changed.
            PopulateTableNameComboBox(strGivenTableName)  'initiate the table name combobox
            PopulateFieldNameComboBox("")
            PopulateFieldValueDataGrid()

            Return True
        Catch ex As Exception
            MessageBox.Show("Valid Value List XML template reader failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Imports one field. It follows the same steps as the table import, narrowed to rows whose
    ''' table and field both match the given names ignoring case, so only that pair's entries are
    ''' replaced, and the pair is reselected in both boxes.
    ''' </summary>
    Private Function PreLoadValidValueList(ByVal StrGivenTemplatePath As String, ByVal strGivenTableName As String, ByVal strGivenFieldName As String) As Boolean
        'check the existence of VVL template file
        Dim strFilePath As String = StrGivenTemplatePath
        If Not System.IO.File.Exists(strFilePath) Then
            Return False
        End If

        'load valid value list template, and save into dataset and datatable from the given tableName
        Dim drowRow As DataRow
        Dim intRowIndex As Integer

        Dim xmlReader As System.Xml.XmlTextReader
        xmlReader = New System.Xml.XmlTextReader(strFilePath)
        xmlReader.XmlResolver = Nothing
        Try
            dasValidValueList.Clear()
            Try
                dasValidValueList.ReadXml(xmlReader)
            Finally
                xmlReader.Close()
            End Try

            dtbValidValueList = dasValidValueList.Tables("FieldsValidValueList")
            xmlReader.Close()

            If dtbValidValueList Is Nothing Then  'not valid template format
                MessageBox.Show("Invalid format", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' Removes only the pair's existing entries before the file's rows for that pair are
            ' appended.
            ClearValidValueArrayList(strGivenTableName, strGivenFieldName)  'assign only data related to selected table
            'write to array list
            Dim clsVVL As clsValidValueList

            Dim strTableName As String
            Dim strValue As String
            Dim strFieldName As String

            For intRowIndex = 0 To dtbValidValueList.Rows.Count - 1
                drowRow = dtbValidValueList.Rows(intRowIndex)

                clsVVL = New clsValidValueList

                If drowRow("FieldTableName") Is Nothing Or _
                         drowRow("FieldName") Is Nothing Or _
                        drowRow("FieldValidValue") Is Nothing Then
                    ' error processing: do nothing
                Else
                    strTableName = drowRow("FieldTableName").ToString
                    strFieldName = drowRow("FieldName").ToString
                    strValue = drowRow("FieldValidValue").ToString

                    If Len(strTableName) = 0 Or Len(strFieldName) = 0 Or Len(strValue) = 0 Then
                        'error  processing: do nothing
                    Else
                        ' Both names must match, so rows of the same table but another field are
                        ' skipped.
                        If strTableName.ToUpper = strGivenTableName.ToUpper And strFieldName.ToUpper = strGivenFieldName.ToUpper Then
                            clsVVL.FieldTableName = strTableName
                            clsVVL.FieldName = strFieldName
                            clsVVL.FieldValidValue = strValue
                            If drowRow("FieldDescription") Is Nothing Then
                                'error  processing: do nothing
                            Else
                                clsVVL.FieldDescription = drowRow("FieldDescription").ToString
                            End If
                            If drowRow("FieldDataFormat") Is Nothing Then
                                'error  processing: do nothing
                            Else
                                clsVVL.FieldDataFormat = drowRow("FieldDataFormat").ToString
                            End If
                            If drowRow("FieldFlag") Is Nothing Then
                                'error  processing: do nothing
                            Else
                                clsVVL.FieldFlag = drowRow("FieldFlag")
                            End If
                            aAllValidValueList.Add(clsVVL)
                        End If
                    End If
                End If
            Next

            If aAllValidValueList.Count = 0 Then
                MessageBox.Show("Please download system default Valid Value List template.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            PopulateTableNameComboBox(strGivenTableName)  'initiate the table name combobox
            ' The field box matches this name with a plain = comparison, while the table box match
            ' upper-cases both sides.
            PopulateFieldNameComboBox(strGivenFieldName)
            PopulateFieldValueDataGrid()

            Return True
        Catch ex As Exception
            MessageBox.Show("Valid Value List XML template reader failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

#End Region

#Region " adavcned control "

    ''' <summary>
    ''' Empties both lists ahead of a full reload.
    ''' </summary>
    Private Sub ClearValidValueArrayList()
        aAllValidValueList.Clear()
        aRestValidValueList.Clear()
    End Sub

    ''' <summary>
    ''' Keeps the entries of every other table. Each entry whose table name differs ignoring case is
    ''' copied to aRestValidValueList, and aAllValidValueList is then refilled from it in the same
    ''' order, so aRestValidValueList is left holding the same kept entries.
    ''' </summary>
    Private Sub ClearValidValueArrayList(ByVal strGivneTableName As String)
        aRestValidValueList.Clear()
        Dim i As Integer
        For i = 0 To aAllValidValueList.Count - 1
            If aAllValidValueList(i).FieldTableName.ToUpper = strGivneTableName.ToUpper Then
            Else
                aRestValidValueList.Add(aAllValidValueList(i))
            End If
        Next
        aAllValidValueList.Clear()
        aAllValidValueList.AddRange(aRestValidValueList)
    End Sub

    ''' <summary>
    ''' Works like the one-name overload, but an entry is dropped only when both its table and its
    ''' field match ignoring case, so other fields of that table stay.
    ''' </summary>
    Private Sub ClearValidValueArrayList(ByVal strGivneTableName As String, ByVal strGivenFieldName As String)
        aRestValidValueList.Clear()
        Dim i As Integer
        For i = 0 To aAllValidValueList.Count - 1
            If aAllValidValueList(i).FieldTableName.ToUpper = strGivneTableName.ToUpper And _
            aAllValidValueList(i).FieldName.ToUpper = strGivenFieldName.ToUpper Then
            Else
                aRestValidValueList.Add(aAllValidValueList(i))
            End If
        Next
        aAllValidValueList.Clear()
        aAllValidValueList.AddRange(aRestValidValueList)
    End Sub


    ''' <summary>
    ''' Fills cboTable with each distinct table name, in order of first appearance in
    ''' aAllValidValueList. It then selects strAssignedTableName ignoring case, or the first name
    ''' when that argument is empty. A name that is not found leaves the box with no selection,
    ''' since the items were cleared first.
    ''' </summary>
    Private Sub PopulateTableNameComboBox(ByVal strAssignedTableName As String)
        Dim blnAppendTableName As Boolean
        Dim i As Integer
        Dim j As Integer

        Try
            cboTable.Items.Clear()
            For i = 0 To aAllValidValueList.Count - 1
                If cboTable.Items.Count = 0 Then
                    cboTable.Items.Add(aAllValidValueList(i).FieldTableName)
                Else
                    blnAppendTableName = True
                    For j = 0 To cboTable.Items.Count - 1
                        If aAllValidValueList(i).FieldTableName = cboTable.Items(j) Then
                            blnAppendTableName = False
                            Exit For
                        End If
                    Next
                    If blnAppendTableName = True Then cboTable.Items.Add(aAllValidValueList(i).FieldTableName)
                End If
            Next
            ' Example: with tables A and B listed, an empty name selects A at index 0, and "b"
            ' selects index 1.
            If Len(strAssignedTableName) = 0 Then
                If cboTable.Items.Count = 0 Then
                    cboTable.SelectedIndex = -1
                Else
                    cboTable.SelectedIndex = 0
                End If
            Else
                For j = 0 To cboTable.Items.Count - 1
                    If cboTable.Items(j).ToString.ToUpper = strAssignedTableName.ToUpper Then
                        cboTable.SelectedIndex = j
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Lists each distinct field of the table selected in cboTable, in order of first appearance,
    ''' then selects strGivenFieldName or, when it is empty, the first field. With no table
    ''' selected, the old items are kept and only the selection step runs on them.
    ''' </summary>
    Private Sub PopulateFieldNameComboBox(ByVal strGivenFieldName As String)
        Dim blnAppendFieldName As Boolean
        Dim i As Integer
        Dim j As Integer

        Try
            If cboTable.SelectedIndex <> -1 Then
                cboField.Items.Clear()
                For i = 0 To aAllValidValueList.Count - 1
                    ' SelectedItem is compared with = rather than upper-cased; this matches
                    ' because the box was built from these same entries' table names.
                    If aAllValidValueList(i).FieldTableName = cboTable.SelectedItem Then
                        If cboField.Items.Count = 0 Then
                            cboField.Items.Add(aAllValidValueList(i).FieldName)
                        Else
                            blnAppendFieldName = True
                            For j = 0 To cboField.Items.Count - 1
                                If aAllValidValueList(i).FieldName = cboField.Items(j) Then
                                    blnAppendFieldName = False
                                    Exit For
                                End If
                            Next
                            If blnAppendFieldName = True Then cboField.Items.Add(aAllValidValueList(i).FieldName)
                        End If
                    End If
                Next
            End If
            If Len(strGivenFieldName) = 0 Then
                If cboField.Items.Count = 0 Then
                    cboField.SelectedIndex = -1
                Else
                    cboField.SelectedIndex = 0
                End If
            Else
                For j = 0 To cboField.Items.Count - 1
                    If cboField.Items(j) = strGivenFieldName Then
                        cboField.SelectedIndex = j
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Refills dtbValidValueList with the entries of the selected table and field, in list order,
    ''' and binds the grid to its default view with three visible columns. When either box has no
    ''' selection, the table is not cleared, so the grid shows whatever rows it already held, such
    ''' as every row of a file just read.
    ''' </summary>
    Private Sub PopulateFieldValueDataGrid()
        Dim objColOption1 As DataGridTextBoxColumn
        Dim objColOption2 As DataGridTextBoxColumn
        Dim objColOption3 As DataGridTextBoxColumn


        Dim drowRow As DataRow
        Dim dgxTableStyle As DataGridTableStyle

        Dim intArrayIndex As Integer
        Dim intTotalArrayCount As Integer

        Try
            intTotalArrayCount = aAllValidValueList.Count

            If cboTable.SelectedIndex <> -1 And cboField.SelectedIndex <> -1 Then

                ' Cleared in place, so the grid binding and the column schema read from the file
                ' stay valid.
                dtbValidValueList.Rows.Clear()

                For intArrayIndex = 0 To intTotalArrayCount - 1
                    If aAllValidValueList(intArrayIndex).FieldTableName = cboTable.SelectedItem And _
                            aAllValidValueList(intArrayIndex).FieldName = cboField.SelectedItem Then
                        ' Marks each shown entry so that the save loops, which write only entries
                        ' flagged True, keep it.
                        aAllValidValueList(intArrayIndex).FieldFlag = True
                        drowRow = dtbValidValueList.NewRow()

                        drowRow("FieldTableName") = aAllValidValueList(intArrayIndex).FieldTableName
                        drowRow("FieldName") = aAllValidValueList(intArrayIndex).FieldName
                        drowRow("FieldValidValue") = aAllValidValueList(intArrayIndex).FieldValidValue
                        drowRow("FieldDescription") = aAllValidValueList(intArrayIndex).FieldDescription
                        drowRow("FieldDataFormat") = aAllValidValueList(intArrayIndex).FieldDataFormat
                        drowRow("FieldFlag") = True

                        dtbValidValueList.Rows.Add(drowRow)
                    End If
                Next
            End If

            dgxTableStyle = New DataGridTableStyle
            objColOption1 = New DataGridTextBoxColumn
            objColOption2 = New DataGridTextBoxColumn
            objColOption3 = New DataGridTextBoxColumn

            ' Must equal the DataTable name for the column styles to apply. The table name, field
            ' name and flag columns stay in the rows but get no column style, so the grid does not
            ' show them.
            dgxTableStyle.MappingName = "FieldsValidValueList"

            With objColOption1
                .MappingName = "FieldValidValue"
                .Width = 150
                .HeaderText = "Value"
            End With

            With objColOption2
                .MappingName = "FieldDescription"
                .Width = 250
                .HeaderText = "Description"
            End With

            With objColOption3
                .MappingName = "FieldDataFormat"
                .Width = 100
                .HeaderText = "Format"
            End With

            With dgxTableStyle.GridColumnStyles
                .Add(objColOption1)
                .Add(objColOption2)
                .Add(objColOption3)
            End With

            ' Sorting stays off so the view keeps table order; btnUp and btnDown rely on this when
            ' they use the grid's row index as a table row index.
            dgxTableStyle.AllowSorting = False
            dgxTableStyle.ReadOnly = False

            dgxTableStyle.RowHeadersVisible = True
            dgxTableStyle.ColumnHeadersVisible = True

            dgxTableStyle.HeaderFont = New Font("Verdana", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            dgxTableStyle.PreferredColumnWidth = 105
            dgxTableStyle.PreferredRowHeight = 18

            ' Old styles are removed first, because the collection rejects a second style with the
            ' same mapping name.
            DataGrid1.TableStyles.Clear()

            DataGrid1.TableStyles.Add(dgxTableStyle)

            Dim dvwLine As DataView
            dvwLine = dtbValidValueList.DefaultView
            DataGrid1.DataSource = dvwLine
            DataGrid1.Refresh()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the grid for the selected table and field into the file at strGivenPath. First the
    ''' existing entries of that table and field are removed from the list, and the grid rows are
    ''' appended as new entries flagged True. The file is then read only to obtain the
    ''' FieldsValidValueList columns, its rows are cleared, and every entry flagged True is written
    ''' over the whole file. Entries of other tables and fields are written from the list as they stand.
    ''' </summary>
    Private Function WriteBackVVLAsXML(ByVal strGivenPath As String) As Boolean
        ' A missing target file is first created by MakeCopyFromLatestTemplate_ValiValueList,
        ' since the write below needs an existing file to read the table's schema from.
        Try
            If Not System.IO.File.Exists(strGivenPath) Then
                If Not MakeCopyFromLatestTemplate_ValiValueList(strGivenPath) Then
                    Return False
                End If
            End If

            Dim intArrayIndex As Integer
            Dim intTotalArrayCount As Integer
            Dim objVVL As clsValidValueList

            Dim xmlReader As System.Xml.XmlTextReader

            'dataset/datatable used to save xml
            Dim dasSaveValidValueAs As DataSet
            Dim dtbSaveValidValueAs As DataTable
            Dim drowSaveRowAs As DataRow

            intTotalArrayCount = aAllValidValueList.Count

            'make sure all existing info contained in array list are not flaged
            Dim strGivenTableName As String = CurrentSelection.SelectedTableName
            Dim strGivenFieldName As String = CurrentSelection.SelectedFieldName

            ' Walking backward keeps RemoveAt from shifting entries not yet visited: removing
            ' index 3 of five moves index 4 down, but index 4 was already checked. Names match
            ' ignoring case.
            For intArrayIndex = intTotalArrayCount - 1 To 0 Step -1
                If aAllValidValueList(intArrayIndex).FieldTableName.ToUpper = strGivenTableName.ToUpper And _
                aAllValidValueList(intArrayIndex).FieldName.ToUpper = strGivenFieldName.ToUpper Then
                    ' These entries are removed, as the grid rows added below replace them.
                    aAllValidValueList.RemoveAt(intArrayIndex)
                End If
            Next

            Dim strValidValue As String
            Dim strValidDataFormat As String
            Dim strSaveTableName As String
            Dim strSaveFieldName As String
            Dim strFieldDescription As String

            'update current array with datagrid
            For intArrayIndex = 0 To dtbValidValueList.Rows.Count - 1
                ' Only value, format and description come from each grid row; table and field
                ' always come from CurrentSelection, so rows typed into the grid take the selected
                ' pair. A row left with an empty value is still written, though the loaders skip
                ' it when reading.
                strValidValue = dtbValidValueList.Rows(intArrayIndex).Item("FieldValidValue").ToString
                strValidDataFormat = dtbValidValueList.Rows(intArrayIndex).Item("FieldDataFormat").ToString
                strSaveTableName = strGivenTableName
                strSaveFieldName = strGivenFieldName
                strFieldDescription = dtbValidValueList.Rows(intArrayIndex).Item("FieldDescription").ToString

                objVVL = New clsValidValueList(strSaveTableName, strSaveFieldName, strValidDataFormat, strValidValue, strFieldDescription, True)
                ' New entries go to the end of the list, so the saved pair moves after the entries
                ' of other pairs in the written file.
                aAllValidValueList.Add(objVVL)
            Next

            'save existing info to saveValidValueAs
            dasSaveValidValueAs = New DataSet
            dtbSaveValidValueAs = New DataTable
            xmlReader = New System.Xml.XmlTextReader(strGivenPath)
            xmlReader.XmlResolver = Nothing

            dasSaveValidValueAs.Clear()
            Try
                dasSaveValidValueAs.ReadXml(xmlReader)
            Finally
                xmlReader.Close()
            End Try

            ' A file without this table leaves dtbSaveValidValueAs Nothing; the next line then
            ' raises an exception, which is reported below along with a False result.
            dtbSaveValidValueAs = dasSaveValidValueAs.Tables("FieldsValidValueList")
            xmlReader.Close()

            dtbSaveValidValueAs.Rows.Clear()

            'eliminate those row flagged False
            For intArrayIndex = 0 To aAllValidValueList.Count - 1
                If aAllValidValueList(intArrayIndex).FieldFlag = True Then
                    drowSaveRowAs = dtbSaveValidValueAs.NewRow()

                    drowSaveRowAs("FieldTableName") = CStr(aAllValidValueList(intArrayIndex).FieldTableName.ToString)
                    drowSaveRowAs("FieldName") = CStr(aAllValidValueList(intArrayIndex).FieldName.ToString)
                    drowSaveRowAs("FieldDataFormat") = CStr(aAllValidValueList(intArrayIndex).FieldDataFormat.ToString)
                    drowSaveRowAs("FieldValidValue") = CStr(aAllValidValueList(intArrayIndex).FieldValidValue.ToString)
                    drowSaveRowAs("FieldDescription") = CStr(aAllValidValueList(intArrayIndex).FieldDescription.ToString)
                    ' CStr of a Boolean gives "True", so each written row carries that text in
                    ' FieldFlag.
                    drowSaveRowAs("FieldFlag") = CStr(aAllValidValueList(intArrayIndex).FieldFlag)

                    dtbSaveValidValueAs.Rows.Add(drowSaveRowAs)
                End If
            Next

            ' WriteXml writes every table in the dataset, so any other tables the file held are
            ' written back along with the replaced FieldsValidValueList rows.
            dasSaveValidValueAs.WriteXml(strGivenPath)
            dtbSaveValidValueAs.AcceptChanges()
            dasSaveValidValueAs.AcceptChanges()
            dasSaveValidValueAs.Dispose()

            ' Both flags are reset only after the write, so a failed write keeps the change
            ' recorded and the closing prompt appears again.
            UserChangedTableOrField = False
            CurrentSelection.ValidValueChanged = False

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Exports one table. It collects that table's entries from aAllValidValueList into
    ''' aRestValidValueList, replaces the selected field's entries with the grid rows, and writes
    ''' only those entries to the file at strGivenPath, leaving aAllValidValueList unchanged.
    ''' Example: with A/x, A/y and B/z loaded, field x selected and two grid rows, exporting "A"
    ''' writes A/y (if its flag is True) followed by the two x rows.
    ''' </summary>
    Private Function WriteBackVVLAsXML(ByVal strGivenPath As String, ByVal strGivenTableName As String) As Boolean
        Try
            If Not System.IO.File.Exists(strGivenPath) Then
                If Not MakeCopyFromLatestTemplate_ValiValueList(strGivenPath) Then
                    Return False
                End If
            End If

            Dim intArrayIndex As Integer
            Dim objVVL As clsValidValueList

            Dim xmlReader As System.Xml.XmlTextReader

            'dataset/datatable used to save xml
            Dim dasSaveValidValueAs As DataSet
            Dim dtbSaveValidValueAs As DataTable
            Dim drowSaveRowAs As DataRow

            'make restValidValueList only contain the vvl of given table
            aRestValidValueList.Clear()
            For intArrayIndex = 0 To aAllValidValueList.Count - 1
                If aAllValidValueList(intArrayIndex).FieldTableName.ToUpper = strGivenTableName.ToUpper Then
                    aRestValidValueList.Add(aAllValidValueList(intArrayIndex))
                End If
            Next

            ' Returns False without a message when the table has no entries or the field box is
            ' empty.
            If aRestValidValueList.Count = 0 Or cboField.Items.Count = 0 Then Return False

            'make sure all existing info contained in restValidValuelist are not flaged with the selected table
            Dim strTableName As String = strGivenTableName
            ' The field comes from CurrentSelection, so the grid rows are filed under the
            ' currently selected field of the exported table.
            Dim strFieldName As String = CurrentSelection.SelectedFieldName

            For intArrayIndex = aRestValidValueList.Count - 1 To 0 Step -1
                If aRestValidValueList(intArrayIndex).FieldTableName.ToUpper = strGivenTableName.ToUpper And _
                aRestValidValueList(intArrayIndex).FieldName.ToUpper = strFieldName.ToUpper Then
                    aRestValidValueList.RemoveAt(intArrayIndex)
                End If
            Next


            Dim strValidValue As String
            Dim strValidDataFormat As String
            Dim strSaveTableName As String
            Dim strSaveFieldName As String
            Dim strFieldDescription As String

            'update current array with datagrid
            For intArrayIndex = 0 To dtbValidValueList.Rows.Count - 1
                strValidValue = dtbValidValueList.Rows(intArrayIndex).Item("FieldValidValue").ToString
                strValidDataFormat = dtbValidValueList.Rows(intArrayIndex).Item("FieldDataFormat").ToString
                strSaveTableName = strTableName
                strSaveFieldName = strFieldName
                strFieldDescription = dtbValidValueList.Rows(intArrayIndex).Item("FieldDescription").ToString

                objVVL = New clsValidValueList(strSaveTableName, strSaveFieldName, strValidDataFormat, strValidValue, strFieldDescription, True)
                aRestValidValueList.Add(objVVL)
            Next

            'save existing info to saveValidValueAs
            dasSaveValidValueAs = New DataSet
            dtbSaveValidValueAs = New DataTable
            xmlReader = New System.Xml.XmlTextReader(strGivenPath)
            xmlReader.XmlResolver = Nothing

            dasSaveValidValueAs.Clear()
            Try
                dasSaveValidValueAs.ReadXml(xmlReader)
            Finally
                xmlReader.Close()
            End Try

            dtbSaveValidValueAs = dasSaveValidValueAs.Tables("FieldsValidValueList")
            xmlReader.Close()

            dtbSaveValidValueAs.Rows.Clear()

            'eliminate those row flagged False
            For intArrayIndex = 0 To aRestValidValueList.Count - 1
                If aRestValidValueList(intArrayIndex).FieldFlag = True Then
                    drowSaveRowAs = dtbSaveValidValueAs.NewRow()

                    drowSaveRowAs("FieldTableName") = CStr(aRestValidValueList(intArrayIndex).FieldTableName.ToString)
                    drowSaveRowAs("FieldName") = CStr(aRestValidValueList(intArrayIndex).FieldName.ToString)
                    drowSaveRowAs("FieldDataFormat") = CStr(aRestValidValueList(intArrayIndex).FieldDataFormat.ToString)
                    drowSaveRowAs("FieldValidValue") = CStr(aRestValidValueList(intArrayIndex).FieldValidValue.ToString)
                    drowSaveRowAs("FieldDescription") = CStr(aRestValidValueList(intArrayIndex).FieldDescription.ToString)
                    drowSaveRowAs("FieldFlag") = CStr(aRestValidValueList(intArrayIndex).FieldFlag)

                    dtbSaveValidValueAs.Rows.Add(drowSaveRowAs)
                End If
            Next

            ' After writing over strGivenPath, the file holds just this table's flagged rows, plus
            ' any other tables the file already had.
            dasSaveValidValueAs.WriteXml(strGivenPath)
            dtbSaveValidValueAs.AcceptChanges()
            dasSaveValidValueAs.AcceptChanges()
            dasSaveValidValueAs.Dispose()


            UserChangedTableOrField = False
            CurrentSelection.ValidValueChanged = False

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Differs from the one-path overload in taking the pair as arguments. Instead of removing that
    ''' pair's existing entries, it sets FieldFlag False on matching entries of aRestValidValueList.
    ''' The grid rows are then appended to aAllValidValueList with flag True, and each entry of
    ''' aAllValidValueList flagged True is written.
    ''' </summary>
    Private Function WriteBackVVLAsXML(ByVal strGivenPath As String, ByVal strGivenTableName As String, ByVal strGivenFieldName As String) As Boolean
        Try
            If Not System.IO.File.Exists(strGivenPath) Then
                If Not MakeCopyFromLatestTemplate_ValiValueList(strGivenPath) Then
                    Return False
                End If
            End If

            Dim intArrayIndex As Integer
            Dim intTotalArrayCount As Integer
            Dim objVVL As clsValidValueList

            Dim xmlReader As System.Xml.XmlTextReader

            'dataset/datatable used to save xml
            Dim dasSaveValidValueAs As DataSet
            Dim dtbSaveValidValueAs As DataTable
            Dim drowSaveRowAs As DataRow

            intTotalArrayCount = aAllValidValueList.Count

            'make sure all existing info contained in array list are not flaged
            Dim strTableName As String = strGivenTableName
            Dim strFieldName As String = strGivenFieldName

            For intArrayIndex = 0 To aRestValidValueList.Count - 1
                If aRestValidValueList(intArrayIndex).FieldTableName.ToUpper = strGivenTableName.ToUpper And _
                aRestValidValueList(intArrayIndex).FieldName.ToUpper = strGivenFieldName.ToUpper Then
                    aRestValidValueList(intArrayIndex).FieldFlag = False
                End If
            Next

            Dim strValidValue As String
            Dim strValidDataFormat As String
            Dim strSaveTableName As String
            Dim strSaveFieldName As String
            Dim strFieldDescription As String

            'update current array with datagrid
            For intArrayIndex = 0 To dtbValidValueList.Rows.Count - 1
                strValidValue = dtbValidValueList.Rows(intArrayIndex).Item("FieldValidValue").ToString
                strValidDataFormat = dtbValidValueList.Rows(intArrayIndex).Item("FieldDataFormat").ToString
                strSaveTableName = strTableName
                strSaveFieldName = strFieldName
                strFieldDescription = dtbValidValueList.Rows(intArrayIndex).Item("FieldDescription").ToString

                objVVL = New clsValidValueList(strSaveTableName, strSaveFieldName, strValidDataFormat, strValidValue, strFieldDescription, True)
                aAllValidValueList.Add(objVVL)
            Next

            'save existing info to saveValidValueAs
            dasSaveValidValueAs = New DataSet
            dtbSaveValidValueAs = New DataTable
            xmlReader = New System.Xml.XmlTextReader(strGivenPath)
            xmlReader.XmlResolver = Nothing

            dasSaveValidValueAs.Clear()
            dasSaveValidValueAs.ReadXml(xmlReader)

            dtbSaveValidValueAs = dasSaveValidValueAs.Tables("FieldsValidValueList")
            xmlReader.Close()

            dtbSaveValidValueAs.Rows.Clear()

            'eliminate those row flagged False
            For intArrayIndex = 0 To aAllValidValueList.Count - 1
                If aAllValidValueList(intArrayIndex).FieldFlag = True Then
                    drowSaveRowAs = dtbSaveValidValueAs.NewRow()

                    drowSaveRowAs("FieldTableName") = CStr(aAllValidValueList(intArrayIndex).FieldTableName.ToString)
                    drowSaveRowAs("FieldName") = CStr(aAllValidValueList(intArrayIndex).FieldName.ToString)
                    drowSaveRowAs("FieldDataFormat") = CStr(aAllValidValueList(intArrayIndex).FieldDataFormat.ToString)
                    drowSaveRowAs("FieldValidValue") = CStr(aAllValidValueList(intArrayIndex).FieldValidValue.ToString)
                    drowSaveRowAs("FieldDescription") = CStr(aAllValidValueList(intArrayIndex).FieldDescription.ToString)
                    drowSaveRowAs("FieldFlag") = CStr(aAllValidValueList(intArrayIndex).FieldFlag)

                    dtbSaveValidValueAs.Rows.Add(drowSaveRowAs)
                End If
            Next

            dasSaveValidValueAs.WriteXml(strGivenPath)
            dtbSaveValidValueAs.AcceptChanges()
            dasSaveValidValueAs.AcceptChanges()
            dasSaveValidValueAs.Dispose()

            UserChangedTableOrField = False
            CurrentSelection.ValidValueChanged = False

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Moves a row up by inserting a copy one place higher and removing the original, which the
    ''' insert pushed down by one. Example: for position 3, the copy goes in at 2, the original
    ''' shifts from 3 to 4, and index 4 is removed. Position 0 or less is ignored; an index past the
    ''' end raises an exception, which is shown.
    ''' </summary>
    Private Sub moveUpOneRow(ByVal intGivenCurrentPositoin As Integer)
        Try
            If intGivenCurrentPositoin <= 0 Then Exit Sub

            Dim drowNew As DataRow = dtbValidValueList.NewRow
            Dim drowRow As DataRow = dtbValidValueList.Rows(intGivenCurrentPositoin)

            drowNew("FieldTableName") = drowRow("FieldTableName")
            drowNew("FieldName") = drowRow("FieldName")
            drowNew("FieldDataFormat") = drowRow("FieldDataFormat")
            drowNew("FieldValidValue") = drowRow("FieldValidValue")
            drowNew("FieldDescription") = drowRow("FieldDescription")
            drowNew("FieldFlag") = drowRow("FieldFlag")

            ' A copy is inserted because a DataRow that already belongs to the table cannot be
            ' inserted into it again.
            dtbValidValueList.Rows.InsertAt(drowNew, intGivenCurrentPositoin - 1)
            dtbValidValueList.Rows.RemoveAt(intGivenCurrentPositoin + 1)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' CurrentRowIndex is -1 when there is no current row, so the &lt;= 0 test also covers an empty
    ''' grid.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            Dim intCurrentPosition As Integer = DataGrid1.CurrentRowIndex
            If intCurrentPosition <= 0 Then Exit Sub

            moveUpOneRow(intCurrentPosition)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Moving row i down is the same as moving row i + 1 up. Example: with five rows and row 2
    ''' current, row 3 moves to 2 and the old row 2 ends at 3. The last row, at index count - 1,
    ''' cannot move down.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            Dim intCurrentPosition As Integer = DataGrid1.CurrentRowIndex
            If intCurrentPosition >= dtbValidValueList.Rows.Count - 1 Then Exit Sub

            moveUpOneRow(intCurrentPosition + 1)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' While loading, blnStartReact is False and nothing runs. Otherwise the save check runs
    ''' against the old pair before the field box is rebuilt for the new table with its first field
    ''' selected.
    ''' </summary>
    Private Sub cboTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTable.SelectedIndexChanged
        If blnStartReact = True Then
            PreCheckTableOrFieldChange()
            PopulateFieldNameComboBox("")
        End If
    End Sub

    ''' <summary>
    ''' The save check must run before the grid refill, because a save reads the old pair's rows
    ''' from dtbValidValueList, which PopulateFieldValueDataGrid clears.
    ''' </summary>
    Private Sub cboField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboField.SelectedIndexChanged
        If blnStartReact = True Then
            PreCheckTableOrFieldChange()
            PopulateFieldValueDataGrid()
        End If
    End Sub

    ''' <summary>
    ''' Compares the boxes' selections with the pair stored in CurrentSelection to set
    ''' UserChangedTableOrField, then offers to save a recorded change with Yes or No only. There is
    ''' no Cancel, so the selection change itself is never undone. Finally it stores the new
    ''' selection. Example: stored A/x and new selection A/y gives True.
    ''' </summary>
    Private Sub PreCheckTableOrFieldChange()
        Try
            Dim strTableName As String = ""
            Dim strFieldName As String = ""

            If cboTable.SelectedIndex = -1 Or cboTable.Items.Count = 0 Then
            Else
                strTableName = cboTable.SelectedItem.ToString
            End If

            If cboField.SelectedIndex = -1 Or cboField.Items.Count = 0 Then
            Else
                strFieldName = cboField.SelectedItem.ToString
            End If

            ' Compares against the names stored by the previous call, since they are overwritten
            ' below. An empty selection counts as "".
            If strTableName.ToUpper = CurrentSelection.SelectedTableName.ToUpper And strFieldName.ToUpper = CurrentSelection.SelectedFieldName.ToUpper Then
                UserChangedTableOrField = False
            Else
                UserChangedTableOrField = True
            End If

            If CurrentSelection.ValidValueChanged = True Then
                Dim result As DialogResult = MessageBox.Show("Field Valid Value List info has been changed, do you want to save the change permenently?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If result = DialogResult.Yes Then
                    CurrentSelection.UserRequestSaveUpdatedVVL = True
                    ' The save runs while CurrentSelection still names the old pair, and its
                    ' result is not checked; on failure the change flag stays set.
                    WriteBackVVLAsXML(CurrentSelection.TemplatePath)
                End If

                If result = DialogResult.No Then
                    CurrentSelection.UserRequestSaveUpdatedVVL = False
                End If
            End If

            ' Stored after the prompt so that the next call compares against this selection.
            CurrentSelection.SelectedTableName = strTableName
            CurrentSelection.SelectedFieldName = strFieldName
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens ctxOptions at the mouse on a left press. MouseEventArgs gives X and Y relative to
    ''' btnOptions, which is the coordinate space Show uses when given that control.
    ''' </summary>
    Private Sub btnOptions_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOptions.MouseDown
        Dim x As Integer
        Dim y As Integer
        Try
            btnOptions.Focus()
            If e.Button = MouseButtons.Left Then ' check if left button down
                x = e.X ' set screen x
                y = e.Y ' set screen y
                ctxOptions.Show(btnOptions, New Point(x, y))
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region " options "

    ''' <summary>
    ''' Renders the template file on disk, not the unsaved grid, through the XSLT in
    ''' MyProject.DirectoryOfMetaUI into test.html next to the template, then hands the HTML file to
    ''' Process.Start to open. A missing XSLT file ends the handler without a message, and an
    ''' existing test.html is overwritten.
    ''' </summary>
    Private Sub cmnuTableView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTableView.Click
        Try
            Dim xslt As New System.Xml.Xsl.XslCompiledTransform
            Dim strHTMLFile As String
            Dim strXmlFile As String

            strHTMLFile = System.IO.Path.GetDirectoryName(CurrentSelection.TemplatePath) & "\test.html"
            strXmlFile = MyProject.DirectoryOfMetaUI & "\TableValidValueList_WellInfo.xslt"

            If System.IO.File.Exists(strXmlFile) = False Then Exit Sub
            xslt.Load(strXmlFile)

            xslt.Transform(CurrentSelection.TemplatePath, strHTMLFile)

            System.Diagnostics.Process.Start(strHTMLFile)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Offers to save edits to the current path, then loads another template in full. If the user
    ''' answers Yes and then cancels the file dialog, that save has still been done.
    ''' </summary>
    Private Sub cmnuInstantOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuInstantOpen.Click
        Try
            If CurrentSelection.ValidValueChanged Then
                Dim result As DialogResult = MessageBox.Show("Field Valid Value List info has been changed, do you want to save it before replace it?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result = DialogResult.Yes Then
                    CurrentSelection.UserRequestSaveUpdatedVVL = True
                    WriteBackVVLAsXML(CurrentSelection.TemplatePath)
                End If
            End If

            With OpenFileDialog_template
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaUI)
                .Title = "Open a valid value list (VVL) template file"
                .Filter = "Valid Value List File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog_template.ShowDialog = DialogResult.Cancel Then Exit Sub
            Dim StrFullPath As String = System.IO.Path.GetFullPath(OpenFileDialog_template.FileName)

            ' TemplatePath switches before the load, so it stays on the new file even if loading
            ' fails.
            CurrentSelection.TemplatePath = StrFullPath

            InitilalizeLoadValidValueList(CurrentSelection.TemplatePath)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Asks to save first, then imports the current table's entries from the chosen file through
    ''' PreLoadValidValueList. The merged list lives only in memory until a save writes it, and this
    ''' handler does not set ValidValueChanged.
    ''' </summary>
    Private Sub cmnuImportCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuImportCategory.Click
        Try
            If CurrentSelection.ValidValueChanged Then
                Dim result As DialogResult = MessageBox.Show("Field Valid Value List info has been changed, do you want to save it before replace it?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result = DialogResult.Yes Then
                    CurrentSelection.UserRequestSaveUpdatedVVL = True
                    WriteBackVVLAsXML(CurrentSelection.TemplatePath)
                End If
            End If

            With OpenFileDialog_template
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaUI)
                .Title = "Open a valid value list (VVL) template file"
                .Filter = "Valid Value List File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog_template.ShowDialog = DialogResult.Cancel Then Exit Sub
            Dim StrFullPath As String = System.IO.Path.GetFullPath(OpenFileDialog_template.FileName)
            PreLoadValidValueList(StrFullPath, CurrentSelection.SelectedTableName)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same steps as the category import, narrowed to the selected table and field.
    ''' </summary>
    Private Sub cmnuImportSubCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuImportSubCategory.Click
        Try
            If CurrentSelection.ValidValueChanged Then
                Dim result As DialogResult = MessageBox.Show("Field Valid Value List info has been changed, do you want to save it before replace it?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result = DialogResult.Yes Then
                    CurrentSelection.UserRequestSaveUpdatedVVL = True
                    WriteBackVVLAsXML(CurrentSelection.TemplatePath)
                End If
            End If

            With OpenFileDialog_template
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaUI)
                .Title = "Open a valid value list (VVL) template file"
                .Filter = "Valid Value List File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog_template.ShowDialog = DialogResult.Cancel Then Exit Sub
            Dim StrFullPath As String = System.IO.Path.GetFullPath(OpenFileDialog_template.FileName)
            PreLoadValidValueList(StrFullPath, CurrentSelection.SelectedTableName, CurrentSelection.SelectedFieldName)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Full save to the current template path. The confirmation appears only on success; otherwise
    ''' WriteBackVVLAsXML has already shown its own error.
    ''' </summary>
    Private Sub cmnuInstantSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuInstantSave.Click
        Try
            If WriteBackVVLAsXML(CurrentSelection.TemplatePath) Then
                MessageBox.Show("Valid Value List is saved to " & vbNewLine & CurrentSelection.TemplatePath, "Save VVL", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' TemplatePath is switched to the chosen file before writing, so later saves and loads use it.
    ''' If the file does not exist, MakeCopyFromLatestTemplate_ValiValueList inside
    ''' WriteBackVVLAsXML creates it before the rows are written.
    ''' </summary>
    Private Sub cmnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSaveAs.Click
        Try
            With SaveFileDialog_template
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaUI)
                .Title = "Save as a new valid value list (VVL) template file"
                .Filter = "Valid Value List Template File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If SaveFileDialog_template.ShowDialog = DialogResult.Cancel Then Exit Sub
            Dim StrFullPath As String = System.IO.Path.GetFullPath(SaveFileDialog_template.FileName)

            CurrentSelection.TemplatePath = StrFullPath

            WriteBackVVLAsXML(CurrentSelection.TemplatePath)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmnuExportCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportCategory.Click
        Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' A table must be listed and selected before the handler asks for a file.
        If cboTable.Items.Count = 0 Then
            MessageBox.Show("Empty category", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If cboTable.SelectedIndex = -1 Then
            MessageBox.Show("Please choose a category", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        With SaveFileDialog_template
            .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaUI)
            .Title = "Export valid value list (VVL) of category [" & CurrentSelection.SelectedTableName & "]"
            .Filter = "Valid Value List template File (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With

        If SaveFileDialog_template.ShowDialog = DialogResult.Cancel Then Exit Sub
        Dim StrFullPath As String = System.IO.Path.GetFullPath(SaveFileDialog_template.FileName)

        ' As with Save As, this switches TemplatePath to the exported file, so later full saves go
        ' there.
        CurrentSelection.TemplatePath = StrFullPath

        ' Only the selected table's entries are written, with the grid rows standing as the
        ' selected field's entries.
        WriteBackVVLAsXML(CurrentSelection.TemplatePath, CurrentSelection.SelectedTableName)
    End Sub

    Private Sub cmnuExportSubCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportSubCategory.Click
        Try
            ' Both boxes must hold items and have a selection before the dialog opens.
            If cboTable.Items.Count = 0 Or cboField.Items.Count = 0 Then
                MessageBox.Show("Empty category/sub-category", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If cboTable.SelectedIndex = -1 Or cboField.SelectedIndex = -1 Then
                MessageBox.Show("Please choose a category/sub-category", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            With SaveFileDialog_template
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaUI)
                .Title = "Export valid value list (VVL) of sub-category [" & CurrentSelection.SelectedFieldName & "]"
                .Filter = "Valid Value List template File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If SaveFileDialog_template.ShowDialog = DialogResult.Cancel Then Exit Sub
            Dim StrFullPath As String = System.IO.Path.GetFullPath(SaveFileDialog_template.FileName)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region " status bar "
    ''' <summary>
    ''' Only the back and next panels act; they step through the message ring.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick

        If e.StatusBarPanel Is stpBack Then ShowLastMessage()
        If e.StatusBarPanel Is stpNext Then ShowNextMessage()
        If e.StatusBarPanel Is stpEnd Then
        End If
        If e.StatusBarPanel Is stpMessage Then
        End If
        If e.StatusBarPanel Is stpFront Then
        End If

    End Sub

    ''' <summary>
    ''' Stores a message in the next ring slot, prefixes error messages with a running error number,
    ''' shows the message and makes it current. Example: when the count reaches 100, past the last
    ''' slot 99, it becomes (100 Mod 99) - 1 = 0, so the oldest slot is overwritten next.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        If intAllMsgCount > UBound(strAllMsgs) Then
            intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
        End If
        If blnIsItAError Then
            intErrMsgCount = intErrMsgCount + 1
            ' Example: the third error message reads "Error (3): " followed by the text.
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If

        stpMessage.Text = strAllMsgs(intAllMsgCount)
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1

    End Sub

    ''' <summary>
    ''' Steps one slot back, wrapping from 0 to 99, and moves there only when that slot holds
    ''' non-empty text, so with a single message stored nothing changes.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intLastMsgIndex As Integer

        intLastMsgIndex = intMsgIndex
        If intLastMsgIndex = 0 Then
            intLastMsgIndex = UBound(strAllMsgs)
        Else
            intLastMsgIndex = intLastMsgIndex - 1
        End If
        ' Len is used as a condition here: a length of 0 counts as False and any other length as
        ' True.
        If Not strAllMsgs(intLastMsgIndex) Is Nothing AndAlso Len(strAllMsgs(intLastMsgIndex)) Then
            stpMessage.Text = strAllMsgs(intLastMsgIndex)
            intMsgIndex = intLastMsgIndex
        End If

    End Sub

    ''' <summary>
    ''' Steps one slot forward, wrapping from 99 to 0, under the same non-empty test, so it stops at
    ''' the newest message until the ring has wrapped.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intLastMsgIndex As Integer

        intLastMsgIndex = intMsgIndex
        If intLastMsgIndex = UBound(strAllMsgs) Then
            intLastMsgIndex = 0
        Else
            intLastMsgIndex = intLastMsgIndex + 1
        End If
        If Not strAllMsgs(intLastMsgIndex) Is Nothing AndAlso Len(strAllMsgs(intLastMsgIndex)) Then
            stpMessage.Text = strAllMsgs(intLastMsgIndex)
            intMsgIndex = intLastMsgIndex
        End If

    End Sub

#End Region

End Class
End Namespace
