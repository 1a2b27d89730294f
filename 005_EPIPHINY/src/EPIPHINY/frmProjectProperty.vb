Imports System.Data
Imports System.Xml

Namespace EPIPHINY
''' <summary>
''' Shows the settings stored in a project file (.epi), one name and value per line, without
''' opening the project. frmInitial previews a listed project with it and the project panel shows
''' the current one.
''' </summary>
Public Class frmProjectProperty
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the path given through ProjectEPI. It is read only when the form loads, so setting it
    ''' after the form has been shown does not change the list.
    ''' </summary>
    Private m_strProjectEPI As String
    Friend WithEvents lvwProperty As System.Windows.Forms.ListView
    Friend WithEvents btnClose As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lvwProperty = New System.Windows.Forms.ListView()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lvwProperty.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.lvwProperty.Location = New System.Drawing.Point(8, 8)
        Me.lvwProperty.Size = New System.Drawing.Size(476, 318)
        Me.lvwProperty.View = View.Details
        Me.lvwProperty.FullRowSelect = True
        Me.lvwProperty.GridLines = True
        Me.lvwProperty.Columns.Add("Property", 180)
        Me.lvwProperty.Columns.Add("Value", 290)
        Me.lvwProperty.Name = "lvwProperty"
        Me.btnClose.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.btnClose.Location = New System.Drawing.Point(409, 334)
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.Text = "Close"
        Me.btnClose.Name = "btnClose"
        Me.AcceptButton = Me.btnClose
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(492, 365)
        Me.Controls.Add(Me.lvwProperty)
        Me.Controls.Add(Me.btnClose)
        Me.Name = "frmProjectProperty"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Project Properties"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Path of the project file to show; set before the form is shown.
    ''' </summary>
    Public Property ProjectEPI() As String
        Get
            Return m_strProjectEPI
        End Get
        Set(ByVal Value As String)
            m_strProjectEPI = Value
        End Set
    End Property

    Private Sub frmProjectProperty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lvwProperty.Items.Clear()
            Me.Text = "Project Properties - " & ProjectEPI
            Dim objXMLSet As New DataSet
            ' The whole project file is read into a DataSet. Only the first row of the
            ' EpiphinyProject table is shown: each of its columns becomes one line, with the
            ' column name on the left and the value as text on the right.
            Dim objReader As New XmlTextReader(ProjectEPI)
            ' With no resolver, the reader does not fetch external entities or DTDs named in the
            ' file.
            objReader.XmlResolver = Nothing
            objXMLSet.ReadXml(objReader)
            objReader.Close()
            Dim objTable As DataTable = objXMLSet.Tables("EpiphinyProject")
            ' If the file has no such table, or the table has no rows, a message is shown and the
            ' list stays empty; the caption already names the file.
            If objTable Is Nothing OrElse objTable.Rows.Count = 0 Then
                MessageBox.Show("Project template file XML format is invalid.", "System error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            For Each objColumn As DataColumn In objTable.Columns
                lvwProperty.Items.Add(objColumn.ColumnName).SubItems.Add(objTable.Rows(0)(objColumn).ToString)
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
End Namespace
