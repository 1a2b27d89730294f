' Shows one BP reading's location, date-time and value as read-only labels and asks the user for a
' numeric correction factor. The location, date-time and value properties must be assigned before
' the form loads, because the Load handler copies them into the labels only once. OK parses the
' factor and closes only on success, leaving OpenSuccessfully True; Cancel closes with it False.
Option Compare Text

Public Class frmUserInputBPCorrection

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Declaration of global variables"
    Private m_blnOpenSuccessfully As Boolean
    Private m_dblSelectedFactor As Double
    Private m_strSelectedLocationName As String
    ''' <summary>
    ''' Displayed as a short date plus a short time, so seconds are not shown on the label.
    ''' </summary>
    Private m_datSelectedDateTime As DateTime
    Private m_strSelectedBpValue As String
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

    Public Property SelectedDateTime() As DateTime
        Get
            Return m_datSelectedDateTime
        End Get
        Set(ByVal Value As DateTime)
            m_datSelectedDateTime = Value
        End Set
    End Property

    Public Property SelectedBpValue() As String
        Get
            Return m_strSelectedBpValue
        End Get
        Set(ByVal Value As String)
            m_strSelectedBpValue = Value
        End Set
    End Property
#End Region

    Private Sub frmUserInputBP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reset here so that closing the window any way other than a successful OK leaves the flag
        ' False.
        OpenSuccessfully = False
        lblLocation.Text = SelectedLocationName
        lblStartbgDateTime.Text = SelectedDateTime.ToShortDateString & " " & SelectedDateTime.ToShortTimeString
        lblBpValue.Text = SelectedBpValue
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
            ' Only the factor is validated; the other properties keep whatever was assigned before
            ' loading. Text such as "0.8" becomes 0.8, while empty or non-numeric text throws,
            ' shows the message and keeps the form open.
            SelectedFactor = CDbl(txtFactorInput.Text)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function
End Class
