''' <summary>
''' Settings dialog for the balance graph: on load it fills the year list with the current year and
''' the two before it, then fills every control from values read through iniReadWriteClass. A
''' toggleable month calendar can fill the year and month boxes. On save, a year and a month must
''' both be selected and the user must confirm. The values are then written back, and four
''' BalanceTable methods are called before the dialog closes.
''' </summary>
Public Class BalanceOption

    'フォームオープン処理
    Private Sub BalanceOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = FormBorderStyle.FixedSingle    'フォームの枠を固定にする
        Me.MaximizeBox = False                              'フォームの最大化を無効にする
        Me.MinimizeBox = False                              'フォームの最小化を無効にする
        ' The calendar starts hidden and the button text matches that state, because
        ' CalenOpenClose decides what to do only from MonthCalendar.Visible.
        MonthCalendar.Visible = False                       'ｶﾚﾝﾀﾞｰを隠しておく
        OnCalender.Text = "ｶﾚﾝﾀﾞｰ表示"                     'ﾎﾞﾀﾝ表示をﾁｪﾝｼﾞする
        ' This must run before IniOptionGetRead, which selects a year by matching the saved year
        ' text against these items. Without them, no saved year could be selected and the default
        ' index 2 would not exist.
        DispYearMake()                                      '年表示の場所を作る
        IniOptionGetRead()                                  'ｵﾌﾟｼｮﾝ情報取得
    End Sub

    'ｶﾚﾝﾀﾞｰON/OFF処理
    Private Sub OnCalender_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnCalender.Click
        ' The button and the context-menu close item share this toggle, so both keep the button
        ' text in step with the calendar's visibility.
        CalenOpenClose()    'ｶﾚﾝﾀﾞｰON/OFF処理
    End Sub

    '選択月変更処理
    Private Sub MonthCalendar_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar.DateChanged
        Dim dtSelect As Date = MonthCalendar.SelectionStart
        ' The year and month boxes change only when WideUseClass.IsDate accepts the selected day's
        ' parts.
        If WideUseClass.IsDate(dtSelect.Year, dtSelect.Month, dtSelect.Day) = True Then
            PlayYear.Text = String.Format("{0:0000}年", dtSelect.Year)      '選択した年の数値を入力エリアに表示
            ' The two-digit format gives, for example, month 3 as "03月", which is the same form
            ' IniOptionGetRead matches against the month items.
            PlayMonth.Text = String.Format("{0:00}月", dtSelect.Month)      '選択した月の数値を入力エリアに表示
        End If
    End Sub

    'カレンダー処理
    Private Sub CalenOpenClose()
        If MonthCalendar.Visible = True Then
            MonthCalendar.Visible = False                   'カレンダー非表示設定
            OnCalender.Text = "ｶﾚﾝﾀﾞｰ表示"                 'ボタン表示のチェンジ
        Else
            MonthCalendar.Visible = True                    'カレンダー表示設定
            ' This limit is set each time the calendar is shown, so SelectionStart is the single
            ' picked day that DateChanged reads.
            MonthCalendar.MaxSelectionCount = 1             '１度に選択出来る日数を設定
            OnCalender.Text = "ｶﾚﾝﾀﾞｰ非表示"                 'ボタン表示のチェンジ
        End If
    End Sub

    '右クリックメニュー　今日の日付に移動
    Private Sub 今日の日付に移動ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 今日の日付に移動ToolStripMenuItem.Click
        ' Moving the selection raises DateChanged when the date differs, which fills the year and
        ' month boxes from today.
        MonthCalendar.SelectionStart = Today
    End Sub

    '右クリックメニュー　カレンダー非表示
    Private Sub 閉じるToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 閉じるToolStripMenuItem.Click
        CalenOpenClose()    'ｶﾚﾝﾀﾞｰON/OFF処理
    End Sub

    '保存せずに閉じるボタン押下
    Private Sub NoSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoSaveClose.Click
        ' Nothing is written, so the next load shows the stored values again.
        Close()         'そのままフォームを閉じる
    End Sub

    '設定を保存するボタン押下
    Private Sub SaveSetClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSetClose.Click
        ' True only when both a year and a month are selected.
        Dim iRet As Boolean = ControlCheck()
        If iRet = True Then
            If MessageBox.Show("設定を保存しますか？", "お問い合わせ", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                ' The BalanceTable calls and the completion message run only when every write
                ' succeeded.
                If IniOptionSetWrite() = True Then  '情報保存処理
                    BalanceTable.MoneyBallSet()     '画面イニシャル処理
                    BalanceTable.dispym_set()       '画面イニシャル処理
                    ' The tab-change handler is called directly, with BalanceTable as the sender
                    ' and empty event arguments.
                    BalanceTable.TabControl_SelectedIndexChanged(BalanceTable, New System.EventArgs)    '画面イニシャル処理
                    BalanceTable.SyukeiMenuInitial()                        '集計画面の資金ＭＡＸ値をオプションの値に変更する
                    MessageBox.Show("保存処理が完了しました", "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' iRet is already True here, so the form closes after a Yes even if saving failed.
                ' After a No the form stays open.
                If iRet = True Then
                    Close()         'フォームを閉じる
                End If
            End If
        End If
    End Sub

    '今年+前１年+前２年の年表示　再生成処理
    Private Sub DispYearMake()
        Dim dtwork As Date = Today
        Dim iB2Year, iBYear, iTYear As Integer
        ' Each year is taken by formatting today as "yyyy" and parsing it back. If the current
        ' year is Y, the items become Y-2, Y-1 and Y, each ending in 年.
        iB2Year = CInt(dtwork.ToString("yyyy")) - 2
        iBYear = CInt(dtwork.ToString("yyyy")) - 1
        iTYear = CInt(dtwork.ToString("yyyy"))
        ' Clearing first keeps exactly three items, so index 2 is always the current year for the
        ' default in IniOptionGetRead.
        PlayYear.Items.Clear()
        PlayYear.Items.Add(iB2Year.ToString & "年")
        PlayYear.Items.Add(iBYear.ToString & "年")
        PlayYear.Items.Add(iTYear.ToString & "年")
    End Sub

    '保存呼び出し時のエラーチェック
    Private Function ControlCheck() As Boolean
        '*【年チェック】
        If PlayYear.SelectedIndex < 0 Then
            ' The year is checked first, so when both boxes are empty only the year error is
            ' reported.
            Dim errmsgcls As New ErrMsgClass                        'ｴﾗｰメッセージクラス
            errmsgcls.errMsg("E10", "ADD", "グラフ表示年月/年")     'ｴﾗｰメッセージ ｾｯﾄ
            ' Focus moves to the empty box so the user can fix it at once.
            Me.ActiveControl = PlayYear                             '該当項目にフォーカスを当てる
            ControlCheck = False
            Exit Function
        End If
        '*【月チェック】
        If PlayMonth.SelectedIndex < 0 Then
            Dim errmsgcls As New ErrMsgClass                        'ｴﾗｰメッセージクラス
            errmsgcls.errMsg("E10", "ADD", "グラフ表示年月/月")     'ｴﾗｰメッセージ ｾｯﾄ
            Me.ActiveControl = PlayMonth                            '該当項目にフォーカスを当てる
            ControlCheck = False
            Exit Function
        End If

        ' This is reached only when both boxes have a selection.
        ControlCheck = True
        Exit Function
    End Function

    'ｵﾌﾟｼｮﾝ値読込処理
    Private Function IniOptionGetRead() As Boolean
        Dim iniRWClass As New iniReadWriteClass                         'Ini設定値 読込/書込 クラス
        Try
            Dim boolRet As Boolean = False                                  '関数戻り値
            Dim stDispYm As String = ""                                     '処理対象年月 読込先 変数
            Dim stDispyyyy As String
            Dim iCount, iCount2, iMonth, iCount3 As Integer
            Dim dWork As Date
            '＊グラフ描画年月　読込処理
            boolRet = iniRWClass.iniGraphDispYmGet(stDispYm)
            ' The stored value is read as the "yyyy/MM" text that IniOptionSetWrite writes.
            ' Characters 0–3 are the year and characters 5–6 are the month. "default", or any text
            ' shorter than 7 characters, falls back to the current year and month.
            If stDispYm.Equals("default") = False AndAlso _
               stDispYm.Length >= 7 Then
                '年
                stDispyyyy = stDispYm.Substring(0, 4) & "年"
                ' A stored year older than two years matches no item, so PlayYear keeps no
                ' selection and ControlCheck will refuse to save until a year is picked.
                For iCount2 = 0 To PlayYear.Items.Count - 1
                    If stDispyyyy.Equals(PlayYear.Items(iCount2).ToString) Then
                        PlayYear.SelectedIndex = iCount2
                        Exit For
                    End If
                Next
                '月
                stDispyyyy = stDispYm.Substring(5, 2) & "月"
                For iCount2 = 0 To PlayMonth.Items.Count - 1
                    If stDispyyyy.Equals(PlayMonth.Items(iCount2).ToString) Then
                        PlayMonth.SelectedIndex = iCount2
                        Exit For
                    End If
                Next
            Else
                '初期表示値
                PlayYear.SelectedIndex = 2
                ' By default the month is today's, selected by index month minus one; for example,
                ' March selects index 2.
                dWork = Today()
                iMonth = CInt(dWork.ToString("MM"))
                PlayMonth.SelectedIndex = iMonth - 1
            End If

            '＊金額単位500円 or 100円　読込処理
            boolRet = iniRWClass.iniGraphMoneyUnitChkGet("Money500chk")
            ' The getter's Boolean result is used directly as the checkbox state.
            If boolRet = True Then
                Money500chk.Checked = True                                      'チェックする
            Else
                Money500chk.Checked = False                                     'チェックしない
            End If
            '＊金額描画最大値　読込処理
            boolRet = iniRWClass.iniGraphDispMaxMoneyGet(MaxMoneyValue.Text)    '各オプション項目値の読込
            ' On success the loaded text is matched against the items so that SelectedIndex agrees
            ' with it.
            If boolRet = True Then
                For iCount = 0 To MaxMoneyValue.Items.Count - 1
                    If MaxMoneyValue.Text.Equals(MaxMoneyValue.Items(iCount).ToString) Then
                        MaxMoneyValue.SelectedIndex = iCount
                        Exit For
                    End If
                Next
            Else
                ' When the value cannot be read, the last item in the list is chosen.
                MaxMoneyValue.SelectedIndex = MaxMoneyValue.Items.Count - 1     '値が取り出せない場合は最大値をセットする
            End If

            '＊遊戯後金額単位100円　読込処理
            boolRet = iniRWClass.iniGraphMoneyUnitChkGet("Money100chk")
            If boolRet = True Then
                Money100chk.Checked = True                                      'チェックする
            Else
                Money100chk.Checked = False                                     'チェックしない
            End If

            '＊貯玉100玉単位　読込処理
            boolRet = iniRWClass.iniGraphBallUnitChkGet("Ball100chk")
            If boolRet = True Then
                Ball100chk.Checked = True                                       'チェックする
            Else
                Ball100chk.Checked = False                                      'チェックしない
            End If
            '＊貯玉最大値　読込処理
            boolRet = iniRWClass.iniGraphDispMaxBallGet(MaxBallValue.Text)      '各オプション項目値の読込
            ' The ball maximum uses the same matching and fallback as the money maximum above.
            If boolRet = True Then
                For iCount3 = 0 To MaxBallValue.Items.Count - 1
                    If MaxBallValue.Text.Equals(MaxBallValue.Items(iCount3).ToString) Then
                        MaxBallValue.SelectedIndex = iCount3
                        Exit For
                    End If
                Next
            Else
                MaxBallValue.SelectedIndex = MaxBallValue.Items.Count - 1       '値が取り出せない場合は最大値をセットする
            End If

        Catch ex As Exception
            ' Any exception while reading reports E02 and returns False. The form load does not
            ' check this result, so any controls not yet filled keep their current state.
            Dim errmsgcls As New ErrMsgClass                                '文字列指定エラー
            errmsgcls.errMsg("E02", "OUT", "")
            Return False
        End Try

        Return True
    End Function

    '情報保存処理
    Private Function IniOptionSetWrite() As Boolean
        Dim iniRWClass As New iniReadWriteClass                         'Ini設定値 読込/書込 クラス
        Try
            '＊グラフ描画年月　保存処理
            Dim stYear, stMonth As String
            Dim dWork As Date
            ' For example, "YYYY年" and "MM月" become "YYYY/" and "MM/", so CDate parses
            ' "YYYY/MM/01". The date is then written back as "yyyy/MM".
            stYear = PlayYear.Text.Replace("年", "/")
            stMonth = PlayMonth.Text.Replace("月", "/")
            dWork = CDate(stYear & stMonth & "01")
            iniRWClass.iniGraphDispYmSet(dWork.ToString("yyyy/MM"))
            '＊金額単位500円 or 100円　保存処理
            If Money500chk.Checked = True Then
                iniRWClass.iniGraphMoneyUnitChkSet("Money500chk", True)             '金額単位 対象判別キー に "true" をセット
            Else
                iniRWClass.iniGraphMoneyUnitChkSet("Money500chk", False)            '金額単位 対象判別キー に "false" をセット
            End If
            '＊金額描画最大値　保存処理
            iniRWClass.iniGraphDispMaxMoneySet(MaxMoneyValue.Text)

            '＊遊戯後金額単位100円　保存処理
            If Money100chk.Checked = True Then
                iniRWClass.iniGraphMoneyUnitChkSet("Money100chk", True)             '金額単位 対象判別キー に "true" をセット
            Else
                iniRWClass.iniGraphMoneyUnitChkSet("Money100chk", False)            '金額単位 対象判別キー に "false" をセット
            End If

            '＊貯玉100玉単位　保存処理
            If Ball100chk.Checked = True Then
                iniRWClass.iniGraphBallUnitChkSet("Ball100chk", True)         '貯玉単位 対象判別キー に "true" をセット
            Else
                iniRWClass.iniGraphBallUnitChkSet("Ball100chk", False)        '貯玉単位 対象判別キー に "false" をセット
            End If
            '＊貯玉最大値　保存処理
            iniRWClass.iniGraphDispMaxBallSet(MaxBallValue.Text)

        Catch ex As Exception
            ' A failed date parse or a failed write ends here with E03 and False. Any writes made
            ' before the failure are not undone.
            Dim errmsgcls As New ErrMsgClass                                '文字列指定エラー
            errmsgcls.errMsg("E03", "OUT", "")
            Return False
        End Try
        ' True only when every write statement above ran without an exception.
        Return True
    End Function

End Class
