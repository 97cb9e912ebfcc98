''' <summary>
''' Keeps a shared table of message codes and turns codes into message boxes. Initial fills the
''' table and must run before any lookup, or every code resolves to NOTFOUND. ErrMsgClass.errMsg
''' clears the inherited naiyo and lets SetErrMongon fill it from the table and take the box type
''' from the code's first letter. It then builds the text and passes it to ErrMsgSub, which shows
''' the box.
''' </summary>
Public Class ErrCodeClass
    Protected naiyo As String

#Region "エラーコード管理"
    ''' <summary>
    ''' Shared by all instances and subclasses, so one Initial call serves every ErrMsgClass object.
    ''' </summary>
    Protected Shared Errtable As New Hashtable
    Protected Function ErrCode2Msg(ByVal key As String) As String
        If Not (key = "") Then
            If Errtable.ContainsKey(key) Then
                Return Errtable(key).ToString
            End If
        End If
        Return "NOTFOUND"
    End Function

#End Region

#Region "Errorコードマスター登録"
    ''' <summary>
    ''' Hashtable.Add throws an ArgumentException on a duplicate key, so this must be called only
    ''' once.
    ''' </summary>
    Public Shared Sub Initial()
        Errtable.Add("E01", "対象ファイルが存在しません")

        Errtable.Add("E02", "Iniファイル読込時に異常が発生しました")
        Errtable.Add("E03", "Iniファイル保存時に異常が発生しました")

        Errtable.Add("E04", "ホール情報の取得時に異常が発生しました")

        Errtable.Add("E08", "BalanceTableはすでに起動しています")
        Errtable.Add("E09", "使用可能な.NET Frameworkがインストールされていません")

        Errtable.Add("E10", "選択されていません")

        Errtable.Add("E11", "SQL実行時に異常が発生しました")

        Errtable.Add("E15", "実行ファイルの作成日時が取得できませんでした")

        Errtable.Add("W01", "Iniファイルが存在しません")

        Errtable.Add("I01", "初期設定を行います。" + ControlChars.NewLine + _
            "「設定を保存する」ボタンを押して、Iniファイルを作成してください")

    End Sub
#End Region

End Class

'
' ErrMsg系クラス
'
Public Class ErrMsgClass
    Inherits ErrCodeClass

    '■メッセージ確認処理
    ' メッセージ確認
    Public Sub errMsg(ByVal ErrCode As String, Optional ByVal optio_msg As String = "", _
                      Optional ByVal optio_msg2 As String = "")
        Dim type As String

        '　初期化------
        naiyo = ""

        ' The first letter chooses the box: E15 gives an error box with its table text.
        type = SetErrMongon(ErrCode)

        'オプションメッセージ設定
        'OUTの場合はオプションメッセージ無しのメッセージ+オプションメッセージ出力
        'ADDの場合はオプションメッセージありのメッセージ+オプションメッセージ出力
        If naiyo.Equals("") OrElse naiyo.Equals("NOTFOUND") Then
            ' A code longer than three characters is shown as the code itself in an error box. For
            ' example, E150 with ADD and x displays E150[x]. An unknown code of three characters
            ' or fewer shows nothing.
            If Not ErrCode.Equals("") AndAlso ErrCode.Length > 3 Then
                Dim str As String = ErrCode
                type = "E"

                If optio_msg.Equals("ADD") Then
                    str = String.Format("{0}[{1}]", str, optio_msg2)
                End If

                If optio_msg.Equals("OUT") _
                    Or optio_msg.Equals("ADD") Then
                    ErrMsgSub(type, str)
                End If
            End If
        Else
            Dim str As String = naiyo
            ' Even when a long code has a table entry, the code text replaces the message.
            If ErrCode.Length > 3 Then
                str = ErrCode
                type = "E"
            End If

            '設定されたメッセージか、もしくは設定されたもの＋オプションを
            'メッセージ出力に設定します
            If optio_msg.Equals("ADD") Then
                str = String.Format("{0}[{1}]", str, optio_msg2)
            End If

            'メッセージ出力時にはメッセージ出力
            If optio_msg.Equals("OUT") _
                Or optio_msg.Equals("ADD") Then
                ErrMsgSub(type, str)
            End If
        End If

    End Sub

    '内部メッセージ出力処理
    Private Sub ErrMsgSub(ByVal type As String, ByVal str As String)

        Dim midashi As String
        ' Any type other than I, E or W, such as a code starting with another letter, shows no
        ' box.
        If type.Equals("I") Then
            midashi = "情報"
            MessageBox.Show(str, midashi, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information, _
                            MessageBoxDefaultButton.Button1)
        ElseIf type.Equals("E") Then
            midashi = "エラー"
            MessageBox.Show(str, midashi, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error, _
                            MessageBoxDefaultButton.Button1)
        ElseIf type.Equals("W") Then
            midashi = "警告"
            MessageBox.Show(str, midashi, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning, _
                            MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Stores ErrStr in naiyo and can show it as an error. errMsg clears naiyo on entry, so a later
    ''' errMsg call does not pick up this text.
    ''' </summary>
    Public Sub errSetMsg(ByVal ErrStr As String, Optional ByVal optio_msg As String = "")

        If Not ErrStr.Equals("") Then
            naiyo = ErrStr

            If optio_msg.Equals("OUT") Then
                ErrMsgSub("E", naiyo)
            End If
        End If

    End Sub

    Private Function SetErrMongon(ByVal ErrCode As String) As String
        Dim dispnom As String = "I"
        ' Codes shorter than three characters skip the lookup, leaving naiyo empty and the type I.
        If ErrCode.Length >= 3 Then

            naiyo = ErrCode2Msg(ErrCode)
            dispnom = ErrCode.Substring(0, 1)
        End If

        Return dispnom
    End Function

End Class
