''' <summary>Form1.rangeTime through the grid click, Button1 and Button2.</summary>
Public Class RangeTimeTests

    ''' <summary>
    ''' Sets the four time boxes that bound the range, from hour and minute to hour and minute; the
    ''' Integer arguments are assigned straight to Text.
    ''' </summary>
    Private Shared Sub ChooseRange(main As Form1, fromHour As Integer, fromMinute As Integer, toHour As Integer, toMinute As Integer)
        main.ComboBox1.Text = fromHour
        main.ComboBox2.Text = fromMinute
        main.ComboBox3.Text = toHour
        main.ComboBox4.Text = toMinute
    End Sub

    <Fact>
    Public Sub ClickingARowShowsTheTimesInTheRange()
        Dim main As Form1 = OpenMainWindow()
        LoadCsv(main, ExampleDay())
        ChooseRange(main, 7, 30, 9, 15)
        ClickRow(main, 0)

        ' From 7:30 to 9:15 the example day gives 7:30–8:00 running (30 min), 8:00–9:00 stopped
        ' (60 min) and 9:00–9:15 of setup (15 min).
        Assert.Equal("　稼働時間00:30:00" & vbCrLf & "　停止時間01:00:00" & vbCrLf & "段取り時間00:15:00", main.Label7.Text)
    End Sub

    <Fact>
    Public Sub ARangeInsideOneRecordCountsOnlyThatPart()
        Dim main As Form1 = OpenMainWindow()
        LoadCsv(main, ExampleDay())
        ChooseRange(main, 8, 15, 8, 45)
        ClickRow(main, 0)

        ' Between 8:15 and 8:45 only the stop record from 8:00 to 9:00 overlaps, so just 30
        ' minutes of stopped time are counted.
        Assert.Equal({TimeSpan.Zero, TimeSpan.FromMinutes(30), TimeSpan.Zero}, {main.range_operatingTime, main.range_offTime, main.range_changeTime})
    End Sub

    <Fact>
    Public Sub AddingAndRemovingTheRangeAnnotation()
        Dim main As Form1 = OpenMainWindow()
        LoadCsv(main, ExampleDay())
        ChooseRange(main, 7, 30, 9, 15)
        ' Only the current cell is set here, with no click raised, before Button1 adds the
        ' annotation.
        main.DataGridView2.CurrentCell = main.DataGridView2.Rows(0).Cells(0)
        main.Button1.PerformClick()

        ' Percentages are shares of the 105 counted minutes: 30/105 = 28.57%, 60/105 = 57.14%,
        ' 15/105 = 14.29%.
        Dim expected As String = "7:30:00～9:15:00の" & vbCrLf & "稼働時間　　00:30:00(28.57%)" & vbCrLf &
            "停止時間　　01:00:00(57.14%)" & vbCrLf & "段取り時間　00:15:00(14.29%)"
        Assert.Equal({expected}, main.Chart1.Annotations.Select(Function(a) a.Text))
        Assert.Equal(1, main.Chart1.Annotations(0).AnchorY)
        ' A trend window opened afterwards is expected to show the same annotation text as Chart1.
        Using trend As New Form2
            trend.Show()
            Assert.Equal({expected}, trend.Chart1.Annotations.Select(Function(a) a.Text))
        End Using

        main.Button2.PerformClick()
        ' IsUniqueName returns True only when no annotation named TA0 is left on Chart1.
        Assert.True(main.Chart1.Annotations.IsUniqueName("TA0"))
    End Sub

    <Fact>
    Public Sub ASplitDayIsMeasuredAcrossTheTimeItsFilesMeet()
        Dim main As Form1 = OpenMainWindow()
        ' Both files are given in turn to the dialogs opened by the split-file menu item.
        Answering(Sub() main.分割されたcsvファイルの読み込みToolStripMenuItem.PerformClick(), SplitDay())
        ChooseRange(main, 11, 0, 15, 0)
        ClickRow(main, 0)

        ' From 11:00 to 15:00 the first file gives 11:00–12:00 stopped, and the second gives
        ' 12:00–14:00 of setup and 14:00–15:00 running.
        Assert.Equal({TimeSpan.FromHours(1), TimeSpan.FromHours(1), TimeSpan.FromHours(2)}, {main.range_operatingTime, main.range_offTime, main.range_changeTime})
    End Sub

End Class
