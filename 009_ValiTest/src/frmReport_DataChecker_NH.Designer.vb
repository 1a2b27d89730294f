<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReport_DataChecker_NH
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReport_DataChecker_NH))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboAllFields = New System.Windows.Forms.ComboBox()
        Me.rtxInfo = New System.Windows.Forms.RichTextBox()
        Me.lstValues = New System.Windows.Forms.ListBox()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.Location = New System.Drawing.Point(318, 277)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(63, 22)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "OK"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.89503!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 51.10497!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnClose, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cboAllFields, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.rtxInfo, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lstValues, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(384, 302)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'cboAllFields
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.cboAllFields, 2)
        Me.cboAllFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboAllFields.FormattingEnabled = True
        Me.cboAllFields.Location = New System.Drawing.Point(3, 3)
        Me.cboAllFields.Name = "cboAllFields"
        Me.cboAllFields.Size = New System.Drawing.Size(378, 21)
        Me.cboAllFields.TabIndex = 0
        '
        'rtxInfo
        '
        Me.rtxInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtxInfo.Location = New System.Drawing.Point(190, 31)
        Me.rtxInfo.Name = "rtxInfo"
        Me.rtxInfo.Size = New System.Drawing.Size(191, 240)
        Me.rtxInfo.TabIndex = 1
        Me.rtxInfo.Text = ""
        '
        'lstValues
        '
        Me.lstValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstValues.FormattingEnabled = True
        Me.lstValues.Location = New System.Drawing.Point(3, 31)
        Me.lstValues.Name = "lstValues"
        Me.lstValues.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstValues.Size = New System.Drawing.Size(181, 238)
        Me.lstValues.TabIndex = 2
        '
        'frmReport_DataChecker_NH
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 302)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 190)
        Me.Name = "frmReport_DataChecker_NH"
        Me.Text = "  Numeric Values"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboAllFields As System.Windows.Forms.ComboBox
    Friend WithEvents rtxInfo As System.Windows.Forms.RichTextBox
    Friend WithEvents lstValues As System.Windows.Forms.ListBox
End Class
