''' <summary>
''' Fills a statistics form's choice lists from data that the caller hands in through the public
''' properties, so those properties must be set before the form loads. On Load it offers the result
''' fields, then copies each non-empty ArrayList into its combo box as strings and applies the
''' stored location and parameter indexes. The date list feeds both the start and the end combo
''' boxes. Changing the properties after Load does not update the combo boxes.
''' </summary>
Public Class frmStatistic

#Region "Custom this define property"
    ''' <summary>
    ''' Applied as the SelectedIndex of cboGraphLocationAll, so it must lie between 0 and the
    ''' location count minus 1 when that list has items, or the ComboBox throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private m_intLocation As Integer
    Private m_intParameter As Integer
    Private m_intValue As Integer

    ''' <summary>
    ''' Starts as an empty list so the Count checks in Load pass when the caller sets nothing;
    ''' setting a property to Nothing would make those checks throw instead.
    ''' </summary>
    Private m_aLocationListFromDB As New ArrayList
    Private m_aParameterListFromDB As New ArrayList
    Private m_aSampleDateListFromDB As New ArrayList


    Public Property SelctedLocationIndex() As Integer
        Get
            Return Me.m_intLocation
        End Get
        Set(ByVal value As Integer)
            Me.m_intLocation = value
        End Set
    End Property

    Public Property SelctedParameterIndex() As Integer
        Get
            Return Me.m_intParameter
        End Get
        Set(ByVal value As Integer)
            Me.m_intParameter = value
        End Set
    End Property

    Public Property SelctedNumericFieldIndex() As Integer
        Get
            Return Me.m_intValue
        End Get
        Set(ByVal value As Integer)
            Me.m_intValue = value
        End Set
    End Property

    Public Property SelctedLocationListFromDB() As ArrayList
        Get
            Return Me.m_aLocationListFromDB
        End Get
        Set(ByVal value As ArrayList)
            Me.m_aLocationListFromDB = value
        End Set
    End Property


    Public Property SelctedParameterListFromDB() As ArrayList
        Get
            Return Me.m_aParameterListFromDB
        End Get
        Set(ByVal value As ArrayList)
            Me.m_aParameterListFromDB = value
        End Set
    End Property


    Public Property SelctedSampleDateListFromDB() As ArrayList
        Get
            Return Me.m_aSampleDateListFromDB
        End Get
        Set(ByVal value As ArrayList)
            Me.m_aSampleDateListFromDB = value
        End Set
    End Property

#End Region


    Private Function CheckFieldEmpty(ByVal strGivenField As String) As Boolean
        Return False
    End Function

    Private Sub frmStatistic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bFlag As Boolean
        Dim i As Integer

        cboSelectField.Items.Clear()
        bFlag = CheckFieldEmpty("NumericResult")
        If bFlag = False Then
            Me.cboSelectField.Items.Add("NumericResult")
        End If

        bFlag = CheckFieldEmpty("GraphicResult")
        If bFlag = False Then
            Me.cboSelectField.Items.Add("GraphicResult")
        End If

        ' Selecting index 0 on an empty list would throw, so the first field is chosen only when
        ' at least one was added.
        If Me.cboSelectField.Items.Count > 0 Then
            Me.cboSelectField.SelectedIndex = 0
        End If

        ' An empty list leaves its combo box untouched, so any items it already had stay.
        If Me.SelctedParameterListFromDB.Count > 0 Then

            Me.cboGraphParameterAll.Items.Clear()
            ' Items are added in list order as ToString results, so a combo position matches the
            ' same ArrayList index, but the box holds strings rather than the original objects.
            For i = 0 To Me.SelctedParameterListFromDB.Count - 1
                cboGraphParameterAll.Items.Add(Me.SelctedParameterListFromDB.Item(i).ToString)
            Next

            ' The stored parameter index has the same range rule as the location index.
            Me.cboGraphParameterAll.SelectedIndex = Me.SelctedParameterIndex
        End If

        If Me.SelctedLocationListFromDB.Count > 0 Then
            Me.cboGraphLocationAll.Items.Clear()
            For i = 0 To Me.SelctedLocationListFromDB.Count - 1
                cboGraphLocationAll.Items.Add(Me.SelctedLocationListFromDB.Item(i).ToString)
            Next

            Me.cboGraphLocationAll.SelectedIndex = Me.SelctedLocationIndex
        End If

        If SelctedSampleDateListFromDB.Count > 0 Then
            Me.cboStart.Items.Clear()
            Me.cboEnd.Items.Clear()
            ' For three dates the start box selects index 0 and the end box index 2, so the
            ' default range spans every date.
            For i = 0 To Me.SelctedSampleDateListFromDB.Count - 1
                cboStart.Items.Add(Me.SelctedSampleDateListFromDB.Item(i).ToString)
                cboEnd.Items.Add(Me.SelctedSampleDateListFromDB.Item(i).ToString)
            Next
            Me.cboStart.SelectedIndex = 0
            Me.cboEnd.SelectedIndex = Me.cboEnd.Items.Count - 1
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnBasic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBasic.Click
        MsgBox("NOT ready yet")

    End Sub
End Class
