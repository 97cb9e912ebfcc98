Imports System.Reflection

''' <summary>
''' Answers the program's modal windows the way a user would: each message box or dialog that
''' opens gets the next queued step; a message box without one gets its last button. The text of
''' every message box is kept in Messages.
''' </summary>
Friend Class Answerer
    Implements IDisposable

    Friend ReadOnly Messages As New List(Of String)
    Private ReadOnly steps As New Queue(Of Action(Of Form))
    Private ReadOnly seen As New HashSet(Of Form)
    Private WithEvents timer As New Timer With {.Interval = 20, .Enabled = True}

    Friend Sub Reply(ParamArray actions() As Action(Of Form))
        For Each act As Action(Of Form) In actions
            steps.Enqueue(act)
        Next
    End Sub

    Friend Shared Function Press(ByVal text As String) As Action(Of Form)
        Return Sub(f) f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Function

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) Not x.IsDisposed).ToList()
            If f.Modal AndAlso f.Visible AndAlso seen.Add(f) Then
                Dim isMessage As Boolean = f.GetType().Name = "MessageBoxForm"
                If isMessage Then
                    Messages.Add(CStr(f.GetType().GetProperty("UIAMessage", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f, Nothing)))
                End If
                Dim act As Action(Of Form) = Sub(x) x.Close()
                If steps.Count > 0 Then
                    act = steps.Dequeue()
                ElseIf isMessage Then
                    act = Press(f.Controls.OfType(Of Button)().Last().Text)
                End If
                f.BeginInvoke(act, f)
            End If
        Next
    End Sub

    ' Waits, handling the window messages, until done is true.
    Friend Shared Sub WaitFor(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 60)
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until done()
            If Now > limit Then
                Throw New TimeoutException()
            End If
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class

''' <summary>
''' Base of the tests that run the program: each starts from no db1.mdb and no BalanceTable.ini
''' in the program's folder, and ends with its windows closed (the closing question answered Yes).
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Friend ReadOnly Answers As New Answerer

    Protected Sub New()
        File.Delete(Beside("db1.mdb"))
        File.Delete(Beside("BalanceTable.ini"))
    End Sub

    Friend Shared Function Beside(ByVal name As String) As String
        Return Path.Combine(Application.StartupPath, name)
    End Function

    ' Opens the main window as My.Application does: its default instance, shown. The error table
    ' is emptied first, as in a new process, since each start registers its codes again.
    Friend Function OpenMain() As Global.BalanceTable.BalanceTable
        ErrorTable.Clear()
        Dim main As Global.BalanceTable.BalanceTable = Global.BalanceTable.My.MyProject.Forms.BalanceTable
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    Private Class ErrorTable
        Inherits Global.BalanceTable.ErrCodeClass

        Friend Shared Sub Clear()
            Errtable.Clear()
        End Sub
    End Class

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) Not x.IsDisposed).ToList()
            Answers.Reply(Answerer.Press("Yes"))
            f.Close()
        Next
        Answers.Dispose()
    End Sub
End Class
