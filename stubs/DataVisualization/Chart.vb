' Stand-in for the framework's Chart control (Mono ships only a shell of it): draws its series as
' lines, stacked areas or pie slices, with axes and a legend, on screen and in SaveImage.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.IO

Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Draws the chart itself in both OnPaint and SaveImage. Each pass clears the surface, reserves
    ''' a legend strip, then draws either one pie or a line and stacked-area plot in ChartAreas(0).
    ''' Unlike the framework control, further chart areas are never drawn, each series' ChartArea
    ''' and Legend names are ignored, and Titles are kept but not drawn.
    ''' </summary>
    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>
        ''' A fixed strip of this width is taken from the right whenever any legend exists. The
        ''' framework control instead sizes and places the legend from its contents.
        ''' </summary>
        Private Const LegendWidth As Integer = 140
        Private Const LabelCount As Integer = 5

        Public Sub New()
            ChartAreas = New ChartNamedElementCollection(Of ChartArea)(Me)
            Legends = New ChartNamedElementCollection(Of Legend)(Me)
            Series = New ChartNamedElementCollection(Of Series)(Me)
            Titles = New ChartNamedElementCollection(Of Title)(Me)
            BackColor = Color.White
            DoubleBuffered = True
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property ChartAreas As ChartNamedElementCollection(Of ChartArea)
        Public ReadOnly Property Legends As ChartNamedElementCollection(Of Legend)
        Public ReadOnly Property Series As ChartNamedElementCollection(Of Series)
        Public ReadOnly Property Titles As ChartNamedElementCollection(Of Title)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub SaveImage(imageStream As Stream, format As ChartImageFormat)
            Using image As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
                Using g As Graphics = Graphics.FromImage(image)
                    Draw(g, New Rectangle(0, 0, image.Width, image.Height))
                End Using
                ' The format argument is ignored and the image is always JPEG. The framework's
                ' SaveImage writes the format it is given.
                image.Save(imageStream, ImageFormat.Jpeg)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        Private Sub Draw(g As Graphics, bounds As Rectangle)
            g.Clear(BackColor)
            If ChartAreas.Count = 0 Then Return
            Dim shown As New List(Of Series)
            For Each s As Series In Series
                If s.Enabled Then shown.Add(s)
            Next

            Dim area As Rectangle = bounds
            If Legends.Count > 0 Then
                area.Width -= LegendWidth
                DrawLegend(g, shown, New Point(area.Right + 10, bounds.Top + 20))
            End If
            Dim position As ElementPosition = ChartAreas(0).Position
            If Not position.Auto Then
                area.Size = New Size(CInt(bounds.Width * position.Width / 100), CInt(bounds.Height * position.Height / 100))
            End If

            If shown.Exists(Function(s) s.ChartType = SeriesChartType.Pie) Then
                DrawPie(g, shown.Find(Function(s) s.ChartType = SeriesChartType.Pie), area)
            Else
                DrawPlot(g, shown, ChartAreas(0), area)
            End If
        End Sub

        Private Shared Function Finite(value As Double) As Boolean
            Return Not (Double.IsNaN(value) OrElse Double.IsInfinity(value))
        End Function

        ''' <summary>The Y values as drawn: stacked areas add up the values of the series below at the same point.</summary>
        Private Shared Function PlottedValues(shown As List(Of Series)) As List(Of Double())
            Dim result As New List(Of Double())
            Dim stack As New Dictionary(Of Integer, Double)
            For Each s As Series In shown
                Dim values(s.Points.Count - 1) As Double
                For j As Integer = 0 To s.Points.Count - 1
                    Dim y As Double = s.Points(j).YValues(0)
                    If s.ChartType = SeriesChartType.StackedArea Then
                        If Not Finite(y) Then y = 0
                        If stack.ContainsKey(j) Then y += stack(j)
                        stack(j) = y
                    End If
                    values(j) = y
                Next
                result.Add(values)
            Next
            Return result
        End Function

        Private Shared Sub FindRange(axis As Axis, values As IEnumerable(Of Double), ByRef low As Double, ByRef high As Double)
            low = axis.Minimum
            high = axis.Maximum
            Dim dataLow As Double = Double.MaxValue
            Dim dataHigh As Double = Double.MinValue
            For Each v As Double In values
                If Finite(v) Then
                    dataLow = Math.Min(dataLow, v)
                    dataHigh = Math.Max(dataHigh, v)
                End If
            Next
            If dataLow > dataHigh Then dataLow = 0 : dataHigh = 1
            If Double.IsNaN(low) Then low = Math.Min(dataLow, 0)
            If Double.IsNaN(high) Then high = dataHigh
            If high <= low Then high = low + 1
        End Sub

        Private Sub DrawPlot(g As Graphics, shown As List(Of Series), chartArea As ChartArea, area As Rectangle)
            Dim plotted As List(Of Double()) = PlottedValues(shown)
            Dim xs As New List(Of Double), ys As New List(Of Double)
            For i As Integer = 0 To shown.Count - 1
                For j As Integer = 0 To shown(i).Points.Count - 1
                    xs.Add(shown(i).Points(j).XValue)
                    ys.Add(plotted(i)(j))
                Next
            Next
            Dim xLow, xHigh, yLow, yHigh As Double
            FindRange(chartArea.AxisX, xs, xLow, xHigh)
            FindRange(chartArea.AxisY, ys, yLow, yHigh)

            Dim plot As New Rectangle(area.Left + 90, area.Top + 10, area.Width - 110, area.Height - 80)
            If plot.Width < 10 OrElse plot.Height < 10 Then Return
            Dim toPoint = Function(x As Double, y As Double) New PointF(
                CSng(plot.Left + (x - xLow) / (xHigh - xLow) * plot.Width),
                CSng(plot.Bottom - (Math.Max(Math.Min(y, yHigh), yLow) - yLow) / (yHigh - yLow) * plot.Height))

            DrawAxes(g, chartArea, plot, xLow, xHigh, yLow, yHigh)
            g.SetClip(plot)
            For i As Integer = 0 To shown.Count - 1
                Dim s As Series = shown(i)
                Dim line As New List(Of PointF), bottom As New List(Of PointF)
                For j As Integer = 0 To s.Points.Count - 1
                    Dim x As Double = s.Points(j).XValue
                    If Not Finite(x) OrElse Not Finite(plotted(i)(j)) Then Continue For
                    line.Add(toPoint(x, plotted(i)(j)))
                    bottom.Insert(0, toPoint(x, If(i > 0 AndAlso s.ChartType = SeriesChartType.StackedArea, plotted(i - 1)(j), yLow)))
                Next
                If line.Count < 2 Then Continue For
                If s.ChartType = SeriesChartType.StackedArea Then
                    line.AddRange(bottom)
                    Using brush As New SolidBrush(s.Color)
                        g.FillPolygon(brush, line.ToArray())
                    End Using
                Else
                    Using pen As New Pen(s.Color, s.BorderWidth)
                        g.DrawLines(pen, line.ToArray())
                    End Using
                End If
            Next
            g.ResetClip()
        End Sub

        Private Sub DrawAxes(g As Graphics, chartArea As ChartArea, plot As Rectangle, xLow As Double, xHigh As Double, yLow As Double, yHigh As Double)
            g.DrawRectangle(Pens.Black, plot)
            Dim xFont As Font = chartArea.AxisX.LabelStyle.Font, yFont As Font = chartArea.AxisY.LabelStyle.Font
            For k As Integer = 0 To LabelCount - 1
                Dim x As Double = xLow + k * (xHigh - xLow) / (LabelCount - 1)
                Dim y As Double = yLow + k * (yHigh - yLow) / (LabelCount - 1)
                Dim px As Single = plot.Left + CSng(k * plot.Width / (LabelCount - 1))
                Dim py As Single = plot.Bottom - CSng(k * plot.Height / (LabelCount - 1))
                ' X labels here are always numeric positions, so AxisLabel texts set by AddXY with
                ' a string X never appear on the axis. The framework control shows those texts.
                Dim xText As String = x.ToString("G4"), yText As String = y.ToString("G4")
                g.DrawString(xText, xFont, Brushes.Black, px - g.MeasureString(xText, xFont).Width / 2, plot.Bottom + 4)
                g.DrawString(yText, yFont, Brushes.Black, plot.Left - g.MeasureString(yText, yFont).Width - 4, py - yFont.Height \ 2)
            Next
            Dim xTitle As SizeF = g.MeasureString(chartArea.AxisX.Title, chartArea.AxisX.TitleFont)
            g.DrawString(chartArea.AxisX.Title, chartArea.AxisX.TitleFont, Brushes.Black, plot.Left + (plot.Width - xTitle.Width) / 2, plot.Bottom + xFont.Height + 8)
            Dim yTitle As SizeF = g.MeasureString(chartArea.AxisY.Title, chartArea.AxisY.TitleFont)
            Dim state = g.Save()
            g.TranslateTransform(plot.Left - 90, plot.Top + (plot.Height + yTitle.Width) / 2)
            g.RotateTransform(-90)
            g.DrawString(chartArea.AxisY.Title, chartArea.AxisY.TitleFont, Brushes.Black, 0, 0)
            g.Restore(state)
        End Sub

        Private Shared Sub DrawPie(g As Graphics, s As Series, area As Rectangle)
            Dim total As Double = 0
            For Each p As DataPoint In s.Points
                If Finite(p.YValues(0)) AndAlso p.YValues(0) > 0 Then total += p.YValues(0)
            Next
            If total <= 0 Then Return
            Dim diameter As Integer = Math.Min(area.Width, area.Height) - 20
            If diameter < 10 Then Return
            Dim circle As New Rectangle(area.Left + (area.Width - diameter) \ 2, area.Top + (area.Height - diameter) \ 2, diameter, diameter)
            Dim angle As Single = -90
            For Each p As DataPoint In s.Points
                If Not Finite(p.YValues(0)) OrElse p.YValues(0) <= 0 Then Continue For
                Dim sweep As Single = CSng(360 * p.YValues(0) / total)
                Using brush As New SolidBrush(p.Color)
                    g.FillPie(brush, circle, angle, sweep)
                End Using
                angle += sweep
            Next
        End Sub

        ''' <summary>A pie lists its points by label, other charts their series by name.</summary>
        Private Shared Sub DrawLegend(g As Graphics, shown As List(Of Series), origin As Point)
            Dim entries As New List(Of KeyValuePair(Of String, Color))
            For Each s As Series In shown
                If s.ChartType = SeriesChartType.Pie Then
                    For Each p As DataPoint In s.Points
                        entries.Add(New KeyValuePair(Of String, Color)(p.AxisLabel, p.Color))
                    Next
                ElseIf s.IsVisibleInLegend Then
                    entries.Add(New KeyValuePair(Of String, Color)(s.Name, s.Color))
                End If
            Next
            Dim y As Integer = origin.Y
            For Each entry In entries
                Using brush As New SolidBrush(entry.Value)
                    g.FillRectangle(brush, origin.X, y, 14, 14)
                End Using
                g.DrawString(entry.Key, Control.DefaultFont, Brushes.Black, origin.X + 20, y)
                y += 20
            Next
        End Sub
    End Class

End Namespace
