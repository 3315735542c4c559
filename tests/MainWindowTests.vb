''' <summary>
''' Opens a new main window with no data loaded, checks that its grid and six charts start empty,
''' then checks the text of the version message box.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub MainWindowLoadsEmptyAndShowsItsVersion()
        Dim main As Form1 = OpenMainWindow()

        Assert.Equal(2 + 3 * 800, main.DataGridView1.Columns.Count)
        For Each chart In {main.Chart1, main.Chart2, main.Chart3, main.Chart4, main.Chart5, main.Chart6}
            Assert.Empty(chart.Series)
        Next

        ' Answering closes the message box with OK and returns the texts it showed.
        Dim shown = Answering(Sub() main.バージョン情報ToolStripMenuItem.PerformClick())
        Assert.Equal({"バージョン：" & GetType(Form1).Assembly.GetName().Version.ToString()}, shown)
    End Sub

End Class
