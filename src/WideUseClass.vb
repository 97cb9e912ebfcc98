Imports System.Text.RegularExpressions

''' <summary>
''' 画面から共通で使う日付・数値・文字列の処理。
''' </summary>
Public Class WideUseClass

    '年・月・日が実在する日付かどうか
    Public Shared Function IsDate(ByVal year As Integer, ByVal month As Integer, ByVal day As Integer) As Boolean
        ' The range checks come first because Date.DaysInMonth throws for a year outside 1 to 9999
        ' or a month outside 1 to 12. For example, 2011/2/29 gives False and 2012/2/29 gives True.
        If year < 1 OrElse year > 9999 OrElse month < 1 OrElse month > 12 OrElse day < 1 Then
            Return False
        End If
        Return day <= Date.DaysInMonth(year, month)
    End Function

    '指定した小数桁で四捨五入する(0.5は0から遠い方へ)
    Public Shared Function ToHalfAdjust(ByVal value As Double, ByVal digits As Integer) As Double
        ' For example, -2.5 at 0 digits gives -3, where Math.Round's default banker's rounding
        ' gives -2.
        Return Math.Round(value, digits, MidpointRounding.AwayFromZero)
    End Function

    '指定した日付の月の最終日
    Public Shared Function GetEndDate(ByVal dt As Date) As Date
        Return New Date(dt.Year, dt.Month, Date.DaysInMonth(dt.Year, dt.Month))
    End Function

    '正規表現に最初に一致した文字列全体(一致しなければ空文字)
    Public Function exgfind(ByVal text As String, ByVal pattern As String) As String
        Return Regex.Match(text, pattern).Value
    End Function

End Class
