''' <summary>
''' Shows, maximized, a line chart of each unit's changeover time per date, built from Form1's data.
''' It also lets the user save the chart as JPEG or PNG, set up the page, preview and print. On load
''' it takes the unit names from Form1.ChartUnitList without repeats and adds one line series per
''' unit named unit &amp; "段取り時間". It fills that series from the rows of Form1.ExChartTBL for the
''' unit, then copies the series colour and the area background from the same-named series of
''' Form1.Chart6, so Form1 must have built Chart6 first.
''' </summary>
Public Class Form9
    Private Sub Form9_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'フォーム合わせ
        Chart1.Series.Clear()
        Chart1.Titles.Clear()
        WindowState = FormWindowState.Maximized

        'ユニット名リスト作成(重複を除き、読み込んだ順)
        Dim ChartUnitName As New List(Of String)
        ' ChartUnitList gets one entry per loaded file, so a unit loaded on several days appears
        ' several times; only its first occurrence keeps a place here.
        For Each Name As String In Form1.ChartUnitList
            If Not ChartUnitName.Contains(Name) Then
                ChartUnitName.Add(Name)
            End If
        Next

        'タイトルの入力
        Chart1.Titles.Add("各ユニットの日付別段取り時間")
        Chart1.Titles.Add("単位：時間")
        Chart1.Titles(0).Font = New System.Drawing.Font("Microsoft Sans Serif", 11)
        Chart1.Titles(1).Alignment = ContentAlignment.TopLeft

        '列作成
        For k As Integer = 0 To ChartUnitName.Count - 1
            Chart1.Series.Add(ChartUnitName(k) & "段取り時間")
            Chart1.Series(ChartUnitName(k) & "段取り時間").ChartType = DataVisualization.Charting.SeriesChartType.Line
            Chart1.Series(ChartUnitName(k) & "段取り時間").BorderWidth = 10

            '日付(0列目)ごとの段取り時間(4列目)を時間単位でプロット
            For l As Integer = 0 To Form1.ExChartTBL.Rows.Count - 1
                ' Column 1 holds the unit name, so each series gets only the dates of its own
                ' unit.
                If Form1.ExChartTBL.Rows(l).Item(1) = ChartUnitName(k) Then
                    ' For example, a column 4 value of "00:30:00" is plotted as 0.5 hours at its
                    ' date.
                    Chart1.Series(ChartUnitName(k) & "段取り時間").Points.AddXY(
                        DateTime.Parse(Form1.ExChartTBL.Rows(l).Item(0)), TimeSpan.Parse(Form1.ExChartTBL.Rows(l).Item(4)).TotalHours)
                End If
            Next

            'Form1.Chart6と同じ色にする
            Chart1.Series(ChartUnitName(k) & "段取り時間").Color = Form1.Chart6.Series(ChartUnitName(k) & "段取り時間").Color
            ' This is set once per unit but always to the same value, the background of Chart6's
            ' first area.
            Chart1.ChartAreas(0).BackColor = Form1.Chart6.ChartAreas(0).BackColor
        Next

    End Sub

    Private Sub 名前を付けて保存ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 名前を付けて保存ToolStripMenuItem.Click
        Dim sFD As New SaveFileDialog

        sFD.FileName = "新しいファイル.jpeg"
        sFD.Filter = "jpegファイル(*.jpeg;*.jpg)|*.jpeg;*.jpg|pngファイル(*.png)|*.png"
        sFD.FilterIndex = 1
        sFD.Title = "保存先のファイルを選択してください"
        sFD.RestoreDirectory = True
        sFD.OverwritePrompt = True
        sFD.CheckPathExists = True

        If sFD.ShowDialog() = DialogResult.OK Then
            ' The image format follows the filter chosen, not the extension typed: FilterIndex 2
            ' gives PNG, any other index JPEG.
            Chart1.SaveImage(sFD.InitialDirectory & sFD.FileName, If(sFD.FilterIndex = 2, DataVisualization.Charting.ChartImageFormat.Png, DataVisualization.Charting.ChartImageFormat.Jpeg))
        End If
    End Sub

    Private Sub ページ設定ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ページ設定ToolStripMenuItem.Click
        Chart1.Printing.PageSetup()
    End Sub

    Private Sub 印刷プレビューToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 印刷プレビューToolStripMenuItem.Click
        Chart1.Printing.PrintPreview()
    End Sub

    Private Sub 印刷するToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 印刷するToolStripMenuItem.Click
        ' True shows the print dialog first, and nothing prints if it is cancelled.
        Chart1.Printing.Print(True)
    End Sub
End Class
