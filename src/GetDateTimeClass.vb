''' <summary>
''' ログ行の先頭に付ける日時文字列を返す。
''' </summary>
Public Class GetDateTimeClass

    '現在の日時を文字列で取得する
    Public Function GetDateTime() As String
        ' HH gives 00 to 23, and '/' prints the current culture's date separator.
        Return Now.ToString("yyyy/MM/dd HH:mm:ss")
    End Function

End Class
