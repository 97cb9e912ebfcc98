<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BalanceTable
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
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BalanceTable))
        Me.HallInfoGet = New System.Windows.Forms.Button()
        Me.HallInfo = New System.Windows.Forms.GroupBox()
        Me.HallName = New System.Windows.Forms.GroupBox()
        Me.HallUrlGetDate = New System.Windows.Forms.Label()
        Me.GetHallLabel = New System.Windows.Forms.Label()
        Me.FindHallUrl = New System.Windows.Forms.TextBox()
        Me.FindWord = New System.Windows.Forms.TextBox()
        Me.HallFind = New System.Windows.Forms.Button()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.GraphDisplay = New System.Windows.Forms.TabPage()
        Me.chodama = New System.Windows.Forms.GroupBox()
        Me.BChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.GrpMoney = New System.Windows.Forms.GroupBox()
        Me.LChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.InputData = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.youbi = New System.Windows.Forms.Label()
        Me.Delete = New System.Windows.Forms.Button()
        Me.Regist = New System.Windows.Forms.Button()
        Me.PlayDay = New System.Windows.Forms.DomainUpDown()
        Me.PlayMonth = New System.Windows.Forms.DomainUpDown()
        Me.PlayYear = New System.Windows.Forms.DomainUpDown()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.BeforeBall2 = New System.Windows.Forms.DomainUpDown()
        Me.AfterBall2 = New System.Windows.Forms.DomainUpDown()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BeforeBall1 = New System.Windows.Forms.DomainUpDown()
        Me.AfterBall1 = New System.Windows.Forms.DomainUpDown()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.AfterMoney = New System.Windows.Forms.DomainUpDown()
        Me.BeforeMoney = New System.Windows.Forms.DomainUpDown()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ContextMenuGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.選択を外す新規入力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Infomation = New System.Windows.Forms.TabPage()
        Me.Machine = New System.Windows.Forms.GroupBox()
        Me.InfoDataGridView = New System.Windows.Forms.DataGridView()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.YoubiLabel = New System.Windows.Forms.Label()
        Me.DYChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ContextMenuGraph = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.曜日毎で表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.日付毎で表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.ファイルFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.表示VToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.常に手前に表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.月毎に集計ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.年毎に集計ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.累積で集計ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.設定SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.オプションToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ヘルプHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.使い方ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BalanceTableのバージョン情報ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.DispYm = New System.Windows.Forms.Label()
        Me.HallInfo.SuspendLayout()
        Me.HallName.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.GraphDisplay.SuspendLayout()
        Me.chodama.SuspendLayout()
        CType(Me.BChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpMoney.SuspendLayout()
        CType(Me.LChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InputData.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuGrid.SuspendLayout()
        Me.Infomation.SuspendLayout()
        Me.Machine.SuspendLayout()
        CType(Me.InfoDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.DYChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuGraph.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'HallInfoGet
        '
        Me.HallInfoGet.Enabled = False
        Me.HallInfoGet.Location = New System.Drawing.Point(272, 48)
        Me.HallInfoGet.Name = "HallInfoGet"
        Me.HallInfoGet.Size = New System.Drawing.Size(110, 19)
        Me.HallInfoGet.TabIndex = 0
        Me.HallInfoGet.Text = "情報を取得する"
        Me.HallInfoGet.UseVisualStyleBackColor = True
        '
        'HallInfo
        '
        Me.HallInfo.Controls.Add(Me.HallName)
        Me.HallInfo.Controls.Add(Me.FindWord)
        Me.HallInfo.Controls.Add(Me.HallFind)
        Me.HallInfo.Location = New System.Drawing.Point(15, 7)
        Me.HallInfo.Name = "HallInfo"
        Me.HallInfo.Size = New System.Drawing.Size(427, 133)
        Me.HallInfo.TabIndex = 1
        Me.HallInfo.TabStop = False
        Me.HallInfo.Text = "ホール情報"
        '
        'HallName
        '
        Me.HallName.Controls.Add(Me.HallUrlGetDate)
        Me.HallName.Controls.Add(Me.GetHallLabel)
        Me.HallName.Controls.Add(Me.FindHallUrl)
        Me.HallName.Controls.Add(Me.HallInfoGet)
        Me.HallName.Location = New System.Drawing.Point(14, 46)
        Me.HallName.Name = "HallName"
        Me.HallName.Size = New System.Drawing.Size(395, 75)
        Me.HallName.TabIndex = 3
        Me.HallName.TabStop = False
        Me.HallName.Text = "検索結果"
        '
        'HallUrlGetDate
        '
        Me.HallUrlGetDate.AutoSize = True
        Me.HallUrlGetDate.ForeColor = System.Drawing.Color.Blue
        Me.HallUrlGetDate.Location = New System.Drawing.Point(160, 52)
        Me.HallUrlGetDate.Name = "HallUrlGetDate"
        Me.HallUrlGetDate.Size = New System.Drawing.Size(73, 12)
        Me.HallUrlGetDate.TabIndex = 4
        Me.HallUrlGetDate.Text = "XXXX/XX/XX"
        '
        'GetHallLabel
        '
        Me.GetHallLabel.AutoSize = True
        Me.GetHallLabel.Location = New System.Drawing.Point(11, 52)
        Me.GetHallLabel.Name = "GetHallLabel"
        Me.GetHallLabel.Size = New System.Drawing.Size(145, 12)
        Me.GetHallLabel.TabIndex = 3
        Me.GetHallLabel.Text = "ホールＵＲＬ取得実行年月日"
        '
        'FindHallUrl
        '
        Me.FindHallUrl.Location = New System.Drawing.Point(13, 22)
        Me.FindHallUrl.Name = "FindHallUrl"
        Me.FindHallUrl.ReadOnly = True
        Me.FindHallUrl.Size = New System.Drawing.Size(369, 19)
        Me.FindHallUrl.TabIndex = 2
        '
        'FindWord
        '
        Me.FindWord.Location = New System.Drawing.Point(14, 20)
        Me.FindWord.Name = "FindWord"
        Me.FindWord.Size = New System.Drawing.Size(274, 19)
        Me.FindWord.TabIndex = 1
        '
        'HallFind
        '
        Me.HallFind.Enabled = False
        Me.HallFind.Location = New System.Drawing.Point(305, 18)
        Me.HallFind.Name = "HallFind"
        Me.HallFind.Size = New System.Drawing.Size(89, 21)
        Me.HallFind.TabIndex = 0
        Me.HallFind.Text = "Googleで検索"
        Me.HallFind.UseVisualStyleBackColor = True
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.GraphDisplay)
        Me.TabControl.Controls.Add(Me.InputData)
        Me.TabControl.Controls.Add(Me.Infomation)
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Location = New System.Drawing.Point(12, 48)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(465, 480)
        Me.TabControl.TabIndex = 2
        '
        'GraphDisplay
        '
        Me.GraphDisplay.Controls.Add(Me.chodama)
        Me.GraphDisplay.Controls.Add(Me.GrpMoney)
        Me.GraphDisplay.Location = New System.Drawing.Point(4, 21)
        Me.GraphDisplay.Name = "GraphDisplay"
        Me.GraphDisplay.Padding = New System.Windows.Forms.Padding(3)
        Me.GraphDisplay.Size = New System.Drawing.Size(457, 455)
        Me.GraphDisplay.TabIndex = 1
        Me.GraphDisplay.Text = "グラフ表示(月間)"
        Me.GraphDisplay.UseVisualStyleBackColor = True
        '
        'chodama
        '
        Me.chodama.Controls.Add(Me.BChart)
        Me.chodama.Location = New System.Drawing.Point(6, 229)
        Me.chodama.Name = "chodama"
        Me.chodama.Size = New System.Drawing.Size(450, 220)
        Me.chodama.TabIndex = 2
        Me.chodama.TabStop = False
        Me.chodama.Text = "貯玉遷移"
        '
        'BChart
        '
        ChartArea4.Name = "ChartArea1"
        Me.BChart.ChartAreas.Add(ChartArea4)
        Legend4.Name = "Legend1"
        Me.BChart.Legends.Add(Legend4)
        Me.BChart.Location = New System.Drawing.Point(6, 18)
        Me.BChart.Name = "BChart"
        Series4.ChartArea = "ChartArea1"
        Series4.Legend = "Legend1"
        Series4.Name = "Series1"
        Me.BChart.Series.Add(Series4)
        Me.BChart.Size = New System.Drawing.Size(436, 192)
        Me.BChart.TabIndex = 0
        Me.BChart.Text = "Chart1"
        '
        'GrpMoney
        '
        Me.GrpMoney.Controls.Add(Me.LChart)
        Me.GrpMoney.Location = New System.Drawing.Point(6, 6)
        Me.GrpMoney.Name = "GrpMoney"
        Me.GrpMoney.Size = New System.Drawing.Size(450, 220)
        Me.GrpMoney.TabIndex = 1
        Me.GrpMoney.TabStop = False
        Me.GrpMoney.Text = "収支グラフ"
        '
        'LChart
        '
        ChartArea1.Name = "ChartArea1"
        Me.LChart.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Legend1"
        Me.LChart.Legends.Add(Legend1)
        Me.LChart.Location = New System.Drawing.Point(6, 18)
        Me.LChart.Name = "LChart"
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.LChart.Series.Add(Series1)
        Me.LChart.Size = New System.Drawing.Size(436, 192)
        Me.LChart.TabIndex = 0
        Me.LChart.Text = "Chart1"
        '
        'InputData
        '
        Me.InputData.Controls.Add(Me.GroupBox3)
        Me.InputData.Controls.Add(Me.DataGridView1)
        Me.InputData.Location = New System.Drawing.Point(4, 21)
        Me.InputData.Name = "InputData"
        Me.InputData.Padding = New System.Windows.Forms.Padding(3)
        Me.InputData.Size = New System.Drawing.Size(457, 455)
        Me.InputData.TabIndex = 0
        Me.InputData.Text = "データ入力/表示"
        Me.InputData.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.youbi)
        Me.GroupBox3.Controls.Add(Me.Delete)
        Me.GroupBox3.Controls.Add(Me.Regist)
        Me.GroupBox3.Controls.Add(Me.PlayDay)
        Me.GroupBox3.Controls.Add(Me.PlayMonth)
        Me.GroupBox3.Controls.Add(Me.PlayYear)
        Me.GroupBox3.Controls.Add(Me.GroupBox6)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(444, 142)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "入力データ"
        '
        'youbi
        '
        Me.youbi.AutoSize = True
        Me.youbi.Location = New System.Drawing.Point(235, 25)
        Me.youbi.Name = "youbi"
        Me.youbi.Size = New System.Drawing.Size(49, 12)
        Me.youbi.TabIndex = 5
        Me.youbi.Text = "(--)曜日"
        '
        'Delete
        '
        Me.Delete.Location = New System.Drawing.Point(369, 16)
        Me.Delete.Name = "Delete"
        Me.Delete.Size = New System.Drawing.Size(68, 22)
        Me.Delete.TabIndex = 2
        Me.Delete.Text = "削除する"
        Me.Delete.UseVisualStyleBackColor = True
        '
        'Regist
        '
        Me.Regist.Location = New System.Drawing.Point(294, 16)
        Me.Regist.Name = "Regist"
        Me.Regist.Size = New System.Drawing.Size(68, 22)
        Me.Regist.TabIndex = 2
        Me.Regist.Text = "登録する"
        Me.Regist.UseVisualStyleBackColor = True
        '
        'PlayDay
        '
        Me.PlayDay.Items.Add("01日")
        Me.PlayDay.Items.Add("02日")
        Me.PlayDay.Items.Add("03日")
        Me.PlayDay.Items.Add("04日")
        Me.PlayDay.Items.Add("05日")
        Me.PlayDay.Items.Add("06日")
        Me.PlayDay.Items.Add("07日")
        Me.PlayDay.Items.Add("08日")
        Me.PlayDay.Items.Add("09日")
        Me.PlayDay.Items.Add("10日")
        Me.PlayDay.Items.Add("11日")
        Me.PlayDay.Items.Add("12日")
        Me.PlayDay.Items.Add("13日")
        Me.PlayDay.Items.Add("14日")
        Me.PlayDay.Items.Add("15日")
        Me.PlayDay.Items.Add("16日")
        Me.PlayDay.Items.Add("17日")
        Me.PlayDay.Items.Add("18日")
        Me.PlayDay.Items.Add("19日")
        Me.PlayDay.Items.Add("20日")
        Me.PlayDay.Items.Add("21日")
        Me.PlayDay.Items.Add("22日")
        Me.PlayDay.Items.Add("23日")
        Me.PlayDay.Items.Add("24日")
        Me.PlayDay.Items.Add("25日")
        Me.PlayDay.Items.Add("26日")
        Me.PlayDay.Items.Add("27日")
        Me.PlayDay.Items.Add("28日")
        Me.PlayDay.Items.Add("29日")
        Me.PlayDay.Items.Add("30日")
        Me.PlayDay.Items.Add("31日")
        Me.PlayDay.Location = New System.Drawing.Point(164, 21)
        Me.PlayDay.Name = "PlayDay"
        Me.PlayDay.ReadOnly = True
        Me.PlayDay.Size = New System.Drawing.Size(70, 19)
        Me.PlayDay.TabIndex = 1
        Me.PlayDay.Text = "日を入力"
        '
        'PlayMonth
        '
        Me.PlayMonth.Items.Add("01月")
        Me.PlayMonth.Items.Add("02月")
        Me.PlayMonth.Items.Add("03月")
        Me.PlayMonth.Items.Add("04月")
        Me.PlayMonth.Items.Add("05月")
        Me.PlayMonth.Items.Add("06月")
        Me.PlayMonth.Items.Add("07月")
        Me.PlayMonth.Items.Add("08月")
        Me.PlayMonth.Items.Add("09月")
        Me.PlayMonth.Items.Add("10月")
        Me.PlayMonth.Items.Add("11月")
        Me.PlayMonth.Items.Add("12月")
        Me.PlayMonth.Location = New System.Drawing.Point(85, 21)
        Me.PlayMonth.Name = "PlayMonth"
        Me.PlayMonth.ReadOnly = True
        Me.PlayMonth.Size = New System.Drawing.Size(73, 19)
        Me.PlayMonth.TabIndex = 1
        Me.PlayMonth.Text = "月を入力"
        '
        'PlayYear
        '
        Me.PlayYear.Items.Add("2009年")
        Me.PlayYear.Items.Add("2010年")
        Me.PlayYear.Location = New System.Drawing.Point(12, 21)
        Me.PlayYear.Name = "PlayYear"
        Me.PlayYear.ReadOnly = True
        Me.PlayYear.Size = New System.Drawing.Size(67, 19)
        Me.PlayYear.TabIndex = 1
        Me.PlayYear.Text = "年を入力"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.BeforeBall2)
        Me.GroupBox6.Controls.Add(Me.AfterBall2)
        Me.GroupBox6.Location = New System.Drawing.Point(302, 45)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(132, 80)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "貯玉数(カード2)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(11, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(17, 12)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "後"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(11, 23)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(17, 12)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "前"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(102, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(17, 12)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "玉"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(102, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(17, 12)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "玉"
        '
        'BeforeBall2
        '
        Me.BeforeBall2.Location = New System.Drawing.Point(29, 21)
        Me.BeforeBall2.Name = "BeforeBall2"
        Me.BeforeBall2.ReadOnly = True
        Me.BeforeBall2.Size = New System.Drawing.Size(71, 19)
        Me.BeforeBall2.TabIndex = 3
        '
        'AfterBall2
        '
        Me.AfterBall2.Location = New System.Drawing.Point(29, 46)
        Me.AfterBall2.Name = "AfterBall2"
        Me.AfterBall2.ReadOnly = True
        Me.AfterBall2.Size = New System.Drawing.Size(71, 19)
        Me.AfterBall2.TabIndex = 3
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.BeforeBall1)
        Me.GroupBox5.Controls.Add(Me.AfterBall1)
        Me.GroupBox5.Location = New System.Drawing.Point(156, 45)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(132, 80)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "貯玉数(カード1)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "後"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 12)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "前"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(102, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 12)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "玉"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(102, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "玉"
        '
        'BeforeBall1
        '
        Me.BeforeBall1.Location = New System.Drawing.Point(29, 23)
        Me.BeforeBall1.Name = "BeforeBall1"
        Me.BeforeBall1.ReadOnly = True
        Me.BeforeBall1.Size = New System.Drawing.Size(71, 19)
        Me.BeforeBall1.TabIndex = 3
        '
        'AfterBall1
        '
        Me.AfterBall1.Location = New System.Drawing.Point(29, 46)
        Me.AfterBall1.Name = "AfterBall1"
        Me.AfterBall1.ReadOnly = True
        Me.AfterBall1.Size = New System.Drawing.Size(71, 19)
        Me.AfterBall1.TabIndex = 3
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.AfterMoney)
        Me.GroupBox4.Controls.Add(Me.BeforeMoney)
        Me.GroupBox4.Location = New System.Drawing.Point(9, 45)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(132, 80)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "金額"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "後"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "前"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(105, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "円"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(105, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "円"
        '
        'AfterMoney
        '
        Me.AfterMoney.Location = New System.Drawing.Point(31, 46)
        Me.AfterMoney.Name = "AfterMoney"
        Me.AfterMoney.ReadOnly = True
        Me.AfterMoney.Size = New System.Drawing.Size(71, 19)
        Me.AfterMoney.TabIndex = 3
        '
        'BeforeMoney
        '
        Me.BeforeMoney.Location = New System.Drawing.Point(31, 21)
        Me.BeforeMoney.Name = "BeforeMoney"
        Me.BeforeMoney.ReadOnly = True
        Me.BeforeMoney.Size = New System.Drawing.Size(71, 19)
        Me.BeforeMoney.TabIndex = 3
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1.ContextMenuStrip = Me.ContextMenuGrid
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.DataGridView1.Location = New System.Drawing.Point(15, 161)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(427, 279)
        Me.DataGridView1.TabIndex = 0
        '
        'ContextMenuGrid
        '
        Me.ContextMenuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.選択を外す新規入力ToolStripMenuItem})
        Me.ContextMenuGrid.Name = "ContextMenuGrid"
        Me.ContextMenuGrid.Size = New System.Drawing.Size(182, 26)
        '
        '選択を外す新規入力ToolStripMenuItem
        '
        Me.選択を外す新規入力ToolStripMenuItem.Name = "選択を外す新規入力ToolStripMenuItem"
        Me.選択を外す新規入力ToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.選択を外す新規入力ToolStripMenuItem.Text = "選択を外す(新規入力)"
        '
        'Infomation
        '
        Me.Infomation.Controls.Add(Me.Machine)
        Me.Infomation.Controls.Add(Me.HallInfo)
        Me.Infomation.Location = New System.Drawing.Point(4, 21)
        Me.Infomation.Name = "Infomation"
        Me.Infomation.Padding = New System.Windows.Forms.Padding(3)
        Me.Infomation.Size = New System.Drawing.Size(457, 455)
        Me.Infomation.TabIndex = 2
        Me.Infomation.Text = "各種情報"
        Me.Infomation.UseVisualStyleBackColor = True
        '
        'Machine
        '
        Me.Machine.Controls.Add(Me.InfoDataGridView)
        Me.Machine.Location = New System.Drawing.Point(15, 149)
        Me.Machine.Name = "Machine"
        Me.Machine.Size = New System.Drawing.Size(427, 291)
        Me.Machine.TabIndex = 1
        Me.Machine.TabStop = False
        Me.Machine.Text = "機種情報"
        '
        'InfoDataGridView
        '
        Me.InfoDataGridView.AllowUserToOrderColumns = True
        Me.InfoDataGridView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.InfoDataGridView.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.InfoDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.InfoDataGridView.Location = New System.Drawing.Point(14, 20)
        Me.InfoDataGridView.MultiSelect = False
        Me.InfoDataGridView.Name = "InfoDataGridView"
        Me.InfoDataGridView.ReadOnly = True
        Me.InfoDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.InfoDataGridView.RowTemplate.Height = 21
        Me.InfoDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.InfoDataGridView.Size = New System.Drawing.Size(395, 254)
        Me.InfoDataGridView.StandardTab = True
        Me.InfoDataGridView.TabIndex = 0
        Me.InfoDataGridView.VirtualMode = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.YoubiLabel)
        Me.TabPage1.Controls.Add(Me.DYChart)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(457, 455)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "グラフ表示（年間）"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'YoubiLabel
        '
        Me.YoubiLabel.AutoSize = True
        Me.YoubiLabel.BackColor = System.Drawing.Color.White
        Me.YoubiLabel.Location = New System.Drawing.Point(111, 409)
        Me.YoubiLabel.Name = "YoubiLabel"
        Me.YoubiLabel.Size = New System.Drawing.Size(281, 12)
        Me.YoubiLabel.TabIndex = 1
        Me.YoubiLabel.Text = "日        月        火        水        木        金        土"
        '
        'DYChart
        '
        ChartArea2.Name = "ChartArea1"
        Me.DYChart.ChartAreas.Add(ChartArea2)
        Me.DYChart.ContextMenuStrip = Me.ContextMenuGraph
        Legend2.Name = "Legend1"
        Me.DYChart.Legends.Add(Legend2)
        Me.DYChart.Location = New System.Drawing.Point(8, 9)
        Me.DYChart.Name = "DYChart"
        Series2.ChartArea = "ChartArea1"
        Series2.Legend = "Legend1"
        Series2.Name = "Series1"
        Me.DYChart.Series.Add(Series2)
        Me.DYChart.Size = New System.Drawing.Size(442, 440)
        Me.DYChart.TabIndex = 0
        '
        'ContextMenuGraph
        '
        Me.ContextMenuGraph.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.曜日毎で表示ToolStripMenuItem, Me.日付毎で表示ToolStripMenuItem})
        Me.ContextMenuGraph.Name = "ContextMenuGraph"
        Me.ContextMenuGraph.Size = New System.Drawing.Size(141, 48)
        '
        '曜日毎で表示ToolStripMenuItem
        '
        Me.曜日毎で表示ToolStripMenuItem.CheckOnClick = True
        Me.曜日毎で表示ToolStripMenuItem.Name = "曜日毎で表示ToolStripMenuItem"
        Me.曜日毎で表示ToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.曜日毎で表示ToolStripMenuItem.Text = "曜日毎で表示"
        '
        '日付毎で表示ToolStripMenuItem
        '
        Me.日付毎で表示ToolStripMenuItem.CheckOnClick = True
        Me.日付毎で表示ToolStripMenuItem.Name = "日付毎で表示ToolStripMenuItem"
        Me.日付毎で表示ToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.日付毎で表示ToolStripMenuItem.Text = "日付毎で表示"
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルFToolStripMenuItem, Me.表示VToolStripMenuItem, Me.ToolStripMenuItem1, Me.設定SToolStripMenuItem, Me.ヘルプHToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(489, 24)
        Me.MenuStrip.TabIndex = 3
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'ファイルFToolStripMenuItem
        '
        Me.ファイルFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.終了ToolStripMenuItem})
        Me.ファイルFToolStripMenuItem.Name = "ファイルFToolStripMenuItem"
        Me.ファイルFToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.ファイルFToolStripMenuItem.Text = "ファイル(&F)"
        '
        '終了ToolStripMenuItem
        '
        Me.終了ToolStripMenuItem.Image = My.Resources.Resources.hizyouguti_2
        Me.終了ToolStripMenuItem.Name = "終了ToolStripMenuItem"
        Me.終了ToolStripMenuItem.Size = New System.Drawing.Size(94, 22)
        Me.終了ToolStripMenuItem.Text = "終了"
        '
        '表示VToolStripMenuItem
        '
        Me.表示VToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.常に手前に表示ToolStripMenuItem})
        Me.表示VToolStripMenuItem.Name = "表示VToolStripMenuItem"
        Me.表示VToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.表示VToolStripMenuItem.Text = "表示(&V)"
        '
        '常に手前に表示ToolStripMenuItem
        '
        Me.常に手前に表示ToolStripMenuItem.CheckOnClick = True
        Me.常に手前に表示ToolStripMenuItem.Name = "常に手前に表示ToolStripMenuItem"
        Me.常に手前に表示ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.常に手前に表示ToolStripMenuItem.Text = "常に手前に表示"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.月毎に集計ToolStripMenuItem, Me.年毎に集計ToolStripMenuItem, Me.累積で集計ToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(56, 20)
        Me.ToolStripMenuItem1.Text = "集計(&K)"
        '
        '月毎に集計ToolStripMenuItem
        '
        Me.月毎に集計ToolStripMenuItem.CheckOnClick = True
        Me.月毎に集計ToolStripMenuItem.Name = "月毎に集計ToolStripMenuItem"
        Me.月毎に集計ToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.月毎に集計ToolStripMenuItem.Text = "月毎に集計"
        '
        '年毎に集計ToolStripMenuItem
        '
        Me.年毎に集計ToolStripMenuItem.CheckOnClick = True
        Me.年毎に集計ToolStripMenuItem.Name = "年毎に集計ToolStripMenuItem"
        Me.年毎に集計ToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.年毎に集計ToolStripMenuItem.Text = "年毎に集計"
        '
        '累積で集計ToolStripMenuItem
        '
        Me.累積で集計ToolStripMenuItem.CheckOnClick = True
        Me.累積で集計ToolStripMenuItem.Name = "累積で集計ToolStripMenuItem"
        Me.累積で集計ToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.累積で集計ToolStripMenuItem.Text = "累積で集計"
        '
        '設定SToolStripMenuItem
        '
        Me.設定SToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.オプションToolStripMenuItem})
        Me.設定SToolStripMenuItem.Name = "設定SToolStripMenuItem"
        Me.設定SToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.設定SToolStripMenuItem.Text = "設定(&S)"
        '
        'オプションToolStripMenuItem
        '
        Me.オプションToolStripMenuItem.Image = My.Resources.Resources.options
        Me.オプションToolStripMenuItem.Name = "オプションToolStripMenuItem"
        Me.オプションToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.オプションToolStripMenuItem.Text = "オプション"
        '
        'ヘルプHToolStripMenuItem
        '
        Me.ヘルプHToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.使い方ToolStripMenuItem1, Me.BalanceTableのバージョン情報ToolStripMenuItem1})
        Me.ヘルプHToolStripMenuItem.Name = "ヘルプHToolStripMenuItem"
        Me.ヘルプHToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.ヘルプHToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        '使い方ToolStripMenuItem1
        '
        Me.使い方ToolStripMenuItem1.Image = My.Resources.Resources.help
        Me.使い方ToolStripMenuItem1.Name = "使い方ToolStripMenuItem1"
        Me.使い方ToolStripMenuItem1.Size = New System.Drawing.Size(218, 22)
        Me.使い方ToolStripMenuItem1.Text = "使い方"
        '
        'BalanceTableのバージョン情報ToolStripMenuItem1
        '
        Me.BalanceTableのバージョン情報ToolStripMenuItem1.Image = My.Resources.Resources.url
        Me.BalanceTableのバージョン情報ToolStripMenuItem1.Name = "BalanceTableのバージョン情報ToolStripMenuItem1"
        Me.BalanceTableのバージョン情報ToolStripMenuItem1.Size = New System.Drawing.Size(218, 22)
        Me.BalanceTableのバージョン情報ToolStripMenuItem1.Text = "BalanceTableのバージョン情報"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 531)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(489, 22)
        Me.StatusStrip.TabIndex = 4
        Me.StatusStrip.Text = "StatusStrip"
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(245, 17)
        Me.StatusLabel.Text = "機種情報を更新する場合、情報を取得してください"
        '
        'DispYm
        '
        Me.DispYm.AutoSize = True
        Me.DispYm.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DispYm.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DispYm.ForeColor = System.Drawing.Color.Blue
        Me.DispYm.Location = New System.Drawing.Point(16, 29)
        Me.DispYm.Name = "DispYm"
        Me.DispYm.Size = New System.Drawing.Size(73, 12)
        Me.DispYm.TabIndex = 7
        Me.DispYm.Text = "20xx年xx月"
        '
        'BalanceTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(489, 553)
        Me.Controls.Add(Me.DispYm)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.TabControl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "BalanceTable"
        Me.Text = "BalanceTable"
        Me.HallInfo.ResumeLayout(False)
        Me.HallInfo.PerformLayout()
        Me.HallName.ResumeLayout(False)
        Me.HallName.PerformLayout()
        Me.TabControl.ResumeLayout(False)
        Me.GraphDisplay.ResumeLayout(False)
        Me.chodama.ResumeLayout(False)
        CType(Me.BChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpMoney.ResumeLayout(False)
        CType(Me.LChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InputData.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuGrid.ResumeLayout(False)
        Me.Infomation.ResumeLayout(False)
        Me.Machine.ResumeLayout(False)
        CType(Me.InfoDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.DYChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuGraph.ResumeLayout(False)
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HallInfoGet As System.Windows.Forms.Button
    Friend WithEvents HallInfo As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents GraphDisplay As System.Windows.Forms.TabPage
    Friend WithEvents InputData As System.Windows.Forms.TabPage
    Friend WithEvents Infomation As System.Windows.Forms.TabPage
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 表示VToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 設定SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindWord As System.Windows.Forms.TextBox
    Friend WithEvents Machine As System.Windows.Forms.GroupBox
    Friend WithEvents InfoDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents HallName As System.Windows.Forms.GroupBox
    Friend WithEvents GetHallLabel As System.Windows.Forms.Label
    Friend WithEvents FindHallUrl As System.Windows.Forms.TextBox
    Friend WithEvents HallFind As System.Windows.Forms.Button
    Friend WithEvents HallUrlGetDate As System.Windows.Forms.Label
    Friend WithEvents LChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents GrpMoney As System.Windows.Forms.GroupBox
    Friend WithEvents BChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents chodama As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents youbi As System.Windows.Forms.Label
    Friend WithEvents Delete As System.Windows.Forms.Button
    Friend WithEvents Regist As System.Windows.Forms.Button
    Friend WithEvents PlayDay As System.Windows.Forms.DomainUpDown
    Friend WithEvents PlayMonth As System.Windows.Forms.DomainUpDown
    Friend WithEvents PlayYear As System.Windows.Forms.DomainUpDown
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents BeforeBall2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents AfterBall2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BeforeBall1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents AfterBall1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AfterMoney As System.Windows.Forms.DomainUpDown
    Friend WithEvents BeforeMoney As System.Windows.Forms.DomainUpDown
    Friend WithEvents ContextMenuGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 選択を外す新規入力ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents DYChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents 終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents オプションToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuGraph As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 曜日毎で表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 日付毎で表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YoubiLabel As System.Windows.Forms.Label
    Friend WithEvents 常に手前に表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 使い方ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BalanceTableのバージョン情報ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DispYm As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 月毎に集計ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 年毎に集計ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 累積で集計ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
