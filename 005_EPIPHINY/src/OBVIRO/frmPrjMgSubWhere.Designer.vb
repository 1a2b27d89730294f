Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrjMgSubWhere
    Inherits EPIPHINY.SYS_frmEmptyPanel

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents ctxOptions As System.Windows.Forms.ContextMenu

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPrjMgSubWhere))
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnOptions = New System.Windows.Forms.Button
        Me.ctxOptions = New System.Windows.Forms.ContextMenu
        Me.treSite = New System.Windows.Forms.TreeView
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(8, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Sample Locations"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOptions.Location = New System.Drawing.Point(229, 265)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(60, 22)
        Me.btnOptions.TabIndex = 5
        Me.btnOptions.Text = " Options"
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'treSite
        '
        Me.treSite.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treSite.HideSelection = False
        Me.treSite.ImageIndex = -1
        Me.treSite.Location = New System.Drawing.Point(2, 24)
        Me.treSite.Name = "treSite"
        Me.treSite.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Sample Location Classification Valid Value", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Soil Sample", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Analytical"), New System.Windows.Forms.TreeNode("Geo-Technical"), New System.Windows.Forms.TreeNode("Lithology"), New System.Windows.Forms.TreeNode("Cone Penetrometer Test"), New System.Windows.Forms.TreeNode("Field Screening"), New System.Windows.Forms.TreeNode("MIP Screening"), New System.Windows.Forms.TreeNode("Permeability")}), New System.Windows.Forms.TreeNode("Sediment Sample" & Global.Microsoft.VisualBasic.ChrW(9), New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Analytical"), New System.Windows.Forms.TreeNode("Grain Size Analysis")}), New System.Windows.Forms.TreeNode("Groundwater Sample", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Analytical", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("GeoProbe"), New System.Windows.Forms.TreeNode("Monitoring"), New System.Windows.Forms.TreeNode("Monitoring Point"), New System.Windows.Forms.TreeNode("Piezometer"), New System.Windows.Forms.TreeNode("Recovery Well"), New System.Windows.Forms.TreeNode("Temporary Well")}), New System.Windows.Forms.TreeNode("Gauging", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("GeoProbe"), New System.Windows.Forms.TreeNode("Monitoring"), New System.Windows.Forms.TreeNode("Monitoring Point"), New System.Windows.Forms.TreeNode("Piezometer"), New System.Windows.Forms.TreeNode("Recovery Well"), New System.Windows.Forms.TreeNode("Temporary Well")}), New System.Windows.Forms.TreeNode("Field Screening")}), New System.Windows.Forms.TreeNode("Surface Water Sample", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Analytical"), New System.Windows.Forms.TreeNode("Gauging")}), New System.Windows.Forms.TreeNode("Air Sample", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Analytical"), New System.Windows.Forms.TreeNode("Soil Vapor"), New System.Windows.Forms.TreeNode("Vapor Point")}), New System.Windows.Forms.TreeNode("Others", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Noise Monitoring"), New System.Windows.Forms.TreeNode("O and M"), New System.Windows.Forms.TreeNode("Quality Assurance")})})})
        Me.treSite.SelectedImageIndex = -1
        Me.treSite.Size = New System.Drawing.Size(288, 236)
        Me.treSite.TabIndex = 0
        '
        'frmPrjMgSubWhere
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 292)
        Me.Controls.Add(Me.treSite)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPrjMgSubWhere"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents treSite As System.Windows.Forms.TreeView

End Class
End Namespace
