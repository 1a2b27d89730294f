' Shows a contour map of one rectangular window of a 450 by 450 grid of elevation values, read
' from terrain.bin in the application's folder, in the Gigasoft ProEssentials scientific graph
' Pesgo1. On load, the form collapses its setup panel and then calls ChartDemo, which loads the
' file, extracts the window, scales the values, and sets the graph's data, colours and options
' before refreshing it. The toolbar buttons hand printing, exporting, maximizing and customizing
' to the graph's built-in dialogs. ShowPanel and the ShowSidePanel flag together toggle the setup
' group and resize the chart group to match.
Imports ADODB
Imports System.Drawing.Printing
Imports System.Drawing
Imports EltaTix
Imports gs = Gigasoft.ProEssentials
Imports gse = Gigasoft.ProEssentials.Enums

Imports RapidReportAPI_Net20
Imports System.IO
Namespace EPIPHINY
Public Class frmGraphView_Distribution
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Backs ShowSidePanel and records whether grpSetup is currently shown; ShowPanel reads it to
    ''' decide whether a resize is due.
    ''' </summary>
    Private m_blnShowPanel As Boolean
    Private WithEvents PrintDoc As PrintDocument
    Private currPage As Integer
    Private lastPage As Integer

    Private strCurrentOldDBName As String
    Private strConnection As String       ' The current connection string.
    ''' <summary>
    ''' Width in pixels that grpChart gives up when the setup panel is shown and takes back when it
    ''' is hidden.
    ''' </summary>
    Private Const c_Extra As Integer = 196

    Private Const c_ChartDate As Date = #12/31/1899#


#Region " Property Definition "

    Public Property ShowSidePanel() As Boolean

        Get
            Return m_blnShowPanel

        End Get
        Set(ByVal Value As Boolean)
            m_blnShowPanel = Value

        End Set
    End Property
#End Region

    ''' <summary>
    ''' Any exception from building the chart, such as a missing or short terrain.bin, ends up in
    ''' one message box and leaves the form open.
    ''' </summary>
    Private Sub frmGraphView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Marks the panel as shown first so that the following ShowPanel(False) passes its
            ' guard, hides grpSetup and widens grpChart by c_Extra.
            Me.ShowSidePanel = True
            Me.ShowPanel(False)
            Call ChartDemo()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Gigasoft graph error.")
        End Try

    End Sub
    ''' <summary>
    ''' Builds the contour data from a 51 by 51 window, rows 300 to 350 and columns 50 to 100,
    ''' giving Maxpts = 2601 points in 51 subsets of 51 points.
    ''' </summary>
    Private Sub ChartDemo()

        Dim i As Integer
        Dim Maxpts As Integer
        Dim row As Integer
        Dim col As Integer
        Dim iValue As Integer
        Dim LeftCol As Integer
        Dim rightCol As Integer
        Dim TopRow As Integer
        Dim botRow As Integer
        Dim nSubsets As Integer
        Dim nPoints As Integer
        Dim Value As Double
        Dim FileName As String
        Dim useIt As Boolean
        Dim rawData() As Int32
        Dim xData() As Single
        Dim yData() As Single
        Dim zData() As Single

        Dim str As FileStream
        Dim br As BinaryReader

        TopRow = 300
        botRow = 350
        nSubsets = botRow - TopRow + 1
        LeftCol = 50
        rightCol = 100
        nPoints = rightCol - LeftCol + 1
        Maxpts = nSubsets * nPoints
        ' ReDim takes an upper bound, so this gives 202501 slots, one more than the 450 * 450
        ' values read below.
        ReDim rawData(450 * 450)

        FileName = System.AppDomain.CurrentDomain.BaseDirectory + "\terrain.bin"
        ' Opening with FileMode.Open throws if the file is absent, and the Finally below closes
        ' the stream even if a read fails partway.
        str = New FileStream(FileName, FileMode.Open)
        Try
            br = New BinaryReader(str)

            ' Reads the grid in row-major order, 202500 Int32 values, so cell (row, col) is found
            ' at row * 450 + col.
            For i = 0 To 202499
                rawData(i) = br.ReadInt32()
            Next i
        Finally
            str.Close()
        End Try
        ReDim xData(Maxpts), yData(Maxpts), zData(Maxpts)

        Dim sub_ As Integer
        Dim pts As Integer
        sub_ = 0
        pts = 0
        Dim j As Integer
        Dim testValue As Double
        testValue = -9999999
        Dim minMaxIncr As Double
        minMaxIncr = 9999999
        ' Walks the whole grid but keeps only cells inside the window; pts counts kept cells and
        ' sub_ counts rows that held any.
        For row = 0 To 449
            For col = 0 To 449
                useIt = False
                If (row >= TopRow And row <= botRow) AndAlso (col >= LeftCol And col <= rightCol) Then
                    useIt = True
                    j = sub_ * nSubsets + pts
                    xData(j) = col + 1
                    yData(j) = row + 1
                    iValue = rawData(row * 450 + col)
                    ' Stored values are tenths, so a raw 1234 becomes a Z of 123.4.
                    zData(j) = CSng(iValue * 0.1)
                    ' testValue ends as the largest Z in the window and minMaxIncr as the
                    ' smallest; minMaxIncr is reused below as the contour increment.
                    If zData(j) > testValue Then
                        testValue = zData(j)
                    End If
                    If zData(j) < minMaxIncr Then
                        minMaxIncr = zData(j)
                    End If
                End If
                If useIt Then
                    pts = pts + 1
                End If
            Next col


            If useIt Then
                sub_ = sub_ + 1
            End If
        Next row
        Pesgo1.PeData.Subsets = nSubsets
        Pesgo1.PeData.Points = nPoints
        gs.Api.PEvset(Pesgo1.PeSpecial.HObject, 2135, xData, Maxpts)  ' X axis data values
        gs.Api.PEvset(Pesgo1.PeSpecial.HObject, 2140, yData, Maxpts)  ' Y axis data values
        gs.Api.PEvset(Pesgo1.PeSpecial.HObject, 2900, zData, Maxpts)  ' Z axis data values

        ' Turns the Z range into a contour-line step of roughly one ninety-eighth of the range,
        ' truncated and plus one; for example, max 270 and min 25 give 245 / 98 = 2.5, then 25,
        ' then 2, so the step is 3.
        minMaxIncr = (testValue - minMaxIncr) / 98
        minMaxIncr = minMaxIncr * 10
        minMaxIncr = Fix(Fix(minMaxIncr) / 10)
        minMaxIncr = minMaxIncr + 1
        Pesgo1.PeGrid.Configure.ManualZAxisLine = minMaxIncr

        ' The first 32 subset colours get a blue ramp and the next 32 a green ramp, giving the
        ' contour bands a layered scale from low to high.
        For i = 0 To 31
            Pesgo1.PeColor.SubsetColors(i) = Color.FromArgb(0, 31 + i * 7, 95 + i * 5)
            Pesgo1.PeColor.SubsetColors(i + 96 \ 3) = Color.FromArgb(0, 95 + i * 5, 0)
        Next i
        For i = 0 To 35
            Pesgo1.PeColor.SubsetColors(i + 96 \ 3 * 2) = Color.FromArgb(128 + i * 3, 128 + i * 3, 128 + i * 3)
        Next i
        ' Gives 100 shade entries a grey ramp from 50 to 248, in steps of 2 per entry.
        For i = 0 To 99
            Pesgo1.PeColor.SubsetShades(i) = Color.FromArgb(50 + i * 2, 50 + i * 2, 50 + i * 2)
        Next i
        Pesgo1.PeLegend.ContourStyle = True  ' Legend becomes a contour color bar
        Pesgo1.PePlot.Option.GraphDataLabels = True  ' Z Values printed in contour map
        Pesgo1.PeColor.BitmapGradientMode = True
        Pesgo1.PeColor.QuickStyle = gse.QuickStyle.MediumNoBorder

        Pesgo1.PeConfigure.BorderTypes = gse.TABorder.Inset
        Pesgo1.PePlot.Allow.ContourColors = True    ' Individual Rectangles of Colors
        Pesgo1.PePlot.Allow.ContourLines = True    ' Contour Lines Between random data points
        Pesgo1.PePlot.Allow.Line = False            ' disable other plot types
        Pesgo1.PePlot.Allow.Point = False
        Pesgo1.PePlot.Allow.Bar = False
        Pesgo1.PePlot.Allow.Area = False
        Pesgo1.PePlot.Allow.Spline = False
        Pesgo1.PePlot.Allow.PointsPlusLine = False
        Pesgo1.PePlot.Allow.PointsPlusSpline = False
        Pesgo1.PePlot.Allow.BestFitCurve = False
        Pesgo1.PePlot.Allow.BestFitLine = False
        Pesgo1.PePlot.Allow.Stick = False
        Pesgo1.PePlot.Method = gse.SGraphPlottingMethod.ContourColors  ' contour plotting method
        Pesgo1.PeLegend.Location = gse.LegendLocation.Left
        Pesgo1.PeGrid.InFront = True    ' put grids in front of data
        Pesgo1.PeGrid.LineControl = gse.GridLineControl.Both
        Pesgo1.PeConfigure.PrepareImages = True  ' for faster displays
        Pesgo1.PeConfigure.CacheBmp = True  ' for faster displays (more memory used)

        Pesgo1.PeUserInterface.Allow.ZoomStyle = gse.ZoomStyle.FramedRect
        Pesgo1.PeUserInterface.Allow.Zooming = gse.AllowZooming.HorzAndVert
        Pesgo1.PeString.MainTitle = "Distribution Contour Map of Parameter: "
        Pesgo1.PeString.SubTitle = "Observed date: "

        'ESTABLISH HOW MARKERS TRACK THE DATA AREA BOUNDARY ITSELF
        Pesgo1.PeGrid.Configure.AutoMinMaxPadding = 0

        ' The Small size set here is overridden by the Large size set just before the refresh.
        Pesgo1.PeFont.FontSize = gse.FontSize.Small
        Pesgo1.PeFont.Fixed = True

        Pesgo1.PeUserInterface.Dialog.Axis = False
        Pesgo1.PeUserInterface.Dialog.Style = False
        Pesgo1.PeUserInterface.Dialog.Subsets = False
        Pesgo1.PeUserInterface.Scrollbar.ScrollingVertZoom = True
        Pesgo1.PeUserInterface.Scrollbar.ScrollingHorzZoom = True
        Pesgo1.PeConfigure.TextShadows = gse.TextShadows.Shadows
        Pesgo1.PeFont.MainTitle.Bold = True
        Pesgo1.PeFont.SubTitle.Bold = True
        Pesgo1.PeFont.Label.Bold = True
        Pesgo1.PeFont.FontSize = gse.FontSize.Large
        ' Redraws the graph so that the data and settings above take effect together.
        Pesgo1.Refresh()

    End Sub

    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        Me.ShowPanel(False)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Opens the graph library's own print dialog; the numeric arguments are passed through
        ' unchanged.
        Pesgo1.PeFunction.Dialog.Print(True, 632, 482)
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Pesgo1.PeFunction.Dialog.Export()
    End Sub

    Private Sub btnMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMax.Click
        Pesgo1.PeFunction.Dialog.Maximize()
    End Sub

    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        Pesgo1.PeFunction.Dialog.Customize(gse.PageIDs.Default)
    End Sub

    ''' <summary>
    ''' Toggles the side panel according to the current flag, so repeated clicks switch between
    ''' shown and hidden.
    ''' </summary>
    Private Sub btnTools_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTools.Click
        If Me.ShowSidePanel Then
            Call Me.ShowPanel(False)
        Else
            Call Me.ShowPanel(True)
        End If
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows or hides grpSetup while shrinking or widening grpChart by c_Extra; each branch returns
    ''' early if the panel is already in the requested state, so the width never shifts twice in the
    ''' same direction.
    ''' </summary>
    Private Sub ShowPanel(ByVal blnGivenActionAsShow As Boolean)

        Select Case blnGivenActionAsShow
            Case True

                If Me.ShowSidePanel Then

                    Exit Sub
                End If

                Me.grpSetup.Visible = True
                ' The chart narrows by the width the panel takes up, so the two groups keep
                ' sharing the same horizontal space.
                Me.grpChart.Size = New System.Drawing.Size(Me.grpChart.Size.Width - c_Extra, Me.grpChart.Size.Height)
                Me.ShowSidePanel = True

            Case Else
                If Me.ShowSidePanel = False Then

                    Exit Sub
                End If
                ' Widens the chart before hiding the panel, giving back exactly the width taken
                ' when the panel was shown.
                Me.grpChart.Size = New System.Drawing.Size(Me.grpChart.Size.Width + c_Extra, Me.grpChart.Size.Height)
                Me.grpSetup.Visible = False
                Me.ShowSidePanel = False

        End Select

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

    End Sub

End Class
End Namespace
