' Holds one plotted series and the objects around it. clsGraphSubset keeps the X/Y arrays, labels,
' style strings and cached statistics for one series. clsStdDev computes the mean, the population
' standard deviation and the Y range. clsGraphSubChart groups subsets into an ArrayList for one
' subchart, and clsGraphSubChartLine describes a reference line and its text. Data goes in through
' SubSetX/SubSetY, and CheckDataXY then sets the populated flag. The statistics getters depend on
' that flag, so CheckDataXY must run (through DataHasBeenPopulated or SubsetDataDimension) before
' statistics are read, or they stay zero. Plot method names map to two separate integer code
' tables.
Option Strict On
Option Explicit On

Imports System
Imports System.Math
Imports System.Drawing
Imports System.Collections
Imports Microsoft.VisualBasic
Imports gigasoft.ProEssentials
Imports gigasoft.ProEssentials.Enums

Namespace EPIPHINY
Public Class clsGraphSubset

#Region "Data Members"
    ''' <summary>
    ''' InitializeAll sets this and the four subchart integers below to -1, so -1 means not assigned
    ''' yet; EpiSetUpAsSameAs compares the three subchart fields but neither position.
    ''' </summary>
    Private m_intAbsoulatePosition As Integer

    Private m_intRelativePosition As Integer
    Private m_intSubChartIndex As Integer
    Private m_intSubChartAxisLeft As Integer
    Private m_intSubChartAxisLevelIndex As Integer

    ''' <summary>
    ''' All labels start empty. The constructors build m_SubsetLabel by joining the parameter and
    ''' location names with " | ", and the with-unit and legend labels are derived from that label.
    ''' </summary>
    Private m_strParameterName As String
    Private m_strMediumName As String
    Private m_strUnitName As String
    Private m_strLocationName As String
    Private m_SubsetLabel As String
    Private m_SubsetLabelWithUnit As String
    Private m_strLegendDisplayLabel As String

    ''' <summary>
    ''' StyleAsSameAsOthers compares these style strings case-insensitively; the plot method string
    ''' maps to an index only when it matches one of the eight names in cMethodIndex.
    ''' </summary>
    Private m_strSubsetColors As String
    Private m_SubsetLineTypes As String
    Private m_SubsetPointTypes As String
    Private m_SubsetPlotMethod As String

    ''' <summary>
    ''' The arrays are held by reference, so a setter or copy method shares the caller's array
    ''' instead of duplicating it. StatMinX and StatMaxX read the first and last X element, which
    ''' are the range ends only when X is ascending.
    ''' </summary>
    Private m_adblX() As Double
    Private m_adblY() As Double

    ''' <summary>
    ''' CheckDataXY sets this to -1 when either array is Nothing, to 0 when either is empty, and
    ''' otherwise to the X length; the Y length is not compared.
    ''' </summary>
    Private m_intDimension As Integer
    Private m_blnDataHasBeenPopulated As Boolean

    ''' <summary>
    ''' The cached statistics below are valid only while this flag is True; ResetPrecision clears it
    ''' to force a recompute.
    ''' </summary>
    Private m_blnStatCalculated As Boolean
    Private m_dblMeanX As Double
    Private m_dblMeanY As Double
    Private m_dblStdDivX As Double
    Private m_dblStdDivY As Double
    Private m_dblMaxY As Double
    Private m_dblMinY As Double

    ''' <summary>
    ''' Sets the number of decimal places used by Math.Round on the cached statistics; InitializeAll
    ''' sets it to 2.
    ''' </summary>
    Private m_intPrecision As Integer

#End Region


#Region "Constructer, Destructer"
    Sub New()
        Call InitializeAll()
    End Sub
    ''' <summary>
    ''' The label puts the parameter first, e.g. "pH", "Well1" gives "pH | Well1".
    ''' </summary>
    Sub New(ByVal strGivenPname As String, ByVal strGivenLname As String)
        Call InitializeAll()
        m_strParameterName = strGivenPname
        m_strLocationName = strGivenLname
        m_SubsetLabel = strGivenPname & " | " & strGivenLname
    End Sub

    Sub New(ByVal intGivenPos As Integer, ByVal intGivenInsidePos As Integer, ByVal intGivenNum As Integer, ByVal strGivenPname As String, ByVal strGivenLname As String)
        Call InitializeAll()
        m_intAbsoulatePosition = intGivenPos
        m_intRelativePosition = intGivenInsidePos
        m_intSubChartIndex = intGivenNum
        m_strParameterName = strGivenPname
        m_strLocationName = strGivenLname
        m_SubsetLabel = strGivenPname & " | " & strGivenLname
    End Sub

    ''' <summary>
    ''' The flag picks the label order: True gives "pH | Well1" and False gives "Well1 | pH", the
    ''' same orders ResetDisplayName and SwitchDisplayName produce.
    ''' </summary>
    Sub New(ByVal intGivenPos As Integer, ByVal intGivenInsidePos As Integer, ByVal intGivenNum As Integer, ByVal strGivenPname As String, ByVal strGivenLname As String, ByVal blbGivenSortByParameter As Boolean)
        Call InitializeAll()
        m_intAbsoulatePosition = intGivenPos
        m_intRelativePosition = intGivenInsidePos
        m_intSubChartIndex = intGivenNum
        m_strParameterName = strGivenPname
        m_strLocationName = strGivenLname
        If blbGivenSortByParameter = True Then
            m_SubsetLabel = strGivenPname & " | " & strGivenLname
        Else
            m_SubsetLabel = strGivenLname & " | " & strGivenPname
        End If

    End Sub
#End Region

#Region "Access of Private Variables"
    Public Property AbsoulatePosition() As Integer
        Get
            Return m_intAbsoulatePosition
        End Get
        Set(ByVal Value As Integer)
            m_intAbsoulatePosition = Value
        End Set
    End Property

    Public Property RelativePosition() As Integer
        Get
            Return m_intRelativePosition
        End Get
        Set(ByVal Value As Integer)
            m_intRelativePosition = Value
        End Set
    End Property

    Public Property SubChartIndex() As Integer
        Get
            Return m_intSubChartIndex
        End Get
        Set(ByVal Value As Integer)
            m_intSubChartIndex = Value
        End Set
    End Property
    Public Property SubChartAxisLeft() As Integer
        Get
            Return m_intSubChartAxisLeft
        End Get
        Set(ByVal Value As Integer)
            m_intSubChartAxisLeft = Value
        End Set
    End Property
    Public Property SubChartAxisLevelIndex() As Integer
        Get
            Return m_intSubChartAxisLevelIndex
        End Get
        Set(ByVal Value As Integer)
            m_intSubChartAxisLevelIndex = Value
        End Set
    End Property

    Public Property ParameterName() As String
        Get
            Return m_strParameterName
        End Get
        Set(ByVal Value As String)
            m_strParameterName = Value
        End Set
    End Property

    Public Property MediumName() As String
        Get
            Return m_strMediumName
        End Get
        Set(ByVal Value As String)
            m_strMediumName = Value
        End Set
    End Property

    Public Property UnitName() As String
        Get
            Return m_strUnitName
        End Get
        Set(ByVal Value As String)
            m_strUnitName = Value
        End Set
    End Property

    Public Property LocationName() As String
        Get
            Return m_strLocationName
        End Get
        Set(ByVal Value As String)
            m_strLocationName = Value
        End Set
    End Property

    Public Property SubsetLabel() As String
        Get
            Return m_SubsetLabel
        End Get
        Set(ByVal Value As String)
            m_SubsetLabel = Value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the with-unit label on every read, so it tracks later changes to the label,
    ''' parameter or unit.
    ''' </summary>
    Public ReadOnly Property SubsetLabelWithUnit() As String
        Get
            Call SetupLabelWithUnit()
            Return m_SubsetLabelWithUnit
        End Get
    End Property

    Public ReadOnly Property SubsetLegendLable() As String
        Get
            Return m_strLegendDisplayLabel
        End Get
    End Property

    ''' <summary>
    ''' Falls back to SubsetLabel whenever no legend label has been set; Len also returns 0 for
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property SubsetLegendDisplayLable() As String
        Get
            If Len(m_strLegendDisplayLabel) = 0 Then
                Return m_SubsetLabel
            Else
                Return m_strLegendDisplayLabel
            End If
        End Get
    End Property

    Public Property SubsetColors() As String
        Get
            Return m_strSubsetColors
        End Get
        Set(ByVal Value As String)
            m_strSubsetColors = Value
        End Set
    End Property

    Public Property SubsetLineTypes() As String
        Get
            Return m_SubsetLineTypes
        End Get
        Set(ByVal Value As String)
            m_SubsetLineTypes = Value
        End Set
    End Property

    Public Property SubsetPointTypes() As String
        Get
            Return m_SubsetPointTypes
        End Get
        Set(ByVal Value As String)
            m_SubsetPointTypes = Value
        End Set
    End Property

    Public Property SubsetPlotMethod() As String
        Get
            Return m_SubsetPlotMethod
        End Get
        Set(ByVal Value As String)
            m_SubsetPlotMethod = Value
        End Set
    End Property
    ''' <summary>
    ''' Unknown or empty method names give 2 here, not -1, because cGigaSoftMethodIndex has its own
    ''' fallback.
    ''' </summary>
    Public ReadOnly Property SubsetPlotMethodIndex() As Integer
        Get
            Return cGigaSoftMethodIndex(m_SubsetPlotMethod)
        End Get
    End Property
    ''' <summary>
    ''' Gives -1 for any name outside the eight recognised methods, including an empty one.
    ''' </summary>
    Public ReadOnly Property SubsetPlotMethodSimpleIndex() As Integer
        Get
            Return cMethodIndex(m_SubsetPlotMethod)
        End Get
    End Property

    ''' <summary>
    ''' True for each of the eight recognised method names, and False for an empty or unrecognised
    ''' one.
    ''' </summary>
    Public ReadOnly Property SpecialAxis() As Boolean
        Get
            Select Case cMethodIndex(m_SubsetPlotMethod)
                Case -1
                    Return False
                Case Else
                    Return True
            End Select
        End Get
    End Property

    Public Property SubSetX() As Double()
        Get
            Return m_adblX
        End Get
        Set(ByVal Value() As Double)
            m_adblX = Value
        End Set
    End Property

    Public Property SubSetY() As Double()
        Get
            Return m_adblY
        End Get
        Set(ByVal Value() As Double)
            m_adblY = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs CheckDataXY first, so the result reflects the arrays as they are now rather than a
    ''' stale value.
    ''' </summary>
    Public ReadOnly Property SubsetDataDimension() As Integer
        Get
            Call CheckDataXY()
            Return m_intDimension
        End Get
    End Property

    ''' <summary>
    ''' Reading this has a side effect: it refreshes both the flag and m_intDimension.
    ''' </summary>
    Public ReadOnly Property DataHasBeenPopulated() As Boolean
        Get
            Call CheckDataXY()
            Return m_blnDataHasBeenPopulated
        End Get
    End Property

    Public ReadOnly Property StatHasBeenCalculated() As Boolean
        Get
            Return m_blnStatCalculated
        End Get
    End Property

    ''' <summary>
    ''' Every Stat getter except StatMinX/StatMaxX calls CalculateBasicStatistics. That call does
    ''' nothing until the populated flag is set, so reading these on a new subset returns 0.
    ''' </summary>
    Public ReadOnly Property StatMeanX() As Double
        Get
            Call CalculateBasicStatistics()
            Return m_dblMeanX
        End Get
    End Property

    Public ReadOnly Property StatMeanY() As Double
        Get
            Call CalculateBasicStatistics()
            Return m_dblMeanY
        End Get
    End Property

    Public ReadOnly Property StatStdDivX() As Double
        Get
            Call CalculateBasicStatistics()
            Return m_dblStdDivX
        End Get
    End Property

    Public ReadOnly Property StatStdDivY() As Double
        Get
            Call CalculateBasicStatistics()
            Return m_dblStdDivY
        End Get
    End Property

    ''' <summary>
    ''' Reads the last X element directly, so it throws when X is Nothing or empty.
    ''' </summary>
    Public ReadOnly Property StatMaxX() As Double
        Get
            Return m_adblX(m_adblX.Length - 1)
        End Get
    End Property

    Public ReadOnly Property StatMaxY() As Double
        Get
            Call CalculateBasicStatistics()
            Return m_dblMaxY
        End Get
    End Property

    Public ReadOnly Property StatMinX() As Double
        Get
            ' Reads the first X element; it throws on a Nothing or empty array, like StatMaxX.
            Return m_adblX(0)
        End Get
    End Property

    Public ReadOnly Property StatMinY() As Double
        Get
            Call CalculateBasicStatistics()
            Return m_dblMinY
        End Get
    End Property
#End Region

#Region "Public Utility Functions"
    Public Overrides Function ToString() As String
        Return m_SubsetLabel
    End Function

    ''' <summary>
    ''' This is public, so calling it on a used subset also drops its data, cached statistics and
    ''' style, and sets precision back to 2.
    ''' </summary>
    Public Sub InitializeAll()
        m_intAbsoulatePosition = -1
        m_intRelativePosition = -1
        m_intSubChartIndex = -1
        m_intSubChartAxisLeft = -1
        m_intSubChartAxisLevelIndex = -1
        m_strParameterName = ""
        m_strMediumName = ""
        m_strUnitName = ""
        m_strLocationName = ""
        m_SubsetLabel = ""
        m_SubsetLabelWithUnit = ""
        m_strLegendDisplayLabel = ""
        m_strSubsetColors = ""
        m_SubsetLineTypes = ""
        m_SubsetPointTypes = ""
        m_SubsetPlotMethod = ""
        m_adblX = Nothing
        m_adblY = Nothing
        m_blnDataHasBeenPopulated = False
        m_blnStatCalculated = False
        m_dblMeanX = 0.0
        m_dblMeanY = 0.0
        m_dblStdDivX = 0.0
        m_dblStdDivY = 0.0
        m_dblMaxY = 0.0
        m_dblMinY = 0.0
        m_intPrecision = 2
    End Sub

    ''' <summary>
    ''' Builds the label from the current names with the location first, discarding any custom label
    ''' text.
    ''' </summary>
    Public Sub SwitchDisplayName()
        m_SubsetLabel = m_strLocationName & " | " & m_strParameterName
    End Sub
    ''' <summary>
    ''' Restores the parameter-first order from the current names, the same order as the two-name
    ''' constructor.
    ''' </summary>
    Public Sub ResetDisplayName()
        m_SubsetLabel = m_strParameterName & " | " & m_strLocationName
    End Sub

    ''' <summary>
    ''' Compares setup identity: names case-insensitively, the subchart integers exactly, and the
    ''' plot method through its simple index, so all unrecognised method names count as equal (-1).
    ''' Positions, style and data are ignored.
    ''' </summary>
    Public Function EpiSetUpAsSameAs(ByVal objOtherSubSet As clsGraphSubset) As Boolean
        If ParameterName.ToUpper <> objOtherSubSet.ParameterName.ToUpper Then Return False
        If LocationName.ToUpper <> objOtherSubSet.LocationName.ToUpper Then Return False
        If MediumName.ToUpper <> objOtherSubSet.MediumName.ToUpper Then Return False
        If UnitName.ToUpper <> objOtherSubSet.UnitName.ToUpper Then Return False
        If SubChartIndex <> objOtherSubSet.SubChartIndex Then Return False
        If SubChartAxisLeft <> objOtherSubSet.SubChartAxisLeft Then Return False
        If SubChartAxisLevelIndex <> objOtherSubSet.SubChartAxisLevelIndex Then Return False
        If SubsetPlotMethodSimpleIndex <> objOtherSubSet.SubsetPlotMethodSimpleIndex Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Returns True only when every style string, the label and the effective legend label match
    ''' case-insensitively.
    ''' </summary>
    Public Function StyleAsSameAsOthers(ByVal objOtherStyle As clsGraphSubset) As Boolean
        If m_strSubsetColors.ToUpper <> objOtherStyle.SubsetColors.ToUpper Then Return False
        If m_SubsetLineTypes.ToUpper <> objOtherStyle.SubsetLineTypes.ToUpper Then Return False
        If m_SubsetPointTypes.ToUpper <> objOtherStyle.SubsetPointTypes.ToUpper Then Return False
        If m_SubsetPlotMethod.ToUpper <> objOtherStyle.SubsetPlotMethod.ToUpper Then Return False
        If m_SubsetLabel.ToUpper <> objOtherStyle.SubsetLabel.ToUpper Then Return False
        ' Compares the display labels of both subsets, each of which falls back to its
        ' SubsetLabel when empty.
        If SubsetLegendDisplayLable.ToUpper <> objOtherStyle.SubsetLegendDisplayLable.ToUpper Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Reading the other subset's getters has side effects on it. SubsetLabelWithUnit rebuilds its
    ''' with-unit label, DataHasBeenPopulated runs its CheckDataXY, and the Stat getters may compute
    ''' its statistics. The arrays are shared, not duplicated; precision and dimension stay this
    ''' object's own.
    ''' </summary>
    Public Sub CopyFromOtherSubset(ByVal objOtherSubSet As clsGraphSubset)

        'Below part is for episetup page
        AbsoulatePosition = objOtherSubSet.AbsoulatePosition
        RelativePosition = objOtherSubSet.RelativePosition
        SubChartIndex = objOtherSubSet.SubChartIndex
        SubChartAxisLeft = objOtherSubSet.SubChartAxisLeft
        SubChartAxisLevelIndex = objOtherSubSet.SubChartAxisLevelIndex
        ParameterName = objOtherSubSet.ParameterName
        MediumName = objOtherSubSet.MediumName
        UnitName = objOtherSubSet.UnitName
        LocationName = objOtherSubSet.LocationName
        SubsetLabel = objOtherSubSet.SubsetLabel


        m_strSubsetColors = objOtherSubSet.SubsetColors
        m_SubsetLineTypes = objOtherSubSet.SubsetLineTypes
        m_SubsetPointTypes = objOtherSubSet.SubsetPointTypes
        m_SubsetPlotMethod = objOtherSubSet.SubsetPlotMethod

        'Below part is for Mydata page
        m_SubsetLabel = objOtherSubSet.SubsetLabel
        m_SubsetLabelWithUnit = objOtherSubSet.SubsetLabelWithUnit
        m_strLegendDisplayLabel = objOtherSubSet.SubsetLegendDisplayLable
        m_adblX = objOtherSubSet.SubSetX
        m_adblY = objOtherSubSet.SubSetY

        m_blnDataHasBeenPopulated = objOtherSubSet.DataHasBeenPopulated
        m_blnStatCalculated = objOtherSubSet.StatHasBeenCalculated
        m_dblMeanX = objOtherSubSet.StatMeanX
        m_dblMeanY = objOtherSubSet.StatMeanY
        m_dblStdDivX = objOtherSubSet.StatStdDivX
        m_dblStdDivY = objOtherSubSet.StatStdDivY
        m_dblMaxY = objOtherSubSet.StatMaxY
        m_dblMinY = objOtherSubSet.StatMinY

    End Sub
    ''' <summary>
    ''' Copies only the method name; colours, line and point types are left unchanged.
    ''' </summary>
    Public Sub CopyPlotMethodFrom(ByVal objOtherSubSet As clsGraphSubset)
        m_SubsetPlotMethod = objOtherSubSet.SubsetPlotMethod
    End Sub
    ''' <summary>
    ''' Copies the data arrays by reference together with the flags and cached statistics, leaving
    ''' labels and style untouched.
    ''' </summary>
    Public Sub CopyDataRealtedFrom(ByVal objOtherSubSet As clsGraphSubset)
        m_adblX = objOtherSubSet.SubSetX
        m_adblY = objOtherSubSet.SubSetY
        m_blnDataHasBeenPopulated = objOtherSubSet.DataHasBeenPopulated
        m_blnStatCalculated = objOtherSubSet.StatHasBeenCalculated
        m_dblMeanX = objOtherSubSet.StatMeanX
        m_dblMeanY = objOtherSubSet.StatMeanY
        m_dblStdDivX = objOtherSubSet.StatStdDivX
        m_dblStdDivY = objOtherSubSet.StatStdDivY
        m_dblMaxY = objOtherSubSet.StatMaxY
        m_dblMinY = objOtherSubSet.StatMinY
    End Sub

    Public Sub ResetPlotMethod()
        m_SubsetPlotMethod = ""
    End Sub
    ''' <summary>
    ''' Sets both arrays to Nothing. The populated flag is corrected on the next CheckDataXY, which
    ''' then reports dimension -1.
    ''' </summary>
    Public Sub ResetSubSetXY()
        m_adblX = Nothing
        m_adblY = Nothing
    End Sub
    ''' <summary>
    ''' VB ReDim takes an upper bound, so a value of 9 gives ten zero-filled elements (0..9) in each
    ''' array. The old cached statistics stay marked as calculated.
    ''' </summary>
    Public Sub ResetSubSetXY(ByVal intGivenDimention As Integer)
        ReDim m_adblX(intGivenDimention)
        ReDim m_adblY(intGivenDimention)
    End Sub
    ''' <summary>
    ''' Clears all four style strings, including the plot method, so SpecialAxis then returns False.
    ''' </summary>
    Sub ResetStyle()
        m_strSubsetColors = ""
        m_SubsetLineTypes = ""
        m_SubsetPointTypes = ""
        m_SubsetPlotMethod = ""
    End Sub

    ''' <summary>
    ''' The X call returns the X mean and standard deviation. The Y call also fills the Y mean, max
    ''' and min through ByRef arguments. Only the means and deviations are rounded; max and min keep
    ''' full precision. Example: Y = {1,2,3,4} gives mean 2.5, squared deviations summing to 5, 5/4
    ''' = 1.25, sqrt ≈ 1.118, rounded to 1.12 at precision 2, with max 4 and min 1.
    ''' </summary>
    Public Sub CalculateBasicStatistics()

        If m_blnDataHasBeenPopulated = False Then Exit Sub
        If m_blnStatCalculated = False Then
            Dim theStdDev As New clsStdDev

            m_dblStdDivX = Math.Round(theStdDev.CalculateStandardDeviation(m_adblX, m_dblMeanX), m_intPrecision)
            m_dblStdDivY = Math.Round(theStdDev.CalculateStandardDeviation(m_adblY, m_dblMeanY, m_dblMaxY, m_dblMinY), m_intPrecision)
            m_blnStatCalculated = True

            m_dblMeanX = Math.Round(m_dblMeanX, m_intPrecision)
            m_dblMeanY = Math.Round(m_dblMeanY, m_intPrecision)
        End If
    End Sub

    ''' <summary>
    ''' Needs both arrays present and non-empty; it does not require equal lengths, and the
    ''' dimension comes from X alone.
    ''' </summary>
    Public Sub CheckDataXY()
        If m_adblX Is Nothing OrElse m_adblY Is Nothing Then
            m_blnDataHasBeenPopulated = False
            m_intDimension = -1
            Exit Sub
        ElseIf m_adblX.Length = 0 OrElse m_adblY.Length = 0 Then
            m_blnDataHasBeenPopulated = False
            m_intDimension = 0
            Exit Sub
        End If
        m_blnDataHasBeenPopulated = True
        m_intDimension = m_adblX.Length
    End Sub

    ''' <summary>
    ''' Inserts the unit after every occurrence of the parameter name in the label, e.g. "pH |
    ''' Well1" with unit "SU" becomes "pH (SU) | Well1". Any exception is swallowed and the previous
    ''' value stays.
    ''' </summary>
    Private Sub SetupLabelWithUnit()
        ' With an empty parameter name there is nothing to replace, so the label is used as it is.
        Try
            If Len(m_strUnitName) = 0 OrElse Len(m_strParameterName) = 0 Then
                m_SubsetLabelWithUnit = m_SubsetLabel
                Exit Sub
            End If
            Dim strWithUnit As String = m_strParameterName & " (" & m_strUnitName & ")"
            m_SubsetLabelWithUnit = m_SubsetLabel.Replace(m_strParameterName, strWithUnit)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Nothing is ignored, but an empty string is stored, which makes SubsetLegendDisplayLable fall
    ''' back to SubsetLabel.
    ''' </summary>
    Public Sub SetupLegendDisplayLabel(ByVal strGivenNewValue As String)
        Try
            If strGivenNewValue Is Nothing Then Exit Sub
            m_strLegendDisplayLabel = strGivenNewValue
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only a positive value that differs from the current one triggers work. The recompute starts
    ''' from the raw arrays, because the clsStdDev calls return fresh means through ByRef, so values
    ''' are not rounded twice. Example: going from 2 to 3 turns 1.12 into 1.118.
    ''' </summary>
    Public Sub ResetPrecision(ByVal intGivenPrecision As Integer)
        If intGivenPrecision > 0 AndAlso intGivenPrecision <> m_intPrecision Then
            m_intPrecision = intGivenPrecision
            m_blnStatCalculated = False
            Call CalculateBasicStatistics()
        End If
    End Sub

    ''' <summary>
    ''' The names must match the listed spellings exactly; anything else gives -1.
    ''' SetMethodBySimpleIndex is the inverse mapping.
    ''' </summary>
    Public Function cMethodIndex(ByVal strGivenMethodName As String) As Integer
        Try
            Select Case strGivenMethodName
                Case "Area" : Return 0
                Case "Bar" : Return 1
                Case "Line" : Return 2
                Case "Point" : Return 3
                Case "PointsPlusLine" : Return 4
                Case "PointsPlusSpline" : Return 5
                Case "Spline" : Return 6
                Case "Step" : Return 7
                Case Else : Return -1
            End Select
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' An index outside 0..7 clears the method to "" yet still returns True; False appears only if
    ''' an exception is caught.
    ''' </summary>
    Public Function SetMethodBySimpleIndex(ByVal intGivenMethodIndex As Integer) As Boolean
        Try
            Select Case intGivenMethodIndex
                Case 0
                    m_SubsetPlotMethod = "Area"
                Case 1
                    m_SubsetPlotMethod = "Bar"
                Case 2
                    m_SubsetPlotMethod = "Line"
                Case 3
                    m_SubsetPlotMethod = "Point"
                Case 4
                    m_SubsetPlotMethod = "PointsPlusLine"
                Case 5
                    m_SubsetPlotMethod = "PointsPlusSpline"
                Case 6
                    m_SubsetPlotMethod = "Spline"
                Case 7
                    m_SubsetPlotMethod = "Step"
                Case Else
                    m_SubsetPlotMethod = ""
            End Select
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A separate code table from cMethodIndex. An unrecognised name returns 2, the same code as
    ''' "Point", while -1 comes only from the catch.
    ''' </summary>
    Public Function cGigaSoftMethodIndex(ByVal strGivenMethodName As String) As Integer
        Try
            Select Case strGivenMethodName
                Case "Area" : Return 3
                Case "Bar" : Return 1
                Case "Line" : Return 0
                Case "Point" : Return 2
                Case "PointsPlusLine" : Return 17
                Case "PointsPlusSpline" : Return 15
                Case "Spline" : Return 16
                Case "Step" : Return 21
                Case Else : Return 2
            End Select
        Catch ex As Exception
            Return -1
        End Try
    End Function

#End Region


End Class

''' <summary>
''' Computes the population statistics, dividing by n rather than n - 1.
''' </summary>
Public Class clsStdDev
    ''' <summary>
    ''' Returns 0 when either operand is 0, so an empty array gives a mean of 0 instead of NaN from
    ''' 0/0.
    ''' </summary>
    Private Function SafeDivide(ByVal dbl1 As Double, ByVal dbl2 As Double) As Double
        If dbl1 = 0 Or dbl2 = 0 Then Return 0
        Return dbl1 / dbl2
    End Function

    ''' <summary>
    ''' Sums all elements and divides by the count through SafeDivide, so an empty array gives 0.
    ''' </summary>
    Private Function Average(ByVal dblData() As Double) As Double
        Dim dblReturn As Double = 0
        For i As Integer = 0 To dblData.Length - 1
            dblReturn += dblData(i)
        Next
        Return SafeDivide(dblReturn, dblData.Length)
    End Function

    ''' <summary>
    ''' Empty input returns 0 with the mean set to 0 and max/min left as they were; a Nothing array
    ''' throws on .Length.
    ''' </summary>
    Public Function CalculateStandardDeviation(ByVal dblData() As Double, ByRef dblReturnMean As Double, ByRef dblReturnMax As Double, ByRef dblReturnMin As Double) As Double
        dblReturnMean = 0

        Dim dblSum As Double = 0

        If dblData.Length = 0 Then Return 0

        dblReturnMean = Average(dblData)

        For i As Integer = 0 To dblData.Length - 1
            dblSum += ((dblData(i) - dblReturnMean) ^ 2)

            ' The first element seeds both max and min, so all-negative data still gives correct
            ' extremes.
            If i = 0 Then
                dblReturnMax = dblData(i)
                dblReturnMin = dblData(i)
            Else
                If dblData(i) > dblReturnMax Then
                    dblReturnMax = dblData(i)
                End If
                If dblData(i) < dblReturnMin Then
                    dblReturnMin = dblData(i)
                End If
            End If

        Next
        ' Divides the squared deviations by n. For {2,4} the mean is 3, the sum is 2, 2/2 = 1, and
        ' sqrt gives 1.
        Return Math.Sqrt(SafeDivide(dblSum, dblData.Length))

    End Function

    ''' <summary>
    ''' Same computation as the overload above, without tracking max and min;
    ''' CalculateBasicStatistics uses it for X.
    ''' </summary>
    Public Function CalculateStandardDeviation(ByVal dblData() As Double, ByRef dblReturnMean As Double) As Double
        dblReturnMean = 0

        Dim dblSum As Double = 0

        If dblData.Length = 0 Then Return 0

        dblReturnMean = Average(dblData)

        For i As Integer = 0 To dblData.Length - 1
            dblSum += ((dblData(i) - dblReturnMean) ^ 2)

        Next
        Return Math.Sqrt(SafeDivide(dblSum, dblData.Length))

    End Function
End Class

''' <summary>
''' Groups the subsets of one subchart with its index, label and plot method; the list is untyped
''' and accepts any object.
''' </summary>
Public Class clsGraphSubChart

    'This is an class for holding information for each subchart.
    ' This base chart class contains information including internal index, X, Y and Plot Methods

#Region "Data Members"
    Private m_intSubChartIndex As Integer
    ''' <summary>
    ''' The field initializer runs before the constructor body, so InitializeAll can call Clear on
    ''' this list.
    ''' </summary>
    Private m_aobjSubsetCollection As New ArrayList
    Private m_SubchartLabel As String
    Private m_SubchartPlotMethod As String
#End Region

#Region "Constructor, Destructor..."
    Sub New()
        Call InitializeAll()
    End Sub
#End Region

#Region "Property Access"
    Public Property SubChartIndex() As Integer
        Get
            Return m_intSubChartIndex
        End Get
        Set(ByVal Value As Integer)
            m_intSubChartIndex = Value
        End Set
    End Property

    Public Property SubchartLabel() As String
        Get
            Return m_SubchartLabel
        End Get
        Set(ByVal Value As String)
            m_SubchartLabel = Value
        End Set
    End Property

    Public Property SubchartPlotMethod() As String
        Get
            Return m_SubchartPlotMethod
        End Get
        Set(ByVal Value As String)
            m_SubchartPlotMethod = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores the caller's list by reference; a Nothing value would make later Clear or
    ''' Add calls fail.
    ''' </summary>
    Public Property SubsetCollection() As ArrayList
        Get
            Return m_aobjSubsetCollection
        End Get
        Set(ByVal Value As ArrayList)
            m_aobjSubsetCollection = Value
        End Set
    End Property
#End Region

#Region "Public Utility Functions"

    Public Overrides Function ToString() As String
        Return m_SubchartLabel
    End Function

    Public Sub InitializeAll()
        m_intSubChartIndex = -1
        m_aobjSubsetCollection.Clear()
        m_SubchartLabel = ""
        m_SubchartPlotMethod = ""
    End Sub

    ''' <summary>
    ''' Add GraphSubset to the collection of current chart
    ''' </summary>
    ''' <param name="clsGivenSubset">A clsGraphSubset object.</param>
    ''' <example>[Object].AddSubsetToCollection(clsGraphSubset)</example>
    Public Sub AddSubsetToCollection(ByVal clsGivenSubset As clsGraphSubset)
        Try
            m_aobjSubsetCollection.Add(clsGivenSubset)
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class

''' <summary>
''' Describes one reference line on a subchart: its value, colour, line type, text, and whether it
''' is horizontal.
''' </summary>
Public Class clsGraphSubChartLine
#Region "Own Data Members"
    Private m_intChartIndex As Integer
    Private m_dblValue As Double
    Private m_clrLineColor As Color
    Private m_intLineTypeIndex As Integer
    ''' <summary>
    ''' Horizontal is the default set by InitializeAll; it picks the "Y:" or "X:" prefix in the
    ''' description.
    ''' </summary>
    Private m_blnHorizonLine As Boolean
    Private m_strLineText As String
    Private m_strLineDescroption As String
#End Region

#Region "Public Properties"
    Public Property SubchartIndex() As Integer
        Get
            Return m_intChartIndex
        End Get
        Set(ByVal Value As Integer)
            m_intChartIndex = Value
        End Set
    End Property
    Public Property SubchartLineColor() As Color
        Get
            Return m_clrLineColor
        End Get
        Set(ByVal Value As Color)
            m_clrLineColor = Value
        End Set
    End Property
    Public Property SubchartLineValue() As Double
        Get
            Return m_dblValue
        End Get
        Set(ByVal Value As Double)
            m_dblValue = Value
        End Set
    End Property
    Public Property SubchartLineTypeIndex() As Integer
        Get
            Return m_intLineTypeIndex
        End Get
        Set(ByVal Value As Integer)
            m_intLineTypeIndex = Value
        End Set
    End Property
    Public Property SubchartLineText() As String
        Get
            Return m_strLineText
        End Get
        Set(ByVal Value As String)
            m_strLineText = Value
        End Set
    End Property
    Public Property SubchartLineAsHorizon() As Boolean
        Get
            Return m_blnHorizonLine
        End Get
        Set(ByVal Value As Boolean)
            m_blnHorizonLine = Value
        End Set
    End Property
    ''' <summary>
    ''' Rebuilds the description on each read, so it reflects the current text and value.
    ''' </summary>
    Public ReadOnly Property SubchartLineDescription() As String
        Get
            Call MakeUpLineDescription()
            Return m_strLineDescroption
        End Get
    End Property

#End Region

#Region "Constructor, Destructor......"

    Sub New()
        Call InitializeAll()
    End Sub

    Public Sub InitializeAll()
        m_intChartIndex = -1
        m_clrLineColor = Color.Black
        m_dblValue = 0.0
        m_blnHorizonLine = True
        m_strLineText = "N/A"
        m_strLineDescroption = ""
        m_intLineTypeIndex = 0
    End Sub

#End Region

#Region "Public Five Functions"

    Public Overrides Function ToString() As String
        Call MakeUpLineDescription()
        Return m_strLineDescroption
    End Function

    ''' <summary>
    ''' Example: horizontal, text "Limit", value 7.5 gives "Y: Limit (7.5)"; a vertical line gives
    ''' "X: Limit (7.5)".
    ''' </summary>
    Public Sub MakeUpLineDescription()
        m_strLineDescroption = ""
        If m_blnHorizonLine = True Then
            m_strLineDescroption = "Y: " & m_strLineText & " (" & CType(m_dblValue, String) & ")"
        Else
            m_strLineDescroption = "X: " & m_strLineText & " (" & CType(m_dblValue, String) & ")"
        End If
    End Sub

    ''' <summary>
    ''' Colour and subchart index are not compared. If an exception is caught, such as from a
    ''' Nothing argument, the function falls through and returns the Boolean default, False.
    ''' </summary>
    Public Function SameAs(ByVal objGivenOtherLine As clsGraphSubChartLine) As Boolean

        Try
            If SubchartLineAsHorizon <> objGivenOtherLine.SubchartLineAsHorizon Then Return False
            If SubchartLineValue <> objGivenOtherLine.SubchartLineValue Then Return False
            If SubchartLineText <> objGivenOtherLine.SubchartLineText Then Return False
            If SubchartLineTypeIndex <> objGivenOtherLine.SubchartLineTypeIndex Then Return False

            Return True
        Catch ex As Exception

        End Try

    End Function

#End Region

End Class
End Namespace
