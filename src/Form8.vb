''' <summary>
''' Builds a maximized line chart of each unit's stop time by date from the rows of
''' Form1.ExChartTBL. It also lets the user save that chart as an image, set up the page, preview it
''' and print it. On load, it gathers distinct unit names from Form1.ChartUnitList and adds one
''' series per unit named unit &amp; "停止時間". Each series is filled with the rows whose column 1
''' matches the unit. Series colors and the plot background are then copied from Form1.Chart5, so
''' Form1 must be loaded with that chart already populated.
''' </summary>
Public Class Form8
    Private Sub Form8_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'フォーム合わせ
        Chart1.Series.Clear()
        Chart1.Titles.Clear()
        WindowState = FormWindowState.Maximized

        'ユニット名リスト作成
        Dim ChartUnitName As New List(Of String)
        ' Duplicate names are skipped while keeping first-seen order, so each unit yields exactly
        ' one series; series names in a chart must be unique.
        For Each Name As String In Form1.ChartUnitList
            If ChartUnitName.Contains(Name) Then
            Else
                ChartUnitName.Add(Name)
            End If
        Next

        '配列総計算
        Dim operationTime(ChartUnitName.Count - 1) As TimeSpan
        Dim suspendTime(ChartUnitName.Count - 1) As TimeSpan
        Dim setupTime(ChartUnitName.Count - 1) As TimeSpan
        For j As Integer = 0 To ChartUnitName.Count - 1
            For m As Integer = 0 To Form1.ExChartTBL.Rows.Count - 1
                If (Form1.ExChartTBL.Rows(m).Item(1) = ChartUnitName(j)) Then
                    operationTime(j) += TimeSpan.Parse(Form1.ExChartTBL.Rows(m).Item(2))
                    suspendTime(j) += TimeSpan.Parse(Form1.ExChartTBL.Rows(m).Item(3))
                    setupTime(j) += TimeSpan.Parse(Form1.ExChartTBL.Rows(m).Item(4))
                End If
            Next
        Next

        'タイトルの入力
        Chart1.Titles.Add("各ユニットの日付別停止時間")
        Chart1.Titles.Add("単位：時間")
        Chart1.Titles(0).Font = New System.Drawing.Font("Microsoft Sans Serif", 11)
        Chart1.Titles(1).Alignment = ContentAlignment.TopLeft


        '列作成
        For k As Integer = 0 To ChartUnitName.Count - 1
            Chart1.Series.Add(ChartUnitName(k) & "停止時間")
            Chart1.Series(ChartUnitName(k) & "停止時間").ChartType = DataVisualization.Charting.SeriesChartType.Line
            Chart1.Series(ChartUnitName(k) & "停止時間").BorderWidth = 10

            ' Every table row is scanned for every unit, so load time grows with units times rows.
            For l As Integer = 0 To Form1.ExChartTBL.Rows.Count - 1
                If Form1.ExChartTBL.Rows(l).Item(1) = ChartUnitName(k) Then
                    ' X is the date parsed from column 0 and Y is the column 3 duration in hours.
                    ' For example, "01:30:00" becomes 1.5, which matches the hours unit in the
                    ' second title.
                    Chart1.Series(ChartUnitName(k) & "停止時間").Points.AddXY(
                        DateTime.Parse(Form1.ExChartTBL.Rows(l).Item(0)), TimeSpan.Parse(Form1.ExChartTBL.Rows(l).Item(3)).TotalHours)
                End If
            Next

            ' Indexing Chart5 by the same series name fails if Chart5 has no series for this unit.
            Chart1.Series(ChartUnitName(k) & "停止時間").Color = Form1.Chart5.Series(ChartUnitName(k) & "停止時間").Color
            Chart1.ChartAreas(0).BackColor = Form1.Chart5.ChartAreas(0).BackColor

        Next

    End Sub

    Private Sub 名前を付けて保存ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 名前を付けて保存ToolStripMenuItem.Click
        Dim sFD As New SaveFileDialog

        'ファイルの保存ダイアログボックスのFileNameの初期設定
        sFD.FileName = "新しいファイル.jpeg"

        'ファイルの種類の初期を設定
        sFD.Filter = _
            "jpegファイル(*.jpeg;*.jpg)|*.jpeg;*.jpg|pngファイル(*.png)|*.png"

        'ファイルの種類のインデックスの初期値を設定
        sFD.FilterIndex = 1

        'ファイルの保存ダイアログのタイトルを設定
        sFD.Title = "保存先のファイルを選択してください"

        'ファイルの保存ダイアログのボックスを最後に選択したディレクトリを記憶するように設定
        sFD.RestoreDirectory = True

        '既存のファイルが存在する場合は警告メッセージを表示設定
        sFD.OverwritePrompt = True

        '存在しないパスが指定された場合に警告メッセージを表示設定
        sFD.CheckPathExists = True

        'ファイルの保存ダイアログを表示
        If sFD.ShowDialog() = DialogResult.OK Then
            ' Index 2 (the png entry) saves as PNG and any other index saves as JPEG, whatever
            ' extension the user typed.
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
        ' Passing True shows the print dialog before printing.
        Chart1.Printing.Print(True)
    End Sub
End Class
