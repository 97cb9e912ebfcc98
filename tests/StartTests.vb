Imports Microsoft.Win32

Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub OpensOnTheGraphTabWithTheSavedMonthOrThisMonth()
        Dim main = OpenMain()
        Assert.Equal(0, main.TabControl.SelectedIndex)
        ' With no settings file the display month is the current one.
        Assert.Equal(Today.ToString("yyyy年MM月"), main.DispYm.Text)
        Answers.Reply(Answerer.Press("Yes"))
        main.Close()

        ' Call is needed to use a method of a new object as a statement; the month saved here is
        ' read when the window opens again.
        Call New Global.BalanceTable.iniReadWriteClass().iniGraphDispYmSet("2010/03")
        main = OpenMain()
        Assert.Equal(0, main.TabControl.SelectedIndex)
        Assert.Equal("2010年03月", main.DispYm.Text)
        ' Opening either way showed no message box; only the closing questions were asked.
        Assert.Empty(Answers.Messages.Where(Function(m) m <> "終了しますか？"))
    End Sub

    <Fact>
    Public Sub WithoutAFrameworkFolderTheStartReportsE09AndEnds()
        ' CreateSubKey opens the key for writing, and InstallRoot is pointed at an empty folder
        ' and put back in Finally.
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\.NETFramework")
        Dim installRoot As Object = key.GetValue("InstallRoot")
        Dim empty As String = Path.Combine(Path.GetTempPath(), "no-framework")
        Directory.CreateDirectory(empty)
        key.SetValue("InstallRoot", empty)
        Try
            Dim main = OpenMain()
            ' The window closes itself after reporting, so the test waits up to 10 seconds for it
            ' to be disposed; the error box gets its default button.
            Answerer.WaitFor(Function() main.IsDisposed, 10)
            Assert.Equal({"使用可能な.NET Frameworkがインストールされていません"}, Answers.Messages)
        Finally
            key.SetValue("InstallRoot", installRoot)
        End Try
    End Sub

    <Fact>
    Public Sub ClosingAsksAndNoKeepsTheWindowOpen()
        Dim main = OpenMain()
        Answers.Reply(Answerer.Press("No"))
        main.Close()
        ' Answering No cancels the close, so the form is neither closed nor disposed.
        Assert.False(main.IsDisposed)
        Answers.Reply(Answerer.Press("Yes"))
        main.Close()
        Assert.True(main.IsDisposed)
        Assert.Equal({"終了しますか？", "終了しますか？"}, Answers.Messages)
    End Sub

    <Fact>
    Public Sub AlwaysOnTopTogglesTopMost()
        Dim main = OpenMain()
        main.常に手前に表示ToolStripMenuItem.PerformClick()
        Assert.True(main.TopMost)
        main.常に手前に表示ToolStripMenuItem.PerformClick()
        Assert.False(main.TopMost)
    End Sub

    <Fact>
    Public Sub VersionDialogShowsTheProgramFileTime()
        Dim main = OpenMain()
        Dim shown As String = Nothing
        Answers.Reply(Sub(f)
                          ' The step closes the version dialog itself, because a queued step
                          ' replaces the Answerer's default Close.
                          shown = CType(f, Global.BalanceTable.BalanceVersion).UpdateDate.Text
                          f.Close()
                      End Sub)
        main.BalanceTableのバージョン情報ToolStripMenuItem1.PerformClick()
        ' Compared with the default ToString of the executable's last write time.
        Assert.Equal(New FileInfo(Application.ExecutablePath).LastWriteTime.ToString(), shown)
    End Sub

    <Fact>
    Public Sub ExitMenuAsksAndEnds()
        Dim main = OpenMain()
        ' Every window still listed is asked; an earlier test's may be among them.
        Answers.Reply(Answerer.Press("Yes"), Answerer.Press("Yes"))
        main.終了ToolStripMenuItem.PerformClick()
        Assert.False(main.Visible)
        Assert.DoesNotContain(main, Application.OpenForms.Cast(Of Form))
        Assert.NotEmpty(Answers.Messages)
        Assert.All(Answers.Messages, Sub(m) Assert.Equal("終了しますか？", m))
    End Sub

    <Fact>
    Public Sub HelpOpensTheHelpPageWithTheDesktopsOpener()
        Dim bin As String = Path.Combine(Path.GetTempPath(), "opener")
        Dim log As String = Path.Combine(bin, "opened")
        Directory.CreateDirectory(bin)
        File.Delete(log)
        ' A shell script named xdg-open records its working folder and arguments in the log, and
        ' it is put first on PATH with the Unix ":" separator.
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$PWD $*"" > " & log & vbLf)
        ' Shell waits for chmod, so the script is executable before the menu click.
        Shell("chmod +x " & Path.Combine(bin, "xdg-open"), AppWinStyle.Hide, True)
        Dim searchPath As String = Environment.GetEnvironmentVariable("PATH")
        Dim folder As String = Path.GetDirectoryName(GetType(Global.BalanceTable.BalanceTable).Assembly.Location)
        Environment.SetEnvironmentVariable("PATH", bin & ":" & searchPath)
        ' The opener is expected to run in the program folder, where the relative
        ' ./html/index.html resolves.
        Environment.CurrentDirectory = folder
        Try
            OpenMain().使い方ToolStripMenuItem1.PerformClick()
            ' echo ends its line with a newline, so a trailing vbLf shows the script has finished
            ' writing.
            Answerer.WaitFor(Function() File.Exists(log) AndAlso File.ReadAllText(log).EndsWith(vbLf), 10)
        Finally
            Environment.SetEnvironmentVariable("PATH", searchPath)
        End Try
        Assert.Equal(folder & " ./html/index.html", File.ReadAllText(log).TrimEnd())
        Assert.True(File.Exists(Path.Combine(folder, "html", "index.html")))
    End Sub
End Class
