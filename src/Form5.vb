''' <summary>
''' Builds a chart that totals, for each unit, its operation, suspend and setup times from Form1's
''' table, then lets the user save it as JPEG or PNG or print it. On load, unit names from
''' Form1.ChartUnitList are de-duplicated, and each row's columns 2 to 4 are parsed as time spans
''' and summed into three arrays that share the unit's list index. One series per unit then gets
''' three points in hours. Colors come from Form1.Chart2, which needs a series named for every unit.
''' </summary>
Public Class Form5

    Private Sub Form5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Chart1.Series.Clear()
        Chart1.ChartAreas.Clear()
        Chart1.Titles.Clear()

        Me.WindowState = FormWindowState.Maximized

        ' Keeps first-seen order, so index i ties a unit to its slots in the three arrays.
        Dim ChartUnitList As New List(Of String)
        For Each UnitName As String In Form1.ChartUnitList
            If Not (ChartUnitList.Contains(UnitName)) Then
                ChartUnitList.Add(UnitName)
            End If
        Next

        ' With no units the upper bound is -1, giving empty arrays; the loops are skipped and the
        ' chart has an area but no series.
        Dim operationTime(ChartUnitList.Count - 1), suspendTime(ChartUnitList.Count - 1), setupTime(ChartUnitList.Count - 1) As TimeSpan

        For i As Integer = 0 To ChartUnitList.Count - 1
            For j As Integer = 0 To Form1.ExChartTBL.Rows.Count - 1
                ' A row matches when column 1 is the unit name itself, so each row adds to one
                ' unit only.
                If Form1.ExChartTBL.Rows(j)(1) = ChartUnitList(i) Then
                    ' Parse throws on text that is not a time span; "01:30:00" adds 1.5 to
                    ' TotalHours.
                    operationTime(i) += TimeSpan.Parse(Form1.ExChartTBL.Rows(j)(2))
                    suspendTime(i) += TimeSpan.Parse(Form1.ExChartTBL.Rows(j)(3))
                    setupTime(i) += TimeSpan.Parse(Form1.ExChartTBL.Rows(j)(4))
                End If
            Next
        Next

        Chart1.Titles.Add("各ユニットの稼働・停止・段取り時間の合計")
        Chart1.Titles.Add("単位：時間")
        Chart1.Titles(0).Font = New Font("Microsoft Sans Serif", 11)
        Chart1.Titles(1).Alignment = ContentAlignment.TopLeft
        Chart1.ChartAreas.Add(0)

        For i As Integer = 0 To ChartUnitList.Count - 1
            Chart1.Series.Add(ChartUnitList(i))
            Chart1.Series(ChartUnitList(i)).Points.AddXY("稼働時間", operationTime(i).TotalHours)
            Chart1.Series(ChartUnitList(i)).Points.AddXY("停止時間", suspendTime(i).TotalHours)
            Chart1.Series(ChartUnitList(i)).Points.AddXY("段取り時間", setupTime(i).TotalHours)
            ' Looking up the series by name throws if Chart2 has no series with this unit's name.
            Chart1.Series(ChartUnitList(i)).Color = Form1.Chart2.Series(ChartUnitList(i)).Color
        Next

        'グラフの描写領域に関する設定
        Chart1.ChartAreas(0).BackColor = Form1.Chart2.ChartAreas(0).BackColor

        ' NaN returns both limits to automatic scaling.
        Chart1.ChartAreas(0).AxisY.Maximum = Double.NaN
        Chart1.ChartAreas(0).AxisY.Minimum = Double.NaN
    End Sub

    Private Sub 名前を付けて保存ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 名前を付けて保存ToolStripMenuItem.Click
        Dim graphSaver As New SaveFileDialog()
        graphSaver.FileName = "新しいファイル.jpeg"
        graphSaver.Filter =
            "jpegファイル(*.jpeg;*.jpg)|*.jpeg;*.jpg|pngファイル(*.png)|" &
            "*.png"
        graphSaver.FilterIndex = 1
        graphSaver.Title =
            "保存先のファイルを選択してください"
        graphSaver.RestoreDirectory = True
        graphSaver.OverwritePrompt = True
        graphSaver.CheckPathExists = True

        If graphSaver.ShowDialog() = _
            DialogResult.OK Then
            ' FilterIndex counts from 1, so 2 is the PNG entry and anything else saves as JPEG.
            Chart1.SaveImage(graphSaver.InitialDirectory & graphSaver.FileName, If(graphSaver.FilterIndex = 2, DataVisualization.Charting.ChartImageFormat.Png, DataVisualization.Charting.ChartImageFormat.Jpeg))
        End If
    End Sub

    Private Sub ページ設定ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ページ設定ToolStripMenuItem.Click
        Chart1.Printing.PageSetup()
    End Sub

    Private Sub 印刷プレビューToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 印刷プレビューToolStripMenuItem.Click
        Chart1.Printing.PrintPreview()
    End Sub

    Private Sub 印刷するToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 印刷するToolStripMenuItem.Click
        ' Passing True shows the print dialog before printing.
        Chart1.Printing.Print(True)
    End Sub

End Class
