' Lets the user pick a sample location that has BP readings and enter a numeric factor. On load it
' queries the distinct locations in tData whose Parameter equals g_strFieldNameBP and fills
' cboLocation with them, closing itself at once if the query fails or finds none. OK stores the
' parsed factor and chosen location in the public properties and closes only when both steps
' succeed. Cancel closes with OpenSuccessfully False, so that flag tells whether the other two
' properties hold fresh input.
Option Compare Text

Public Class frmUserInputBP

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Declaration of global variables"
    ''' <summary>
    ''' Stays False unless OK passed validation; it is reset on load and on Cancel.
    ''' </summary>
    Private m_blnOpenSuccessfully As Boolean
    Private m_dblSelectedFactor As Double
    Private m_strSelectedLocationName As String
#End Region

#Region "Accessor Defined Here"
    Public Property OpenSuccessfully() As Boolean
        Get
            Return m_blnOpenSuccessfully
        End Get
        Set(ByVal Value As Boolean)
            m_blnOpenSuccessfully = Value
        End Set
    End Property

    Public Property SelectedFactor() As Double
        Get
            Return m_dblSelectedFactor
        End Get
        Set(ByVal Value As Double)
            m_dblSelectedFactor = Value
        End Set
    End Property

    Public Property SelectedLocationName() As String
        Get
            Return m_strSelectedLocationName
        End Get
        Set(ByVal Value As String)
            m_strSelectedLocationName = Value
        End Set
    End Property
#End Region

    Private Sub frmUserInputBP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OpenSuccessfully = False
        ' A False result means the combo has nothing usable, so the form closes during load and
        ' OpenSuccessfully stays False.
        If Not FindAllBPLocationNames() Then
            Me.Close()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        OpenSuccessfully = CheckAllInput()
        If OpenSuccessfully Then Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        OpenSuccessfully = False
        Me.Close()
    End Sub

    Private Function CheckAllInput() As Boolean
        Try
            ' CDbl parses with the current culture: "1.5" gives 1.5, while empty or non-numeric
            ' text such as "abc" throws. If nothing is selected, SelectedItem is Nothing and
            ' ToString throws; either failure lands in the Catch and keeps the form open.
            SelectedFactor = CDbl(txtFactorInput.Text)
            SelectedLocationName = cboLocation.SelectedItem.ToString
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

    Private Function FindAllBPLocationNames() As Boolean
        Try
            'We only want to get data from tData since we have already matched all data in tDataBP table up with those in tData

            Dim oleDBDataAdapter As New OleDb.OleDbDataAdapter
            Dim cmdBuilder As New OleDb.OleDbCommandBuilder
            Dim dtExact As New DataTable("tBpLocationFromTData")
            Dim intRecordIndex As Integer
            Dim strSQLStringCompo As String
            ' Distinct plus Order by gives each location once, in alphabetical order, so index 0
            ' below is the first name.
            strSQLStringCompo = "Select distinct [SampleLocation] FROM [tData] " & _
                           " WHERE [Parameter] = ? " & _
                           "Order by [SampleLocation]"

            'It should not be Target Access or Target GEMS, but Access DB (file DB)
            cmdBuilder = New OleDb.OleDbCommandBuilder(oleDBDataAdapter)
            oleDBDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSQLStringCompo, cnnTargetAccess)
            ' OleDb binds ? placeholders by position, not by name, so this single parameter fills
            ' the only ? in the query.
            oleDBDataAdapter.SelectCommand.Parameters.AddWithValue("@Parameter", g_strFieldNameBP)
            ' Fill would open and then close a closed connection itself; opening it here leaves
            ' the connection open after the query.
            If cnnTargetAccess.State <> ConnectionState.Open Then cnnTargetAccess.Open()

            dtExact.Clear()

            oleDBDataAdapter.Fill(dtExact)
            cboLocation.Items.Clear()
            If dtExact.Rows.Count = 0 Then
                MessageBox.Show("Your target GEMS database does not have any BP data.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                OpenSuccessfully = False
                Return False
            Else
                For intRecordIndex = 0 To dtExact.Rows.Count - 1
                    cboLocation.Items.Add(dtExact.Rows(intRecordIndex).Item(0).ToString)
                Next
            End If
            ' Rows are known to exist here, so index 0 is valid and OK starts with a location
            ' already chosen.
            cboLocation.SelectedIndex = 0
            Return True
        Catch ex As Exception
            ' Err is filled from the caught exception, so its number and description describe the
            ' same failure as ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class
