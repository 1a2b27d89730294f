Namespace EPIPHINY
''' <summary>
''' The small window that a double-click on the left end of the About window's status bar opens:
''' the product's name and version.
''' </summary>
Public Class GEMS_Reloaded
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblProduct As System.Windows.Forms.Label
    ''' <summary>
    ''' btnOK is both AcceptButton and CancelButton and returns DialogResult.OK, so Enter, Esc and a
    ''' click all close the window the same way.
    ''' </summary>
    Friend WithEvents btnOK As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblProduct.Location = New System.Drawing.Point(12, 12)
        Me.lblProduct.Size = New System.Drawing.Size(268, 60)
        Me.lblProduct.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProduct.Name = "lblProduct"
        Me.btnOK.Location = New System.Drawing.Point(108, 80)
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.Text = "OK"
        Me.btnOK.DialogResult = DialogResult.OK
        Me.btnOK.Name = "btnOK"
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(292, 113)
        Me.Controls.Add(Me.lblProduct)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GEMS_Reloaded"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "GEMS Reloaded"
        Me.ResumeLayout(False)
    End Sub

    Private Sub GEMS_Reloaded_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Filled on Load, after InitializeComponent in New has created lblProduct.
        lblProduct.Text = "GEMS Reloaded" & vbCrLf & g_objPublic.EPI_PRODUCTNAME & " " & Application.ProductVersion
    End Sub
End Class
End Namespace
