' Shows an XML file of location limits in a grid and, when the form closes, asks whether changes
' should be written back. PopulateLocationPropertiesTable reads the file named by
' SelectedGroupPath into a data set, keeps a reference to its "LimitsItem" table and binds the
' grid to the data set's first table. The Closing handler prompts only when Changed is True. Yes
' writes the data set out, No closes without saving, and Cancel keeps the form open. SaveUpdated
' holds the outcome of that choice.
Imports System.Xml

Namespace EPIPHINY
Public Class frmDataEditLocationAsTable
    Inherits System.Windows.Forms.Form

#Region "Data"

    ''' <summary>
    ''' Path of the XML file that the reader is opened on, so it must be set before the table is
    ''' populated.
    ''' </summary>
    Private m_strGroupPath As String
    Private m_strPropertyType As String
    ''' <summary>
    ''' Gates the save prompt on closing; this form only reads it, so it stays False unless set
    ''' through Changed.
    ''' </summary>
    Private m_blnChanged As Boolean
    Private m_SaveUpdated As Boolean
    ''' <summary>
    ''' Row index that SelectTheLimitsItemUnderEditing moves the grid to; it must be a valid row of
    ''' the bound table.
    ''' </summary>
    Private m_intItemPosition As Integer

    ''' <summary>
    ''' Holds every table read from the file; the whole set is what gets written back.
    ''' </summary>
    Private dasLocationProperties As New DataSet
    ''' <summary>
    ''' Points at the LimitsItem table inside the data set and is replaced on each populate.
    ''' </summary>
    Private dtbLocationProperties As New DataTable

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Properties"
    Public Property SelectedGroupPath() As String
        Get
            Return m_strGroupPath
        End Get
        Set(ByVal Value As String)
            m_strGroupPath = Value
        End Set
    End Property

    Public Property SelectedPropertyType() As String
        Get
            Return m_strPropertyType
        End Get
        Set(ByVal Value As String)
            m_strPropertyType = Value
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

    Public Property EditingItemPosition() As Integer
        Get
            Return m_intItemPosition
        End Get
        Set(ByVal Value As Integer)
            m_intItemPosition = Value
        End Set
    End Property


#End Region

#Region "Methods"

    '=========================================================================================================================================================================================================================================================================================================
    ' Control Form section

    Private Sub frmDataEditLocationAsTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmDataEditLocationAsTable_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            If Me.Changed = True Then
                ' YesNoCancel gives three outcomes, each handled by one of the checks below; any
                ' other result leaves e.Cancel as it was.
                Dim dlgResult As DialogResult = MessageBox.Show("Location info has been changed, do you want to update permenently?", "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If dlgResult = DialogResult.Yes Then
                    e.Cancel = False
                    WriteBackLocationProperties("Whatever")
                    ' This is set after the write, so it is not True if the write throws.
                    Me.SaveUpdated = True
                End If
                If dlgResult = DialogResult.No Then
                    e.Cancel = False
                    Me.SaveUpdated = False
                End If
                If dlgResult = DialogResult.Cancel Then
                    ' Cancel closing the form
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            ' Any exception from the prompt or the write cancels the close and shows the message,
            ' so the form stays open with its data.
            Me.SaveUpdated = False
            e.Cancel = True
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    '=========================================================================================================================================================================================================================================================================================================
    '  Form operation


    Private Sub PopulateLocationPropertiesTable()
        Dim blnClear As Boolean
        Dim strSupportXMLPath As String = Me.SelectedGroupPath
        Dim xtrProjectTable As XmlTextReader

        xtrProjectTable = New XmlTextReader(strSupportXMLPath)
        ' With no resolver the reader does not fetch external resources, such as a DTD, that the
        ' file refers to.
        xtrProjectTable.XmlResolver = Nothing
        ' Clear drops the rows but keeps any schema already loaded, so a repeated read fills the
        ' same tables.
        Me.dasLocationProperties.Clear()
        Me.dasLocationProperties.ReadXml(xtrProjectTable)
        ' This is Nothing if the file has no LimitsItem elements.
        Me.dtbLocationProperties = Me.dasLocationProperties.Tables("LimitsItem")
        If blnClear = True Then
            Me.dtbLocationProperties.Rows.Clear()
        End If
        Me.grdLocationProperties.DataSource = Me.dasLocationProperties
        ' Binds to whichever table is first in the data set, which need not be the LimitsItem
        ' table.
        Me.grdLocationProperties.DataMember = Me.dasLocationProperties.Tables.Item(0).TableName

    End Sub

    Private Sub WriteBackLocationProperties(ByVal strGivenFilePath As String)

        Dim intTableRowsNumber As Integer
        intTableRowsNumber = Me.dtbLocationProperties.Rows.Count
        If intTableRowsNumber > 0 Then
            ' Marks every row unchanged; an empty table is skipped.
            Me.dtbLocationProperties.AcceptChanges()
        End If

        ' Writes all tables in the data set to the given path, replacing any existing file there.
        Me.dasLocationProperties.WriteXml(strGivenFilePath)
    End Sub

    Private Sub SelectTheLimitsItemUnderEditing()
        ' Moving the current row first and then calling Select highlights that row as well as
        ' focusing it.
        Me.grdLocationProperties.CurrentRowIndex = Me.EditingItemPosition
        Me.grdLocationProperties.Select(Me.grdLocationProperties.CurrentRowIndex)
    End Sub


#End Region


End Class
End Namespace
