Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuerySqlView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnFrom As System.Windows.Forms.Button
    Friend WithEvents btnWhere As System.Windows.Forms.Button
    Friend WithEvents btnHaving As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents rtfSQLfrom As System.Windows.Forms.RichTextBox
    Friend WithEvents rtfSQLselect As System.Windows.Forms.RichTextBox
    Friend WithEvents rtfSQLwhere As System.Windows.Forms.RichTextBox
    Friend WithEvents btnShowStatement As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rtfSQLAll As System.Windows.Forms.RichTextBox
    Friend WithEvents rtfSQLhaving As System.Windows.Forms.RichTextBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnRunQuery As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider_ViewSQL As System.Windows.Forms.HelpProvider
    Friend WithEvents btnCustomerizedSQL As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmQuerySqlView))
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rtfSQLselect = New System.Windows.Forms.RichTextBox
        Me.btnHaving = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnWhere = New System.Windows.Forms.Button
        Me.btnFrom = New System.Windows.Forms.Button
        Me.btnSelect = New System.Windows.Forms.Button
        Me.rtfSQLfrom = New System.Windows.Forms.RichTextBox
        Me.rtfSQLwhere = New System.Windows.Forms.RichTextBox
        Me.rtfSQLhaving = New System.Windows.Forms.RichTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnShowStatement = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rtfSQLAll = New System.Windows.Forms.RichTextBox
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnRunQuery = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider_ViewSQL = New System.Windows.Forms.HelpProvider
        Me.btnCustomerizedSQL = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "SELECT"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rtfSQLselect)
        Me.GroupBox1.Controls.Add(Me.btnHaving)
        Me.GroupBox1.Controls.Add(Me.btnWhere)
        Me.GroupBox1.Controls.Add(Me.btnFrom)
        Me.GroupBox1.Controls.Add(Me.btnSelect)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.rtfSQLfrom)
        Me.GroupBox1.Controls.Add(Me.rtfSQLwhere)
        Me.GroupBox1.Controls.Add(Me.rtfSQLhaving)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(4, -4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(636, 380)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'rtfSQLselect
        '
        Me.rtfSQLselect.Location = New System.Drawing.Point(11, 36)
        Me.rtfSQLselect.Name = "rtfSQLselect"
        Me.rtfSQLselect.Size = New System.Drawing.Size(584, 44)
        Me.rtfSQLselect.TabIndex = 0
        Me.rtfSQLselect.Text = ""
        '
        'btnHaving
        '
        Me.btnHaving.ImageIndex = 1
        Me.btnHaving.ImageList = Me.ImageList1
        Me.btnHaving.Location = New System.Drawing.Point(604, 256)
        Me.btnHaving.Name = "btnHaving"
        Me.btnHaving.Size = New System.Drawing.Size(18, 18)
        Me.btnHaving.TabIndex = 7
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnWhere
        '
        Me.btnWhere.ImageIndex = 1
        Me.btnWhere.ImageList = Me.ImageList1
        Me.btnWhere.Location = New System.Drawing.Point(604, 184)
        Me.btnWhere.Name = "btnWhere"
        Me.btnWhere.Size = New System.Drawing.Size(18, 18)
        Me.btnWhere.TabIndex = 5
        '
        'btnFrom
        '
        Me.btnFrom.ImageIndex = 1
        Me.btnFrom.ImageList = Me.ImageList1
        Me.btnFrom.Location = New System.Drawing.Point(604, 108)
        Me.btnFrom.Name = "btnFrom"
        Me.btnFrom.Size = New System.Drawing.Size(18, 18)
        Me.btnFrom.TabIndex = 3
        '
        'btnSelect
        '
        Me.btnSelect.ImageIndex = 1
        Me.btnSelect.ImageList = Me.ImageList1
        Me.btnSelect.Location = New System.Drawing.Point(604, 36)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(18, 18)
        Me.btnSelect.TabIndex = 1
        '
        'rtfSQLfrom
        '
        Me.rtfSQLfrom.Location = New System.Drawing.Point(11, 108)
        Me.rtfSQLfrom.Name = "rtfSQLfrom"
        Me.rtfSQLfrom.Size = New System.Drawing.Size(584, 44)
        Me.rtfSQLfrom.TabIndex = 2
        Me.rtfSQLfrom.Text = ""
        '
        'rtfSQLwhere
        '
        Me.rtfSQLwhere.Location = New System.Drawing.Point(11, 184)
        Me.rtfSQLwhere.Name = "rtfSQLwhere"
        Me.rtfSQLwhere.Size = New System.Drawing.Size(584, 44)
        Me.rtfSQLwhere.TabIndex = 4
        Me.rtfSQLwhere.Text = ""
        '
        'rtfSQLhaving
        '
        Me.rtfSQLhaving.Location = New System.Drawing.Point(11, 256)
        Me.rtfSQLhaving.Name = "rtfSQLhaving"
        Me.rtfSQLhaving.Size = New System.Drawing.Size(584, 112)
        Me.rtfSQLhaving.TabIndex = 6
        Me.rtfSQLhaving.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(12, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "FROM"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(12, 159)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "WHERE"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(12, 235)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 20)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "ORDER / HAVING"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(576, 384)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(64, 22)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "Close"
        '
        'btnShowStatement
        '
        Me.btnShowStatement.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowStatement.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnShowStatement.Location = New System.Drawing.Point(4, 384)
        Me.btnShowStatement.Name = "btnShowStatement"
        Me.btnShowStatement.Size = New System.Drawing.Size(108, 22)
        Me.btnShowStatement.TabIndex = 1
        Me.btnShowStatement.Text = "SQL Statement"
        Me.ToolTip1.SetToolTip(Me.btnShowStatement, "Show standard SQL statement")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rtfSQLAll)
        Me.GroupBox2.Location = New System.Drawing.Point(4, -4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(636, 380)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        '
        'rtfSQLAll
        '
        Me.rtfSQLAll.Location = New System.Drawing.Point(8, 16)
        Me.rtfSQLAll.Name = "rtfSQLAll"
        Me.rtfSQLAll.Size = New System.Drawing.Size(620, 356)
        Me.rtfSQLAll.TabIndex = 0
        Me.rtfSQLAll.Text = ""
        '
        'btnRefresh
        '
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefresh.Location = New System.Drawing.Point(502, 384)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(64, 22)
        Me.btnRefresh.TabIndex = 11
        Me.btnRefresh.Text = "Refresh"
        '
        'btnRunQuery
        '
        Me.btnRunQuery.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRunQuery.Location = New System.Drawing.Point(124, 384)
        Me.btnRunQuery.Name = "btnRunQuery"
        Me.btnRunQuery.Size = New System.Drawing.Size(108, 22)
        Me.btnRunQuery.TabIndex = 12
        Me.btnRunQuery.Text = "Run Query"
        Me.ToolTip1.SetToolTip(Me.btnRunQuery, "Run query and show read only result")
        '
        'btnCustomerizedSQL
        '
        Me.btnCustomerizedSQL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCustomerizedSQL.Location = New System.Drawing.Point(244, 384)
        Me.btnCustomerizedSQL.Name = "btnCustomerizedSQL"
        Me.btnCustomerizedSQL.Size = New System.Drawing.Size(108, 22)
        Me.btnCustomerizedSQL.TabIndex = 13
        Me.btnCustomerizedSQL.Text = "Customized SQL"
        Me.ToolTip1.SetToolTip(Me.btnCustomerizedSQL, "Save or open customized query")
        '
        'frmQuerySqlView
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(646, 412)
        Me.Controls.Add(Me.btnCustomerizedSQL)
        Me.Controls.Add(Me.btnRunQuery)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnShowStatement)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQuerySqlView"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "View Query Criteria as SQL Statement"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
