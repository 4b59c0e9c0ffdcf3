' Stand-in for the chart control of System.Windows.Forms.DataVisualization, which Mono lacks (its
' Chart cannot even be built there). It holds only what the program uses: the properties that the
' designers and the code set, kept as plain properties, and a real plain chart behind them: named
' collections, points, automatic or fixed axis ranges, pixel/value conversions consistent with the
' paint, hit testing of points, a background image and saving as an image. No legends, no 3D.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Windows.Forms

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point = 0
        Line = 3
        Spline = 4
        StackedArea100 = 15
    End Enum

    Public Enum ChartDashStyle
        NotSet
        Dash
        DashDot
        DashDotDot
        Dot
        Solid
    End Enum

    Public Enum MarkerStyle
        None
        Square
        Circle
        Diamond
        Triangle
        Cross
    End Enum

    Public Enum ChartElementType
        [Nothing]
        PlottingArea
        DataPoint
    End Enum

    Public Enum AxisType
        Primary
        Secondary
    End Enum

    Public Enum AxisEnabled
        Auto
        [True]
        [False]
    End Enum

    Public Enum ChartImageAlignmentStyle
        TopLeft
        Top
        TopRight
        Right
        BottomRight
        Bottom
        BottomLeft
        Left
        Center
    End Enum

    Public Enum ChartImageWrapMode
        Tile
        TileFlipX
        TileFlipXY
        TileFlipY
        Unscaled
        Scaled
    End Enum

    Public Enum ChartImageFormat
        Jpeg
        Png
        Bmp
    End Enum

    Public Enum TextOrientation
        Auto
        Horizontal
        Rotated90
        Rotated270
        Stacked
    End Enum

    Public MustInherit Class ChartNamedElement
        Public Property Name As String = ""
        Friend Chart As Chart
    End Class

    ''' <summary>
    ''' A list whose items are also found by name.
    ''' </summary>
    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)
        Friend Chart As Chart

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                Dim found As T = FindByName(name)
                If found Is Nothing Then Throw New ArgumentException("No element named " & name)
                Return found
            End Get
        End Property

        Public Function FindByName(ByVal name As String) As T
            Return Me.FirstOrDefault(Function(x) x.Name = name)
        End Function

        ''' <summary>
        ''' A second element with a name already in the collection is added without complaint in
        ''' this stub, unlike the library collections, which throw an ArgumentException for a
        ''' duplicate name.
        ''' </summary>
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            item.Chart = Chart
            MyBase.InsertItem(index, item)
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub
    End Class

    Public Class ChartAreaCollection
        Inherits ChartNamedElementCollection(Of ChartArea)
    End Class

    Public Class SeriesCollection
        Inherits ChartNamedElementCollection(Of Series)
    End Class

    Public Class LegendCollection
        Inherits ChartNamedElementCollection(Of Legend)
    End Class

    Public Class NamedImagesCollection
        Inherits ChartNamedElementCollection(Of NamedImage)
    End Class

    Public Class Legend
        Inherits ChartNamedElement
        Public Property Enabled As Boolean = True
    End Class

    Public Class NamedImage
        Inherits ChartNamedElement
        Implements IDisposable
        Public Property Image As Image

        Public Sub New(ByVal name As String, ByVal image As Image)
            Me.Name = name
            Me.Image = image
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' A position in percent of its container. While Auto, it reports the position the chart lays
    ''' out.
    ''' </summary>
    Public Class ElementPosition
        Private fixedRect As New RectangleF(0, 0, 100, 100)
        Friend AutoRect As Func(Of RectangleF)
        Public Property Auto As Boolean = True

        Private ReadOnly Property Current As RectangleF
            Get
                Return If(Auto AndAlso AutoRect IsNot Nothing, AutoRect(), fixedRect)
            End Get
        End Property

        Public Property X As Single
            Get
                Return Current.X
            End Get
            Set(value As Single)
                fixedRect.X = value
                Auto = False
            End Set
        End Property

        Public Property Y As Single
            Get
                Return Current.Y
            End Get
            Set(value As Single)
                fixedRect.Y = value
                Auto = False
            End Set
        End Property

        Public Property Width As Single
            Get
                Return Current.Width
            End Get
            Set(value As Single)
                fixedRect.Width = value
                Auto = False
            End Set
        End Property

        Public Property Height As Single
            Get
                Return Current.Height
            End Get
            Set(value As Single)
                fixedRect.Height = value
                Auto = False
            End Set
        End Property

        Public Function ToRectangleF() As RectangleF
            Return Current
        End Function
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
        ''' <summary>
        ''' Interval, IntervalOffset and LineDashStyle are only stored here: the stub draws every
        ''' enabled major grid solid, at the axis interval, while the library spaces and dashes grid
        ''' lines by these properties.
        ''' </summary>
        Public Property Interval As Double
        Public Property IntervalOffset As Double
        Public Property LineColor As Color = Color.LightGray
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
    End Class

    Public Class LabelStyle
        Public Property Format As String = ""
    End Class

    Public Class StripLine
        Public Property BorderColor As Color
    End Class

    ''' <summary>
    ''' Interval, and roundToBoundary in SetCursorPixelPosition, are ignored in this stub, which
    ''' keeps the raw pixel; the library rounds the cursor position to the interval when asked.
    ''' </summary>
    Public Class Cursor
        Friend Area As ChartArea
        Friend PixelPosition As PointF = New PointF(Single.NaN, Single.NaN)
        Friend IsX As Boolean
        Public Property Interval As Double = 1
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property LineWidth As Integer = 1

        Public Sub SetCursorPixelPosition(ByVal point As PointF, ByVal roundToBoundary As Boolean)
            PixelPosition = point
            If Area.Chart IsNot Nothing Then Area.Chart.Invalidate()
        End Sub
    End Class

    Public Class Axis
        Friend Area As ChartArea
        Friend Kind As Integer ' 0 X, 1 Y, 2 Y2
        Private fixedMinimum As Double = Double.NaN
        Private fixedMaximum As Double = Double.NaN
        Private fixedInterval As Double = 0

        Public Property Title As String = ""
        ''' <summary>
        ''' TextOrientation, IsLabelAutoFit, IsMarksNextToAxis, LineColor, IntervalOffset, MinorGrid
        ''' and StripLines are only stored and never painted in this stub, unlike the library, which
        ''' draws strip lines, minor grids and axis lines and rotates titles and fits labels by
        ''' these settings.
        ''' </summary>
        Public Property TextOrientation As TextOrientation
        Public Property IsLabelAutoFit As Boolean = True
        Public Property IsMarksNextToAxis As Boolean = True
        Public Property IsStartedFromZero As Boolean = True
        Public Property IsReversed As Boolean
        Public Property Enabled As AxisEnabled = AxisEnabled.Auto
        Public Property LineColor As Color = Color.Black
        Public Property IntervalOffset As Double
        Public Property LabelStyle As New LabelStyle
        Public Property MajorGrid As New Grid
        Public Property MinorGrid As New Grid With {.Enabled = False}
        Public Property StripLines As New List(Of StripLine)

        ''' <summary>
        ''' NaN leaves the limit automatic, from the data.
        ''' </summary>
        Public Property Minimum As Double
            Get
                Return If(Double.IsNaN(fixedMinimum), AutoRange().Item1, fixedMinimum)
            End Get
            Set(value As Double)
                fixedMinimum = value
                Invalidate()
            End Set
        End Property

        Public Property Maximum As Double
            Get
                Return If(Double.IsNaN(fixedMaximum), AutoRange().Item2, fixedMaximum)
            End Get
            Set(value As Double)
                fixedMaximum = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' 0 or NaN leaves the interval automatic, about a fifth of the range.
        ''' </summary>
        Public Property Interval As Double
            Get
                If fixedInterval > 0 Then Return fixedInterval
                Return NiceStep(Maximum - Minimum)
            End Get
            Set(value As Double)
                fixedInterval = If(Double.IsNaN(value), 0, value)
                Invalidate()
            End Set
        End Property

        Private Sub Invalidate()
            If Area IsNot Nothing AndAlso Area.Chart IsNot Nothing Then Area.Chart.Invalidate()
        End Sub

        Friend ReadOnly Property IsShown As Boolean
            Get
                If Kind <> 2 Then Return Enabled <> AxisEnabled.False
                Return Enabled = AxisEnabled.True OrElse (Enabled = AxisEnabled.Auto AndAlso AxisSeries().Any())
            End Get
        End Property

        Private Shared Function NiceStep(ByVal range As Double) As Double
            If Not range > 0 OrElse Double.IsInfinity(range) Then Return 1
            Dim raw As Double = range / 5
            Dim magnitude As Double = 10 ^ Math.Floor(Math.Log10(raw))
            Dim n As Double = raw / magnitude
            Return magnitude * If(n <= 1, 1, If(n <= 2, 2, If(n <= 5, 5, 10)))
        End Function

        Friend Function AxisSeries() As IEnumerable(Of Series)
            If Area Is Nothing OrElse Area.Chart Is Nothing Then Return New Series() {}
            Return Area.Chart.Series.Where(Function(s) Area.Owns(s) AndAlso
                                               (Kind = 0 OrElse (Kind = 2) = (s.YAxisType = AxisType.Secondary)))
        End Function

        ''' <summary>
        ''' The automatic limits: the data range widened to whole intervals, from zero when
        ''' IsStartedFromZero and the data keep one sign. A fixed limit is kept.
        ''' </summary>
        Private Function AutoRange() As Tuple(Of Double, Double)
            Dim values As New List(Of Double)
            For Each s As Series In AxisSeries()
                For Each p As DataPoint In s.Points
                    If Not p.IsEmpty Then values.Add(If(Kind = 0, p.XValue, p.YValues(0)))
                Next
            Next
            values.RemoveAll(Function(v) Double.IsNaN(v) OrElse Double.IsInfinity(v))
            Dim low As Double = If(values.Count > 0, values.Min(), 0)
            Dim high As Double = If(values.Count > 0, values.Max(), 1)
            If Not Double.IsNaN(fixedMinimum) Then low = fixedMinimum
            If Not Double.IsNaN(fixedMaximum) Then high = fixedMaximum
            If IsStartedFromZero AndAlso Double.IsNaN(fixedMinimum) AndAlso low > 0 Then low = 0
            If IsStartedFromZero AndAlso Double.IsNaN(fixedMaximum) AndAlso high < 0 Then high = 0
            If high <= low Then
                If Double.IsNaN(fixedMaximum) Then high = low + 1 Else low = high - 1
            End If
            Dim stepValue As Double = If(fixedInterval > 0, fixedInterval, NiceStep(high - low))
            If Double.IsNaN(fixedMinimum) Then low = Math.Floor(low / stepValue) * stepValue
            If Double.IsNaN(fixedMaximum) Then high = Math.Ceiling(high / stepValue) * stepValue
            Return Tuple.Create(low, high)
        End Function

        Public Function ValueToPixelPosition(ByVal value As Double) As Double
            Dim plot As RectangleF = Area.PlotRectangle()
            Dim ratio As Double = (value - Minimum) / (Maximum - Minimum)
            If IsReversed Then ratio = 1 - ratio
            Return If(Kind = 0, plot.Left + ratio * plot.Width, plot.Bottom - ratio * plot.Height)
        End Function

        Public Function PixelPositionToValue(ByVal position As Double) As Double
            Dim plot As RectangleF = Area.PlotRectangle()
            Dim ratio As Double = If(Kind = 0, (position - plot.Left) / plot.Width, (plot.Bottom - position) / plot.Height)
            If IsReversed Then ratio = 1 - ratio
            Return Minimum + ratio * (Maximum - Minimum)
        End Function
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement

        Public Property AxisX As New Axis With {.Kind = 0, .Area = Me}
        Public Property AxisY As New Axis With {.Kind = 1, .Area = Me}
        Public Property AxisY2 As New Axis With {.Kind = 2, .Area = Me, .MajorGrid = New Grid With {.Enabled = False}}
        Public Property CursorX As New Cursor With {.Area = Me, .IsX = True}
        Public Property CursorY As New Cursor With {.Area = Me}
        Public Property Position As New ElementPosition With {.AutoRect = Function() New RectangleF(0, 0, 100, 100)}
        Public Property InnerPlotPosition As New ElementPosition With {.AutoRect = AddressOf AutoInnerPlot}
        Public Property BackColor As Color = Color.White
        Public Property BorderColor As Color = Color.Black
        ''' <summary>
        ''' ShadowOffset, BackImageAlignment and BackImageWrapMode are ignored here: the back image
        ''' is always drawn once, unscaled, at the plot's top-left corner, while the library aligns
        ''' it and, with its default Tile mode, repeats it.
        ''' </summary>
        Public Property ShadowOffset As Integer
        Public Property BackImage As String = ""
        Public Property BackImageAlignment As ChartImageAlignmentStyle
        Public Property BackImageWrapMode As ChartImageWrapMode

        Friend Function Owns(ByVal s As Series) As Boolean
            Return s.ChartArea = Name OrElse (Chart IsNot Nothing AndAlso Chart.ChartAreas.IndexOf(Me) = 0 AndAlso
                                               Chart.ChartAreas.FindByName(s.ChartArea) Is Nothing)
        End Function

        ''' <summary>
        ''' Area rectangle in chart pixels.
        ''' </summary>
        Friend Function AreaRectangle() As RectangleF
            Dim client As Size = If(Chart Is Nothing, New Size(100, 100), Chart.ClientSize)
            Dim p As RectangleF = Position.ToRectangleF()
            Return New RectangleF(p.X * client.Width / 100, p.Y * client.Height / 100,
                                  p.Width * client.Width / 100, p.Height * client.Height / 100)
        End Function

        ''' <summary>
        ''' Room for the labels and titles around the plot, in percent of the area.
        ''' </summary>
        Private Function AutoInnerPlot() As RectangleF
            Dim area As RectangleF = AreaRectangle()
            If area.Width <= 0 OrElse area.Height <= 0 Then Return New RectangleF(0, 0, 100, 100)
            Dim left As Single = 60, right As Single = If(AxisY2.IsShown, 60, 15), top As Single = 10, bottom As Single = 40
            Return New RectangleF(100 * left / area.Width, 100 * top / area.Height,
                                  Math.Max(1, 100 * (area.Width - left - right) / area.Width),
                                  Math.Max(1, 100 * (area.Height - top - bottom) / area.Height))
        End Function

        ''' <summary>
        ''' Plot rectangle in chart pixels; the axes map their range onto it.
        ''' </summary>
        Friend Function PlotRectangle() As RectangleF
            Dim area As RectangleF = AreaRectangle()
            Dim p As RectangleF = InnerPlotPosition.ToRectangleF()
            Return New RectangleF(area.X + p.X * area.Width / 100, area.Y + p.Y * area.Height / 100,
                                  Math.Max(1, p.Width * area.Width / 100), Math.Max(1, p.Height * area.Height / 100))
        End Function
    End Class

    Public Class DataPoint
        Friend Owner As Series
        Private xValue_ As Double
        Private color_ As Color = Color.Empty

        Public Property YValues As Double() = {0}
        Public Property MarkerSize As Integer = -1
        Public Property MarkerStyle As MarkerStyle = CType(-1, MarkerStyle)
        Public Property IsEmpty As Boolean
        ''' <summary>
        ''' IsValueShownAsLabel is never painted in this stub; the library writes the point's value
        ''' next to it when this is set.
        ''' </summary>
        Public Property IsValueShownAsLabel As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal xValue As Double, ByVal yValue As Double)
            xValue_ = xValue
            YValues = {yValue}
        End Sub

        Public Property XValue As Double
            Get
                Return xValue_
            End Get
            Set(value As Double)
                xValue_ = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property

        Public Property Color As Color
            Get
                Return If(color_.IsEmpty AndAlso Owner IsNot Nothing, Owner.Color, color_)
            End Get
            Set(value As Color)
                color_ = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)
        Friend Owner As Series

        ''' <summary>
        ''' Adds a point; yValue takes its first value.
        ''' </summary>
        Public Function AddXY(ByVal xValue As Object, ByVal ParamArray yValue() As Object) As Integer
            ' Only the first Y value is used, so YValuesPerPoint has no effect, and an X that does
            ' not convert to Double throws here, while the library accepts text X values as
            ' category labels.
            Add(New DataPoint(CDbl(xValue), CDbl(yValue(0))))
            Return Count - 1
        End Function

        ''' <summary>
        ''' Adds a point at X = 0 from its Y values.
        ''' </summary>
        Public Overloads Function Add(ByVal ParamArray y() As Double) As DataPoint
            Dim p As New DataPoint With {.YValues = y}
            Add(p)
            Return p
        End Function

        Public Function FindMinByValue(ByVal valueName As String) As DataPoint
            Dim isX As Boolean = valueName.ToUpperInvariant() = "X"
            Return Me.OrderBy(Function(p) If(isX, p.XValue, p.YValues(0))).FirstOrDefault()
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As DataPoint)
            item.Owner = Owner
            MyBase.InsertItem(index, item)
            Owner.Invalidate()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As DataPoint)
            item.Owner = Owner
            MyBase.SetItem(index, item)
            Owner.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            Owner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Owner.Invalidate()
        End Sub
    End Class

    Public Class Series
        Inherits ChartNamedElement

        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        Public Property Color As Color = Color.Empty
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property MarkerSize As Integer = 5
        Public Property MarkerStyle As MarkerStyle = MarkerStyle.None
        Public Property IsVisibleInLegend As Boolean = True
        Public Property LabelFormat As String = ""
        Public Property YAxisType As AxisType = AxisType.Primary
        ''' <summary>
        ''' YValuesPerPoint, LabelFormat, IsVisibleInLegend and Legend are only stored in this stub:
        ''' only YValues(0) is painted and no legend is drawn.
        ''' </summary>
        Public Property YValuesPerPoint As Integer = 1
        Public ReadOnly Property Points As New DataPointCollection With {.Owner = Me}
        Private enabled_ As Boolean = True

        ''' <summary>
        ''' A disabled series is neither painted nor hit.
        ''' </summary>
        Public Property Enabled As Boolean
            Get
                Return enabled_
            End Get
            Set(value As Boolean)
                enabled_ = value
                Invalidate()
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Friend Sub Invalidate()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub
    End Class

    Public Class HitTestResult
        Public Property ChartElementType As ChartElementType = ChartElementType.Nothing
        Public Property Series As Series
        Public Property PointIndex As Integer = -1
        Public Property ChartArea As ChartArea
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>
        ''' Series without a color take these eight colors by their index in this stub; the library
        ''' picks automatic colors from the chart's Palette, BrightPastel by default, so the colors
        ''' differ.
        ''' </summary>
        Private Shared ReadOnly Palette() As Color = {Color.SteelBlue, Color.DarkOrange, Color.ForestGreen, Color.Firebrick,
                                                      Color.MediumPurple, Color.SaddleBrown, Color.HotPink, Color.Gray}

        Public ReadOnly Property ChartAreas As New ChartAreaCollection With {.Chart = Me}
        Public ReadOnly Property Series As New SeriesCollection With {.Chart = Me}
        Public ReadOnly Property Legends As New LegendCollection With {.Chart = Me}
        Public ReadOnly Property Images As New NamedImagesCollection With {.Chart = Me}

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or
                     ControlStyles.ResizeRedraw, True)
        End Sub

        ''' <summary>
        ''' BeginInit and EndInit do nothing here; every property change already invalidates the
        ''' control at once.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private Function SeriesColor(ByVal s As Series) As Color
            Return If(s.Color.IsEmpty, Palette(Series.IndexOf(s) Mod Palette.Length), s.Color)
        End Function

        ''' <summary>
        ''' The point whose marker is nearest (x, y), within a few pixels; else the plotting area
        ''' under the pointer; else nothing.
        ''' </summary>
        Public Function HitTest(ByVal x As Integer, ByVal y As Integer) As HitTestResult
            Dim result As New HitTestResult
            If ChartAreas.Count = 0 Then Return result
            ' Only the first chart area is searched, and only points and the plotting area are
            ' reported in this stub, while the library hit-tests all areas and also axes, labels,
            ' legends and titles.
            Dim area As ChartArea = ChartAreas(0)
            Dim best As Double = Double.MaxValue
            For Each s As Series In Series
                If Not s.Enabled OrElse Not area.Owns(s) Then Continue For
                Dim yAxis As Axis = If(s.YAxisType = AxisType.Secondary, area.AxisY2, area.AxisY)
                Dim reach As Double = Math.Max(6, s.MarkerSize / 2 + 3)
                For i As Integer = 0 To s.Points.Count - 1
                    Dim p As DataPoint = s.Points(i)
                    If p.IsEmpty Then Continue For
                    Dim d As Double = Math.Sqrt((area.AxisX.ValueToPixelPosition(p.XValue) - x) ^ 2 +
                                                (yAxis.ValueToPixelPosition(p.YValues(0)) - y) ^ 2)
                    If d <= reach AndAlso d < best Then
                        best = d
                        result.ChartElementType = ChartElementType.DataPoint
                        result.Series = s
                        result.PointIndex = i
                        result.ChartArea = area
                    End If
                Next
            Next
            If result.ChartElementType = ChartElementType.Nothing AndAlso area.PlotRectangle().Contains(x, y) Then
                result.ChartElementType = ChartElementType.PlottingArea
                result.ChartArea = area
            End If
            Return result
        End Function

        Public Sub SaveImage(ByVal imageFileName As String, ByVal format As ChartImageFormat)
            Using bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
                Using g As Graphics = Graphics.FromImage(bmp)
                    Draw(g)
                End Using
                bmp.Save(imageFileName, If(format = ChartImageFormat.Jpeg, ImageFormat.Jpeg, If(format = ChartImageFormat.Bmp, ImageFormat.Bmp, ImageFormat.Png)))
            End Using
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Draw(e.Graphics)
            MyBase.OnPaint(e)
        End Sub

        Private Sub Draw(ByVal g As Graphics)
            g.Clear(BackColor)
            For Each area As ChartArea In ChartAreas
                DrawArea(g, area)
            Next
        End Sub

        Private Shared Function DashOf(ByVal style As ChartDashStyle) As Drawing2D.DashStyle
            Select Case style
                Case ChartDashStyle.Dash : Return Drawing2D.DashStyle.Dash
                Case ChartDashStyle.DashDot : Return Drawing2D.DashStyle.DashDot
                Case ChartDashStyle.DashDotDot : Return Drawing2D.DashStyle.DashDotDot
                Case ChartDashStyle.Dot : Return Drawing2D.DashStyle.Dot
                Case Else : Return Drawing2D.DashStyle.Solid
            End Select
        End Function

        Private Shared Function Label(ByVal axis As Axis, ByVal value As Double) As String
            Try
                Return value.ToString(If(axis.LabelStyle.Format = "", "G4", axis.LabelStyle.Format), Globalization.CultureInfo.InvariantCulture)
            Catch
                Return value.ToString("G4", Globalization.CultureInfo.InvariantCulture)
            End Try
        End Function

        Private Sub DrawArea(ByVal g As Graphics, ByVal area As ChartArea)
            Dim plot As RectangleF = area.PlotRectangle()
            Using back As New SolidBrush(area.BackColor)
                g.FillRectangle(back, plot)
            End Using
            Dim state As Drawing2D.GraphicsState = g.Save()
            g.SetClip(plot)
            Dim backImage As NamedImage = If(area.BackImage = "", Nothing, Images.FindByName(area.BackImage))
            If backImage IsNot Nothing AndAlso backImage.Image IsNot Nothing Then g.DrawImageUnscaled(backImage.Image, CInt(plot.X), CInt(plot.Y))

            ' Major grid lines of X and Y, from the axis minimum in interval steps.
            For Each axis As Axis In {area.AxisX, area.AxisY}
                If Not axis.MajorGrid.Enabled Then Continue For
                Using pen As New Pen(axis.MajorGrid.LineColor)
                    For Each v As Double In Ticks(axis)
                        Dim px As Single = CSng(axis.ValueToPixelPosition(v))
                        If axis Is area.AxisX Then g.DrawLine(pen, px, plot.Top, px, plot.Bottom) Else g.DrawLine(pen, plot.Left, px, plot.Right, px)
                    Next
                End Using
            Next

            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            For Each s As Series In Series
                If Not s.Enabled OrElse Not area.Owns(s) OrElse s.Points.Count = 0 Then Continue For
                Dim yAxis As Axis = If(s.YAxisType = AxisType.Secondary, area.AxisY2, area.AxisY)
                Dim pts As New List(Of PointF)
                Using pen As New Pen(SeriesColor(s)) With {.DashStyle = DashOf(s.BorderDashStyle)}
                    For Each p As DataPoint In s.Points
                        If p.IsEmpty Then Continue For
                        Dim pt As New PointF(CSng(area.AxisX.ValueToPixelPosition(p.XValue)), CSng(yAxis.ValueToPixelPosition(p.YValues(0))))
                        If Single.IsNaN(pt.X) OrElse Single.IsNaN(pt.Y) OrElse Math.Abs(pt.X) > 100000 OrElse Math.Abs(pt.Y) > 100000 Then Continue For
                        ' Every type but Point is drawn as straight segments between points in
                        ' this stub, so Spline shows no curve and StackedArea100 is neither
                        ' stacked nor filled, unlike the library.
                        If s.ChartType <> SeriesChartType.Point AndAlso pts.Count > 0 Then
                            g.DrawLine(pen, pts(pts.Count - 1), pt)
                        End If
                        pts.Add(pt)
                    Next
                End Using
                ' Markers: those of the points, else of the series (a point series always has one).
                Dim i As Integer = 0
                For Each p As DataPoint In s.Points.Where(Function(q) Not q.IsEmpty)
                    If i >= pts.Count Then Exit For
                    Dim style As MarkerStyle = If(p.MarkerStyle >= 0, p.MarkerStyle, s.MarkerStyle)
                    If style = MarkerStyle.None AndAlso s.ChartType = SeriesChartType.Point Then style = MarkerStyle.Circle
                    Dim size As Single = If(p.MarkerSize >= 0, p.MarkerSize, s.MarkerSize)
                    If style <> MarkerStyle.None AndAlso size > 0 Then
                        Using brush As New SolidBrush(If(p.Color.IsEmpty, SeriesColor(s), p.Color))
                            Dim r As New RectangleF(pts(i).X - size / 2, pts(i).Y - size / 2, size, size)
                            ' Any style other than Circle is drawn as a filled square here, so
                            ' Diamond, Triangle and Cross look the same, unlike the library, which
                            ' draws each shape.
                            If style = MarkerStyle.Circle Then g.FillEllipse(brush, r) Else g.FillRectangle(brush, r)
                        End Using
                    End If
                    i += 1
                Next
            Next

            ' The cross of the cursors.
            For Each c As Cursor In {area.CursorX, area.CursorY}
                If c.LineWidth > 0 AndAlso Not Single.IsNaN(c.PixelPosition.X) Then
                    Using pen As New Pen(Color.Red, c.LineWidth) With {.DashStyle = DashOf(c.LineDashStyle)}
                        If c.IsX Then g.DrawLine(pen, c.PixelPosition.X, plot.Top, c.PixelPosition.X, plot.Bottom) Else g.DrawLine(pen, plot.Left, c.PixelPosition.Y, plot.Right, c.PixelPosition.Y)
                    End Using
                End If
            Next
            g.Restore(state)

            ' Frame, labels and titles.
            Using pen As New Pen(area.BorderColor), brush As New SolidBrush(ForeColor)
                g.DrawRectangle(pen, plot.X, plot.Y, plot.Width, plot.Height)
                For Each v As Double In Ticks(area.AxisX)
                    Dim text As String = Label(area.AxisX, v)
                    Dim w As Single = g.MeasureString(text, Font).Width
                    g.DrawString(text, Font, brush, CSng(area.AxisX.ValueToPixelPosition(v)) - w / 2, plot.Bottom + 2)
                Next
                For Each axis As Axis In {area.AxisY, area.AxisY2}
                    If Not axis.IsShown Then Continue For
                    For Each v As Double In Ticks(axis)
                        Dim text As String = Label(axis, v)
                        Dim sz As SizeF = g.MeasureString(text, Font)
                        Dim x As Single = If(axis Is area.AxisY, plot.Left - sz.Width - 2, plot.Right + 2)
                        g.DrawString(text, Font, brush, x, CSng(axis.ValueToPixelPosition(v)) - sz.Height / 2)
                    Next
                Next
                If area.AxisX.Title <> "" Then
                    Dim w As Single = g.MeasureString(area.AxisX.Title, Font).Width
                    g.DrawString(area.AxisX.Title, Font, brush, plot.Left + plot.Width / 2 - w / 2, plot.Bottom + 20)
                End If
                For Each axis As Axis In {area.AxisY, area.AxisY2}
                    If axis.Title = "" OrElse Not axis.IsShown Then Continue For
                    Dim sz As SizeF = g.MeasureString(axis.Title, Font)
                    Dim titleState As Drawing2D.GraphicsState = g.Save()
                    g.TranslateTransform(If(axis Is area.AxisY, Math.Max(0, plot.Left - 58), plot.Right + 42), plot.Top + plot.Height / 2 + sz.Width / 2)
                    ' Y titles are always turned -90 degrees here, whatever the axis
                    ' TextOrientation holds.
                    g.RotateTransform(-90)
                    g.DrawString(axis.Title, Font, brush, 0, 0)
                    g.Restore(titleState)
                Next
            End Using
        End Sub

        Private Shared Function Ticks(ByVal axis As Axis) As List(Of Double)
            Dim list As New List(Of Double)
            Dim low As Double = axis.Minimum, high As Double = axis.Maximum, stepValue As Double = axis.Interval
            If Not (high > low) OrElse Not (stepValue > 0) OrElse (high - low) / stepValue > 200 Then Return list
            Dim v As Double = Math.Ceiling(low / stepValue - 0.000001) * stepValue
            Do While v <= high + stepValue * 0.000001
                list.Add(v)
                v += stepValue
            Loop
            Return list
        End Function
    End Class

End Namespace
