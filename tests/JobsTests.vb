Imports System.IO

''' <summary>The loading, chart, window and save jobs of the main window and its windows.</summary>
Public Class JobsTests

    ''' <summary>
    ''' Reads a DataGridView2 row as the text of each cell in column order, so every cell must hold
    ''' a value.
    ''' </summary>
    Private Shared Function GridRow(main As Form1, row As Integer) As String()
        Return main.DataGridView2.Rows(row).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value.ToString()).ToArray()
    End Function

    <Fact>
    Public Sub LoadingTwoUnitsFillsTheGridTheTablesAndAllSixCharts()
        Dim main As Form1 = OpenMainWindow()
        LoadCsv(main, ExampleDay(), LateDay())

        ' The three durations in each cell carry the count of spells in brackets. LINE-A's day
        ' adds up to 23:59:59 (22:29:59 + 01:00:00 + 00:30:00). LINE-B's adds up to only 15:29:59,
        ' which leaves the 8.5 hours before 8:30 unrecorded.
        Assert.Equal({"2026年12月01日(火)", "LINE-A", "22:29:59  (2回)", "01:00:00  (1回)", "00:30:00  (1回)"}, GridRow(main, 0))
        Assert.Equal({"2026年12月02日(水)", "LINE-B", "03:30:00  (1回)", "10:59:59  (1回)", "01:00:00  (1回)"}, GridRow(main, 1))
        ' ExChartTBL keeps the unit and the three durations as bare times without counts; the date
        ' in column 0 is skipped here.
        Assert.Equal({"LINE-A", "22:29:59", "01:00:00", "00:30:00"}, main.ExChartTBL.Rows(0).ItemArray.Skip(1).Select(Function(v) v.ToString()))

        ' The trend chart holds the newest file first: LINE-B's bar begins with a transparent gap to 8:30.
        With main.Chart1
            ' The expected trend values are fractions of a day rounded to four places, for example
            ' 8.5 / 24 ≈ 0.3542. LINE-B's file is newest, so its gap comes first, and LINE-A has
            ' none (0).
            Assert.Equal({Math.Round(8.5 / 24, 4), 0}, Values(.Series("NoData")))
            Assert.Equal(Color.Transparent, .Series("NoData").Color)
            Assert.Equal({Math.Round(3.5 / 24, 4), Math.Round(8 / 24, 4)}, Values(.Series("稼働時間")))
            Assert.Equal({main.OP_Color, main.OP_Color}, .Series("稼働時間").Points.Select(Function(p) p.Color))
            ' The point colours, not the series names, give the state: in LINE-B's bar (point 0)
            ' the 停止時間 segment carries CH_Color and the 段取り時間 segment OFF_Color.
            Assert.Equal({main.CH_Color, main.OFF_Color}, .Series("停止時間").Points.Select(Function(p) p.Color))
            Assert.Equal({main.OFF_Color, main.CH_Color}, .Series("段取り時間").Points.Select(Function(p) p.Color))
        End With

        ' Totals are in hours to four places: 22:29:59 is 22 + 29/60 + 59/3600 ≈ 22.4997, and
        ' 10:59:59 gives 10.9997.
        Assert.Equal({22.4997, 1, 0.5}, Values(main.Chart2.Series("LINE-A")))
        Assert.Equal({3.5, 10.9997, 1}, Values(main.Chart2.Series("LINE-B")))
        Assert.Equal({22.4997, 3.5}, Values(main.Chart3.Series("稼働時間")))
        ' StackedBar100 draws each unit's bar as percentages of its own total, which is why Chart3
        ' serves as the share chart.
        Assert.Equal(DataVisualization.Charting.SeriesChartType.StackedBar100, main.Chart3.Series("停止時間").ChartType)
        ' Chart4's X values are dates as OLE automation numbers, one point per loaded day.
        Assert.Equal(New Date(2026, 12, 2).ToOADate(), main.Chart4.Series("LINE-B稼働時間").Points(0).XValue)
        Assert.Equal({3.5}, Values(main.Chart4.Series("LINE-B稼働時間")))
        Assert.Equal({1}, Values(main.Chart5.Series("LINE-A停止時間")))
        Assert.Equal({0.5}, Values(main.Chart6.Series("LINE-A段取り時間")))
    End Sub

    <Fact>
    Public Sub BadFilesCancelAndOtherDropsAddNothing()
        Dim main As Form1 = OpenMainWindow()
        Dim noHeader As String = Path.ChangeExtension(Path.GetTempFileName(), ".csv")
        File.WriteAllLines(noHeader, {"機器,ユニット名称：LINE-A", "26/12/01(Tue) 00:00:00,状態変化,,稼働中,08:00:00"}, Text.Encoding.GetEncoding(932))

        ' A file without the expected header is refused with exactly one message, the format one.
        Assert.Equal({"正しいフォーマットのcsvファイルを読み込んでください。"}, Answering(Sub() main.Csvファイル読み込みToolStripMenuItem.PerformClick(), noHeader))
        ' A cancelled open dialog must pass silently, with no message at all.
        Assert.Empty(Answering(Sub() main.Csvファイル読み込みToolStripMenuItem.PerformClick(), Nothing))
        ' The .txt is a renamed example .csv, so only its extension causes the drop to be refused.
        Dim other As String = Path.ChangeExtension(ExampleDay(), ".txt")
        File.Move(Path.ChangeExtension(other, ".csv"), other)
        Assert.Equal({"csvファイルをドラッグ＆ドロップしてください。"}, Answering(Sub() DropFiles(main, other)))

        ' None of the three refused attempts may leave a grid row, a table row or a chart series
        ' behind.
        Assert.Equal(0, main.DataGridView2.Rows.Count)
        Assert.Equal(0, main.ExChartTBL.Rows.Count)
        Assert.Empty(main.Chart1.Series)
    End Sub

    <Fact>
    Public Sub DroppingACsvFileLoadsItAndKeepsEachNoteBesideItsBar()
        Dim main As Form1 = OpenMainWindow()
        LoadCsv(main, LateDay())
        main.DataGridView2.CurrentCell = main.DataGridView2.Rows(0).Cells(0)
        ' Button1 is pressed with row 0 current, which gives that row a note, so the drop that
        ' follows has to move it.
        main.Button1.PerformClick()
        DropFiles(main, ExampleDay())

        Assert.Equal("LINE-A", GridRow(main, 1)(1))
        ' The dropped LINE-A file is now the newest, so its bar comes first (8/24), the reverse of
        ' the order in the two-file load.
        Assert.Equal({Math.Round(8 / 24, 4), Math.Round(3.5 / 24, 4)}, Values(main.Chart1.Series("稼働時間")))
        Assert.Equal({22.4997, 1, 0.5}, Values(main.Chart2.Series("LINE-A")))
        ' The dropped file's bar takes position 1, so row 0's note moves up with its bar to 2.
        Assert.Equal({2.0, 1.0}, {main.rangeTimeAnnotation(0).AnchorY, main.rangeTimeAnnotation(1).AnchorY})

        Dim noHeader As String = Path.ChangeExtension(Path.GetTempFileName(), ".csv")
        File.WriteAllText(noHeader, "機器,LINE-C")
        ' A refused drop must leave the notes where they were.
        Assert.Equal({"正しいフォーマットのcsvファイルを読み込んでください。"}, Answering(Sub() DropFiles(main, noHeader)))
        Assert.Equal({2.0, 1.0}, {main.rangeTimeAnnotation(0).AnchorY, main.rangeTimeAnnotation(1).AnchorY})

        ' Two files dropped at once load one after the other.
        DropFiles(main, LateDay(), ExampleDay("LINE-C"))
        ' ChartUnitList keeps one entry per loaded file in load order, repeats included: LINE-B,
        ' then the dropped LINE-A, then LINE-B and LINE-C from the two-file drop.
        Assert.Equal({"LINE-B", "LINE-A", "LINE-B", "LINE-C"}, main.ChartUnitList)
        ' Two more bars take positions 1 and 2, so each note moves up by two: 2 becomes 4 and 1
        ' becomes 3.
        Assert.Equal({4.0, 3.0}, {main.rangeTimeAnnotation(0).AnchorY, main.rangeTimeAnnotation(1).AnchorY})
    End Sub

    <Fact>
    Public Sub SplitFilesLoadAsOneDayAfterAFileThatDoesNotFollowOn()
        Dim main As Form1 = OpenMainWindow()
        Dim parts() As String = SplitDay()
        ' This LINE-C file begins at 13:00 while the second half must begin at 12:00, so it is
        ' offered between the halves and has to be refused.
        Dim wrong As String = WriteCsv("LINE-C", "26/12/03(Thu) 13:00:00,稼働中,10:59:59", "26/12/03(Thu) 23:59:59,,")
        ' A display range set beforehand must survive the split load, as the last assertion
        ' checks.
        main.chartAreaMin = 8 / 24
        main.chartAreaMax = 17 / 24

        Dim shown = Answering(Sub() main.分割されたcsvファイルの読み込みToolStripMenuItem.PerformClick(), parts(0), wrong, parts(1))

        Dim nextPart As String = "2026/12/03 12:00:00から始まるデータを読み込んでください"
        ' The expected messages, in order: the prompt for a part from 0:00, OK for it, the 12:00
        ' prompt, the error for the 13:00 file, the same prompt again, and OK for the right half.
        Assert.Equal({"0:00:00から始まるデータを読み込んでください", "OK", nextPart, "error", nextPart, "OK"}, shown)
        ' The two halves merge into one day, which gives one grid row and one trend bar.
        Assert.Equal(1, main.DataGridView2.Rows.Count)
        Assert.Equal({"2026年12月03日(木)", "LINE-C", "15:59:59  (2回)", "06:00:00  (1回)", "02:00:00  (1回)"}, GridRow(main, 0))
        Assert.Equal(1, main.ChartTimeTBL.Rows.Count)
        Assert.Equal(main.CH_Color, main.Chart1.Series("Time201").Points(0).Color)
        Assert.Equal({8 / 24, 17 / 24}, {main.Chart1.ChartAreas(0).AxisY.Minimum, main.Chart1.ChartAreas(0).AxisY.Maximum})
    End Sub

    <Fact>
    Public Sub ADaySplitOverFourFilesLoadsAfterItsFourthFile()
        Dim main As Form1 = OpenMainWindow()
        Dim day As String = "26/12/04(Fri) "
        Dim parts() As String = {WriteCsv("LINE-D", day & "00:00:00,稼働中,06:00:00", day & "06:00:00,,"),
                                 WriteCsv("LINE-D", day & "06:00:00,停止中,06:00:00", day & "12:00:00,,"),
                                 WriteCsv("LINE-D", day & "12:00:00,段取り中,06:00:00", day & "18:00:00,,"),
                                 WriteCsv("LINE-D", day & "18:00:00,稼働中,05:59:59", day & "23:59:59,,"),
                                 Nothing}

        ' Nothing cancels a fifth open dialog, which would drop the whole day.
        Answering(Sub() main.分割されたcsvファイルの読み込みToolStripMenuItem.PerformClick(), parts)

        ' The figures add up across the four files: running spells of 06:00:00 and 05:59:59 give
        ' 11:59:59 (2回), beside one six-hour stop and one six-hour changeover.
        Assert.Equal({"2026年12月04日(金)", "LINE-D", "11:59:59  (2回)", "06:00:00  (1回)", "06:00:00  (1回)"}, GridRow(main, 0))
    End Sub

    <Fact>
    Public Sub AUnitWhoseNameHoldsAnothersAddsNothingToItsTotals()
        Dim main As Form1 = OpenMainWindow()
        ' LINE-A2 is written from the same example day, and its name contains LINE-A.
        LoadCsv(main, ExampleDay(), ExampleDay("LINE-A2"))

        ' LINE-A's totals stay those of its own file (22.4997, 1 and 0.5), not the sum of both
        ' files.
        Assert.Equal({22.4997, 1, 0.5}, Values(main.Chart2.Series("LINE-A")))
        Assert.Equal({22.4997, 22.4997}, Values(main.Chart3.Series("稼働時間")))
        Using totals As New Form5, shares As New Form6
            totals.Show()
            shares.Show()
            ' Form5 and Form6 rebuild the same figures from Form1 when shown, so they must match
            ' Chart2 and Chart3.
            Assert.Equal({22.4997, 1, 0.5}, Values(totals.Chart1.Series("LINE-A")))
            Assert.Equal({22.4997, 22.4997}, Values(shares.Chart1.Series("稼働時間")))
        End Using
    End Sub

    <Fact>
    Public Sub TableClearEmptiesEverythingAndTheNextLoadStartsAfresh()
        Dim main As Form1 = OpenMainWindow()
        LoadCsv(main, ExampleDay())
        ' Clearing the table must empty the grid, the table and every series of all six charts.
        main.テーブルクリアToolStripMenuItem.PerformClick()

        Assert.Equal(0, main.DataGridView2.Rows.Count)
        Assert.Equal(0, main.ExChartTBL.Rows.Count)
        For Each chart In {main.Chart1, main.Chart2, main.Chart3, main.Chart4, main.Chart5, main.Chart6}
            Assert.Empty(chart.Series)
        Next

        LoadCsv(main, LateDay())
        ClickRow(main, 0)
        ' The next load starts afresh: ChartUnitList holds only LINE-B, and the range time is
        ' LINE-B's own 03:30:00.
        Assert.Equal({"LINE-B"}, main.ChartUnitList)
        Assert.Equal(TimeSpan.Parse("03:30:00"), main.range_operatingTime)
    End Sub

    ' The row that is left measures its own file.
    <Fact>
    Public Sub DeletingARowRemovesItsBarTotalsAndRecords()
        Dim main As Form1 = OpenMainWindow()
        LoadCsv(main, ExampleDay(), LateDay())
        main.DataGridView2.CurrentCell = main.DataGridView2.Rows(0).Cells(0)
        main.選択行の削除ToolStripMenuItem.PerformClick()

        Assert.Equal(1, main.DataGridView2.Rows.Count)
        Assert.Equal("LINE-B", GridRow(main, 0)(1))
        ' Only LINE-B's bar is left in the trend chart, and Chart2 and Chart5 keep only LINE-B's
        ' series.
        Assert.Equal({Math.Round(3.5 / 24, 4)}, Values(main.Chart1.Series("稼働時間")))
        Assert.Equal({"LINE-B"}, main.Chart2.Series.Select(Function(s) s.Name))
        Assert.Equal({"LINE-B停止時間"}, main.Chart5.Series.Select(Function(s) s.Name))
        ' DataGridView1 lists each remaining day as the unit and the date joined by CRLF.
        Assert.Equal({"LINE-B" & vbCrLf & "2026年12月02日(水)"}, CType(main.DataGridView1.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r(0)))

        ClickRow(main, 0)
        ' Full-width spaces pad 稼働時間 and 停止時間 to the width of 段取り時間, so the three times line up in
        ' Label7.
        Assert.Equal("　稼働時間03:30:00" & vbCrLf & "　停止時間10:59:00" & vbCrLf & "段取り時間01:00:00", main.Label7.Text)
    End Sub

    <Fact>
    Public Sub EachWindowOpensWithFormOnesData()
        Dim main As Form1 = OpenMainWindow()
        LoadCsv(main, ExampleDay(), LateDay())

        Using trend As New Form2, totals As New Form5, shares As New Form6, running As New Form7, stopped As New Form8
            For Each window As Form In {trend, totals, shares, running, stopped}
                window.Show()
            Next
            ' Form2's trend copy keeps the newest-first order and the per-point colours of
            ' Form1.Chart1.
            Assert.Equal({Math.Round(3.5 / 24, 4), Math.Round(8 / 24, 4)}, Values(trend.Chart1.Series("稼働時間")))
            Assert.Equal(main.OFF_Color, trend.Chart1.Series("停止時間").Points(1).Color)
            Assert.Equal({3.5, 10.9997, 1}, Values(totals.Chart1.Series("LINE-B")))
            ' The shares window is expected to hold hours, not percentages: LINE-A's 0.5 and
            ' LINE-B's 1 for changeover.
            Assert.Equal({0.5, 1}, Values(shares.Chart1.Series("段取り時間")))
            Assert.Equal({22.4997}, Values(running.Chart1.Series("LINE-A稼働時間")))
            Assert.Equal({10.9997}, Values(stopped.Chart1.Series("LINE-B停止時間")))
        End Using
    End Sub

    <Fact>
    Public Sub EachWindowSavesItsChartAsAnImage()
        Dim main As Form1 = OpenMainWindow()
        LoadCsv(main, ExampleDay())

        Using trend As New Form2, totals As New Form5, shares As New Form6, running As New Form7, stopped As New Form8, setup As New Form9
            For Each window As Form In {trend, totals, shares, running, stopped, setup}
                window.Show()
                ' Each window saves under a fresh name, so no image read here comes from an
                ' earlier window.
                Dim saved As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".jpeg")
                ' The first item of the first drop-down on each window's menu strip is expected to
                ' be its save command.
                Answering(Sub() window.Controls.OfType(Of MenuStrip).First().Items.OfType(Of ToolStripMenuItem).First().DropDownItems(0).PerformClick(), saved)
                Using image As New Bitmap(saved)
                    ' The default name and filter are jpeg, so the file holds JPEG data.
                    Assert.Equal(Imaging.ImageFormat.Jpeg, image.RawFormat)
                    ' The saved picture has the pixel size of the window's chart.
                    Assert.Equal(window.Controls.OfType(Of DataVisualization.Charting.Chart).First().Size, image.Size)
                    ' Titles, axes and background are black, grey and white: a coloured pixel is drawn data.
                    Assert.Contains(Enumerable.Range(0, image.Width * image.Height).Select(Function(i) image.GetPixel(i Mod image.Width, i \ image.Width)),
                                    Function(c) Math.Max(c.R, Math.Max(c.G, c.B)) - Math.Min(c.R, Math.Min(c.G, c.B)) > 100)
                End Using
            Next
            ' 終了 on Form2 must close the window and dispose of it.
            trend.終了ToolStripMenuItem.PerformClick()
            Assert.True(trend.IsDisposed)
        End Using
    End Sub

End Class
