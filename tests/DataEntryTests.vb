Imports System.Reflection
Imports BalanceTable

''' <summary>
''' Tab データ入力/表示 with the values lists of a saved maximum (money 50000, balls 10000), as a
''' user fills them in: date first, then the values.
''' </summary>
Public Class DataEntryTests
    Inherits ProgramTest

    Private main As Global.BalanceTable.BalanceTable

    ''' <summary>
    ''' The maximums are saved before OpenMain so that the value lists the form builds hold every
    ''' amount the tests pick, such as 20000.
    ''' </summary>
    Public Sub New()
        Dim ini As New iniReadWriteClass
        ini.iniGraphDispMaxMoneySet("50000")
        ini.iniGraphDispMaxBallSet("10000")
        main = OpenMain()
        main.TabControl.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Late binding lets one helper drive any box that has Items and SelectedIndex. A text that is
    ''' not in Items gives IndexOf -1.
    ''' </summary>
    Private Shared Sub Pick(ByVal box As Object, ByVal text As String)
        box.SelectedIndex = box.Items.IndexOf(text)
    End Sub

    ''' <summary>
    ''' The values fill BeforeMoney, AfterMoney, BeforeBall1, AfterBall1, BeforeBall2 and AfterBall2
    ''' in that order. Boxes past the last value keep what they show, so Enter("01日") only picks a
    ''' date.
    ''' </summary>
    Private Sub Enter(ByVal day As String, ParamArray values() As String)
        Pick(main.PlayYear, "2010年")
        Pick(main.PlayMonth, "03月")
        Pick(main.PlayDay, day)
        Dim boxes() As Object = {main.BeforeMoney, main.AfterMoney, main.BeforeBall1, main.AfterBall1, main.BeforeBall2, main.AfterBall2}
        For i As Integer = 0 To values.Length - 1
            Pick(boxes(i), values(i))
        Next
    End Sub

    ''' <summary>
    ''' Day 3's BeforeBall1 1500 and BeforeBall2 0 equal day 1's AfterBall1 and AfterBall2, so both
    ''' days pass the ball check.
    ''' </summary>
    Private Sub RegisterTwoDays()
        Enter("01日", "10000", "5000", "0", "1500", "0", "0")
        main.Regist.PerformClick()
        Enter("03日", "10000", "20000", "1500", "2500", "0", "500")
        main.Regist.PerformClick()
    End Sub

    ' The grid's rows, each as its cells' texts.
    Private Function Listed() As String()()
        Return (From r As DataGridViewRow In main.DataGridView1.Rows
                Select (From c As DataGridViewCell In r.Cells Select Convert.ToString(c.Value)).ToArray()).ToArray()
    End Function

    Private Function Inputs() As String()
        Return {main.PlayYear.Text, main.PlayMonth.Text, main.PlayDay.Text, main.BeforeMoney.Text, main.AfterMoney.Text,
                main.BeforeBall1.Text, main.AfterBall1.Text, main.BeforeBall2.Text, main.AfterBall2.Text}
    End Function

    ''' <summary>
    ''' These are the texts the nine inputs show after a reset: a prompt in each date box and dashes
    ''' in each value box.
    ''' </summary>
    Private ReadOnly cleared() As String = {"年を入力", "月を入力", "日を入力", "-------", "-------", "-------", "-------", "-------", "-------"}

    <Fact>
    Public Sub TheFirstConnectCreatesBothTables()
        ' The first Connect is expected to create db1.mdb with both tables, and the column lists
        ' fix their names and order.
        Dim access As New AccessMdbClass
        access.Connect()
        Assert.True(File.Exists(Beside("db1.mdb")))
        Assert.Equal({"Hiduke", "BeforeMoney", "AfterMoney", "BeforeBall1", "AfterBall1", "BeforeBall2", "AfterBall2"},
                     From c As DataColumn In access.ExecuteSql("SELECT * FROM Balancetbl").Columns Select c.ColumnName)
        Assert.Equal({"No", "Machine", "Maker", "syodama", "count", "probability", "jitannum", "keizokuritu"},
                     From c As DataColumn In access.ExecuteSql("SELECT * FROM Infohall").Columns Select c.ColumnName)
        access.Disconnect()
    End Sub

    <Fact>
    Public Sub RegisterInsertsOverwritesAndRefusesABrokenBallChain()
        RegisterTwoDays()
        Assert.Equal({({"2010/03/01", "10000", "5000", "0", "1500", "0", "0"}), ({"2010/03/03", "10000", "20000", "1500", "2500", "0", "500"})}, Listed())

        ' Registering a date that already has a row replaces that row: AfterMoney 20000 becomes
        ' 15000, and the list still has two rows.
        Enter("03日", "10000", "15000", "1500", "2500", "0", "500")
        main.Regist.PerformClick()
        Assert.Equal({"2010/03/03", "10000", "15000", "1500", "2500", "0", "500"}, Listed()(1))

        ' BeforeBall1 1000 does not match day 1's AfterBall1 1500, so this register is refused and
        ' row 2 is unchanged.
        Enter("03日", "10000", "15000", "1000", "2500", "0", "500")
        main.Regist.PerformClick()
        Assert.Equal({"2010/03/03", "10000", "15000", "1500", "2500", "0", "500"}, Listed()(1))

        ' Day 5 is refused too, because BeforeBall1 1000 differs from day 3's AfterBall1 2500; the
        ' inputs keep what was entered.
        Enter("05日", "10000", "9000", "1000", "1000", "500", "500")
        main.Regist.PerformClick()
        Assert.Equal(2, Listed().Length)
        Assert.Equal({"2010年", "03月", "05日", "10000", "9000", "1000", "1000", "500", "500"}, Inputs())
        ' There is one message per register: three completions, then the two refusals, each
        ' quoting the entered balls and the expected balls.
        Assert.Equal({"更新を完了しました", "更新を完了しました", "更新を完了しました",
                      "入力した貯玉数(1000)が、前日までの貯玉数(1500)と一致しません",
                      "入力した貯玉数(1000)が、前日までの貯玉数(2500)と一致しません"}, Answers.Messages)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheDayOrSaysNothingWasChosen()
        RegisterTwoDays()
        Enter("01日")
        main.Delete.PerformClick()
        Assert.Equal({"2010/03/03"}, From r In Listed() Select r(0))
        ' 2010/03/02 has no row, so nothing is deleted and the message says no target was chosen.
        ' Skip(2) passes over the two register messages.
        Enter("02日")
        main.Delete.PerformClick()
        Assert.Equal(1, Listed().Length)
        Assert.Equal({"更新を完了しました", "削除対象が選択されませんでした"}, Answers.Messages.Skip(2))
    End Sub

    <Fact>
    Public Sub TheListFillsAndClearsTheInputs()
        RegisterTwoDays()
        Dim grid As DataGridView = main.DataGridView1
        grid.CurrentCell = grid.Rows(0).Cells(0)
        ' OnCellClick is protected, so reflection raises the click a user would make on the first
        ' row.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(0, 0)})
        Assert.Equal({"2010年", "03月", "01日", "10000", "5000", "0", "1500", "0", "0"}, Inputs())

        Enter("03日")
        ' dddd follows the current culture, so the weekday name is compared in whatever language
        ' the test runs under.
        Assert.Equal(#3/3/2010#.ToString("dddd"), main.youbi.Text)
        Assert.True(grid.Rows(1).Selected)
        Assert.Equal({"2010年", "03月", "03日", "10000", "20000", "1500", "2500", "0", "500"}, Inputs())

        ' A left click on the header of column 0 (row -1) is expected to drop the selection and
        ' reset every input.
        GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid,
            {New DataGridViewCellMouseEventArgs(0, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))})
        Assert.Empty(grid.SelectedRows)
        Assert.Equal(cleared, Inputs())

        Enter("01日")
        Assert.True(grid.Rows(0).Selected)
        main.選択を外す新規入力ToolStripMenuItem.PerformClick()
        Assert.Null(grid.CurrentCell)
        Assert.Equal(cleared, Inputs())
    End Sub

    <Fact>
    Public Sub SummariesLockTheInputsUntilUnchecked()
        RegisterTwoDays()
        main.月毎に集計ToolStripMenuItem.PerformClick()
        ' The result is one row for 2010/03 with 2 days. The next three figures are sums: -5000 +
        ' 10000 = 5000, 1500 + 1000 = 2500 and 0 + 500 = 500.
        Assert.Equal({({"2010/03", "2", "5000", "2500", "500", "14000", "14990"})}, Listed())
        Assert.False(main.Regist.Enabled)
        ' Both days are in 2010, so the yearly row has the same totals, and choosing it unchecks
        ' the monthly summary.
        main.年毎に集計ToolStripMenuItem.PerformClick()
        Assert.Equal({({"2010", "2", "5000", "2500", "500", "14000", "14990"})}, Listed())
        Assert.False(main.月毎に集計ToolStripMenuItem.Checked)
        main.累積で集計ToolStripMenuItem.PerformClick()
        Assert.Equal({({"1", "2", "5000", "2500", "500", "14000", "14990"})}, Listed())
        ' Clicking the cumulative summary again unchecks it and brings back the day rows and the
        ' enabled inputs.
        main.累積で集計ToolStripMenuItem.PerformClick()
        Assert.Equal(2, Listed().Length)
        Assert.True(main.Regist.Enabled)
        Assert.True(main.PlayYear.Enabled)
    End Sub

    <Fact>
    Public Sub ADuplicateInsertLeavesSqlrstAtMinusOne()
        Dim access As New AccessMdbClass
        access.Connect()
        Dim sqlrst As Integer = 0
        ' sqlrst is passed by reference and is expected to be 0 after a successful insert.
        ' Repeating the date makes the second insert fail, which leaves -1 and shows one error
        ' message.
        access.ExecuteSql("insert into Balancetbl(Hiduke) values('2010/03/01')", -1, sqlrst)
        Assert.Equal(0, sqlrst)
        access.ExecuteSql("insert into Balancetbl(Hiduke) values('2010/03/01')", -1, sqlrst)
        Assert.Equal(-1, sqlrst)
        access.Disconnect()
        Assert.StartsWith("SQL実行時に異常が発生しました[", Answers.Messages.Single())
    End Sub
End Class
