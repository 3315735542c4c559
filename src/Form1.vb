' Reads unit state logs from CSV files and turns each file into one day of records. Each record
' has a timestamp, a state (稼働中, 停止中 or 段取り中) and a duration. The records are drawn as a
' stacked-bar timeline in Chart1, with per-unit summary charts in Chart2 to Chart6. Every
' successful load adds one row to DisplayTBL, ExChartTBL, ChartUnitList and csvdata_container in
' load order, and puts one row at the top of ChartTimeTBL, ChartStateTBL and ChartDataTBL.
' CHART_generate and exChartGenerate then rebuild every chart from those tables. The row index of
' DataGridView2 is the shared key: it picks the container slot read by rangeTime and the
' annotation named TA plus that index, so deleting a row must shift all these stores together.
Imports System.Globalization
Imports Microsoft.VisualBasic.FileIO
Imports System.Windows.Forms.DataVisualization.Charting

Public Class Form1

    ''' <summary>
    ''' Segment stride for Multi_CSV_Load: the first file of a day fills record slots from 0, and
    ''' later files start at slot 200, then at the literal 400 and 600, which follow the same
    ''' stride.
    ''' </summary>
    Public Const CSV_DATA_SIZE As Integer = 200
    ''' <summary>
    ''' Upper bound for per-file arrays. The container, rangeTimeAnnotation and the range arrays
    ''' each hold 256 entries, indices 0 to 255, one per DataGridView2 row.
    ''' </summary>
    Public Const MAX_CSV_DATA_SIZE As Integer = 255
    ''' <summary>
    ''' Upper bound for records per file. Arrays declared with it hold 801 slots (0 to 800), and
    ''' each chart table gets 800 numbered record columns.
    ''' </summary>
    Public Const MAX_DATA_SIZE As Integer = 800
    ''' <summary>
    ''' One row per loaded file, newest first. After 日付 and NoData come 800 triplets, so record i
    ''' lands in columns 3i+2, 3i+3 and 3i+4, and only the column for its state is non-zero.
    ''' </summary>
    Private ChartDataTBL As New DataTable 'DATAGRIDVIEW1に表示するデータを記録
    ''' <summary>
    ''' One row per loaded file in load order, oldest first. It is bound to DataGridView2, so its
    ''' row index is the key shared with ExChartTBL, ChartUnitList, csvdata_container and the
    ''' annotations.
    ''' </summary>
    Private DisplayTBL As New DataTable 'DatagridView2に表示するデータ用
    ''' <summary>
    ''' Newest row first. Column 0 holds the bar label and column 1 the gap before the first record.
    ''' Column k+2 holds record k's duration as a fraction of a day, so 6 hours is stored as 0.25.
    ''' </summary>
    Public ChartTimeTBL As New DataTable 'チャートの時刻記録用データテーブル
    ''' <summary>
    ''' Has no label column, so it sits one column to the left of ChartTimeTBL: the state for
    ''' ChartTimeTBL column c is in column c-1, which is the offset CHART_generate reads.
    ''' </summary>
    Public ChartStateTBL As New DataTable 'チャートの状態記録用データテーブル
    ''' <summary>
    ''' One row per file in load order. It holds a long-date string, the unit name, and three
    ''' TimeSpan totals stored as text. exChartGenerate reads them back with DateTime.Parse and
    ''' TimeSpan.Parse.
    ''' </summary>
    Public ExChartTBL As New DataTable '追加グラフ用データテーブル
    ''' <summary>
    ''' Unit name per file in load order, duplicates kept. exChartGenerate reduces it to distinct
    ''' names in first-seen order.
    ''' </summary>
    Public ChartUnitList As New List(Of String) '追加するグラフの名前リスト
    ''' <summary>
    ''' Slot n holds the record stream of DataGridView2 row n; size is the number of filled slots.
    ''' </summary>
    Public csvdata_container As New CSV_Data_Container
    ''' <summary>
    ''' Set by rangeTime from ComboBox1 to ComboBox4 on the selected day's date; Button1 stores
    ''' their difference per row.
    ''' </summary>
    Public startTime As New DateTime
    Public endTime As New DateTime
    ''' <summary>
    ''' Results of the last rangeTime call; each call resets them to zero before summing.
    ''' </summary>
    Public range_operatingTime As TimeSpan = TimeSpan.Zero
    Public range_offTime As TimeSpan = TimeSpan.Zero
    Public range_changeTime As TimeSpan = TimeSpan.Zero

    ''' <summary>
    ''' Cleared by the loaders on a cancelled dialog or a file without a 時刻 header. Their callers
    ''' check it to skip chart regeneration.
    ''' </summary>
    Private dialog_flag As Boolean = True
    ''' <summary>
    ''' The value axis is in days (1 = 24 hours). CHART_generate always sets the maximum to 1, so
    ''' callers reapply these two values after each regeneration.
    ''' </summary>
    Public chartAreaMax As Double = 1 'グラフの縦軸の最大値
    Public chartAreaMin As Double = 0 'グラフの縦軸の最小値
    ''' <summary>
    ''' Point colours by state in Chart1, also used for the three series of Chart3.
    ''' </summary>
    Public OP_Color As Color = Color.Lime
    Public OFF_Color As Color = Color.LightGray
    Public CH_Color As Color = Color.Yellow
    Public Chart_Backcolor As Color = Color.White

    ''' <summary>
    ''' Parallel arrays where time(k) and state(k) describe record k. array_num is an upper bound,
    ''' so 800 gives 801 entries. A time left at DateTime.MinValue marks an empty slot, which
    ''' rangeTime skips.
    ''' </summary>
    Public Class CSV_Data
        Public time() As DateTime
        Public state() As String
        Public Sub New(array_num As Integer)
            ReDim time(array_num)
            ReDim state(array_num)
        End Sub

    End Class

    ''' <summary>
    ''' Fixed pool of 256 record streams. size is both the count of filled slots and the index the
    ''' next add_csvdata writes to.
    ''' </summary>
    Public Class CSV_Data_Container
        Public csvdata(MAX_CSV_DATA_SIZE) As CSV_Data
        Public size As Integer = 0

        ''' <summary>
        ''' Every slot starts as an empty stream: Nothing for a DateTime is DateTime.MinValue.
        ''' </summary>
        Public Sub New()
            For i As Integer = 0 To MAX_CSV_DATA_SIZE
                csvdata(i) = New CSV_Data(MAX_DATA_SIZE)
                For j As Integer = 0 To MAX_DATA_SIZE
                    csvdata(i).time(j) = Nothing
                    csvdata(i).state(j) = ""
                Next
            Next
        End Sub

        ''' <summary>
        ''' Copies the first row_num entries of both arrays into slot size, then advances size.
        ''' Entries past row_num keep their old values, which on a fresh slot stay MinValue. Both
        ''' arrays need at least row_num entries. Example: with size 2 and row_num 50, slot 2
        ''' receives 50 records and size becomes 3.
        ''' </summary>
        Public Sub add_csvdata(row_num As Integer, ByVal dTime() As DateTime, ByVal state() As String)
            For i As Integer = 0 To row_num - 1
                csvdata(size).time(i) = dTime(i)
                csvdata(size).state(i) = state(i)
            Next
            size = size + 1
        End Sub
    End Class

    ''' <summary>
    ''' Indexed by DataGridView2 row and named TA plus the row. Handlers decide whether a row has an
    ''' annotation from Chart1.Annotations.IsUniqueName, not from whether the array entry is
    ''' Nothing.
    ''' </summary>
    Public rangeTimeAnnotation(MAX_CSV_DATA_SIZE) As TextAnnotation 'グラフの範囲指定
    ''' <summary>
    ''' Written per row by Button1 and zeroed by Button2; range is the whole selected span, and
    ''' rangeOP, rangeOFF and rangeCH are its parts by state.
    ''' </summary>
    Public range(MAX_CSV_DATA_SIZE) As TimeSpan '範囲時間指定(段取り時間含む)
    Public rangeOP(MAX_CSV_DATA_SIZE) As TimeSpan '範囲時間指定(稼働時間)
    Public rangeOFF(MAX_CSV_DATA_SIZE) As TimeSpan '範囲時間指定(停止時間)
    Public rangeCH(MAX_CSV_DATA_SIZE) As TimeSpan '範囲時間指定(段取り時間)

    Private Sub DataGridView1_ColumnAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnAdded
        ' The grid rejects columns whose FillWeight total passes 65535. ChartDataTBL produces 2402
        ' columns, so the default weight of 100 would total 240200, while 20 gives 48040.
        e.Column.FillWeight = 20
    End Sub 'データグリッドビューに自動追加されたcolumnは、自動でcolumn幅が調整されるので1に指定(1だったら小さいから20とか指定するかも）

    ''' <summary>
    ''' Builds the table schemas before any load. The loaders merge temporary tables into these, and
    ''' DataTable.Merge matches columns by name and adds any unknown ones by default, so the
    ''' temporary tables must use exactly these names.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        ' Replaces the slots built by the container constructor with fresh streams; their states
        ' start as Nothing, which matches none of the three state strings.
        For i = 0 To MAX_CSV_DATA_SIZE
            csvdata_container.csvdata(i) = New CSV_Data(MAX_DATA_SIZE)
        Next

        'ChartDataTBLの初期化
        ChartDataTBL.Columns.Add(New DataColumn("日付"))
        ' NoData comes before the record columns to hold the gap from midnight to a file's first
        ' record.
        ChartDataTBL.Columns.Add(New DataColumn("NoData"))
        ' 800 triplets plus the two leading columns give 2402 columns.
        For i = 1 To MAX_DATA_SIZE
            ChartDataTBL.Columns.Add(New DataColumn("稼働時間" & i))
            ChartDataTBL.Columns.Add(New DataColumn("停止時間" & i))
            ChartDataTBL.Columns.Add(New DataColumn("段取り時間" & i))
        Next

        '時刻記録用データテーブルの初期化
        ChartTimeTBL.Columns.Add(New DataColumn("日付"))
        ChartTimeTBL.Columns.Add(New DataColumn("NoData"))
        ChartStateTBL.Columns.Add(New DataColumn("NoData"))

        For i = 1 To MAX_DATA_SIZE
            ChartTimeTBL.Columns.Add(New DataColumn("Time" & i))
            ChartStateTBL.Columns.Add(New DataColumn("State" & i))
        Next

        '追加データテーブルの初期化
        ExChartTBL.Columns.Add(New DataColumn("日付"))
        ExChartTBL.Columns.Add(New DataColumn("ユニット名"))
        ExChartTBL.Columns.Add(New DataColumn("稼働時間"))
        ExChartTBL.Columns.Add(New DataColumn("停止時間"))
        ExChartTBL.Columns.Add(New DataColumn("段取り時間"))

        '表示用テーブルの初期化
        DisplayTBL.Columns.Add(New DataColumn("日付"))
        DisplayTBL.Columns.Add(New DataColumn("ユニット名"))
        DisplayTBL.Columns.Add(New DataColumn("総稼働時間"))
        DisplayTBL.Columns.Add(New DataColumn("総停止時間"))
        DisplayTBL.Columns.Add(New DataColumn("総段取り時間"))

        ' Binding auto-generates the columns, which raises ColumnAdded for each of the 2402
        ' columns.
        DataGridView1.DataSource = ChartDataTBL

        ' Starts all six charts without series, so nothing is drawn until a file is loaded.
        Chart1.Series.Clear()
        Chart2.Series.Clear()
        Chart3.Series.Clear()
        Chart4.Series.Clear()
        Chart5.Series.Clear()
        Chart6.Series.Clear()


        ' The context menu is attached at run time, so right-clicking DataGridView2 opens
        ' ContextMenuStrip1.
        DataGridView2.ContextMenuStrip = ContextMenuStrip1
    End Sub


    ''' <summary>
    ''' Advances startRowcount by one for every row up to and including the first row whose field 0
    ''' is 時刻, and returns True if such a row exists. Callers pass 0, so the result is the index of
    ''' the first data row. Example: with the header at index 2, startRowcount ends at 3. Every row
    ''' must have at least one field.
    ''' </summary>
    Private Function find_time_in_csv(ByRef startRowcount As Integer, ByVal arrCsvData As ArrayList)
        Dim endFlag As Boolean = False
        For Each column As String() In arrCsvData
            If Not endFlag Then
                startRowcount = startRowcount + 1
            End If
            If column(0) = "時刻" Then
                endFlag = True
                Exit For
            End If
        Next
        ' Without a header every row was counted, so startRowcount equals the row count; callers
        ' stop before using it.
        If endFlag = False Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns the chosen path, or Nothing on cancel, and sets dialog_flag to match. Its result
    ''' goes straight into CSV_Load, which returns at once on Nothing.
    ''' </summary>
    Private Function openCsvFileDialog()
        'OpenFileDialogクラスのインスタンスを作成
        Dim ofd As New OpenFileDialog()
        'はじめのファイル名を指定
        ofd.FileName = "default.html"
        'はじめに表示されるフォルダを指定
        ofd.InitialDirectory = "C:\user\document"
        '[ファイルの種類]に表示される選択肢を指定
        ofd.Filter =
        "csvファイル(*.csv)|*.csv"

        ofd.FilterIndex = 1
        'ダイアログボックスのタイトルを指定
        ofd.Title = "開くファイルを選択してください"
        'ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする
        ofd.RestoreDirectory = True
        '存在しないファイルの名前が指定されたとき警告を表示する
        '必要はないかもしれないが一応デフォルト値と同じに設定
        ofd.CheckFileExists = True
        '存在しないパスが指定されたとき警告を表示する
        'デフォルトでTrueなので指定する必要はないかもしれない
        ofd.CheckPathExists = True

        'ダイアログを表示する
        If ofd.ShowDialog() = DialogResult.OK Then
            ' Assigning to the function name sets the return value, which is returned when
            ' execution reaches End Function.
            openCsvFileDialog = ofd.FileName
            dialog_flag = True
        Else
            dialog_flag = False
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Loads one day split over consecutive files, placed in four segments of CSV_DATA_SIZE slots.
    ''' The first file must start at 0:00:00, and each later file at the last timestamp of the one
    ''' before. Segment k starts at slot k × 200, so a file with more than 200 data rows runs into
    ''' the next segment. Loading stops when a segment ends at 23:59:59, after the fourth segment,
    ''' or when the dialog is cancelled.
    ''' </summary>
    Private Sub Multi_CSV_Load()
        ' Last timestamps of the first, second and third accepted files. The next file must start
        ' at exactly that timestamp to be accepted.
        Dim change_day1 As DateTime
        Dim change_day2 As DateTime
        Dim change_day3 As DateTime
        Dim Unit_Name As String
        ' Per-record durations split by state, one list per state. Only slots 0 to 799 are summed
        ' later.
        Dim onTimeList(3200) As TimeSpan
        Dim offTimeList(3200) As TimeSpan
        Dim changeTimeList(3200) As TimeSpan
        Dim loadCount As Integer = 0
        ' The day's combined record stream handed to the container. Slots between the end of one
        ' segment and the start of the next stay MinValue, and rangeTime skips them, so the day
        ' reads as one sequence.
        Dim dTimeList(MAX_DATA_SIZE) As DateTime
        Dim stateTimeList(MAX_DATA_SIZE) As String
        Dim totalrowcount As Integer = 0

        '読み込んだ全ファイル分の時刻記録用と状態記録用のデータテーブル
        Dim time_Tbl As New DataTable
        Dim state_Tbl As New DataTable
        time_Tbl.Columns.Add(New DataColumn("日付"))
        time_Tbl.Columns.Add(New DataColumn("NoData"))
        state_Tbl.Columns.Add(New DataColumn("NoData"))
        For i As Integer = 1 To MAX_DATA_SIZE
            time_Tbl.Columns.Add(New DataColumn("Time" & i))
            state_Tbl.Columns.Add(New DataColumn("State" & i))
        Next
        time_Tbl.Rows.Add()
        state_Tbl.Rows.Add()

        ' Each pass loads one file. loadCount grows only after an accepted file, so a rejected
        ' file brings back the prompt for the same step.
        Do

            If loadCount = 1 Then
                MessageBox.Show(change_day1.ToString & "から始まるデータを読み込んでください")

            ElseIf loadCount = 2 Then
                MessageBox.Show(change_day2.ToString & "から始まるデータを読み込んでください")

            ElseIf loadCount = 3 Then
                MessageBox.Show(change_day3.ToString & "から始まるデータを読み込んでください")

            ElseIf loadCount = 0 Then
                MessageBox.Show("0:00:00から始まるデータを読み込んでください")
            End If

            Dim OFD As New OpenFileDialog
            OFD.FileName = "default.html"
            OFD.InitialDirectory = "C:\user\document"
            OFD.Filter = "csvファイル(*.csv)|*.csv"
            OFD.FilterIndex = 1
            OFD.Title = "開くファイルを選択してください"
            OFD.RestoreDirectory = True
            OFD.CheckFileExists = True
            OFD.CheckPathExists = True

            Dim FileName As String
            ' Cancelling at any step ends the whole load. Earlier files were kept only in locals,
            ' so none of them is stored; the cleared dialog_flag makes the caller skip
            ' regeneration.
            If OFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                FileName = OFD.FileName
                dialog_flag = True
            Else
                dialog_flag = False
                Exit Sub
            End If


            Dim arrCsvData As New ArrayList()

            ' Code page 932 decoding; with quoted fields enabled, a comma inside quotes does not
            ' split a field.
            Using r As New FileIO.TextFieldParser(FileName, System.Text.Encoding.GetEncoding(932))
                Dim currentRow As String()

                '区切り文字はコンマ
                r.TextFieldType = FileIO.FieldType.Delimited
                r.Delimiters = New String() {","}


                '各フィールドが"で囲まれているか
                r.HasFieldsEnclosedInQuotes = True
                '各フィールドの前後からスペースを削除するか
                r.TrimWhiteSpace = True

                While Not r.EndOfData

                    '1行読み込み
                    currentRow = r.ReadFields

                    '読み込んだ値をコレクションに追加
                    arrCsvData.Add(currentRow)

                End While
            End Using

            ' Becomes the index of the first data row; see find_time_in_csv.
            Dim startRowcount As Integer = 0
            '全列「時刻」が見つからない時
            If find_time_in_csv(startRowcount, arrCsvData) = False Then
                MessageBox.Show("正しいフォーマットのcsvファイルを読み込んでください。", "CSVファイルのフォーマットが違います")
                dialog_flag = False
                Exit Sub
            End If

            '日付表示用文字列
            Dim dateFmt As String = "yy/MM/dd(ddd) HH:mm:ss"

            Dim dataCount As Integer = 0
            Dim loadedrowcount As Integer = 0

            ' N = rows after the header, and each per-row array gets N entries.
            Dim dTime As DateTime() = New DateTime(arrCsvData.Count - startRowcount - 1) {}

            Dim culture As CultureInfo = System.Globalization.CultureInfo.InvariantCulture

            'arrCsvDataをList<TimeSpan>に変換
            Dim durationList As TimeSpan() = New TimeSpan(arrCsvData.Count - startRowcount - 1) {}

            Dim stateList As String() = New String(arrCsvData.Count - startRowcount - 1) {}

            dataCount = 0
            loadedrowcount = 0

            For Each column As String() In arrCsvData
                ' Fills durations only for the first N-1 data rows, so the last row's duration and
                ' state stay zero and Nothing. That row contributes only its timestamp, which
                ' becomes the next file's required start. Field 4 must parse as a TimeSpan, for
                ' example 0:15:30, or TimeSpan.Parse throws.
                If loadedrowcount >= startRowcount And dataCount < arrCsvData.Count - startRowcount - 1 Then
                    durationList(dataCount) = TimeSpan.Parse(column(4))
                    dataCount = dataCount + 1
                End If
                loadedrowcount = loadedrowcount + 1
            Next column

            dataCount = 0
            For Each column As String() In arrCsvData
                ' Takes the unit name from the first row whose field 1 contains ユニット, dropping its
                ' first 7 characters. Every row scanned before the match needs a field 1, and a
                ' matching cell shorter than 7 characters makes Substring throw.
                If column(1).Contains("ユニット") Then
                    Unit_Name = column(1).Substring(7)
                    Exit For
                End If
            Next column
            ' In Visual Basic a String equals Nothing when it is Nothing or empty, so a cell of
            ' exactly 7 characters, which gives "", also becomes No Name.
            If Unit_Name = Nothing Then
                Unit_Name = "No Name"
            End If

            dataCount = 0
            loadedrowcount = 0

            For Each column As String() In arrCsvData
                If loadedrowcount >= startRowcount And dataCount < arrCsvData.Count - startRowcount - 1 Then
                    stateList(dataCount) = column(3)
                    dataCount = dataCount + 1
                End If
                loadedrowcount = loadedrowcount + 1
            Next column

            dataCount = 0
            loadedrowcount = 0
            'arrCsvDataをList<DateTime>に変換
            For Each column As String() In arrCsvData
                ' Parses all N data rows, so dataCount ends at N. Field 0 must match yy/MM/dd(ddd)
                ' HH:mm:ss under InvariantCulture, so the weekday must be an English abbreviation
                ' such as Mon.
                If loadedrowcount >= startRowcount And dataCount < arrCsvData.Count - startRowcount Then
                    'カラム名「日付」のフィールドの値のみをList<DateTime>に入れる
                    dTime(dataCount) = DateTime.ParseExact(column(0), dateFmt, culture)
                    dataCount = dataCount + 1
                End If
                loadedrowcount = loadedrowcount + 1
            Next column

            '0:00:00から始まらない場合の処理
            If loadCount = 0 Then
                If dTime(0).ToString("T") = "0:00:00" Then
                    MessageBox.Show("OK")
                Else
                    MessageBox.Show("error")
                    Continue Do
                End If
            End If

            If loadCount = 1 Then
                If dTime(0) = change_day1 Then
                    MessageBox.Show("OK")
                Else
                    MessageBox.Show("error")
                    Continue Do
                End If
            End If

            If loadCount = 2 Then
                If dTime(0) = change_day2 Then
                    MessageBox.Show("OK")
                Else
                    MessageBox.Show("error")
                    Continue Do
                End If
            End If

            ' Picks the segment by the first timestamp, not by loadCount: midnight gives offset 0,
            ' and a match with change_day1, change_day2 or change_day3 gives 200, 400 or 600. Each
            ' branch writes record i to slot offset+i, to time_Tbl column offset+i+2 and state_Tbl
            ' column offset+i+1, then saves the last timestamp as the next expected start.
            ' Example: a 150-row second file fills slots 200 to 349.
            If dTime(0).ToString("T") = "0:00:00" Then
                For i As Integer = 0 To dataCount - 1
                    If stateList(i) = "稼働中" Then
                        onTimeList(i) = durationList(i)
                    ElseIf stateList(i) = "停止中" Then
                        offTimeList(i) = durationList(i)
                    ElseIf stateList(i) = "段取り中" Then
                        changeTimeList(i) = durationList(i)
                    End If
                    dTimeList(i) = dTime(i)
                    stateTimeList(i) = stateList(i)
                Next

                ' Only the first segment sets the bar label: unit name, line break, then the date.
                time_Tbl.Rows(0)(0) = Unit_Name & ControlChars.CrLf & dTime(0).ToString("yyyy年MM月dd日(ddd)")
                For i = 0 To dataCount - 1
                    ' Stores durations as fractions of a day, so a full day stacks to 1, the
                    ' value-axis maximum set in CHART_generate. Example: 6 hours becomes 0.25.
                    time_Tbl.Rows(0)(i + 2) = durationList(i).TotalDays
                    state_Tbl.Rows(0)(i + 1) = stateList(i)
                Next
                totalrowcount = totalrowcount + dataCount
                change_day1 = dTime(dataCount - 1)

            ElseIf dTime(0) = change_day1 Then
                For i = 0 To dataCount - 1
                    If stateList(i) = "稼働中" Then
                        onTimeList(CSV_DATA_SIZE + i) = durationList(i)
                    ElseIf stateList(i) = "停止中" Then
                        offTimeList(CSV_DATA_SIZE + i) = durationList(i)
                    ElseIf stateList(i) = "段取り中" Then
                        changeTimeList(CSV_DATA_SIZE + i) = durationList(i)
                    End If
                    dTimeList(CSV_DATA_SIZE + i) = dTime(i)
                    stateTimeList(CSV_DATA_SIZE + i) = stateList(i)
                Next

                For i = 0 To dataCount - 1
                    time_Tbl.Rows(0)(CSV_DATA_SIZE + i + 2) = durationList(i).TotalDays
                    state_Tbl.Rows(0)(CSV_DATA_SIZE + i + 1) = stateList(i)
                Next
                totalrowcount = totalrowcount + dataCount
                change_day2 = dTime(dataCount - 1)

            ElseIf dTime(0) = change_day2 Then
                For i = 0 To dataCount - 1
                    If stateList(i) = "稼働中" Then
                        onTimeList(400 + i) = durationList(i)
                    ElseIf stateList(i) = "停止中" Then
                        offTimeList(400 + i) = durationList(i)
                    ElseIf stateList(i) = "段取り中" Then
                        changeTimeList(400 + i) = durationList(i)
                    End If
                    dTimeList(400 + i) = dTime(i)
                    stateTimeList(400 + i) = stateList(i)
                Next

                For i = 0 To dataCount - 1
                    time_Tbl.Rows(0)(400 + i + 2) = durationList(i).TotalDays
                    state_Tbl.Rows(0)(400 + i + 1) = stateList(i)
                Next
                totalrowcount = totalrowcount + dataCount
                change_day3 = dTime(dataCount - 1)

            ElseIf dTime(0) = change_day3 Then
                For i = 0 To dataCount - 1
                    If stateList(i) = "稼働中" Then
                        onTimeList(600 + i) = durationList(i)
                    ElseIf stateList(i) = "停止中" Then
                        offTimeList(600 + i) = durationList(i)
                    ElseIf stateList(i) = "段取り中" Then
                        changeTimeList(600 + i) = durationList(i)
                    End If
                    dTimeList(600 + i) = dTime(i)
                    stateTimeList(600 + i) = stateList(i)
                Next

                For i = 0 To dataCount - 1
                    time_Tbl.Rows(0)(600 + i + 2) = durationList(i).TotalDays
                    state_Tbl.Rows(0)(600 + i + 1) = stateList(i)
                Next
                totalrowcount = totalrowcount + dataCount
                ' The fourth segment is the last, so it completes the day.
                Exit Do
            End If
            ' Checks whether the latest saved boundary ends the day; "T" is again the current
            ' culture's long time pattern.
            If change_day1.ToString("T") = "23:59:59" Then
                Exit Do
            End If
            If change_day2.ToString("T") = "23:59:59" Then
                Exit Do
            End If
            If change_day3.ToString("T") = "23:59:59" Then
                Exit Do
            End If
            loadCount = loadCount + 1
        Loop


        ' Copies all 801 slots, gaps included, into the next container slot, which becomes the row
        ' index of the DisplayTBL row added below.
        csvdata_container.add_csvdata(MAX_DATA_SIZE + 1, dTimeList, stateTimeList)

        Dim sigma_onTime As TimeSpan
        Dim sigma_offTime As TimeSpan
        Dim sigma_changeTime As TimeSpan
        Dim onCount As Integer = 0
        Dim offCount As Integer = 0
        Dim chCount As Integer = 0

        ' Counts records per state across all 801 state columns; empty and NoData cells count
        ' toward none.
        For i = 0 To MAX_DATA_SIZE
            If state_Tbl.Rows(0)(i).ToString = "稼働中" Then
                onCount = onCount + 1
            ElseIf state_Tbl.Rows(0)(i).ToString = "停止中" Then
                offCount = offCount + 1
            ElseIf state_Tbl.Rows(0)(i).ToString = "段取り中" Then
                chCount = chCount + 1
            End If
        Next

        ' The totals read slots 0 to 799 only.
        For loopcount As Integer = 0 To 799
            sigma_onTime = sigma_onTime + onTimeList(loopcount)
            sigma_offTime = sigma_offTime + offTimeList(loopcount)
            sigma_changeTime = sigma_changeTime + changeTimeList(loopcount)
        Next

        ChartUnitList.Add(Unit_Name)

        Dim ExportDataTable As New DataTable
        ExportDataTable.Columns.Add(New DataColumn("日付"))
        ExportDataTable.Columns.Add(New DataColumn("ユニット名"))
        ExportDataTable.Columns.Add(New DataColumn("稼働時間"))
        ExportDataTable.Columns.Add(New DataColumn("停止時間"))
        ExportDataTable.Columns.Add(New DataColumn("段取り時間"))

        ExportDataTable.Rows.Add()
        ' The day's date comes from change_day1, the last timestamp of the first file. "D" is the
        ' current culture's long date pattern, which Charts 4 to 6 read back with DateTime.Parse.
        ExportDataTable.Rows(0)(0) = change_day1.ToString("D")
        ExportDataTable.Rows(0)(1) = Unit_Name
        ' The columns are strings, so each total is stored as TimeSpan text such as 05:30:00,
        ' which exChartGenerate parses back.
        ExportDataTable.Rows(0)(2) = sigma_onTime
        ExportDataTable.Rows(0)(3) = sigma_offTime
        ExportDataTable.Rows(0)(4) = sigma_changeTime

        ExChartTBL.Merge(ExportDataTable)

        Dim DisplayTable As New DataTable
        DisplayTable.Columns.Add(New DataColumn("日付"))
        DisplayTable.Columns.Add(New DataColumn("ユニット名"))
        DisplayTable.Columns.Add(New DataColumn("総稼働時間"))
        DisplayTable.Columns.Add(New DataColumn("総停止時間"))
        DisplayTable.Columns.Add(New DataColumn("総段取り時間"))

        DisplayTable.Rows.Add()
        DisplayTable.Rows(0)(0) = change_day1.ToString("yyyy年MM月dd日(ddd)")
        DisplayTable.Rows(0)(1) = Unit_Name
        ' Shows the total and the number of records in that state, for example 05:30:00  (12回).
        DisplayTable.Rows(0)(2) = sigma_onTime.ToString & "  (" & onCount & "回)"
        DisplayTable.Rows(0)(3) = sigma_offTime.ToString & "  (" & offCount & "回)"
        DisplayTable.Rows(0)(4) = sigma_changeTime.ToString & "  (" & chCount & "回)"

        DisplayTBL.Merge(DisplayTable)

        ' Sorting is turned off so a grid row index keeps pointing at the same position in
        ' DisplayTBL, ExChartTBL, ChartUnitList and the container.
        DataGridView2.DataSource = DisplayTBL

        DataGridView2.Columns.Item("日付").Width = 115
        For Each column As DataGridViewColumn In DataGridView2.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        ' Builds the ChartDataTBL row: record i's duration goes into column 3i+2, 3i+3 or 3i+4 by
        ' state.
        Dim table As New DataTable
        table.Columns.Add(New DataColumn("日付"))
        table.Columns.Add(New DataColumn("NoData"))
        '時刻の書かれたカラム部分を作成
        For i = 1 To MAX_DATA_SIZE
            table.Columns.Add(New DataColumn("稼働時間" & i))
            table.Columns.Add(New DataColumn("停止時間" & i))
            table.Columns.Add(New DataColumn("段取り時間" & i))
        Next
        table.Rows.Add()
        table.Rows(0)(0) = Unit_Name & change_day1.ToString(ControlChars.CrLf & "yyyy年M月dd日(ddd)")

        For i = 0 To 799
            table.Rows(0)(3 * i + 2) = onTimeList(i)
            table.Rows(0)(3 * i + 3) = offTimeList(i)
            table.Rows(0)(3 * i + 4) = changeTimeList(i)
        Next

        ' Merging the old rows into the one-row table and copying back puts the new file at row 0.
        ' CHART_generate draws rows in this order.
        time_Tbl.Merge(ChartTimeTBL)
        ChartTimeTBL.Clear()
        ChartTimeTBL.Merge(time_Tbl)

        state_Tbl.Merge(ChartStateTBL)
        ChartStateTBL.Clear()
        ChartStateTBL.Merge(state_Tbl)

        table.Merge(ChartDataTBL)
        ChartDataTBL.Clear()
        ChartDataTBL.Merge(table)

        Label8.Visible = False

        ' The last grid row is the file just added. Its annotation starts empty at AnchorY 0, and
        ' the caller then moves every annotation up by one.
        Dim rowIndex As Integer = DataGridView2.Rows.Count - 1
        rangeTimeAnnotation(rowIndex) = New TextAnnotation

        rangeTimeAnnotation(rowIndex).Name = "TA" & rowIndex
        rangeTimeAnnotation(rowIndex).Text = ""
        rangeTimeAnnotation(rowIndex).AxisX = Chart1.ChartAreas(0).AxisX '相対的な基準となるAxis*であり固定化された座標でない
        rangeTimeAnnotation(rowIndex).AxisY = Chart1.ChartAreas(0).AxisY
        rangeTimeAnnotation(rowIndex).AnchorAlignment = ContentAlignment.MiddleLeft
        rangeTimeAnnotation(rowIndex).Alignment = ContentAlignment.MiddleLeft
        rangeTimeAnnotation(rowIndex).AnchorY = 0
        rangeTimeAnnotation(rowIndex).X = Chart1.ChartAreas(0).AxisY.Maximum

        Chart1.Annotations.Add(rangeTimeAnnotation(rowIndex))
    End Sub

    ''' <summary>
    ''' Parses one file, splits its durations by state, appends one row to every store, then adds an
    ''' empty annotation for the new grid row. Unlike Multi_CSV_Load it accepts a file starting at
    ''' any time of day.
    ''' </summary>
    Private Sub CSV_Load(ByRef csvFileName As String)

        ' A Nothing path means the dialog was cancelled, and openCsvFileDialog has already cleared
        ' dialog_flag.
        If csvFileName = Nothing Then
            Exit Sub
        End If

        Dim arrCsvData As New ArrayList()
        Using r As New FileIO.TextFieldParser(csvFileName, System.Text.Encoding.GetEncoding(932))
            Dim currentRow As String()

            '区切り文字はコンマ
            r.TextFieldType = FileIO.FieldType.Delimited
            r.Delimiters = New String() {","}
            '被修飾子あり
            r.HasFieldsEnclosedInQuotes = True
            '各フィールドの前後からスペースを削除するか
            r.TrimWhiteSpace = True

            While Not r.EndOfData
                currentRow = r.ReadFields
                '読み込んだ値をコレクションに追加
                arrCsvData.Add(currentRow)
            End While
        End Using

        Dim startRowcount As Integer = 0
        '全列「時刻」が見つからない時
        If find_time_in_csv(startRowcount, arrCsvData) = False Then
            MessageBox.Show("正しいフォーマットのcsvファイルを読み込んでください。", "CSVファイルのフォーマットが違います")
            dialog_flag = False
            Exit Sub
        End If

        '日付表示用文字列
        Dim dateFmt As String = "yy/MM/dd(ddd) HH:mm:ss"

        Dim dataCount As Integer = 0
        Dim loadedrowcount As Integer = 0

        Dim dTime As DateTime() = New DateTime(arrCsvData.Count - startRowcount - 1) {}

        Dim culture As CultureInfo = System.Globalization.CultureInfo.InvariantCulture
        'csvDataをList<TimeSpan>に変換
        Dim durationList As TimeSpan() = New TimeSpan(arrCsvData.Count - startRowcount - 1) {}
        Dim stateList As String() = New String(arrCsvData.Count - startRowcount - 1) {}
        Dim itemList As String() = New String(arrCsvData.Count - startRowcount - 1) {}

        dataCount = 0
        loadedrowcount = 0

        For Each column As String() In arrCsvData
            ' As in Multi_CSV_Load, the last data row gets no duration or state. Within rangeTime
            ' it only serves as the end time of the record before it.
            If loadedrowcount >= startRowcount And dataCount < arrCsvData.Count - startRowcount - 1 Then
                durationList(dataCount) = TimeSpan.Parse(column(4))
                dataCount = dataCount + 1
            End If
            loadedrowcount = loadedrowcount + 1
        Next column

        'ここは無理やり改造（応急処置）ユニット名が指定された場所は1番目にヘッダーが来ない場合があり得る可能性があるため
        Dim Unit_Name As String
        dataCount = 0
        For Each column As String() In arrCsvData
            If column(1).Contains("ユニット") Then
                Unit_Name = column(1).Substring(7)
                Exit For
            End If
        Next column
        If Unit_Name = Nothing Then
            Unit_Name = "No Name"
        End If

        dataCount = 0
        loadedrowcount = 0

        For Each column As String() In arrCsvData
            If loadedrowcount >= startRowcount And dataCount < arrCsvData.Count - startRowcount - 1 Then
                stateList(dataCount) = column(3)
                dataCount = dataCount + 1
            End If
            loadedrowcount = loadedrowcount + 1
        Next column

        dataCount = 0
        loadedrowcount = 0
        'arrCsvDataをList<DateTime>に変換
        For Each column As String() In arrCsvData
            If loadedrowcount >= startRowcount And dataCount < arrCsvData.Count - startRowcount Then
                'カラム名「日付」のフィールドの値のみをList<DateTime>に入れる
                dTime(dataCount) = DateTime.ParseExact(column(0), dateFmt, culture)
                itemList(dataCount) = column(1)
                dataCount = dataCount + 1
            End If
            loadedrowcount = loadedrowcount + 1
        Next column

        ' Each record's duration goes into exactly one of these 801-slot lists, by state, and
        ' stays zero in the other two.
        Dim onTimeList As TimeSpan() = New TimeSpan(MAX_DATA_SIZE) {}
        Dim offTimeList As TimeSpan() = New TimeSpan(MAX_DATA_SIZE) {}
        Dim changeTimeList As TimeSpan() = New TimeSpan(MAX_DATA_SIZE) {}
        ' One entry longer than the file, to make room for a NoData record placed in front.
        Dim addTimeList As DateTime() = New DateTime(dTime.Count()) {}
        Dim addstateList As String() = New String(stateList.Count()) {}
        Dim addDurationList As TimeSpan() = New TimeSpan(durationList.Count()) {}


        '0:00:00～23:59:59が含まれる時は以下の処理==============================================================================================
        If dTime(0).ToString("T") = "0:00:00" Then
            csvdata_container.add_csvdata(dataCount, dTime, stateList)

            For loopcount As Integer = 0 To durationList.Count - 1

                'インデックス番号は0から
                If stateList(loopcount) = "稼働中" Then
                    onTimeList(loopcount) = durationList(loopcount)
                ElseIf stateList(loopcount) = "停止中" Then
                    offTimeList(loopcount) = durationList(loopcount)
                ElseIf stateList(loopcount) = "段取り中" Then
                    changeTimeList(loopcount) = durationList(loopcount)
                End If
            Next

        Else
            '0:00:00～23:59:59が含まれない時は以下の処理==============================================================================================

            ''0:00:00のデータがない場合の処理===============================================
            If dTime(0).ToString("T") > "0:00:00" Then

                addTimeList(0) = dTime(0).Date
                addstateList(0) = "NoData"
                addDurationList(0) = dTime(0) - addTimeList(0)

                For i = 1 To dTime.Count()
                    addTimeList(i) = dTime(i - 1)
                Next

                For i = 1 To stateList.Count()
                    addstateList(i) = stateList(i - 1)
                Next

                For i = 1 To dTime.Count()
                    addDurationList(i) = durationList(i - 1)
                Next

                ' dataCount is N here, so N+1 entries are copied, including the NoData record.
                csvdata_container.add_csvdata(dataCount + 1, addTimeList, addstateList)

                ' In this branch list index k+1 holds record k, and index 0 is the NoData record.
                For loopcount As Integer = 0 To addDurationList.Count - 1

                    If addstateList(loopcount) = "稼働中" Then
                        onTimeList(loopcount) = addDurationList(loopcount)
                    ElseIf addstateList(loopcount) = "停止中" Then
                        offTimeList(loopcount) = addDurationList(loopcount)
                    ElseIf addstateList(loopcount) = "段取り中" Then
                        changeTimeList(loopcount) = addDurationList(loopcount)
                    End If

                Next

            End If
        End If

        Dim time_Tbl As New DataTable
        Dim state_Tbl As New DataTable

        time_Tbl.Columns.Add(New DataColumn("日付"))
        time_Tbl.Columns.Add(New DataColumn("NoData"))
        state_Tbl.Columns.Add(New DataColumn("NoData"))
        For i = 1 To MAX_DATA_SIZE
            time_Tbl.Columns.Add(New DataColumn("Time" & i))
            state_Tbl.Columns.Add(New DataColumn("State" & i))
        Next

        time_Tbl.Rows.Add()
        state_Tbl.Rows.Add()

        time_Tbl.Rows(0)(0) = Unit_Name & ControlChars.CrLf & dTime(0).ToString("yyyy年MM月dd日(ddd)")

        ' addstateList(0) is set only in the late-start branch; otherwise it is Nothing, which
        ' does not equal NoData.
        If addstateList(0) = "NoData" Then
            ' Stores the gap as a fraction of a day, so 8:30 becomes about 0.354. CHART_generate
            ' draws it transparent, so the first real bar starts at 8:30 on the day axis.
            time_Tbl.Rows(0)(1) = addDurationList(0).TotalDays
            state_Tbl.Rows(0)(0) = "NoData"
        End If

        ' Record k always goes to column k+2, with or without a gap, so ChartTimeTBL and
        ' ChartStateTBL keep one layout for every file.
        For loopcount As Integer = 0 To durationList.Count - 1
            time_Tbl.Rows(0)(loopcount + 2) = durationList(loopcount).TotalDays
            state_Tbl.Rows(0)(loopcount + 1) = stateList(loopcount)
        Next

        time_Tbl.Merge(ChartTimeTBL)
        ChartTimeTBL.Clear()
        ChartTimeTBL.Merge(time_Tbl)


        state_Tbl.Merge(ChartStateTBL)
        ChartStateTBL.Clear()
        ChartStateTBL.Merge(state_Tbl)

        Dim sigma_onTime As TimeSpan
        Dim sigma_offTime As TimeSpan
        Dim sigma_changeTime As TimeSpan
        Dim onCount As Integer = 0
        Dim offCount As Integer = 0
        Dim chCount As Integer = 0

        For i = 0 To MAX_DATA_SIZE
            If state_Tbl.Rows(0)(i).ToString = "稼働中" Then
                onCount = onCount + 1
            ElseIf state_Tbl.Rows(0)(i).ToString = "停止中" Then
                offCount = offCount + 1
            ElseIf state_Tbl.Rows(0)(i).ToString = "段取り中" Then
                chCount = chCount + 1
            End If
        Next

        ' As in Multi_CSV_Load, the totals read slots 0 to 799 only.
        For loopcount As Integer = 0 To 799
            sigma_onTime = sigma_onTime + onTimeList(loopcount)
            sigma_offTime = sigma_offTime + offTimeList(loopcount)
            sigma_changeTime = sigma_changeTime + changeTimeList(loopcount)
        Next

        Dim DisplayTable As New DataTable
        DisplayTable.Columns.Add(New DataColumn("日付"))
        DisplayTable.Columns.Add(New DataColumn("ユニット名"))
        DisplayTable.Columns.Add(New DataColumn("総稼働時間"))
        DisplayTable.Columns.Add(New DataColumn("総停止時間"))
        DisplayTable.Columns.Add(New DataColumn("総段取り時間"))

        DisplayTable.Rows.Add()
        ' The row's date is taken from the first data record.
        DisplayTable.Rows(0)(0) = dTime(0).ToString("yyyy年MM月dd日(ddd)")
        DisplayTable.Rows(0)(1) = Unit_Name
        DisplayTable.Rows(0)(2) = sigma_onTime.ToString & "  (" & onCount & "回)"
        DisplayTable.Rows(0)(3) = sigma_offTime.ToString & "  (" & offCount & "回)"
        DisplayTable.Rows(0)(4) = sigma_changeTime.ToString & "  (" & chCount & "回)"

        DisplayTBL.Merge(DisplayTable)

        DataGridView2.DataSource = DisplayTBL

        DataGridView2.Columns.Item("日付").Width = 115
        For Each column As DataGridViewColumn In DataGridView2.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ChartUnitList.Add(Unit_Name)

        Dim ExportDataTable As New DataTable
        ExportDataTable.Columns.Add(New DataColumn("日付"))
        ExportDataTable.Columns.Add(New DataColumn("ユニット名"))
        ExportDataTable.Columns.Add(New DataColumn("稼働時間"))
        ExportDataTable.Columns.Add(New DataColumn("停止時間"))
        ExportDataTable.Columns.Add(New DataColumn("段取り時間"))

        ExportDataTable.Rows.Add()
        ExportDataTable.Rows(0)(0) = dTime(0).ToString("D")
        ExportDataTable.Rows(0)(1) = Unit_Name
        ExportDataTable.Rows(0)(2) = sigma_onTime
        ExportDataTable.Rows(0)(3) = sigma_offTime
        ExportDataTable.Rows(0)(4) = sigma_changeTime

        ExChartTBL.Merge(ExportDataTable)

        Dim table As New DataTable
        '時刻の書かれたカラム部分を作成
        table.Columns.Add(New DataColumn("日付"))
        table.Columns.Add(New DataColumn("NoData"))
        For i = 1 To MAX_DATA_SIZE
            table.Columns.Add(New DataColumn("稼働時間" & i))
            table.Columns.Add(New DataColumn("停止時間" & i))
            table.Columns.Add(New DataColumn("段取り時間" & i))
        Next

        table.Rows.Add()

        ' CrLf is placed inside the format string as literal characters. The month here uses M, so
        ' it has no zero padding, unlike the other labels.
        table.Rows(0)(0) = Unit_Name & dTime(0).ToString(ControlChars.CrLf & "yyyy年M月dd日(ddd)")

        If addstateList(0) = "NoData" Then
            ' This cell stores the TimeSpan itself, not a fraction of a day.
            table.Rows(0)(1) = addDurationList(0)
        End If

        For i = 0 To 799
            table.Rows(0)(3 * i + 2) = onTimeList(i)
            table.Rows(0)(3 * i + 3) = offTimeList(i)
            table.Rows(0)(3 * i + 4) = changeTimeList(i)
        Next

        table.Merge(ChartDataTBL)

        ChartDataTBL.Clear()
        ChartDataTBL.Merge(table)
        DataGridView1.DataSource = ChartDataTBL
        Label8.Visible = False

        ' Same empty annotation as in Multi_CSV_Load; the caller shifts it to AnchorY 1.
        Dim rowIndex As Integer = DataGridView2.Rows.Count - 1

        rangeTimeAnnotation(rowIndex) = New TextAnnotation

        rangeTimeAnnotation(rowIndex).Name = "TA" & rowIndex
        rangeTimeAnnotation(rowIndex).Text = ""
        rangeTimeAnnotation(rowIndex).AxisX = Chart1.ChartAreas(0).AxisX '相対的な基準となるAxis*であり固定化された座標でない
        rangeTimeAnnotation(rowIndex).AxisY = Chart1.ChartAreas(0).AxisY
        rangeTimeAnnotation(rowIndex).AnchorAlignment = ContentAlignment.MiddleLeft
        rangeTimeAnnotation(rowIndex).Alignment = ContentAlignment.MiddleLeft
        rangeTimeAnnotation(rowIndex).AnchorY = 0
        rangeTimeAnnotation(rowIndex).X = Chart1.ChartAreas(0).AxisY.Maximum
        Chart1.Annotations.Add(rangeTimeAnnotation(rowIndex))

    End Sub


    ''' <summary>
    ''' Rebuilds Chart1 from ChartTimeTBL and ChartStateTBL. Every column except the label becomes a
    ''' series (NoData plus Time1 to Time800, 801 in all), and each table row adds one point to
    ''' every series. Row r is therefore point r in every series, and stacking gives one bar per
    ''' file with its records in time order.
    ''' </summary>
    Public Sub CHART_generate()

        With Chart1

            .Series.Clear()
            .Titles.Clear()

            Dim column_count As Integer = ChartTimeTBL.Columns.Count - 1
            Dim wkColName As String
            Dim col As Integer
            For col = 1 To column_count
                wkColName = ChartTimeTBL.Columns(col).ToString
                .Series.Add(wkColName)
            Next

            Dim row As Integer
            For row = 0 To ChartTimeTBL.Rows.Count - 1
                For col = 1 To column_count
                    wkColName = ChartTimeTBL.Columns(col).ToString
                    .Series(wkColName).ChartType = DataVisualization.Charting.SeriesChartType.StackedBar
                    .Series(wkColName).XValueType = ChartValueType.String

                    ' X values are strings, so each row label is its own category. The Y value is
                    ' the fraction of a day stored by the loaders.
                    .Series(wkColName).Points.AddXY(ChartTimeTBL.Rows(row)(0).ToString, ChartTimeTBL.Rows(row)(col))

                    ' States sit one column to the left, as noted for ChartStateTBL. Points with
                    ' any other state keep their series colour.
                    If ChartStateTBL.Rows(row)(col - 1).ToString = "稼働中" Then
                        .Series(wkColName).Points(row).Color = OP_Color
                    End If
                    If ChartStateTBL.Rows(row)(col - 1).ToString = "停止中" Then
                        .Series(wkColName).Points(row).Color = OFF_Color
                    End If
                    If ChartStateTBL.Rows(row)(col - 1).ToString = "段取り中" Then
                        .Series(wkColName).Points(row).Color = CH_Color
                    End If
                Next
            Next

            For i = 1 To column_count
                Dim wkColName2 As String = ChartTimeTBL.Columns(i).ToString
                .Series(wkColName2).YValueType = ChartValueType.Time
            Next

            ' The value axis spans one day. The interval is about 1/24, so gridlines fall every
            ' hour. Callers then replace the maximum and minimum with chartAreaMax and
            ' chartAreaMin.
            .ChartAreas(0).AxisY.Maximum = 1
            .ChartAreas(0).AxisY.Interval = 0.041666666666
            .ChartAreas(0).BackColor = Chart_Backcolor
            .Titles.Add("稼働トレンドグラフ")


            ' Renaming the first three series gives the legend three labelled swatches. After the
            ' rename these series are reachable only under their new names.
            .Series("Time1").Name = "稼働時間"
            .Series("Time2").Name = "停止時間"
            .Series("Time3").Name = "段取り時間"

            .Series("稼働時間").Color = OP_Color
            .Series("停止時間").Color = OFF_Color
            .Series("段取り時間").Color = CH_Color

            ' Hides the other 797 record series and NoData from the legend; NoData is also made
            ' transparent.
            Dim y As Integer
            For y = 4 To MAX_DATA_SIZE
                .Series("Time" & y).IsVisibleInLegend = False
            Next

            .Series("NoData").IsVisibleInLegend = False
            .Series("NoData").Color = Color.Transparent

            ' With more than 6 grid rows the category axis scrolls, showing 5 bars at a time from
            ' position 1.
            If DataGridView2.Rows.Count > 6 Then
                'スクロールバーの設定
                With Chart1.ChartAreas(0).AxisX.ScaleView
                    '縮小最小サイズ
                    .SmallScrollSize = 1
                    '表示開始位置
                    .Position = 1
                    '表示する数
                    .Size = 5
                End With

                '軸下にスクロールバーを表示する
                With Chart1.ChartAreas(0).AxisX.ScrollBar

                    'スクロールバーの太さ
                    .Size = SystemInformation.VerticalScrollBarWidth
                    'ボタンを表示する
                    .ButtonStyle = ScrollBarButtonStyles.All
                    '目盛りの内側に表示
                    .IsPositionedInside = True
                    '背景色を指定
                    .BackColor = Color.White
                    'ボタン背景色を指定
                    .ButtonColor = Color.FromArgb(70, Color.Silver)
                    'ボタン枠色を指定
                    .LineColor = Color.Black
                End With
            End If
        End With
    End Sub


    'csvファイル読み取り用のダイアログの起動
    Private Sub Csvファイル読み込みToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Csvファイル読み込みToolStripMenuItem.Click

        ' On cancel CSV_Load returns at once, and openCsvFileDialog has already cleared
        ' dialog_flag.
        CSV_Load(openCsvFileDialog())

        If dialog_flag = False Then
            Exit Sub
        End If

        CHART_generate()

        exChartGenerate()
        ' The new file's bar is at the top (position 1), so every existing annotation moves up by
        ' one, and the new one goes from 0 to 1. Example: annotations at 1 and 2 move to 2 and 3.
        For i As Integer = 0 To MAX_CSV_DATA_SIZE
            If Not Chart1.Annotations.IsUniqueName("TA" & i) Then
                rangeTimeAnnotation(i).AnchorY = rangeTimeAnnotation(i).AnchorY + 1
            End If
        Next

        ' Reapplies the stored range that CHART_generate overwrote.
        Chart1.ChartAreas(0).AxisY.Maximum = chartAreaMax
        Chart1.ChartAreas(0).AxisY.Minimum = chartAreaMin
    End Sub


    Private Sub グラフを保存ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Form2 As New Form2
        Form2.Show()
    End Sub

    '表示されているテーブルの内容をクリアする
    Private Sub テーブルクリアToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles テーブルクリアToolStripMenuItem.Click
        ' Resets every store together. rangeTimeAnnotation entries are left, but with
        ' Chart1.Annotations emptied the IsUniqueName checks treat every row as having no
        ' annotation.
        ChartDataTBL.Clear()
        ChartTimeTBL.Clear()
        ChartStateTBL.Clear()
        DisplayTBL.Clear()
        Chart1.Series.Clear()
        Chart1.Titles.Clear()


        Chart1.Annotations.Clear()
        Chart1.ChartAreas(0).BackColor = Color.White
        Label8.Visible = True

        ExChartTBL.Clear()
        ChartUnitList.Clear()

        Chart2.Series.Clear()
        ' Chart2's chart areas are removed too; exChartGenerate adds one back.
        Chart2.ChartAreas.Clear()
        Chart2.Titles.Clear()

        Chart3.Series.Clear()
        Chart3.Titles.Clear()

        Chart4.Series.Clear()
        Chart4.Titles.Clear()

        Chart5.Series.Clear()
        Chart5.Titles.Clear()

        Chart6.Series.Clear()
        Chart6.Titles.Clear()


        ' Empty streams and size 0 make the next load write slot 0, matching grid row 0.
        csvdata_container.size = 0
        Dim i As Integer
        For i = 0 To MAX_CSV_DATA_SIZE
            csvdata_container.csvdata(i) = New CSV_Data(MAX_DATA_SIZE)
        Next


    End Sub

    'グラフを名前を付けて保存する
    Private Sub グラフを名前を付けて保存ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        '名前を付けて保存されるファイル名

        Dim sfd As New SaveFileDialog()

        'はじめのファイル名を指定
        sfd.FileName = "新しいファイル.jpeg"

        sfd.Filter =
        "jpegファイル(*.jpeg;*.jpg)|*.jpeg;*.jpg|pngファイル(*.png)|*.png"

        sfd.FilterIndex = 1
        'ダイアログボックスのタイトルを指定
        sfd.Title = "保存先のファイルを選択してください"
        'ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする
        sfd.RestoreDirectory = True

        '既に存在するファイル名を指定したとき警告する
        sfd.OverwritePrompt = True
        '存在しないパスが指定されたとき警告を表示する
        'デフォルトでTrueなので指定する必要はないかもしれない
        sfd.CheckPathExists = True

        'ダイアログを表示する
        If sfd.ShowDialog() = DialogResult.OK Then

            Chart1.SaveImage(sfd.InitialDirectory + sfd.FileName, If(sfd.FilterIndex = 2, ChartImageFormat.Png, ChartImageFormat.Jpeg))

        End If
    End Sub

    ''' <summary>
    ''' 選択行の日について、ComboBox1～ComboBox4で指定した時間内の稼働・停止・段取り時間を求める。
    ''' 各レコードは次に記録のある時刻まで続く。行もデータもないときは3つとも0になる。
    ''' </summary>
    Private Sub rangeTime()
        range_operatingTime = TimeSpan.Zero
        range_offTime = TimeSpan.Zero
        range_changeTime = TimeSpan.Zero

        ' With no selected row the three results stay zero.
        If DataGridView2.CurrentRow Is Nothing Then
            Exit Sub
        End If
        ' The container slot index is the grid row index.
        Dim data As CSV_Data = csvdata_container.csvdata(DataGridView2.CurrentRow.Index)
        If data.time(0) = DateTime.MinValue Then
            Exit Sub
        End If

        ' The combo texts are converted implicitly to numbers, so non-numeric text throws.
        ' Example: 8, 30, 17 and 0 give 08:30 to 17:00 on the date of the first record.
        startTime = data.time(0).Date.AddHours(ComboBox1.Text).AddMinutes(ComboBox2.Text)
        endTime = data.time(0).Date.AddHours(ComboBox3.Text).AddMinutes(ComboBox4.Text)

        ' last is the index of the previous non-empty slot. Example: records at 8:00 稼働中, 9:00 停止中
        ' and 9:30 稼働中 with a range of 8:30 to 9:15 give 30 minutes of operating time and 15
        ' minutes of stopped time. The 9:30 record has no successor, so it adds nothing.
        Dim last As Integer = -1
        For i As Integer = 0 To MAX_DATA_SIZE
            '一度も記録されていない枠(DateTime.MinValue)は飛ばす
            If data.time(i) = DateTime.MinValue Then
                Continue For
            End If
            If last >= 0 Then
                ' Clips the span from the previous record to this one to the range.
                Dim fromTime As DateTime = If(data.time(last) > startTime, data.time(last), startTime)
                Dim toTime As DateTime = If(data.time(i) < endTime, data.time(i), endTime)
                ' A span wholly outside the range gives toTime <= fromTime and adds nothing.
                If toTime > fromTime Then
                    ' The span counts toward the previous record's state; NoData and Nothing add
                    ' nothing.
                    If data.state(last) = "稼働中" Then
                        range_operatingTime = range_operatingTime + (toTime - fromTime)
                    ElseIf data.state(last) = "停止中" Then
                        range_offTime = range_offTime + (toTime - fromTime)
                    ElseIf data.state(last) = "段取り中" Then
                        range_changeTime = range_changeTime + (toTime - fromTime)
                    End If
                End If
            End If
            last = i
        Next
    End Sub

    Private Sub DataGridView2_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        ' Recalculates with the current combo values each time a cell is clicked.
        rangeTime()

        Label7.Text = "　稼働時間" & range_operatingTime.ToString & ControlChars.CrLf & "　" &
            "停止時間" & range_offTime.ToString & ControlChars.CrLf &
            "段取り時間" & range_changeTime.ToString
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        rangeTime()

        '割合の計算
        Dim ONhour = range_operatingTime.TotalHours
        Dim OFFhour = range_offTime.TotalHours
        Dim CHhour = range_changeTime.TotalHours
        ' Each rate is a share of the summed time. Example: 0.5 h operating, 0.25 h stopped and 0
        ' h setup give about 66.67 %, 33.33 % and 0 %. If all three are zero, each rate is 0/0,
        ' which is NaN, and the text shows NaN.
        Dim ONrate = ONhour / (range_operatingTime + range_offTime + range_changeTime).TotalHours
        Dim OFFrate = OFFhour / (range_operatingTime + range_offTime + range_changeTime).TotalHours
        Dim CHrate = CHhour / (range_operatingTime + range_offTime + range_changeTime).TotalHours

        Dim ONrate_S = ONrate.ToString("P")
        Dim OFFrate_S = OFFrate.ToString("P")
        Dim CHrate_S = CHrate.ToString("P")

        ' Ends without storing anything if there is no current row or its first cell has no value;
        ' the range was still calculated above.
        Try
            '存在しない場合Nothing:存在する場合""
            DataGridView2.CurrentRow.Cells(0).Value.ToString()
        Catch ex As Exception
            Exit Sub
        End Try

        If DataGridView2.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim rowIndex As Integer = DataGridView2.CurrentCell.RowIndex

        ' Stores the span and its parts under the selected row.
        range(rowIndex) = endTime - startTime
        rangeOP(rowIndex) = range_operatingTime
        rangeOFF(rowIndex) = range_offTime
        rangeCH(rowIndex) = range_changeTime

        ' IsUniqueName returns True when no annotation with this name exists yet.
        If Chart1.Annotations.IsUniqueName("TA" & rowIndex) Then
            'ファイル読み込みの時と同様コード変更

            rangeTimeAnnotation(rowIndex) = New TextAnnotation

            rangeTimeAnnotation(rowIndex).Name = "TA" & rowIndex
            rangeTimeAnnotation(rowIndex).Text = startTime.ToString("T") + "～" + endTime.ToString("T") + "の" + ControlChars.CrLf +
                "稼働時間　　" & range_operatingTime.ToString & "(" & ONrate_S + ")" + ControlChars.CrLf +
                "停止時間　　" & range_offTime.ToString & "(" & OFFrate_S + ")" + ControlChars.CrLf +
                "段取り時間　" & range_changeTime.ToString & "(" & CHrate_S + ")"

            rangeTimeAnnotation(rowIndex).AxisX = Chart1.ChartAreas(0).AxisX '相対的な基準となるAxis*であり固定化された座標でない
            rangeTimeAnnotation(rowIndex).AxisY = Chart1.ChartAreas(0).AxisY
            rangeTimeAnnotation(rowIndex).AnchorAlignment = ContentAlignment.MiddleLeft
            rangeTimeAnnotation(rowIndex).Alignment = ContentAlignment.MiddleLeft
            ' Matches the reversed bar order. Example: with 3 rows, row 0 anchors at 3 and row 2
            ' at 1.
            rangeTimeAnnotation(rowIndex).AnchorY = DataGridView2.Rows.Count - DataGridView2.CurrentCell.RowIndex
            rangeTimeAnnotation(rowIndex).X = Chart1.ChartAreas(0).AxisY.Maximum

            Chart1.Annotations.Add(rangeTimeAnnotation(rowIndex))
        ElseIf Not Chart1.Annotations.IsUniqueName("TA" & rowIndex) Then
            ' Remove takes the object, so the array entry must be the instance that was added,
            ' which holds while every added annotation is also stored in the array.
            Chart1.Annotations.Remove(rangeTimeAnnotation(rowIndex)) 'グラフの範囲指定の消去


            rangeTimeAnnotation(rowIndex) = New TextAnnotation

            rangeTimeAnnotation(rowIndex).Name = "TA" & rowIndex
            rangeTimeAnnotation(rowIndex).Text = startTime.ToString("T") + "～" + endTime.ToString("T") + "の" + ControlChars.CrLf +
                "稼働時間　　" & range_operatingTime.ToString & "(" & ONrate_S + ")" + ControlChars.CrLf +
                "停止時間　　" & range_offTime.ToString & "(" & OFFrate_S + ")" + ControlChars.CrLf +
                "段取り時間　" & range_changeTime.ToString & "(" & CHrate_S + ")"

            rangeTimeAnnotation(rowIndex).AxisX = Chart1.ChartAreas(0).AxisX '相対的な基準となるAxis*であり固定化された座標でない
            rangeTimeAnnotation(rowIndex).AxisY = Chart1.ChartAreas(0).AxisY
            rangeTimeAnnotation(rowIndex).AnchorAlignment = ContentAlignment.MiddleLeft
            rangeTimeAnnotation(rowIndex).Alignment = ContentAlignment.MiddleLeft
            rangeTimeAnnotation(rowIndex).AnchorY = DataGridView2.Rows.Count - DataGridView2.CurrentCell.RowIndex
            rangeTimeAnnotation(rowIndex).X = Chart1.ChartAreas(0).AxisY.Maximum

            Chart1.Annotations.Add(rangeTimeAnnotation(rowIndex))
        End If

    End Sub

    ''' <summary>
    ''' The print commands act on Chart1 only.
    ''' </summary>
    Private Sub ページ設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ページ設定ToolStripMenuItem.Click
        Chart1.Printing.PageSetup()
    End Sub

    Private Sub 印刷プレビューToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 印刷プレビューToolStripMenuItem.Click
        Chart1.Printing.PrintPreview()
    End Sub

    Private Sub 印刷するToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 印刷するToolStripMenuItem.Click
        ' True shows the print dialog before printing.
        Chart1.Printing.Print(True)
    End Sub

    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Removes the selected row's range annotation and zeroes its stored range values. Rows without
    ''' an annotation are left as they are.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Try
            '存在しない場合Nothing:存在する場合""
            DataGridView2.CurrentRow.Cells(0).Value.ToString()
        Catch ex As Exception
            Exit Sub
        End Try

        If DataGridView2.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim rowIndex As Integer = DataGridView2.CurrentCell.RowIndex

        If Chart1.Annotations.IsUniqueName("TA" & rowIndex) Then
            Exit Sub
        ElseIf Not Chart1.Annotations.IsUniqueName("TA" & rowIndex) Then
            Chart1.Annotations.Remove(rangeTimeAnnotation(rowIndex)) 'グラフの範囲指定の消去
            range(rowIndex) = TimeSpan.Zero
            rangeOP(rowIndex) = TimeSpan.Zero
            rangeOFF(rowIndex) = TimeSpan.Zero
            rangeCH(rowIndex) = TimeSpan.Zero
        End If
    End Sub
    ''' <summary>
    ''' Shows the version of the executing assembly.
    ''' </summary>
    Private Sub バージョン情報ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バージョン情報ToolStripMenuItem.Click
        '最上位のAssemblyを取得
        Dim asm As System.Reflection.Assembly =
            System.Reflection.Assembly.GetExecutingAssembly()

        '最上位のAssemblyの名前などを取得する時はAssemblyNameオブジェクトを取得する
        Dim asmn As System.Reflection.AssemblyName = asm.GetName()

        'バージョン情報を表示
        '例えば、AssemblyName.Versionはバージョンなどを取得する
        MessageBox.Show("バージョン：" & asmn.Version.ToString(), "バージョン情報")
    End Sub

    ''' <summary>
    ''' Offers a copy only when every dropped path is an existing file; a missing path returns
    ''' before Effect is set.
    ''' </summary>
    Private Sub DataGridView2_DragEnter(sender As Object, e As DragEventArgs) Handles DataGridView2.DragEnter
        'ドラッグされているデータにファイルが含まれているときのみデータを受け入れる
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'ドラッグされているデータを取得
            Dim filenames As String() = DirectCast(e.Data.GetData(
            DataFormats.FileDrop), String())

            Dim i As Integer
            For i = 0 To filenames.Length - 1
                If Not System.IO.File.Exists(filenames(i)) Then
                    Exit Sub
                End If
            Next

            'すべてを受け入れる
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Loads each dropped csv file in turn and refreshes the charts after each one.
    ''' </summary>
    Private Sub DataGridView2_DragDrop(sender As Object, e As DragEventArgs) Handles DataGridView2.DragDrop
        Dim filenames As String() = DirectCast(e.Data.GetData(
        DataFormats.FileDrop), String())

        Dim filename As String

        Dim i As Integer
        ' Each dropped file is loaded in turn.
        For Each filename In filenames
            ' The extension is compared exactly, so a .CSV name in capitals is reported as not
            ' being a csv file.
            If System.IO.Path.GetExtension(filename) = ".csv" Then
                ' Set before each file so a failed file does not affect the next one.
                dialog_flag = True
                CSV_Load(filename)
                CHART_generate()
                exChartGenerate()
                For i = 0 To MAX_CSV_DATA_SIZE
                    ' Annotations move up only when the load succeeded, because only then was a
                    ' new bar added at the top.
                    If dialog_flag AndAlso Not Chart1.Annotations.IsUniqueName("TA" & i) Then
                        rangeTimeAnnotation(i).AnchorY = rangeTimeAnnotation(i).AnchorY + 1
                    End If
                Next
            Else
                MessageBox.Show("csvファイルをドラッグ＆ドロップしてください。", "csvファイル以外が読み込まれました。")
            End If
        Next

        'initialize
        Chart1.ChartAreas(0).AxisY.Maximum = chartAreaMax
        Chart1.ChartAreas(0).AxisY.Minimum = chartAreaMin
    End Sub

    Private Sub グラフ表示時間範囲の設定ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles グラフ表示時間範囲の設定ToolStripMenuItem.Click
        Dim Form3 As New Form3
        Form3.Show()
    End Sub

    Private Sub グラフの色設定ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles グラフの色設定ToolStripMenuItem.Click
        Dim Form4 As New Form4
        Form4.Show()
    End Sub

    Private Sub 分割されたcsvファイルの読み込みToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 分割されたcsvファイルの読み込みToolStripMenuItem.Click

        ' Loads the day in parts; on cancel or a bad file nothing is stored and the charts are
        ' left as they are.
        Multi_CSV_Load()

        If dialog_flag = False Then
            Exit Sub
        End If
        CHART_generate()

        exChartGenerate()
        For i As Integer = 0 To MAX_CSV_DATA_SIZE
            If Not Chart1.Annotations.IsUniqueName("TA" & i) Then
                rangeTimeAnnotation(i).AnchorY = rangeTimeAnnotation(i).AnchorY + 1
            End If
        Next
        Chart1.ChartAreas(0).AxisY.Maximum = chartAreaMax
        Chart1.ChartAreas(0).AxisY.Minimum = chartAreaMin
    End Sub

    ''' <summary>
    ''' Removes the selected file from every store.
    ''' </summary>
    Private Sub 選択行の削除ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 選択行の削除ToolStripMenuItem.Click
        If DataGridView2.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim row_num As Integer = DataGridView2.CurrentCell.RowIndex
        ' Copies each later annotation's text down one row, so the texts follow their rows; the
        ' surplus annotation at the end is then removed.
        For i As Integer = row_num To DataGridView2.Rows.Count - 1
            If Not Chart1.Annotations.IsUniqueName("TA" & (i + 1)) Then
                rangeTimeAnnotation(i).Text = rangeTimeAnnotation(i + 1).Text
            End If
        Next
        Chart1.Annotations.Remove(rangeTimeAnnotation(DataGridView2.Rows.Count - 1)) 'グラフの範囲指定の消去
        DisplayTBL.Rows.RemoveAt(row_num)
        ' DisplayTBL lists files oldest first, but ChartTimeTBL, ChartStateTBL and ChartDataTBL
        ' hold them newest first. Grid row r is therefore chart row Count - r - 1. With 3 rows,
        ' grid row 0 is chart row 2.
        ChartTimeTBL.Rows.RemoveAt(ChartTimeTBL.Rows.Count - row_num - 1)
        ChartStateTBL.Rows.RemoveAt(ChartStateTBL.Rows.Count - row_num - 1)
        ChartDataTBL.Rows.RemoveAt(ChartDataTBL.Rows.Count - row_num - 1)
        ' ExChartTBL and ChartUnitList follow load order, like the grid, so they use row_num
        ' directly.
        ExChartTBL.Rows.RemoveAt(row_num)
        ChartUnitList.RemoveAt(row_num)

        ' Every remaining annotation moves down by one. Example: with 3 rows and row 1 deleted,
        ' anchors 3, 2, 1 become 2, 1, 0, and the removed last annotation leaves 2 and 1 for the
        ' two remaining rows.
        For i As Integer = 0 To MAX_CSV_DATA_SIZE
            If Not Chart1.Annotations.IsUniqueName("TA" & i) Then
                rangeTimeAnnotation(i).AnchorY = rangeTimeAnnotation(i).AnchorY - 1
            End If
        Next
        ' Rebuilds the charts from the reduced tables.
        CHART_generate()
        exChartGenerate()

        'csvdata_container.csvdata(i).timeがDateTime型の配列であるためNullは入らない（下のように初期化する場合DataGridView2のsizeとインデックスを直すため色々とややこしいコードが必要）
        csvdata_container.csvdata(row_num) = New CSV_Data(MAX_DATA_SIZE)
        '消されたセルより上の順にcsvdata_containerの値を1は大きくする
        For i As Integer = 0 To csvdata_container.size - row_num - 2
            csvdata_container.csvdata(row_num + i) = csvdata_container.csvdata(row_num + i + 1)
        Next

        csvdata_container.csvdata(csvdata_container.size - 1) = New CSV_Data(MAX_DATA_SIZE)
        '１つcsvdata_containerのデータが消えるため減らしてあげる
        csvdata_container.size = csvdata_container.size - 1

    End Sub

    ''' <summary>
    ''' Rebuilds Chart2 to Chart6 from ExChartTBL and ChartUnitList, grouping files by unit name.
    ''' </summary>
    Private Sub exChartGenerate()
        'グラフの消去もする
        '表示されているテーブルの内容をクリアする
        Chart2.Series.Clear()
        Chart2.ChartAreas.Clear()
        Chart2.Titles.Clear()

        Chart3.Series.Clear()
        Chart3.Titles.Clear()

        Chart4.Series.Clear()
        Chart4.Titles.Clear()

        Chart5.Series.Clear()
        Chart5.Titles.Clear()

        Chart6.Series.Clear()
        Chart6.Titles.Clear()

        ' Distinct unit names in first-seen order; the index in this list is the index into the
        ' three total arrays.
        Dim newChartNameList As New List(Of String)
        For Each chartName As String In ChartUnitList
            If Not newChartNameList.Contains(chartName) Then
                newChartNameList.Add(chartName)
            End If
        Next

        Dim TotalONTimeROWS(0 To newChartNameList.Count - 1) As TimeSpan
        Dim TotalOFFTimeROWS(0 To newChartNameList.Count - 1) As TimeSpan
        Dim TotalCHTimeROWS(0 To newChartNameList.Count - 1) As TimeSpan

        ' Adds up every file's totals per unit. Example: two files for one unit with 5:00:00 and
        ' 7:30:00 of operating time give 12.5 hours.
        For i As Integer = 0 To newChartNameList.Count - 1
            For j As Integer = 0 To ExChartTBL.Rows.Count - 1
                If ExChartTBL.Rows(j)(1) = newChartNameList(i) Then
                    TotalONTimeROWS(i) = TotalONTimeROWS(i) + TimeSpan.Parse(ExChartTBL.Rows(j)(2))
                    TotalOFFTimeROWS(i) = TotalOFFTimeROWS(i) + TimeSpan.Parse(ExChartTBL.Rows(j)(3))
                    TotalCHTimeROWS(i) = TotalCHTimeROWS(i) + TimeSpan.Parse(ExChartTBL.Rows(j)(4))
                End If

            Next
        Next

        With Chart2
            Dim i As Integer
            .Titles.Add("各ユニットの稼働・停止・段取り時間の合計")
            .Titles.Add("単位：時間")
            .Titles(1).Alignment = ContentAlignment.TopLeft
            ' The chart areas were cleared above, so one is added back; the argument 0 becomes its
            ' name.
            .ChartAreas.Add(0)
            ' One series per unit, each with three points: operating, stopped and setup hours.
            For i = 0 To newChartNameList.Count - 1
                .Series.Add(newChartNameList(i))
                .Series(newChartNameList(i)).Points.AddXY("稼働時間", TotalONTimeROWS(i).TotalHours)
                .Series(newChartNameList(i)).Points.AddXY("停止時間", TotalOFFTimeROWS(i).TotalHours)
                .Series(newChartNameList(i)).Points.AddXY("段取り時間", TotalCHTimeROWS(i).TotalHours)
            Next
            ' NaN lets the axis scale itself to the data.
            .ChartAreas(0).AxisY.Maximum = Double.NaN
            .ChartAreas(0).AxisY.Minimum = Double.NaN
        End With

        ' Each unit gets one 100 % stacked bar split by state. The labels show the hours, not the
        ' percentages.
        With Chart3
            Dim i As Integer

            .Titles.Add("各ユニットの稼働割合")
            .Series.Add("稼働時間")
            .Series("稼働時間").ChartType = DataVisualization.Charting.SeriesChartType.StackedBar100
            .Series.Add("停止時間")
            .Series("停止時間").ChartType = DataVisualization.Charting.SeriesChartType.StackedBar100
            .Series.Add("段取り時間")
            .Series("段取り時間").ChartType = DataVisualization.Charting.SeriesChartType.StackedBar100

            For i = 0 To newChartNameList.Count - 1
                .Series("稼働時間").Points.AddXY(newChartNameList(i), (TotalONTimeROWS(i).TotalHours))
                .Series("停止時間").Points.AddXY(newChartNameList(i), (TotalOFFTimeROWS(i).TotalHours))
                .Series("段取り時間").Points.AddXY(newChartNameList(i), (TotalCHTimeROWS(i).TotalHours))
            Next

            .Series("稼働時間").Color = OP_Color
            .Series("停止時間").Color = OFF_Color
            .Series("段取り時間").Color = CH_Color

            .Series("稼働時間").IsValueShownAsLabel = True
            .Series("停止時間").IsValueShownAsLabel = True
            .Series("段取り時間").IsValueShownAsLabel = True
        End With

        ' One line per unit over dates for operating hours; Chart5 and Chart6 repeat this for
        ' stopped and setup hours.
        With Chart4

            Dim i As Integer, j As Integer

            .Titles.Add("各ユニットの日付別稼働時間")
            .Titles.Add("単位：時間")
            .Titles(1).Alignment = ContentAlignment.TopLeft
            For i = 0 To newChartNameList.Count - 1
                .Series.Add(newChartNameList(i) + "稼働時間")
                .Series(newChartNameList(i) + "稼働時間").ChartType = DataVisualization.Charting.SeriesChartType.Line
                .Series(newChartNameList(i) + "稼働時間").BorderWidth = 10

                For j = 0 To ExChartTBL.Rows.Count - 1
                    If ExChartTBL.Rows(j)(1) = newChartNameList(i) Then
                        ' Reads back the long-date text written at load time, so it parses under
                        ' the same culture.
                        .Series(newChartNameList(i) + "稼働時間").Points.AddXY(DateTime.Parse(ExChartTBL.Rows(j)(0)), TimeSpan.Parse(ExChartTBL.Rows(j)(2)).TotalHours)
                    End If
                Next
            Next
        End With

        With Chart5

            Dim i As Integer, j As Integer

            .Titles.Add("各ユニットの日付別停止時間")
            .Titles.Add("単位：時間")
            .Titles(1).Alignment = ContentAlignment.TopLeft
            For i = 0 To newChartNameList.Count - 1
                .Series.Add(newChartNameList(i) + "停止時間")
                .Series(newChartNameList(i) + "停止時間").ChartType = DataVisualization.Charting.SeriesChartType.Line
                .Series(newChartNameList(i) + "停止時間").BorderWidth = 10

                For j = 0 To ExChartTBL.Rows.Count - 1
                    If ExChartTBL.Rows(j)(1) = newChartNameList(i) Then
                        .Series(newChartNameList(i) + "停止時間").Points.AddXY(DateTime.Parse(ExChartTBL.Rows(j)(0)), TimeSpan.Parse(ExChartTBL.Rows(j)(3)).TotalHours)
                    End If
                Next
            Next
        End With

        With Chart6

            Dim i As Integer, j As Integer

            .Titles.Add("各ユニットの日付別段取り時間")
            .Titles.Add("単位：時間")
            .Titles(1).Alignment = ContentAlignment.TopLeft
            For i = 0 To newChartNameList.Count - 1
                .Series.Add(newChartNameList(i) + "段取り時間")
                .Series(newChartNameList(i) + "段取り時間").ChartType = DataVisualization.Charting.SeriesChartType.Line
                .Series(newChartNameList(i) + "段取り時間").BorderWidth = 10

                For j = 0 To ExChartTBL.Rows.Count - 1
                    If ExChartTBL.Rows(j)(1) = newChartNameList(i) Then
                        .Series(newChartNameList(i) + "段取り時間").Points.AddXY(DateTime.Parse(ExChartTBL.Rows(j)(0)), TimeSpan.Parse(ExChartTBL.Rows(j)(4)).TotalHours)
                    End If
                Next
            Next
        End With
    End Sub

    ''' <summary>
    ''' Each click creates and shows a new modeless window, so repeated clicks open more instances;
    ''' the handlers below do the same.
    ''' </summary>
    Private Sub 稼働トレンドグラフToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 稼働トレンドグラフToolStripMenuItem.Click
        Dim Form2 As New Form2
        Form2.Show()
    End Sub

    Private Sub 稼働停止段取り時間の合計ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 稼働停止段取り時間の合計ToolStripMenuItem.Click
        Dim Form5 As New Form5
        Form5.Show()
    End Sub

    Private Sub 稼働割合ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 稼働割合ToolStripMenuItem.Click
        Dim Form6 As New Form6
        Form6.Show()
    End Sub

    Private Sub 日付別稼働時間ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 日付別稼働時間ToolStripMenuItem.Click
        Dim Form7 As New Form7
        Form7.Show()
    End Sub

    Private Sub 日付別停止時間ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 日付別停止時間ToolStripMenuItem.Click
        Dim Form8 As New Form8
        Form8.Show()
    End Sub


    Private Sub 日付別段取り時間ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 日付別段取り時間ToolStripMenuItem.Click
        Dim Form9 As New Form9
        Form9.Show()
    End Sub
End Class
