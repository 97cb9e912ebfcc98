' Collects log lines in the public StringBuilder logb and writes them in one pass to
' Balance_TableTemp.log in the executable's folder. LogHead, LogSet and LogTail append timestamped
' text through the inherited GetDateTime. LogSwitch then rotates the file by size and writes the
' buffer through a FileLogTraceListener. display opens the current log with its associated
' program.
Option Strict On

Imports System.IO
Imports Microsoft.VisualBasic.Logging

Public Class LoggingSaveClass
    Inherits GetDateTimeClass

    Dim fname As String = "Balance_TableTemp"
    ''' <summary>
    ''' The log and its rotated files lie in the executable's folder, where the listener writes,
    ''' whatever the current directory.
    ''' </summary>
    Dim logdir As String = Application.StartupPath
    Dim logfile As String = Path.Combine(logdir, String.Format("{0}.log", fname))
    Public logb As New System.Text.StringBuilder()
    Public Sub LogHead(ByVal Zumenfile As String, ByVal Partsfile As String)
        logb.AppendFormat("********** {0} 変換開始 **********{1}", GetDateTime(), ControlChars.NewLine)

        logb.AppendFormat("図面フォルダ {0} {1}", Zumenfile, ControlChars.NewLine)
        logb.AppendFormat("部品フォルダ {0} {1}", Partsfile, ControlChars.NewLine)


        logb.AppendFormat("**************************************************{0}", ControlChars.NewLine)
    End Sub

    Public Sub LogTail()
        logb.AppendFormat("********** {0} 変換終了 **********{1}", GetDateTime(), ControlChars.NewLine)
    End Sub

    Public Sub LogSet(ByVal log As String)
        If log.Length > 0 Then
            logb.AppendFormat("{0}{1}{2}", GetDateTime(), log, ControlChars.NewLine)
        End If
    End Sub

    Public Sub LogSwitch()
        If logb.Length > 0 Then
            ' Rotation runs before the listener opens the file, so an oversized log is moved aside
            ' and the buffer goes to a new file. logb is not cleared here.
            LogRotate()
            Using trace As New FileLogTraceListener()
                trace.Location = LogFileLocation.ExecutableDirectory
                trace.BaseFileName = fname

                '▼出力先に書き込む処理
                trace.Write(logb)

                'バッファにキャッシュされた値を書き込む
                trace.Flush()
            End Using
        End If

    End Sub

    Private Function LogRotate() As Boolean
        Try
            If File.Exists(logfile) Then
                Dim fs As New System.IO.FileInfo(logfile)
                ' Gives the size in megabytes as a Double. For example, 15,728,640 bytes gives 15,
                ' which exceeds 10 and triggers rotation.
                Dim size = fs.Length / 1024 / 1024
                Dim rotateFile01 As String
                If size > 10 Then
                    'ローテートファイルの01を削除
                    rotateFile01 = Path.Combine(logdir, String.Format("{0}_01.log", fname))
                    If File.Exists(rotateFile01) Then
                        File.Delete(rotateFile01)
                    End If
                    Dim lognum As String = ""
                    Dim lognumbef As String = ""
                    Dim fpath As String = ""
                    Dim fpathbef As String = ""
                    ' Shifts each numbered file down one slot, from _02 becoming _01 up to _09
                    ' becoming _08. _01 was deleted first, so the first move has room.
                    For num As Integer = 2 To 9
                        lognum = num.ToString

                        lognum = lognum.PadLeft(2, "0"c)

                        lognumbef = (num - 1).ToString

                        lognumbef = lognumbef.PadLeft(2, "0"c)

                        '0pad
                        fpath = Path.Combine(logdir, String.Format("{0}_{1}.log", fname, lognum))
                        fpathbef = Path.Combine(logdir, String.Format("{0}_{1}.log", fname, lognumbef))

                        If File.Exists(fpath) Then
                            File.Move(fpath, fpathbef)
                        End If


                    Next
                    ' The current log becomes _09, so _09 holds the newest archive and _01 the
                    ' oldest, nine at most.
                    fpath = logfile
                    fpathbef = Path.Combine(logdir, String.Format("{0}_09.log", fname))
                    If File.Exists(fpath) Then
                        File.Move(fpath, fpathbef)
                    End If

                End If
            End If
        Catch ex As Exception
            ' Any file error stops rotation and returns False. LogSwitch ignores the result and
            ' writes anyway.
            Return False
        End Try

        Return True
    End Function

    Public Function display() As Boolean
        Dim result As Boolean = False

        If File.Exists(logfile) Then
            ' Opens the file with the program associated with .log. When no log exists yet,
            ' nothing happens and the result is False.
            System.Diagnostics.Process.Start(logfile)
            result = True
        Else
            result = False
        End If

        Return result
    End Function

End Class
