' Stand-in for Gigasoft ProEssentials: the property groups (PeData, PeString, PeGrid, ...) the suite's
' charts set and read. Every value lands in the chart's ChartState, which the control draws.
Imports Gigasoft.ProEssentials.Enums

Namespace Global.Gigasoft.ProEssentials

    ''' <summary>An indexed list that grows when a higher index is written; unset items read as the default.</summary>
    <Serializable()> Public Class ValueList(Of T)
        Friend Values As New List(Of T)

        Default Public Property Item(ByVal intIndex As Integer) As T
            Get
                If intIndex < 0 OrElse intIndex >= Values.Count Then Return Nothing
                Return Values(intIndex)
            End Get
            Set(ByVal value As T)
                If intIndex < 0 Then Exit Property
                While Values.Count <= intIndex
                    Values.Add(Nothing)
                End While
                Values(intIndex) = value
            End Set
        End Property

        Public Sub Clear()
            Values.Clear()
        End Sub

        Public Function Length() As Integer
            Return Values.Count
        End Function
    End Class

    ''' <summary>One value per axis, picked by PeGrid.WorkingAxis.</summary>
    <Serializable()> Public Class AxisValues(Of T)
        Friend Values As New Dictionary(Of Integer, T)
        Private ReadOnly m_Default As T

        Public Sub New(ByVal objDefault As T)
            m_Default = objDefault
        End Sub

        Public Function GetValue(ByVal intAxis As Integer) As T
            If Values.ContainsKey(intAxis) Then Return Values(intAxis)
            Return m_Default
        End Function

        Public Sub SetValue(ByVal intAxis As Integer, ByVal value As T)
            Values(intAxis) = value
        End Sub

        Public Function IsSet(ByVal intAxis As Integer) As Boolean
            Return Values.ContainsKey(intAxis)
        End Function
    End Class

    ''' <summary>Subset-by-point data kept flat, as subset * Points + point; unset slots hold NaN.</summary>
    <Serializable()> Public Class DataArray
        Friend Values As New List(Of Double)
        <NonSerialized()> Friend Owner As ChartState

        Friend Sub New(ByVal objOwner As ChartState)
            Owner = objOwner
        End Sub

        Default Public Property Item(ByVal intSubset As Integer, ByVal intPoint As Integer) As Double
            Get
                Return GetFlat(intSubset * Math.Max(Owner.Points, 1) + intPoint)
            End Get
            Set(ByVal value As Double)
                SetFlat(intSubset * Math.Max(Owner.Points, 1) + intPoint, value)
            End Set
        End Property

        Friend Function GetFlat(ByVal intIndex As Integer) As Double
            If intIndex < 0 OrElse intIndex >= Values.Count Then Return 0
            If Double.IsNaN(Values(intIndex)) Then Return 0
            Return Values(intIndex)
        End Function

        Friend Function IsSet(ByVal intIndex As Integer) As Boolean
            Return intIndex >= 0 AndAlso intIndex < Values.Count AndAlso Not Double.IsNaN(Values(intIndex))
        End Function

        Friend Sub SetFlat(ByVal intIndex As Integer, ByVal value As Double)
            If intIndex < 0 Then Exit Sub
            While Values.Count <= intIndex
                Values.Add(Double.NaN)
            End While
            Values(intIndex) = value
        End Sub

        Public Sub Clear()
            Values.Clear()
        End Sub
    End Class

    ''' <summary>Everything a chart holds; saved and loaded whole by PeFunction.Save/LoadObjectFromFile.</summary>
    <Serializable()> Public Class ChartState
        Public Subsets As Integer = 1
        Public Points As Integer = 0
        Public Precision As DataPrecision = DataPrecision.TwoDecimals
        Public DateTimeMode As Boolean
        Public UsingXDataii As Boolean
        Public UsingYDataii As Boolean
        Public NullDataValue As Double = 0
        Public ScaleForYData As Integer
        Public SubsetByPoint As Boolean
        Public X, Y, Z, Xii, Yii As DataArray

        Public MainTitle As String = ""
        Public SubTitle As String = ""
        Public XAxisLabel As String = ""
        Public YAxisLabel As New AxisValues(Of String)("")
        Public RYAxisLabel As New AxisValues(Of String)("")
        Public SubsetLabels As New ValueList(Of String)
        Public PointLabels As New ValueList(Of String)

        Public SubsetColors As New ValueList(Of Color)
        Public SubsetShades As New ValueList(Of Color)
        Public BitmapGradientMode As Boolean
        Public QuickStyle As QuickStyle = QuickStyle.LightNoBorder

        Public FontSize As FontSize = FontSize.Medium
        Public FontFixed As Boolean
        Public MainTitleBold As Boolean = True
        Public SubTitleBold As Boolean
        Public LabelBold As Boolean

        Public PrepareImages As Boolean
        Public CacheBmp As Boolean
        Public TextShadows As TextShadows
        Public BorderTypes As TABorder

        Public Method As New AxisValues(Of Integer)(0)
        Public Methods As New ValueList(Of Integer)
        Public MethodII As Integer
        Public PlotSubsetColors As New ValueList(Of Color)
        Public SubsetLineTypes As New ValueList(Of Integer)
        Public SubsetPointTypes As New ValueList(Of Integer)
        Public DataShadows As DataShadows
        Public MarkDataPoints As Boolean
        Public ComparisonSubsets As Integer
        Public GradientBars As Integer
        Public LineShadows As Boolean
        Public GraphDataLabels As Boolean
        Public AllowedMethods As New Dictionary(Of String, Boolean)

        Public WorkingAxis As Integer
        Public MultiAxesSubsets As New ValueList(Of Integer)
        Public MultiAxesProportions As New ValueList(Of Double)
        Public OverlapMultiAxes As New ValueList(Of Integer)
        Public GridLineControl As GridLineControl = GridLineControl.Both
        Public GridInFront As Boolean
        Public MultiAxisStyle As MultiAxisStyle = MultiAxisStyle.SeparateAxes
        Public MultiAxesSeparators As MultiAxesSeparators
        Public ManualScaleControlY As New AxisValues(Of ManualScaleControl)(ManualScaleControl.None)
        Public ManualMinY As New AxisValues(Of Double)(0)
        Public ManualMaxY As New AxisValues(Of Double)(0)
        Public ManualZAxisLine As Double
        Public AutoMinMaxPadding As Integer

        Public AllowZooming As AllowZooming
        Public ZoomStyle As ZoomStyle
        Public FocalRect As Boolean = True
        Public AllowCustomization As Boolean = True
        Public CursorSubset As Integer
        Public CursorPoint As Integer
        Public CursorMode As CursorMode
        Public CursorPromptStyle As CursorPromptStyle
        Public CursorPromptTracking As Boolean
        Public MouseCursorControl As Boolean
        Public DialogAxis As Boolean = True
        Public DialogStyle As Boolean = True
        Public DialogSubsets As Boolean = True
        Public CustomMenuText As New ValueList(Of String)
        Public CustomMenuLocation As New ValueList(Of CustomMenuLocation)
        Public MenuHelp As MenuControl
        Public MenuMultiAxisStyle As MenuControl
        Public ScrollingHorzZoom As Boolean
        Public ScrollingVertZoom As Boolean
        Public ScrollingScaleControl As Boolean
        Public HotSpotData As Boolean

        Public LegendShow As Boolean = True
        Public LegendLocation As LegendLocation = LegendLocation.Bottom
        Public LegendContourStyle As Boolean

        Public AnnotationShow As Boolean
        Public LineXAxis As New ValueList(Of Double)
        Public LineXAxisType As New ValueList(Of LineAnnotationType)
        Public LineXAxisColor As New ValueList(Of Color)
        Public LineXAxisText As New ValueList(Of String)
        Public LineYAxis As New ValueList(Of Double)
        Public LineYAxisType As New ValueList(Of LineAnnotationType)
        Public LineYAxisColor As New ValueList(Of Color)
        Public LineYAxisText As New ValueList(Of String)
        Public LineYAxisAxis As New ValueList(Of Integer)

        Public Sub New()
            X = New DataArray(Me) : Y = New DataArray(Me) : Z = New DataArray(Me)
            Xii = New DataArray(Me) : Yii = New DataArray(Me)
        End Sub

        ''' <summary>After loading from a file the data arrays get their owner back.</summary>
        Friend Sub Rejoin()
            X.Owner = Me : Y.Owner = Me : Z.Owner = Me : Xii.Owner = Me : Yii.Owner = Me
        End Sub
    End Class

    Public Class ItemsBase
        Protected ReadOnly m_Chart As PeChartBase
        Friend Sub New(ByVal objChart As PeChartBase)
            m_Chart = objChart
        End Sub
        Protected ReadOnly Property State() As ChartState
            Get
                Return m_Chart.State
            End Get
        End Property
    End Class

    Public Class DataItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public Property Subsets() As Integer
            Get
                Return State.Subsets
            End Get
            Set(ByVal value As Integer)
                State.Subsets = value
            End Set
        End Property
        Public Property Points() As Integer
            Get
                Return State.Points
            End Get
            Set(ByVal value As Integer)
                State.Points = value
            End Set
        End Property
        Public Property Precision() As DataPrecision
            Get
                Return State.Precision
            End Get
            Set(ByVal value As DataPrecision)
                State.Precision = value
            End Set
        End Property
        Public Property DateTimeMode() As Boolean
            Get
                Return State.DateTimeMode
            End Get
            Set(ByVal value As Boolean)
                State.DateTimeMode = value
            End Set
        End Property
        Public Property UsingXDataii() As Boolean
            Get
                Return State.UsingXDataii
            End Get
            Set(ByVal value As Boolean)
                State.UsingXDataii = value
            End Set
        End Property
        Public Property UsingYDataii() As Boolean
            Get
                Return State.UsingYDataii
            End Get
            Set(ByVal value As Boolean)
                State.UsingYDataii = value
            End Set
        End Property
        Public Property NullDataValue() As Double
            Get
                Return State.NullDataValue
            End Get
            Set(ByVal value As Double)
                State.NullDataValue = value
            End Set
        End Property
        Public Property ScaleForYData() As Integer
            Get
                Return State.ScaleForYData
            End Get
            Set(ByVal value As Integer)
                State.ScaleForYData = value
            End Set
        End Property
        Public Property SubsetByPoint() As Boolean
            Get
                Return State.SubsetByPoint
            End Get
            Set(ByVal value As Boolean)
                State.SubsetByPoint = value
            End Set
        End Property
        Public ReadOnly Property X() As DataArray
            Get
                Return State.X
            End Get
        End Property
        Public ReadOnly Property Y() As DataArray
            Get
                Return State.Y
            End Get
        End Property
        Public ReadOnly Property Xii() As DataArray
            Get
                Return State.Xii
            End Get
        End Property
        Public ReadOnly Property Yii() As DataArray
            Get
                Return State.Yii
            End Get
        End Property
    End Class

    Public Class TextItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public Property MainTitle() As String
            Get
                Return State.MainTitle
            End Get
            Set(ByVal value As String)
                State.MainTitle = value
            End Set
        End Property
        Public Property SubTitle() As String
            Get
                Return State.SubTitle
            End Get
            Set(ByVal value As String)
                State.SubTitle = value
            End Set
        End Property
        Public Property XAxisLabel() As String
            Get
                Return State.XAxisLabel
            End Get
            Set(ByVal value As String)
                State.XAxisLabel = value
            End Set
        End Property
        ''' <summary>The label of the axis PeGrid.WorkingAxis names.</summary>
        Public Property YAxisLabel() As String
            Get
                Return State.YAxisLabel.GetValue(State.WorkingAxis)
            End Get
            Set(ByVal value As String)
                State.YAxisLabel.SetValue(State.WorkingAxis, value)
            End Set
        End Property
        Public Property RYAxisLabel() As String
            Get
                Return State.RYAxisLabel.GetValue(State.WorkingAxis)
            End Get
            Set(ByVal value As String)
                State.RYAxisLabel.SetValue(State.WorkingAxis, value)
            End Set
        End Property
        Public ReadOnly Property SubsetLabels() As ValueList(Of String)
            Get
                Return State.SubsetLabels
            End Get
        End Property
        Public ReadOnly Property PointLabels() As ValueList(Of String)
            Get
                Return State.PointLabels
            End Get
        End Property
    End Class

    Public Class ColorItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public ReadOnly Property SubsetColors() As ValueList(Of Color)
            Get
                Return State.SubsetColors
            End Get
        End Property
        Public ReadOnly Property SubsetShades() As ValueList(Of Color)
            Get
                Return State.SubsetShades
            End Get
        End Property
        Public Property BitmapGradientMode() As Boolean
            Get
                Return State.BitmapGradientMode
            End Get
            Set(ByVal value As Boolean)
                State.BitmapGradientMode = value
            End Set
        End Property
        Public Property QuickStyle() As QuickStyle
            Get
                Return State.QuickStyle
            End Get
            Set(ByVal value As QuickStyle)
                State.QuickStyle = value
            End Set
        End Property
    End Class

    Public Class FontStyleItem
        Private ReadOnly m_Get As Func(Of Boolean)
        Private ReadOnly m_Set As Action(Of Boolean)
        Friend Sub New(ByVal fnGet As Func(Of Boolean), ByVal fnSet As Action(Of Boolean))
            m_Get = fnGet
            m_Set = fnSet
        End Sub
        Public Property Bold() As Boolean
            Get
                Return m_Get()
            End Get
            Set(ByVal value As Boolean)
                m_Set(value)
            End Set
        End Property
    End Class

    Public Class FontItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public Property FontSize() As FontSize
            Get
                Return State.FontSize
            End Get
            Set(ByVal value As FontSize)
                State.FontSize = value
            End Set
        End Property
        Public Property Fixed() As Boolean
            Get
                Return State.FontFixed
            End Get
            Set(ByVal value As Boolean)
                State.FontFixed = value
            End Set
        End Property
        Public ReadOnly Property MainTitle() As FontStyleItem
            Get
                Return New FontStyleItem(Function() State.MainTitleBold, Sub(v) State.MainTitleBold = v)
            End Get
        End Property
        Public ReadOnly Property SubTitle() As FontStyleItem
            Get
                Return New FontStyleItem(Function() State.SubTitleBold, Sub(v) State.SubTitleBold = v)
            End Get
        End Property
        Public ReadOnly Property Label() As FontStyleItem
            Get
                Return New FontStyleItem(Function() State.LabelBold, Sub(v) State.LabelBold = v)
            End Get
        End Property
    End Class

    Public Class ConfigureItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public Property PrepareImages() As Boolean
            Get
                Return State.PrepareImages
            End Get
            Set(ByVal value As Boolean)
                State.PrepareImages = value
            End Set
        End Property
        Public Property CacheBmp() As Boolean
            Get
                Return State.CacheBmp
            End Get
            Set(ByVal value As Boolean)
                State.CacheBmp = value
            End Set
        End Property
        Public Property TextShadows() As TextShadows
            Get
                Return State.TextShadows
            End Get
            Set(ByVal value As TextShadows)
                State.TextShadows = value
            End Set
        End Property
        Public Property BorderTypes() As TABorder
            Get
                Return State.BorderTypes
            End Get
            Set(ByVal value As TABorder)
                State.BorderTypes = value
            End Set
        End Property
    End Class

    Public Class PlotOptionItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public Property GradientBars() As Integer
            Get
                Return State.GradientBars
            End Get
            Set(ByVal value As Integer)
                State.GradientBars = value
            End Set
        End Property
        Public Property LineShadows() As Boolean
            Get
                Return State.LineShadows
            End Get
            Set(ByVal value As Boolean)
                State.LineShadows = value
            End Set
        End Property
        Public Property GraphDataLabels() As Boolean
            Get
                Return State.GraphDataLabels
            End Get
            Set(ByVal value As Boolean)
                State.GraphDataLabels = value
            End Set
        End Property
    End Class

    ''' <summary>Which plotting methods the user may pick; kept by name.</summary>
    Public Class PlotAllowItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Private Function GetAllow(ByVal strName As String) As Boolean
            If State.AllowedMethods.ContainsKey(strName) Then Return State.AllowedMethods(strName)
            Return True
        End Function
        Public Property Line() As Boolean
            Get
                Return GetAllow("Line")
            End Get
            Set(ByVal value As Boolean)
                State.AllowedMethods("Line") = value
            End Set
        End Property
        Public Property Point() As Boolean
            Get
                Return GetAllow("Point")
            End Get
            Set(ByVal value As Boolean)
                State.AllowedMethods("Point") = value
            End Set
        End Property
        Public Property Bar() As Boolean
            Get
                Return GetAllow("Bar")
            End Get
            Set(ByVal value As Boolean)
                State.AllowedMethods("Bar") = value
            End Set
        End Property
        Public Property Area() As Boolean
            Get
                Return GetAllow("Area")
            End Get
            Set(ByVal value As Boolean)
                State.AllowedMethods("Area") = value
            End Set
        End Property
        Public Property Spline() As Boolean
            Get
                Return GetAllow("Spline")
            End Get
            Set(ByVal value As Boolean)
                State.AllowedMethods("Spline") = value
            End Set
        End Property
        Public Property PointsPlusLine() As Boolean
            Get
                Return GetAllow("PointsPlusLine")
            End Get
            Set(ByVal value As Boolean)
                State.AllowedMethods("PointsPlusLine") = value
            End Set
        End Property
        Public Property PointsPlusSpline() As Boolean
            Get
                Return GetAllow("PointsPlusSpline")
            End Get
            Set(ByVal value As Boolean)
                State.AllowedMethods("PointsPlusSpline") = value
            End Set
        End Property
        Public Property BestFitLine() As Boolean
            Get
                Return GetAllow("BestFitLine")
            End Get
            Set(ByVal value As Boolean)
                State.AllowedMethods("BestFitLine") = value
            End Set
        End Property
        Public Property BestFitCurve() As Boolean
            Get
                Return GetAllow("BestFitCurve")
            End Get
            Set(ByVal value As Boolean)
                State.AllowedMethods("BestFitCurve") = value
            End Set
        End Property
        Public Property Stick() As Boolean
            Get
                Return GetAllow("Stick")
            End Get
            Set(ByVal value As Boolean)
                State.AllowedMethods("Stick") = value
            End Set
        End Property
        Public Property ContourLines() As Boolean
            Get
                Return GetAllow("ContourLines")
            End Get
            Set(ByVal value As Boolean)
                State.AllowedMethods("ContourLines") = value
            End Set
        End Property
        Public Property ContourColors() As Boolean
            Get
                Return GetAllow("ContourColors")
            End Get
            Set(ByVal value As Boolean)
                State.AllowedMethods("ContourColors") = value
            End Set
        End Property
    End Class

    Public Class PlotItemsBase
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        ''' <summary>Per-subset methods; a value of 1000 or more marks the subset's own method (value - 1000).</summary>
        Public ReadOnly Property Methods() As ValueList(Of Integer)
            Get
                Return State.Methods
            End Get
        End Property
        Public Property MethodII() As Integer
            Get
                Return State.MethodII
            End Get
            Set(ByVal value As Integer)
                State.MethodII = value
            End Set
        End Property
        Public ReadOnly Property SubsetColors() As ValueList(Of Color)
            Get
                Return State.PlotSubsetColors
            End Get
        End Property
        Public ReadOnly Property SubsetLineTypes() As ValueList(Of Integer)
            Get
                Return State.SubsetLineTypes
            End Get
        End Property
        Public ReadOnly Property SubsetPointTypes() As ValueList(Of Integer)
            Get
                Return State.SubsetPointTypes
            End Get
        End Property
        Public Property DataShadows() As DataShadows
            Get
                Return State.DataShadows
            End Get
            Set(ByVal value As DataShadows)
                State.DataShadows = value
            End Set
        End Property
        Public Property MarkDataPoints() As Boolean
            Get
                Return State.MarkDataPoints
            End Get
            Set(ByVal value As Boolean)
                State.MarkDataPoints = value
            End Set
        End Property
        Public Property ComparisonSubsets() As Integer
            Get
                Return State.ComparisonSubsets
            End Get
            Set(ByVal value As Integer)
                State.ComparisonSubsets = value
            End Set
        End Property
        Public ReadOnly Property [Option]() As PlotOptionItems
            Get
                Return New PlotOptionItems(m_Chart)
            End Get
        End Property
        Public ReadOnly Property Allow() As PlotAllowItems
            Get
                Return New PlotAllowItems(m_Chart)
            End Get
        End Property
    End Class

    ''' <summary>PePlot of the graph object (Pego): Method is a GraphPlottingMethod of the working axis.</summary>
    Public Class PlotItems
        Inherits PlotItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public Property Method() As GraphPlottingMethod
            Get
                Return CType(State.Method.GetValue(State.WorkingAxis), GraphPlottingMethod)
            End Get
            Set(ByVal value As GraphPlottingMethod)
                State.Method.SetValue(State.WorkingAxis, CInt(value))
            End Set
        End Property
    End Class

    ''' <summary>PePlot of the scientific graph (Pesgo): Method is an SGraphPlottingMethod of the working axis.</summary>
    Public Class SPlotItems
        Inherits PlotItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public Property Method() As SGraphPlottingMethod
            Get
                Return CType(State.Method.GetValue(State.WorkingAxis), SGraphPlottingMethod)
            End Get
            Set(ByVal value As SGraphPlottingMethod)
                State.Method.SetValue(State.WorkingAxis, CInt(value))
            End Set
        End Property
    End Class

    Public Class GridOptionItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public Property MultiAxisStyle() As MultiAxisStyle
            Get
                Return State.MultiAxisStyle
            End Get
            Set(ByVal value As MultiAxisStyle)
                State.MultiAxisStyle = value
            End Set
        End Property
        Public Property MultiAxesSeparators() As MultiAxesSeparators
            Get
                Return State.MultiAxesSeparators
            End Get
            Set(ByVal value As MultiAxesSeparators)
                State.MultiAxesSeparators = value
            End Set
        End Property
    End Class

    ''' <summary>Y scale of the working axis, and the contour step.</summary>
    Public Class GridConfigureItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public Property ManualScaleControlY() As ManualScaleControl
            Get
                Return State.ManualScaleControlY.GetValue(State.WorkingAxis)
            End Get
            Set(ByVal value As ManualScaleControl)
                State.ManualScaleControlY.SetValue(State.WorkingAxis, value)
            End Set
        End Property
        Public Property ManualMinY() As Double
            Get
                Return State.ManualMinY.GetValue(State.WorkingAxis)
            End Get
            Set(ByVal value As Double)
                State.ManualMinY.SetValue(State.WorkingAxis, value)
            End Set
        End Property
        Public Property ManualMaxY() As Double
            Get
                Return State.ManualMaxY.GetValue(State.WorkingAxis)
            End Get
            Set(ByVal value As Double)
                State.ManualMaxY.SetValue(State.WorkingAxis, value)
            End Set
        End Property
        Public Property ManualZAxisLine() As Double
            Get
                Return State.ManualZAxisLine
            End Get
            Set(ByVal value As Double)
                State.ManualZAxisLine = value
            End Set
        End Property
        Public Property AutoMinMaxPadding() As Integer
            Get
                Return State.AutoMinMaxPadding
            End Get
            Set(ByVal value As Integer)
                State.AutoMinMaxPadding = value
            End Set
        End Property
    End Class

    Public Class GridItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public Property WorkingAxis() As Integer
            Get
                Return State.WorkingAxis
            End Get
            Set(ByVal value As Integer)
                State.WorkingAxis = value
            End Set
        End Property
        Public ReadOnly Property MultiAxesSubsets() As ValueList(Of Integer)
            Get
                Return State.MultiAxesSubsets
            End Get
        End Property
        Public ReadOnly Property MultiAxesProportions() As ValueList(Of Double)
            Get
                Return State.MultiAxesProportions
            End Get
        End Property
        Public ReadOnly Property OverlapMultiAxes() As ValueList(Of Integer)
            Get
                Return State.OverlapMultiAxes
            End Get
        End Property
        Public Property LineControl() As GridLineControl
            Get
                Return State.GridLineControl
            End Get
            Set(ByVal value As GridLineControl)
                State.GridLineControl = value
            End Set
        End Property
        Public Property InFront() As Boolean
            Get
                Return State.GridInFront
            End Get
            Set(ByVal value As Boolean)
                State.GridInFront = value
            End Set
        End Property
        Public ReadOnly Property [Option]() As GridOptionItems
            Get
                Return New GridOptionItems(m_Chart)
            End Get
        End Property
        Public ReadOnly Property Configure() As GridConfigureItems
            Get
                Return New GridConfigureItems(m_Chart)
            End Get
        End Property
    End Class

    Public Class UiAllowItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public Property Zooming() As AllowZooming
            Get
                Return State.AllowZooming
            End Get
            Set(ByVal value As AllowZooming)
                State.AllowZooming = value
            End Set
        End Property
        Public Property ZoomStyle() As ZoomStyle
            Get
                Return State.ZoomStyle
            End Get
            Set(ByVal value As ZoomStyle)
                State.ZoomStyle = value
            End Set
        End Property
        Public Property FocalRect() As Boolean
            Get
                Return State.FocalRect
            End Get
            Set(ByVal value As Boolean)
                State.FocalRect = value
            End Set
        End Property
        Public Property Customization() As Boolean
            Get
                Return State.AllowCustomization
            End Get
            Set(ByVal value As Boolean)
                State.AllowCustomization = value
            End Set
        End Property
    End Class

    Public Class CursorItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public Property Subset() As Integer
            Get
                Return State.CursorSubset
            End Get
            Set(ByVal value As Integer)
                State.CursorSubset = value
            End Set
        End Property
        Public Property Point() As Integer
            Get
                Return State.CursorPoint
            End Get
            Set(ByVal value As Integer)
                State.CursorPoint = value
            End Set
        End Property
        Public Property Mode() As CursorMode
            Get
                Return State.CursorMode
            End Get
            Set(ByVal value As CursorMode)
                State.CursorMode = value
            End Set
        End Property
        Public Property PromptStyle() As CursorPromptStyle
            Get
                Return State.CursorPromptStyle
            End Get
            Set(ByVal value As CursorPromptStyle)
                State.CursorPromptStyle = value
            End Set
        End Property
        Public Property PromptTracking() As Boolean
            Get
                Return State.CursorPromptTracking
            End Get
            Set(ByVal value As Boolean)
                State.CursorPromptTracking = value
            End Set
        End Property
        Public Property MouseCursorControl() As Boolean
            Get
                Return State.MouseCursorControl
            End Get
            Set(ByVal value As Boolean)
                State.MouseCursorControl = value
            End Set
        End Property
    End Class

    Public Class UiDialogItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public Property Axis() As Boolean
            Get
                Return State.DialogAxis
            End Get
            Set(ByVal value As Boolean)
                State.DialogAxis = value
            End Set
        End Property
        Public Property Style() As Boolean
            Get
                Return State.DialogStyle
            End Get
            Set(ByVal value As Boolean)
                State.DialogStyle = value
            End Set
        End Property
        Public Property Subsets() As Boolean
            Get
                Return State.DialogSubsets
            End Get
            Set(ByVal value As Boolean)
                State.DialogSubsets = value
            End Set
        End Property
    End Class

    Public Class MenuItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        ''' <summary>Texts of the custom menu; "|" is a separator. A click raises PeCustomMenu with the index.</summary>
        Public ReadOnly Property CustomMenuText() As ValueList(Of String)
            Get
                Return State.CustomMenuText
            End Get
        End Property
        Public ReadOnly Property CustomMenuLocation() As ValueList(Of CustomMenuLocation)
            Get
                Return State.CustomMenuLocation
            End Get
        End Property
        Public Property Help() As MenuControl
            Get
                Return State.MenuHelp
            End Get
            Set(ByVal value As MenuControl)
                State.MenuHelp = value
            End Set
        End Property
        Public Property MultiAxisStyle() As MenuControl
            Get
                Return State.MenuMultiAxisStyle
            End Get
            Set(ByVal value As MenuControl)
                State.MenuMultiAxisStyle = value
            End Set
        End Property
    End Class

    Public Class ScrollbarItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public Property ScrollingHorzZoom() As Boolean
            Get
                Return State.ScrollingHorzZoom
            End Get
            Set(ByVal value As Boolean)
                State.ScrollingHorzZoom = value
            End Set
        End Property
        Public Property ScrollingVertZoom() As Boolean
            Get
                Return State.ScrollingVertZoom
            End Get
            Set(ByVal value As Boolean)
                State.ScrollingVertZoom = value
            End Set
        End Property
        Public Property ScrollingScaleControl() As Boolean
            Get
                Return State.ScrollingScaleControl
            End Get
            Set(ByVal value As Boolean)
                State.ScrollingScaleControl = value
            End Set
        End Property
    End Class

    Public Class HotSpotItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public Property Data() As Boolean
            Get
                Return State.HotSpotData
            End Get
            Set(ByVal value As Boolean)
                State.HotSpotData = value
            End Set
        End Property
    End Class

    Public Class UserInterfaceItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public ReadOnly Property Allow() As UiAllowItems
            Get
                Return New UiAllowItems(m_Chart)
            End Get
        End Property
        Public ReadOnly Property Cursor() As CursorItems
            Get
                Return New CursorItems(m_Chart)
            End Get
        End Property
        Public ReadOnly Property Dialog() As UiDialogItems
            Get
                Return New UiDialogItems(m_Chart)
            End Get
        End Property
        Public ReadOnly Property Menu() As MenuItems
            Get
                Return New MenuItems(m_Chart)
            End Get
        End Property
        Public ReadOnly Property Scrollbar() As ScrollbarItems
            Get
                Return New ScrollbarItems(m_Chart)
            End Get
        End Property
        Public ReadOnly Property HotSpot() As HotSpotItems
            Get
                Return New HotSpotItems(m_Chart)
            End Get
        End Property
    End Class

    Public Class LegendItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public Property Show() As Boolean
            Get
                Return State.LegendShow
            End Get
            Set(ByVal value As Boolean)
                State.LegendShow = value
            End Set
        End Property
        Public Property Location() As LegendLocation
            Get
                Return State.LegendLocation
            End Get
            Set(ByVal value As LegendLocation)
                State.LegendLocation = value
            End Set
        End Property
        Public Property ContourStyle() As Boolean
            Get
                Return State.LegendContourStyle
            End Get
            Set(ByVal value As Boolean)
                State.LegendContourStyle = value
            End Set
        End Property
    End Class

    Public Class LineAnnotationItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public ReadOnly Property XAxis() As ValueList(Of Double)
            Get
                Return State.LineXAxis
            End Get
        End Property
        Public ReadOnly Property XAxisType() As ValueList(Of LineAnnotationType)
            Get
                Return State.LineXAxisType
            End Get
        End Property
        Public ReadOnly Property XAxisColor() As ValueList(Of Color)
            Get
                Return State.LineXAxisColor
            End Get
        End Property
        Public ReadOnly Property XAxisText() As ValueList(Of String)
            Get
                Return State.LineXAxisText
            End Get
        End Property
        Public ReadOnly Property YAxis() As ValueList(Of Double)
            Get
                Return State.LineYAxis
            End Get
        End Property
        Public ReadOnly Property YAxisType() As ValueList(Of LineAnnotationType)
            Get
                Return State.LineYAxisType
            End Get
        End Property
        Public ReadOnly Property YAxisColor() As ValueList(Of Color)
            Get
                Return State.LineYAxisColor
            End Get
        End Property
        Public ReadOnly Property YAxisText() As ValueList(Of String)
            Get
                Return State.LineYAxisText
            End Get
        End Property
        Public ReadOnly Property YAxisAxis() As ValueList(Of Integer)
            Get
                Return State.LineYAxisAxis
            End Get
        End Property
    End Class

    Public Class AnnotationItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        Public Property Show() As Boolean
            Get
                Return State.AnnotationShow
            End Get
            Set(ByVal value As Boolean)
                State.AnnotationShow = value
            End Set
        End Property
        Public ReadOnly Property Line() As LineAnnotationItems
            Get
                Return New LineAnnotationItems(m_Chart)
            End Get
        End Property
    End Class

    Public Class SpecialItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        ''' <summary>The handle Api.PEvset/PEvsetEx take to find this chart.</summary>
        Public ReadOnly Property HObject() As IntPtr
            Get
                Return m_Chart.Handle_Object
            End Get
        End Property
    End Class

    Public Class DialogFunctions
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        ''' <summary>Prints the chart through the WinForms print path (print dialog, then the page).</summary>
        Public Function Print(Optional ByVal blnShowDialog As Boolean = True, Optional ByVal intWidth As Integer = 0, Optional ByVal intHeight As Integer = 0) As Boolean
            Return m_Chart.PrintChart(blnShowDialog, intWidth, intHeight)
        End Function
        ''' <summary>Exports the chart data as tab-delimited text, or the picture as .png/.bmp.</summary>
        Public Function Export() As Boolean
            Return m_Chart.ExportWithDialog()
        End Function
        Public Sub Maximize()
            m_Chart.ShowMaximized()
        End Sub
        Public Function Customize(Optional ByVal pageId As PageIDs = PageIDs.Default) As Boolean
            ' pageId is ignored in this stub, so the customization dialog opens the same way for
            ' every page passed in, unlike ProEssentials, where it picks the page the dialog
            ' starts on.
            Return m_Chart.ShowCustomizeDialog()
        End Function
    End Class

    Public Class FunctionItems
        Inherits ItemsBase
        Friend Sub New(ByVal c As PeChartBase)
            MyBase.New(c)
        End Sub
        ''' <summary>Redraws the chart after data or layout changes.</summary>
        Public Sub ReinitializeResetImage()
            m_Chart.Invalidate()
        End Sub
        ''' <summary>Empties the chart back to its starting state.</summary>
        Public Sub Reset()
            m_Chart.State = New ChartState()
            m_Chart.Invalidate()
        End Sub
        Public Function SaveObjectToFile(ByVal strPath As String) As Boolean
            Return m_Chart.SaveStateToFile(strPath)
        End Function
        Public Function LoadObjectFromFile(ByVal strPath As String) As Boolean
            Return m_Chart.LoadStateFromFile(strPath)
        End Function
        Public ReadOnly Property Dialog() As DialogFunctions
            Get
                Return New DialogFunctions(m_Chart)
            End Get
        End Property
    End Class

End Namespace
