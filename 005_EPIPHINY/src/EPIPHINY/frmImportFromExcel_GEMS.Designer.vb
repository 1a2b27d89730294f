Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportFromExcel_GEMS
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportFromExcel_GEMS))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.stpFront = New System.Windows.Forms.StatusBarPanel()
        Me.stpBack = New System.Windows.Forms.StatusBarPanel()
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel()
        Me.stpNext = New System.Windows.Forms.StatusBarPanel()
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel()
        Me.txtTemplatePath = New System.Windows.Forms.TextBox()
        Me.btnOpenTemplate = New System.Windows.Forms.Button()
        Me.lnkValidate = New System.Windows.Forms.LinkLabel()
        Me.lnkImport = New System.Windows.Forms.LinkLabel()
        Me.lnkQAQC = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 200)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(584, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 95
        Me.StatusBar1.Text = "StatusBar1"
        '
        'stpFront
        '
        Me.stpFront.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stpFront.Name = "stpFront"
        Me.stpFront.Width = 10
        '
        'stpBack
        '
        Me.stpBack.MinWidth = 14
        Me.stpBack.Name = "stpBack"
        Me.stpBack.Text = "<"
        Me.stpBack.Width = 14
        '
        'stpMessage
        '
        Me.stpMessage.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.stpMessage.Name = "stpMessage"
        Me.stpMessage.Width = 536
        '
        'stpNext
        '
        Me.stpNext.MinWidth = 14
        Me.stpNext.Name = "stpNext"
        Me.stpNext.Text = ">"
        Me.stpNext.Width = 14
        '
        'stpEnd
        '
        Me.stpEnd.Name = "stpEnd"
        Me.stpEnd.Width = 10
        '
        'txtTemplatePath
        '
        Me.txtTemplatePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTemplatePath.Location = New System.Drawing.Point(23, 28)
        Me.txtTemplatePath.Name = "txtTemplatePath"
        Me.txtTemplatePath.Size = New System.Drawing.Size(503, 20)
        Me.txtTemplatePath.TabIndex = 96
        Me.ToolTip1.SetToolTip(Me.txtTemplatePath, "Double click to open the file.")
        '
        'btnOpenTemplate
        '
        Me.btnOpenTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenTemplate.Image = CType(resources.GetObject("btnOpenTemplate.Image"), System.Drawing.Image)
        Me.btnOpenTemplate.Location = New System.Drawing.Point(548, 27)
        Me.btnOpenTemplate.Name = "btnOpenTemplate"
        Me.btnOpenTemplate.Size = New System.Drawing.Size(24, 22)
        Me.btnOpenTemplate.TabIndex = 97
        Me.btnOpenTemplate.TabStop = False
        '
        'lnkValidate
        '
        Me.lnkValidate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkValidate.Location = New System.Drawing.Point(20, 68)
        Me.lnkValidate.Name = "lnkValidate"
        Me.lnkValidate.Size = New System.Drawing.Size(506, 36)
        Me.lnkValidate.TabIndex = 98
        Me.lnkValidate.TabStop = True
        Me.lnkValidate.Text = "Step 1. Validate Template and export static data from current working on database " & _
            "before pupulate the file (optional)"
        '
        'lnkImport
        '
        Me.lnkImport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkImport.AutoSize = True
        Me.lnkImport.Location = New System.Drawing.Point(20, 118)
        Me.lnkImport.Name = "lnkImport"
        Me.lnkImport.Size = New System.Drawing.Size(220, 13)
        Me.lnkImport.TabIndex = 99
        Me.lnkImport.TabStop = True
        Me.lnkImport.Text = "Step 2. Import Data From Excel Template File"
        '
        'lnkQAQC
        '
        Me.lnkQAQC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkQAQC.AutoSize = True
        Me.lnkQAQC.Location = New System.Drawing.Point(20, 156)
        Me.lnkQAQC.Name = "lnkQAQC"
        Me.lnkQAQC.Size = New System.Drawing.Size(193, 13)
        Me.lnkQAQC.TabIndex = 100
        Me.lnkQAQC.TabStop = True
        Me.lnkQAQC.Text = "Step 3. Open QA/QC window (optional)"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(510, 155)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(62, 22)
        Me.btnClose.TabIndex = 101
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmImportFromExcel_GEMS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 222)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lnkQAQC)
        Me.Controls.Add(Me.lnkImport)
        Me.Controls.Add(Me.lnkValidate)
        Me.Controls.Add(Me.btnOpenTemplate)
        Me.Controls.Add(Me.txtTemplatePath)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(450, 260)
        Me.Name = "frmImportFromExcel_GEMS"
        Me.Text = "Import From Excel GEMS Template"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents txtTemplatePath As System.Windows.Forms.TextBox
    Friend WithEvents btnOpenTemplate As System.Windows.Forms.Button
    Friend WithEvents lnkValidate As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkImport As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkQAQC As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
End Namespace
