<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend5 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series6 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea6 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend6 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series7 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Csvファイル読み込みToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.分割されたcsvファイルの読み込みToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.グラフを印刷ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ページ設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.印刷プレビューToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.印刷するToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.テーブルクリアToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.グラフ表示時間範囲の設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.グラフの色設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.新しいウィンドウで開くToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.稼働トレンドグラフToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.稼働停止段取り時間の合計ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.稼働割合ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.日付別稼働時間ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.日付別停止時間ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.日付別段取り時間ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ヘルプToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.バージョン情報ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.選択行の削除ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Chart4 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Chart5 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Chart6 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.Chart4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.Chart5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        CType(Me.Chart6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem, Me.表示ToolStripMenuItem, Me.ヘルプToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(892, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Csvファイル読み込みToolStripMenuItem, Me.分割されたcsvファイルの読み込みToolStripMenuItem, Me.グラフを印刷ToolStripMenuItem, Me.テーブルクリアToolStripMenuItem, Me.終了ToolStripMenuItem})
        Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
        Me.ファイルToolStripMenuItem.Size = New System.Drawing.Size(51, 20)
        Me.ファイルToolStripMenuItem.Text = "ファイル"
        '
        'Csvファイル読み込みToolStripMenuItem
        '
        Me.Csvファイル読み込みToolStripMenuItem.Name = "Csvファイル読み込みToolStripMenuItem"
        Me.Csvファイル読み込みToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.Csvファイル読み込みToolStripMenuItem.Text = "csvファイル読み込み"
        '
        '分割されたcsvファイルの読み込みToolStripMenuItem
        '
        Me.分割されたcsvファイルの読み込みToolStripMenuItem.Name = "分割されたcsvファイルの読み込みToolStripMenuItem"
        Me.分割されたcsvファイルの読み込みToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.分割されたcsvファイルの読み込みToolStripMenuItem.Text = "分割されたcsvファイルの読み込み"
        '
        'グラフを印刷ToolStripMenuItem
        '
        Me.グラフを印刷ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ページ設定ToolStripMenuItem, Me.印刷プレビューToolStripMenuItem, Me.印刷するToolStripMenuItem})
        Me.グラフを印刷ToolStripMenuItem.Name = "グラフを印刷ToolStripMenuItem"
        Me.グラフを印刷ToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.グラフを印刷ToolStripMenuItem.Text = "グラフを印刷"
        '
        'ページ設定ToolStripMenuItem
        '
        Me.ページ設定ToolStripMenuItem.Name = "ページ設定ToolStripMenuItem"
        Me.ページ設定ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ページ設定ToolStripMenuItem.Text = "ページ設定"
        '
        '印刷プレビューToolStripMenuItem
        '
        Me.印刷プレビューToolStripMenuItem.Name = "印刷プレビューToolStripMenuItem"
        Me.印刷プレビューToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.印刷プレビューToolStripMenuItem.Text = "印刷プレビュー"
        '
        '印刷するToolStripMenuItem
        '
        Me.印刷するToolStripMenuItem.Name = "印刷するToolStripMenuItem"
        Me.印刷するToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.印刷するToolStripMenuItem.Text = "印刷する"
        '
        'テーブルクリアToolStripMenuItem
        '
        Me.テーブルクリアToolStripMenuItem.Name = "テーブルクリアToolStripMenuItem"
        Me.テーブルクリアToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.テーブルクリアToolStripMenuItem.Text = "テーブルクリア"
        '
        '終了ToolStripMenuItem
        '
        Me.終了ToolStripMenuItem.Name = "終了ToolStripMenuItem"
        Me.終了ToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.終了ToolStripMenuItem.Text = "終了"
        '
        '表示ToolStripMenuItem
        '
        Me.表示ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.グラフ表示時間範囲の設定ToolStripMenuItem, Me.グラフの色設定ToolStripMenuItem, Me.新しいウィンドウで開くToolStripMenuItem})
        Me.表示ToolStripMenuItem.Name = "表示ToolStripMenuItem"
        Me.表示ToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.表示ToolStripMenuItem.Text = "表示"
        '
        'グラフ表示時間範囲の設定ToolStripMenuItem
        '
        Me.グラフ表示時間範囲の設定ToolStripMenuItem.Name = "グラフ表示時間範囲の設定ToolStripMenuItem"
        Me.グラフ表示時間範囲の設定ToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.グラフ表示時間範囲の設定ToolStripMenuItem.Text = "稼働トレンドグラフ表示時間範囲の設定"
        '
        'グラフの色設定ToolStripMenuItem
        '
        Me.グラフの色設定ToolStripMenuItem.Name = "グラフの色設定ToolStripMenuItem"
        Me.グラフの色設定ToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.グラフの色設定ToolStripMenuItem.Text = "グラフの色設定"
        '
        '新しいウィンドウで開くToolStripMenuItem
        '
        Me.新しいウィンドウで開くToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.稼働トレンドグラフToolStripMenuItem, Me.稼働停止段取り時間の合計ToolStripMenuItem, Me.稼働割合ToolStripMenuItem, Me.日付別稼働時間ToolStripMenuItem, Me.日付別停止時間ToolStripMenuItem, Me.日付別段取り時間ToolStripMenuItem})
        Me.新しいウィンドウで開くToolStripMenuItem.Name = "新しいウィンドウで開くToolStripMenuItem"
        Me.新しいウィンドウで開くToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.新しいウィンドウで開くToolStripMenuItem.Text = "新しいウィンドウで開く"
        '
        '稼働トレンドグラフToolStripMenuItem
        '
        Me.稼働トレンドグラフToolStripMenuItem.Name = "稼働トレンドグラフToolStripMenuItem"
        Me.稼働トレンドグラフToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.稼働トレンドグラフToolStripMenuItem.Text = "稼働トレンドグラフ"
        '
        '稼働停止段取り時間の合計ToolStripMenuItem
        '
        Me.稼働停止段取り時間の合計ToolStripMenuItem.Name = "稼働停止段取り時間の合計ToolStripMenuItem"
        Me.稼働停止段取り時間の合計ToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.稼働停止段取り時間の合計ToolStripMenuItem.Text = "稼働・停止・段取り時間の合計"
        '
        '稼働割合ToolStripMenuItem
        '
        Me.稼働割合ToolStripMenuItem.Name = "稼働割合ToolStripMenuItem"
        Me.稼働割合ToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.稼働割合ToolStripMenuItem.Text = "稼働割合"
        '
        '日付別稼働時間ToolStripMenuItem
        '
        Me.日付別稼働時間ToolStripMenuItem.Name = "日付別稼働時間ToolStripMenuItem"
        Me.日付別稼働時間ToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.日付別稼働時間ToolStripMenuItem.Text = "日付別稼働時間"
        '
        '日付別停止時間ToolStripMenuItem
        '
        Me.日付別停止時間ToolStripMenuItem.Name = "日付別停止時間ToolStripMenuItem"
        Me.日付別停止時間ToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.日付別停止時間ToolStripMenuItem.Text = "日付別停止時間"
        '
        '日付別段取り時間ToolStripMenuItem
        '
        Me.日付別段取り時間ToolStripMenuItem.Name = "日付別段取り時間ToolStripMenuItem"
        Me.日付別段取り時間ToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.日付別段取り時間ToolStripMenuItem.Text = "日付別段取り時間"
        '
        'ヘルプToolStripMenuItem
        '
        Me.ヘルプToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.バージョン情報ToolStripMenuItem})
        Me.ヘルプToolStripMenuItem.Name = "ヘルプToolStripMenuItem"
        Me.ヘルプToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.ヘルプToolStripMenuItem.Text = "ヘルプ"
        '
        'バージョン情報ToolStripMenuItem
        '
        Me.バージョン情報ToolStripMenuItem.Name = "バージョン情報ToolStripMenuItem"
        Me.バージョン情報ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.バージョン情報ToolStripMenuItem.Text = "バージョン情報"
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Location = New System.Drawing.Point(39, 518)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(400, 150)
        Me.DataGridView1.TabIndex = 1
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowDrop = True
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(12, 504)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowTemplate.Height = 21
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Size = New System.Drawing.Size(559, 181)
        Me.DataGridView2.TabIndex = 18
        '
        'Chart1
        '
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(3, 3)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedBar
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Series1.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Time
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedBar
        Series2.Legend = "Legend1"
        Series2.Name = "Series2"
        Series2.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Time
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Series.Add(Series2)
        Me.Chart1.Size = New System.Drawing.Size(854, 438)
        Me.Chart1.TabIndex = 3
        Me.Chart1.Text = "Chart1"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.ComboBox1.Location = New System.Drawing.Point(582, 559)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(40, 20)
        Me.ComboBox1.TabIndex = 5
        Me.ComboBox1.Text = "0"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"})
        Me.ComboBox2.Location = New System.Drawing.Point(643, 559)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(45, 20)
        Me.ComboBox2.TabIndex = 6
        Me.ComboBox2.Text = "0"
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.ComboBox3.Location = New System.Drawing.Point(733, 559)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(40, 20)
        Me.ComboBox3.TabIndex = 7
        Me.ComboBox3.Text = "23"
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"})
        Me.ComboBox4.Location = New System.Drawing.Point(802, 559)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(40, 20)
        Me.ComboBox4.TabIndex = 8
        Me.ComboBox4.Text = "59"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(628, 562)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "時"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(694, 562)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "分"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(717, 562)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "～"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(779, 562)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "時"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(848, 562)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 12)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "分"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(627, 591)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 36)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "　稼動時間" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　停止時間" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "段取り時間"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(616, 630)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(249, 23)
        Me.Button1.TabIndex = 15
        Me.Button1.Text = "グラフに指定した時間内の稼働時間などを追加"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(616, 660)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(249, 23)
        Me.Button2.TabIndex = 19
        Me.Button2.Text = "追加した稼動時間などの取り消し"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(170, 671)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(221, 12)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "ここにcsvファイルをドラッグ＆ドロップしてください"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.選択行の削除ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(141, 26)
        '
        '選択行の削除ToolStripMenuItem
        '
        Me.選択行の削除ToolStripMenuItem.Name = "選択行の削除ToolStripMenuItem"
        Me.選択行の削除ToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.選択行の削除ToolStripMenuItem.Text = "選択行の削除"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Location = New System.Drawing.Point(12, 29)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(868, 469)
        Me.TabControl1.TabIndex = 21
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Chart1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(860, 444)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "稼働トレンドグラフ"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Chart2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(860, 444)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "稼働・停止・段取り時間の合計"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Chart2
        '
        ChartArea2.Name = "ChartArea1"
        Me.Chart2.ChartAreas.Add(ChartArea2)
        Me.Chart2.Dock = System.Windows.Forms.DockStyle.Fill
        Legend2.Name = "Legend1"
        Me.Chart2.Legends.Add(Legend2)
        Me.Chart2.Location = New System.Drawing.Point(3, 3)
        Me.Chart2.Name = "Chart2"
        Series3.ChartArea = "ChartArea1"
        Series3.Legend = "Legend1"
        Series3.Name = "Series1"
        Me.Chart2.Series.Add(Series3)
        Me.Chart2.Size = New System.Drawing.Size(854, 438)
        Me.Chart2.TabIndex = 0
        Me.Chart2.Text = "Chart2"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Chart3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(860, 444)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "稼働割合"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Chart3
        '
        ChartArea3.Name = "ChartArea1"
        Me.Chart3.ChartAreas.Add(ChartArea3)
        Me.Chart3.Dock = System.Windows.Forms.DockStyle.Fill
        Legend3.Name = "Legend1"
        Me.Chart3.Legends.Add(Legend3)
        Me.Chart3.Location = New System.Drawing.Point(0, 0)
        Me.Chart3.Name = "Chart3"
        Series4.ChartArea = "ChartArea1"
        Series4.Legend = "Legend1"
        Series4.Name = "Series1"
        Me.Chart3.Series.Add(Series4)
        Me.Chart3.Size = New System.Drawing.Size(860, 444)
        Me.Chart3.TabIndex = 0
        Me.Chart3.Text = "Chart3"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Chart4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 21)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(860, 444)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "日付別稼働時間"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Chart4
        '
        ChartArea4.Name = "ChartArea1"
        Me.Chart4.ChartAreas.Add(ChartArea4)
        Me.Chart4.Dock = System.Windows.Forms.DockStyle.Fill
        Legend4.Name = "Legend1"
        Me.Chart4.Legends.Add(Legend4)
        Me.Chart4.Location = New System.Drawing.Point(0, 0)
        Me.Chart4.Name = "Chart4"
        Series5.ChartArea = "ChartArea1"
        Series5.Legend = "Legend1"
        Series5.Name = "Series1"
        Me.Chart4.Series.Add(Series5)
        Me.Chart4.Size = New System.Drawing.Size(860, 444)
        Me.Chart4.TabIndex = 0
        Me.Chart4.Text = "Chart4"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Chart5)
        Me.TabPage5.Location = New System.Drawing.Point(4, 21)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(860, 444)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "日付別停止時間"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Chart5
        '
        ChartArea5.Name = "ChartArea1"
        Me.Chart5.ChartAreas.Add(ChartArea5)
        Me.Chart5.Dock = System.Windows.Forms.DockStyle.Fill
        Legend5.Name = "Legend1"
        Me.Chart5.Legends.Add(Legend5)
        Me.Chart5.Location = New System.Drawing.Point(0, 0)
        Me.Chart5.Name = "Chart5"
        Series6.ChartArea = "ChartArea1"
        Series6.Legend = "Legend1"
        Series6.Name = "Series1"
        Me.Chart5.Series.Add(Series6)
        Me.Chart5.Size = New System.Drawing.Size(860, 444)
        Me.Chart5.TabIndex = 0
        Me.Chart5.Text = "Chart5"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Chart6)
        Me.TabPage6.Location = New System.Drawing.Point(4, 21)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(860, 444)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "日付別段取り時間"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Chart6
        '
        ChartArea6.Name = "ChartArea1"
        Me.Chart6.ChartAreas.Add(ChartArea6)
        Me.Chart6.Dock = System.Windows.Forms.DockStyle.Fill
        Legend6.Name = "Legend1"
        Me.Chart6.Legends.Add(Legend6)
        Me.Chart6.Location = New System.Drawing.Point(0, 0)
        Me.Chart6.Name = "Chart6"
        Series7.ChartArea = "ChartArea1"
        Series7.Legend = "Legend1"
        Series7.Name = "Series1"
        Me.Chart6.Series.Add(Series7)
        Me.Chart6.Size = New System.Drawing.Size(860, 444)
        Me.Chart6.TabIndex = 0
        Me.Chart6.Text = "Chart6"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(892, 697)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.DataGridView1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "稼動監視れんら君グラフ化ツール"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.Chart4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.Chart5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        CType(Me.Chart6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Csvファイル読み込みToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents グラフを印刷ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents テーブルクリアToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ヘルプToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents バージョン情報ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents 表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents グラフ表示時間範囲の設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ページ設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 印刷プレビューToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 印刷するToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents グラフの色設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 分割されたcsvファイルの読み込みToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 選択行の削除ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Chart2 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Chart3 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Chart4 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Chart5 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Chart6 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents 新しいウィンドウで開くToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 稼働トレンドグラフToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 稼働停止段取り時間の合計ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 稼働割合ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 日付別稼働時間ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 日付別停止時間ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 日付別段取り時間ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
