' Shows a column-definition table from an XML file in a grid, tracks edits to it, and offers to
' save them when the form closes. On load, PopulateFieldsDefAndSelTable reads the XML into a
' DataSet, hooks row events and binds the grid. Keystrokes and row events set the Changed flag,
' which the Closing handler checks before calling WriteBackFieldsDefAndSel. The save path is set
' during load, so loading must happen before closing. SaveUpdated tells the caller whether a save
' happened.
Imports System.Data.OleDb
Imports System.IO
Imports System.Xml
Imports Microsoft.VisualBasic.Constants
Imports ADODB

Namespace EPIPHINY
Public Class frmDataTableFieldsEditor

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
	End Sub

	Private m_blnChanged As Boolean
	''' <summary>
	''' Set True only after a Yes answer and a write that did not throw.
	''' </summary>
	Private m_SaveUpdated As Boolean
	''' <summary>
	''' Row index that SelectTheLimitsItemUnderEditing moves the grid to. It must be a valid row of
	''' the bound table.
	''' </summary>
	Private m_intItemPosition As Int32

	Private dasFieldsDefAndSel As New DataSet
	Private dtbFieldsDefAndSel As New DataTable

	''' <summary>
	''' Always the metadata-directory path, even when the fallback demo file was read, so a save
	''' writes there.
	''' </summary>
	Private strDefaultTemplatePath As String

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

	Public Property EditingItemPosition() As Int32
		Get
			Return m_intItemPosition
		End Get
		Set(ByVal Value As Int32)
			m_intItemPosition = Value
		End Set
	End Property


	Private Sub frmDataTableFieldsEditor_Load(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Call PopulateFieldsDefAndSelTable()
	End Sub

	Private Sub frmDataTableFieldsEditor_Closing(ByVal Sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		Dim botanswer As DialogResult
		Try
			' Yes saves and closes, No closes without saving, and Cancel keeps the form open. If
			' the write fails, the error is shown and the form stays open.
			If Me.Changed Then
				botanswer = MessageBox.Show("Parameter info has been changed, do you want to update permenently?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
				If botanswer = DialogResult.Yes Then
					e.Cancel = False
					WriteBackFieldsDefAndSel(strDefaultTemplatePath)
					SaveUpdated = True
				End If
				If botanswer = DialogResult.No Then
					e.Cancel = False
					SaveUpdated = False
				End If
				If botanswer = DialogResult.Cancel Then
					e.Cancel = True
				End If
			End If
		Catch ex As Exception
			e.Cancel = True
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub

	Private Sub PopulateFieldsDefAndSelTable()

		Dim strInputFilePath As String
		Dim blnTemplateExist As Boolean
		Dim strDefaultTemplate As String = ""

		blnTemplateExist = False

		strDefaultTemplatePath = MyProject.DirectoryOfMetaUI & "\" & _
					"TableWellinfoColumnsDefine.xml"

		' If the file is missing, the fixed demo file is read instead and the flag is set. Its
		' rows are then cleared, so only its column layout is kept.
		If Not File.Exists(strDefaultTemplatePath) Then
			strDefaultTemplate = "C:\GemsHome\Project_Demo\Dataset_Demo1\Location\TableWellinfoColumnsDefine.xml"
			blnTemplateExist = True
		Else
			strDefaultTemplate = strDefaultTemplatePath
		End If

		strInputFilePath = strDefaultTemplate

		Dim xmtReader As New XmlTextReader(strInputFilePath)
		' With no resolver, external resources such as DTDs are not fetched.
		xmtReader.XmlResolver = Nothing

		' Clear empties the rows but keeps the tables, so reloading does not add duplicate rows.
		dasFieldsDefAndSel.Clear()

		dasFieldsDefAndSel.ReadXml(xmtReader)
		xmtReader.Close()
		' Returns Nothing if no table has this name, and then no handlers are attached. The grid
		' binding below uses the first table either way.
		dtbFieldsDefAndSel = dasFieldsDefAndSel.Tables("FieldsDefinationAndSelection")
		If blnTemplateExist Then 'if default template is not exist, better to display an empty table
			' Runs before the handlers are attached, so clearing the rows does not set Changed.
			Me.dtbFieldsDefAndSel.Rows.Clear()
		End If
		If dtbFieldsDefAndSel IsNot Nothing Then
			AddHandler dtbFieldsDefAndSel.RowChanged, AddressOf FieldsDefAndSel_RowChanged
			AddHandler dtbFieldsDefAndSel.RowDeleted, AddressOf FieldsDefAndSel_RowChanged
		End If

		grdFieldsDefAndSel.DataSource = dasFieldsDefAndSel
		grdFieldsDefAndSel.DataMember = dasFieldsDefAndSel.Tables(0).TableName

	End Sub

	Private Sub WriteBackFieldsDefAndSel(ByVal strGivenFilePath As String)

		Dim intNumberOfRecords As Int32

		intNumberOfRecords = dtbFieldsDefAndSel.Rows.Count

		If intNumberOfRecords > 0 Then

			' AcceptChanges raises RowChanged with the Commit action, which
			' FieldsDefAndSel_RowChanged ignores.
			dtbFieldsDefAndSel.AcceptChanges()

		End If

		' Writes the whole DataSet even when the table has no rows.
		dasFieldsDefAndSel.WriteXml(strGivenFilePath)

	End Sub

	Private Sub SelectTheLimitsItemUnderEditing()

		grdFieldsDefAndSel.CurrentRowIndex = Me.EditingItemPosition
		grdFieldsDefAndSel.Select(grdFieldsDefAndSel.CurrentRowIndex)
	End Sub

	Private Sub grdFieldsDefAndSel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdFieldsDefAndSel.KeyPress
		' Typing in the grid, or any row change or deletion in the table, marks it as changed.
		Me.Changed = True
	End Sub

	Private Sub FieldsDefAndSel_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
		' Skipping Commit keeps the save from marking the form as changed again.
		If e.Action <> System.Data.DataRowAction.Commit Then
			Me.Changed = True
		End If
	End Sub

End Class
End Namespace
