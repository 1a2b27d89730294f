Imports ADODB
Namespace EPIPHINY
Public Class frmQuickJoinOptions

#Region "Public Properites"

    Private m_blnUserCancel As Boolean = False
    Private m_intUserJoinTypeIndex As Integer = -1 'Quick join method
    Private m_strUserSelectedTableName As String = ""

    ''' <summary>
    ''' Get/Set Property  - Used to Indicate if User Canceled Dialog
    ''' </summary>
    ''' <value /><returns />
    ''' <remarks>   This field used only in cases where its possible to determine if
    ''' a failed dialog results from error or with Cancel Button</remarks>
    Public Property UserCancel() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCancel = value
        End Set
    End Property

    ''' <summary>
    ''' Get/Set Property  - User Selected Join Type
    ''' </summary>
    ''' <value /><returns />
    ''' <remarks></remarks>
    Public Property UserJoinTypeIndex() As Integer
        Get
            Return m_intUserJoinTypeIndex
        End Get
        Set(ByVal value As Integer)
            m_intUserJoinTypeIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Get/Set Property  - User Selected Table
    ''' </summary>
    ''' <value /><returns />
    ''' <remarks></remarks>
    Public ReadOnly Property UserSelectedTableName() As String
        Get
            Return m_strUserSelectedTableName
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Runs on every close, including the title-bar button. UserCancel stays False on that path, so
    ''' it is validated and reported the same as OK.
    ''' </summary>
    Private Sub frmQuickJoinOptions_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If (Me.UserCancel) Then
            Exit Sub 'If user canceled no data is required to be checked. 
        End If
        ' UserJoinTypeIndex is 0 for advanced, 1 for location and 2 for parameter. It stays at -1
        ' after a cancel.
        If (Me.optAdvancedJoin.Checked) Then
            Me.UserJoinTypeIndex = 0
        ElseIf (Me.optJoinLocation.Checked) Then
            ' Load preselects index 0, so this only trips when that selection is lost afterwards.
            If (cboLocationTable.SelectedIndex = -1) Then
                MessageBox.Show("Invalid selection: Empty location related table.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Cancelling the close keeps the dialog open until a table is chosen.
                e.Cancel = True
                Exit Sub
            End If
            Me.UserJoinTypeIndex = 1
            ' Only the location and parameter joins set the table name. The advanced join leaves
            ' it untouched.
            m_strUserSelectedTableName = cboLocationTable.SelectedItem.ToString
        ElseIf (Me.optJoinParameter.Checked) Then
            If (cboParameterTables.SelectedIndex = -1) Then
                MessageBox.Show("Invalid selection: Empty parameter related table. ", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
                Exit Sub
            End If
            Me.UserJoinTypeIndex = 2
            m_strUserSelectedTableName = cboParameterTables.SelectedItem.ToString
        End If
    End Sub 'frmQuickJoinOptions_FormClosing

    ''' <summary>
    ''' Purpose:    Fills the related table lists and resets the user selection
    ''' </summary>
    Private Sub frmQuickJoinOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Resets the result on each load, so a reused instance does not report an earlier
            ' choice.
            Me.UserCancel = False
            Me.UserJoinTypeIndex = -1
            m_strUserSelectedTableName = ""
            cboLocationTable.Items.Clear()
            cboLocationTable.Items.Add(gTLOCATION)
            cboLocationTable.Items.Add("tWell")
            cboLocationTable.Items.Add(gTLAYER)
            cboLocationTable.Items.Add("tBoringLog")
            cboLocationTable.SelectedIndex = 0
            cboParameterTables.Items.Clear()
            cboParameterTables.Items.Add(gTLIMITS)
            cboParameterTables.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub 'frmQuickJoinOptions_Load

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' This must be set before Close, because FormClosing reads it to decide whether to
        ' validate.
        Me.UserCancel = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' True makes FormClosing skip validation, so UserJoinTypeIndex stays at -1.
        Me.UserCancel = True
        Me.Close()
    End Sub

End Class
End Namespace
