''' <summary>
''' Lets the user choose the first and last hour shown on Form1's trend chart. It preselects both
''' from Form1's chartAreaMin and chartAreaMax, which are fractions of a day, and on OK stores the
''' new fractions and applies them to Chart1's Y axis.
''' </summary>
Public Class Form3

    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '現在の表示範囲(1日に対する割合)を時で表示
        ComboBox1.SelectedItem = Math.Round(Form1.chartAreaMin * 24).ToString
        ComboBox2.SelectedItem = Math.Round(Form1.chartAreaMax * 24).ToString
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim startHour As Integer = ComboBox1.Text
        Dim endHour As Integer = ComboBox2.Text

        ' Equal hours are refused as well as reversed ones, and the form then stays open for
        ' another try.
        If startHour >= endHour Then
            MessageBox.Show("開始時刻は終了時刻より前にしてください。", "表示時間範囲の設定")
            Exit Sub
        End If

        'グラフの縦軸は1日を1とするので24で割る
        Form1.chartAreaMin = startHour / 24
        Form1.chartAreaMax = endHour / 24
        Form1.Chart1.ChartAreas(0).AxisY.Maximum = Form1.chartAreaMax
        Form1.Chart1.ChartAreas(0).AxisY.Minimum = Form1.chartAreaMin
        Close()
    End Sub
End Class
