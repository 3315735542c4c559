''' <summary>
''' Shows a 100% stacked bar chart of each unit's share of operating, down and setup time, and lets
''' the user save it as an image or print it. Load removes duplicates from Form1.ChartUnitList, sums
''' three durations per unit from Form1.ExChartTBL, then adds one point per unit to each series in
''' the same order. Colors and the chart-area background are copied from Form1, so Form1's data and
''' chart must be ready before this form loads.
''' </summary>
Public Class Form6

    Private Sub Form6_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load




        ' Clearing first means Titles(0) and the series names below refer only to what this method
        ' adds.
        Me.Chart1.Series.Clear()
        Me.Chart1.Titles.Clear()

        Me.WindowState = FormWindowState.Maximized

        ' Keeps the first-seen order and drops repeated names, so each unit gets exactly one bar.
        Dim ChartUnitList As New List(Of String)
        For Each name As String In Form1.ChartUnitList
            If Not ChartUnitList.Contains(name) Then ChartUnitList.Add(name)
        Next

        ' TimeSpan elements start at zero, so a unit with no matching rows contributes zero hours
        ' to each series.
        Dim setup_Time(ChartUnitList.Count - 1), down_Time(ChartUnitList.Count - 1), operating_Time(ChartUnitList.Count - 1) As TimeSpan
        For i = 0 To ChartUnitList.Count - 1
            For j = 0 To Form1.ExChartTBL.Rows.Count - 1

                ' Column 1 is matched against the unit name and columns 2 to 4 are parsed as
                ' TimeSpan; for example, "1:30:00" and "0:30:00" for one unit sum to 2 hours. A
                ' value that cannot be parsed throws and stops the load.
                If Form1.ExChartTBL.Rows(j).Item(1) = ChartUnitList(i) Then
                    operating_Time(i) = operating_Time(i) + TimeSpan.Parse(Form1.ExChartTBL.Rows(j).Item(2))
                    down_Time(i) = down_Time(i) + TimeSpan.Parse(Form1.ExChartTBL.Rows(j).Item(3))
                    setup_Time(i) = setup_Time(i) + TimeSpan.Parse(Form1.ExChartTBL.Rows(j).Item(4))
                End If
            Next

        Next


        'グラフのタイトル
        Me.Chart1.Titles.Add("各ユニットの稼働割合")
        Me.Chart1.Titles(0).Font = New Font("Microsoft Sans Serif", 11)

        'シリーズの追加
        Me.Chart1.Series.Add("稼働時間")
        Me.Chart1.Series.Add("停止時間")
        Me.Chart1.Series.Add("段取り時間")

        'グッラフの推奨型
        Me.Chart1.Series("稼働時間").ChartType = DataVisualization.Charting.SeriesChartType.StackedBar100
        Me.Chart1.Series("停止時間").ChartType = DataVisualization.Charting.SeriesChartType.StackedBar100
        Me.Chart1.Series("段取り時間").ChartType = DataVisualization.Charting.SeriesChartType.StackedBar100

        'データの登録
        For i = 0 To ChartUnitList.Count - 1
            Me.Chart1.Series("稼働時間").Points.AddXY(ChartUnitList(i), operating_Time(i).TotalHours)
            Me.Chart1.Series("停止時間").Points.AddXY(ChartUnitList(i), down_Time(i).TotalHours)
            Me.Chart1.Series("段取り時間").Points.AddXY(ChartUnitList(i), setup_Time(i).TotalHours)
        Next

        Me.Chart1.Series("稼働時間").Color = Form1.OP_Color
        Me.Chart1.Series("停止時間").Color = Form1.OFF_Color
        Me.Chart1.Series("段取り時間").Color = Form1.CH_Color

        Me.Chart1.ChartAreas(0).BackColor = Form1.Chart3.ChartAreas(0).BackColor

        '値表示
        Me.Chart1.Series("稼働時間").IsValueShownAsLabel = True
        Me.Chart1.Series("停止時間").IsValueShownAsLabel = True
        Me.Chart1.Series("段取り時間").IsValueShownAsLabel = True



    End Sub

    Private Sub 名前を付けて保存ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 名前を付けて保存ToolStripMenuItem.Click
        'SaveFileDialogクラスのインスタンスを作成
        Dim sfd As New SaveFileDialog()

        '[ファイルの種類]に表示される選択肢を指定する
        sfd.FileName = "新しいファイル.jpeg"
        sfd.Filter = "jpegファイル(*.jpeg;*.jpg)|*.jpeg;*.jpg|pngファイル(*.png)|*.png"
        sfd.FilterIndex = 1
        sfd.Title = "保存先のファイルを選択してください"
        sfd.RestoreDirectory = True
        sfd.OverwritePrompt = True
        sfd.CheckPathExists = True

        If sfd.ShowDialog() = DialogResult.OK Then
            ' FilterIndex 2 writes PNG; any other index writes JPEG.
            Me.Chart1.SaveImage(sfd.InitialDirectory & sfd.FileName, If(sfd.FilterIndex = 2, DataVisualization.Charting.ChartImageFormat.Png, DataVisualization.Charting.ChartImageFormat.Jpeg))


        End If

    End Sub

    Private Sub ページ設定ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ページ設定ToolStripMenuItem.Click
        Chart1.Printing.PageSetup()
    End Sub

    Private Sub 印刷プレビューToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 印刷プレビューToolStripMenuItem.Click
        Chart1.Printing.PrintPreview()
    End Sub

    Private Sub 印刷するToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 印刷するToolStripMenuItem.Click
        ' True shows the print dialog before printing.
        Chart1.Printing.Print(True)
    End Sub
End Class
