Imports System.Windows.Forms.DataVisualization.Charting
Imports BalanceTable

''' <summary>
''' The graphs of display month 2010/03 with two days in Balancetbl: 03/01 (money 10000→5000,
''' card 1 0→1500, card 2 0→0) and 03/03 (10000→20000, 1500→2500, 0→500).
''' </summary>
Public Class ChartTests
    Inherits ProgramTest

    ''' <summary>
    ''' Both rows go in through the program's own access class before each test opens the form. The
    ''' values follow Balancetbl's column order: Hiduke, then the before and after pairs.
    ''' </summary>
    Public Sub New()
        Dim access As New AccessMdbClass
        access.Connect()
        access.ExecuteSql("insert into Balancetbl values('2010/03/01','10000','5000','0','1500','0','0')")
        access.ExecuteSql("insert into Balancetbl values('2010/03/03','10000','20000','1500','2500','0','500')")
        access.Disconnect()
    End Sub

    ' The distinct points of the chart's table: x and the named y columns, as text.
    Private Shared Function Points(ByVal chart As Chart, ParamArray columns() As String) As String()
        ' Distinct folds identical rows into one, so the assertions don't depend on how many rows
        ' share a point.
        Return (From r As DataRow In CType(chart.DataSource, DataTable).Rows
                Select String.Join(",", {r("x")}.Concat(From c In columns Select r(c)))).Distinct().ToArray()
    End Function

    <Fact>
    Public Sub MonthlyGraphsShowMoneyAndStackedBallsPerDay()
        Call New iniReadWriteClass().iniGraphDispYmSet("2010/03")
        Dim main = OpenMain()
        ' y1 is AfterMoney minus BeforeMoney: 5000 - 10000 = -5000 on day 1, and 20000 - 10000 =
        ' 10000 on day 3.
        Assert.Equal({"1,-5000", "3,10000"}, Points(main.LChart, "y1"))
        Assert.Equal("y1", main.LChart.Series(0).YValueMembers)
        ' The ball series are per-day changes. Card 1 gives 1500 - 0 = 1500 and then 2500 - 1500 =
        ' 1000; card 2 gives 0 and then 500 - 0 = 500.
        Assert.Equal({"1,1500,0", "3,1000,500"}, Points(main.BChart, "y1", "y2"))
        Assert.All(main.BChart.Series, Sub(s) Assert.Equal(SeriesChartType.StackedColumn, s.ChartType))
        Assert.Equal(32.0, main.LChart.ChartAreas(0).AxisX.Maximum)
    End Sub

    <Fact>
    Public Sub YearlyGraphByDateAndByWeekday()
        Call New iniReadWriteClass().iniGraphDispYmSet("2010/03")
        Dim main = OpenMain()
        main.TabControl.SelectedIndex = 3
        Dim chart As Chart = main.DYChart
        ' With display month 2010/03, the March values sit in y3, while y2 is empty on every row.
        Assert.Equal({"1,-5000", "3,10000"}, Points(chart, "y3"))
        Assert.All(CType(chart.DataSource, DataTable).Rows.Cast(Of DataRow), Sub(r) Assert.True(r.IsNull("y2")))
        Assert.Equal(32.0, chart.ChartAreas(0).AxisX.Maximum)
        Assert.Equal("収支金額(2010)年", chart.Titles.Single().Text)
        Assert.Equal(Enumerable.Range(1, 12).Select(Function(m) m & "月"), From s In chart.Series Select s.LegendText)
        Assert.False(main.YoubiLabel.Visible)

        main.曜日毎で表示ToolStripMenuItem.PerformClick()
        ' By weekday, x is the weekday number with Sunday as 1: 2010/03/01, a Monday, gives 2, and
        ' 03/03, a Wednesday, gives 4.
        Assert.Equal({"2,-5000", "4,10000"}, Points(chart, "y3"))
        Assert.Equal(8.0, chart.ChartAreas(0).AxisX.Maximum)
        Assert.True(main.YoubiLabel.Visible)
    End Sub

    <Fact>
    Public Sub AMonthWithoutDaysLeavesTheSeriesEmpty()
        Call New iniReadWriteClass().iniGraphDispYmSet("2010/04")
        Dim main = OpenMain()
        ' April has no rows, so no table is bound and the single series has no y member.
        Assert.Null(main.LChart.DataSource)
        Assert.Equal("", main.LChart.Series.Single().YValueMembers)
        Assert.Null(main.BChart.DataSource)
    End Sub
End Class
