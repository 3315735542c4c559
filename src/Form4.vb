''' <summary>
''' Edits Form1's four colours (OP_Color, OFF_Color, CH_Color and Chart_Backcolor), using the
''' BackColor of Button1 to Button4 to hold each pending choice. OK (Button5) copies them into
''' Form1, repaints the area background of all six charts and, when data is loaded, rebuilds the
''' trend chart. Button6 closes without changing Form1.
''' </summary>
Public Class Form4

    Private Sub Form4_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '現在の色をボタンに表示
        Button1.BackColor = Form1.OP_Color
        Button2.BackColor = Form1.OFF_Color
        Button3.BackColor = Form1.CH_Color
        Button4.BackColor = Form1.Chart_Backcolor
    End Sub

    '色を選んでボタンに表示する(OKを押すまでForm1には反映しない)
    Private Sub 色ボタン_Click(sender As Object, e As EventArgs) Handles Button1.Click, Button2.Click, Button3.Click, Button4.Click
        ' Only Button1 to Button4 are wired to this handler, so sender is always one of them; the
        ' dialog opens on that button's current colour.
        Dim colorButton As Button = sender
        ColorDialog1.Color = colorButton.BackColor
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            colorButton.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Form1.OP_Color = Button1.BackColor
        Form1.OFF_Color = Button2.BackColor
        Form1.CH_Color = Button3.BackColor
        Form1.Chart_Backcolor = Button4.BackColor

        For Each chart As DataVisualization.Charting.Chart In {Form1.Chart1, Form1.Chart2, Form1.Chart3, Form1.Chart4, Form1.Chart5, Form1.Chart6}
            For Each area As DataVisualization.Charting.ChartArea In chart.ChartAreas
                area.BackColor = Form1.Chart_Backcolor
            Next
        Next

        'データ読み込み済みなら稼働トレンドグラフを新しい色で描き直す
        If Form1.ChartTimeTBL.Rows.Count > 0 Then
            ' The hour range chosen in Form3 is put back on the rebuilt trend chart, so a colour
            ' change keeps the user's display range.
            Form1.CHART_generate()
            Form1.Chart1.ChartAreas(0).AxisY.Maximum = Form1.chartAreaMax
            Form1.Chart1.ChartAreas(0).AxisY.Minimum = Form1.chartAreaMin
        End If
        Close()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Close()
    End Sub
End Class
