Namespace EPIPHINY
Partial Public Class frmPanelParameterProperties

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents treParameter As System.Windows.Forms.TreeView
    Friend WithEvents OpenFileDialog_PList As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ctxOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPanelParameterProperties))
        Dim TreeNode37 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Parameter Name")
        Dim TreeNode38 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Required Parameter Property (Read Only)", New System.Windows.Forms.TreeNode() {TreeNode37})
        Dim TreeNode39 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Soil")
        Dim TreeNode40 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Water")
        Dim TreeNode41 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Air")
        Dim TreeNode42 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Others")
        Dim TreeNode43 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Medium (optional)", New System.Windows.Forms.TreeNode() {TreeNode39, TreeNode40, TreeNode41, TreeNode42})
        Dim TreeNode44 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("mg/kg")
        Dim TreeNode45 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("%")
        Dim TreeNode46 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Analytical", New System.Windows.Forms.TreeNode() {TreeNode44, TreeNode45})
        Dim TreeNode47 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DegF")
        Dim TreeNode48 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Temperture", New System.Windows.Forms.TreeNode() {TreeNode47})
        Dim TreeNode49 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Feet")
        Dim TreeNode50 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Depth", New System.Windows.Forms.TreeNode() {TreeNode49})
        Dim TreeNode51 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Unit (optional)", New System.Windows.Forms.TreeNode() {TreeNode46, TreeNode48, TreeNode50})
        Dim TreeNode52 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CAS Number (optional)")
        Dim TreeNode53 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Optional Parameter Property", New System.Windows.Forms.TreeNode() {TreeNode43, TreeNode51, TreeNode52})
        Dim TreeNode54 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Created By")
        Dim TreeNode55 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Created On")
        Dim TreeNode56 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Last Modified By")
        Dim TreeNode57 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Last Modified On")
        Dim TreeNode58 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Parameter Group Property", New System.Windows.Forms.TreeNode() {TreeNode54, TreeNode55, TreeNode56, TreeNode57})
        Me.btnOptions = New System.Windows.Forms.Button
        Me.treParameter = New System.Windows.Forms.TreeView
        Me.OpenFileDialog_PList = New System.Windows.Forms.OpenFileDialog
        Me.ctxOptions = New System.Windows.Forms.ContextMenu
        Me.SuspendLayout()
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOptions.Location = New System.Drawing.Point(347, 277)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(60, 22)
        Me.btnOptions.TabIndex = 4
        Me.btnOptions.Text = " Options"
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'treParameter
        '
        Me.treParameter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treParameter.HideSelection = False
        Me.treParameter.Location = New System.Drawing.Point(2, 24)
        Me.treParameter.Name = "treParameter"
        TreeNode37.Name = ""
        TreeNode37.Text = "Parameter Name"
        TreeNode38.Name = ""
        TreeNode38.Text = "Required Parameter Property (Read Only)"
        TreeNode39.Name = ""
        TreeNode39.Text = "Soil"
        TreeNode40.Name = ""
        TreeNode40.Text = "Water"
        TreeNode41.Name = ""
        TreeNode41.Text = "Air"
        TreeNode42.Name = ""
        TreeNode42.Text = "Others"
        TreeNode43.Name = ""
        TreeNode43.Text = "Medium (optional)"
        TreeNode44.Name = ""
        TreeNode44.Text = "mg/kg"
        TreeNode45.Name = ""
        TreeNode45.Text = "%"
        TreeNode46.Name = ""
        TreeNode46.Text = "Analytical"
        TreeNode47.Name = ""
        TreeNode47.Text = "DegF"
        TreeNode48.Name = ""
        TreeNode48.Text = "Temperture"
        TreeNode49.Name = ""
        TreeNode49.Text = "Feet"
        TreeNode50.Name = ""
        TreeNode50.Text = "Depth"
        TreeNode51.Name = ""
        TreeNode51.Text = "Unit (optional)"
        TreeNode52.Name = ""
        TreeNode52.Text = "CAS Number (optional)"
        TreeNode53.Name = ""
        TreeNode53.Text = "Optional Parameter Property"
        TreeNode54.Name = ""
        TreeNode54.Text = "Created By"
        TreeNode55.Name = ""
        TreeNode55.Text = "Created On"
        TreeNode56.Name = ""
        TreeNode56.Text = "Last Modified By"
        TreeNode57.Name = ""
        TreeNode57.Text = "Last Modified On"
        TreeNode58.Name = ""
        TreeNode58.Text = "Parameter Group Property"
        Me.treParameter.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode38, TreeNode53, TreeNode58})
        Me.treParameter.Size = New System.Drawing.Size(406, 248)
        Me.treParameter.TabIndex = 0
        '
        'frmPanelParameterProperties
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(410, 304)
        Me.Controls.Add(Me.treParameter)
        Me.Controls.Add(Me.btnOptions)
        Me.Name = "frmPanelParameterProperties"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
