' Stand-in for Gigasoft ProEssentials: the enums the suite's charts set. Values are named from the
' callers; the plotting-method numbers are the ones clsGraphSubset.cGigaSoftMethodIndex hands to PePlot.Methods.
Namespace Global.Gigasoft.ProEssentials.Enums

    Public Enum AllowZooming
        None = 0
        Horizontal = 1
        HorzAndVert = 3
    End Enum

    Public Enum ZoomStyle
        FramedRect = 0
        FilledRect = 1
        Transparent = 2
    End Enum

    Public Enum CursorMode
        NoCursor = 0
        DataCross = 1
    End Enum

    Public Enum CursorPromptStyle
        None = 0
        XYValues = 1
    End Enum

    Public Enum CustomMenuLocation
        Top = 0
        Bottom = 1
    End Enum

    Public Enum DataPrecision
        NoDecimals = 0
        OneDecimal = 1
        TwoDecimals = 2
    End Enum

    Public Enum DataShadows
        None = 0
    End Enum

    Public Enum FontSize
        Large = 0
        Medium = 1
        Small = 2
    End Enum

    Public Enum GraphPlottingMethod
        Line = 0
        Bar = 1
        OverlappedBar = 4
        PointsPlusLine = 17
    End Enum

    Public Enum SGraphPlottingMethod
        Line = 0
        Bar = 1
        Point = 2
        Area = 3
        PointsPlusSpline = 15
        PointsPlusLine = 17
        ContourColors = 30
    End Enum

    Public Enum GridLineControl
        Both = 0
        None = 1
    End Enum

    Public Enum LegendLocation
        Top = 0
        Bottom = 1
        Left = 2
    End Enum

    Public Enum LineAnnotationType
        Thin = 0
        ThinSolid = 1
        Dash = 2
        Dot = 3
        DashDot = 4
        DashDotDot = 5
        MediumSolid = 6
        ThickSolid = 7
        MediumThinSolid = 8
        MediumThickSolid = 9
        ExtraThickSolid = 10
        ExtraThinSolid = 11
    End Enum

    Public Enum ManualScaleControl
        None = 0
        MinMax = 1
    End Enum

    Public Enum MenuControl
        Show = 0
        Hide = 1
    End Enum

    Public Enum MultiAxesSeparators
        None = 0
        Thick = 1
    End Enum

    Public Enum MultiAxisStyle
        SeparateAxes = 0
        GroupAllAxes = 1
    End Enum

    Public Enum PageIDs
        [Default] = 0
    End Enum

    Public Enum QuickStyle
        LightNoBorder = 0
        MediumInset = 1
        MediumNoBorder = 2
    End Enum

    Public Enum TABorder
        None = 0
        Inset = 1
    End Enum

    Public Enum TextShadows
        NoShadows = 0
        [Shadows] = 1
        BoldText = 2
    End Enum

End Namespace
