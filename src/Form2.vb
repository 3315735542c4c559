''' <summary>
''' Builds a stacked-bar time chart from two tables owned by Form1: one holds a time value for each
''' row and column, the other a state label for each cell that picks the bar colour. Load calls
''' CHART_generate, which builds the series and axes and copies Form1's range annotations onto this
''' chart, then maximizes the window. Colours, axis limits and data sizes all come from Form1's
''' shared fields. The menu handlers save the chart as JPEG or PNG, open page setup, preview or
''' print it, or close the form.
''' </summary>
Public Class Form2
    Dim maxcount As Integer = 201
    ''' <summary>
    ''' Holds the annotations copied from Form1, in slots 0 to maxcount (202 slots), so the copy
    ''' loop below stays in range only while Form1.MAX_CSV_DATA_SIZE is at most 201.
    ''' </summary>
    Public rangeTimeAnnotation(maxcount) As DataVisualization.Charting.TextAnnotation

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CHART_generate()
        Me.WindowState = FormWindowState.Maximized


    End Sub

    Sub CHART_generate()
        '-----Chartデータソース関連-----
        Dim ChartTimeTBL As DataTable = Form1.ChartTimeTBL
        Dim ChartStateTBL As DataTable = Form1.ChartStateTBL
        Dim i, j, k, l As Integer
        Dim strSer As String
        Dim scaleView As DataVisualization.Charting.AxisScaleView
        Dim scrollBar As DataVisualization.Charting.AxisScrollBar


        With Chart1
            .Series.Clear()

            ' Column 0 holds the row label, so each later column becomes a series named after that
            ' column.
            For i = 1 To ChartTimeTBL.Columns.Count - 1
                strSer = ChartTimeTBL.Columns.Item(i).ToString
                .Series.Add(strSer)
            Next

            For j = 0 To ChartTimeTBL.Rows.Count - 1
                For k = 1 To ChartTimeTBL.Columns.Count - 1

                    strSer = ChartTimeTBL.Columns.Item(k).ToString
                    .Series(strSer).ChartType = DataVisualization.Charting.SeriesChartType.StackedBar
                    .Series(strSer).XValueType = DataVisualization.Charting.ChartValueType.String
                    ' Each series gets one point per row, with X set to the row label and Y set to
                    ' the cell, so Points(j) is the point just added.
                    .Series(strSer).Points.AddXY(ChartTimeTBL.Rows(j).Item(0).ToString, ChartTimeTBL.Rows(j).Item(k))

                    ' The state table is shifted one column left of the time table: time column 1
                    ' takes its colour from state column 0. Operating, stopped and setup states
                    ' get Form1's three colours, and any other text keeps the series colour.
                    If ChartStateTBL.Rows(j).Item(k - 1).ToString = "稼働中" Then
                        .Series(strSer).Points(j).Color = Form1.OP_Color
                    End If
                    If ChartStateTBL.Rows(j).Item(k - 1).ToString = "停止中" Then
                        .Series(strSer).Points(j).Color = Form1.OFF_Color
                    End If
                    If ChartStateTBL.Rows(j).Item(k - 1).ToString = "段取り中" Then
                        .Series(strSer).Points(j).Color = Form1.CH_Color
                    End If

                Next k
            Next j


            For l = 1 To ChartTimeTBL.Columns.Count - 1
                strSer = ChartTimeTBL.Columns.Item(l).ToString
                .Series(strSer).YValueType = DataVisualization.Charting.ChartValueType.Time

            Next

            .ChartAreas.Item(0).AxisY.Maximum = Form1.chartAreaMax
            .ChartAreas.Item(0).AxisY.Minimum = Form1.chartAreaMin
            ' This is about 1/24 of a day, so with time-typed values it puts a gridline every
            ' hour.
            .ChartAreas.Item(0).AxisY.Interval = 4.166666666 * 10 ^ -2
            .ChartAreas.Item(0).BackColor = Form1.Chart_Backcolor

            .Titles.Add("稼働トレンドグラフ")
            Chart1.Titles.Item(0).Font = New Font("Microsoft Sans Serif", 11)

            ' The lookups by name need the columns Time1 to Time3 to exist. After renaming, those
            ' series can only be found by their new names, as the colour lines below do.
            .Series("Time1").Name = "稼働時間"
            .Series("Time2").Name = "停止時間"
            .Series("Time3").Name = "段取り時間"

            .Series("稼働時間").Color = Form1.OP_Color
            .Series("停止時間").Color = Form1.OFF_Color
            .Series("段取り時間").Color = Form1.CH_Color

            ' Series Time4 and above stay hidden from the legend, so it shows only the three state
            ' entries.
            For k = 4 To Form1.MAX_DATA_SIZE
                .Series("Time" & k.ToString).IsVisibleInLegend = False
            Next

            .Series("NoData").IsVisibleInLegend = False
            ' NoData is drawn transparent, so it takes up space on the bar without being seen.
            .Series("NoData").Color = Color.Transparent
            ' With more than seven grid rows, the X axis shows five categories at a time, starting
            ' at position 1, and scrolls by one.
            If Form1.DataGridView2.Rows.Count > 7 Then
                scaleView = Chart1.ChartAreas(0).AxisX.ScaleView
                scaleView.SmallScrollSize = 1
                scaleView.Position = 1
                scaleView.Size = 5

                scrollBar = Chart1.ChartAreas(0).AxisX.ScrollBar
                scrollBar.Size = SystemInformation.VerticalScrollBarWidth
                scrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.All
                scrollBar.IsPositionedInside = True
                scrollBar.BackColor = Color.White
                scrollBar.ButtonColor = Color.FromArgb(70, Color.Silver)
                scrollBar.LineColor = Color.Black
            End If

        End With


        'Form1のChartからChartへアノーテーションコピー
        Chart1.Annotations.Clear()
        For j = 0 To Form1.MAX_CSV_DATA_SIZE
            ' A unique name means Form1 has no annotation TA plus j, so only annotations that
            ' exist there are copied.
            If Form1.Chart1.Annotations.IsUniqueName("TA" & j) = True Then

            Else
                rangeTimeAnnotation(j) = New DataVisualization.Charting.TextAnnotation
                rangeTimeAnnotation(j).Name = Form1.rangeTimeAnnotation(j).Name
                rangeTimeAnnotation(j).Text = Form1.rangeTimeAnnotation(j).Text
                rangeTimeAnnotation(j).Font = New Font("Microsoft Sans Serif", 11)
                rangeTimeAnnotation(j).AxisX = Chart1.ChartAreas(0).AxisX
                rangeTimeAnnotation(j).AxisY = Chart1.ChartAreas(0).AxisY
                rangeTimeAnnotation(j).AnchorAlignment = ContentAlignment.MiddleLeft
                rangeTimeAnnotation(j).Alignment = ContentAlignment.MiddleLeft
                ' Keeps Form1's vertical anchor but pins the text at X = 1 on this chart's own
                ' axes.
                rangeTimeAnnotation(j).AnchorY = Form1.rangeTimeAnnotation(j).AnchorY
                rangeTimeAnnotation(j).X = 1

                Chart1.Annotations.Add(rangeTimeAnnotation(j))
            End If

        Next

    End Sub


    Private Sub 名前を付けて保存ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 名前を付けて保存ToolStripMenuItem.Click
        Dim dg As New SaveFileDialog()
        '[ファイルの種類]に表示される選択肢を指定
        dg.FileName = "新しいファイル.jpeg"
        dg.Filter = "jpegファイル(*.jpeg;*.jpg)|*.jpeg;*.jpg|" &
            "pngファイル(*.png)|*.png"

        '[ファイルの種類]ではじめに選択されるものを指定
        dg.FilterIndex = 1
        dg.Title = "保存先のファイルを選択してください"
        dg.RestoreDirectory = True
        '既に存在するファイル名を指定したとき警告する
        dg.OverwritePrompt = True
        dg.CheckPathExists = True
        If dg.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim imageFormat As DataVisualization.Charting.ChartImageFormat = DataVisualization.Charting.ChartImageFormat.Jpeg
            ' Filter index 2 is the PNG entry; any other choice saves as JPEG.
            If dg.FilterIndex = 2 Then
                imageFormat = DataVisualization.Charting.ChartImageFormat.Png
            End If

            Chart1.SaveImage(dg.InitialDirectory & dg.FileName,
                imageFormat)
        End If
    End Sub

    Private Sub ページ設定ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ページ設定ToolStripMenuItem.Click

        Chart1.Printing.PageSetup()
    End Sub

    Private Sub 印刷プレビューToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 印刷プレビューToolStripMenuItem.Click

        Chart1.Printing.PrintPreview()
    End Sub

    Private Sub 印刷するToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 印刷するToolStripMenuItem.Click
        ' True shows the print dialog before printing.
        Chart1.Printing.Print(True)
    End Sub

    Private Sub 終了ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 終了ToolStripMenuItem.Click
        Close()
    End Sub

End Class
