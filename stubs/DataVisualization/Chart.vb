' Stand-in for the chart library (System.Windows.Forms.DataVisualization): the Chart control, its
' plain drawing, saving and printing. Written from the program's calls only; see README.md.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Draws the titles and, in the first chart area, every series with points: stacked bars
    ''' (one category a row, the first at the bottom), 100 % stacked bars, lines over X, or columns.
    ''' </summary>
    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>
        ''' These six fixed colours stand in for the library's default BrightPastel palette, so
        ''' automatic series colours differ from those of the real control.
        ''' </summary>
        Private Shared ReadOnly Palette As Color() = {Color.SteelBlue, Color.DarkOrange, Color.SeaGreen, Color.Crimson, Color.MediumPurple, Color.Sienna}

        Public ReadOnly Property ChartAreas As ChartAreaCollection
        Public ReadOnly Property Legends As ChartElementCollection(Of Legend)
        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property Titles As TitleCollection
        Public ReadOnly Property Annotations As AnnotationCollection
        Public ReadOnly Property Printing As PrintingManager

        Public Sub New()
            ChartAreas = New ChartAreaCollection(Me)
            Legends = New ChartElementCollection(Of Legend)(Me)
            Series = New SeriesCollection(Me)
            Titles = New TitleCollection(Me)
            Annotations = New AnnotationCollection(Me)
            Printing = New PrintingManager(Me)
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        ''' <summary>Writes what is drawn to the file, as JPEG or PNG.</summary>
        Public Sub SaveImage(fileName As String, format As ChartImageFormat)
            Using image As Bitmap = Render()
                ' Any format other than Png is written as JPEG here, while the library's
                ' ChartImageFormat also offers other formats such as Bmp and Gif.
                image.Save(fileName, If(format = ChartImageFormat.Png, ImageFormat.Png, ImageFormat.Jpeg))
            End Using
        End Sub

        ''' <summary>The chart as it is drawn on screen, as a picture of its own size.</summary>
        Friend Function Render() As Bitmap
            Dim image As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
            Using g As Graphics = Graphics.FromImage(image)
                Draw(g, New Rectangle(0, 0, image.Width, image.Height))
            End Using
            Return image
        End Function

        Friend Sub Draw(g As Graphics, bounds As Rectangle)
            ' The whole chart is filled white whatever the control's BackColor, and Legends is
            ' never drawn, unlike the library, which paints both.
            g.FillRectangle(Brushes.White, bounds)
            Dim top As Single = bounds.Top + 4
            For Each t As Title In Titles
                Dim titleFont As Font = If(t.Font, Font)
                Dim height As Single = g.MeasureString(t.Text, titleFont).Height
                Dim layout As New StringFormat With {.Alignment = If(t.Alignment = ContentAlignment.TopLeft, StringAlignment.Near, StringAlignment.Center)}
                g.DrawString(t.Text, titleFont, Brushes.Black, New RectangleF(bounds.Left + 4, top, bounds.Width - 8, height), layout)
                top += height
            Next
            If ChartAreas.Count = 0 Then Return

            Dim drawn As New List(Of Series)
            Dim categoryCount As Integer = 0
            For Each s As Series In Series
                If s.Points.Count > 0 Then drawn.Add(s)
                categoryCount = Math.Max(categoryCount, s.Points.Count)
            Next
            ' Every series is drawn with the chart type of the first series that has points,
            ' unlike the library, where each series keeps its own ChartType.
            Dim kind As SeriesChartType = If(drawn.Count = 0, SeriesChartType.Column, drawn(0).ChartType)
            Dim horizontal As Boolean = kind = SeriesChartType.StackedBar OrElse kind = SeriesChartType.StackedBar100

            ' Category totals, for the stacked kinds and the automatic value range.
            Dim totals(Math.Max(categoryCount - 1, 0)) As Double
            Dim dataMax As Double = 0
            For Each s As Series In drawn
                For i As Integer = 0 To s.Points.Count - 1
                    totals(i) += s.Points(i).YValues(0)
                    dataMax = Math.Max(dataMax, s.Points(i).YValues(0))
                Next
            Next
            If kind = SeriesChartType.StackedBar Then dataMax = totals.Max()
            If kind = SeriesChartType.StackedBar100 Then dataMax = 100

            ' Only the first chart area is drawn, and every series goes into it whatever its
            ' ChartArea name, whereas the library places each series in its named area.
            Dim area As ChartArea = ChartAreas(0)
            Dim minimum As Double = If(Double.IsNaN(area.AxisY.Minimum), 0, area.AxisY.Minimum)
            Dim maximum As Double = If(Double.IsNaN(area.AxisY.Maximum), If(dataMax > minimum, dataMax * If(kind = SeriesChartType.StackedBar100, 1, 1.05), minimum + 1), area.AxisY.Maximum)
            If maximum <= minimum Then maximum = minimum + 1

            Dim labels(Math.Max(categoryCount - 1, 0)) As String
            Dim leftMargin As Single = 50
            Dim rightMargin As Single = 10
            If drawn.Count > 0 Then
                For i As Integer = 0 To drawn(0).Points.Count - 1
                    labels(i) = drawn(0).Points(i).AxisLabel
                    If horizontal Then leftMargin = Math.Max(leftMargin, g.MeasureString(labels(i), Font).Width + 8)
                Next
            End If
            If horizontal Then
                For Each a As TextAnnotation In Annotations
                    If Not String.IsNullOrEmpty(a.Text) Then rightMargin = Math.Max(rightMargin, g.MeasureString(a.Text, If(a.Font, Font)).Width + 8)
                Next
            End If
            Dim plot As New RectangleF(bounds.Left + leftMargin, top + 6, bounds.Width - leftMargin - rightMargin, bounds.Bottom - top - 30)
            If plot.Width < 10 OrElse plot.Height < 10 Then Return

            Using back As New SolidBrush(If(area.BackColor.IsEmpty, Color.White, area.BackColor))
                g.FillRectangle(back, plot)
            End Using
            g.DrawRectangle(Pens.Gray, plot.X, plot.Y, plot.Width, plot.Height)

            ' Position of a value along the value axis: across for bars, upwards otherwise.
            Dim valueAt = Function(v As Double) As Single
                              Dim share As Double = (v - minimum) / (maximum - minimum)
                              Return CSng(If(horizontal, plot.Left + share * plot.Width, plot.Bottom - share * plot.Height))
                          End Function
            Dim timeAxis As Boolean = drawn.Count > 0 AndAlso drawn(0).YValueType = ChartValueType.Time
            Dim axisText = Function(v As Double) If(timeAxis, Math.Floor(v * 24 + 0.00001) & ":" & CInt((v * 1440) Mod 60).ToString("00"), v.ToString("0.##"))
            ' Only the minimum and maximum are labelled on the value axis here, with no gridlines
            ' or steps, unlike the library's fully labelled axis.
            If horizontal Then
                g.DrawString(axisText(minimum), Font, Brushes.Black, plot.Left, plot.Bottom + 2)
                Dim maxText As String = axisText(maximum)
                g.DrawString(maxText, Font, Brushes.Black, plot.Right - g.MeasureString(maxText, Font).Width, plot.Bottom + 2)
            Else
                g.DrawString(axisText(maximum), Font, Brushes.Black, bounds.Left + 2, plot.Top)
                g.DrawString(axisText(minimum), Font, Brushes.Black, bounds.Left + 2, plot.Bottom - Font.Height)
            End If

            g.SetClip(plot)
            If kind = SeriesChartType.Line Then
                DrawLines(g, plot, drawn, valueAt)
            ElseIf categoryCount > 0 Then
                Dim band As Single = If(horizontal, plot.Height, plot.Width) / categoryCount
                For i As Integer = 0 To categoryCount - 1
                    Dim stacked As Double = 0
                    For j As Integer = 0 To drawn.Count - 1
                        If i >= drawn(j).Points.Count Then Continue For
                        Dim v As Double = drawn(j).Points(i).YValues(0)
                        If kind = SeriesChartType.StackedBar100 Then v = If(totals(i) = 0, 0, v / totals(i) * 100)
                        Dim paint As Color = ColorOf(drawn(j), drawn(j).Points(i))
                        Dim segment As RectangleF
                        If horizontal Then
                            Dim x0 As Single = valueAt(stacked), x1 As Single = valueAt(stacked + v)
                            segment = New RectangleF(x0, plot.Bottom - (i + 0.85F) * band, x1 - x0, band * 0.7F)
                            stacked += v
                        Else
                            Dim width As Single = band * 0.8F / drawn.Count
                            Dim y1 As Single = valueAt(v), y0 As Single = valueAt(minimum)
                            segment = New RectangleF(plot.Left + i * band + band * 0.1F + j * width, y1, width, y0 - y1)
                        End If
                        If paint.A > 0 AndAlso segment.Width > 0 AndAlso segment.Height > 0 Then
                            Using fill As New SolidBrush(paint)
                                g.FillRectangle(fill, segment)
                            End Using
                        End If
                    Next
                Next
                g.ResetClip()
                For i As Integer = 0 To categoryCount - 1
                    If horizontal Then
                        Dim size As SizeF = g.MeasureString(labels(i), Font)
                        g.DrawString(labels(i), Font, Brushes.Black, plot.Left - size.Width - 4, plot.Bottom - (i + 0.5F) * band - size.Height / 2)
                    Else
                        Dim layout As New StringFormat With {.Alignment = StringAlignment.Center}
                        g.DrawString(labels(i), Font, Brushes.Black, New RectangleF(plot.Left + i * band, plot.Bottom + 2, band, Font.Height + 2), layout)
                    End If
                Next
                If horizontal Then
                    For Each a As TextAnnotation In Annotations
                        If String.IsNullOrEmpty(a.Text) Then Continue For
                        Dim textFont As Font = If(a.Font, Font)
                        Dim size As SizeF = g.MeasureString(a.Text, textFont)
                        Dim x As Single = Math.Min(Math.Max(valueAt(a.X), plot.Left), plot.Right)
                        g.DrawString(a.Text, textFont, Brushes.Black, x + 2, plot.Bottom - CSng(a.AnchorY - 0.5) * band - size.Height / 2)
                    Next
                End If
            End If
            g.ResetClip()
        End Sub

        Private Sub DrawLines(g As Graphics, plot As RectangleF, drawn As List(Of Series), valueAt As Func(Of Double, Single))
            Dim xs = drawn.SelectMany(Function(s) s.Points).Select(Function(p) p.XValue).ToList()
            Dim first As Double = xs.Min(), last As Double = xs.Max()
            ' A little room on both sides, so that the first and last points show whole.
            Dim pad As Double = If(last = first, 1, (last - first) * 0.05)
            Dim low As Double = first - pad, high As Double = last + pad
            Dim labelFormat As New StringFormat With {.Alignment = StringAlignment.Center}
            g.ResetClip()
            ' Only the first and last X values get a date label here, while the library labels the
            ' X axis at regular intervals.
            For Each x As Double In {first, last}
                Dim center As Single = CSng(plot.Left + (x - low) / (high - low) * plot.Width)
                g.DrawString(Date.FromOADate(x).ToShortDateString(), Font, Brushes.Black, New RectangleF(center - 50, plot.Bottom + 2, 100, Font.Height + 2), labelFormat)
            Next
            g.SetClip(plot)
            For Each s As Series In drawn
                Dim corners = s.Points.Select(Function(p) New PointF(CSng(plot.Left + (p.XValue - low) / (high - low) * plot.Width), valueAt(p.YValues(0)))).ToArray()
                Using pen As New Pen(ColorOf(s, Nothing), s.BorderWidth), dot As New SolidBrush(pen.Color)
                    If corners.Length > 1 Then g.DrawLines(pen, corners)
                    For Each c As PointF In corners
                        g.FillEllipse(dot, c.X - s.BorderWidth / 2.0F - 2, c.Y - s.BorderWidth / 2.0F - 2, s.BorderWidth + 4, s.BorderWidth + 4)
                    Next
                End Using
            Next
        End Sub

        ''' <summary>The point's colour, else the series', else one from the palette.</summary>
        Private Function ColorOf(s As Series, point As DataPoint) As Color
            If point IsNot Nothing AndAlso Not point.Color.IsEmpty Then Return point.Color
            If Not s.Color.IsEmpty Then Return s.Color
            Return Palette(Series.IndexOf(s) Mod Palette.Length)
        End Function
    End Class

    ''' <summary>Page setup, preview and printing of the drawn chart, on one PrintDocument.</summary>
    Public Class PrintingManager
        Private ReadOnly chart As Chart
        Public ReadOnly Property PrintDocument As New PrintDocument

        Friend Sub New(chart As Chart)
            Me.chart = chart
            AddHandler PrintDocument.PrintPage, AddressOf PrintPage
        End Sub

        ''' <summary>The page is the drawn chart, made smaller where it is wider or taller than the margins.</summary>
        Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
            Using image As Bitmap = chart.Render()
                Dim page As Rectangle = e.MarginBounds
                Dim scale As Single = Math.Min(1.0F, Math.Min(page.Width / image.Width, page.Height / image.Height))
                e.Graphics.DrawImage(image, page.Left, page.Top, image.Width * scale, image.Height * scale)
            End Using
        End Sub

        Public Sub PageSetup()
            Using dialog As New PageSetupDialog With {.Document = PrintDocument}
                dialog.ShowDialog()
            End Using
        End Sub

        Public Sub PrintPreview()
            ' Mono's preview leaves its own controller on the document, which would keep later prints
            ' from the printer; and it renders through the document's controller where a print dialog
            ' left its status wrapper there, which would print instead of previewing, so it starts from none.
            Dim controller As PrintController = PrintDocument.PrintController
            PrintDocument.PrintController = Nothing
            Using dialog As New PrintPreviewDialog With {.Document = PrintDocument}
                dialog.ShowDialog()
            End Using
            PrintDocument.PrintController = controller
        End Sub

        Public Sub Print(showPrintDialog As Boolean)
            If showPrintDialog Then
                Using dialog As New PrintDialog With {.Document = PrintDocument}
                    If dialog.ShowDialog() <> DialogResult.OK Then Return
                End Using
            End If
            PrintDocument.Print()
        End Sub
    End Class

End Namespace
