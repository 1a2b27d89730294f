Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGemsAddNewLocation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGemsAddNewLocation))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.cboSiteList = New System.Windows.Forms.ComboBox
        Me.lnkSampleLocationType = New System.Windows.Forms.LinkLabel
        Me.btnAdd = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lnkSampleLocationClass = New System.Windows.Forms.LinkLabel
        Me.txtSampleLocationName = New System.Windows.Forms.TextBox
        Me.cboSiteClass = New System.Windows.Forms.ComboBox
        Me.cboSiteType = New System.Windows.Forms.ComboBox
        Me.lblHelp = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 157.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cboSiteList, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkSampleLocationType, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAdd, 4, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkSampleLocationClass, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSampleLocationName, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cboSiteClass, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboSiteType, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblHelp, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 4, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(424, 272)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'cboSiteList
        '
        Me.cboSiteList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSiteList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSiteList.FormattingEnabled = True
        Me.cboSiteList.Location = New System.Drawing.Point(8, 247)
        Me.cboSiteList.Name = "cboSiteList"
        Me.cboSiteList.Size = New System.Drawing.Size(151, 21)
        Me.cboSiteList.TabIndex = 13
        Me.cboSiteList.Visible = False
        '
        'lnkSampleLocationType
        '
        Me.lnkSampleLocationType.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkSampleLocationType.AutoSize = True
        Me.lnkSampleLocationType.Location = New System.Drawing.Point(13, 68)
        Me.lnkSampleLocationType.Name = "lnkSampleLocationType"
        Me.lnkSampleLocationType.Size = New System.Drawing.Size(146, 13)
        Me.lnkSampleLocationType.TabIndex = 5
        Me.lnkSampleLocationType.TabStop = True
        Me.lnkSampleLocationType.Text = "Select Sample Location Type"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnAdd.Location = New System.Drawing.Point(356, 92)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(60, 22)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(145, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Enter Sample Location Name"
        '
        'lnkSampleLocationClass
        '
        Me.lnkSampleLocationClass.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkSampleLocationClass.AutoSize = True
        Me.lnkSampleLocationClass.Location = New System.Drawing.Point(12, 40)
        Me.lnkSampleLocationClass.Name = "lnkSampleLocationClass"
        Me.lnkSampleLocationClass.Size = New System.Drawing.Size(147, 13)
        Me.lnkSampleLocationClass.TabIndex = 4
        Me.lnkSampleLocationClass.TabStop = True
        Me.lnkSampleLocationClass.Text = "Select Sample Location Class"
        '
        'txtSampleLocationName
        '
        Me.txtSampleLocationName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSampleLocationName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtSampleLocationName, 3)
        Me.txtSampleLocationName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSampleLocationName.Location = New System.Drawing.Point(165, 8)
        Me.txtSampleLocationName.Name = "txtSampleLocationName"
        Me.txtSampleLocationName.Size = New System.Drawing.Size(251, 20)
        Me.txtSampleLocationName.TabIndex = 7
        '
        'cboSiteClass
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboSiteClass, 3)
        Me.cboSiteClass.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSiteClass.FormattingEnabled = True
        Me.cboSiteClass.Location = New System.Drawing.Point(165, 36)
        Me.cboSiteClass.Name = "cboSiteClass"
        Me.cboSiteClass.Size = New System.Drawing.Size(251, 21)
        Me.cboSiteClass.TabIndex = 8
        '
        'cboSiteType
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboSiteType, 3)
        Me.cboSiteType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSiteType.FormattingEnabled = True
        Me.cboSiteType.Location = New System.Drawing.Point(165, 64)
        Me.cboSiteType.Name = "cboSiteType"
        Me.cboSiteType.Size = New System.Drawing.Size(251, 21)
        Me.cboSiteType.TabIndex = 9
        '
        'lblHelp
        '
        Me.lblHelp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblHelp, 4)
        Me.lblHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHelp.Location = New System.Drawing.Point(5, 125)
        Me.lblHelp.Margin = New System.Windows.Forms.Padding(0, 8, 0, 8)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Padding = New System.Windows.Forms.Padding(5)
        Me.lblHelp.Size = New System.Drawing.Size(414, 111)
        Me.lblHelp.TabIndex = 11
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.Location = New System.Drawing.Point(276, 247)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 22)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.Location = New System.Drawing.Point(356, 247)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 22)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'frmGemsAddNewLocation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 272)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(440, 310)
        Me.Name = "frmGemsAddNewLocation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add a New Location"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lnkSampleLocationType As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lnkSampleLocationClass As System.Windows.Forms.LinkLabel
    Friend WithEvents txtSampleLocationName As System.Windows.Forms.TextBox
    Friend WithEvents cboSiteType As System.Windows.Forms.ComboBox
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cboSiteList As System.Windows.Forms.ComboBox
    Friend WithEvents cboSiteClass As System.Windows.Forms.ComboBox
End Class
End Namespace
