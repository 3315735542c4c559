Namespace My

    Partial Friend Class MyApplication

        'メイン ウィンドウは Form1 の既定のインスタンスです。Form2、Form5～Form9 はそのインスタンスの表とグラフを読みます。
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.operatingTime_graphing.Form1
        End Sub
    End Class

End Namespace
