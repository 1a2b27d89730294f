Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditGroupProperties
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditGroupProperties))
        Me.chkShared = New System.Windows.Forms.CheckBox
        Me.lblGroupPath = New System.Windows.Forms.Label
        Me.txtLastModifiedBy = New System.Windows.Forms.TextBox
        Me.txtLastModifiedOn = New System.Windows.Forms.TextBox
        Me.txtCreatedBy = New System.Windows.Forms.TextBox
        Me.txtCreatedOn = New System.Windows.Forms.TextBox
        Me.lblLastModifiedBy = New System.Windows.Forms.Label
        Me.lblLastModifiedOn = New System.Windows.Forms.Label
        Me.lblCreatedBy = New System.Windows.Forms.Label
        Me.lblCreatedOn = New System.Windows.Forms.Label
        Me.chkCalibrated = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboTargetGroup = New System.Windows.Forms.ComboBox
        Me.txtGroupName = New System.Windows.Forms.TextBox
        Me.chkAsLibrary = New System.Windows.Forms.CheckBox
        Me.chkAsDefault = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.lnkQuickAll = New System.Windows.Forms.LinkLabel
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtDataSet = New System.Windows.Forms.TextBox
        Me.txtGroupDescription = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkShared
        '
        Me.chkShared.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkShared.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkShared.Location = New System.Drawing.Point(273, 31)
        Me.chkShared.Name = "chkShared"
        Me.chkShared.Size = New System.Drawing.Size(14, 16)
        Me.chkShared.TabIndex = 48
        '
        'lblGroupPath
        '
        Me.lblGroupPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGroupPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGroupPath.Location = New System.Drawing.Point(12, 91)
        Me.lblGroupPath.Name = "lblGroupPath"
        Me.lblGroupPath.Size = New System.Drawing.Size(541, 21)
        Me.lblGroupPath.TabIndex = 47
        '
        'txtLastModifiedBy
        '
        Me.txtLastModifiedBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastModifiedBy.Location = New System.Drawing.Point(366, 29)
        Me.txtLastModifiedBy.Name = "txtLastModifiedBy"
        Me.txtLastModifiedBy.Size = New System.Drawing.Size(172, 20)
        Me.txtLastModifiedBy.TabIndex = 46
        '
        'txtLastModifiedOn
        '
        Me.txtLastModifiedOn.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastModifiedOn.Location = New System.Drawing.Point(96, 29)
        Me.txtLastModifiedOn.Name = "txtLastModifiedOn"
        Me.txtLastModifiedOn.Size = New System.Drawing.Size(172, 20)
        Me.txtLastModifiedOn.TabIndex = 45
        '
        'txtCreatedBy
        '
        Me.txtCreatedBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCreatedBy.Location = New System.Drawing.Point(366, 3)
        Me.txtCreatedBy.Name = "txtCreatedBy"
        Me.txtCreatedBy.Size = New System.Drawing.Size(172, 20)
        Me.txtCreatedBy.TabIndex = 44
        '
        'txtCreatedOn
        '
        Me.txtCreatedOn.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCreatedOn.Location = New System.Drawing.Point(96, 3)
        Me.txtCreatedOn.Name = "txtCreatedOn"
        Me.txtCreatedOn.Size = New System.Drawing.Size(172, 20)
        Me.txtCreatedOn.TabIndex = 43
        '
        'lblLastModifiedBy
        '
        Me.lblLastModifiedBy.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblLastModifiedBy.AutoSize = True
        Me.lblLastModifiedBy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLastModifiedBy.Location = New System.Drawing.Point(274, 33)
        Me.lblLastModifiedBy.Name = "lblLastModifiedBy"
        Me.lblLastModifiedBy.Size = New System.Drawing.Size(86, 13)
        Me.lblLastModifiedBy.TabIndex = 42
        Me.lblLastModifiedBy.Text = "Last modified by:"
        '
        'lblLastModifiedOn
        '
        Me.lblLastModifiedOn.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblLastModifiedOn.AutoSize = True
        Me.lblLastModifiedOn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLastModifiedOn.Location = New System.Drawing.Point(3, 33)
        Me.lblLastModifiedOn.Name = "lblLastModifiedOn"
        Me.lblLastModifiedOn.Size = New System.Drawing.Size(87, 13)
        Me.lblLastModifiedOn.TabIndex = 41
        Me.lblLastModifiedOn.Text = "Last modified on:"
        '
        'lblCreatedBy
        '
        Me.lblCreatedBy.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCreatedBy.AutoSize = True
        Me.lblCreatedBy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCreatedBy.Location = New System.Drawing.Point(299, 6)
        Me.lblCreatedBy.Name = "lblCreatedBy"
        Me.lblCreatedBy.Size = New System.Drawing.Size(61, 13)
        Me.lblCreatedBy.TabIndex = 40
        Me.lblCreatedBy.Text = "Created by:"
        '
        'lblCreatedOn
        '
        Me.lblCreatedOn.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCreatedOn.AutoSize = True
        Me.lblCreatedOn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCreatedOn.Location = New System.Drawing.Point(28, 6)
        Me.lblCreatedOn.Name = "lblCreatedOn"
        Me.lblCreatedOn.Size = New System.Drawing.Size(62, 13)
        Me.lblCreatedOn.TabIndex = 39
        Me.lblCreatedOn.Text = "Created on:"
        '
        'chkCalibrated
        '
        Me.chkCalibrated.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkCalibrated.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCalibrated.Location = New System.Drawing.Point(3, 29)
        Me.chkCalibrated.Name = "chkCalibrated"
        Me.chkCalibrated.Size = New System.Drawing.Size(132, 20)
        Me.chkCalibrated.TabIndex = 37
        Me.chkCalibrated.Text = "  As calibrated group"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(15, 165)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(176, 13)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Review and modify group properties"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(15, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(138, 13)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Rename the selected group"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(15, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 13)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Source file of the selected group"
        '
        'cboTargetGroup
        '
        Me.cboTargetGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTargetGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTargetGroup.Location = New System.Drawing.Point(160, 12)
        Me.cboTargetGroup.Name = "cboTargetGroup"
        Me.cboTargetGroup.Size = New System.Drawing.Size(331, 21)
        Me.cboTargetGroup.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.cboTargetGroup, "Double click here to unlock it")
        '
        'txtGroupName
        '
        Me.txtGroupName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGroupName.Location = New System.Drawing.Point(160, 41)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(331, 20)
        Me.txtGroupName.TabIndex = 28
        '
        'chkAsLibrary
        '
        Me.chkAsLibrary.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkAsLibrary.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAsLibrary.Location = New System.Drawing.Point(3, 3)
        Me.chkAsLibrary.Name = "chkAsLibrary"
        Me.chkAsLibrary.Size = New System.Drawing.Size(132, 20)
        Me.chkAsLibrary.TabIndex = 31
        Me.chkAsLibrary.Text = "  As the library"
        '
        'chkAsDefault
        '
        Me.chkAsDefault.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkAsDefault, 2)
        Me.chkAsDefault.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAsDefault.Location = New System.Drawing.Point(273, 5)
        Me.chkAsDefault.Name = "chkAsDefault"
        Me.chkAsDefault.Size = New System.Drawing.Size(124, 16)
        Me.chkAsDefault.TabIndex = 30
        Me.chkAsDefault.Text = "  As the default group"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(45, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 13)
        Me.Label3.TabIndex = 49
        Me.Label3.Text = "Select a group to edit"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 422)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(564, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 50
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
        Me.stpMessage.Width = 516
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
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblLastModifiedOn, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLastModifiedOn, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLastModifiedBy, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLastModifiedBy, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCreatedOn, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCreatedOn, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCreatedBy, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCreatedBy, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 251)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(541, 53)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 101.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.chkShared, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chkAsDefault, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkAsLibrary, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkCalibrated, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lnkQuickAll, 3, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 183)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(541, 53)
        Me.TableLayoutPanel2.TabIndex = 51
        '
        'lnkQuickAll
        '
        Me.lnkQuickAll.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkQuickAll.AutoSize = True
        Me.lnkQuickAll.Location = New System.Drawing.Point(293, 33)
        Me.lnkQuickAll.Name = "lnkQuickAll"
        Me.lnkQuickAll.Size = New System.Drawing.Size(41, 13)
        Me.lnkQuickAll.TabIndex = 61
        Me.lnkQuickAll.TabStop = True
        Me.lnkQuickAll.Text = "Shared"
        Me.ToolTip1.SetToolTip(Me.lnkQuickAll, "Click here to modify the ""Shared"" property of all groups.")
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.ForeColor = System.Drawing.Color.Black
        Me.btnSave.Location = New System.Drawing.Point(373, 393)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(56, 22)
        Me.btnSave.TabIndex = 52
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(435, 393)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 22)
        Me.btnCancel.TabIndex = 53
        Me.btnCancel.Text = "Cancel"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(497, 393)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 22)
        Me.btnClose.TabIndex = 54
        Me.btnClose.Text = "Close"
        '
        'txtDataSet
        '
        Me.txtDataSet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDataSet.Location = New System.Drawing.Point(12, 137)
        Me.txtDataSet.Name = "txtDataSet"
        Me.txtDataSet.Size = New System.Drawing.Size(541, 20)
        Me.txtDataSet.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.txtDataSet, "Double click to reset")
        '
        'txtGroupDescription
        '
        Me.txtGroupDescription.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGroupDescription.Location = New System.Drawing.Point(12, 333)
        Me.txtGroupDescription.Multiline = True
        Me.txtGroupDescription.Name = "txtGroupDescription"
        Me.txtGroupDescription.Size = New System.Drawing.Size(541, 52)
        Me.txtGroupDescription.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.txtGroupDescription, "Double click to reset")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(15, 118)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(183, 13)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = "Original dataset of the selected group"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(15, 314)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 59
        Me.Label5.Text = "Description"
        '
        'frmEditGroupProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 444)
        Me.Controls.Add(Me.txtGroupDescription)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtDataSet)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblGroupPath)
        Me.Controls.Add(Me.cboTargetGroup)
        Me.Controls.Add(Me.txtGroupName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label7)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(580, 480)
        Me.Name = "frmEditGroupProperties"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Group List Properties"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkShared As System.Windows.Forms.CheckBox
    Friend WithEvents lblGroupPath As System.Windows.Forms.Label
    Friend WithEvents txtLastModifiedBy As System.Windows.Forms.TextBox
    Friend WithEvents txtLastModifiedOn As System.Windows.Forms.TextBox
    Friend WithEvents txtCreatedBy As System.Windows.Forms.TextBox
    Friend WithEvents txtCreatedOn As System.Windows.Forms.TextBox
    Friend WithEvents lblLastModifiedBy As System.Windows.Forms.Label
    Friend WithEvents lblLastModifiedOn As System.Windows.Forms.Label
    Friend WithEvents lblCreatedBy As System.Windows.Forms.Label
    Friend WithEvents lblCreatedOn As System.Windows.Forms.Label
    Friend WithEvents chkCalibrated As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboTargetGroup As System.Windows.Forms.ComboBox
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents chkAsLibrary As System.Windows.Forms.CheckBox
    Friend WithEvents chkAsDefault As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents btnSave As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDataSet As System.Windows.Forms.TextBox
    Friend WithEvents txtGroupDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lnkQuickAll As System.Windows.Forms.LinkLabel
End Class
End Namespace
