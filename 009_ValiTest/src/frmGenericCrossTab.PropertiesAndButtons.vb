' Links the two split containers, holds the form's paths, sheet name, range strings and result
' flags, and decides what happens when the form closes. OK and Cancel both only set
' UserCancelAction and then close. FormClosing then either skips saving or asks the user whether
' to save. Saving runs FinalCheck and then SaveDataAsGenericDBTable, and ProcessedSuccessfully is
' set only if both succeed. Any failure keeps the form open.
Imports MathParser
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class frmGenericCrossTab
    Inherits System.Windows.Forms.Form

    Public WithEvents btnUndo As System.Windows.Forms.Button

    ''' <summary>
    ''' Each splitter handler copies the moved container's SplitterDistance to the other container
    ''' so both panes stay aligned. The empty Catch ignores a distance the other container rejects,
    ''' such as one outside its allowed panel sizes, and that container simply stays where it was.
    ''' </summary>
    Private Sub SplitContainer_Left_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer_Left.SplitterMoved
        Try
            Me.SplitContainer_Right.SplitterDistance = Me.SplitContainer_Left.SplitterDistance
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SplitContainer_Right_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer_Right.SplitterMoved
        Try
            Me.SplitContainer_Left.SplitterDistance = Me.SplitContainer_Right.SplitterDistance
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This flag is set to True only in FormClosing, after a save succeeds, so callers should read
    ''' it once the form has closed.
    ''' </summary>
    Public Property ProcessedSuccessfully() As Boolean
        Get
            Return m_blnInterpreterSuccessful
        End Get
        Set(ByVal Value As Boolean)
            m_blnInterpreterSuccessful = Value
        End Set
    End Property

    ''' <summary>
    ''' FormClosing reads this flag to decide whether to prompt. Closing the form by any other route
    ''' uses whatever value the flag already holds.
    ''' </summary>
    Public Property UserCancelAction() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserCancel = Value
        End Set
    End Property

    Public Property ExcelPath() As String
        Get
            Return m_strExcelPath
        End Get
        Set(ByVal Value As String)
            m_strExcelPath = Value
        End Set
    End Property
    Public Property ExcelWorkSheetName() As String
        Get
            Return m_strWorkSheetName
        End Get
        Set(ByVal Value As String)
            m_strWorkSheetName = Value
        End Set
    End Property
    ''' <summary>
    ''' The column, row and data ranges are stored exactly as given, with no parsing or checking
    ''' here.
    ''' </summary>
    Public Property SelectedRangeColumn() As String
        Get
            Return m_strSelectRangeC
        End Get
        Set(ByVal Value As String)
            m_strSelectRangeC = Value
        End Set
    End Property
    Public Property SelectedRangeRow() As String
        Get
            Return m_strSelectRangeR
        End Get
        Set(ByVal Value As String)
            m_strSelectRangeR = Value
        End Set
    End Property

    Public Property SelectedRangeData() As String
        Get
            Return m_strSelectRangeD
        End Get
        Set(ByVal Value As String)
            m_strSelectRangeD = Value
        End Set
    End Property

    Public Property AttributeTemplatePath() As String
        Get
            Return m_strAttributeTemplatePath
        End Get
        Set(ByVal Value As String)
            m_strAttributeTemplatePath = Value
        End Set
    End Property
    Public Property InternalDatabasePath() As String
        Get
            Return m_strInternalDBpath
        End Get
        Set(ByVal Value As String)
            m_strInternalDBpath = Value
        End Set
    End Property

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The flag must be set before Close, because Close raises FormClosing, which then exits
        ' without prompting or saving.
        UserCancelAction = True
        Me.Close()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Clearing the flag makes FormClosing ask the save question.
        UserCancelAction = False
        Me.Close()

    End Sub

    Private Sub frmGenericCrossTab_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If (UserCancelAction = True) Then Exit Sub
            Dim iResult As DialogResult = MessageBox.Show("Save the crosstab data?", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' Choosing Cancel sets e.Cancel, so the form stays open with its data intact.
            If iResult = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
            ' Choosing No lets the form close unsaved and leaves ProcessedSuccessfully unchanged.
            If iResult = DialogResult.No Then Exit Sub

            ' If FinalCheck or SaveDataAsGenericDBTable returns False, the close is cancelled so
            ' the user can correct the data. An exception skips to the empty Catch, and closing
            ' then proceeds unless e.Cancel was already set.
            If (FinalCheck()) Then
                If (SaveDataAsGenericDBTable()) Then
                    Me.ProcessedSuccessfully = True
                Else
                    e.Cancel = True
                End If
            Else
                e.Cancel = True
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
