Imports BalanceTable

''' <summary>
''' The log is written beside the program, which is also its working folder when started.
''' </summary>
Public Class LoggingSaveClassTests
    Private ReadOnly logfile As String = Path.Combine(Application.StartupPath, "Balance_TableTemp.log")
    Private ReadOnly rotated As String = Path.Combine(Application.StartupPath, "Balance_TableTemp_09.log")

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every one; the log and its
    ''' moved-aside copy are deleted so that sizes and line counts start from nothing.
    ''' </summary>
    Public Sub New()
        Environment.CurrentDirectory = Application.StartupPath
        File.Delete(logfile)
        File.Delete(rotated)
    End Sub

    <Fact>
    Public Sub LogSwitchWritesHeadBodyAndTail()
        Dim log As New LoggingSaveClass
        log.LogHead("zumen", "parts")
        log.LogSet("body line")
        log.LogTail()
        log.LogSwitch()
        Dim lines() As String = File.ReadAllLines(logfile)
        ' Six lines in all: the start banner, the two folder lines, a rule of 50 asterisks, the
        ' body prefixed by its timestamp with no space, and the end banner.
        Assert.Matches("^\*{10} \d{4}/\d\d/\d\d \d\d:\d\d:\d\d 変換開始 \*{10}$", lines(0))
        Assert.Equal({"図面フォルダ zumen ", "部品フォルダ parts ", New String("*"c, 50)}, lines.Skip(1).Take(3))
        Assert.Matches("^\d{4}/\d\d/\d\d \d\d:\d\d:\d\dbody line$", lines(4))
        Assert.Matches("変換終了 \*{10}$", lines(5))
    End Sub

    <Fact>
    Public Sub ALogOverTenMebibytesIsMovedAsideFirst()
        ' The array bound is 10 MiB, so the file holds 10,485,761 bytes, one over the limit; this
        ' is why the length of the moved file below has +1.
        File.WriteAllBytes(logfile, New Byte(10 * 1024 * 1024) {})
        Dim log As New LoggingSaveClass
        log.LogSet("new text")
        log.LogSwitch()
        Assert.Equal(10 * 1024 * 1024 + 1, New FileInfo(rotated).Length)
        Assert.EndsWith("new text", File.ReadAllText(logfile).TrimEnd())
        Assert.Single(File.ReadAllLines(logfile))
    End Sub
End Class
