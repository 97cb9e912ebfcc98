<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BalanceOption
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BalanceOption))
        Me.NoSaveClose = New System.Windows.Forms.Button
        Me.SaveSetClose = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.OnCalender = New System.Windows.Forms.Button
        Me.PlayMonth = New System.Windows.Forms.DomainUpDown
        Me.PlayYear = New System.Windows.Forms.DomainUpDown
        Me.MonthCalendar = New System.Windows.Forms.MonthCalendar
        Me.CalContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.今日の日付に移動ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.閉じるToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.MaxMoneyValue = New System.Windows.Forms.DomainUpDown
        Me.Money500chk = New System.Windows.Forms.CheckBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.MaxBallValue = New System.Windows.Forms.DomainUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Ball100chk = New System.Windows.Forms.CheckBox
        Me.Money100chk = New System.Windows.Forms.CheckBox
        Me.GroupBox2.SuspendLayout()
        Me.CalContextMenuStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'NoSaveClose
        '
        Me.NoSaveClose.Location = New System.Drawing.Point(273, 253)
        Me.NoSaveClose.Name = "NoSaveClose"
        Me.NoSaveClose.Size = New System.Drawing.Size(103, 26)
        Me.NoSaveClose.TabIndex = 5
        Me.NoSaveClose.Text = "保存せずに閉じる"
        Me.NoSaveClose.UseVisualStyleBackColor = True
        '
        'SaveSetClose
        '
        Me.SaveSetClose.Location = New System.Drawing.Point(155, 253)
        Me.SaveSetClose.Name = "SaveSetClose"
        Me.SaveSetClose.Size = New System.Drawing.Size(103, 26)
        Me.SaveSetClose.TabIndex = 6
        Me.SaveSetClose.Text = "設定を保存する"
        Me.SaveSetClose.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.OnCalender)
        Me.GroupBox2.Controls.Add(Me.PlayMonth)
        Me.GroupBox2.Controls.Add(Me.PlayYear)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(365, 55)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "グラフ表示年月"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(163, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(106, 12)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "を 初期表示月にする"
        '
        'OnCalender
        '
        Me.OnCalender.Location = New System.Drawing.Point(270, 19)
        Me.OnCalender.Name = "OnCalender"
        Me.OnCalender.Size = New System.Drawing.Size(90, 24)
        Me.OnCalender.TabIndex = 5
        Me.OnCalender.Text = "ｶﾚﾝﾀﾞｰ"
        Me.OnCalender.UseVisualStyleBackColor = True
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
        Me.PlayMonth.Location = New System.Drawing.Point(88, 21)
        Me.PlayMonth.Name = "PlayMonth"
        Me.PlayMonth.ReadOnly = True
        Me.PlayMonth.Size = New System.Drawing.Size(73, 19)
        Me.PlayMonth.TabIndex = 3
        Me.PlayMonth.Text = "月を入力"
        '
        'PlayYear
        '
        Me.PlayYear.Items.Add("2009年")
        Me.PlayYear.Items.Add("2010年")
        Me.PlayYear.Location = New System.Drawing.Point(16, 21)
        Me.PlayYear.Name = "PlayYear"
        Me.PlayYear.ReadOnly = True
        Me.PlayYear.Size = New System.Drawing.Size(67, 19)
        Me.PlayYear.TabIndex = 2
        Me.PlayYear.Text = "年を入力"
        '
        'MonthCalendar
        '
        Me.MonthCalendar.ContextMenuStrip = Me.CalContextMenuStrip
        Me.MonthCalendar.Location = New System.Drawing.Point(219, 9)
        Me.MonthCalendar.Name = "MonthCalendar"
        Me.MonthCalendar.TabIndex = 7
        '
        'CalContextMenuStrip
        '
        Me.CalContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.今日の日付に移動ToolStripMenuItem, Me.閉じるToolStripMenuItem})
        Me.CalContextMenuStrip.Name = "ContextMenuStrip"
        Me.CalContextMenuStrip.Size = New System.Drawing.Size(162, 48)
        '
        '今日の日付に移動ToolStripMenuItem
        '
        Me.今日の日付に移動ToolStripMenuItem.Name = "今日の日付に移動ToolStripMenuItem"
        Me.今日の日付に移動ToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.今日の日付に移動ToolStripMenuItem.Text = "今日の日付に移動"
        '
        '閉じるToolStripMenuItem
        '
        Me.閉じるToolStripMenuItem.Name = "閉じるToolStripMenuItem"
        Me.閉じるToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.閉じるToolStripMenuItem.Text = "閉じる"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.MonthCalendar)
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 70)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(365, 160)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "入力データリスト設定"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(16, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(328, 119)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.MaxMoneyValue)
        Me.TabPage1.Controls.Add(Me.Money100chk)
        Me.TabPage1.Controls.Add(Me.Money500chk)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(320, 94)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "金額"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(209, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "(初期値 5万円)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "MAX金額値"
        '
        'MaxMoneyValue
        '
        Me.MaxMoneyValue.Items.Add("100000")
        Me.MaxMoneyValue.Items.Add("90000")
        Me.MaxMoneyValue.Items.Add("80000")
        Me.MaxMoneyValue.Items.Add("70000")
        Me.MaxMoneyValue.Items.Add("60000")
        Me.MaxMoneyValue.Items.Add("50000")
        Me.MaxMoneyValue.Location = New System.Drawing.Point(89, 44)
        Me.MaxMoneyValue.Name = "MaxMoneyValue"
        Me.MaxMoneyValue.ReadOnly = True
        Me.MaxMoneyValue.Size = New System.Drawing.Size(114, 19)
        Me.MaxMoneyValue.TabIndex = 1
        '
        'Money500chk
        '
        Me.Money500chk.AutoSize = True
        Me.Money500chk.Location = New System.Drawing.Point(20, 20)
        Me.Money500chk.Name = "Money500chk"
        Me.Money500chk.Size = New System.Drawing.Size(194, 16)
        Me.Money500chk.TabIndex = 0
        Me.Money500chk.Text = "500円単位にする （初期値1000円）"
        Me.Money500chk.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.MaxBallValue)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Ball100chk)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(320, 94)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "貯玉"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'MaxBallValue
        '
        Me.MaxBallValue.Items.Add("50000")
        Me.MaxBallValue.Items.Add("40000")
        Me.MaxBallValue.Items.Add("30000")
        Me.MaxBallValue.Items.Add("20000")
        Me.MaxBallValue.Items.Add("10000")
        Me.MaxBallValue.Location = New System.Drawing.Point(89, 44)
        Me.MaxBallValue.Name = "MaxBallValue"
        Me.MaxBallValue.ReadOnly = True
        Me.MaxBallValue.Size = New System.Drawing.Size(114, 19)
        Me.MaxBallValue.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "MAX貯玉数"
        '
        'Ball100chk
        '
        Me.Ball100chk.AutoSize = True
        Me.Ball100chk.Location = New System.Drawing.Point(20, 20)
        Me.Ball100chk.Name = "Ball100chk"
        Me.Ball100chk.Size = New System.Drawing.Size(188, 16)
        Me.Ball100chk.TabIndex = 1
        Me.Ball100chk.Text = "100玉単位にする （初期値500玉）"
        Me.Ball100chk.UseVisualStyleBackColor = True
        '
        'Money100chk
        '
        Me.Money100chk.AutoSize = True
        Me.Money100chk.Location = New System.Drawing.Point(20, 72)
        Me.Money100chk.Name = "Money100chk"
        Me.Money100chk.Size = New System.Drawing.Size(187, 16)
        Me.Money100chk.TabIndex = 0
        Me.Money100chk.Text = "遊戯後金額のみ100円単位にする"
        Me.Money100chk.UseVisualStyleBackColor = True
        '
        'BalanceOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(385, 291)
        Me.Controls.Add(Me.NoSaveClose)
        Me.Controls.Add(Me.SaveSetClose)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BalanceOption"
        Me.Text = "オプション"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.CalContextMenuStrip.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NoSaveClose As System.Windows.Forms.Button
    Friend WithEvents SaveSetClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PlayMonth As System.Windows.Forms.DomainUpDown
    Friend WithEvents PlayYear As System.Windows.Forms.DomainUpDown
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MaxMoneyValue As System.Windows.Forms.DomainUpDown
    Friend WithEvents Money500chk As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Ball100chk As System.Windows.Forms.CheckBox
    Friend WithEvents OnCalender As System.Windows.Forms.Button
    Friend WithEvents CalContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 今日の日付に移動ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents MonthCalendar As System.Windows.Forms.MonthCalendar
    Friend WithEvents 閉じるToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaxBallValue As System.Windows.Forms.DomainUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Money100chk As System.Windows.Forms.CheckBox
End Class
