' Holds the shared state for a trends analysis and ranks its values. clsResultStatistics records
' counts, a date range, three field lists and a data-changed flag that fans out into per-window
' refresh flags. clsTrendsAnalysisSingleItem carries one value with its text, position, rank and
' group index. clsTrendsAnalysisItemGroup keeps copies of such items, sorts further copies by
' numeric value through the nested comparer, gives tied values an averaged rank and writes the
' ranks back. TrendsRankSum then totals those ranks for group index 1 and group index 2, so
' TrendsItemSort must run first for the sums to reflect the values.
Namespace EPIPHINY
''' <summary>
''' Summary of a query result plus change tracking; every instance starts from InitializeAll, so
''' lists are empty and all flags are False.
''' </summary>
Public Class clsResultStatistics
    Private m_intP As Integer
    Private m_intS As Integer
    Private m_intD As Integer
    Private m_intT As Integer
    Private m_datMinDate As Date
    Private m_datMaxDate As Date
    ''' <summary>
    ''' Each list is created once per instance. InitializeAll and the Reset methods clear it in
    ''' place, while the list setters replace the reference with the caller's own list.
    ''' </summary>
    Private m_aFieldsListAsVVL As New ArrayList
    Private m_aSortFieldsList As New ArrayList
    Private m_aFieldsListAsTfd As New ArrayList
    Private m_blnDatabaseChanged As Boolean
    Private m_blnQueryWindowShouldRefresh As Boolean
    Private m_blnGraphWindowShouldRefresh As Boolean
    Private m_blnModuleWindowShouldRefresh As Boolean
    Private m_blnProjectWindowShouldRefresh As Boolean

    Public Sub New()
        Call InitializeAll()
    End Sub
    Public Property ParameterNumbers() As Integer
        Get
            ParameterNumbers = m_intP
        End Get
        Set(ByVal Value As Integer)
            m_intP = Value
        End Set
    End Property

    Public Property SiteNumbers() As Integer
        Get
            SiteNumbers = m_intS
        End Get
        Set(ByVal Value As Integer)
            m_intS = Value
        End Set
    End Property
    Public Property DateNumbers() As Integer
        Get
            DateNumbers = m_intD
        End Get
        Set(ByVal Value As Integer)
            m_intD = Value
        End Set
    End Property
    Public Property TotalRecordsNumber() As Integer
        Get
            TotalRecordsNumber = m_intT
        End Get
        Set(ByVal Value As Integer)
            m_intT = Value
        End Set
    End Property
    Public Property StartDate() As Date
        Get
            StartDate = m_datMinDate
        End Get
        Set(ByVal Value As Date)
            m_datMinDate = Value
        End Set
    End Property
    Public Property EndData() As Date
        Get
            Enddata = m_datMaxDate
        End Get
        Set(ByVal Value As Date)
            m_datMaxDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting True raises all four window refresh flags. Setting False clears only the master flag
    ''' and leaves pending refresh flags as they were, so each window flag has to be cleared through
    ''' its own property.
    ''' </summary>
    Public Property DataSetIsChanged() As Boolean
        Get
            DataSetIsChanged = m_blnDatabaseChanged
        End Get

        Set(ByVal Value As Boolean)
            m_blnDatabaseChanged = Value
            If Value = True Then
                m_blnQueryWindowShouldRefresh = True
                m_blnGraphWindowShouldRefresh = True
                m_blnModuleWindowShouldRefresh = True
                m_blnProjectWindowShouldRefresh = True
            End If
        End Set
    End Property

    Public Property DataSetIsChangedAndQueryWindowShouldRefresh() As Boolean
        Get
            DataSetIsChangedAndQueryWindowShouldRefresh = m_blnQueryWindowShouldRefresh
        End Get

        Set(ByVal Value As Boolean)
            m_blnQueryWindowShouldRefresh = Value
        End Set
    End Property
    Public Property DataSetIsChangedAndGraphWindowShouldRefresh() As Boolean
        Get
            DataSetIsChangedAndGraphWindowShouldRefresh = m_blnGraphWindowShouldRefresh
        End Get

        Set(ByVal Value As Boolean)
            m_blnGraphWindowShouldRefresh = Value
        End Set
    End Property
    Public Property DataSetIsChangedAndProjectWindowShouldRefresh() As Boolean
        Get
            DataSetIsChangedAndProjectWindowShouldRefresh = m_blnProjectWindowShouldRefresh
        End Get

        Set(ByVal Value As Boolean)
            m_blnProjectWindowShouldRefresh = Value
        End Set
    End Property
    Public Property DataSetIsChangedAndModuleWindowShouldRefresh() As Boolean
        Get
            DataSetIsChangedAndModuleWindowShouldRefresh = m_blnModuleWindowShouldRefresh
        End Get

        Set(ByVal Value As Boolean)
            m_blnModuleWindowShouldRefresh = Value
        End Set
    End Property

    Public Property FieldsArrayListAsTfd() As ArrayList
        Get
            FieldsArrayListAsTfd = m_aFieldsListAsTfd
        End Get
        Set(ByVal Value As ArrayList)
            m_aFieldsListAsTfd = Value
        End Set
    End Property

    Public Property FieldsArrayList() As ArrayList
        Get
            FieldsArrayList = m_aFieldsListAsVVL
        End Get
        Set(ByVal Value As ArrayList)
            m_aFieldsListAsVVL = Value
        End Set
    End Property
    Public Property SortFieldsArrayList() As ArrayList
        Get
            SortFieldsArrayList = m_aSortFieldsList
        End Get
        Set(ByVal Value As ArrayList)
            m_aSortFieldsList = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the master change flag converted to text, True or False.
    ''' </summary>
    Overrides Function ToString() As String
        ToString = m_blnDatabaseChanged
    End Function

    ''' <summary>
    ''' Lists are cleared rather than replaced, so a list obtained earlier from a getter is emptied
    ''' as well.
    ''' </summary>
    Public Sub InitializeAll()
        m_intT = 0
        m_intP = 0
        m_intS = 0
        m_intD = 0
        m_datMinDate = New Date(1900, 1, 1)
        m_datMaxDate = Now
        m_aFieldsListAsVVL.Clear()
        m_aFieldsListAsTfd.Clear()
        m_aSortFieldsList.Clear()
        m_blnDatabaseChanged = False
        m_blnQueryWindowShouldRefresh = False
        m_blnGraphWindowShouldRefresh = False
        m_blnModuleWindowShouldRefresh = False
        m_blnProjectWindowShouldRefresh = False
    End Sub
    Public Sub ResetFieldList()
        m_aFieldsListAsVVL.Clear()
    End Sub
    Public Sub ResetFieldListAsTfd()
        m_aFieldsListAsTfd.Clear()
    End Sub
    Public Sub ResetSortFieldList()
        m_aSortFieldsList.Clear()
    End Sub

    ''' <summary>
    ''' Each list element is rebuilt as a fresh EltaTix object filled through its CopyFrom, so this
    ''' object's lists do not share element references with the other's. Any exception is caught and
    ''' ignored, leaving whatever was copied up to that point.
    ''' </summary>
    Public Sub CopyAllFrom(ByVal objOther As clsResultStatistics)
        Dim i As Integer
        Try

            Call InitializeAll()
            m_intT = objOther.TotalRecordsNumber
            m_intP = objOther.ParameterNumbers
            m_intS = objOther.SiteNumbers
            m_intD = objOther.DateNumbers
            m_datMinDate = objOther.StartDate
            m_datMaxDate = objOther.EndData

            ' FieldsArrayList and SortFieldsArrayList elements are copied as clsValidValueList,
            ' FieldsArrayListAsTfd elements as clsTableField.
            m_aFieldsListAsVVL.Clear()
            For i = 0 To objOther.FieldsArrayList.Count - 1
                Dim objdummyV As EltaTix.clsValidValueList = New EltaTix.clsValidValueList

                objdummyV.CopyFrom(objOther.FieldsArrayList(i))
                m_aFieldsListAsVVL.Add(objdummyV)

            Next
            m_aFieldsListAsTfd.Clear()
            For i = 0 To objOther.FieldsArrayListAsTfd.Count - 1
                Dim objdummy As EltaTix.clsTableField = New EltaTix.clsTableField

                objdummy.CopyFrom(objOther.FieldsArrayListAsTfd(i))
                m_aFieldsListAsTfd.Add(objdummy)

            Next

            m_aSortFieldsList.Clear()
            For i = 0 To objOther.SortFieldsArrayList.Count - 1
                Dim objdummySort As EltaTix.clsValidValueList = New EltaTix.clsValidValueList

                objdummySort.CopyFrom(objOther.SortFieldsArrayList(i))
                m_aSortFieldsList.Add(objdummySort)

            Next
            ' Flags are copied into the fields rather than through DataSetIsChanged, so the
            ' refresh flags keep the other object's exact values instead of all being forced True.
            m_blnDatabaseChanged = objOther.DataSetIsChanged

            m_blnQueryWindowShouldRefresh = objOther.DataSetIsChangedAndQueryWindowShouldRefresh
            m_blnGraphWindowShouldRefresh = objOther.DataSetIsChangedAndGraphWindowShouldRefresh
            m_blnModuleWindowShouldRefresh = objOther.DataSetIsChangedAndModuleWindowShouldRefresh
            m_blnProjectWindowShouldRefresh = objOther.DataSetIsChangedAndProjectWindowShouldRefresh

        Catch ex As Exception

        End Try
    End Sub
End Class


'**********************************************************************************************
Public Class clsTrendsAnalysisSingleItem
    ''' <summary>
    ''' Position is the 1-based slot in a group, and PositionOriginal is set only on the copies made
    ''' while sorting. Rank is a Double because tied values share an averaged rank.
    ''' </summary>
    Private m_intPosition As Integer
    Private m_dblRank As Double
    Private m_strTextValue As String
    Private m_dblNumericValue As Double
    Private m_intPositionOriginal As Integer
    Private m_intGroupIndex As Integer

    Public Sub New()
        Call InitializeAll()
    End Sub

    Public Property TrendsItemPosition() As Integer
        Get
            TrendsItemPosition = m_intPosition
        End Get
        Set(ByVal Value As Integer)
            m_intPosition = Value
        End Set
    End Property
    Public Property TrendsItemPositionOriginal() As Integer
        Get
            TrendsItemPositionOriginal = m_intPositionOriginal
        End Get
        Set(ByVal Value As Integer)
            m_intPositionOriginal = Value
        End Set
    End Property
    Public Property TrendsItemRank() As Double
        Get
            TrendsItemRank = m_dblRank
        End Get
        Set(ByVal Value As Double)
            m_dblRank = Value
        End Set
    End Property
    ''' <summary>
    ''' Read-only; it changes only through TrendsItemTextValue.
    ''' </summary>
    Public ReadOnly Property TrendsItemValue() As Double
        Get
            TrendsItemValue = m_dblNumericValue
        End Get
    End Property
    ''' <summary>
    ''' Text that fails IsNumeric leaves the numeric value unchanged. For example, setting "12.5"
    ''' and then "n/a" leaves TrendsItemValue at 12.5.
    ''' </summary>
    Public Property TrendsItemTextValue() As String
        Get
            TrendsItemTextValue = m_strTextValue
        End Get
        Set(ByVal Value As String)
            m_strTextValue = Value
            If IsNumeric(Value) Then
                m_dblNumericValue = CDbl(Value)

            End If
        End Set
    End Property

    Public Property TrendsItemGroupIndex() As Integer
        Get
            TrendsItemGroupIndex = m_intGroupIndex
        End Get
        Set(ByVal Value As Integer)
            m_intGroupIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the numeric value as text; clsTrendsItemComparer parses this string back when
    ''' sorting.
    ''' </summary>
    Overrides Function ToString() As String
        ToString = m_dblNumericValue.ToString
    End Function


    ''' <summary>
    ''' A value of -1 marks position, original position and group as unassigned.
    ''' </summary>
    Public Sub InitializeAll()
        m_intPosition = -1
        m_intPositionOriginal = -1
        m_dblRank = -1.0  'to avoid the situation the a rank 0 will come first
        m_dblNumericValue = 0.00001
        m_strTextValue = ""
        m_intGroupIndex = -1
    End Sub

    ''' <summary>
    ''' The text goes through the property, so the numeric value is derived again from that text
    ''' rather than copied.
    ''' </summary>
    Public Sub CopyAllFrom(ByVal objGivenItem As clsTrendsAnalysisSingleItem)
        m_intPosition = objGivenItem.TrendsItemPosition
        m_intPositionOriginal = objGivenItem.TrendsItemPositionOriginal
        m_dblRank = objGivenItem.TrendsItemRank
        m_intGroupIndex = objGivenItem.TrendsItemGroupIndex
        Me.TrendsItemTextValue = objGivenItem.TrendsItemTextValue
    End Sub


End Class
'********************************************************************************
Public Class clsTrendsAnalysisItemGroup
    ''' <summary>
    ''' Holds the group's own copies of the added items; TrendsGroup returns this same list.
    ''' </summary>
    Private m_aItemCollection As New ArrayList
    Private m_strTrendsGroupName As String

    Public Sub New()
        Call InitializeAll()
    End Sub
    Public ReadOnly Property TrendsGroup() As ArrayList
        Get
            TrendsGroup = m_aItemCollection
        End Get
    End Property

    Public Property TrendsGroupName() As String
        Get
            TrendsGroupName = m_strTrendsGroupName
        End Get
        Set(ByVal Value As String)
            m_strTrendsGroupName = Value
        End Set
    End Property
    Overrides Function ToString() As String
        ToString = m_strTrendsGroupName
    End Function
    Public Sub InitializeAll()
        m_strTrendsGroupName = ""
        m_aItemCollection.Clear()
    End Sub

    ''' <summary>
    ''' Stores a copy whose position and starting rank both equal its 1-based insertion order, so
    ''' the third item added gets 3 and 3. With blnGivenRequestResort True the whole group is
    ''' re-ranked at once; otherwise ranks stay in insertion order until TrendsItemSort runs.
    ''' </summary>
    Public Sub AddNewTrendsItem(ByVal objGivenItem As clsTrendsAnalysisSingleItem, Optional ByVal blnGivenRequestResort As Boolean = False)
        Try
            Dim objdummy As New clsTrendsAnalysisSingleItem
            objdummy.CopyAllFrom(objGivenItem)
            objdummy.TrendsItemPosition = m_aItemCollection.Count + 1
            objdummy.TrendsItemRank = m_aItemCollection.Count + 1
            m_aItemCollection.Add(objdummy)
            If blnGivenRequestResort Then TrendsItemSort()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Ranks items by ascending numeric value without reordering m_aItemCollection. It sorts
    ''' copies, ranks the copies, then writes only TrendsItemRank back to the originals. Any
    ''' exception, including one from the comparer, is caught and ignored.
    ''' </summary>
    Public Sub TrendsItemSort()
        Try
            Dim objdummySortedArray As New ArrayList
            For i As Integer = 0 To (m_aItemCollection.Count - 1)
                Dim objdummySort As New clsTrendsAnalysisSingleItem
                objdummySort.CopyAllFrom(m_aItemCollection(i))
                ' PositionOriginal is the 1-based index the copy came from. It matches the stored
                ' item's TrendsItemPosition when items were added through AddNewTrendsItem, and
                ' the write-back loop depends on that match.
                objdummySort.TrendsItemPositionOriginal = i + 1
                objdummySortedArray.Add(objdummySort)
            Next
            Dim objItemComparer As New clsTrendsItemComparer
            objdummySortedArray.Sort(objItemComparer)

            ' The provisional rank is the 1-based sorted position. These members are reached by
            ' late binding on ArrayList elements, which needs Option Strict Off.
            For i As Integer = 0 To (objdummySortedArray.Count - 1)
                objdummySortedArray(i).TrendsItemPosition = i + 1
                objdummySortedArray(i).TrendsItemRank = i + 1
            Next
            '*****************************************************************
            Dim tmppos As Integer = 0                 'same with the duplicate count
            Dim tmptotal As Double = 0
            Dim tmpvalue As Double = 0

            ' Equal values sit next to each other after sorting, so counting matches from i down
            ' to 0 gives the length of the tied run ending at i. Every member of that run gets the
            ' mean of its positions, rounded to 2 decimals. A longer run is recomputed at each
            ' step, and its last step sets the final ranks. Example: values 5, 5, 5, 8 at
            ' positions 1 to 4 give 1.5 to the first two at i = 1, then 2 to all three at i = 2,
            ' while 8 keeps rank 4.
            For i As Integer = 1 To (objdummySortedArray.Count - 1)
                If objdummySortedArray(i).TrendsItemValue = objdummySortedArray(i - 1).TrendsItemValue Then
                    tmpvalue = objdummySortedArray(i).TrendsItemValue
                    tmppos = 0
                    For j As Integer = i To 0 Step -1
                        If objdummySortedArray(j).TrendsItemValue = tmpvalue Then tmppos = tmppos + 1
                    Next
                    tmptotal = 0
                    For j As Integer = (i - tmppos + 1) To i
                        tmptotal = tmptotal + objdummySortedArray(j).TrendsItemPosition
                    Next
                    For j As Integer = (i - tmppos + 1) To i
                        objdummySortedArray(j).TrendsItemRank = Math.Round(CDbl(tmptotal / tmppos), 2)
                    Next
                End If
            Next
            '*************************************************************************

            For i As Integer = 0 To (m_aItemCollection.Count - 1)
                ' Each original is matched to the sorted copy stamped with its position. An
                ' original with no match keeps its previous rank.
                For j As Integer = 0 To (objdummySortedArray.Count - 1)
                    If m_aItemCollection(i).TrendsItemPosition = objdummySortedArray(j).TrendsItemPositionOriginal Then
                        m_aItemCollection(i).TrendsItemRank = objdummySortedArray(j).TrendsItemRank
                        Exit For
                    End If
                Next
            Next

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Resets all four outputs to 0, then sums the ranks and counts the items for group index 1 and
    ''' group index 2; other indexes are skipped. Returns False when either group is empty or an
    ''' exception occurs. Ranks are read as stored, so they reflect the last TrendsItemSort.
    ''' </summary>
    Public Function TrendsRankSum(ByRef dblReturnRankSumeofGroup1 As Double, ByRef dblReturnRankSumeofGroup2 As Double, ByRef intReturnGroup1Count As Integer, ByRef intReturnGroup2Count As Integer) As Boolean
        Try
            dblReturnRankSumeofGroup1 = 0
            dblReturnRankSumeofGroup2 = 0
            intReturnGroup1Count = 0
            intReturnGroup2Count = 0
            For i As Integer = 0 To (m_aItemCollection.Count - 1)
                If m_aItemCollection(i).TrendsItemGroupIndex = 1 Then
                    dblReturnRankSumeofGroup1 = dblReturnRankSumeofGroup1 + m_aItemCollection(i).TrendsItemRank
                    intReturnGroup1Count += 1
                ElseIf m_aItemCollection(i).TrendsItemGroupIndex = 2 Then
                    dblReturnRankSumeofGroup2 = dblReturnRankSumeofGroup2 + m_aItemCollection(i).TrendsItemRank
                    intReturnGroup2Count += 1
                End If
            Next
            If intReturnGroup1Count = 0 OrElse intReturnGroup2Count = 0 Then Return False
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Orders objects by the Double parsed from their ToString, which for
    ''' clsTrendsAnalysisSingleItem is the numeric value. CDbl throws on text that is not a number.
    ''' </summary>
    Public Class clsTrendsItemComparer
        Implements IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim objval1 As Double = CDbl(x.ToString)
            Dim objval2 As Double = CDbl(y.ToString)
            Return objval1.CompareTo(objval2)
        End Function
    End Class

End Class
'********************************************************************************

End Namespace
