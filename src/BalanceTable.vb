' Manages a desktop window for a daily record of money and two counts of stored balls before and
' after play, kept in the Balancetbl table, and a list of machine details for one hall, kept in
' Infohall. The register and delete handlers write the entries made in the up-down inputs. Each
' reload of the list with a date key checks that the stored balls carry over from the previous
' played day, and deletes the entry when they do not. Selecting a list row pushes its values back
' into the inputs, gated by syokiflg, by matching the column display names that GetColumnName
' assigns. Monthly and yearly charts are drawn from the same table for the period held in
' display_ym, and menu items replace the list with monthly, yearly or overall totals; machine
' details are fetched on a background thread that reaches the controls only through Me.Invoke and
' rewrites Infohall when it ends, including after a stop.
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Data.OleDb
Imports System.Collections.Generic

Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Keeps the state shared between handlers in fields at the end of the class: the fetch thread, the
''' abnormal-end flag, the first-selection gate for the list and the month shown in the charts.
''' </summary>
Public Class BalanceTable

    ''****************************************************************
    ''　画面ロード時の処理
    ''****************************************************************

    Private Sub Balance_Table_Load(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles MyBase.Load

        ' The border is fixed and the maximize box removed, so the user cannot resize the window.
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.MaximizeBox = False

        'エラーコードの初期化
        ErrCodeClass.Initial()

        ' Runs the startup checks and the first drawing. It may end the application on a second
        ' instance or a missing runtime, then shows the chart tab, reads the display month and
        ' fills the input lists.
        application_Initial()
        errend = False
    End Sub
    ''****************************************************************
    ''　画面クローザー
    ''****************************************************************

    Private Sub Balance_Table_FormClosing(ByVal sender As Object, _
                                           ByVal e As FormClosingEventArgs) _
                                           Handles Me.FormClosing

        '起動中に異常終了していなければ
        If errend = False Then
            ' The prompt appears only while errend is False; application_Initial sets errend to
            ' True before calling Application.Exit, so that exit is not questioned.
            Dim Result As DialogResult
            Result = System.Windows.Forms.MessageBox.Show( _
                        "終了しますか？", "問い合わせ", _
                         MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            ' Answering No sets e.Cancel, which keeps the form open; any other path lets the close
            ' go ahead, including Application.Exit from the exit menu.
            If Result = System.Windows.Forms.DialogResult.No Then
                'キャンセルされた時
                e.Cancel = True
                Exit Sub
            End If
        End If

    End Sub

    ''****************************************************************
    ''　情報取得ボタン押下時の処理
    ''****************************************************************

    Private Sub HallInfoGet_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                                     Handles HallInfoGet.Click


        ' The button caption doubles as state: InfoGet switches it to the stop caption when it
        ' starts and back when it ends, so the same click either stops a running fetch or starts a
        ' new one.
        Try
            '情報取得ボタンの表示が情報取得を中止になっておりスレッドが動いていたら
            If HallInfoGet.Text.Equals("情報取得を中止") AndAlso _
                 t.IsAlive AndAlso t.IsBackground Then
                ' Abort raises ThreadAbortException inside InfoGet, whose Finally block still
                ' runs, so the rows gathered so far are written to Infohall and the caption and
                ' status bar are reset. The AndAlso chain reads t only when the caption shows the
                ' stop text, which InfoGet sets only after t exists.
                t.Abort()
                Exit Sub
            End If

            Dim Result As DialogResult
            ' A fetch waits fifteen seconds between pages of twenty links, so the user confirms
            ' before it starts.
            Result = System.Windows.Forms.MessageBox.Show( _
                        "ホール情報を取得しますか？", "問い合わせ", _
                         MessageBoxButtons.YesNo)

            If Result = System.Windows.Forms.DialogResult.Yes Then
                '「はい」が選択された時

                'ホールURLが取得できていいない場合、処理を抜ける
                If String.IsNullOrEmpty(FindHallUrl.Text) OrElse _
                     FindHallUrl.Text.Equals("URL取得に失敗しました") Then
                    ' An empty field and the failure text that HallFind_Click writes both mean
                    ' that there is no hall address to crawl.
                    MsgBox("ホールＵＲＬが取得できていません")
                    Exit Sub
                End If

                '機種情報取得スレッドを起動する
                t = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf InfoGet))
                ' A background thread does not keep the process alive, so closing the window also
                ' ends a running fetch.
                t.IsBackground = True
                t.Start()

                'ホールURLの取得日付を更新する
                HallUrlGetDate.Text = Now.ToString


                'initファイルにURL取得状況を書き込む
                Dim iniproc As New iniReadWriteClass
                ' The address and the time of this request go to the ini file, and DispMachine
                ' reads them back when the info tab is opened.
                iniproc.iniSearchUrlSet(FindHallUrl.Text)
                iniproc.iniSearchUrlDateSet(HallUrlGetDate.Text)

            End If
        Catch ex As Exception
            ' Any failure while starting is reported as error E04 through ErrMsgClass instead of
            ' leaving the click handler as an exception.
            Dim errclass As New ErrMsgClass
            errclass.errMsg("E04", "OUT", "")
        Finally

        End Try

    End Sub

    ''****************************************************************
    ''　Google検索ボタン押下時の処理
    ''****************************************************************

    Private Sub HallFind_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) _
                                   Handles HallFind.Click

        ' Builds a Google search query from the fixed prefix plus the escaped search words. The
        ' first link of the result is kept when it contains the site name from the query;
        ' otherwise a failure text is shown, and HallInfoGet_Click refuses that text.
        Dim weblink As New WebLinkGetClass

        Dim str1 As String
        Dim sWebUrl As String
        sWebUrl = "http://www.google.co.jp/search?hl=ja&source=hp&q=p-world+"

        ' EscapeUriString percent-encodes characters such as Japanese text and spaces, so the
        ' words can be appended to the query string.
        str1 = Uri.EscapeUriString(FindWord.Text)

        sWebUrl = String.Format("{0}{1}", sWebUrl, str1)

        Dim urllink() As String = {""}
        ' The second argument is passed to WebLinkGetClass as given; only element zero of the
        ' returned array is used.
        urllink = weblink.UrlLinkGet(sWebUrl, 3)
        ' IndexOf must be greater than zero, so the site name has to appear after the first
        ' character of the link; a link that starts with it counts as a failure.
        If urllink(0).IndexOf("p-world") > 0 Then
            FindHallUrl.Text = urllink(0)
        Else
            FindHallUrl.Text = "URL取得に失敗しました"
        End If

    End Sub

    ''****************************************************************
    ''　TABのポジションが変更された時の処理
    ''****************************************************************

    Public Sub TabControl_SelectedIndexChanged(ByVal sender As System.Object, _
                                                      ByVal e As System.EventArgs) _
                                                      Handles TabControl.SelectedIndexChanged

        ' Each tab redraws its content on every switch. Every tab except the data list first calls
        ' SyukeiMenuInitial, which unchecks the aggregation menus and re-enables input, so an
        ' aggregated view never survives leaving the list tab.
        Select Case TabControl.SelectedIndex
            Case 0
                '収支バランス表
                'グラフ(月間)表示処理
                SyukeiMenuInitial()

                '収支バランス表を表示する
                DispGraph()
            ' The list tab reloads the raw table without a date key, so no chain check runs.
            Case 1
                'データ入力/表示
                '収支バランス表を表示する
                DispDataTable("Balancetbl", 1)
            Case 2
                '各種情報
                '集計が動作中ならば、動作中ではなくする
                '機種情報を表示する
                SyukeiMenuInitial()
                ' DispMachine reloads the stored hall address and date from the ini file and lists
                ' the Infohall rows.
                DispMachine()
            Case 3
                'グラフ(年間)表示処理
                SyukeiMenuInitial()
                ' Tabs 3 and 4 both draw the yearly money chart on the same chart control, by day
                ' of month and by weekday.
                DispGraph2()
            Case 4
                'グラフ(年間)表示処理
                SyukeiMenuInitial()
                DispGraph3()
        End Select

    End Sub

    ''****************************************************************
    ''　登録ボタンクリック時の処理
    ''****************************************************************

    Private Sub Regist_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles Regist.Click

        '利用変数宣言
        Dim work As String = ""
        ' Registers or updates the row for the chosen date. It then reloads the list with that
        ' date as key, which makes DispDataTable run the stored-ball chain check against the
        ' previous played day.
        Dim set_values As String = ""

        '日付文字列の組み立て
        work = str2dateformat(PlayYear.Text, PlayMonth.Text, PlayDay.Text)

        Dim datetmp As Date
        ' str2dateformat turns 2010年, 03月, 05日 into 2010/03/05; while a field still shows its
        ' placeholder text the string fails to parse and the click does nothing.
        If Date.TryParse(work, datetmp) Then

            Dim access As AccessMdbClass

            access = New AccessMdbClass
            ' This connection and transaction belong to this handler; the list reload further down
            ' opens its own connections.
            access.Connect("", -1)
            access.BeginTransaction()

            Dim myTable As DataTable
            ' Only the row count matters here: no row means INSERT, and a row means UPDATE of the
            ' same Hiduke text.
            myTable = access.ExecuteSql(String.Format(" SELECT Hiduke from Balancetbl WHERE Hiduke = '{0}'", work), -1, 0)
            ' The stored row is kept, so that a change the chain check refuses can be undone.
            Dim stored As DataTable = access.ExecuteSql("SELECT * FROM Balancetbl WHERE Hiduke = ?", -1, 0, {work})

            Dim recno As Integer
            Dim errstatus As Integer
            ' NumTest turns any non-numeric entry into 0, so the ------- placeholder at the end of
            ' each list is stored as 0. Every value, numbers included, is written as a quoted
            ' literal.
            If myTable.Rows.Count = 0 Then
                '新規登録
                set_values = String.Format("'{0}','{1}','{2}','{3}','{4}','{5}','{6}'", _
                                           work, _
                                           NumTest(BeforeMoney.Text), _
                                           NumTest(AfterMoney.Text), _
                                           NumTest(BeforeBall1.Text), _
                                           NumTest(AfterBall1.Text), _
                                           NumTest(BeforeBall2.Text), _
                                           NumTest(AfterBall2.Text))

                ' The errstatus of this statement decides success further down, together with the
                ' chain check result.
                myTable = access.ExecuteSql("insert into Balancetbl(Hiduke,BeforeMoney,AfterMoney,BeforeBall1,AfterBall1,BeforeBall2,AfterBall2) values(" + set_values + ")", recno, errstatus)
            Else

                '変更
                set_values = String.Format(" SET " + _
                                           " BeforeMoney='{0}'," + _
                                           "AfterMoney='{1}', " + _
                                           " BeforeBall1='{2}'," + _
                                           "AfterBall1='{3}', " + _
                                           " BeforeBall2='{4}'," + _
                                           "AfterBall2='{5}'  " + _
                                           " WHERE Hiduke='{6}'", _
                                           NumTest(BeforeMoney.Text), _
                                           NumTest(AfterMoney.Text), _
                                           NumTest(BeforeBall1.Text), _
                                           NumTest(AfterBall1.Text), _
                                           NumTest(BeforeBall2.Text), _
                                           NumTest(AfterBall2.Text), _
                                           work)

                ' The WHERE clause in set_values matches the Hiduke text exactly as str2dateformat
                ' built it, the same form that the SELECT above used.
                myTable = access.ExecuteSql("UPDATE Balancetbl " + set_values, recno, errstatus)

            End If

            ' The write is committed before the reload, because RegDataCheck reads the new row
            ' through a separate connection and deletes it when the chain breaks.
            access.CommitTransaction()

            access.Disconnect()

            ' The form values are copied before the reload because DispDataTable ends with
            ' InitialObj, which resets every input; the copies let a rejected entry be put back.
            ' The array has ten slots and nine are used.
            Dim work_beforeview(9) As String
            work_beforeview(0) = PlayYear.Text
            work_beforeview(1) = PlayMonth.Text
            work_beforeview(2) = PlayDay.Text
            work_beforeview(3) = BeforeMoney.Text
            work_beforeview(4) = AfterMoney.Text
            work_beforeview(5) = BeforeBall1.Text
            work_beforeview(6) = AfterBall1.Text
            work_beforeview(7) = BeforeBall2.Text
            work_beforeview(8) = AfterBall2.Text

            Dim reststatus As Boolean
            reststatus = False

            ' Both start at -1 and are overwritten only when RegDataCheck finds a mismatch:
            ' recno_bf gets the previous day's closing count and recno_af the entered opening
            ' count.
            Dim recno_bf As Integer = -1
            Dim recno_af As Integer = -1


            ' Passing work as the key is what triggers RegDataCheck, because a date such as
            ' 2010/03/05 has the required ten characters.
            reststatus = DispDataTable("Balancetbl", 1, work, recno_bf, recno_af)
            ' Success needs both a zero status from the write and a passed chain check; a failed
            ' check takes the message branch even when the write itself succeeded.
            If errstatus = 0 AndAlso reststatus <> False Then
                ' After the message the registered date is selected in the reloaded list, which
                ' fills the inputs from the stored row.
                MsgBox("更新を完了しました")

                '登録日付が選択された状態にする
                SelectedViewRow(CDate(work))
            Else
                If Not reststatus Then
                    ' The check deleted the row. A day that was stored before gets its stored
                    ' row back, and the list is read again.
                    If stored.Rows.Count > 0 Then
                        ' The stored row holds all seven columns in table order, so its ItemArray
                        ' fills the seven placeholders of an INSERT that names no columns.
                        access.Connect("", -1)
                        access.ExecuteSql("INSERT INTO Balancetbl VALUES(?, ?, ?, ?, ?, ?, ?)", -1, 0, stored.Rows(0).ItemArray)
                        access.Disconnect()
                        DispDataTable("Balancetbl", 1)
                    End If

                    ' The first number is the entered opening count and the second is the previous
                    ' day's closing count. Example: a previous AfterBall1 of 1500 and an entered
                    ' BeforeBall1 of 1000 show 1000, then 1500.
                    MsgBox(String.Format("入力した貯玉数({0})が、前日までの貯玉数({1})と一致しません", recno_af, recno_bf))

                    ' SetDomainRec puts each saved value back and selects the matching list item
                    ' where one exists, so the user can correct the entry and register again.
                    SetDomainRec(PlayYear, work_beforeview(0))
                    SetDomainRec(PlayMonth, work_beforeview(1))
                    SetDomainRec(PlayDay, work_beforeview(2))
                    SetDomainRec(BeforeMoney, work_beforeview(3))
                    SetDomainRec(AfterMoney, work_beforeview(4))
                    SetDomainRec(BeforeBall1, work_beforeview(5))
                    SetDomainRec(AfterBall1, work_beforeview(6))
                    SetDomainRec(BeforeBall2, work_beforeview(7))
                    SetDomainRec(AfterBall2, work_beforeview(8))


                Else
                    ' Reached when the chain check passed but the write reported a non-zero
                    ' status.
                    MsgBox("更新中に異常が発生しました")
                End If
            End If


        End If

    End Sub

    ''****************************************************************
    ''　削除ボタンクリック時の処理
    ''****************************************************************

    Private Sub Delete_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles Delete.Click

        '利用変数宣言
        Dim work As String = ""

        '日付文字列の組み立て
        work = str2dateformat(PlayYear.Text, PlayMonth.Text, PlayDay.Text)

        ' Deletes the row for the chosen date when it exists, then reloads the list and resets the
        ' inputs; an invalid or placeholder date does nothing.
        Dim datetmp As Date
        If Date.TryParse(work, datetmp) Then
            Dim access As AccessMdbClass

            access = New AccessMdbClass
            access.Connect("", -1)
            access.BeginTransaction()

            Dim myTable As DataTable
            Dim recno As Integer
            Dim errstatus As Integer
            myTable = access.ExecuteSql(String.Format(" SELECT Hiduke from Balancetbl WHERE Hiduke = '{0}'", work), -1, 0)

            ' The SELECT first detects a day that is not stored, so the user gets a message
            ' instead of a silent DELETE that matches no row.
            If myTable.Rows.Count > 0 Then
                myTable = access.ExecuteSql(String.Format(" DELETE from Balancetbl WHERE Hiduke = '{0}'", work), recno, errstatus)
                If errstatus = 0 Then
                    MsgBox("更新を完了しました")
                End If
            Else
                MsgBox("削除対象が選択されませんでした")
            End If
            access.CommitTransaction()

            access.Disconnect()

            ' The reload passes no key, so no chain check runs after a deletion, even when the
            ' deletion leaves a gap between two days.
            DispDataTable("Balancetbl", 1)
            InitialObj()
        End If

    End Sub


    ''****************************************************************
    ''　収支テーブルの一覧のセルがクリックされた時の処理
    ''****************************************************************

    Private Sub DataGridView1_CellClick(ByVal sender As System.Object, _
                                               ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
                                               Handles DataGridView1.CellClick

        'セルクリック時にいきなり値を選択状態になるために初期化する
        If syokiflg = False Then
            ' The first click on a cell opens the gate and replays the selection handler at once,
            ' because the selection change this click caused was ignored while the gate was
            ' closed. In the shown code the flag is only ever set to True.
            syokiflg = True
            DataGridView1_SelectionChanged(Me, New System.EventArgs)
        End If


    End Sub

    ''****************************************************************
    ''　収支テーブルの一覧のヘッダーをクリック時の処理
    ''　中途行・未選択行はクリックが無効なのか動作しない模様
    ''　⇒アクリックイベントとセレクトチェンジイベントをハンドルしているため
    ''　未選択処理を挟んでいるものと推測
    ''****************************************************************

    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As System.Object, _
                                                           ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
                                                           Handles DataGridView1.ColumnHeaderMouseClick
        'ヘッダークリック時点に選択されている行があれば、強制的に未選択状態にする
        Dim chkid As Integer = -1
        ' With MultiSelect off, at most one row is selected, so the loop leaves chkid at that
        ' row's index or at -1.
        For Each row As DataGridViewRow In DataGridView1.SelectedRows
            chkid = row.Index
        Next

        If chkid <> -1 Then
            ' Clearing the current cell drops the selection, and InitialObj empties the inputs
            ' that described the old row.
            DataGridView1.CurrentCell = Nothing

            InitialObj()
        End If

    End Sub


    ''****************************************************************
    ''　収支テーブルの一覧のセルが選択された時の処理
    ''****************************************************************

    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, _
                                                          ByVal e As System.EventArgs) _
                                                          Handles DataGridView1.SelectionChanged

        '選択欄が空でないなら
        If syokiflg AndAlso DataGridView1.BindingContext.Item(DataGridView1.DataSource, _
                                                              DataGridView1.DataMember).Count > 0 Then


            For Each cell As DataGridViewCell In DataGridView1.SelectedCells
                ' Cells are matched by the display names that DispDataTable gives the columns
                ' through GetColumnName type 1; aggregated views use other names, so none of them
                ' match. The date cell is cut by position and must read yyyy/MM/dd: 2010/03/05
                ' gives 2010年, 03月 and 05日, the forms that str2dateformat turns back into a date.
                If DataGridView1.Columns(cell.ColumnIndex).Name.Equals(GetColumnName(0, 1)) Then
                    '日付
                    PlayYear.Text = cell.Value.ToString.Substring(0, 4) + "年"
                    PlayMonth.Text = cell.Value.ToString.Substring(5, 2) + "月"
                    PlayDay.Text = cell.Value.ToString.Substring(8, 2) + "日"
                ElseIf DataGridView1.Columns(cell.ColumnIndex).Name.Equals(GetColumnName(1, 1)) Then
                    '遊戯前(円 )
                    SetDomainRec(BeforeMoney, cell.Value.ToString)
                ElseIf DataGridView1.Columns(cell.ColumnIndex).Name.Equals(GetColumnName(2, 1)) Then
                    '遊戯後(円 )
                    SetDomainRec(AfterMoney, cell.Value.ToString)
                ElseIf DataGridView1.Columns(cell.ColumnIndex).Name.Equals(GetColumnName(3, 1)) Then
                    '前貯玉1(玉 )
                    SetDomainRec(BeforeBall1, cell.Value.ToString)
                ElseIf DataGridView1.Columns(cell.ColumnIndex).Name.Equals(GetColumnName(4, 1)) Then
                    '後貯玉1(玉 )
                    SetDomainRec(AfterBall1, cell.Value.ToString)
                ElseIf DataGridView1.Columns(cell.ColumnIndex).Name.Equals(GetColumnName(5, 1)) Then
                    '前貯玉2(玉 )
                    SetDomainRec(BeforeBall2, cell.Value.ToString)
                ElseIf DataGridView1.Columns(cell.ColumnIndex).Name.Equals(GetColumnName(6, 1)) Then
                    '後貯玉2(玉 )
                    SetDomainRec(AfterBall2, cell.Value.ToString)
                End If
            Next


        End If

    End Sub

    ''****************************************************************
    ''　収支テーブルの一覧で選択された情報をドメイン項目にセットする
    ''****************************************************************

    'ドメイン項目に選択された画面にセットする
    'ドメイン項目にオブジェクトの値が完全一致するまでインデックスを繰り返す
    Private Sub SetDomainRec(ByRef obj As DomainUpDown, ByVal val As String)

        ' A value that is not in the list is shown as it is, so that registering again keeps it.
        obj.Text = val

        ' Only an exact text match selects an item. With a 500 step, a stored 1250 is not in the
        ' list and the field shows 1250 as it is.
        For i As Integer = 0 To obj.Items.Count - 1
            ' SelectedIndex is set only on a match, and the matching item's text equals val, so
            ' the shown text stays the same.
            If obj.Items.Item(i).ToString.Equals(val) Then
                obj.SelectedIndex = i
                Exit For
            End If

        Next

    End Sub

    ''****************************************************************
    ''　設定\オプション押下時の処理
    ''****************************************************************

    Private Sub オプションToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                            ByVal e As System.EventArgs) _
                                                            Handles オプションToolStripMenuItem.Click

        ' The options dialog is shown modally with this form as owner and disposed afterwards,
        ' because ShowDialog does not dispose a form when it closes.
        Dim optform As New BalanceOption
        optform.ShowDialog(Me)

        optform.Dispose()

    End Sub


    ''****************************************************************
    ''　オプション>使い方押下時の処理
    ''****************************************************************

    Private Sub 使い方ToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                               ByVal e As System.EventArgs)
        'ヘルプ表示
        If File.Exists(".\html\index.html") Then
            ' The help page path is relative, so it resolves against the working directory. When
            ' the file is absent, nothing happens.
            System.Diagnostics.Process.Start(".\html\index.html")
        End If

    End Sub

    ''****************************************************************
    ''　オプション>バージョン情報押下時の処理
    ''****************************************************************

    Private Sub BalanceTableのバージョン情報ToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                                                        ByVal e As System.EventArgs)
        Dim versionform As New BalanceVersion
        versionform.ShowDialog(Me)

        versionform.Dispose()
    End Sub

    ''****************************************************************
    ''　終了メニュー押下時の処理
    ''****************************************************************

    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                          ByVal e As System.EventArgs) _
                                                          Handles 終了ToolStripMenuItem.Click

        'アプリケーション終了
        Application.Exit()
    End Sub

    ''****************************************************************
    ''　表示>常に手前に表示押下時の処理
    ''****************************************************************

    Private Sub 常に手前に表示ToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                                      ByVal e As System.EventArgs) _
                                                                      Handles 常に手前に表示ToolStripMenuItem.Click

        ' The menu item's Checked state sets TopMost both ways on the default instances of the
        ' option and version forms and on this form.
        If 常に手前に表示ToolStripMenuItem.Checked Then
            BalanceOption.TopMost = True
            BalanceVersion.TopMost = True
            Me.TopMost = True
        Else
            BalanceOption.TopMost = False
            BalanceVersion.TopMost = False
            Me.TopMost = False
        End If

    End Sub


    ''****************************************************************
    ''　収支テーブルの一覧で選択を外す新規入力押下時の処理
    ''****************************************************************

    Private Sub 選択を外す新規入力ToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                                        ByVal e As System.EventArgs) _
                                                                        Handles 選択を外す新規入力ToolStripMenuItem.Click


        DataGridView1.CurrentCell = Nothing

        InitialObj()


    End Sub

    ''****************************************************************
    ''　グラフ表示(年間)で曜日毎に押下時の処理
    ''****************************************************************

    Private Sub 曜日毎で表示ToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                                    ByVal e As System.EventArgs) _
                                                                    Handles 曜日毎で表示ToolStripMenuItem.Click

        'グラフ表示(年間)で曜日毎の表示処理
        DispGraph3()

        ' The two yearly views exclude each other: drawing by weekday unchecks the by-date item,
        ' and the by-date handler does the reverse.
        If 日付毎で表示ToolStripMenuItem.Checked Then
            日付毎で表示ToolStripMenuItem.Checked = False
        End If
    End Sub

    ''****************************************************************
    ''　グラフ表示(年間)で日付毎に押下時の処理
    ''****************************************************************

    Private Sub 日付毎で表示ToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                                ByVal e As System.EventArgs) _
                                                                Handles 日付毎で表示ToolStripMenuItem.Click

        'グラフ表示(年間)で日付毎の表示処理
        DispGraph2()

        If 曜日毎で表示ToolStripMenuItem.Checked Then
            曜日毎で表示ToolStripMenuItem.Checked = False
        End If
    End Sub

    ''****************************************************************
    ''　initialize処理
    ''****************************************************************

    Private Sub application_Initial()
        ' GetProcessesByName includes this process, so more than one entry (UBound above zero)
        ' means that another copy is running.
        Dim cProcess As Process = System.Diagnostics.Process.GetCurrentProcess()
        Dim StrProcName As String = cProcess.ProcessName
        Dim ProcList() As Process = Process.GetProcessesByName(StrProcName)

        '多重起動をチェックする
        If UBound(ProcList) > 0 Then
            'すでに起動していると判断する
            Dim errclass As New ErrMsgClass
            ' errend is set so that the closing prompt is skipped while Application.Exit closes
            ' the form.
            errclass.errMsg("E08", "OUT", "")
            errend = True
            Application.Exit()
        End If

        'dotnetlibraryがインストールされているかどうか
        Dim frmwch As New DotNetFrameCheckClass
        Dim vstr() As String = frmwch.virsioncheck()

        Dim UsableFLG As Boolean = False

        ' The version check compares strings, so v4.0 passes against v2.0 and v1.1 fails. A first
        ' entry reading NOT INSTALL means that no runtime was found.
        If vstr(0).Equals("NOT INSTALL") Then
            'dotnetフレームワークがインストールされていない場合
            UsableFLG = False
        Else
            For Each chkstr As String In vstr
                If chkstr >= "v2.0" Then
                    UsableFLG = True
                    Exit For
                End If
            Next
        End If

        '使用可能なdotnetがないなら
        If Not UsableFLG Then
            Dim errclass As New ErrMsgClass
            errclass.errMsg("E09", "OUT", "")
            errend = True
            Application.Exit()
        End If

        ' Both grids start without a current cell and select whole single rows, which
        ' SelectionChanged and ColumnHeaderMouseClick rely on.
        DataGridView1.CurrentCell = Nothing

        DataGridView1.MultiSelect = False
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        '各種情報タブの機種情報DataGridView
        InfoDataGridView.CurrentCell = Nothing

        InfoDataGridView.MultiSelect = False
        ' The steps that follow run in order: the tab is selected, display_ym is read, the chart
        ' is drawn, then the inputs and lists are reset. DispGraph filters by the month that
        ' dispym_set reads, and InitialObj already calls MoneyBallSet once before the explicit
        ' call.
        InfoDataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        'タブをグラフ表示で表示する
        TabControl.SelectedIndex = 0

        '表示年月を取得する
        dispym_set()

        '収支バランス表を表示する
        DispGraph()


        '入力項目を初期化する
        InitialObj()

        'ドメイン項目に500、1000玉ごとの設定をセットする
        MoneyBallSet()

        ' YoubiLabel starts hidden; graphwrite shows it only for the weekday chart.
        YoubiLabel.Visible = False

    End Sub

    ''****************************************************************
    ''　機種情報取得処理
    ''****************************************************************
    Private Sub InfoGet()

        '表示用文字列
        Dim re_strbuild As New StringBuilder
        ' Runs on the background thread started by HallInfoGet_Click. It collects the machine
        ' links from the hall page, fetches each linked page and appends its first link text to
        ' re_strbuild. In Finally it replaces Infohall with the parsed rows and asks the UI thread
        ' to list them again.
        Dim maxpage As Integer
        Dim pageCnt As Integer


        '機種情報を表示する
        Try
            '機種情報を取得中の旨を表示する
            Me.Invoke(StatusbarDelegate, "ホール情報を取得します・・・")
            ' Controls belong to the UI thread, so the status text and the caption go through
            ' Me.Invoke with the delegates declared at the end of the class.
            Me.Invoke(SearchBtnDelegate, "情報取得を中止")


            'WEB機種リンク取得クラス生成
            Dim Web As New WebLinkGetClass

            'リスト定義
            Dim slist As New SortedList

            '---ウィキのリンクリストを取得---
            Dim ret As String = Web.NewFileNameGet(CStr(Me.Invoke(New Func(Of String)(Function() FindHallUrl.Text))), "kisyu=p", 2)
            ' The hall address is read on the UI thread through a Func passed to Me.Invoke. The
            ' links come back as one tab-separated string, and relative links that start with ../
            ' are made absolute on the site root.
            For Each str_line As String In ret.Split(vbTab.ToCharArray)
                If str_line.Substring(0, 3).Equals("../") Then
                    str_line = str_line.Replace("../", "http://www.p-world.co.jp/")
                End If

                'listに重複なく加える
                If slist.ContainsKey(str_line) = False Then
                    ' The SortedList keys drop repeated links and keep them in sorted order; only
                    ' the keys are used later.
                    slist.Add(str_line, "1")
                End If
            Next


            '---配列を作成---
            Dim strkisyuinfo() As String
            ' ReDim with slist.Count gives one more slot than there are links, so strary.Count in
            ' disp is the link count plus one. Example: 45 links give an array of 46 with the last
            ' slot left Nothing.
            ReDim strkisyuinfo(slist.Count)
            maxpage = 0

            For Each str_tmp As String In slist.Keys
                strkisyuinfo(maxpage) = str_tmp
                maxpage = maxpage + 1
            Next


            '---１ページ=20件を取得する---
            re_strbuild.Remove(0, re_strbuild.Length)


            ' Links are fetched in pages of twenty: 45 links give CInt(2.25) + 1 = 3 passes. CInt
            ' rounds half to even, so 50 links give CInt(2.5) + 1 = 3 passes as well. Each pass
            ' waits fifteen seconds before the next one starts.
            For pageCnt = 1 To CInt(maxpage / 20) + 1
                '一覧情報からの情報を取得
                Call disp(pageCnt, strkisyuinfo, re_strbuild)

                '15秒間待つ
                Thread.Sleep(15000)
            Next

        Catch e As Exception

        Finally
            'ステータスバーに取得中の旨を表示する
            Me.Invoke(StatusbarDelegate, "情報の取得が終了しました")

            ' Whether the loop finished, failed or was aborted, the caption returns to the start
            ' text, which also tells HallInfoGet_Click that nothing is running.
            Me.Invoke(SearchBtnDelegate, "情報を取得する")

            'ホール情報テーブルのレコードを削除する
            Dim access As AccessMdbClass

            access = New AccessMdbClass
            access.Connect("", -1)
            access.BeginTransaction()

            ' Infohall is emptied and committed before any insert, so a fetch that found nothing
            ' leaves the table empty.
            access.ExecuteSql("DELETE * FROM Infohall", -1, 0)
            access.CommitTransaction()


            Dim strinfo() As String
            ' Each parsed line holds seven ';'-separated fields, and a counter starting at 1 is
            ' put in front of them as the No. column.
            strinfo = Infotable_makesub(re_strbuild.ToString)

            'テーブルに書き込む
            Dim lp As Integer = 1
            For Each str_tmp As String In strinfo
                'sql実行文を生成
                Dim insertSql As String = ""
                Dim strinfo_tmp() As String

                strinfo_tmp = str_tmp.Split((";"))

                ' Single quotes are doubled so that names containing them stay inside the quoted
                ' SQL literals.
                insertSql = String.Format("INSERT INTO Infohall values('{0}','{1}','{2}','{3}','{4}','{5}','{6}','{7}')", _
                                          lp, _
                                          strinfo_tmp(0).Replace("'", "''"), _
                                          strinfo_tmp(1).Replace("'", "''"), _
                                          strinfo_tmp(2).Replace("'", "''"), _
                                          strinfo_tmp(3).Replace("'", "''"), _
                                          strinfo_tmp(4).Replace("'", "''"), _
                                          strinfo_tmp(5).Replace("'", "''"), _
                                          strinfo_tmp(6).Replace("'", "''"))

                access.ExecuteSql(insertSql, -1, 0)


                lp = lp + 1

            Next
            access.CommitTransaction()

            ' After disconnecting, CreateInfotable is invoked on the UI thread to bind the info
            ' grid again.
            access.Disconnect()

            'データテーブルを更新する
            Me.Invoke(DatatableDelegate)

        End Try

    End Sub

    ''****************************************************************
    ''　一覧情報から更に情報を取得する処理
    ''****************************************************************

    Private Sub disp(ByVal cnt As Integer, ByRef strary() As String, ByRef sb As StringBuilder)

        ' Fetches the links of one page of twenty from strary and appends the first link text of
        ' each to sb. Entry showCnt is (cnt - 1) * 20 + lp, counted from one, and is read at index
        ' showCnt - 1.
        Dim Web As New WebLinkGetClass
        Dim infolink() As String = {""}

        Dim showCnt As Integer = 0
        Dim strmsg As String = ""
        Dim pasent As Double = 0
        Dim lp As Integer = 1

        Do
            showCnt = (cnt - 1) * 20 + lp

            '機種URL文字列をもって機種情報を取得する
            infolink = Web.UrlLinkGet(strary(showCnt - 1), 2)

            ' Progress is showCnt over strary.Count times 100, passed to WideUseClass.ToHalfAdjust
            ' with 0. With 45 links, entry 9 gives 9 / 46 * 100, about 19.57.
            pasent = WideUseClass.ToHalfAdjust(showCnt * 1.0 / strary.Count * 100, 0)
            strmsg = String.Format("[{0}/{1} {2}%] 情報取得中・・・", showCnt + 1, strary.Count, pasent)

            Me.Invoke(StatusbarDelegate, strmsg)
            sb.AppendLine(infolink(0))

            'ループ分岐処理
            If showCnt = strary.Count - 1 Then
                ' strary.Count is the link count plus one, so the loop stops right after the last
                ' real link: with 45 links, entry 45 (index 44) is the last one read.
                Exit Do
            End If

            lp = lp + 1

        Loop Until lp > 20

    End Sub


    ''' <summary>
    ''' Turns the fetched text into unique records of seven ';'-joined fields. Only lines that split
    ''' on ':' into at least seven pieces, with CR in the first piece, become records. infodata is
    ''' ByRef, so the caller's variable also gets the line-ending change.
    ''' </summary>
    Private Function Infotable_makesub(ByRef infodata As String) As String()
        Dim recary As New ArrayList

        ' CRLF becomes LF first, so splitting on LF leaves no stray CR at line ends.
        infodata = infodata.Replace(vbCrLf, vbLf)

        Dim linear() As String

        Dim line As String = ""
        Dim outline As String
        Dim keizokuritu As String

        ' StrConv with Narrow turns full-width letters, digits and katakana into half-width ones,
        ' which is why the searches below look for half-width ｶｳﾝﾄ and ﾁｬﾝ.
        For Each linedata As String In infodata.Split(vbLf.ToCharArray)
            '半角に変換
            line = StrConv(linedata, VbStrConv.Narrow)

            'ダメコード削除
            line = line.Replace("amp;", "")
            ' Removing "amp;" above turns "&amp;" into "&", which is the marker the probability
            ' search below looks for. Double quotes are dropped so no field carries them.
            line = line.Replace("""", "")


            '半角化したデータを元に取得したldadtl.htmlから抽出する

            '1行ごとにtdタグの中にある値を抽出する

            linear = line.Split(":")

            'モデル番号にCRがついていれば、それがパチスロだ
            If linear.Count >= 7 AndAlso linear(0).IndexOf("CR") >= 0 Then
                ' keizokuritu is cleared for each record, so a value found for one line never
                ' carries into the next.
                keizokuritu = ""

                '%が含まれていれば継続率情報が含まれている
                If line.IndexOf("%") > 3 Then
                    ' A percent sign after the fourth character is taken as a sign that a rate is
                    ' present; GetKeizokuritu searches the whole line for it, not a single piece.
                    Call GetKeizokuritu(line, keizokuritu)
                End If

                If Not String.IsNullOrEmpty(linear(0)) Then
                    ' The first piece becomes the machine name once the attribute prefix and the
                    ' fixed suffix text are removed.
                    linear(0) = linear(0).Replace("description content=", "")
                    linear(0) = linear(0).Replace("の設置店検索", "")
                End If

                '第2次から変わっており、機種名と確率がともに数字が含まれない箇所に
                '存在するものとして判断する

                '賞球が含まれている場合、データの間に「,」が挿入されておらず、
                'アンカー文字が含まれている場合がある
                If linear(2).IndexOf(",") > 0 Then
                    ' Each later field keeps only the text before its first comma, so a piece
                    ' reading ab,cd becomes ab; a piece without a comma is blanked.
                    linear(2) = linear(2).Substring(0, linear(2).IndexOf(","))
                Else
                    linear(2) = ""
                End If

                'カウントr文字を含む箇所のみを取得する
                If linear(3).IndexOf("ｶｳﾝﾄ") > 0 AndAlso _
                linear(3).IndexOf(",") > 0 Then
                    ' The count is searched in pieces 3, 4 and 5 in that order and stored in slot
                    ' 3. The marker must come after the first character of the piece and a comma
                    ' must follow.
                    linear(3) = linear(3).Substring(0, linear(3).IndexOf(","))
                ElseIf linear(4).IndexOf("ｶｳﾝﾄ") > 0 AndAlso _
                    linear(4).IndexOf(",") > 0 Then
                    linear(3) = linear(4).Substring(0, linear(4).IndexOf(","))
                ElseIf linear(5).IndexOf("ｶｳﾝﾄ") > 0 AndAlso _
                    linear(5).IndexOf(",") > 0 Then
                    linear(3) = linear(5).Substring(0, linear(5).IndexOf(","))
                Else
                    linear(3) = ""
                End If

                'Linear(4)には大当たり確率が含まれる可能性がある
                '記号『&』から始まった場合、確率が含まれる可能性がある
                If linear(4).IndexOf("&") > 0 AndAlso _
                linear(4).IndexOf(",") > 0 Then
                    ' The probability is found by the & that the amp; removal leaves behind,
                    ' searched in pieces 4, 5 and 6. Piece 6 is also accepted whole when it has no
                    ' comma, and the result goes to slot 4.
                    linear(4) = linear(4).Substring(0, linear(4).IndexOf(","))
                ElseIf linear(5).IndexOf("&") > 0 AndAlso _
                    linear(5).IndexOf(",") > 0 Then
                    linear(4) = linear(5).Substring(0, linear(5).IndexOf(","))
                ElseIf linear(6).IndexOf("&") > 0 AndAlso _
                    linear(6).IndexOf(",") > 0 Then
                    linear(4) = linear(6).Substring(0, linear(6).IndexOf(","))
                ElseIf linear(6).IndexOf("&") > 0 Then
                    linear(4) = linear(6)
                Else
                    linear(4) = ""
                End If

                '時短で実行された回数
                If linear(5).IndexOf("/") > 0 Then

                    ' A slash marks the time-saving count, searched in pieces 5 and 6, then in
                    ' piece 7 when the line has more than seven pieces. The value is cut at the
                    ' first space, or else at the first comma.
                    If linear(5).IndexOf(" ") > 0 Then
                        linear(5) = linear(5).Substring(0, linear(5).IndexOf(" "))
                    ElseIf linear(5).IndexOf(",") > 0 Then
                        linear(5) = linear(5).Substring(0, linear(5).IndexOf(","))
                    End If

                ElseIf linear(6).IndexOf("/") > 0 Then
                    '機種によっては少ないデータにより１つずれる場合もある

                    If linear(6).IndexOf(" ") > 0 Then
                        linear(5) = linear(6).Substring(0, linear(6).IndexOf(" "))
                    ElseIf linear(6).IndexOf(",") > 0 Then
                        linear(5) = linear(6).Substring(0, linear(6).IndexOf(","))
                    End If

                ElseIf linear.Count > 7 Then

                    If linear(7).IndexOf("/") > 0 Then

                        ' When piece 7 has neither a space nor a comma, it is used whole.
                        linear(5) = linear(7)

                        If linear(7).IndexOf(" ") > 0 Then
                            linear(5) = linear(7).Substring(0, linear(7).IndexOf(" "))
                        ElseIf linear(7).IndexOf(",") > 0 Then
                            linear(5) = linear(7).Substring(0, linear(7).IndexOf(","))
                        End If

                    Else

                        linear(5) = ""


                    End If

                Else
                    linear(5) = ""


                End If

                '継続率
                If linear(6).IndexOf("回") > 0 Then

                    linear(6) = linear(6)
                    ' Piece 6 qualifies when it contains 回 after its first character, and it is
                    ' cut at the first comma when there is one.
                    If linear(6).IndexOf(",") > 0 Then
                        linear(6) = linear(6).Substring(0, linear(6).IndexOf(","))
                    End If

                ElseIf linear.Count > 7 Then
                    ' Piece 7 is the fallback for the same marker. When neither piece qualifies,
                    ' slot 6 is blanked.
                    If linear(7).IndexOf("回") > 0 Then

                        linear(6) = linear(7)
                        If linear(7).IndexOf(",") > 0 Then
                            linear(6) = linear(7).Substring(0, linear(7).IndexOf(","))
                        End If

                    Else
                        linear(6) = ""


                    End If


                Else
                    'データなし
                    linear(6) = ""

                End If

                ' The output order is name, piece 2, count, probability, time-saving count, slot 6
                ' and the rate; piece 1 is dropped. These seven fields go into Infohall columns 1
                ' to 7, after No.
                outline = String.Format("{0};{1};{2};{3};{4};{5};{6}", _
                                        linear(0), linear(2), linear(3), linear(4), linear(5), linear(6), _
                                        keizokuritu)

                ' Contains compares whole strings, so only exact duplicate records are dropped and
                ' the first order is kept.
                If Not recary.Contains(outline) Then
                    recary.Add(outline)
                End If

            End If

        Next


        ' ToArray with the String type returns an Object, which CType casts back to String().
        Return CType(recary.ToArray(GetType(String)), String())

    End Function

    ''****************************************************************
    ''　DataTable更新処理
    ''****************************************************************

    Private Sub CreateInfotable()
        'データテーブルを更新する
        Me.DispDataTable("Infohall", 2)
    End Sub

    ''****************************************************************
    ''　ステータスバー更新処理
    ''****************************************************************

    Private Sub SetStatusbar(ByVal Value As String)
        'ステータスバーの内容を変更する
        Me.StatusLabel.Text = Value
    End Sub

    ''****************************************************************
    ''　ホール情報取得ボタン状態書き換え処理
    ''****************************************************************
    Private Sub SetSearchbtn(ByVal Value As String)
        'ホール情報取得ボタンのテキストを変更する
        Me.HallInfoGet.Text = Value
    End Sub

    ''****************************************************************
    ''　表示年月設定処理
    ''****************************************************************
    Public Sub dispym_set()
        ' Reads the chart month into work from the ini file. Example: 2010/03 becomes 2010/03/01;
        ' default, or any text shorter than seven characters, falls back to today.
        Dim iniproc As New iniReadWriteClass

        Dim work As String = ""
        iniproc.iniGraphDispYmGet(work)

        'ｈmｍ形式（例：2010/03)で来る想定
        If work.Equals("default") OrElse work.Length < 7 Then
            display_ym = Today
        Else
            display_ym = CDate(work + "/01")
        End If

        ' The label shows the month as yyyy年MM月, for example 2010年03月.
        DispYm.Text = display_ym.ToString("yyyy年MM月")

    End Sub

    ''****************************************************************
    ''　グラフ(月間)表示処理
    ''****************************************************************
    Private Sub DispGraph()

        '金額グラフ
        Dim Moneydt = New DataTable("money")
        ' Type 1 gives one series of each day's money result and type 2 gives two stacked series
        ' of the ball changes; both use the month of display_ym.
        graphwrite(LChart, Moneydt, 1, display_ym)

        '貯玉グラフ
        Dim Balldt = New DataTable("ball")
        graphwrite(BChart, Balldt, 2, display_ym)

    End Sub

    ''****************************************************************
    ''　グラフ(年間)日付毎表示処理
    ''****************************************************************
    Private Sub DispGraph2()
        '金額グラフ
        Dim Moneydt = New DataTable("money")
        ' Type 12 makes one series per month on the yearly chart; the optional fifth argument
        ' picks day of month or weekday for x.
        graphwrite(DYChart, Moneydt, 12, display_ym)

    End Sub

    ''****************************************************************
    ''　グラフ(年間)曜日毎表示処理
    ''****************************************************************
    Private Sub DispGraph3()

        Dim Moneydt = New DataTable("money")
        graphwrite(DYChart, Moneydt, 12, display_ym, "youbi")

    End Sub


    ''****************************************************************
    ''　データテーブル表示処理
    ''****************************************************************
    Private Function DispDataTable(ByVal tblname As String, _
                                        ByVal type As Integer, _
                                        Optional ByRef syukey As String = "", _
                                        Optional ByRef orid As Integer = 0, _
                                        Optional ByRef newd As Integer = 0) As Boolean
        ''*********
        'テーブルから指定した件数のレコードを取得し、テーブルにセットする
        ''*********

        'Access初期化
        Dim access As New AccessMdbClass
        ' Reloads a whole table into one of two grids: type 1 sends Balancetbl to DataGridView1,
        ' and any other type goes to InfoDataGridView. A ten-character key first runs RegDataCheck
        ' and its result is returned; without a key the result is True.
        Dim recno As Integer
        Dim errstatus As Integer

        Dim myTable As DataTable

        Dim MyDataView As DataView

        Dim i As Integer
        Dim retstatus As Boolean
        retstatus = True

        '情報処理
        If Not syukey = String.Empty Then
            ' Example: 2010/03/05 has ten characters, while a shorter form such as 2010/3/5 skips
            ' the check.
            If syukey.Length = 10 Then
                retstatus = RegDataCheck(syukey, tblname, orid, newd)
            End If
        End If

        '接続
        access.Connect("", -1)

        'トランザクション開始
        access.BeginTransaction()

        'SQL実行
        myTable = access.ExecuteSql(" SELECT * FROM " + tblname, recno, errstatus)

        'トランザクション終了
        access.CommitTransaction()

        'Accessクローズ
        access.Disconnect()

        ' Columns are renamed by position through GetColumnName, so the display names depend on
        ' SELECT * returning the columns in table order; SelectionChanged finds the cells by these
        ' names.
        For i = 0 To myTable.Columns.Count - 1
            myTable.Columns(i).ColumnName = GetColumnName(i, type)
        Next

        MyDataView = New DataView(myTable, "", "", DataViewRowState.CurrentRows)
        ' With AllowNew off, the grid shows no empty new-row line, only stored rows.
        MyDataView.AllowNew = False

        If type = 1 Then
            ' GridSortColumn copies the grid's current sort column and order onto the new view, so
            ' a reload keeps the user's sort.
            GridSortColumn(MyDataView, DataGridView1)
            DataGridView1.DataSource = MyDataView

            ' Clearing the current cell after binding leaves no row selected, and InitialObj then
            ' resets the inputs.
            DataGridView1.CurrentCell = Nothing
        Else
            'テーブルの値をグリットへ表示する
            InfoDataGridView.DataSource = MyDataView

            InfoDataGridView.CurrentCell = Nothing
        End If

        'コントロールオブジェクト初期化
        InitialObj()

        Return retstatus


    End Function

    ''****************************************************************
    ''　登録データ整合性チェック処理
    ''****************************************************************
    Private Function RegDataCheck(ByVal syukey As String, _
                                             ByVal tblname As String, _
                                             ByRef orid As Integer, _
                                             ByRef newd As Integer) As Boolean
        ' Checks that stored balls carry over: the closing Ball1 and Ball2 counts of the latest
        ' earlier day must equal the opening counts of the key day. On a mismatch the key day's
        ' row is deleted and False is returned, with orid set to the earlier closing count and
        ' newd to the key day's opening count.
        Dim access As AccessMdbClass
        Dim recno As Integer
        Dim errstatus As Integer
        Dim myTable As DataTable

        Dim SQL_S As String

        Dim before_row As DataRow
        Dim after_row As DataRow

        Dim retstatus As Boolean
        retstatus = True

        'Access初期化
        access = New AccessMdbClass

        '接続
        access.Connect("", -1)

        'トランザクション開始
        access.BeginTransaction()

        '登録対象の前日のレコードを取得する
        'ただし、前日のレコードが無ければチェックしない
        SQL_S = String.Format("SELECT TOP 2 Hiduke,Beforeball1,Afterball1,Beforeball2,Afterball2 FROM {0} WHERE Hiduke <= '{1}' ORDER BY Hiduke DESC", _
                                                             tblname, syukey)
        ' Hiduke is yyyy/MM/dd text, so string order matches date order. TOP 2 in descending order
        ' with <= returns the key day first and the closest earlier day second; for example, key
        ' 2010/03/05 with an earlier 2010/03/01 returns those two rows.
        myTable = access.ExecuteSql(SQL_S, recno, errstatus)

        ' With fewer than two rows, as on the first day ever entered, nothing is compared and True
        ' is returned.
        If myTable.Rows.Count >= 2 Then
            after_row = myTable.Rows(0)
            before_row = myTable.Rows(1)

            'afer_rowの前貯玉1/2とbefore_rowの後貯玉1/2が一致しなければ
            'データ不整合なので、登録をさせない
            Dim from_val1 As Integer = before_row.Item("Afterball1").ToString
            ' The strings are converted to Integer implicitly, so a stored value that is not a
            ' number raises an exception here.
            Dim from_val2 As Integer = before_row.Item("Afterball2").ToString

            Dim to_val1 As Integer = after_row.Item("Beforeball1").ToString
            Dim to_val2 As Integer = after_row.Item("Beforeball2").ToString

            ' Ball1 is checked before Ball2, so when both differ only the Ball1 numbers are
            ' reported. Example: an earlier AfterBall1 of 1500 and a key-day BeforeBall1 of 1000
            ' give False, orid 1500 and newd 1000.
            If from_val1 <> to_val1 Then
                retstatus = False
                ' The deletion runs in this method's transaction and is committed below, so the
                ' rejected row is gone before DispDataTable reads the table.
                SQL_S = String.Format("DELETE FROM {0} WHERE Hiduke = '{1}'", tblname, syukey)

                myTable = access.ExecuteSql(SQL_S, recno, errstatus)

                orid = from_val1
                newd = to_val1

            ElseIf from_val2 <> to_val2 Then
                retstatus = False
                SQL_S = String.Format("DELETE FROM {0} WHERE Hiduke = '{1}'", tblname, syukey)

                myTable = access.ExecuteSql(SQL_S, recno, errstatus)

                orid = from_val2
                newd = to_val2

            End If

        End If

        'トランザクション終了
        access.CommitTransaction()

        'Accessクローズ
        access.Disconnect()

        Return retstatus

    End Function

    ''****************************************************************
    ''　データグリッドセルをクリックしソートを行うため、システムより
    ''　ソート情報を取り出し、ソート項目を設定する
    '** ｸﾘｯｸしてもセル未選択になった場合ソートされない
    '** 未選択の場合に選択したものをクリア 
    ''****************************************************************
    Private Sub GridSortColumn(ByRef tblView As DataView, ByRef tb As DataGridView)

        ' Nothing is set when the grid has not been sorted. The name used is the display name,
        ' which matches the view because DispDataTable renames the columns before building the
        ' view.
        If Not IsNothing(tb.SortedColumn) Then
            ' SortOrder is compared by its name, so any value other than Ascending, None included,
            ' sorts descending.
            If tb.SortOrder.ToString.Equals("Ascending") Then
                tblView.Sort = tb.SortedColumn.Name & " ASC"
            Else
                tblView.Sort = tb.SortedColumn.Name & " DESC"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Maps a column position to its display name for one grid layout: type 1 is the play table,
    ''' type 2 the info table, and types 3 to 5 the aggregations. The aggregations share the names
    ''' for positions 1 to 6 and differ only at position 0; an unknown position or type gives an
    ''' empty string.
    ''' </summary>
    Private Function GetColumnName(ByVal no As Integer, ByVal type As Integer) As String
        ''*********
        '両タブのデータグリッドに渡されるデータテーブルのカラム名を設定する
        ''*********
        Dim ret As String = ""

        If type = 1 Then
            '遊戯処理用データテーブルの場合
            If no = 0 Then
                '日付
                ret = "遊戯日"
            ElseIf no = 1 Then
                '遊戯前(円)
                ret = "遊戯前(円)"
            ElseIf no = 2 Then
                '遊戯後(円)
                ret = "遊戯後(円)"
            ElseIf no = 3 Then
                '前貯玉1(玉)
                ret = "前貯玉1(玉)"
            ElseIf no = 4 Then
                '後貯玉1(玉)
                ret = "後貯玉1(玉)"
            ElseIf no = 5 Then
                '前貯玉2(玉)
                ret = "前貯玉2(玉)"
            ElseIf no = 6 Then
                '後貯玉2(玉)
                ret = "後貯玉2(玉)"
            End If

        ElseIf type = 2 Then
            '機種情報用データテーブルの場合
            If no = 0 Then
                'No.
                ret = "No."
            ElseIf no = 1 Then
                '機種名
                ret = "機種名"
            ElseIf no = 2 Then
                'メーカー名
                ret = "メーカー名"
            ElseIf no = 3 Then
                '賞球数
                ret = "賞球数"
            ElseIf no = 4 Then
                'カウント数
                ret = "カウント数"
            ElseIf no = 5 Then
                '大当たり確率
                ret = "大当たり確率"
            ElseIf no = 6 Then
                '時短回数
                ret = "時短回数"
            ElseIf no = 7 Then
                '突入/継続率
                ret = "突入/継続率"
            End If

        ElseIf type = 3 OrElse type = 4 OrElse type = 5 Then
            '集計用データテーブルの場合
            If no = 0 Then
                'No.
                ret = "dmy1"
            ElseIf no = 1 Then
                '遊戯日数
                ret = "遊戯日数"
            ElseIf no = 2 Then
                '累計金額(貯玉含まず)
                ret = "累計金額(貯玉含まず)"
            ElseIf no = 3 Then
                '累計貯玉数
                ret = "累計貯玉1数"
            ElseIf no = 4 Then
                '累計貯玉数
                ret = "累計貯玉2数"
            ElseIf no = 5 Then
                '累計金額(貯玉含)3円計算
                ret = "累計金額(貯玉含)3円で計算"
            ElseIf no = 6 Then
                '累計金額(貯玉含)3.3円計算
                ret = "累計金額(貯玉含)3.3円で計算"
            End If

            ' Position 0 of the aggregations is renamed after the shared list: month for type 3,
            ' year for type 4 and number of months for type 5.
            If type = 3 Then
                If no = 0 Then
                    '対象年月
                    ret = "遊戯年月"
                End If
            ElseIf type = 4 Then
                If no = 0 Then
                    '対象年月
                    ret = "遊戯年"
                End If
            ElseIf type = 5 Then
                If no = 0 Then
                    '対象年月
                    ret = "遊戯月数"
                End If

            End If

        End If

        Return ret

    End Function

    ''****************************************************************
    ''　機種情報更新処理
    ''****************************************************************
    Private Sub DispMachine()
        ' Fills the address and date fields from the ini file and shows a not-fetched text where a
        ' read fails. It then resets the fetch caption and lists the Infohall rows.
        Dim iniproc As New iniReadWriteClass

        '検索URL取得＆表示
        Dim res As Boolean = False

        res = iniproc.iniSearchUrlGet(FindHallUrl.Text)
        If Not res Then FindHallUrl.Text = "未取得です"

        '検索URL取得日時取得＆表示
        res = iniproc.iniSearchUrlDateGet(HallUrlGetDate.Text)
        If Not res Then HallUrlGetDate.Text = "未取得です"

        ' With the start caption set here, a later click starts a fetch rather than trying to stop
        ' one.
        HallInfoGet.Text = "情報を取得する"

        CreateInfotable()

    End Sub

    ''****************************************************************
    ''　継続率情報取得
    ''****************************************************************
    Private Sub GetKeizokuritu(ByRef line As String, ByRef keizokuritu As String)
        ' Looks for a 連ﾁｬﾝ率 value first and falls back to 継続率, both through WideUseClass.exgfind
        ' with a pattern ending at the percent sign; the label, colons and spaces are then
        ' removed. The Finally block writes whatever ret holds, so a failure leaves the text
        ' reached so far or an empty string.
        Dim procWide As New WideUseClass

        Dim ret As String = ""

        Try
            'まず連チャン率があれば、それを使用する
            ret = procWide.exgfind(line, "連ﾁｬﾝ率(.*?)%")

            '連チャン率が取得できなければ、継続率がないか調べる
            If String.IsNullOrEmpty(ret) Then
                ret = procWide.exgfind(line, "継続率(.*?)%")

                ' The fallback runs only when the first search returned nothing, and its label is
                ' removed the same way.
                ret = ret.Replace("継続率", "")
            Else
                ret = ret.Replace("連ﾁｬﾝ率", "")
            End If

            ret = ret.Replace(":", "")
            ret = ret.Replace(" ", "")


        Catch ex As Exception


        Finally
            keizokuritu = ret
        End Try

    End Sub

    ''****************************************************************
    ''　曜日取得処理
    ''****************************************************************
    Private Function Youbi_Update(ByVal date_tmp As String) As String
        ' Returns the abbreviated weekday name for a date text that parses, and an empty string
        ' otherwise; the name follows the current culture.
        Dim dotime As Date
        Dim youbi As String = ""

        '日付が正しければ
        If Date.TryParse(date_tmp, dotime) Then
            youbi = dotime.ToString("ddd")
        End If

        Return youbi

    End Function

    ''****************************************************************
    ''　入力日付の曜日表示処理
    ''****************************************************************
    Private Sub Youbi_Update() Handles PlayDay.SelectedItemChanged, PlayMonth.SelectedItemChanged, PlayYear.SelectedItemChanged
        '日付が正しければ
        Dim work As String
        ' Runs whenever the year, month or day changes. A valid date shows its full weekday name
        ' and selects the matching list row, which loads that row into the inputs; otherwise a
        ' placeholder weekday text is shown.
        work = str2dateformat(PlayYear.Text, PlayMonth.Text, PlayDay.Text)

        Dim datetmp As Date
        If Date.TryParse(work, datetmp) Then
            youbi.Text = datetmp.ToString("dddd")

            SelectedViewRow(CDate(work))
        Else
            youbi.Text = "--曜日"
        End If

    End Sub

    ''****************************************************************
    ''　日付文字列組み立て処理
    ''****************************************************************
    Private Function str2dateformat(ByVal year As String, ByVal month As String, ByVal day As String) As String
        ' Example: 2010年, 03月 and 05日 give 2010/03/05. The pieces are only joined, not checked, so
        ' callers test the result with Date.TryParse.
        Dim retstr As String = year.Replace("年", "/") + _
            month.Replace("月", "/") + day.Replace("日", "")

        Return retstr

    End Function
    ''****************************************************************
    ''　数値チェック処理
    ''****************************************************************
    Private Function NumTest(ByRef numstr As String) As String
        Dim num As String = ""

        ' IsNumeric accepts text that converts to a number, so 1500 passes unchanged and -------
        ' or an empty field becomes 0.
        If IsNumeric(numstr) = False Then
            num = "0"
        Else

            num = numstr

        End If

        Return num

    End Function

    ''****************************************************************
    ''　入力項目初期化処理
    ''****************************************************************
    Private Sub InitialObj()

        '入力欄を初期化する
        PlayYear.Text = "年を入力"
        ' The placeholder texts in the date fields make any date built from them fail to parse, so
        ' Regist and Delete ignore clicks until all three parts are chosen. MoneyBallSet then
        ' rebuilds the money and ball lists and selects the ------- item in each.
        PlayMonth.Text = "月を入力"
        PlayDay.Text = "日を入力"

        MoneyBallSet()
    End Sub


    ''****************************************************************
    ''　表シリーズ追加処理
    ''****************************************************************
    Private Sub add_series(ByRef graph As Chart, ByVal linename As String)
        ' Each series is added under its name, y1 to yN, and drawn as points; graphwrite later
        ' binds column yK to the Kth series.
        graph.Series.Add(New Series(linename))

        graph.Series(linename).ChartType = SeriesChartType.Point

    End Sub

    ''****************************************************************
    ''　グラフ表示用テーブル処理
    ''****************************************************************
    Private Sub graphwrite(ByRef graph As Chart, _
                            ByRef tbldata As DataTable, _
                            ByVal type As Integer, _
                            ByVal tmonth As Date, _
                            Optional ByVal nenkan As String = "hiduke")

        ' Draws one chart from the Balancetbl rows of a month (types 1 and 2) or a year (type 12).
        ' It rebuilds the series and table columns, adds the points, binds the table and sets the
        ' axes, and for type 12 also the title, legend and weekday labels. When no row matches,
        ' the chart keeps only its cleared, unbound series.
        Dim i As Integer
        Dim j As Integer

        Dim newchart As ChartArea
        ' The first ChartArea is kept and added back after the collection is cleared, so that area
        ' object survives while titles, legends and series are reset.
        newchart = graph.ChartAreas.Item(0)


        'グラフの表示を消去する
        graph.ChartAreas.Clear()
        graph.ChartAreas.Add(newchart)
        graph.Titles.Clear()
        graph.Legends.Clear()
        graph.Series.Clear()

        'カードの条件500玉・1000玉毎
        For i = 1 To type
            ' type doubles as the series count: 1, 2 or 12.
            add_series(graph, "y" + i.ToString)
        Next

        'データテーブルの中身を消去
        tbldata.Columns.Clear()

        ' Both branches give x the same Integer column; y1 to yN are String columns.
        If type = 12 AndAlso nenkan.Equals("youbi") Then
            'graph2write 年間グラフフラグによって異なる処理
            tbldata.Columns.Add(New DataColumn("x", GetType(Integer)))
        Else
            ' "x", "y"の2列を新規生成
            tbldata.Columns.Add(New DataColumn("x", GetType(Integer)))
        End If

        For j = 1 To graph.Series.Count
            'y1,y2 ...
            tbldata.Columns.Add(New DataColumn("y" + j.ToString, GetType(String)))
        Next

        ' The two ball series of type 2 are drawn as stacked columns instead of points.
        If type = 2 Then
            '積み上げカラムを設定
            graph.Series.Item(graph.Series.Item(0).Name).ChartType = SeriesChartType.StackedColumn
            graph.Series.Item(graph.Series.Item(1).Name).ChartType = SeriesChartType.StackedColumn

        End If

        'データテーブルの内容を消去
        tbldata.Rows.Clear()

        'テーブルから指定した件数のレコードを取得し、テーブルにセットする
        Dim access As AccessMdbClass
        access = New AccessMdbClass
        access.Connect("", -1)
        access.BeginTransaction()

        '抽出条件文字列
        Dim where_str As String = ""

        'グラフの種類で表示数が異なる
        'type12ならば、年単位、グラフ(月間）は月単位とする
        If type = 12 Then
            ' Hiduke is text, so a LIKE prefix selects the period: 2010% selects a year and
            ' 2010/03% a month.
            where_str = String.Format(" WHERE Hiduke Like '{0}%'", tmonth.ToString("yyyy"))
        Else

            where_str = String.Format(" WHERE Hiduke Like '{0}%'", tmonth.ToString("yyyy/MM"))
        End If

        Dim myTable As DataTable
        ' The last column is aliased but keeps its position, so ItemArray(6) is still AfterBall2.
        myTable = access.ExecuteSql("SELECT Hiduke,BeforeMoney,AfterMoney,BeforeBall1,AfterBall1,BeforeBall2,AfterBall2 AS RECNUM FROM Balancetbl " + _
                                    where_str, -1, 0)


        access.Disconnect()


        If myTable.Rows.Count > 0 Then
            '該当データがあれば
            'xにはExecuteで返ってきた日付を設定するものとする


            Dim nowid As String
            nowid = tmonth.ToString("yyyy")

            'xの最大値を取得
            Dim endday As String

            Dim getid As Integer = 0

            For Each row_tmp1 As DataRow In myTable.Rows

                'xに商品ID、yにレコードの枝番を設定する
                If row_tmp1.ItemArray.Count = 7 Then

                    Dim wrtime As DateTime
                    ' Hiduke is parsed back into a date to get the day for x and the month, which
                    ' picks the yearly series.
                    wrtime = DateTime.Parse(row_tmp1.ItemArray(0).ToString)

                    Dim idx As Integer
                    'yyyy/mm/ddの"dd"を取得する
                    idx = CInt(wrtime.ToString("dd"))
                    ' getid is the month from 1 to 12, so a March row goes into column y3 and
                    ' therefore series 3.
                    getid = wrtime.Month

                    For i = 0 To row_tmp1.ItemArray.Count - 1

                        Dim money_bf As Integer
                        Dim money_af As Integer
                        Dim ball1_bf As Integer
                        Dim ball1_af As Integer
                        Dim ball2_bf As Integer
                        Dim ball2_af As Integer
                        ' Item order is 0 Hiduke, 1 BeforeMoney, 2 AfterMoney, 3 BeforeBall1, 4
                        ' AfterBall1, 5 BeforeBall2, 6 AfterBall2.
                        money_bf = row_tmp1.ItemArray(1)

                        money_af = row_tmp1.ItemArray(2)
                        ball1_bf = row_tmp1.ItemArray(3)

                        ball1_af = row_tmp1.ItemArray(4)
                        ball2_bf = row_tmp1.ItemArray(5)
                        ball2_af = row_tmp1.ItemArray(6)

                        '収支金額、前貯玉1、2但し1000ｔ又は500pから遡りになっている

                        Dim row_tmp As DataRow
                        row_tmp = tbldata.NewRow

                        ' Type 1 plots the day's money change and type 2 each ball change.
                        ' Example: a 2010/03/05 row with BeforeMoney 10000 and AfterMoney 4000
                        ' gives x 5 and y1 -6000.
                        If type = 1 Then
                            row_tmp("x") = CDbl(idx)
                            row_tmp("y1") = money_af - money_bf

                        ElseIf type = 2 Then
                            row_tmp("x") = CDbl(idx)
                            row_tmp("y1") = ball1_af - ball1_bf
                            row_tmp("y2") = ball2_af - ball2_bf

                        ElseIf type = 12 AndAlso nenkan.Equals("hiduke") Then
                            row_tmp("x") = CDbl(idx)
                            ' By date, x is the day of month and the money change goes into the
                            ' month's own column, so the other months' columns stay empty in that
                            ' row.
                            row_tmp("y" + getid.ToString) = money_af - money_bf
                            'グラフ
                        ElseIf type = 12 AndAlso nenkan.Equals("youbi") Then
                            ' By weekday, DayOfWeek is 0 for Sunday, so x runs from 1 for Sunday
                            ' to 7 for Saturday, the numbering that Day2Youbi uses.
                            row_tmp("x") = CInt(wrtime.DayOfWeek) + 1
                            row_tmp("y" + getid.ToString) = money_af - money_bf
                            'グラフ表示(年間)の曜日毎の処理
                        End If

                        tbldata.Rows.Add(row_tmp)

                    Next


                End If

            Next

            '1ヵ月の最終日
            endday = WideUseClass.GetEndDate(tmonth).ToString("dd")

            ' The x range ends at the month's last day for monthly charts, at 31 for the yearly
            ' chart by date and at 7 by weekday. The axis runs from 0 to one past that end, for
            ' example 0 to 32.
            If type = 12 AndAlso nenkan.Equals("hiduke") Then
                endday = "31"

            ElseIf type = 12 AndAlso nenkan.Equals("youbi") Then
                endday = "7"
            End If

            ' Binding happens only when rows exist, and the series are attached to the x and yK
            ' columns right after.
            graph.DataSource = tbldata

            'x軸の設定
            newchart.AxisX.Minimum = 0
            newchart.AxisX.Maximum = CInt(endday) + 1

            Dim k As Integer

            'シリーズをy軸へ割り当てる
            For k = 1 To graph.Series.Count

                graph.Series.Item(graph.Series.Item(k - 1).Name).XValueMember = "x"
                graph.Series.Item(graph.Series.Item(k - 1).Name).YValueMembers = "y" + k.ToString
                ' retiro gives each series a marker color by index; March, index 2, is lime.
                graph.Series.Item(graph.Series.Item(k - 1).Name).MarkerColor = retiro(k - 1)

            Next


            '積み上げグラフの区別
            If type = 2 Then
                '最大値を設定する
                newchart.AxisY.Maximum = 20000
            End If

            Dim interval As LabelStyle
            interval = New LabelStyle

            ' x-axis labels fall every five days, the same spacing as the major grid, and minor
            ' grid lines fall on every day.
            interval.Interval = 5
            graph.ChartAreas.Item(0).AxisX.LabelStyle = interval

            newchart.AxisX.IsLabelAutoFit = False

            '■ｘ軸主線セット

            '副線を表示する
            newchart.AxisX.MinorGrid.Enabled = True

            '主線の表示間隔
            newchart.AxisX.MajorGrid.Interval = 5

            '副線の表示間隔
            newchart.AxisX.MinorGrid.Interval = 1

            '副線の表示は点線
            newchart.AxisX.MinorGrid.LineDashStyle = ChartDashStyle.Dot

            '目盛が重なる場合、小さなフォントのサイズで表示する
            newchart.AxisX.LabelAutoFitStyle = LabelAutoFitStyles.DecreaseFont

            '最大のフォントサイズ
            newchart.AxisX.LabelAutoFitMaxFontSize = 6

            '最小のフォントサイズ
            newchart.AxisX.LabelAutoFitMinFontSize = 6


            '■ｙ軸主線セット

            '副線を表示する
            newchart.AxisY.MinorGrid.Enabled = True

            '主線の表示間隔
            newchart.AxisY.MajorGrid.Interval = 2500

            '副線の表示間隔
            newchart.AxisY.MinorGrid.Interval = 500

            '副線の表示は点線
            newchart.AxisY.MinorGrid.LineDashStyle = ChartDashStyle.Dot

            '目盛が重なる場合、小さなフォントのサイズで表示する
            newchart.AxisY.LabelAutoFitStyle = LabelAutoFitStyles.DecreaseFont

            '最大のフォントサイズ
            newchart.AxisY.LabelAutoFitMaxFontSize = 6

            '最小のフォントサイズ
            newchart.AxisY.LabelAutoFitMinFontSize = 6


            ' The weekday label is hidden for every chart that has data and is shown again below
            ' only for the weekday view.
            YoubiLabel.Visible = False

            '曜日間隔での表示処理
            If type = 12 Then
                If nenkan.Equals("youbi") Then
                    ' In the weekday view the numeric labels 1 to 7 are drawn in white, and
                    ' YoubiLabel is shown in their place.
                    interval.Interval = 1
                    interval.ForeColor = Color.White

                    graph.ChartAreas.Item(0).AxisX.LabelStyle = interval

                    newchart.AxisX.MajorGrid.Interval = 1
                    newchart.AxisX.Title = "曜日"
                    newchart.AxisX.TitleFont = New Font("MS UI Gothic", 10, GraphicsUnit.Point)

                    YoubiLabel.Visible = True

                Else

                    newchart.AxisX.Title = "日付(/日)"
                    newchart.AxisX.TitleFont = New Font("MS UI Gothic", 10, GraphicsUnit.Point)

                End If

                newchart.AxisY.Title = "金額(/円)"
                newchart.AxisY.TitleFont = New Font("MS UI Gothic", 10, GraphicsUnit.Point)


                graph.Titles.Clear()
                ' nowid is the year of display_ym.
                Dim chartTitle As New Title("収支金額(" + nowid + ")年")
                chartTitle.Font = New Font("MS UI Gothic", 10, GraphicsUnit.Point)
                graph.Titles.Add(chartTitle)


                graph.Legends.Add(New Legend("reidai_month"))


                ' Legend and area positions are set in percent of the chart: the legend takes a
                ' strip near the top, and the area starts at 12 percent and fills 88 percent of
                ' the height.
                graph.Legends.Item(0).Position.X = 15
                graph.Legends.Item(0).Position.Y = 6
                graph.Legends.Item(0).Position.Height = 8
                graph.Legends.Item(0).Position.Width = 75

                'シリーズに引き出し線名を表示する
                graph.Legends.Item(0).Position.Width = 75

                Dim m As Integer = 1
                For Each chr_series As Series In graph.Series
                    ' Legend texts follow series order, so series 1 is labelled 1月 and series 12
                    ' is labelled 12月, matching the month columns.
                    chr_series.LegendText = CStr(m) + "月"
                    m = m + 1
                Next

                graph.ChartAreas.Item(0).Position.X = 0
                graph.ChartAreas.Item(0).Position.Y = 12
                graph.ChartAreas.Item(0).Position.Height = 88
                graph.ChartAreas.Item(0).Position.Width = 95

            End If

        End If

    End Sub

    ''****************************************************************
    ''　曜日変換処理
    ''****************************************************************
    Private Function Day2Youbi(ByVal weekint As Integer) As String
        Dim youbi As String = ""

        ' Maps 1 to 7 to Sunday through Saturday as single kanji, matching x in the weekday chart;
        ' any other number gives an empty string.
        If weekint = 1 Then
            youbi = "日"
        ElseIf weekint = 2 Then
            youbi = "月"
        ElseIf weekint = 3 Then
            youbi = "火"
        ElseIf weekint = 4 Then
            youbi = "水"
        ElseIf weekint = 5 Then
            youbi = "木"
        ElseIf weekint = 6 Then
            youbi = "金"
        ElseIf weekint = 7 Then
            youbi = "土"
        Else
            youbi = ""
        End If

        Return youbi

    End Function

    ''****************************************************************
    ''　グラフ画像保存処理
    ''****************************************************************
    Private Sub GraphSave(ByRef obj As Chart)

        MsgBox(obj.Name)

        Dim GRA As Graphics
        Dim GRA2 As Graphics
        Dim bitmp As Bitmap
        Dim p As Point

        ' Copies the screen pixels at the chart's position, so whatever is drawn over the chart at
        ' that moment is saved too.
        GRA = CreateGraphics()

        bitmp = New Bitmap(obj.Size.Width, obj.Size.Height, GRA)

        GRA2 = Graphics.FromImage(bitmp)

        'フォームのDeskTop座標を求める
        p = Me.PointToScreen(obj.Location)
        'Picture1にフォームのイメージを描く
        GRA2.CopyFromScreen(p.X, p.Y, 0, 0, obj.Size)

        'ファイルに保存する
        bitmp.Save("c:\\test.png", System.Drawing.Imaging.ImageFormat.Png)

        'リソースを解放する
        GRA.Dispose()
        GRA2.Dispose()

    End Sub

    ''****************************************************************
    ''　グラフ色取得処理
    ''****************************************************************
    Private Function retiro(ByVal idx As Integer) As Color
        Dim col(12) As Color
        col(0) = Color.Red
        col(1) = Color.Yellow
        col(2) = Color.Lime
        col(3) = Color.Aqua
        col(4) = Color.Blue
        col(5) = Color.Fuchsia
        col(6) = Color.Maroon
        col(7) = Color.Olive
        col(8) = Color.Green
        col(9) = Color.Teal
        col(10) = Color.Navy
        col(11) = Color.Purple

        ' Indexes 0 to 11 map to twelve colors, one per month series; numbers outside 0 to 12 fall
        ' back to red.
        If idx >= 0 AndAlso idx <= 12 Then
            Return col(idx)
        Else
            Return col(0)
        End If

    End Function

    ''****************************************************************
    ''　金額・貯玉数の選択肢設定処理
    ''****************************************************************
    Public Sub MoneyBallSet()
        ' Rebuilds the choices of the money and ball inputs from the ini settings. Each list
        ' counts down from the configured maximum to 0 in fixed steps and ends with ------- as the
        ' selected blank. A failing read or a non-numeric maximum is reported as E02.
        Dim iniproc As New iniReadWriteClass

        Try

            Dim outstr As String
            Dim maxChk As Boolean
            Dim Unit500Chk As Boolean = False
            Dim Unit100Chk As Boolean = False
            Dim MoneyBallChk As Boolean = False


            '金額単位取得(500)
            Unit500Chk = iniproc.iniGraphMoneyUnitChkGet("Money500chk")


            '最大金額取得
            outstr = ""
            maxChk = iniproc.iniGraphDispMaxMoneyGet(outstr)

            If maxChk = True Then
                Me.BeforeMoney.Items.Clear()
                Me.AfterMoney.Items.Clear()

                ' Money steps are 1000 by default, or 500 when Money500chk is set. Example: a
                ' maximum of 3000 with a step of 1000 gives 3000, 2000, 1000, 0.
                Dim Moneylen As Integer = 1000

                If Unit500Chk Then
                    '500円単位にする
                    Moneylen = 500

                End If


                Dim outstr_i As Integer = CInt(outstr)

                While outstr_i >= 0

                    Me.BeforeMoney.Items.Add(CStr(outstr_i))
                    Me.AfterMoney.Items.Add(CStr(outstr_i))

                    outstr_i = outstr_i - Moneylen
                End While


                '金額単位取得(100)
                Unit100Chk = iniproc.iniGraphMoneyUnitChkGet("Money100chk")

                ' With Money100chk set, only AfterMoney is rebuilt in steps of 100, so BeforeMoney
                ' keeps the coarser step.
                If Unit100Chk Then
                    '100円単位にする
                    Moneylen = 100
                    'ドメイン項目を作り直す
                    Me.AfterMoney.Items.Clear()
                    outstr_i = CInt(outstr)
                    While outstr_i >= 0

                        Me.AfterMoney.Items.Add(CStr(outstr_i))
                        outstr_i = outstr_i - Moneylen
                    End While
                End If

                ' The ------- entry comes last and is selected, so NumTest stores an untouched
                ' field as 0.
                Me.BeforeMoney.Items.Add("-------")
                Me.AfterMoney.Items.Add("-------")

                Me.BeforeMoney.SelectedIndex = Me.BeforeMoney.Items.Count - 1
                Me.AfterMoney.SelectedIndex = Me.AfterMoney.Items.Count - 1


            End If

            '玉数単位取得(100)
            MoneyBallChk = iniproc.iniGraphBallUnitChkGet("Ball100chk")

            '最大玉数取得(貯玉)
            outstr = ""
            maxChk = iniproc.iniGraphDispMaxBallGet(outstr)

            If maxChk Then

                Me.BeforeBall1.Items.Clear()
                Me.BeforeBall2.Items.Clear()
                Me.AfterBall1.Items.Clear()
                Me.AfterBall2.Items.Clear()

                ' Balls step by 500, or by 100 when Ball100chk is set, and all four ball lists get
                ' the same items.
                Dim BallLen As Integer = 500
                Dim outstr_i As Integer

                If MoneyBallChk Then
                    '100玉にする
                    BallLen = 100
                End If

                outstr_i = CInt(outstr)
                While outstr_i >= 0

                    Me.BeforeBall1.Items.Add(CStr(outstr_i))
                    Me.BeforeBall2.Items.Add(CStr(outstr_i))
                    Me.AfterBall1.Items.Add(CStr(outstr_i))
                    Me.AfterBall2.Items.Add(CStr(outstr_i))
                    outstr_i = outstr_i - BallLen
                End While

                Me.BeforeBall1.Items.Add("-------")
                Me.BeforeBall2.Items.Add("-------")
                Me.AfterBall1.Items.Add("-------")
                Me.AfterBall2.Items.Add("-------")


                Me.BeforeBall1.SelectedIndex = Me.BeforeBall1.Items.Count - 1
                Me.BeforeBall2.SelectedIndex = Me.BeforeBall2.Items.Count - 1
                Me.AfterBall1.SelectedIndex = Me.AfterBall1.Items.Count - 1
                Me.AfterBall2.SelectedIndex = Me.AfterBall2.Items.Count - 1

            End If

        Catch ex As Exception
            Dim errclass As New ErrMsgClass
            errclass.errMsg("E02", "OUT", "")
        End Try
    End Sub

    ''****************************************************************
    ''　一覧の該当日付行選択処理
    ''****************************************************************
    Private Sub SelectedViewRow(ByRef dt As Date)
        ' Finds the first grid row whose first cell holds the date as yyyy/MM/dd, selects it and
        ' replays SelectionChanged with the gate open, so the inputs show the stored values.
        ' Without a match the selection is simply cleared.
        Dim srcstr As String = dt.ToString("yyyy/MM/dd")
        Dim rowstr As String = ""
        DataGridView1.ClearSelection()

        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            ' Column 0 is compared as text, so only the raw list, where it holds the date, can
            ' match; an aggregated view holds a period there and nothing matches.
            rowstr = DataGridView1.Item(0, i).Value.ToString
            If srcstr.Equals(rowstr) Then
                DataGridView1.Rows.Item(i).Selected = True
                DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(0)

                syokiflg = True
                DataGridView1_SelectionChanged(Me, New System.EventArgs)

                Exit For
            End If
        Next


    End Sub


    ''****************************************************************
    ''　ヘルプ>バージョン情報押下時の処理
    ''****************************************************************
    Private Sub BalanceTableのバージョン情報ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BalanceTableのバージョン情報ToolStripMenuItem1.Click
        Dim versionform As New BalanceVersion
        versionform.ShowDialog(Me)

        versionform.Dispose()

    End Sub

    ''****************************************************************
    ''　ヘルプ>使い方押下時の処理
    ''****************************************************************
    Private Sub 使い方ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 使い方ToolStripMenuItem1.Click
        'ヘルプ表示
        If File.Exists(".\html\index.html") Then
            System.Diagnostics.Process.Start(".\html\index.html")
        End If
    End Sub

    ''' <summary>
    ''' Only one aggregation can be checked, so checking this one unchecks the others. SyukeiDisp
    ''' runs first because switching to the list tab reloads the raw table, which
    ''' DispSyukeiDataTable then replaces; unchecking shows the raw table again.
    ''' </summary>
    Private Sub 月毎に集計ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 月毎に集計ToolStripMenuItem.Click

        If 月毎に集計ToolStripMenuItem.Checked Then
            年毎に集計ToolStripMenuItem.Checked = False
            累積で集計ToolStripMenuItem.Checked = False
        End If

        SyukeiDisp()

        If 月毎に集計ToolStripMenuItem.Checked Then
            'チェック有なら
            DispSyukeiDataTable("Balancetbl", 3)
        Else
            DispDataTable("Balancetbl", 1)
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the monthly item, with yearly totals (type 4).
    ''' </summary>
    Private Sub 年毎に集計ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 年毎に集計ToolStripMenuItem.Click
        If 年毎に集計ToolStripMenuItem.Checked Then
            月毎に集計ToolStripMenuItem.Checked = False
            累積で集計ToolStripMenuItem.Checked = False
        End If

        SyukeiDisp()

        If 年毎に集計ToolStripMenuItem.Checked Then
            'チェック有なら
            DispSyukeiDataTable("Balancetbl", 4)

        Else
            Me.DispDataTable("Balancetbl", 1)
        End If

    End Sub

    ''' <summary>
    ''' Same flow, with a single row of totals over all dates (type 5).
    ''' </summary>
    Private Sub 累積で集計ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 累積で集計ToolStripMenuItem.Click
        If 累積で集計ToolStripMenuItem.Checked Then
            月毎に集計ToolStripMenuItem.Checked = False
            年毎に集計ToolStripMenuItem.Checked = False
        End If

        SyukeiDisp()

        If 累積で集計ToolStripMenuItem.Checked Then
            'チェック有なら
            DispSyukeiDataTable("Balancetbl", 5)

        Else
            DispDataTable("Balancetbl", 1)
        End If

    End Sub

    ''' <summary>
    ''' Unchecks all aggregations and re-enables input; the chart and info tabs call this when they
    ''' are opened.
    ''' </summary>
    Public Sub SyukeiMenuInitial()
        累積で集計ToolStripMenuItem.Checked = False
        月毎に集計ToolStripMenuItem.Checked = False
        年毎に集計ToolStripMenuItem.Checked = False

        SyukeiDisp()
    End Sub

    Private Sub SyukeiDisp()
        ' When any aggregation is checked, the list tab is selected and every input is disabled,
        ' together with the register and delete buttons.
        If 月毎に集計ToolStripMenuItem.Checked _
         OrElse 年毎に集計ToolStripMenuItem.Checked _
         OrElse 累積で集計ToolStripMenuItem.Checked Then
            TabControl.SelectedIndex = 1
            InputFormEnable(False)


        Else
            InputFormEnable(True)
        End If

    End Sub

    Private Sub InputFormEnable(ByVal fenable As Boolean)
        PlayYear.Enabled = fenable
        PlayMonth.Enabled = fenable
        PlayDay.Enabled = fenable

        Regist.Enabled = fenable
        Delete.Enabled = fenable

        BeforeMoney.Enabled = fenable
        AfterMoney.Enabled = fenable
        BeforeBall1.Enabled = fenable
        AfterBall1.Enabled = fenable
        BeforeBall2.Enabled = fenable
        AfterBall2.Enabled = fenable
    End Sub

    ''' <summary>
    ''' Loads an aggregated view of the table into DataGridView1 and always returns True. Each row
    ''' holds the period, the count of played days, the money change, the two ball changes, and the
    ''' money change plus all ball changes valued at 3 and at 3.33 per ball.
    ''' </summary>
    Private Function DispSyukeiDataTable(ByVal tblname As String, _
                                      ByVal type As Integer) As Boolean
        ''*********
        'テーブルから指定した件数のレコードを取得し、テーブルにセットする
        ''*********

        Dim access As AccessMdbClass
        Dim recno As Integer
        Dim errstatus As Integer

        Dim myTable As DataTable

        Dim MyDataView As DataView

        Dim i As Integer
        Dim retstatus As Boolean
        retstatus = True

        'Access初期化
        access = New AccessMdbClass

        '接続
        access.Connect("", -1)

        'トランザクション開始
        access.BeginTransaction()

        Dim SQL_S As String

        If type = 3 Then
            ' Type 3 groups by the first seven characters of Hiduke (yyyy/MM) and type 4 by the
            ' first four (the year). Example: a money change of -5000 with ball changes of 1000
            ' and 500 gives -5000 + 1500 * 3 = -500 and -5000 + 1500 * 3.33 = -5.
            SQL_S = " SELECT MID(Hiduke,1,7),COUNT(Hiduke),SUM(AfterMoney)-SUM(BeforeMoney),SUM(AfterBall1)-SUM(BeforeBall1),SUM(AfterBall2)-SUM(BeforeBall2), SUM(AfterMoney)-SUM(BeforeMoney)+((SUM(AfterBall1)-SUM(BeforeBall1))+(SUM(AfterBall2)-SUM(BeforeBall2)))*3,SUM(AfterMoney)-SUM(BeforeMoney)+((SUM(AfterBall1)-SUM(BeforeBall1))+(SUM(AfterBall2)-SUM(BeforeBall2)))*3.33 FROM " + tblname + " GROUP BY MID(Hiduke,1,7) "
        ElseIf type = 4 Then
            SQL_S = " SELECT MID(Hiduke,1,4),COUNT(Hiduke),SUM(AfterMoney)-SUM(BeforeMoney),SUM(AfterBall1)-SUM(BeforeBall1),SUM(AfterBall2)-SUM(BeforeBall2), SUM(AfterMoney)-SUM(BeforeMoney)+((SUM(AfterBall1)-SUM(BeforeBall1))+(SUM(AfterBall2)-SUM(BeforeBall2)))*3,SUM(AfterMoney)-SUM(BeforeMoney)+((SUM(AfterBall1)-SUM(BeforeBall1))+(SUM(AfterBall2)-SUM(BeforeBall2)))*3.33 FROM " + tblname + " GROUP BY MID(Hiduke,1,4) "
        ElseIf type = 5 Then
            ' Type 5 makes a single row over all dates, and its first column counts the distinct
            ' months through the grouped subquery.
            SQL_S = " SELECT (SELECT COUNT(*) FROM (SELECT COUNT(MID(Hiduke,1,7)) FROM Balancetbl GROUP BY MID(Hiduke,1,7))),COUNT(Hiduke),SUM(AfterMoney)-SUM(BeforeMoney),SUM(AfterBall1)-SUM(BeforeBall1),SUM(AfterBall2)-SUM(BeforeBall2), SUM(AfterMoney)-SUM(BeforeMoney)+((SUM(AfterBall1)-SUM(BeforeBall1))+(SUM(AfterBall2)-SUM(BeforeBall2)))*3,SUM(AfterMoney)-SUM(BeforeMoney)+((SUM(AfterBall1)-SUM(BeforeBall1))+(SUM(AfterBall2)-SUM(BeforeBall2)))*3.33 FROM " + tblname + " "
        Else
            SQL_S = " SELECT * FROM " + tblname + " "
        End If

        myTable = access.ExecuteSql(SQL_S, recno, errstatus)

        'トランザクション終了
        access.CommitTransaction()

        'Accessクローズ
        access.Disconnect()

        ' The names come from GetColumnName with the same type, so the first column reads as
        ' month, year or number of months.
        For i = 0 To myTable.Columns.Count - 1
            myTable.Columns(i).ColumnName = GetColumnName(i, type)
        Next

        MyDataView = New DataView(myTable, "", "", DataViewRowState.CurrentRows)
        MyDataView.AllowNew = False

        If type = 3 OrElse type = 4 OrElse type = 5 Then
            'テーブルの値をグリットへ表示する
            DataGridView1.DataSource = MyDataView

            DataGridView1.CurrentCell = Nothing
        End If

        Return retstatus


    End Function

#Region "delegate"

    Public Delegate Sub SetStatusbarDelegate(ByVal Value As String)
    ''' <summary>
    ''' Each delegate wraps one UI update so that InfoGet can pass it to Me.Invoke from its
    ''' background thread.
    ''' </summary>
    Private StatusbarDelegate As New SetStatusbarDelegate(AddressOf SetStatusbar)

    Public Delegate Sub SetDatatableDelegate()
    Private DatatableDelegate As New SetDatatableDelegate(AddressOf CreateInfotable)

    Public Delegate Sub SetSearchBtnDelegate(ByVal Value As String)
    Private SearchBtnDelegate As New SetSearchBtnDelegate(AddressOf SetSearchbtn)

#End Region

    ''****************************************************************
    ''　スレッド
    ''****************************************************************

    Private t As Thread

    ''****************************************************************
    ''　ホールのURL
    ''****************************************************************
    Private HallUrl As String = ""

    ''****************************************************************
    ''　アプリケーション異常終了用
    ''****************************************************************
    Private errend As Boolean

    ''****************************************************************
    ''　データグリッドView選択時に初期値の初回スルー用
    ''****************************************************************
    Private syokiflg As Boolean = False

    ''****************************************************************
    ''　表示年月
    ''****************************************************************
    Private display_ym As Date = Today

End Class
