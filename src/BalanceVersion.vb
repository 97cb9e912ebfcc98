''' <summary>
''' Shows a fixed-size version dialog whose UpdateDate label gets the executable's last-write time
''' on load, and closes when FormClose is clicked.
''' </summary>
Public Class BalanceVersion

    Private Sub BalanceVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        ' ウインドウのサイズ変更の禁止
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle

        GetExeDate()

    End Sub


    Private Sub GetExeDate()
        Try
            Dim fif As New System.IO.FileInfo(Application.ExecutablePath)

            ' Only the placeholder text is replaced, so if the label no longer contains it the
            ' text stays as it is. Any failure shows the E15 error.
            Me.UpdateDate.Text = Me.UpdateDate.Text.Replace("200x年xx月xx日 xx:xx:xx", fif.LastWriteTime.ToString())

        Catch ex As Exception
            Dim errm As New ErrMsgClass
            errm.errMsg("E15", "OUT")
        End Try
    End Sub

    Private Sub FormClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormClose.Click
        Me.Close()
    End Sub

End Class
