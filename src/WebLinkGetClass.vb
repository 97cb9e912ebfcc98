Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' WEBページを取得し、リンクや機種情報を取り出す。
''' pagetypeはページの種類: 3=検索結果ページ(UTF-8)、2=ホールサイトのページ(Shift_JIS)
''' </summary>
Public Class WebLinkGetClass

    'aタグのhref
    Private Const HREF_PATTERN As String = "<a\s[^>]*?href\s*=\s*[""']?([^""'\s>]+)"

    ' ページ種類3: 検索サイト以外の絶対URLのリンク(なければ空文字1件)
    ' ページ種類2: 機種情報1行(description + tdごとに「:」+テキスト「,」区切り)
    Public Function UrlLinkGet(ByVal url As String, ByVal pagetype As Integer) As String()
        ' The page is downloaded once, and pagetype chooses both its text encoding in PageGet and
        ' which of the two parsing branches below runs.
        Dim html As String = PageGet(url, pagetype)
        Dim links As New ArrayList

        If pagetype = 3 Then
            ' Links are compared by host only, so any link back to the searched site is dropped,
            ' whatever its path.
            Dim myhost As String = New Uri(url).Host
            For Each m As Match In Regex.Matches(html, HREF_PATTERN, RegexOptions.IgnoreCase)
                Dim link As String = m.Groups(1).Value
                ' Relative, https and upper-case HTTP hrefs fail StartsWith, so New Uri only sees
                ' absolute http addresses.
                If link.StartsWith("http://") AndAlso Not New Uri(link).Host.Equals(myhost) Then
                    links.Add(link)
                End If
            Next
        Else
            Dim sb As New StringBuilder
            ' Group 1 runs from the quoted "description" to the end of the tag, so <meta
            ' name="description" content="abc"> yields "description" content="abc". With no such
            ' tag, the line starts empty.
            sb.Append(Regex.Match(html, "<meta\s[^>]*?(""description""[^>]*?)\s*/?>", RegexOptions.IgnoreCase).Groups(1).Value)
            ' Each cell adds ':' and then each of its non-blank text pieces followed by ','. For
            ' example, <td>A<br>B</td> gives ":A,B,".
            For Each m As Match In Regex.Matches(html, "<td[^>]*>(.*?)</td>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                sb.Append(":")
                For Each piece As String In Regex.Split(m.Groups(1).Value, "<[^>]*>")
                    If piece.Trim.Length > 0 Then
                        sb.Append(piece.Trim).Append(",")
                    End If
                Next
            Next
            links.Add(sb.ToString)
        End If

        ' Callers always get at least one element: an empty string when no link qualified.
        If links.Count = 0 Then
            links.Add("")
        End If
        Return CType(links.ToArray(GetType(String)), String())
    End Function

    ' filterを含むリンクをページの記述どおりにタブ区切りで返す(重複も含む)
    Public Function NewFileNameGet(ByVal url As String, ByVal filter As String, ByVal pagetype As Integer) As String
        Dim links As New ArrayList
        For Each m As Match In Regex.Matches(PageGet(url, pagetype), HREF_PATTERN, RegexOptions.IgnoreCase)
            If m.Groups(1).Value.Contains(filter) Then
                links.Add(m.Groups(1).Value)
            End If
        Next
        Return String.Join(vbTab, CType(links.ToArray(GetType(String)), String()))
    End Function

    'ページを取得する
    Private Function PageGet(ByVal url As String, ByVal pagetype As Integer) As String
        Using client As New WebClient
            If pagetype = 3 Then
                client.Encoding = Encoding.UTF8
            Else
                ' Every pagetype other than 3, not only 2, is read as Shift_JIS.
                client.Encoding = Encoding.GetEncoding("shift_jis")
            End If
            Return client.DownloadString(url)
        End Using
    End Function

End Class
