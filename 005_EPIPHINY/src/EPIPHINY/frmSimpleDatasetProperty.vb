Namespace EPIPHINY
''' <summary>
''' Shows the properties of an Access dataset of the project panel. The caller hands a copy in
''' UserSelectdDataset and shows the form modeless. frmSimpleSqlProperty shows a connection in the
''' same grid.
''' </summary>
Public Class frmSimpleDatasetProperty
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Held as Object and reached from outside only through UserSelectdDataset; Protected lets a
    ''' derived form use it.
    ''' </summary>
    Protected m_objSelected As Object
    Friend WithEvents pgdProperty As System.Windows.Forms.PropertyGrid
    Friend WithEvents btnClose As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.pgdProperty = New System.Windows.Forms.PropertyGrid()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.pgdProperty.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.pgdProperty.Location = New System.Drawing.Point(8, 8)
        Me.pgdProperty.Size = New System.Drawing.Size(376, 318)
        Me.pgdProperty.ToolbarVisible = False
        Me.pgdProperty.HelpVisible = False
        Me.pgdProperty.Name = "pgdProperty"
        Me.btnClose.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.btnClose.Location = New System.Drawing.Point(309, 334)
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.Text = "Close"
        Me.btnClose.Name = "btnClose"
        Me.AcceptButton = Me.btnClose
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(392, 365)
        Me.Controls.Add(Me.pgdProperty)
        Me.Controls.Add(Me.btnClose)
        Me.Name = "frmSimpleDatasetProperty"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Dataset Properties"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' The value is only stored; the grid is given it on Load, so it must be set before Show, and a
    ''' later set does not refresh the grid.
    ''' </summary>
    Public Property UserSelectdDataset() As clsDataset
        Get
            Return m_objSelected
        End Get
        Set(ByVal Value As clsDataset)
            m_objSelected = Value
        End Set
    End Property

    Private Sub frmSimpleDatasetProperty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The grid works on this same object, so any edit made in it changes the object the caller
        ' handed in.
        pgdProperty.SelectedObject = m_objSelected
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
End Namespace
