Namespace EPIPHINY
Partial Public Class frmProjectPeopleNameCard
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ctxPerson As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuChange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSearch As System.Windows.Forms.MenuItem
    Friend WithEvents ctxLogo As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabContact As System.Windows.Forms.TabPage
    Friend WithEvents tabAddress As System.Windows.Forms.TabPage
    Friend WithEvents tabCompany As System.Windows.Forms.TabPage
    Friend WithEvents lblEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents lblTelephone2 As System.Windows.Forms.Label
    Friend WithEvents lblTelephone1 As System.Windows.Forms.Label
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents btnDirection As System.Windows.Forms.Button
    Friend WithEvents lblAddress2 As System.Windows.Forms.Label
    Friend WithEvents lblZIP As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents cboCompanyType As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblWebSite As System.Windows.Forms.LinkLabel

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProjectPeopleNameCard))
        Me.ctxLogo = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ctxPerson = New System.Windows.Forms.ContextMenu
        Me.mnuChange = New System.Windows.Forms.MenuItem
        Me.mnuSearch = New System.Windows.Forms.MenuItem
        Me.txtInput = New System.Windows.Forms.TextBox
        Me.btnSet = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblName = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblCompany = New System.Windows.Forms.Label
        Me.lblEmail = New System.Windows.Forms.LinkLabel
        Me.lblTelephone2 = New System.Windows.Forms.Label
        Me.lblTelephone1 = New System.Windows.Forms.Label
        Me.lblFax = New System.Windows.Forms.Label
        Me.btnDirection = New System.Windows.Forms.Button
        Me.lblAddress2 = New System.Windows.Forms.Label
        Me.lblZIP = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.lblCity = New System.Windows.Forms.Label
        Me.lblAddress = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabGeneral = New System.Windows.Forms.TabPage
        Me.tabAddress = New System.Windows.Forms.TabPage
        Me.tabContact = New System.Windows.Forms.TabPage
        Me.tabCompany = New System.Windows.Forms.TabPage
        Me.cboCompanyType = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblWebSite = New System.Windows.Forms.LinkLabel
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabAddress.SuspendLayout()
        Me.tabContact.SuspendLayout()
        Me.tabCompany.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctxLogo
        '
        Me.ctxLogo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Change"
        '
        'ctxPerson
        '
        Me.ctxPerson.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuChange, Me.mnuSearch})
        '
        'mnuChange
        '
        Me.mnuChange.Index = 0
        Me.mnuChange.Text = "Change"
        '
        'mnuSearch
        '
        Me.mnuSearch.Index = 1
        Me.mnuSearch.Text = "Search Knowledge base"
        '
        'txtInput
        '
        Me.txtInput.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInput.Location = New System.Drawing.Point(5, 181)
        Me.txtInput.Name = "txtInput"
        Me.txtInput.Size = New System.Drawing.Size(300, 21)
        Me.txtInput.TabIndex = 9
        '
        'btnSet
        '
        Me.btnSet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSet.Location = New System.Drawing.Point(168, 208)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.Size = New System.Drawing.Size(60, 22)
        Me.btnSet.TabIndex = 10
        Me.btnSet.Text = "Apply"
        Me.ToolTip1.SetToolTip(Me.btnSet, "Will change the record when you click it. ")
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(244, 208)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 22)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "Will change the record when you click it. ")
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.ContextMenu = Me.ctxLogo
        Me.PictureBox1.Location = New System.Drawing.Point(11, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(88, 88)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Double click to change it.")
        '
        'lblName
        '
        Me.lblName.ContextMenu = Me.ctxPerson
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(110, 16)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(172, 24)
        Me.lblName.TabIndex = 3
        Me.lblName.Text = "NAME"
        Me.ToolTip1.SetToolTip(Me.lblName, "Double click to edit it.")
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(110, 47)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(172, 45)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "Title"
        Me.ToolTip1.SetToolTip(Me.lblTitle, "Double click to change it.")
        '
        'lblCompany
        '
        Me.lblCompany.ContextMenu = Me.ctxPerson
        Me.lblCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCompany.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompany.Location = New System.Drawing.Point(110, 98)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(172, 36)
        Me.lblCompany.TabIndex = 6
        Me.lblCompany.Text = "Company"
        Me.ToolTip1.SetToolTip(Me.lblCompany, "Double click to change it.")
        '
        'lblEmail
        '
        Me.lblEmail.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmail.Location = New System.Drawing.Point(15, 100)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(262, 22)
        Me.lblEmail.TabIndex = 12
        Me.lblEmail.TabStop = True
        Me.lblEmail.Text = "Email"
        Me.ToolTip1.SetToolTip(Me.lblEmail, "Click the link to send an email.")
        '
        'lblTelephone2
        '
        Me.lblTelephone2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTelephone2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTelephone2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTelephone2.Location = New System.Drawing.Point(167, 20)
        Me.lblTelephone2.Name = "lblTelephone2"
        Me.lblTelephone2.Size = New System.Drawing.Size(112, 22)
        Me.lblTelephone2.TabIndex = 11
        Me.lblTelephone2.Text = "Telephone"
        Me.ToolTip1.SetToolTip(Me.lblTelephone2, "Double click to change it.")
        '
        'lblTelephone1
        '
        Me.lblTelephone1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTelephone1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTelephone1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTelephone1.Location = New System.Drawing.Point(15, 20)
        Me.lblTelephone1.Name = "lblTelephone1"
        Me.lblTelephone1.Size = New System.Drawing.Size(112, 22)
        Me.lblTelephone1.TabIndex = 9
        Me.lblTelephone1.Text = "Telephone"
        Me.ToolTip1.SetToolTip(Me.lblTelephone1, "Double click to change it.")
        '
        'lblFax
        '
        Me.lblFax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFax.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFax.Location = New System.Drawing.Point(15, 60)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(112, 22)
        Me.lblFax.TabIndex = 10
        Me.lblFax.Text = "Fax"
        Me.ToolTip1.SetToolTip(Me.lblFax, "Double click to change it.")
        '
        'btnDirection
        '
        Me.btnDirection.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDirection.Location = New System.Drawing.Point(159, 108)
        Me.btnDirection.Name = "btnDirection"
        Me.btnDirection.Size = New System.Drawing.Size(124, 22)
        Me.btnDirection.TabIndex = 17
        Me.btnDirection.Text = "Direction"
        Me.ToolTip1.SetToolTip(Me.btnDirection, "Will change the record when you click it. ")
        '
        'lblAddress2
        '
        Me.lblAddress2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAddress2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAddress2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress2.Location = New System.Drawing.Point(11, 44)
        Me.lblAddress2.Name = "lblAddress2"
        Me.lblAddress2.Size = New System.Drawing.Size(272, 22)
        Me.lblAddress2.TabIndex = 16
        Me.lblAddress2.Text = "Address line2"
        Me.ToolTip1.SetToolTip(Me.lblAddress2, "Double click to change it.")
        '
        'lblZIP
        '
        Me.lblZIP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZIP.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblZIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZIP.Location = New System.Drawing.Point(11, 108)
        Me.lblZIP.Name = "lblZIP"
        Me.lblZIP.Size = New System.Drawing.Size(124, 22)
        Me.lblZIP.TabIndex = 15
        Me.lblZIP.Text = "ZIP"
        Me.ToolTip1.SetToolTip(Me.lblZIP, "Double click to change it.")
        '
        'lblState
        '
        Me.lblState.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.Location = New System.Drawing.Point(159, 76)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(124, 22)
        Me.lblState.TabIndex = 14
        Me.lblState.Text = "State"
        Me.ToolTip1.SetToolTip(Me.lblState, "Double click to change it.")
        '
        'lblCity
        '
        Me.lblCity.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.Location = New System.Drawing.Point(11, 76)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(124, 22)
        Me.lblCity.TabIndex = 13
        Me.lblCity.Text = "City"
        Me.ToolTip1.SetToolTip(Me.lblCity, "Double click to change it.")
        '
        'lblAddress
        '
        Me.lblAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAddress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.Location = New System.Drawing.Point(11, 12)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(272, 22)
        Me.lblAddress.TabIndex = 12
        Me.lblAddress.Text = "Address line1"
        Me.ToolTip1.SetToolTip(Me.lblAddress, "Double click to change it.")
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabGeneral)
        Me.TabControl1.Controls.Add(Me.tabAddress)
        Me.TabControl1.Controls.Add(Me.tabContact)
        Me.TabControl1.Controls.Add(Me.tabCompany)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.ItemSize = New System.Drawing.Size(42, 16)
        Me.TabControl1.Location = New System.Drawing.Point(3, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(304, 168)
        Me.TabControl1.TabIndex = 3
        '
        'tabGeneral
        '
        Me.tabGeneral.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabGeneral.Controls.Add(Me.PictureBox1)
        Me.tabGeneral.Controls.Add(Me.lblName)
        Me.tabGeneral.Controls.Add(Me.lblTitle)
        Me.tabGeneral.Controls.Add(Me.lblCompany)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 20)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Size = New System.Drawing.Size(296, 144)
        Me.tabGeneral.TabIndex = 4
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'tabAddress
        '
        Me.tabAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabAddress.Controls.Add(Me.btnDirection)
        Me.tabAddress.Controls.Add(Me.lblAddress2)
        Me.tabAddress.Controls.Add(Me.lblZIP)
        Me.tabAddress.Controls.Add(Me.lblState)
        Me.tabAddress.Controls.Add(Me.lblCity)
        Me.tabAddress.Controls.Add(Me.lblAddress)
        Me.tabAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabAddress.Location = New System.Drawing.Point(4, 20)
        Me.tabAddress.Name = "tabAddress"
        Me.tabAddress.Size = New System.Drawing.Size(296, 144)
        Me.tabAddress.TabIndex = 0
        Me.tabAddress.Text = "Address"
        Me.tabAddress.UseVisualStyleBackColor = True
        '
        'tabContact
        '
        Me.tabContact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabContact.Controls.Add(Me.lblEmail)
        Me.tabContact.Controls.Add(Me.lblTelephone2)
        Me.tabContact.Controls.Add(Me.lblTelephone1)
        Me.tabContact.Controls.Add(Me.lblFax)
        Me.tabContact.Location = New System.Drawing.Point(4, 20)
        Me.tabContact.Name = "tabContact"
        Me.tabContact.Size = New System.Drawing.Size(296, 144)
        Me.tabContact.TabIndex = 1
        Me.tabContact.Text = "Contact"
        Me.tabContact.UseVisualStyleBackColor = True
        '
        'tabCompany
        '
        Me.tabCompany.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabCompany.Controls.Add(Me.cboCompanyType)
        Me.tabCompany.Controls.Add(Me.Label6)
        Me.tabCompany.Controls.Add(Me.lblWebSite)
        Me.tabCompany.Location = New System.Drawing.Point(4, 20)
        Me.tabCompany.Name = "tabCompany"
        Me.tabCompany.Size = New System.Drawing.Size(296, 144)
        Me.tabCompany.TabIndex = 3
        Me.tabCompany.Text = "Company"
        Me.tabCompany.UseVisualStyleBackColor = True
        '
        'cboCompanyType
        '
        Me.cboCompanyType.Items.AddRange(New Object() {"Client", "Consulting", "Drilling", "Laboratory", "Manufacturing", "Regulatory", "Subcontractors", "Vendor", "Other"})
        Me.cboCompanyType.Location = New System.Drawing.Point(120, 61)
        Me.cboCompanyType.Name = "cboCompanyType"
        Me.cboCompanyType.Size = New System.Drawing.Size(163, 21)
        Me.cboCompanyType.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(12, 61)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 22)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Company Type"
        '
        'lblWebSite
        '
        Me.lblWebSite.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWebSite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWebSite.Location = New System.Drawing.Point(12, 23)
        Me.lblWebSite.Name = "lblWebSite"
        Me.lblWebSite.Size = New System.Drawing.Size(271, 22)
        Me.lblWebSite.TabIndex = 12
        Me.lblWebSite.TabStop = True
        Me.lblWebSite.Text = "Web site: "
        '
        'frmProjectPeopleNameCard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(310, 234)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSet)
        Me.Controls.Add(Me.txtInput)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(316, 266)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(316, 200)
        Me.Name = "frmProjectPeopleNameCard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Name Card"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabAddress.ResumeLayout(False)
        Me.tabContact.ResumeLayout(False)
        Me.tabCompany.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
End Namespace
