' STAND-IN for the chart control (System.Windows.Forms.DataVisualization.Charting), whose Mono build
' throws NotImplementedException for nearly every member. Only the types and members the analyzer
' screens (Form_Analyzer, its Designer, Form_Analyzer_Graph) and Functions use. The control keeps
' the areas, axes, series, legend, cursor and zoom state the code sets and paints them with GDI+:
' per visible area the grid, the axis lines, tick marks and labels (label format, colour and angle),
' and each enabled series as a line, on linear or base-10 logarithmic axes; the legend is docked at
' the bottom. Axis positions follow the areas' Position and InnerPlotPosition in percent. An axis
' whose Minimum/Maximum is NaN takes its range from the data (a linear Y axis includes zero, as the
' real control does by default); Interval 0 chooses the step, and on a log axis the step counts
' decades. Mouse: a drag in an area whose cursor allows selection zooms its X axis and raises
' AxisViewChanged, a click sets the X cursor and raises CursorPositionChanged, hovering raises
' GetToolTipText with the point under the mouse; while zoomed, a strip at the bottom of the plot
' scrolls the view where it is clicked and its left button goes back one zoom step. SaveImage
' renders into a Bitmap written as BMP, JPEG, GIF or PNG. Values set by code show at the next
' repaint, which the control does four times a second while shown (the real control repaints on
' every property change).
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum AxisEnabled
        Auto
        [True]
        [False]
    End Enum

    Public Enum AreaAlignmentOrientations
        None
    End Enum

    Public Enum ChartDashStyle
        NotSet
        Dash
        DashDot
        DashDotDot
        Dot
        Solid
    End Enum

    Public Enum Docking
        Bottom
    End Enum

    Public Enum ChartColorPalette
        None
    End Enum

    Public Enum SeriesChartType
        Line
    End Enum

    Public Enum AxisType
        Primary
        Secondary
    End Enum

    Public Enum ChartElementType
        [Nothing]
        DataPoint
    End Enum

    Public Enum ChartImageFormat
        Jpeg
        Png
        Bmp
        Gif
    End Enum

    ''' <summary>Base of the chart elements that their collections find by name.</summary>
    Public MustInherit Class ChartNamedElement
        Public Property Name As String = ""
    End Class

    ''' <summary>ChartAreas, Series and Legends: indexed by position or by name.</summary>
    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                For Each element As T In Me
                    If element.Name = name Then Return element
                Next
                Throw New ArgumentException("No chart element named """ & name & """.")
            End Get
        End Property
    End Class

    ''' <summary>Rectangle in percent of the enclosing one; Auto leaves the layout to the chart.</summary>
    Public Class ElementPosition
        Public Property Auto As Boolean = True
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single
        Public Property Height As Single

        Friend Function Place(ByVal outer As RectangleF, ByVal autoPercent As RectangleF) As RectangleF
            Dim p As RectangleF = If(Auto, autoPercent, New RectangleF(X, Y, Width, Height))
            Return New RectangleF(outer.X + outer.Width * p.X / 100, outer.Y + outer.Height * p.Y / 100, outer.Width * p.Width / 100, outer.Height * p.Height / 100)
        End Function
    End Class

    Public Class LabelStyle
        Public Property Enabled As Boolean = True
        Public Property Font As New Font("Microsoft Sans Serif", 8)
        ''' <summary>Text angle in degrees; -90 reads upwards.</summary>
        Public Property Angle As Integer
        ''' <summary>.NET numeric format of the axis values ("G4", "F2", "D"...).</summary>
        Public Property Format As String = ""
        Public Property ForeColor As Color = Color.Black
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
    End Class

    Public Class TickMark
        Public Property Enabled As Boolean = True
    End Class

    Public Class AxisScrollBar
        Public Property Enabled As Boolean = True
        Public Property BackColor As Color = Color.WhiteSmoke
        Public Property ButtonColor As Color = Color.Silver
        Public Property LineColor As Color = Color.Black
    End Class

    ''' <summary>Zoomed part of an axis, in axis values: Position is the start, Size the width (NaN
    ''' when the whole axis is shown). Each zoom keeps the view before it for ZoomReset.</summary>
    Public Class AxisScaleView
        Friend Position As Double = Double.NaN
        Friend Size As Double = Double.NaN
        Private ReadOnly Previous As New Stack(Of Double())

        Friend ReadOnly Property IsZoomed As Boolean
            Get
                Return Not Double.IsNaN(Size)
            End Get
        End Property

        Public Sub Zoom(ByVal viewStart As Double, ByVal viewEnd As Double)
            Previous.Push(New Double() {Position, Size})
            Position = Math.Min(viewStart, viewEnd)
            Size = Math.Abs(viewEnd - viewStart)
        End Sub

        ''' <summary>Goes back the given number of zoom steps; 0 goes back to the whole axis.</summary>
        Public Sub ZoomReset(ByVal numberOfViews As Integer)
            If numberOfViews = 0 Then numberOfViews = Previous.Count
            Do While numberOfViews > 0 AndAlso Previous.Count > 0
                Dim view As Double() = Previous.Pop()
                Position = view(0)
                Size = view(1)
                numberOfViews -= 1
            Loop
        End Sub
    End Class

    ''' <summary>The X cursor of an area. Position is an X value, NaN hides it.</summary>
    Public Class Cursor
        Public Property IsUserEnabled As Boolean
        Public Property IsUserSelectionEnabled As Boolean
        Public Property Position As Double = Double.NaN
    End Class

    Public Class Axis
        Public Property Enabled As AxisEnabled = AxisEnabled.Auto
        Public Property IsLabelAutoFit As Boolean = True
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MajorTickMark As New TickMark
        Public ReadOnly Property ScrollBar As New AxisScrollBar
        Public Property TitleFont As Font
        Public Property LineWidth As Integer = 1
        ''' <summary>Fixed range in axis values; NaN takes it from the data.</summary>
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property IsLogarithmic As Boolean
        ''' <summary>Step of labels and grid; 0 chooses one. On a log axis it counts decades.</summary>
        Public Property Interval As Double
        Public ReadOnly Property ScaleView As New AxisScaleView

        ''' <summary>The range drawn for the given data values: fixed ends or the data rounded to the
        ''' step, then the zoomed view when asked for and zoomed.</summary>
        Friend Function GetScale(ByVal values As IEnumerable(Of Double), ByVal fromZero As Boolean, ByVal useView As Boolean) As AxisScale
            Dim s As New AxisScale With {.IsLog = IsLogarithmic}
            Dim data As List(Of Double) = values.Where(Function(v) Not Double.IsNaN(v) AndAlso (Not s.IsLog OrElse v > 0)).Select(Function(v) s.ToAxis(v)).ToList()
            Dim low As Double = If(data.Count > 0, data.Min(), 0)
            Dim high As Double = If(data.Count > 0, data.Max(), 1)
            If fromZero AndAlso Not s.IsLog Then
                low = Math.Min(low, 0)
                high = Math.Max(high, 0)
            End If
            If Not Double.IsNaN(Minimum) Then low = s.ToAxis(Minimum)
            If Not Double.IsNaN(Maximum) Then high = s.ToAxis(Maximum)
            If Not (high - low > 0 AndAlso high - low < Double.PositiveInfinity) Then high = low + 1
            If Not (high - low > 0 AndAlso high - low < Double.PositiveInfinity) Then
                low = 0
                high = 1
            End If
            s.Stp = StepFor(high - low, s.IsLog)
            If Double.IsNaN(Minimum) Then low = Math.Floor(low / s.Stp + 0.000000001) * s.Stp
            If Double.IsNaN(Maximum) Then high = Math.Ceiling(high / s.Stp - 0.000000001) * s.Stp
            If useView AndAlso ScaleView.IsZoomed AndAlso ScaleView.Size > 0 AndAlso (Not s.IsLog OrElse ScaleView.Position > 0) Then
                low = s.ToAxis(ScaleView.Position)
                high = s.ToAxis(ScaleView.Position + ScaleView.Size)
                s.Stp = StepFor(high - low, s.IsLog)
            End If
            s.Low = low
            s.High = high
            Return s
        End Function

        ''' <summary>Interval, or a step of 1, 2 or 5 times a power of ten (whole decades on a log
        ''' axis) giving about five steps; never more than 200 steps.</summary>
        Private Function StepFor(ByVal range As Double, ByVal isLog As Boolean) As Double
            If Interval > 0 AndAlso range / Interval <= 200 Then Return Interval
            Dim raw As Double = range / 5
            If isLog Then Return Math.Max(1, Math.Ceiling(raw))
            Dim magnitude As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            Dim n As Double = raw / magnitude
            Return magnitude * If(n < 1.5, 1, If(n < 3, 2, If(n < 7, 5, 10)))
        End Function
    End Class

    ''' <summary>An axis as drawn: Low..High and the step in axis units (log10 of the value on a log
    ''' axis).</summary>
    Friend Class AxisScale
        Friend Low As Double
        Friend High As Double
        Friend Stp As Double
        Friend IsLog As Boolean

        Friend Function ToAxis(ByVal value As Double) As Double
            Return If(IsLog, Math.Log10(value), value)
        End Function

        Friend Function FromAxis(ByVal a As Double) As Double
            Return If(IsLog, Math.Pow(10, a), a)
        End Function

        ''' <summary>Place of a value: 0 at Low, 1 at High.</summary>
        Friend Function Fraction(ByVal value As Double) As Double
            Return (ToAxis(value) - Low) / (High - Low)
        End Function

        ''' <summary>Values at the multiples of the step inside the range.</summary>
        Friend Function Ticks() As List(Of Double)
            Dim result As New List(Of Double)
            Dim k As Double = Math.Ceiling(Low / Stp - 0.000000001)
            Do While k * Stp <= High + Stp * 0.000000001
                result.Add(FromAxis(k * Stp))
                k += 1
            Loop
            Return result
        End Function
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement

        Public Property AlignmentOrientation As AreaAlignmentOrientations
        Public ReadOnly Property AxisX As New Axis
        ''' <summary>Kept only; the analyzer keeps the top X axis disabled.</summary>
        Public ReadOnly Property AxisX2 As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property AxisY2 As New Axis
        Public ReadOnly Property CursorX As New Cursor
        ''' <summary>Plot rectangle in percent of the area.</summary>
        Public ReadOnly Property InnerPlotPosition As New ElementPosition
        ''' <summary>Area rectangle in percent of the chart.</summary>
        Public ReadOnly Property Position As New ElementPosition
        Public Property BackColor As Color
        Public Property BorderColor As Color = Color.Black
        Public Property Visible As Boolean = True
    End Class

    Public Class Legend
        Inherits ChartNamedElement

        Public Property AutoFitMinFontSize As Integer = 7
        Public Property Docking As Docking = Docking.Bottom
        Public Property Font As New Font("Microsoft Sans Serif", 8)
        Public Property IsTextAutoFit As Boolean = True
        Public Property TitleFont As Font
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()

        Public Sub New(ByVal xValue As Double, ByVal yValue As Double)
            Me.XValue = xValue
            YValues = New Double() {yValue}
        End Sub
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)
    End Class

    Public Class Series
        Inherits ChartNamedElement

        ''' <summary>Name of the area the series is drawn in.</summary>
        Public Property ChartArea As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        ''' <summary>Line colour; a transparent series draws nothing.</summary>
        Public Property Color As Color = Color.Blue
        Public Property Font As Font
        Public Property Legend As String = ""
        Public Property YAxisType As AxisType = AxisType.Primary
        Public Property BorderColor As Color
        Public Property IsVisibleInLegend As Boolean = True
        ''' <summary>Text of the legend entry; empty shows the name.</summary>
        Public Property LegendText As String = ""
        Public Property Enabled As Boolean = True
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class HitTestResult
        Public ReadOnly Property ChartElementType As ChartElementType
        Public ReadOnly Property PointIndex As Integer = -1
        Public ReadOnly Property Series As Series

        Friend Sub New()
        End Sub

        Friend Sub New(ByVal pointIndex As Integer, ByVal series As Series)
            ChartElementType = ChartElementType.DataPoint
            Me.PointIndex = pointIndex
            Me.Series = series
        End Sub
    End Class

    Public Class ToolTipEventArgs
        Inherits EventArgs

        Public ReadOnly Property HitTestResult As HitTestResult
        ''' <summary>Text shown as the tooltip; empty shows none.</summary>
        Public Property Text As String = ""

        Friend Sub New(ByVal result As HitTestResult)
            HitTestResult = result
        End Sub
    End Class

    Public Class CursorEventArgs
        Inherits EventArgs

        Public ReadOnly Property NewPosition As Double

        Friend Sub New(ByVal position As Double)
            NewPosition = position
        End Sub
    End Class

    Public Class ViewEventArgs
        Inherits EventArgs

        Public ReadOnly Property ChartArea As ChartArea
        ''' <summary>Start and width of the new view; NaN when the whole axis is shown again.</summary>
        Public ReadOnly Property NewPosition As Double
        Public ReadOnly Property NewSize As Double

        Friend Sub New(ByVal area As ChartArea)
            ChartArea = area
            NewPosition = area.AxisX.ScaleView.Position
            NewSize = area.AxisX.ScaleView.Size
        End Sub
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>Height of the scroll strip drawn in a zoomed plot.</summary>
        Private Const StripHeight As Integer = 14

        Public ReadOnly Property ChartAreas As New ChartNamedElementCollection(Of ChartArea)
        Public ReadOnly Property Series As New ChartNamedElementCollection(Of Charting.Series)
        Public ReadOnly Property Legends As New ChartNamedElementCollection(Of Legend)
        Public Property Palette As ChartColorPalette
        Public Property PaletteCustomColors As Color() = New Color() {}

        Public Event GetToolTipText As EventHandler(Of ToolTipEventArgs)
        Public Event CursorPositionChanged As EventHandler(Of CursorEventArgs)
        Public Event AxisViewChanged As EventHandler(Of ViewEventArgs)

        Private ReadOnly RepaintTimer As New Timer With {.Interval = 250}
        Private ReadOnly Tip As New ToolTip
        Private TipText As String = ""
        ''' <summary>Area where the left button went down, and the X pixels of the drag.</summary>
        Private DragArea As ChartArea
        Private DragFrom As Single
        Private DragTo As Single

        ''' <summary>Where an area is drawn and its axes' scales, for one size of the chart.</summary>
        Private Class AreaLayout
            Friend Area As ChartArea
            Friend Plot As RectangleF
            Friend X As AxisScale
            ''' <summary>The X axis without the zoom, for the scroll strip.</summary>
            Friend WholeX As AxisScale
            Friend Y As AxisScale
            Friend Y2 As AxisScale
            Friend ShowX As Boolean
            Friend ShowY As Boolean
            Friend ShowY2 As Boolean
            ''' <summary>Enabled series of the area, in the chart's order.</summary>
            Friend Shown As List(Of Charting.Series)

            ''' <summary>Pixel of a point; False when it can't be placed (value not above zero on a log
            ''' axis).</summary>
            Friend Function Map(ByVal s As Charting.Series, ByVal p As DataPoint, ByRef pt As PointF) As Boolean
                Dim ys As AxisScale = If(s.YAxisType = AxisType.Secondary, Y2, Y)
                Dim yv As Double = p.YValues(0)
                If Double.IsNaN(yv) OrElse (X.IsLog AndAlso p.XValue <= 0) OrElse (ys.IsLog AndAlso yv <= 0) Then Return False
                pt = New PointF(Clamp(Plot.Left + X.Fraction(p.XValue) * Plot.Width), Clamp(Plot.Bottom - ys.Fraction(yv) * Plot.Height))
                Return True
            End Function

            Friend Function ValueAt(ByVal px As Single) As Double
                Return X.FromAxis(X.Low + (px - Plot.Left) / Plot.Width * (X.High - X.Low))
            End Function

            Private Shared Function Clamp(ByVal v As Double) As Single
                Return CSng(Math.Max(-100000.0, Math.Min(100000.0, v)))
            End Function
        End Class

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
            BackColor = Color.White
            AddHandler RepaintTimer.Tick, Sub() If Visible Then Invalidate()
            RepaintTimer.Start()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                RepaintTimer.Dispose()
                Tip.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        ' The Designer brackets its setup with these; nothing is drawn before the control is shown.
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Writes the chart as it looks now, at the control's size.</summary>
        Public Sub SaveImage(ByVal imageFileName As String, ByVal format As ChartImageFormat)
            Using bmp As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
                Using g As Graphics = Graphics.FromImage(bmp)
                    Render(g, bmp.Size)
                End Using
                Select Case format
                    Case ChartImageFormat.Bmp
                        bmp.Save(imageFileName, ImageFormat.Bmp)
                    Case ChartImageFormat.Jpeg
                        bmp.Save(imageFileName, ImageFormat.Jpeg)
                    Case ChartImageFormat.Gif
                        bmp.Save(imageFileName, ImageFormat.Gif)
                    Case Else
                        bmp.Save(imageFileName, ImageFormat.Png)
                End Select
            End Using
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Render(e.Graphics, ClientSize)
        End Sub

        Private Function LayoutArea(ByVal area As ChartArea, ByVal size As Size) As AreaLayout
            Dim l As New AreaLayout With {.Area = area}
            Dim whole As New RectangleF(0, 0, size.Width, size.Height)
            l.Plot = area.InnerPlotPosition.Place(area.Position.Place(whole, New RectangleF(0, 0, 100, 90)), New RectangleF(10, 5, 80, 80))
            l.Shown = Series.Where(Function(s) s.Enabled AndAlso s.ChartArea = area.Name).ToList()
            Dim primary As List(Of Charting.Series) = l.Shown.Where(Function(s) s.YAxisType = AxisType.Primary).ToList()
            Dim secondary As List(Of Charting.Series) = l.Shown.Where(Function(s) s.YAxisType = AxisType.Secondary).ToList()
            Dim xs As List(Of Double) = l.Shown.SelectMany(Function(s) s.Points).Select(Function(p) p.XValue).ToList()
            l.X = area.AxisX.GetScale(xs, False, True)
            l.WholeX = area.AxisX.GetScale(xs, False, False)
            l.Y = area.AxisY.GetScale(primary.SelectMany(Function(s) s.Points).Select(Function(p) p.YValues(0)), True, False)
            l.Y2 = area.AxisY2.GetScale(secondary.SelectMany(Function(s) s.Points).Select(Function(p) p.YValues(0)), True, False)
            ' Auto shows an axis when an enabled series of the area is drawn along it.
            l.ShowX = area.AxisX.Enabled = AxisEnabled.True OrElse (area.AxisX.Enabled = AxisEnabled.Auto AndAlso l.Shown.Count > 0)
            l.ShowY = area.AxisY.Enabled = AxisEnabled.True OrElse (area.AxisY.Enabled = AxisEnabled.Auto AndAlso primary.Count > 0)
            l.ShowY2 = area.AxisY2.Enabled = AxisEnabled.True OrElse (area.AxisY2.Enabled = AxisEnabled.Auto AndAlso secondary.Count > 0)
            Return l
        End Function

        Private Sub Render(ByVal g As Graphics, ByVal size As Size)
            g.Clear(BackColor)
            For Each area As ChartArea In ChartAreas
                If area.Visible Then DrawArea(g, LayoutArea(area, size))
            Next
            DrawLegend(g, size)
        End Sub

        Private Sub DrawArea(ByVal g As Graphics, ByVal l As AreaLayout)
            Dim a As ChartArea = l.Area
            Dim p As RectangleF = l.Plot

            If l.ShowX AndAlso a.AxisX.MajorGrid.Enabled Then
                For Each v As Double In l.X.Ticks()
                    Dim x As Single = CSng(p.Left + l.X.Fraction(v) * p.Width)
                    DrawGridLine(g, a.AxisX.MajorGrid, x, p.Top, x, p.Bottom)
                Next
            End If
            For Each yAxis As Tuple(Of Axis, AxisScale, Boolean) In {Tuple.Create(a.AxisY, l.Y, l.ShowY), Tuple.Create(a.AxisY2, l.Y2, l.ShowY2)}
                If yAxis.Item3 AndAlso yAxis.Item1.MajorGrid.Enabled Then
                    For Each v As Double In yAxis.Item2.Ticks()
                        Dim y As Single = CSng(p.Bottom - yAxis.Item2.Fraction(v) * p.Height)
                        DrawGridLine(g, yAxis.Item1.MajorGrid, p.Left, y, p.Right, y)
                    Next
                End If
            Next

            g.SetClip(p)
            g.SmoothingMode = SmoothingMode.AntiAlias
            For Each s As Charting.Series In l.Shown
                If s.Color.A = 0 Then Continue For
                Dim pts As New List(Of PointF)
                Dim pt As PointF
                For Each dp As DataPoint In s.Points
                    If l.Map(s, dp, pt) Then pts.Add(pt)
                Next
                Using pen As New Pen(s.Color, 1.5F)
                    If pts.Count > 1 Then g.DrawLines(pen, pts.ToArray())
                End Using
            Next
            g.SmoothingMode = SmoothingMode.None
            g.ResetClip()

            If l.ShowX Then DrawAxis(g, a.AxisX, l.X, p, 0)
            If l.ShowY Then DrawAxis(g, a.AxisY, l.Y, p, 1)
            If l.ShowY2 Then DrawAxis(g, a.AxisY2, l.Y2, p, 2)

            If Not Double.IsNaN(a.CursorX.Position) AndAlso (Not l.X.IsLog OrElse a.CursorX.Position > 0) Then
                Dim x As Single = CSng(p.Left + l.X.Fraction(a.CursorX.Position) * p.Width)
                If x >= p.Left AndAlso x <= p.Right Then g.DrawLine(Pens.Red, x, p.Top, x, p.Bottom)
            End If
            If DragArea Is a AndAlso Math.Abs(DragTo - DragFrom) > 3 Then
                Using b As New SolidBrush(Color.FromArgb(80, Color.Gray))
                    g.FillRectangle(b, Math.Min(DragFrom, DragTo), p.Top, Math.Abs(DragTo - DragFrom), p.Height)
                End Using
            End If
            If a.AxisX.ScaleView.IsZoomed AndAlso a.AxisX.ScrollBar.Enabled Then DrawScrollStrip(g, l)
        End Sub

        Private Shared Sub DrawGridLine(ByVal g As Graphics, ByVal grid As Grid, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
            Using pen As New Pen(Color.Gray)
                Select Case grid.LineDashStyle
                    Case ChartDashStyle.Dash
                        pen.DashStyle = DashStyle.Dash
                    Case ChartDashStyle.DashDot
                        pen.DashStyle = DashStyle.DashDot
                    Case ChartDashStyle.DashDotDot
                        pen.DashStyle = DashStyle.DashDotDot
                    Case ChartDashStyle.Dot
                        pen.DashStyle = DashStyle.Dot
                End Select
                g.DrawLine(pen, x1, y1, x2, y2)
            End Using
        End Sub

        ''' <summary>Axis line, tick marks and labels on one side of the plot: 0 bottom, 1 left, 2
        ''' right. A label that would overlap the one before it is left out.</summary>
        Private Shared Sub DrawAxis(ByVal g As Graphics, ByVal axis As Axis, ByVal s As AxisScale, ByVal p As RectangleF, ByVal side As Integer)
            Dim edge As Single = If(side = 0, p.Bottom, If(side = 1, p.Left, p.Right))
            Dim outward As Single = If(side = 1, -1, 1)
            If axis.LineWidth > 0 Then
                Using pen As New Pen(Color.Black, axis.LineWidth)
                    If side = 0 Then g.DrawLine(pen, p.Left, edge, p.Right, edge) Else g.DrawLine(pen, edge, p.Top, edge, p.Bottom)
                End Using
            End If
            Dim lastPos As Single = Single.NaN
            Dim lastAlong As Single
            Dim cos As Double = Math.Abs(Math.Cos(axis.LabelStyle.Angle * Math.PI / 180))
            Dim sin As Double = Math.Abs(Math.Sin(axis.LabelStyle.Angle * Math.PI / 180))
            For Each v As Double In s.Ticks()
                Dim pos As Single = CSng(If(side = 0, p.Left + s.Fraction(v) * p.Width, p.Bottom - s.Fraction(v) * p.Height))
                If axis.MajorTickMark.Enabled Then
                    If side = 0 Then g.DrawLine(Pens.Black, pos, edge, pos, edge + 5) Else g.DrawLine(Pens.Black, edge, pos, edge + 5 * outward, pos)
                End If
                If Not axis.LabelStyle.Enabled Then Continue For
                Dim text As String = If(axis.LabelStyle.Format.StartsWith("D"), CLng(v).ToString(axis.LabelStyle.Format), v.ToString(axis.LabelStyle.Format))
                Dim size As SizeF = g.MeasureString(text, axis.LabelStyle.Font)
                Dim extentX As Single = CSng(size.Width * cos + size.Height * sin)
                Dim extentY As Single = CSng(size.Width * sin + size.Height * cos)
                Dim along As Single = If(side = 0, extentX, extentY)
                If Not Single.IsNaN(lastPos) AndAlso Math.Abs(pos - lastPos) < (along + lastAlong) / 2 + 2 Then Continue For
                lastPos = pos
                lastAlong = along
                Dim centre As PointF
                If side = 0 Then
                    centre = New PointF(pos, edge + 6 + extentY / 2)
                Else
                    centre = New PointF(edge + outward * (7 + extentX / 2), pos)
                End If
                Dim state As GraphicsState = g.Save()
                g.TranslateTransform(centre.X, centre.Y)
                g.RotateTransform(axis.LabelStyle.Angle)
                Using b As New SolidBrush(axis.LabelStyle.ForeColor)
                    g.DrawString(text, axis.LabelStyle.Font, b, -size.Width / 2, -size.Height / 2)
                End Using
                g.Restore(state)
            Next
        End Sub

        ''' <summary>Strip at the bottom of a zoomed plot: the back button, then the thumb showing
        ''' where the view lies on the whole axis.</summary>
        Private Shared Sub DrawScrollStrip(ByVal g As Graphics, ByVal l As AreaLayout)
            Dim bar As AxisScrollBar = l.Area.AxisX.ScrollBar
            Dim strip As New RectangleF(l.Plot.Left, l.Plot.Bottom - StripHeight, l.Plot.Width, StripHeight)
            Dim track As Single = strip.Width - StripHeight
            Dim w As AxisScale = l.WholeX
            Dim thumbLeft As Double = Math.Max(0, (l.X.Low - w.Low) / (w.High - w.Low))
            Dim thumbRight As Double = Math.Min(1, (l.X.High - w.Low) / (w.High - w.Low))
            Using back As New SolidBrush(bar.BackColor), button As New SolidBrush(bar.ButtonColor), line As New Pen(bar.LineColor)
                g.FillRectangle(back, strip)
                g.FillRectangle(button, strip.Left, strip.Top, StripHeight, StripHeight)
                g.DrawRectangle(line, strip.Left, strip.Top, StripHeight, StripHeight)
                g.DrawLine(line, strip.Left + 3, strip.Top + StripHeight \ 2, strip.Left + StripHeight - 3, strip.Top + StripHeight \ 2)
                Dim thumb As New RectangleF(CSng(strip.Left + StripHeight + thumbLeft * track), strip.Top + 2, CSng(Math.Max(4, (thumbRight - thumbLeft) * track)), StripHeight - 4)
                g.FillRectangle(button, thumb)
                g.DrawRectangle(line, thumb.X, thumb.Y, thumb.Width, thumb.Height)
                g.DrawRectangle(line, strip.X, strip.Y, strip.Width, strip.Height)
            End Using
        End Sub

        ''' <summary>One entry per enabled series shown in the legend, in a row centred at the bottom.</summary>
        Private Sub DrawLegend(ByVal g As Graphics, ByVal size As Size)
            If Legends.Count = 0 Then Return
            Dim font As Font = Legends(0).Font
            Dim entries As List(Of Charting.Series) = Series.Where(Function(s) s.Enabled AndAlso s.IsVisibleInLegend).ToList()
            Dim texts As List(Of String) = entries.Select(Function(s) If(s.LegendText = "", s.Name, s.LegendText)).ToList()
            Dim widths As List(Of Single) = texts.Select(Function(t) 34 + g.MeasureString(t, font).Width + 16).ToList()
            Dim x As Single = (size.Width - widths.Sum()) / 2
            Dim y As Single = size.Height - font.GetHeight(g) - 8
            For i As Integer = 0 To entries.Count - 1
                Using pen As New Pen(entries(i).Color, 3)
                    g.DrawLine(pen, x, y + font.GetHeight(g) / 2, x + 28, y + font.GetHeight(g) / 2)
                End Using
                g.DrawString(texts(i), font, Brushes.Black, x + 34, y)
                x += widths(i)
            Next
        End Sub

        ''' <summary>The nearest point within 6 pixels of the mouse, among the series drawn.</summary>
        Private Function HitTest(ByVal x As Integer, ByVal y As Integer) As HitTestResult
            Dim result As New HitTestResult()
            Dim nearest As Double = 6
            For Each area As ChartArea In ChartAreas.Where(Function(a) a.Visible)
                Dim l As AreaLayout = LayoutArea(area, ClientSize)
                For Each s As Charting.Series In l.Shown
                    Dim pt As PointF
                    For i As Integer = 0 To s.Points.Count - 1
                        If l.Map(s, s.Points(i), pt) AndAlso l.Plot.Contains(pt) Then
                            Dim d As Double = Math.Sqrt((pt.X - x) ^ 2 + (pt.Y - y) ^ 2)
                            If d < nearest Then
                                nearest = d
                                result = New HitTestResult(i, s)
                            End If
                        End If
                    Next
                Next
            Next
            Return result
        End Function

        ''' <summary>The visible area under the mouse whose X cursor takes the user's input.</summary>
        Private Function UserArea(ByVal pt As Point) As AreaLayout
            For Each area As ChartArea In ChartAreas
                If area.Visible AndAlso (area.CursorX.IsUserEnabled OrElse area.CursorX.IsUserSelectionEnabled) Then
                    Dim l As AreaLayout = LayoutArea(area, ClientSize)
                    If l.Plot.Contains(pt) Then Return l
                End If
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Return
            Dim l As AreaLayout = UserArea(e.Location)
            If l Is Nothing Then Return
            Dim view As AxisScaleView = l.Area.AxisX.ScaleView
            If view.IsZoomed AndAlso l.Area.AxisX.ScrollBar.Enabled AndAlso e.Y >= l.Plot.Bottom - StripHeight Then
                If e.X < l.Plot.Left + StripHeight Then
                    view.ZoomReset(1)
                Else
                    ' Moves the view, keeping its width, so that it is centred where the strip was clicked.
                    Dim w As AxisScale = l.WholeX
                    Dim half As Double = (l.X.High - l.X.Low) / 2
                    Dim centre As Double = w.Low + (e.X - l.Plot.Left - StripHeight) / (l.Plot.Width - StripHeight) * (w.High - w.Low)
                    centre = Math.Max(w.Low + half, Math.Min(w.High - half, centre))
                    view.Position = w.FromAxis(centre - half)
                    view.Size = w.FromAxis(centre + half) - view.Position
                End If
                RaiseEvent AxisViewChanged(Me, New ViewEventArgs(l.Area))
                Invalidate()
                Return
            End If
            DragArea = l.Area
            DragFrom = e.X
            DragTo = e.X
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If DragArea IsNot Nothing Then
                Dim p As RectangleF = LayoutArea(DragArea, ClientSize).Plot
                DragTo = Math.Max(p.Left, Math.Min(p.Right, e.X))
                Invalidate()
                Return
            End If
            Dim args As New ToolTipEventArgs(HitTest(e.X, e.Y))
            RaiseEvent GetToolTipText(Me, args)
            If args.Text <> TipText Then
                TipText = args.Text
                If TipText = "" Then
                    Tip.Hide(Me)
                Else
                    Tip.Show(TipText, Me, e.X + 12, e.Y + 16)
                End If
            End If
        End Sub

        ''' <summary>Ends a drag: a selection wider than 3 pixels zooms, otherwise it is a click that
        ''' sets the cursor.</summary>
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If DragArea Is Nothing Then Return
            Dim area As ChartArea = DragArea
            Dim l As AreaLayout = LayoutArea(area, ClientSize)
            DragArea = Nothing
            If Math.Abs(DragTo - DragFrom) > 3 AndAlso area.CursorX.IsUserSelectionEnabled Then
                area.AxisX.ScaleView.Zoom(l.ValueAt(DragFrom), l.ValueAt(DragTo))
                RaiseEvent AxisViewChanged(Me, New ViewEventArgs(area))
            ElseIf area.CursorX.IsUserEnabled Then
                area.CursorX.Position = l.ValueAt(DragTo)
                RaiseEvent CursorPositionChanged(Me, New CursorEventArgs(area.CursorX.Position))
            End If
            Invalidate()
        End Sub
    End Class
End Namespace
