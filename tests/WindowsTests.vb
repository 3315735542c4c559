''' <summary>Form3, Form4 and Form9, opened over Form1 with data loaded.</summary>
Public Class WindowsTests

    <Fact>
    Public Sub SetupTimeWindowHasOneLinePerUnitWithTheHoursPerDate()
        Dim main As Form1 = OpenMainWindow()
        ' A second LINE-A day, on the next date, with two hours of setup, so that series gets two
        ' points.
        Dim secondDay As String = WriteCsv("LINE-A", "26/12/02(Wed) 00:00:00,段取り中,02:00:00", "26/12/02(Wed) 02:00:00,稼働中,21:59:59", "26/12/02(Wed) 23:59:59,,")
        LoadCsv(main, ExampleDay(), LateDay(), secondDay)

        Using setup As New Form9
            setup.Show()
            Assert.Equal({"各ユニットの日付別段取り時間", "単位：時間"}, setup.Chart1.Titles.Select(Function(t) t.Text))
            Assert.Equal({"LINE-A段取り時間", "LINE-B段取り時間"}, setup.Chart1.Series.Select(Function(s) s.Name))
            Dim lineA = setup.Chart1.Series("LINE-A段取り時間")
            ' The setup hours for LINE-A are 0.5 (9:00–9:30) on the first date and 2 on the
            ' second.
            Assert.Equal({0.5, 2}, Values(lineA))
            ' Points are placed at the record dates as OLE Automation dates, and the two-digit
            ' year 26 is read as 2026.
            Assert.Equal({New Date(2026, 12, 1).ToOADate(), New Date(2026, 12, 2).ToOADate()}, lineA.Points.Select(Function(p) p.XValue))
            Assert.Equal(DataVisualization.Charting.SeriesChartType.Line, lineA.ChartType)
            ' LINE-B has a single date with one hour of setup, 12:00–13:00.
            Assert.Equal({1}, Values(setup.Chart1.Series("LINE-B段取り時間")))
            ' The series colour has to match the main window's Chart6 series of the same name.
            Assert.Equal(main.Chart6.Series("LINE-B段取り時間").Color, setup.Chart1.Series("LINE-B段取り時間").Color)
        End Using
    End Sub

    <Fact>
    Public Sub TrendRangeWindowSetsTheAxisAndRefusesAReversedRange()
        Dim main As Form1 = OpenMainWindow()
        LoadCsv(main, ExampleDay())

        Dim reversed As New Form3
        reversed.Show()
        reversed.ComboBox1.SelectedItem = "17"
        reversed.ComboBox2.SelectedItem = "8"
        ' An end hour earlier than the start hour must raise exactly one message box and leave the
        ' axis at its full range, 0 to 1.
        Assert.Single(Answering(Sub() reversed.Button1.PerformClick()))
        Assert.Equal({0.0, 1.0}, {main.chartAreaMin, main.chartAreaMax})
        reversed.Close()

        Dim range As New Form3
        range.Show()
        range.ComboBox1.SelectedItem = "8"
        range.ComboBox2.SelectedItem = "17"
        range.Button1.PerformClick()

        ' When the range is accepted, Button1 closes the window and it is disposed.
        Assert.True(range.IsDisposed)
        ' Hours are stored as fractions of a day, so 8 gives 8/24 ≈ 0.3333 and 17 gives 17/24 ≈
        ' 0.7083.
        Assert.Equal({8 / 24, 17 / 24}, {main.chartAreaMin, main.chartAreaMax})
        Assert.Equal({8 / 24, 17 / 24}, {main.Chart1.ChartAreas(0).AxisY.Minimum, main.Chart1.ChartAreas(0).AxisY.Maximum})
        Using trend As New Form2
            trend.Show()
            ' A trend window opened afterwards takes the same axis limits.
            Assert.Equal({8 / 24, 17 / 24}, {trend.Chart1.ChartAreas(0).AxisY.Minimum, trend.Chart1.ChartAreas(0).AxisY.Maximum})
        End Using
    End Sub

    <Fact>
    Public Sub ColourWindowRecoloursTheTrendChartAndTheBackgrounds()
        Dim main As Form1 = OpenMainWindow()
        LoadCsv(main, ExampleDay())

        Dim colours As New Form4
        colours.Show()
        ' Button1 and Button4 hold the chosen running and background colours, and Button5 applies
        ' them and closes the window.
        colours.Button1.BackColor = Color.Red
        colours.Button4.BackColor = Color.Beige
        colours.Button5.PerformClick()

        Assert.True(colours.IsDisposed)
        ' Points in both the 稼働時間 and Time4 series take the running colour.
        Assert.Equal({Color.Red, Color.Red}, main.Chart1.Series("稼働時間").Points.Concat(main.Chart1.Series("Time4").Points).Select(Function(p) p.Color))
        ' Stopped points keep OFF_Color, since only the running colour was changed.
        Assert.Equal(main.OFF_Color, main.Chart1.Series("停止時間").Points(0).Color)
        ' The background colour applies to the chart area of each of the six charts.
        For Each chart In {main.Chart1, main.Chart2, main.Chart3, main.Chart4, main.Chart5, main.Chart6}
            Assert.Equal(Color.Beige, chart.ChartAreas(0).BackColor)
        Next
    End Sub

End Class
