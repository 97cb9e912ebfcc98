Imports System.Reflection
Imports BalanceTable

''' <summary>
''' 設定 > オプション and the settings file behind it.
''' </summary>
Public Class OptionTests
    Inherits ProgramTest

    Private ReadOnly ini As New iniReadWriteClass

    ' Opens the dialog from the main window's menu; what runs in it is the first queued step.
    Private Sub OpenOptions(ByVal main As Global.BalanceTable.BalanceTable, ByVal inDialog As Action(Of BalanceOption), ParamArray after() As Action(Of Form))
        ' The first queued step gets the dialog cast to BalanceOption, and the after steps answer
        ' the message boxes that follow, in order.
        Answers.Reply(Sub(f) inDialog(CType(f, BalanceOption)))
        Answers.Reply(after)
        main.オプションToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Public Sub SavingWritesTheSettingsAndRefreshesTheMainWindow()
        Dim main = OpenMain()
        ' A July date in last year, so the saved month differs from the current month the dialog
        ' shows by default.
        Dim pick As Date = New Date(Today.Year - 1, 7, 15)
        OpenOptions(main, Sub(d)
                              d.OnCalender.PerformClick()
                              ' The calendar is read through a non-public property after
                              ' OnCalender is clicked.
                              CType(GetType(BalanceOption).GetProperty("MonthCalendar", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d, Nothing), MonthCalendar).SelectionStart = pick
                              d.MaxMoneyValue.SelectedIndex = d.MaxMoneyValue.Items.IndexOf("60000")
                              d.Money500chk.Checked = True
                              d.Money100chk.Checked = True
                              d.MaxBallValue.SelectedIndex = d.MaxBallValue.Items.IndexOf("20000")
                              d.Ball100chk.Checked = True
                              d.SaveSetClose.PerformClick()
                          End Sub, Answerer.Press("Yes"))
        Assert.Equal({"設定を保存しますか？", "保存処理が完了しました"}, Answers.Messages)

        Dim ym As String = Nothing, money As String = Nothing, ball As String = Nothing
        Assert.True(ini.iniGraphDispYmGet(ym) And ini.iniGraphDispMaxMoneyGet(money) And ini.iniGraphDispMaxBallGet(ball))
        Assert.Equal({pick.ToString("yyyy/MM"), "60000", "20000"}, {ym, money, ball})
        Assert.True(ini.iniGraphMoneyUnitChkGet("Money500chk") And ini.iniGraphMoneyUnitChkGet("Money100chk") And ini.iniGraphBallUnitChkGet("Ball100chk"))

        Assert.Equal(pick.ToString("yyyy年MM月"), main.DispYm.Text)
        ' Counts follow max / step + 2: 60000 / 500 = 120 steps give 121 amounts from 60000 down
        ' to 0, plus one more item, 122; with step 100 it is 601 + 1 = 602.
        Assert.Equal({"60000", "59500"}, main.BeforeMoney.Items.Cast(Of String).Take(2))
        Assert.Equal(122, main.BeforeMoney.Items.Count)
        Assert.Equal({"60000", "59900"}, main.AfterMoney.Items.Cast(Of String).Take(2))
        Assert.Equal(602, main.AfterMoney.Items.Count)
        ' For balls, 20000 / 100 gives 201 values at indexes 0 to 200, so Skip(199) reaches 100, 0
        ' and the dashed entry at index 201.
        Assert.Equal({"100", "0", "-------"}, main.BeforeBall2.Items.Cast(Of String).Skip(199))

        Dim shown() As Object = Nothing
        OpenOptions(main, Sub(d)
                              shown = {d.PlayYear.Text, d.PlayMonth.Text, d.MaxMoneyValue.Text, d.MaxBallValue.Text, d.Money500chk.Checked, d.Money100chk.Checked, d.Ball100chk.Checked}
                              d.NoSaveClose.PerformClick()
                          End Sub)
        ' Reopening shows what was saved, the year with 年 and the month zero-padded with 月.
        Assert.Equal({pick.ToString("yyyy年"), "07月", "60000", "20000", True, True, True}, shown)
    End Sub

    <Fact>
    Public Sub SavingWithoutAYearReportsE10AndWritesNothing()
        ' Writes a month so that the settings file exists and its text can be compared after the
        ' refused save.
        ini.iniGraphDispYmSet("2010/03")
        Dim before As String = File.ReadAllText(Beside("BalanceTable.ini"))
        Dim main = OpenMain()
        OpenOptions(main, Sub(d)
                              d.SaveSetClose.PerformClick()
                              ' The error box only takes its default button and the dialog stays
                              ' open, so NoSaveClose closes it.
                              d.NoSaveClose.PerformClick()
                          End Sub)
        Assert.Equal({"選択されていません[グラフ表示年月/年]"}, Answers.Messages)
        Assert.Equal(before, File.ReadAllText(Beside("BalanceTable.ini")))
    End Sub

    <Fact>
    Public Sub WithoutASettingsFileGettersFailAndTheDialogShowsDefaults()
        Dim text As String = Nothing
        ' Or evaluates every getter, and each one returns False while no settings file exists.
        Assert.False(ini.iniSearchUrlGet(text) Or ini.iniSearchUrlDateGet(text) Or ini.iniGraphDispYmGet(text) Or
                     ini.iniGraphDispMaxMoneyGet(text) Or ini.iniGraphDispMaxBallGet(text) Or
                     ini.iniGraphMoneyUnitChkGet("Money500chk") Or ini.iniGraphBallUnitChkGet("Ball100chk"))
        Dim main = OpenMain()
        Dim shown() As String = Nothing
        OpenOptions(main, Sub(d)
                              shown = {d.PlayYear.Text, d.PlayMonth.Text, d.MaxMoneyValue.Text, d.MaxBallValue.Text}
                              d.NoSaveClose.PerformClick()
                          End Sub)
        ' Defaults without a file are this year and month, 50000 and 10000.
        Assert.Equal({Today.ToString("yyyy年"), Today.ToString("MM月"), "50000", "10000"}, shown)

        ini.SetIniString("グラフ金額設定単位", "Money500chk", "off")
        ini.SetIniString("グラフ貯玉設定単位", "Ball100chk", "Off")
        ' Lower-case off reads as unchecked but Off reads as checked, so the exact spelling of the
        ' value matters.
        Assert.False(ini.iniGraphMoneyUnitChkGet("Money500chk"))
        Assert.True(ini.iniGraphBallUnitChkGet("Ball100chk"))
    End Sub
End Class
