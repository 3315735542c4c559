Imports System.IO
Imports System.Reflection
Imports System.Text

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Helpers for driving the program as a user does: its main window, CSV files in Shift_JIS, and
''' the modal dialogs its jobs open.
''' </summary>
Friend Module Ui

    ''' <summary>The program's own default instance of Form1, new and shown (Form1_Load has run).</summary>
    Function OpenMainWindow() As Form1
        Global.operatingTime_graphing.My.MyProject.Forms.Form1 = Nothing
        Dim main As Form1 = Global.operatingTime_graphing.My.MyProject.Forms.Form1
        main.Show()
        Return main
    End Function

    ''' <summary>Writes a monitor log in Shift_JIS: a unit row, the header, then rows of "time,state,length".</summary>
    Function WriteCsv(unit As String, ParamArray rows() As String) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "optime-" & Guid.NewGuid().ToString("N") & ".csv")
        Dim lines As New List(Of String) From {"機器,ユニット名称：" & unit, "時刻,項目,詳細,状態,時間"}
        For Each row As String In rows
            Dim fields() As String = row.Split(","c)
            lines.Add(fields(0) & ",状態変化,," & fields(1) & "," & fields(2))
        Next
        File.WriteAllLines(path, lines, Encoding.GetEncoding(932))
        Return path
    End Function

    ''' <summary>The example day: 稼働中 0:00–8:00, 停止中 8:00–9:00, 段取り中 9:00–9:30, 稼働中 9:30–23:59:59.</summary>
    Function ExampleDay(Optional unit As String = "LINE-A") As String
        Return WriteCsv(unit,
            "26/12/01(Tue) 00:00:00,稼働中,08:00:00",
            "26/12/01(Tue) 08:00:00,停止中,01:00:00",
            "26/12/01(Tue) 09:00:00,段取り中,00:30:00",
            "26/12/01(Tue) 09:30:00,稼働中,14:29:59",
            "26/12/01(Tue) 23:59:59,,")
    End Function

    ''' <summary>A second unit's day that starts at 8:30, so the program puts a NoData gap before it.</summary>
    Function LateDay() As String
        Return WriteCsv("LINE-B",
            "26/12/02(Wed) 08:30:00,稼働中,03:30:00",
            "26/12/02(Wed) 12:00:00,段取り中,01:00:00",
            "26/12/02(Wed) 13:00:00,停止中,10:59:59",
            "26/12/02(Wed) 23:59:59,,")
    End Function

    ''' <summary>One day of LINE-C split over two files that meet at 12:00.</summary>
    Function SplitDay() As String()
        Return {WriteCsv("LINE-C", "26/12/03(Thu) 00:00:00,稼働中,06:00:00", "26/12/03(Thu) 06:00:00,停止中,06:00:00", "26/12/03(Thu) 12:00:00,,"),
                WriteCsv("LINE-C", "26/12/03(Thu) 12:00:00,段取り中,02:00:00", "26/12/03(Thu) 14:00:00,稼働中,09:59:59", "26/12/03(Thu) 23:59:59,,")}
    End Function

    ''' <summary>
    ''' Runs a job while answering, in turn, each dialog it opens: a message box is noted and closed
    ''' with OK; a file dialog gets the next of files, or is cancelled where that is Nothing.
    ''' Returns the texts of the message boxes.
    ''' </summary>
    Function Answering(job As Action, ParamArray files() As String) As List(Of String)
        Dim messages As New List(Of String)
        Dim pending As New Queue(Of String)(If(files, New String() {Nothing}))
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    For Each dialog As Form In Application.OpenForms.Cast(Of Form).ToList()
                        If Not dialog.Modal OrElse Not dialog.Visible Then Continue For
                        If dialog.GetType().Name = "MessageBoxForm" Then
                            messages.Add(dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog))
                            dialog.Controls.OfType(Of Button)().First().PerformClick()
                        ElseIf pending.Count > 0 AndAlso pending.Peek() Is Nothing Then
                            pending.Dequeue()
                            CType(dialog.CancelButton, Button).PerformClick()
                        Else
                            dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = pending.Dequeue()
                            CType(dialog.AcceptButton, Button).PerformClick()
                        End If
                        Return
                    Next
                End Sub
            timer.Start()
            job()
        End Using
        Return messages
    End Function

    ''' <summary>Loads files through ファイル > csvファイル読み込み, one open dialog each.</summary>
    Sub LoadCsv(main As Form1, ParamArray files() As String)
        For Each file As String In files
            Answering(Sub() main.Csvファイル読み込みToolStripMenuItem.PerformClick(), file)
        Next
    End Sub

    ''' <summary>Clicks a cell of the summary grid, as the user does to choose a row.</summary>
    Sub ClickRow(main As Form1, row As Integer)
        main.DataGridView2.CurrentCell = main.DataGridView2.Rows(row).Cells(0)
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main.DataGridView2, {New DataGridViewCellEventArgs(0, row)})
    End Sub

    ''' <summary>Drops files on the summary grid.</summary>
    Sub DropFiles(main As Form1, ParamArray files() As String)
        Dim data As New DataObject(DataFormats.FileDrop, files)
        Dim drop As New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main.DataGridView2, {drop})
    End Sub

    ''' <summary>The values of a series' points.</summary>
    Function Values(series As DataVisualization.Charting.Series) As Double()
        Return series.Points.Select(Function(p) Math.Round(p.YValues(0), 4)).ToArray()
    End Function

End Module
