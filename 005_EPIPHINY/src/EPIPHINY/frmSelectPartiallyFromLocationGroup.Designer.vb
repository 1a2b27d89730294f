Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectPartiallyFromLocationGroup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents chklstLocation As System.Windows.Forms.CheckedListBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents grpSaveOptions As System.Windows.Forms.GroupBox
    Friend WithEvents optSaveAs As System.Windows.Forms.RadioButton
    Friend WithEvents optSave As System.Windows.Forms.RadioButton
    Friend WithEvents optSaveTemp As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnInverse As System.Windows.Forms.Button
    Friend WithEvents btnNone As System.Windows.Forms.Button
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectPartiallyFromLocationGroup))
        Me.chklstLocation = New System.Windows.Forms.CheckedListBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnOK = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.grpSaveOptions = New System.Windows.Forms.GroupBox
        Me.optSaveAs = New System.Windows.Forms.RadioButton
        Me.optSave = New System.Windows.Forms.RadioButton
        Me.optSaveTemp = New System.Windows.Forms.RadioButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnInverse = New System.Windows.Forms.Button
        Me.btnNone = New System.Windows.Forms.Button
        Me.btnAll = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.grpSaveOptions.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chklstLocation
        '
        Me.chklstLocation.CheckOnClick = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chklstLocation, 3)
        Me.chklstLocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklstLocation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chklstLocation.HorizontalExtent = 100
        Me.chklstLocation.HorizontalScrollbar = True
        Me.chklstLocation.Location = New System.Drawing.Point(3, 3)
        Me.chklstLocation.Name = "chklstLocation"
        Me.TableLayoutPanel1.SetRowSpan(Me.chklstLocation, 5)
        Me.chklstLocation.Size = New System.Drawing.Size(260, 364)
        Me.chklstLocation.TabIndex = 1
        Me.chklstLocation.ThreeDCheckBoxes = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel1.SetColumnSpan(Me.btnOK, 2)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(233, 475)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 22)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'grpSaveOptions
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.grpSaveOptions, 4)
        Me.grpSaveOptions.Controls.Add(Me.optSaveAs)
        Me.grpSaveOptions.Controls.Add(Me.optSave)
        Me.grpSaveOptions.Controls.Add(Me.optSaveTemp)
        Me.grpSaveOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSaveOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSaveOptions.Location = New System.Drawing.Point(3, 374)
        Me.grpSaveOptions.Name = "grpSaveOptions"
        Me.grpSaveOptions.Size = New System.Drawing.Size(290, 94)
        Me.grpSaveOptions.TabIndex = 9
        Me.grpSaveOptions.TabStop = False
        '
        'optSaveAs
        '
        Me.optSaveAs.Checked = True
        Me.optSaveAs.Location = New System.Drawing.Point(14, 67)
        Me.optSaveAs.Name = "optSaveAs"
        Me.optSaveAs.Size = New System.Drawing.Size(258, 20)
        Me.optSaveAs.TabIndex = 2
        Me.optSaveAs.TabStop = True
        Me.optSaveAs.Text = "Save the change as a new group"
        '
        'optSave
        '
        Me.optSave.Location = New System.Drawing.Point(14, 41)
        Me.optSave.Name = "optSave"
        Me.optSave.Size = New System.Drawing.Size(258, 20)
        Me.optSave.TabIndex = 1
        Me.optSave.Text = "Save the change permanently "
        '
        'optSaveTemp
        '
        Me.optSaveTemp.Location = New System.Drawing.Point(14, 13)
        Me.optSaveTemp.Name = "optSaveTemp"
        Me.optSaveTemp.Size = New System.Drawing.Size(258, 20)
        Me.optSaveTemp.TabIndex = 0
        Me.optSaveTemp.Text = "Use it temporarily before switch to other Group"
        Me.ToolTip1.SetToolTip(Me.optSaveTemp, "The selection made here will not be kept when you change the Location group.")
        '
        'btnInverse
        '
        Me.btnInverse.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnInverse.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnInverse.ImageIndex = 2
        Me.btnInverse.ImageList = Me.ImageList1
        Me.btnInverse.Location = New System.Drawing.Point(269, 148)
        Me.btnInverse.Name = "btnInverse"
        Me.btnInverse.Size = New System.Drawing.Size(22, 22)
        Me.btnInverse.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.btnInverse, "Reverse selection")
        '
        'btnNone
        '
        Me.btnNone.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnNone.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnNone.ImageIndex = 1
        Me.btnNone.ImageList = Me.ImageList1
        Me.btnNone.Location = New System.Drawing.Point(269, 118)
        Me.btnNone.Name = "btnNone"
        Me.btnNone.Size = New System.Drawing.Size(22, 22)
        Me.btnNone.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.btnNone, "Select none")
        '
        'btnAll
        '
        Me.btnAll.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnAll.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAll.ImageIndex = 0
        Me.btnAll.ImageList = Me.ImageList1
        Me.btnAll.Location = New System.Drawing.Point(269, 88)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Size = New System.Drawing.Size(22, 22)
        Me.btnAll.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.btnAll, "Select all")
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(163, 475)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 22)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnInverse, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAll, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnNone, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chklstLocation, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.grpSaveOptions, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 2, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(296, 502)
        Me.TableLayoutPanel1.TabIndex = 15
        '
        'frmSelectPartiallyFromLocationGroup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(296, 502)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(312, 540)
        Me.Name = "frmSelectPartiallyFromLocationGroup"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = " Group Item Selector"
        Me.grpSaveOptions.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
