''' <summary>
''' Draws a summary table built in Form1 as a line chart, with one series per unit, and lets the
''' user save or print that chart. On load it reads Form1.ChartUnitList, Form1.ExChartTBL and
''' Form1.Chart4, so Form1 must have filled all three before this form opens. The menu handlers work
''' only on the finished Chart1.
''' </summary>
Public Class Form7


    Private Sub Form7_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ''Form1で生成された集計表をグラフ化する
        Chart1.Series.Clear()       ''一旦グラフをクリアする
        Chart1.Titles.Clear()       ''一旦タイトル領域をクリアする
        Me.WindowState = FormWindowState.Maximized      ''フォームを最大化する


        ''ユニットの数だけ配列を定義する
        Dim UnitList As New List(Of String)
        ' Keeps the first appearance of each unit name and skips repeats, so units stay in their
        ' original order.
        For Each UnitName In Form1.ChartUnitList
            If UnitList.Contains(UnitName) = False Then
                UnitList.Add(UnitName)
            End If
        Next

        ' The upper bound is Count - 1, so with no units the arrays are empty and both unit loops
        ' do nothing.
        Dim operationTime(UnitList.Count - 1), suspendTime(UnitList.Count - 1), setupTime(UnitList.Count - 1) As TimeSpan

        ''Form1に定義してある表をグラフ化
        ''P/Nをユニットの数だけ回す
        For Num_Unit As Integer = 0 To UnitList.Count - 1
            ''日付数を回す
            For Num_Date As Integer = 0 To Form1.ExChartTBL.Rows.Count - 1
                ''もし一致の名前が見つかり加算されたら
                If Form1.ExChartTBL.Rows(Num_Date).Item(1) = UnitList(Num_Unit) Then
                    ' Column 1 holds the unit, and columns 2 to 4 are time strings added as
                    ' TimeSpans. For example, "01:30:00" plus "02:00:00" gives 3:30. A cell that
                    ' TimeSpan.Parse cannot read raises an exception.
                    operationTime(Num_Unit) += TimeSpan.Parse(Form1.ExChartTBL.Rows(Num_Date).Item(2))
                    suspendTime(Num_Unit) += TimeSpan.Parse(Form1.ExChartTBL.Rows(Num_Date).Item(3))
                    setupTime(Num_Unit) += TimeSpan.Parse(Form1.ExChartTBL.Rows(Num_Date).Item(4))
                End If
            Next
        Next

        ''タイトル名を決める
        Chart1.Titles.Add("各ユニットの日付別稼働時間")
        Chart1.Titles.Add("単位：時間")
        ''タイトル文字のフォントを設定し、大きくする
        Chart1.Titles(0).Font = New Font("Microsoft Sans Serif", 11)    ''各ユニットの日付別稼働時間
        ' Titles are used by index, so the two Add calls above must keep this order.
        Chart1.Titles(1).Alignment = ContentAlignment.TopLeft           ''単位：時間

        'Form1に定義してある表をグラフ化(もう一度回す)
        For Num_Unit As Integer = 0 To UnitList.Count - 1

            Chart1.Series.Add(UnitList(Num_Unit) & "稼働時間")
            ''グラフの種類
            Chart1.Series(UnitList(Num_Unit) & "稼働時間").ChartType = DataVisualization.Charting.SeriesChartType.Line
            Chart1.Series(UnitList(Num_Unit) & "稼働時間").BorderWidth = 10

            ''日付別の稼働時間をプロット
            For Num_Date As Integer = 0 To Form1.ExChartTBL.Rows.Count - 1
                ''もし一致の名前が見つかり加算されたら
                If Form1.ExChartTBL.Rows(Num_Date).Item(1) = UnitList(Num_Unit) Then
                    ' Column 0 gives the X date, and the hours in column 2 give Y, so "07:30:00"
                    ' plots as 7.5.
                    Chart1.Series(UnitList(Num_Unit) & "稼働時間").Points.AddXY(Date.Parse(Form1.ExChartTBL.Rows(Num_Date).Item(0)), TimeSpan.Parse(Form1.ExChartTBL.Rows(Num_Date).Item(2)).TotalHours)
                End If
            Next

            ' Looking up by name throws if Form1.Chart4 has no series with the same unit name plus
            ' 稼働時間.
            Chart1.Series(UnitList(Num_Unit) & "稼働時間").Color = Form1.Chart4.Series(UnitList(Num_Unit) & "稼働時間").Color
        Next

        ''最後にform1のグラフの色を写す
        Chart1.ChartAreas(0).BackColor = Form1.Chart4.ChartAreas(0).BackColor
    End Sub


    ''image保存
    Private Sub 名前を付けて保存ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 名前を付けて保存ToolStripMenuItem.Click
        Dim sfd As New SaveFileDialog()
        sfd.FileName = "新しいファイル.jpeg"
        sfd.Filter = "jpegファイル(*.jpeg;*.jpg)|*.jpeg;*.jpg|pngファイル(*.png)|*.png"
        sfd.FilterIndex = 1
        sfd.Title = "保存先のファイルを選択してください"
        sfd.RestoreDirectory = True
        sfd.OverwritePrompt = True
        sfd.CheckPathExists = True
        If sfd.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' FilterIndex 2 saves as PNG. Any other index saves as JPEG, whatever extension is
            ' typed.
            Me.Chart1.SaveImage(sfd.InitialDirectory() & sfd.FileName, If(sfd.FilterIndex = 2, System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Png, System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Jpeg))
        End If
    End Sub
    ''印刷するためにページ設定を行う
    Private Sub ページ設定ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ページ設定ToolStripMenuItem.Click
        Me.Chart1.Printing.PageSetup()
    End Sub
    ''印刷プレビュー
    Private Sub 印刷プレビューToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 印刷プレビューToolStripMenuItem.Click
        Me.Chart1.Printing.PrintPreview()
    End Sub
    ''印刷
    Private Sub 印刷するToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 印刷するToolStripMenuItem.Click
        ' Passing True shows the print dialog before printing.
        Me.Chart1.Printing.Print(True)
    End Sub
End Class
