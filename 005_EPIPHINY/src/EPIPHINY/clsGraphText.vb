' Holds the text settings for one graph: main title, subtitle, X and Y axis labels and legend
' label, each title or label paired with an integer option index, plus a legend position and a
' string used for null data. The constructor calls InitializeAll, and the values InitializeAll
' sets are exactly the state that IsItAllEmpty reports as empty. CopyFromOthers and AsSameAsOthers
' work field by field over the same eleven values. AsSameAsOthers matches text without regard to
' case, but matches the null data value exactly.
Imports System.Math

Namespace EPIPHINY
Public Class clsGraphText

#Region "Private data members"
    Private m_strMainTitle, m_strSubTitle As String
    Private m_strXLabel, m_strYLabel, m_strLegendLabel As String
    ''' <summary>
    ''' The option indexes and the legend position use -1 to mean "not chosen": InitializeAll sets
    ''' them to -1, and IsItAllEmpty counts any value above -1 as set.
    ''' </summary>
    Private m_intMainTitleOptionIndex, m_intSubTitleOptionIndex As Integer
    Private m_intXLabelOptionIndex, m_intYLabelOptionIndex As Integer
    Private m_intLegendPosition As Integer
    ''' <summary>
    ''' The null data value is kept as text and defaults to "0". IsItAllEmpty treats both "0" and a
    ''' zero-length value as blank.
    ''' </summary>
    Private m_strNullDataValue As String
#End Region

    ''' <summary>
    ''' Calling InitializeAll here means a new object starts in the state for which IsItAllEmpty
    ''' returns True.
    ''' </summary>
    Public Sub New()
        InitializeAll()
    End Sub

#Region "Public properties"
    Public Property MainTitle() As String
        Get
            Return m_strMainTitle
        End Get
        Set(ByVal Value As String)
            m_strMainTitle = Value
        End Set
    End Property

    Public Property MainTitleOptionIndex() As Integer
        Get
            Return m_intMainTitleOptionIndex
        End Get
        Set(ByVal Value As Integer)
            m_intMainTitleOptionIndex = Value
        End Set
    End Property

    Public Property SubTitle() As String
        Get
            Return m_strSubTitle
        End Get
        Set(ByVal Value As String)
            m_strSubTitle = Value
        End Set
    End Property

    Public Property SubTitleOptionIndex() As Integer
        Get
            Return m_intSubTitleOptionIndex
        End Get
        Set(ByVal Value As Integer)
            m_intSubTitleOptionIndex = Value
        End Set
    End Property

    Public Property XLabel() As String
        Get
            Return m_strXLabel
        End Get
        Set(ByVal Value As String)
            m_strXLabel = Value
        End Set
    End Property

    Public Property XLabelOptionIndex() As Integer
        Get
            Return m_intXLabelOptionIndex
        End Get
        Set(ByVal Value As Integer)
            m_intXLabelOptionIndex = Value
        End Set
    End Property

    Public Property YLabel() As String
        Get
            Return m_strYLabel
        End Get
        Set(ByVal Value As String)
            m_strYLabel = Value
        End Set
    End Property

    Public Property YLabelOptionIndex() As Integer
        Get
            Return m_intYLabelOptionIndex
        End Get
        Set(ByVal Value As Integer)
            m_intYLabelOptionIndex = Value
        End Set
    End Property


    Public Property LegendLabel() As String
        Get
            Return m_strLegendLabel
        End Get
        Set(ByVal Value As String)
            m_strLegendLabel = Value
        End Set
    End Property

    Public Property LegendPosition() As Integer
        Get
            Return m_intLegendPosition
        End Get
        Set(ByVal Value As Integer)
            m_intLegendPosition = Value
        End Set
    End Property

    Public Property NullDataValue() As String
        Get
            Return m_strNullDataValue
        End Get
        Set(ByVal Value As String)
            m_strNullDataValue = Value
        End Set
    End Property

#End Region

#Region "Public methods"
    ''' <summary>
    ''' Only the main title is returned, so two objects that differ only in labels or indexes give
    ''' the same text. A freshly initialized object gives "".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return m_strMainTitle
    End Function


    ''' <summary>
    ''' This can also be called on an object already in use, to clear every setting back to its
    ''' defaults.
    ''' </summary>
    Public Sub InitializeAll()

        m_strMainTitle = ""
        m_strSubTitle = ""
        m_strXLabel = ""
        m_strYLabel = ""
        m_strLegendLabel = ""

        m_intMainTitleOptionIndex = -1
        m_intSubTitleOptionIndex = -1
        m_intXLabelOptionIndex = -1
        m_intYLabelOptionIndex = -1
        m_intLegendPosition = -1

        m_strNullDataValue = "0"
    End Sub


    ''' <summary>
    ''' Little function performs a COPY for all entries
    ''' </summary>
    ''' <param name="objOtherTextSets"></param>
    Public Sub CopyFromOthers(ByVal objOtherTextSets As clsGraphText)
        ' Every one of the eleven values is assigned from the other object, so the order of these
        ' lines does not matter. Passing the object itself leaves it unchanged.
        m_strMainTitle = objOtherTextSets.MainTitle
        m_intMainTitleOptionIndex = objOtherTextSets.MainTitleOptionIndex
        m_strSubTitle = objOtherTextSets.SubTitle
        m_intSubTitleOptionIndex = objOtherTextSets.SubTitleOptionIndex
        m_strXLabel = objOtherTextSets.XLabel
        m_intXLabelOptionIndex = objOtherTextSets.XLabelOptionIndex
        m_strYLabel = objOtherTextSets.YLabel
        m_intYLabelOptionIndex = objOtherTextSets.YLabelOptionIndex
        m_strLegendLabel = objOtherTextSets.LegendLabel
        m_intLegendPosition = objOtherTextSets.LegendPosition
        m_strNullDataValue = objOtherTextSets.NullDataValue
    End Sub


    ''' <summary>
    ''' Little small function performs simple comparisons, returning immediate FALSE if any 1 failure
    ''' </summary>
    ''' <param name="objOtherTextSets"></param>
    Public Function AsSameAsOthers(ByVal objOtherTextSets As clsGraphText) As Boolean
        ' Text fields are compared after ToUpper, so "Sales" and "SALES" match. Indexes and the
        ' legend position must be exactly equal.
        If m_strMainTitle.ToUpper <> objOtherTextSets.MainTitle.ToUpper Then Return False
        If m_intMainTitleOptionIndex <> objOtherTextSets.MainTitleOptionIndex Then Return False
        If m_strSubTitle.ToUpper <> objOtherTextSets.SubTitle.ToUpper Then Return False
        If m_intSubTitleOptionIndex <> objOtherTextSets.SubTitleOptionIndex Then Return False
        If m_strXLabel.ToUpper <> objOtherTextSets.XLabel.ToUpper Then Return False
        If m_intXLabelOptionIndex <> objOtherTextSets.XLabelOptionIndex Then Return False
        If m_strYLabel.ToUpper <> objOtherTextSets.YLabel.ToUpper Then Return False
        If m_intYLabelOptionIndex <> objOtherTextSets.YLabelOptionIndex Then Return False
        If m_strLegendLabel.ToUpper <> objOtherTextSets.LegendLabel.ToUpper Then Return False
        If m_intLegendPosition <> objOtherTextSets.LegendPosition Then Return False
        ' Unlike the labels, the null data value is compared as is, so "n/a" and "N/A" differ. The
        ' other object's private field can be read here because the code is inside the same class.
        If m_strNullDataValue <> objOtherTextSets.m_strNullDataValue Then Return False
        Return True

    End Function


    ''' <summary>
    ''' Little small Function performs brief value checks on all items in this object.  
    ''' Stops at Any non-blank item, since in that case the object cannot be "Empty" 
    ''' Returns "False" at first non-blank item. Otherwise if it manages to 
    ''' walk through all items contained herein without finding any non-blanks, 
    ''' then And only then can it be considered completely "Empty."
    ''' </summary>
    ''' <returns>Boolean </returns>
    Public Function IsItAllEmpty() As Boolean
        ' Len returns 0 for Nothing as well as for "", so a string field that was set to Nothing
        ' still counts as blank.
        If Len(m_strMainTitle) > 0 Then Return False
        ' An index of 0 or above counts as a real choice. Only -1 or lower passes as blank.
        If m_intMainTitleOptionIndex > -1 Then Return False
        If Len(m_strSubTitle) > 0 Then Return False
        If m_intSubTitleOptionIndex > -1 Then Return False
        If Len(m_strXLabel) > 0 Then Return False
        If m_intXLabelOptionIndex > -1 Then Return False
        If Len(m_strYLabel) > 0 Then Return False
        If m_intYLabelOptionIndex > -1 Then Return False
        If Len(m_strLegendLabel) > 0 Then Return False
        If m_intLegendPosition > -1 Then Return False
        ' The default "0" is treated as blank so that an untouched object still reports empty. For
        ' example, "0" or "" lets the method return True, while "N/A" returns False.
        If Len(m_strNullDataValue) > 0 Then
            If m_strNullDataValue <> "0" Then Return False ' else it's "empty", contains only "0"
        End If
        Return True

    End Function

#End Region

End Class
End Namespace
