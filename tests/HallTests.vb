Imports System.Reflection
Imports System.Threading
Imports BalanceTable

''' <summary>
''' Tab 各種情報 with the web stand-in (tests/run points http_proxy at it). The two buttons are
''' disabled by the designer, so their handlers are called as the buttons would call them.
''' </summary>
Public Class HallTests
    Inherits ProgramTest

    Private Const Sakura As String = "http://www.p-world.co.jp/tokyo/sakura.htm"

    ''' <summary>
    ''' Invokes a non-public instance handler by name, passing the form as sender and
    ''' EventArgs.Empty as a Click event would; a misspelled name makes GetMethod return Nothing and
    ''' the call fail.
    ''' </summary>
    Private Shared Sub Handle(ByVal main As Global.BalanceTable.BalanceTable, ByVal handler As String)
        GetType(Global.BalanceTable.BalanceTable).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main, {main, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub HallFindKeepsTheFoundHallPage()
        Dim main = OpenMain()
        main.TabControl.SelectedIndex = 2
        main.FindWord.Text = "新宿 さくら"
        Handle(main, "HallFind_Click")
        Assert.Equal(Sakura, main.FindHallUrl.Text)
        main.FindWord.Text = "新宿 梅田"
        Handle(main, "HallFind_Click")
        ' A second search that finds no hall replaces the earlier URL with the failure text rather
        ' than keeping it.
        Assert.Equal("URL取得に失敗しました", main.FindHallUrl.Text)
    End Sub

    <Fact>
    Public Sub HallInfoGetFillsInfohallWithTheCrMachines()
        Dim main = OpenMain()
        main.TabControl.SelectedIndex = 2
        Assert.Equal({"未取得です", "未取得です"}, {main.FindHallUrl.Text, main.HallUrlGetDate.Text})
        main.FindHallUrl.Text = Sakura
        ' The Yes is queued before the click because the confirmation box is modal, and the
        ' handler does not return until the Answerer's timer presses it.
        Answers.Reply(Answerer.Press("Yes"))
        Handle(main, "HallInfoGet_Click")
        Dim worker As Thread = CType(GetType(Global.BalanceTable.BalanceTable).GetField("t", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main), Thread)
        ' WaitFor pumps window messages while polling, with a 60-second limit; DoEvents then
        ' handles what is left before the button caption is checked.
        Answerer.WaitFor(Function() Not worker.IsAlive)
        Application.DoEvents()
        Assert.Equal("情報を取得する", main.HallInfoGet.Text)

        Dim access As New AccessMdbClass
        access.Connect()
        ' Every column of each row is joined with semicolons, in No order, so one string compares
        ' a whole record.
        Dim rows = From r As DataRow In access.ExecuteSql("SELECT * FROM Infohall ORDER BY No").Rows Select String.Join(";", r.ItemArray)
        access.Disconnect()
        ' Two rows are expected, both CR machines, with the same half-width forms as the parsed
        ' records in the last test.
        Assert.Equal({"1;CR花火物語;花火産業;10ｶｳﾝﾄ;1/319.7&1/31.9;0/100;16回;65%",
                      "2;CRうみまつり;海山工業;9ｶｳﾝﾄ;1/349.9&1/34.9;100/100;15回;80%"}, rows)

        Dim url As String = Nothing, fetched As String = Nothing
        ' And, not AndAlso, so both getters run and fill url and fetched even when the first one
        ' fails.
        Assert.True(New iniReadWriteClass().iniSearchUrlGet(url) And New iniReadWriteClass().iniSearchUrlDateGet(fetched))
        Assert.Equal({Sakura, main.HallUrlGetDate.Text}, {url, fetched})

        main.TabControl.SelectedIndex = 0
        main.FindHallUrl.Text = ""
        ' Leaving the tab and coming back refills the cleared URL box and the date from the
        ' settings file, and the grid from Infohall.
        main.TabControl.SelectedIndex = 2
        Assert.Equal({Sakura, fetched}, {main.FindHallUrl.Text, main.HallUrlGetDate.Text})
        Assert.Equal({"CR花火物語", "CRうみまつり"}, From r As DataGridViewRow In main.InfoDataGridView.Rows Select r.Cells("機種名").Value)
        ' The confirmation was the only message box; the fetch itself raised none.
        Assert.Equal({"ホール情報を取得しますか？"}, Answers.Messages)
    End Sub

    <Fact>
    Public Sub HallInfoGetWithoutAUrlStops()
        Dim main = OpenMain()
        main.FindHallUrl.Text = ""
        Answers.Reply(Answerer.Press("Yes"))
        Handle(main, "HallInfoGet_Click")
        Assert.Equal({"ホール情報を取得しますか？", "ホールＵＲＬが取得できていません"}, Answers.Messages)
    End Sub

    <Fact>
    Public Sub MachineLinesAreParsedByTheirMarkers()
        Dim lines As String = String.Join(vbCrLf, {
            """description"" content=""CR後方の設置店検索"":CR後方,:メーカーA,:賞球3,:5カウント,:399.6&amp;39.9,:10/10,:12回,:継続率 50%,",
            """description"" content=""CR両方の設置店検索"":CR両方,:メーカーB,:7カウント,:1/199&amp;1/19,:0/50 回転,:8回,:継続率 40% 連チャン率 75%,",
            """description"" content=""ぱちんこ甲の設置店検索"":甲,:メーカーC,:7カウント,:1/99&amp;1/9,:0/50 回転,:8回,",
            """description"" content=""CR短いの設置店検索"":CR短い,:メーカーD,",
            """description"" content=""CR両方の設置店検索"":CR両方,:メーカーB,:7カウント,:1/199&amp;1/19,:0/50 回転,:8回,:継続率 40% 連チャン率 75%,"})
        Using form As New Global.BalanceTable.BalanceTable
            ' Five lines give two records: 賞球3 is dropped, 連チャン率 75% wins over 継続率 40%, full-width
            ' katakana turns half-width, &amp; becomes & and " 回転" is cut; the 甲 and CR短い lines
            ' give nothing, and the repeated CR両方 line appears once.
            Dim records = GetType(Global.BalanceTable.BalanceTable).GetMethod("Infotable_makesub", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {lines})
            Assert.Equal({"CR後方;ﾒｰｶｰA;5ｶｳﾝﾄ;399.6&39.9;10/10;12回;50%", "CR両方;ﾒｰｶｰB;7ｶｳﾝﾄ;1/199&1/19;0/50;8回;75%"}, records)
        End Using
    End Sub
End Class
