<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaveTemplate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSaveTemplate))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtGroupName = New System.Windows.Forms.TextBox
        Me.txtActionName = New System.Windows.Forms.TextBox
        Me.txtAppendTo = New System.Windows.Forms.TextBox
        Me.txtSaveAsPath = New System.Windows.Forms.TextBox
        Me.btnOpenAppendFile = New System.Windows.Forms.Button
        Me.brnSaveAsFile = New System.Windows.Forms.Button
        Me.optAppend = New System.Windows.Forms.RadioButton
        Me.optSaveAs = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtMetaFile = New System.Windows.Forms.TextBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 4, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtGroupName, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtActionName, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAppendTo, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSaveAsPath, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOpenAppendFile, 5, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.brnSaveAsFile, 5, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.optAppend, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.optSaveAs, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMetaFile, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(454, 172)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(357, 144)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(64, 22)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(277, 144)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 22)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Location = New System.Drawing.Point(25, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Group Name"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label2, 2)
        Me.Label2.Location = New System.Drawing.Point(8, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Operation Name"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(33, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Append to: "
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(40, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Save as: "
        '
        'txtGroupName
        '
        Me.txtGroupName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGroupName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtGroupName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtGroupName, 2)
        Me.txtGroupName.Location = New System.Drawing.Point(98, 32)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(243, 20)
        Me.txtGroupName.TabIndex = 8
        '
        'txtActionName
        '
        Me.txtActionName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtActionName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtActionName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtActionName, 2)
        Me.txtActionName.Location = New System.Drawing.Point(98, 60)
        Me.txtActionName.Name = "txtActionName"
        Me.txtActionName.Size = New System.Drawing.Size(243, 20)
        Me.txtActionName.TabIndex = 9
        '
        'txtAppendTo
        '
        Me.txtAppendTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtAppendTo, 3)
        Me.txtAppendTo.Location = New System.Drawing.Point(98, 88)
        Me.txtAppendTo.Name = "txtAppendTo"
        Me.txtAppendTo.Size = New System.Drawing.Size(323, 20)
        Me.txtAppendTo.TabIndex = 10
        '
        'txtSaveAsPath
        '
        Me.txtSaveAsPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtSaveAsPath, 3)
        Me.txtSaveAsPath.Location = New System.Drawing.Point(98, 116)
        Me.txtSaveAsPath.Name = "txtSaveAsPath"
        Me.txtSaveAsPath.Size = New System.Drawing.Size(323, 20)
        Me.txtSaveAsPath.TabIndex = 11
        '
        'btnOpenAppendFile
        '
        Me.btnOpenAppendFile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnOpenAppendFile.Image = CType(resources.GetObject("btnOpenAppendFile.Image"), System.Drawing.Image)
        Me.btnOpenAppendFile.Location = New System.Drawing.Point(425, 86)
        Me.btnOpenAppendFile.Margin = New System.Windows.Forms.Padding(1)
        Me.btnOpenAppendFile.Name = "btnOpenAppendFile"
        Me.btnOpenAppendFile.Size = New System.Drawing.Size(24, 24)
        Me.btnOpenAppendFile.TabIndex = 83
        '
        'brnSaveAsFile
        '
        Me.brnSaveAsFile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.brnSaveAsFile.Image = CType(resources.GetObject("brnSaveAsFile.Image"), System.Drawing.Image)
        Me.brnSaveAsFile.Location = New System.Drawing.Point(425, 115)
        Me.brnSaveAsFile.Margin = New System.Windows.Forms.Padding(1)
        Me.brnSaveAsFile.Name = "brnSaveAsFile"
        Me.brnSaveAsFile.Size = New System.Drawing.Size(24, 22)
        Me.brnSaveAsFile.TabIndex = 84
        '
        'optAppend
        '
        Me.optAppend.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.optAppend.AutoSize = True
        Me.optAppend.Location = New System.Drawing.Point(13, 91)
        Me.optAppend.Name = "optAppend"
        Me.optAppend.Size = New System.Drawing.Size(14, 13)
        Me.optAppend.TabIndex = 85
        Me.optAppend.UseVisualStyleBackColor = True
        '
        'optSaveAs
        '
        Me.optSaveAs.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.optSaveAs.AutoSize = True
        Me.optSaveAs.Checked = True
        Me.optSaveAs.Location = New System.Drawing.Point(13, 119)
        Me.optSaveAs.Name = "optSaveAs"
        Me.optSaveAs.Size = New System.Drawing.Size(14, 13)
        Me.optSaveAs.TabIndex = 86
        Me.optSaveAs.TabStop = True
        Me.optSaveAs.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label5, 2)
        Me.Label5.Location = New System.Drawing.Point(5, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 13)
        Me.Label5.TabIndex = 87
        Me.Label5.Text = "Default Meta File"
        '
        'txtMetaFile
        '
        Me.txtMetaFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtMetaFile, 4)
        Me.txtMetaFile.Location = New System.Drawing.Point(98, 4)
        Me.txtMetaFile.Name = "txtMetaFile"
        Me.txtMetaFile.ReadOnly = True
        Me.txtMetaFile.Size = New System.Drawing.Size(353, 20)
        Me.txtMetaFile.TabIndex = 88
        '
        'frmSaveTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(454, 172)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(470, 210)
        Me.Name = "frmSaveTemplate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Save Template"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents txtActionName As System.Windows.Forms.TextBox
    Friend WithEvents txtAppendTo As System.Windows.Forms.TextBox
    Friend WithEvents txtSaveAsPath As System.Windows.Forms.TextBox
    Friend WithEvents btnOpenAppendFile As System.Windows.Forms.Button
    Friend WithEvents brnSaveAsFile As System.Windows.Forms.Button
    Friend WithEvents optAppend As System.Windows.Forms.RadioButton
    Friend WithEvents optSaveAs As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMetaFile As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
