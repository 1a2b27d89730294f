' Stand-in for Gigasoft ProEssentials: the Pego (graph) and Pesgo (scientific graph) controls and the
' Api calls the suite makes. A plain WinForms control: it keeps the subsets and points it is given and
' draws them simply (axes, lines, points, bars, annotation lines, titles, legend). Its dialogs print
' through the WinForms print path, export the data as text, show the chart in a larger window, and
' edit the titles.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports Gigasoft.ProEssentials.Enums
Imports Gigasoft.ProEssentials.EventArg

Namespace Global.Gigasoft.ProEssentials

    Public Class PeChartBase
        Inherits System.Windows.Forms.Control

        Private Shared ReadOnly s_Charts As New Dictionary(Of IntPtr, PeChartBase)
        Private Shared s_NextHandle As Integer = 1000

        Friend State As New ChartState()
        Friend ReadOnly Handle_Object As IntPtr

        Private m_Layout As ChartLayout
        Private ReadOnly m_Menu As New ContextMenuStrip()

        Public Event PeCustomMenu As EventHandler(Of CustomMenuEventArgs)
        Public Event PeMainTitle As EventHandler(Of TitleHotSpotEventArgs)
        Public Event PeSubTitle As EventHandler(Of TitleHotSpotEventArgs)
        Public Event PeXAxisLabel As EventHandler(Of XAxisLabelEventArgs)
        Public Event PeYAxisLabel As EventHandler(Of YAxisLabelEventArgs)
        Public Event PeXAxis As EventHandler(Of XAxisEventArgs)
        Public Event PeYAxis As EventHandler(Of YAxisEventArgs)
        Public Event PeDataHotSpot As EventHandler(Of DataHotSpotEventArgs)
        Public Event PeCursorMoved As EventHandler
        Public Event PeXAxisAnnotHotSpot As EventHandler(Of GraphAnnotHotSpotEventArgs)
        Public Event PeYAxisAnnotHotSpot As EventHandler(Of GraphAnnotHotSpotEventArgs)
        Public Event PeSubsetHotSpot As EventHandler(Of SubsetHotSpotEventArgs)

        Public Sub New()
            SyncLock s_Charts
                s_NextHandle += 1
                Handle_Object = New IntPtr(s_NextHandle)
                s_Charts(Handle_Object) = Me
            End SyncLock
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            SyncLock s_Charts
                s_Charts.Remove(Handle_Object)
            End SyncLock
            If disposing Then m_Menu.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Friend Shared Function FromHandle(ByVal h As IntPtr) As PeChartBase
            SyncLock s_Charts
                If s_Charts.ContainsKey(h) Then Return s_Charts(h)
            End SyncLock
            Return Nothing
        End Function

        Public ReadOnly Property PeData() As DataItems
            Get
                Return New DataItems(Me)
            End Get
        End Property
        Public ReadOnly Property PeString() As TextItems
            Get
                Return New TextItems(Me)
            End Get
        End Property
        Public ReadOnly Property PeColor() As ColorItems
            Get
                Return New ColorItems(Me)
            End Get
        End Property
        Public ReadOnly Property PeFont() As FontItems
            Get
                Return New FontItems(Me)
            End Get
        End Property
        Public ReadOnly Property PeConfigure() As ConfigureItems
            Get
                Return New ConfigureItems(Me)
            End Get
        End Property
        Public ReadOnly Property PeGrid() As GridItems
            Get
                Return New GridItems(Me)
            End Get
        End Property
        Public ReadOnly Property PeUserInterface() As UserInterfaceItems
            Get
                Return New UserInterfaceItems(Me)
            End Get
        End Property
        Public ReadOnly Property PeLegend() As LegendItems
            Get
                Return New LegendItems(Me)
            End Get
        End Property
        Public ReadOnly Property PeAnnotation() As AnnotationItems
            Get
                Return New AnnotationItems(Me)
            End Get
        End Property
        Public ReadOnly Property PeSpecial() As SpecialItems
            Get
                Return New SpecialItems(Me)
            End Get
        End Property
        Public ReadOnly Property PeFunction() As FunctionItems
            Get
                Return New FunctionItems(Me)
            End Get
        End Property

        ''' <summary>True for the scientific graph, whose points stand at their X values.</summary>
        Protected Overridable ReadOnly Property UsesXValues() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overridable Function CreateSameKind() As PeChartBase
            Return New PeChartBase()
        End Function

#Region " data access "

        Private Function XArray() As DataArray
            If State.UsingXDataii Then Return State.Xii
            Return State.X
        End Function

        Private Function YArray() As DataArray
            If State.UsingYDataii Then Return State.Yii
            Return State.Y
        End Function

        ''' <summary>The X and Y of a point; False where the point was never given.</summary>
        Friend Function TryGetPoint(ByVal intSubset As Integer, ByVal intPoint As Integer, ByRef dblX As Double, ByRef dblY As Double) As Boolean
            Dim intPoints As Integer = Math.Max(State.Points, 1)
            Dim intFlat As Integer = intSubset * intPoints + intPoint
            If Not YArray().IsSet(intFlat) Then Return False
            dblY = YArray().GetFlat(intFlat)
            If State.NullDataValue <> 0 AndAlso dblY = State.NullDataValue Then Return False
            If UsesXValues() Then
                Dim ax As DataArray = XArray()
                If ax.IsSet(intFlat) Then
                    dblX = ax.GetFlat(intFlat)
                ElseIf ax.IsSet(intPoint) AndAlso Not State.SubsetByPoint Then
                    dblX = ax.GetFlat(intPoint)
                Else
                    dblX = intPoint + 1
                End If
            Else
                dblX = intPoint + 1
            End If
            Return True
        End Function

        ''' <summary>Api.PEvset/PEvsetEx: copies an array into the data the property number names.</summary>
        Friend Sub SetDataBlock(ByVal intProperty As Integer, ByVal intStart As Integer, ByVal intCount As Integer, ByVal objData As Object)
            Dim target As DataArray
            Select Case intProperty
                Case 3013 : target = State.Xii
                Case 3014 : target = State.Yii
                Case 2135 : target = State.X
                Case 2140 : target = State.Y
                Case 2900 : target = State.Z
                Case Else
                    ' Only these five data arrays are accepted here, and every other property
                    ' number throws. ProEssentials' PEvset sets any array property of the object,
                    ' string arrays such as labels included.
                    Throw New ArgumentException("Property " & intProperty & " is not kept by this chart.")
            End Select
            Dim arr As Array = TryCast(objData, Array)
            If arr Is Nothing Then Exit Sub
            Dim n As Integer = Math.Min(intCount, arr.Length)
            For i As Integer = 0 To n - 1
                target.SetFlat(intStart + i, Convert.ToDouble(arr.GetValue(i)))
            Next
        End Sub

#End Region

#Region " drawing "

        Private Class AxisBox
            Public Rect As Rectangle
            Public FirstSubset As Integer
            Public SubsetCount As Integer
            Public MinY As Double
            Public MaxY As Double
            Public Axis As Integer
        End Class

        Private Class ChartLayout
            Public TitleRect As Rectangle
            Public SubTitleRect As Rectangle
            Public XLabelRect As Rectangle
            Public LegendRects As New List(Of KeyValuePair(Of Integer, Rectangle))
            Public Axes As New List(Of AxisBox)
            Public MinX As Double
            Public MaxX As Double
            Public PlotLeft As Integer
            Public PlotRight As Integer
        End Class

        Private Function BaseFontSize() As Single
            Select Case State.FontSize
                Case FontSize.Large : Return 10.0F
                Case FontSize.Small : Return 7.5F
                Case Else : Return 8.5F
            End Select
        End Function

        Friend Function SubsetColor(ByVal intSubset As Integer) As Color
            Dim c As Color = State.SubsetColors(intSubset)
            If c.IsEmpty OrElse c.A = 0 Then c = State.PlotSubsetColors(intSubset)
            If c.IsEmpty OrElse c.A = 0 Then
                Dim palette() As Color = {Color.DarkBlue, Color.DarkRed, Color.DarkGreen, Color.DarkOrange, Color.Purple, Color.Teal, Color.Brown, Color.Black}
                c = palette(intSubset Mod palette.Length)
            End If
            Return c
        End Function

        ''' <summary>The method of a subset: its own PePlot.Methods entry if given, else its axis's method.</summary>
        Private Function SubsetMethod(ByVal intSubset As Integer, ByVal intAxis As Integer) As Integer
            If intSubset < State.Methods.Length() AndAlso State.Methods(intSubset) <> 0 Then
                Return State.Methods(intSubset) Mod 1000
            End If
            Return State.Method.GetValue(intAxis)
        End Function

        Private Function FormatX(ByVal dblX As Double) As String
            If State.DateTimeMode Then
                Try
                    Dim d As DateTime = DateTime.FromOADate(dblX)
                    If d.TimeOfDay.TotalSeconds = 0 Then Return d.ToString("yyyy-MM-dd")
                    Return d.ToString("yyyy-MM-dd HH:mm")
                Catch
                    Return dblX.ToString("0.##")
                End Try
            End If
            Return FormatY(dblX)
        End Function

        Private Function FormatY(ByVal dblY As Double) As String
            Select Case State.Precision
                Case DataPrecision.NoDecimals : Return dblY.ToString("0")
                Case DataPrecision.OneDecimal : Return dblY.ToString("0.0")
                Case Else : Return dblY.ToString("0.00")
            End Select
        End Function

        Private Function BuildLayout(ByVal g As Graphics, ByVal rc As Rectangle) As ChartLayout
            Dim L As New ChartLayout()
            Dim f As New Font("Arial", BaseFontSize())
            Dim lineH As Integer = CInt(Math.Ceiling(f.GetHeight(g))) + 2
            Dim top As Integer = rc.Top + 4
            If Len(State.MainTitle) > 0 Then
                L.TitleRect = New Rectangle(rc.Left, top, rc.Width, lineH + 2)
                top += lineH + 2
            End If
            If Len(State.SubTitle) > 0 Then
                L.SubTitleRect = New Rectangle(rc.Left, top, rc.Width, lineH)
                top += lineH
            End If
            top += 4
            Dim bottom As Integer = rc.Bottom - 4
            Dim nSubsets As Integer = Math.Max(State.Subsets, 1)
            If State.LegendShow AndAlso State.SubsetLabels.Length() > 0 Then
                bottom -= lineH
                Dim x As Integer = rc.Left + 10
                For s As Integer = 0 To nSubsets - 1
                    Dim strLabel As String = State.SubsetLabels(s)
                    If Len(strLabel) = 0 Then Continue For
                    Dim w As Integer = CInt(g.MeasureString(strLabel, f).Width) + 18
                    L.LegendRects.Add(New KeyValuePair(Of Integer, Rectangle)(s, New Rectangle(x, bottom, w, lineH)))
                    x += w + 8
                Next
            End If
            If Len(State.XAxisLabel) > 0 Then
                bottom -= lineH
                L.XLabelRect = New Rectangle(rc.Left, bottom, rc.Width, lineH)
            End If
            bottom -= lineH + 4 ' x tick labels
            L.PlotLeft = rc.Left + 70
            L.PlotRight = rc.Right - 15
            If L.PlotRight <= L.PlotLeft + 10 Then L.PlotRight = L.PlotLeft + 10
            If bottom <= top + 10 Then bottom = top + 10

            ' axes: MultiAxesSubsets groups the subsets, MultiAxesProportions shares the height
            Dim groups As New List(Of Integer)
            Dim intUsed As Integer = 0
            For i As Integer = 0 To State.MultiAxesSubsets.Length() - 1
                If State.MultiAxesSubsets(i) > 0 AndAlso intUsed < nSubsets Then
                    groups.Add(Math.Min(State.MultiAxesSubsets(i), nSubsets - intUsed))
                    intUsed += groups(groups.Count - 1)
                End If
            Next
            If groups.Count = 0 Then groups.Add(nSubsets) Else If intUsed < nSubsets Then groups(groups.Count - 1) += nSubsets - intUsed
            Dim total As Double = 0
            For i As Integer = 0 To groups.Count - 1
                Dim p As Double = State.MultiAxesProportions(i)
                If p <= 0 Then p = 1.0 / groups.Count
                total += p
            Next
            Dim y As Double = top
            Dim first As Integer = 0
            For i As Integer = 0 To groups.Count - 1
                Dim p As Double = State.MultiAxesProportions(i)
                If p <= 0 Then p = 1.0 / groups.Count
                Dim h As Double = (bottom - top) * p / total
                Dim ab As New AxisBox()
                ab.Axis = i
                ab.FirstSubset = first
                ab.SubsetCount = groups(i)
                ab.Rect = New Rectangle(L.PlotLeft, CInt(y), L.PlotRight - L.PlotLeft, Math.Max(CInt(h) - 6, 4))
                L.Axes.Add(ab)
                y += h
                first += groups(i)
            Next

            ' scales
            L.MinX = Double.MaxValue : L.MaxX = Double.MinValue
            For Each ab As AxisBox In L.Axes
                ab.MinY = Double.MaxValue : ab.MaxY = Double.MinValue
                For s As Integer = ab.FirstSubset To ab.FirstSubset + ab.SubsetCount - 1
                    For pt As Integer = 0 To State.Points - 1
                        Dim dx, dy As Double
                        If TryGetPoint(s, pt, dx, dy) Then
                            L.MinX = Math.Min(L.MinX, dx) : L.MaxX = Math.Max(L.MaxX, dx)
                            ab.MinY = Math.Min(ab.MinY, dy) : ab.MaxY = Math.Max(ab.MaxY, dy)
                        End If
                    Next
                Next
                If State.ManualScaleControlY.GetValue(ab.Axis) = ManualScaleControl.MinMax AndAlso State.ManualScaleControlY.IsSet(ab.Axis) Then
                    ab.MinY = State.ManualMinY.GetValue(ab.Axis)
                    ab.MaxY = State.ManualMaxY.GetValue(ab.Axis)
                End If
                If ab.MinY > ab.MaxY Then ab.MinY = 0 : ab.MaxY = 1
                Dim intMethod As Integer = State.Method.GetValue(ab.Axis)
                If intMethod = SGraphPlottingMethod.Bar AndAlso ab.MinY > 0 Then ab.MinY = 0
                If ab.MaxY = ab.MinY Then ab.MaxY += 1 : ab.MinY -= 1
                Dim pad As Double = (ab.MaxY - ab.MinY) * 0.05
                ab.MinY -= pad : ab.MaxY += pad
            Next
            If L.MinX > L.MaxX Then L.MinX = 0 : L.MaxX = 1
            If L.MaxX = L.MinX Then L.MaxX += 1 : L.MinX -= 1
            If Not UsesXValues() Then L.MinX -= 0.5 : L.MaxX += 0.5
            f.Dispose()
            Return L
        End Function

        Private Function ToScreenX(ByVal L As ChartLayout, ByVal dblX As Double) As Single
            Return CSng(L.PlotLeft + (dblX - L.MinX) / (L.MaxX - L.MinX) * (L.PlotRight - L.PlotLeft))
        End Function

        Private Function ToScreenY(ByVal ab As AxisBox, ByVal dblY As Double) As Single
            Return CSng(ab.Rect.Bottom - (dblY - ab.MinY) / (ab.MaxY - ab.MinY) * ab.Rect.Height)
        End Function

        Private Shared Function AnnotationPen(ByVal c As Color, ByVal t As LineAnnotationType) As Pen
            If c.IsEmpty OrElse c.A = 0 Then c = Color.Gray
            Dim w As Single = 1
            Select Case t
                Case LineAnnotationType.MediumSolid, LineAnnotationType.MediumThinSolid : w = 2
                Case LineAnnotationType.MediumThickSolid, LineAnnotationType.ThickSolid : w = 3
                Case LineAnnotationType.ExtraThickSolid : w = 4
            End Select
            Dim pen As New Pen(c, w)
            Select Case t
                Case LineAnnotationType.Dash : pen.DashStyle = DashStyle.Dash
                Case LineAnnotationType.Dot : pen.DashStyle = DashStyle.Dot
                Case LineAnnotationType.DashDot : pen.DashStyle = DashStyle.DashDot
                Case LineAnnotationType.DashDotDot : pen.DashStyle = DashStyle.DashDotDot
            End Select
            Return pen
        End Function

        ''' <summary>Draws the whole chart into rc; used by the screen, the printer and picture export.</summary>
        Friend Sub DrawChart(ByVal g As Graphics, ByVal rc As Rectangle)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.FillRectangle(Brushes.White, rc)
            Dim L As ChartLayout = BuildLayout(g, rc)
            m_Layout = L
            Dim f As New Font("Arial", BaseFontSize())
            Dim fTitle As New Font("Arial", BaseFontSize() + 2, If(State.MainTitleBold, FontStyle.Bold, FontStyle.Regular))
            Dim fSub As New Font("Arial", BaseFontSize() + 1, If(State.SubTitleBold, FontStyle.Bold, FontStyle.Regular))
            Dim fLabel As New Font("Arial", BaseFontSize(), If(State.LabelBold, FontStyle.Bold, FontStyle.Regular))
            Dim center As New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
            Try
                If Len(State.MainTitle) > 0 Then g.DrawString(State.MainTitle, fTitle, Brushes.Black, L.TitleRect, center)
                If Len(State.SubTitle) > 0 Then g.DrawString(State.SubTitle, fSub, Brushes.DimGray, L.SubTitleRect, center)
                If Len(State.XAxisLabel) > 0 Then g.DrawString(State.XAxisLabel, fLabel, Brushes.Black, L.XLabelRect, center)

                For Each ab As AxisBox In L.Axes
                    g.FillRectangle(Brushes.WhiteSmoke, ab.Rect)
                    ' grid and y ticks
                    For k As Integer = 0 To 4
                        Dim v As Double = ab.MinY + (ab.MaxY - ab.MinY) * k / 4
                        Dim sy As Single = ToScreenY(ab, v)
                        If State.GridLineControl <> GridLineControl.None Then g.DrawLine(Pens.Gainsboro, ab.Rect.Left, sy, ab.Rect.Right, sy)
                        Dim strV As String = FormatY(v)
                        Dim sz As SizeF = g.MeasureString(strV, f)
                        g.DrawString(strV, f, Brushes.Black, ab.Rect.Left - sz.Width - 2, sy - sz.Height / 2)
                    Next
                    Dim strYLabel As String = State.YAxisLabel.GetValue(ab.Axis)
                    If Len(strYLabel) > 0 Then
                        Dim st As GraphicsState = g.Save()
                        g.TranslateTransform(L.PlotLeft - 62, ab.Rect.Top + ab.Rect.Height / 2.0F)
                        g.RotateTransform(-90)
                        g.DrawString(strYLabel, fLabel, Brushes.Black, New RectangleF(-ab.Rect.Height / 2.0F, -2, ab.Rect.Height, 16), center)
                        g.Restore(st)
                    End If
                    g.DrawRectangle(Pens.Black, ab.Rect)

                    ' subsets
                    Dim oldClip As Region = g.Clip
                    g.SetClip(ab.Rect)
                    For s As Integer = ab.FirstSubset To ab.FirstSubset + ab.SubsetCount - 1
                        Dim c As Color = SubsetColor(s)
                        Dim intMethod As Integer = SubsetMethod(s, ab.Axis)
                        Dim pts As New List(Of PointF)
                        For pt As Integer = 0 To State.Points - 1
                            Dim dx, dy As Double
                            If TryGetPoint(s, pt, dx, dy) Then pts.Add(New PointF(ToScreenX(L, dx), ToScreenY(ab, dy)))
                        Next
                        If pts.Count = 0 Then Continue For
                        Select Case intMethod
                            ' Area is filled here as one bar per point, whereas ProEssentials
                            ' fills the region under the line. Each bar is 60% of a point's share
                            ' of the plot width, and at least 2 pixels wide.
                            Case SGraphPlottingMethod.Bar, GraphPlottingMethod.OverlappedBar, SGraphPlottingMethod.Area
                                Dim barW As Single = Math.Max(2.0F, CSng(ab.Rect.Width / Math.Max(State.Points, 1) * 0.6))
                                Dim y0 As Single = ToScreenY(ab, Math.Max(ab.MinY, Math.Min(0, ab.MaxY)))
                                Using br As New SolidBrush(c)
                                    For Each p As PointF In pts
                                        g.FillRectangle(br, p.X - barW / 2, Math.Min(p.Y, y0), barW, Math.Abs(y0 - p.Y))
                                    Next
                                End Using
                            Case SGraphPlottingMethod.Point, SGraphPlottingMethod.ContourColors
                                DrawMarkers(g, pts, c)
                            ' Every other method is drawn here as straight segments between the
                            ' points, spline methods included, where ProEssentials draws a
                            ' smoothed curve for them.
                            Case Else
                                If pts.Count > 1 Then
                                    Using pen As New Pen(c, 1.5F)
                                        g.DrawLines(pen, pts.ToArray())
                                    End Using
                                End If
                                If intMethod = SGraphPlottingMethod.PointsPlusLine OrElse intMethod = SGraphPlottingMethod.PointsPlusSpline OrElse State.MarkDataPoints OrElse pts.Count = 1 Then
                                    DrawMarkers(g, pts, c)
                                End If
                        End Select
                    Next
                    ' horizontal annotation lines of this axis
                    If State.AnnotationShow OrElse State.LineYAxis.Length() > 0 Then
                        For i As Integer = 0 To State.LineYAxis.Length() - 1
                            If State.LineYAxisAxis(i) <> ab.Axis Then Continue For
                            Dim sy As Single = ToScreenY(ab, State.LineYAxis(i))
                            Using pen As Pen = AnnotationPen(State.LineYAxisColor(i), State.LineYAxisType(i))
                                g.DrawLine(pen, ab.Rect.Left, sy, ab.Rect.Right, sy)
                            End Using
                            If Len(State.LineYAxisText(i)) > 0 Then g.DrawString(State.LineYAxisText(i), f, Brushes.Black, ab.Rect.Left + 2, sy - 14)
                        Next
                    End If
                    For i As Integer = 0 To State.LineXAxis.Length() - 1
                        Dim sx As Single = ToScreenX(L, State.LineXAxis(i))
                        Using pen As Pen = AnnotationPen(State.LineXAxisColor(i), State.LineXAxisType(i))
                            g.DrawLine(pen, sx, ab.Rect.Top, sx, ab.Rect.Bottom)
                        End Using
                        If Len(State.LineXAxisText(i)) > 0 Then g.DrawString(State.LineXAxisText(i), f, Brushes.Black, sx + 2, ab.Rect.Top + 2)
                    Next
                    ' the data cursor
                    If State.CursorMode = CursorMode.DataCross AndAlso State.CursorSubset >= ab.FirstSubset AndAlso State.CursorSubset < ab.FirstSubset + ab.SubsetCount Then
                        Dim dx, dy As Double
                        If TryGetPoint(State.CursorSubset, State.CursorPoint, dx, dy) Then
                            Dim sx As Single = ToScreenX(L, dx), sy As Single = ToScreenY(ab, dy)
                            g.DrawLine(Pens.Gray, sx, ab.Rect.Top, sx, ab.Rect.Bottom)
                            g.DrawLine(Pens.Gray, ab.Rect.Left, sy, ab.Rect.Right, sy)
                            If State.CursorPromptTracking Then g.DrawString(FormatX(dx) & ", " & FormatY(dy), f, Brushes.Black, sx + 4, sy - 16)
                        End If
                    End If
                    g.Clip = oldClip
                Next

                ' x ticks below the last axis
                If L.Axes.Count > 0 Then
                    Dim lastBox As Rectangle = L.Axes(L.Axes.Count - 1).Rect
                    If Not UsesXValues() AndAlso State.PointLabels.Length() > 0 Then
                        Dim stepN As Integer = Math.Max(1, CInt(Math.Ceiling(State.Points / Math.Max(1, lastBox.Width / 70))))
                        For pt As Integer = 0 To State.Points - 1 Step stepN
                            Dim strP As String = State.PointLabels(pt)
                            If Len(strP) = 0 Then Continue For
                            Dim sx As Single = ToScreenX(L, pt + 1)
                            Dim sz As SizeF = g.MeasureString(strP, f)
                            g.DrawString(strP, f, Brushes.Black, sx - sz.Width / 2, lastBox.Bottom + 2)
                        Next
                    Else
                        For k As Integer = 0 To 4
                            Dim v As Double = L.MinX + (L.MaxX - L.MinX) * k / 4
                            Dim strV As String = FormatX(v)
                            Dim sz As SizeF = g.MeasureString(strV, f)
                            Dim sx As Single = Math.Max(rc.Left, Math.Min(rc.Right - sz.Width, ToScreenX(L, v) - sz.Width / 2))
                            g.DrawString(strV, f, Brushes.Black, sx, lastBox.Bottom + 2)
                        Next
                    End If
                End If

                For Each kv As KeyValuePair(Of Integer, Rectangle) In L.LegendRects
                    Using br As New SolidBrush(SubsetColor(kv.Key))
                        g.FillRectangle(br, kv.Value.Left, kv.Value.Top + kv.Value.Height \ 2 - 4, 12, 8)
                    End Using
                    g.DrawString(State.SubsetLabels(kv.Key), f, Brushes.Black, kv.Value.Left + 16, kv.Value.Top)
                Next
            Finally
                f.Dispose() : fTitle.Dispose() : fSub.Dispose() : fLabel.Dispose() : center.Dispose()
            End Try
        End Sub

        Private Sub DrawMarkers(ByVal g As Graphics, ByVal pts As List(Of PointF), ByVal c As Color)
            Using br As New SolidBrush(c)
                For Each p As PointF In pts
                    g.FillEllipse(br, p.X - 2.5F, p.Y - 2.5F, 5, 5)
                Next
            End Using
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Try
                DrawChart(e.Graphics, ClientRectangle)
            Catch ex As Exception
                e.Graphics.DrawString(ex.Message, Font, Brushes.Red, 2, 2)
            End Try
            MyBase.OnPaint(e)
        End Sub

        ''' <summary>The chart as a picture of the given size.</summary>
        Private Function RenderBitmap(ByVal intWidth As Integer, ByVal intHeight As Integer) As Bitmap
            Dim bmp As New Bitmap(Math.Max(intWidth, 50), Math.Max(intHeight, 50))
            Using g As Graphics = Graphics.FromImage(bmp)
                DrawChart(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
            End Using
            Return bmp
        End Function

#End Region

#Region " mouse: cursor, hot spots, menu "

        ''' <summary>The nearest drawn point within a few pixels, or False.</summary>
        Friend Function HitPoint(ByVal pt As Point, ByRef intSubset As Integer, ByRef intPoint As Integer) As Boolean
            If m_Layout Is Nothing Then Return False
            Dim best As Double = 8 * 8
            Dim found As Boolean = False
            For Each ab As AxisBox In m_Layout.Axes
                If Not ab.Rect.Contains(pt) Then Continue For
                For s As Integer = ab.FirstSubset To ab.FirstSubset + ab.SubsetCount - 1
                    For p As Integer = 0 To State.Points - 1
                        Dim dx, dy As Double
                        If TryGetPoint(s, p, dx, dy) Then
                            Dim ddx As Double = ToScreenX(m_Layout, dx) - pt.X, ddy As Double = ToScreenY(ab, dy) - pt.Y
                            If ddx * ddx + ddy * ddy <= best Then
                                best = ddx * ddx + ddy * ddy : intSubset = s : intPoint = p : found = True
                            End If
                        End If
                    Next
                Next
            Next
            Return found
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button = MouseButtons.Right Then
                ShowChartMenu(e.Location)
                Exit Sub
            End If
            If e.Button <> MouseButtons.Left OrElse m_Layout Is Nothing Then Exit Sub
            HandleClick(e.Location, e.Clicks > 1)
        End Sub

        Friend Sub HandleClick(ByVal pt As Point, ByVal blnDouble As Boolean)
            Dim L As ChartLayout = m_Layout
            If L Is Nothing Then Exit Sub
            Dim s, p As Integer
            If HitPoint(pt, s, p) Then
                State.CursorSubset = s
                State.CursorPoint = p
                Invalidate()
                RaiseEvent PeCursorMoved(Me, EventArgs.Empty)
                If State.HotSpotData Then RaiseEvent PeDataHotSpot(Me, New DataHotSpotEventArgs(s, p, blnDouble))
                Exit Sub
            End If
            If L.TitleRect.Contains(pt) Then RaiseEvent PeMainTitle(Me, New TitleHotSpotEventArgs()) : Exit Sub
            If L.SubTitleRect.Contains(pt) Then RaiseEvent PeSubTitle(Me, New TitleHotSpotEventArgs()) : Exit Sub
            If L.XLabelRect.Contains(pt) Then RaiseEvent PeXAxisLabel(Me, New XAxisLabelEventArgs()) : Exit Sub
            For Each kv As KeyValuePair(Of Integer, Rectangle) In L.LegendRects
                If kv.Value.Contains(pt) Then RaiseEvent PeSubsetHotSpot(Me, New SubsetHotSpotEventArgs(kv.Key)) : Exit Sub
            Next
            For Each ab As AxisBox In L.Axes
                If pt.Y >= ab.Rect.Top AndAlso pt.Y <= ab.Rect.Bottom Then
                    If pt.X < L.PlotLeft - 45 Then
                        RaiseEvent PeYAxisLabel(Me, New YAxisLabelEventArgs(ab.Axis)) : Exit Sub
                    ElseIf pt.X < L.PlotLeft Then
                        RaiseEvent PeYAxis(Me, New YAxisEventArgs(ab.MinY + (ab.Rect.Bottom - pt.Y) / CDbl(ab.Rect.Height) * (ab.MaxY - ab.MinY))) : Exit Sub
                    ElseIf ab.Rect.Contains(pt) Then
                        For i As Integer = 0 To State.LineYAxis.Length() - 1
                            If State.LineYAxisAxis(i) = ab.Axis AndAlso Math.Abs(ToScreenY(ab, State.LineYAxis(i)) - pt.Y) <= 3 Then
                                RaiseEvent PeYAxisAnnotHotSpot(Me, New GraphAnnotHotSpotEventArgs(i)) : Exit Sub
                            End If
                        Next
                        For i As Integer = 0 To State.LineXAxis.Length() - 1
                            If Math.Abs(ToScreenX(L, State.LineXAxis(i)) - pt.X) <= 3 Then
                                RaiseEvent PeXAxisAnnotHotSpot(Me, New GraphAnnotHotSpotEventArgs(i)) : Exit Sub
                            End If
                        Next
                    End If
                End If
            Next
            If L.Axes.Count > 0 Then
                Dim lastBox As Rectangle = L.Axes(L.Axes.Count - 1).Rect
                If pt.Y > lastBox.Bottom AndAlso pt.X >= L.PlotLeft AndAlso pt.X <= L.PlotRight AndAlso Not L.XLabelRect.Contains(pt) Then
                    RaiseEvent PeXAxis(Me, New XAxisEventArgs(L.MinX + (pt.X - L.PlotLeft) / CDbl(L.PlotRight - L.PlotLeft) * (L.MaxX - L.MinX)))
                End If
            End If
        End Sub

        ''' <summary>The right-click menu: the custom items ("|" = separator), then export, print, maximize, customize.</summary>
        Private Sub ShowChartMenu(ByVal pt As Point)
            m_Menu.Items.Clear()
            For i As Integer = 0 To State.CustomMenuText.Length() - 1
                Dim strText As String = State.CustomMenuText(i)
                If strText Is Nothing Then Continue For
                If strText = "|" Then
                    m_Menu.Items.Add(New ToolStripSeparator())
                Else
                    Dim intIndex As Integer = i
                    m_Menu.Items.Add(strText, Nothing, Sub(sender, args) RaiseCustomMenu(intIndex))
                End If
            Next
            If m_Menu.Items.Count > 0 Then m_Menu.Items.Add(New ToolStripSeparator())
            m_Menu.Items.Add("Export...", Nothing, Sub(sender, args) ExportWithDialog())
            m_Menu.Items.Add("Print...", Nothing, Sub(sender, args) PrintChart(True, 0, 0))
            m_Menu.Items.Add("Maximize", Nothing, Sub(sender, args) ShowMaximized())
            If State.AllowCustomization Then m_Menu.Items.Add("Customize...", Nothing, Sub(sender, args) ShowCustomizeDialog())
            m_Menu.Show(Me, pt)
        End Sub

        ''' <summary>Raises PeCustomMenu as a click on custom menu item intIndex does.</summary>
        Public Sub RaiseCustomMenu(ByVal intIndex As Integer)
            RaiseEvent PeCustomMenu(Me, New CustomMenuEventArgs(intIndex))
        End Sub

#End Region

#Region " dialogs, files "

        ''' <summary>All points as tab-delimited text: subset label, point, X, Y.</summary>
        Private Function DataAsText() As String
            Dim sb As New System.Text.StringBuilder()
            sb.AppendLine("Subset" & vbTab & "Point" & vbTab & "X" & vbTab & "Y")
            For s As Integer = 0 To Math.Max(State.Subsets, 1) - 1
                Dim strLabel As String = State.SubsetLabels(s)
                If Len(strLabel) = 0 Then strLabel = CStr(s + 1)
                For p As Integer = 0 To State.Points - 1
                    Dim dx, dy As Double
                    If TryGetPoint(s, p, dx, dy) Then
                        sb.AppendLine(strLabel & vbTab & CStr(p + 1) & vbTab & FormatX(dx) & vbTab & dy.ToString(Globalization.CultureInfo.InvariantCulture))
                    End If
                Next
            Next
            Return sb.ToString()
        End Function

        Private Function ExportToFile(ByVal strPath As String) As Boolean
            Select Case Path.GetExtension(strPath).ToLowerInvariant()
                Case ".png", ".bmp", ".jpg"
                    Using bmp As Bitmap = RenderBitmap(Math.Max(Width, 640), Math.Max(Height, 480))
                        Dim fmt As Imaging.ImageFormat = Imaging.ImageFormat.Png
                        If strPath.ToLowerInvariant().EndsWith(".bmp") Then fmt = Imaging.ImageFormat.Bmp
                        If strPath.ToLowerInvariant().EndsWith(".jpg") Then fmt = Imaging.ImageFormat.Jpeg
                        bmp.Save(strPath, fmt)
                    End Using
                Case Else
                    File.WriteAllText(strPath, DataAsText())
            End Select
            Return True
        End Function

        Friend Function ExportWithDialog() As Boolean
            Using dlg As New SaveFileDialog()
                ' This dialog offers only tab-delimited text, PNG and BMP, though a typed .jpg
                ' name is also saved as JPEG by ExportToFile. ProEssentials' own export dialog
                ' offers more formats, metafiles among them, along with size and style options.
                dlg.Filter = "Text (tab delimited)|*.txt|Picture (PNG)|*.png|Picture (BMP)|*.bmp"
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return False
                Return ExportToFile(dlg.FileName)
            End Using
        End Function

        Friend Function PrintChart(ByVal blnShowDialog As Boolean, ByVal intWidth As Integer, ByVal intHeight As Integer) As Boolean
            Using doc As New Printing.PrintDocument()
                AddHandler doc.PrintPage, Sub(sender, e)
                                              Dim rc As Rectangle = e.MarginBounds
                                              If intWidth > 0 AndAlso intHeight > 0 Then rc = New Rectangle(rc.Left, rc.Top, Math.Min(rc.Width, intWidth), Math.Min(rc.Height, intHeight))
                                              DrawChart(e.Graphics, rc)
                                          End Sub
                If blnShowDialog Then
                    Using dlg As New PrintDialog()
                        dlg.Document = doc
                        If dlg.ShowDialog(Me) <> DialogResult.OK Then Return False
                    End Using
                End If
                doc.Print()
            End Using
            Return True
        End Function

        ''' <summary>The same chart (same data) in a large window of its own.</summary>
        Friend Sub ShowMaximized()
            Using frm As New Form()
                frm.Text = State.MainTitle
                frm.WindowState = FormWindowState.Maximized
                Dim c As PeChartBase = CreateSameKind()
                c.State = State
                c.Dock = DockStyle.Fill
                frm.Controls.Add(c)
                frm.ShowDialog(Me)
            End Using
            Invalidate()
        End Sub

        ''' <summary>A small dialog for the titles and axis label of axis 0.</summary>
        Friend Function ShowCustomizeDialog() As Boolean
            ' This dialog edits only the two titles and the labels of the X axis and Y axis 0.
            ' ProEssentials' customization dialog also covers styles, fonts, colors and plotting
            ' methods.
            Using frm As New Form()
                frm.Text = "Customize"
                frm.FormBorderStyle = FormBorderStyle.FixedDialog
                frm.ClientSize = New Size(360, 170)
                Dim names() As String = {"Main title", "Sub title", "X axis label", "Y axis label"}
                Dim values() As String = {State.MainTitle, State.SubTitle, State.XAxisLabel, State.YAxisLabel.GetValue(0)}
                Dim boxes(3) As TextBox
                For i As Integer = 0 To 3
                    frm.Controls.Add(New Label() With {.Text = names(i), .Location = New Point(8, 12 + i * 30), .AutoSize = True})
                    boxes(i) = New TextBox() With {.Text = values(i), .Location = New Point(110, 8 + i * 30), .Width = 240}
                    frm.Controls.Add(boxes(i))
                Next
                Dim ok As New Button() With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(194, 135)}
                Dim cancel As New Button() With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(275, 135)}
                frm.Controls.Add(ok) : frm.Controls.Add(cancel)
                frm.AcceptButton = ok : frm.CancelButton = cancel
                If frm.ShowDialog(Me) <> DialogResult.OK Then Return False
                State.MainTitle = boxes(0).Text
                State.SubTitle = boxes(1).Text
                State.XAxisLabel = boxes(2).Text
                State.YAxisLabel.SetValue(0, boxes(3).Text)
                Invalidate()
                Return True
            End Using
        End Function

        Friend Function SaveStateToFile(ByVal strPath As String) As Boolean
            ' The file is a .NET BinaryFormatter image of ChartState, not ProEssentials' own
            ' saved-object format, so files do not pass between this control and the real one.
            Using fs As New FileStream(strPath, FileMode.Create)
                Dim bf As New BinaryFormatter()
                bf.Serialize(fs, State)
            End Using
            Return True
        End Function

        Friend Function LoadStateFromFile(ByVal strPath As String) As Boolean
            Using fs As New FileStream(strPath, FileMode.Open, FileAccess.Read)
                Dim bf As New BinaryFormatter()
                bf.Binder = New StateBinder()
                Dim st As ChartState = CType(bf.Deserialize(fs), ChartState)
                st.Rejoin()
                State = st
            End Using
            Invalidate()
            Return True
        End Function

        ''' <summary>Reads back only the chart's own state types and the framework types they hold.</summary>
        Private Class StateBinder
            Inherits System.Runtime.Serialization.SerializationBinder
            Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
                Dim t As Type = Type.GetType(typeName & ", " & assemblyName, False)
                If t Is Nothing Then Throw New System.Runtime.Serialization.SerializationException("Unknown type " & typeName)
                If t.Assembly Is GetType(ChartState).Assembly OrElse t.Assembly Is GetType(Object).Assembly OrElse t.Assembly Is GetType(Color).Assembly Then Return t
                Throw New System.Runtime.Serialization.SerializationException("Type not allowed in a chart file: " & typeName)
            End Function
        End Class

#End Region

    End Class

    ''' <summary>The graph object: points stand at their index, PeString.PointLabels under them.</summary>
    Public Class Pego
        Inherits PeChartBase

        Public ReadOnly Property PePlot() As PlotItems
            Get
                Return New PlotItems(Me)
            End Get
        End Property

        Protected Overrides ReadOnly Property UsesXValues() As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides Function CreateSameKind() As PeChartBase
            Return New Pego()
        End Function
    End Class

    ''' <summary>The scientific graph: points stand at their X values (OLE dates when DateTimeMode).</summary>
    Public Class Pesgo
        Inherits PeChartBase

        Public ReadOnly Property PePlot() As SPlotItems
            Get
                Return New SPlotItems(Me)
            End Get
        End Property

        Protected Overrides Function CreateSameKind() As PeChartBase
            Return New Pesgo()
        End Function
    End Class

    ''' <summary>The property-number calls: 3013/3014 = Xii/Yii, 2135/2140/2900 = X/Y/Z data.</summary>
    Public NotInheritable Class Api
        Private Sub New()
        End Sub

        Public Shared Function PEvsetEx(ByVal hObject As IntPtr, ByVal nProperty As Integer, ByVal nStartIndex As Integer, ByVal nCount As Integer, ByVal lpData As Object, ByVal nFlag As Long) As Integer
            Dim c As PeChartBase = PeChartBase.FromHandle(hObject)
            If c Is Nothing Then Return 0
            c.SetDataBlock(nProperty, nStartIndex, nCount, lpData)
            Return 1
        End Function

        Public Shared Function PEvset(ByVal hObject As IntPtr, ByVal nProperty As Integer, ByVal lpData As Object, ByVal nCount As Integer) As Integer
            Return PEvsetEx(hObject, nProperty, 0, nCount, lpData, 0)
        End Function
    End Class

End Namespace
