Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQueryCalculation
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDiv As System.Windows.Forms.Button
    Friend WithEvents btnTimes As System.Windows.Forms.Button
    Friend WithEvents btnMinus As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnLog As System.Windows.Forms.Button
    Friend WithEvents btnLn As System.Windows.Forms.Button
    Friend WithEvents btnExp As System.Windows.Forms.Button
    Friend WithEvents btnXY As System.Windows.Forms.Button
    Friend WithEvents btnX2 As System.Windows.Forms.Button
    Friend WithEvents btn1X As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQueryCalculation))
        Me.rtfFormula = New System.Windows.Forms.RichTextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnXY = New System.Windows.Forms.Button
        Me.btnX2 = New System.Windows.Forms.Button
        Me.btn1X = New System.Windows.Forms.Button
        Me.btnExp = New System.Windows.Forms.Button
        Me.btnLog = New System.Windows.Forms.Button
        Me.btnLn = New System.Windows.Forms.Button
        Me.btnDiv = New System.Windows.Forms.Button
        Me.btnTimes = New System.Windows.Forms.Button
        Me.btnMinus = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.SplitContainer_overAll_UD = New System.Windows.Forms.SplitContainer
        Me.SplitContainer_Up = New System.Windows.Forms.SplitContainer
        Me.SplitContainer_LR = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lblQ1_Adv = New System.Windows.Forms.Label
        Me.lblQ2_Adv = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lnkOperation = New System.Windows.Forms.LinkLabel
        Me.GroupBox4.SuspendLayout()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer_overAll_UD.Panel1.SuspendLayout()
        Me.SplitContainer_overAll_UD.Panel2.SuspendLayout()
        Me.SplitContainer_overAll_UD.SuspendLayout()
        Me.SplitContainer_Up.Panel1.SuspendLayout()
        Me.SplitContainer_Up.Panel2.SuspendLayout()
        Me.SplitContainer_Up.SuspendLayout()
        Me.SplitContainer_LR.Panel1.SuspendLayout()
        Me.SplitContainer_LR.Panel2.SuspendLayout()
        Me.SplitContainer_LR.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rtfFormula
        '
        Me.rtfFormula.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfFormula.Location = New System.Drawing.Point(0, 0)
        Me.rtfFormula.Name = "rtfFormula"
        Me.rtfFormula.Size = New System.Drawing.Size(454, 115)
        Me.rtfFormula.TabIndex = 2
        Me.rtfFormula.Text = ""
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(387, 6)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(56, 22)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnXY)
        Me.GroupBox4.Controls.Add(Me.btnX2)
        Me.GroupBox4.Controls.Add(Me.btn1X)
        Me.GroupBox4.Controls.Add(Me.btnExp)
        Me.GroupBox4.Controls.Add(Me.btnLog)
        Me.GroupBox4.Controls.Add(Me.btnLn)
        Me.GroupBox4.Controls.Add(Me.btnDiv)
        Me.GroupBox4.Controls.Add(Me.btnTimes)
        Me.GroupBox4.Controls.Add(Me.btnMinus)
        Me.GroupBox4.Controls.Add(Me.btnAdd)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(153, 100)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Operation Example"
        '
        'btnXY
        '
        Me.btnXY.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnXY.Location = New System.Drawing.Point(76, 68)
        Me.btnXY.Name = "btnXY"
        Me.btnXY.Size = New System.Drawing.Size(41, 22)
        Me.btnXY.TabIndex = 13
        Me.btnXY.Text = "X^Y"
        '
        'btnX2
        '
        Me.btnX2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnX2.Location = New System.Drawing.Point(44, 68)
        Me.btnX2.Name = "btnX2"
        Me.btnX2.Size = New System.Drawing.Size(32, 22)
        Me.btnX2.TabIndex = 11
        Me.btnX2.Text = "X^2"
        '
        'btn1X
        '
        Me.btn1X.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn1X.Location = New System.Drawing.Point(12, 68)
        Me.btn1X.Name = "btn1X"
        Me.btn1X.Size = New System.Drawing.Size(32, 22)
        Me.btn1X.TabIndex = 10
        Me.btn1X.Text = "1/X"
        '
        'btnExp
        '
        Me.btnExp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnExp.Location = New System.Drawing.Point(98, 46)
        Me.btnExp.Name = "btnExp"
        Me.btnExp.Size = New System.Drawing.Size(47, 22)
        Me.btnExp.TabIndex = 9
        Me.btnExp.Text = "Exp(X)"
        '
        'btnLog
        '
        Me.btnLog.Location = New System.Drawing.Point(51, 46)
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(47, 22)
        Me.btnLog.TabIndex = 8
        Me.btnLog.Text = "Log(X)"
        '
        'btnLn
        '
        Me.btnLn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLn.Location = New System.Drawing.Point(12, 46)
        Me.btnLn.Name = "btnLn"
        Me.btnLn.Size = New System.Drawing.Size(39, 22)
        Me.btnLn.TabIndex = 7
        Me.btnLn.Text = "Ln(X)"
        '
        'btnDiv
        '
        Me.btnDiv.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDiv.Location = New System.Drawing.Point(108, 24)
        Me.btnDiv.Name = "btnDiv"
        Me.btnDiv.Size = New System.Drawing.Size(37, 22)
        Me.btnDiv.TabIndex = 3
        Me.btnDiv.Text = "X/Y"
        '
        'btnTimes
        '
        Me.btnTimes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTimes.Location = New System.Drawing.Point(76, 24)
        Me.btnTimes.Name = "btnTimes"
        Me.btnTimes.Size = New System.Drawing.Size(32, 22)
        Me.btnTimes.TabIndex = 2
        Me.btnTimes.Text = "x"
        '
        'btnMinus
        '
        Me.btnMinus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMinus.Location = New System.Drawing.Point(44, 24)
        Me.btnMinus.Name = "btnMinus"
        Me.btnMinus.Size = New System.Drawing.Size(32, 22)
        Me.btnMinus.TabIndex = 1
        Me.btnMinus.Text = "-"
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(12, 24)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(32, 22)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "+"
        '
        'StatusBar1
        '
        Me.StatusBar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar1.Location = New System.Drawing.Point(0, 274)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(454, 20)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 10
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
        Me.stpMessage.Width = 406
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
        'SplitContainer_overAll_UD
        '
        Me.SplitContainer_overAll_UD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_overAll_UD.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer_overAll_UD.IsSplitterFixed = True
        Me.SplitContainer_overAll_UD.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_overAll_UD.Name = "SplitContainer_overAll_UD"
        Me.SplitContainer_overAll_UD.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_overAll_UD.Panel1
        '
        Me.SplitContainer_overAll_UD.Panel1.Controls.Add(Me.SplitContainer_Up)
        '
        'SplitContainer_overAll_UD.Panel2
        '
        Me.SplitContainer_overAll_UD.Panel2.Controls.Add(Me.btnSave)
        Me.SplitContainer_overAll_UD.Panel2.Controls.Add(Me.btnOpen)
        Me.SplitContainer_overAll_UD.Panel2.Controls.Add(Me.btnCancel)
        Me.SplitContainer_overAll_UD.Panel2.Controls.Add(Me.btnOK)
        Me.SplitContainer_overAll_UD.Size = New System.Drawing.Size(454, 274)
        Me.SplitContainer_overAll_UD.SplitterDistance = 234
        Me.SplitContainer_overAll_UD.TabIndex = 11
        '
        'SplitContainer_Up
        '
        Me.SplitContainer_Up.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_Up.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer_Up.IsSplitterFixed = True
        Me.SplitContainer_Up.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_Up.Name = "SplitContainer_Up"
        Me.SplitContainer_Up.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_Up.Panel1
        '
        Me.SplitContainer_Up.Panel1.Controls.Add(Me.SplitContainer_LR)
        '
        'SplitContainer_Up.Panel2
        '
        Me.SplitContainer_Up.Panel2.Controls.Add(Me.rtfFormula)
        Me.SplitContainer_Up.Size = New System.Drawing.Size(454, 234)
        Me.SplitContainer_Up.SplitterDistance = 115
        Me.SplitContainer_Up.TabIndex = 0
        '
        'SplitContainer_LR
        '
        Me.SplitContainer_LR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_LR.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer_LR.IsSplitterFixed = True
        Me.SplitContainer_LR.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_LR.Name = "SplitContainer_LR"
        '
        'SplitContainer_LR.Panel1
        '
        Me.SplitContainer_LR.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer_LR.Panel2
        '
        Me.SplitContainer_LR.Panel2.Controls.Add(Me.GroupBox4)
        Me.SplitContainer_LR.Size = New System.Drawing.Size(454, 115)
        Me.SplitContainer_LR.SplitterDistance = 265
        Me.SplitContainer_LR.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 66.66666!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.lnkOperation, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblQ2_Adv, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblQ1_Adv, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(265, 115)
        Me.TableLayoutPanel1.TabIndex = 14
        '
        'lblQ1_Adv
        '
        Me.lblQ1_Adv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQ1_Adv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblQ1_Adv, 2)
        Me.lblQ1_Adv.Location = New System.Drawing.Point(63, 33)
        Me.lblQ1_Adv.Name = "lblQ1_Adv"
        Me.lblQ1_Adv.Size = New System.Drawing.Size(199, 20)
        Me.lblQ1_Adv.TabIndex = 10
        '
        'lblQ2_Adv
        '
        Me.lblQ2_Adv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQ2_Adv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblQ2_Adv, 2)
        Me.lblQ2_Adv.Location = New System.Drawing.Point(63, 61)
        Me.lblQ2_Adv.Name = "lblQ2_Adv"
        Me.lblQ2_Adv.Size = New System.Drawing.Size(199, 20)
        Me.lblQ2_Adv.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Table Y"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(33, 7)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(24, 24)
        Me.btnSave.TabIndex = 20
        '
        'btnOpen
        '
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.Location = New System.Drawing.Point(9, 7)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(24, 24)
        Me.btnOpen.TabIndex = 19
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(331, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 22)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        '
        'lnkOperation
        '
        Me.lnkOperation.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkOperation.AutoSize = True
        Me.lnkOperation.Location = New System.Drawing.Point(3, 36)
        Me.lnkOperation.Name = "lnkOperation"
        Me.lnkOperation.Size = New System.Drawing.Size(54, 13)
        Me.lnkOperation.TabIndex = 31
        Me.lnkOperation.TabStop = True
        Me.lnkOperation.Text = "Table X"
        Me.lnkOperation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmQueryCalculation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(454, 294)
        Me.Controls.Add(Me.SplitContainer_overAll_UD)
        Me.Controls.Add(Me.StatusBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(460, 320)
        Me.Name = "frmQueryCalculation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parameter Calculator"
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer_overAll_UD.Panel1.ResumeLayout(False)
        Me.SplitContainer_overAll_UD.Panel2.ResumeLayout(False)
        Me.SplitContainer_overAll_UD.ResumeLayout(False)
        Me.SplitContainer_Up.Panel1.ResumeLayout(False)
        Me.SplitContainer_Up.Panel2.ResumeLayout(False)
        Me.SplitContainer_Up.ResumeLayout(False)
        Me.SplitContainer_LR.Panel1.ResumeLayout(False)
        Me.SplitContainer_LR.Panel2.ResumeLayout(False)
        Me.SplitContainer_LR.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents SplitContainer_overAll_UD As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer_LR As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer_Up As System.Windows.Forms.SplitContainer
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblQ1_Adv As System.Windows.Forms.Label
    Friend WithEvents lblQ2_Adv As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lnkOperation As System.Windows.Forms.LinkLabel
    Friend WithEvents rtfFormula As System.Windows.Forms.RichTextBox
End Class
End Namespace
