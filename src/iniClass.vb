' Wraps the Windows private profile API. IniClass reads and writes section and key strings in the
' file held in m_strIniFileName. iniReadWriteClass fixes that file to BalanceTable.ini beside the
' executable and adds typed accessors for the search URL, the fetch date and the graph settings.
' The public inifilepath takes effect only after setoutpathcopy copies it into the private path.
' Getters pass the sentinel default, so a missing key can be told apart and reported as False.
Option Strict On

Imports System.IO
Imports System.Text

Imports System.Runtime.InteropServices   '<---追加

Public Class IniClass
    Public inifilepath As String

    Private Declare Auto Function GetPrivateProfileString Lib "kernel32.dll" _
            (ByVal lpApplicationName As String, ByVal lpKeyName As String, _
            ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, _
            ByVal nSize As UInt32, ByVal lpFileName As String) As UInt32

    <DllImport("kernel32.dll", EntryPoint:="WritePrivateProfileString")> _
    Private Shared Function WritePrivateProfileString _
            (ByVal lpApplicationName As String, ByVal lpKeyName As String, _
            ByVal lpString As String, ByVal lpFilename As String) As Boolean
    End Function

    ''' <summary>
    ''' Values read back are limited by this buffer, and the API cuts longer ones to 255 characters
    ''' plus the terminator.
    ''' </summary>
    Private Const BUFF_LEN As Integer = 256
    Private m_strIniFileName As String

    Public Sub New(ByVal strIniFileName As String)
        m_strIniFileName = strIniFileName
    End Sub
    Public Sub New()
        ' Without a path argument, every read and write goes to this fixed file until
        ' setoutpathcopy replaces it.
        m_strIniFileName = "C:\default.ini"
    End Sub
    Public Sub Close()
        Finalize()
    End Sub

    Public Function GetIniString(ByVal lpszSection As String, _
        ByVal lpszEntry As String, Optional ByVal lpszDefault As String = Nothing) As String
        Dim strWRet As New StringBuilder(BUFF_LEN)
        ' When the section or key is missing, the API copies lpszDefault into the buffer, so the
        ' caller gets its own default back.
        GetPrivateProfileString(lpszSection, lpszEntry, lpszDefault, strWRet, _
        Convert.ToUInt32(strWRet.Capacity), m_strIniFileName)

        Return strWRet.ToString() 'String
    End Function

    Public Function SetIniString(ByVal lpszSection As String, ByVal lpszEntry As String, _
        ByVal lpszString As String) As Boolean
        Return WritePrivateProfileString(lpszSection, lpszEntry, lpszString, m_strIniFileName)
    End Function

    ''' <summary>
    ''' Must run after inifilepath is set, because changing inifilepath alone does not redirect
    ''' GetIniString or SetIniString.
    ''' </summary>
    Public Sub setoutpathcopy()
        m_strIniFileName = inifilepath
    End Sub

End Class

Class iniReadWriteClass
    Inherits IniClass

    ''' <summary>
    ''' Field initializers run before the constructor body, so inipath is ready when New copies it.
    ''' </summary>
    Dim inipath As String = String.Format("{0}\BalanceTable.ini", Application.StartupPath)

    Public Sub New()
        Me.inifilepath = inipath


        ' Without this call, the base class's default path would stay in use for every profile
        ' call.
        Me.setoutpathcopy()
    End Sub

    'iniファイルの存在チェック
    Public Function IniFileCheck() As Boolean

        ' Checks inifilepath, which equals the active path after construction.
        If File.Exists(Me.inifilepath) Then
            Return True
        Else
            Return False
        End If

    End Function
    '
    '検索URL設定
    '
    Public Sub iniSearchUrlSet(ByVal urlstr As String)
        ' Empty or Nothing input is skipped, so an existing entry is neither erased nor blanked.
        If Not String.IsNullOrEmpty(urlstr) Then
            SetIniString("検索結果ホールURL", "SearchURL", urlstr)
        End If
    End Sub
    '
    '検索URL取得
    '
    Public Function iniSearchUrlGet(ByRef val As String) As Boolean
        val = GetIniString("検索結果ホールURL", "SearchURL", "default")
        ' Returns False both for a missing key and for an empty value. A stored value that is
        ' literally default is also treated as missing, while val still receives the text that was
        ' read.
        If (val.CompareTo("default") = 0) OrElse (val.Length = 0) Then
            Return False
        End If
        Return True
    End Function
    '
    '検索URL取得日設定
    '
    Public Sub iniSearchUrlDateSet(ByVal datestr As String)
        If Not String.IsNullOrEmpty(datestr) Then
            SetIniString("検索結果ホール取得年月日", "FindDate", datestr)
        End If
    End Sub
    '
    '検索URL取得日取得
    '
    Public Function iniSearchUrlDateGet(ByRef datestr As String) As Boolean
        datestr = GetIniString("検索結果ホール取得年月日", "FindDate", "default")
        If (datestr.CompareTo("default") = 0) OrElse (datestr.Length = 0) Then
            Return False
        End If
        Return True
    End Function

    '
    'グラフ初期表示年月設定
    '
    Public Sub iniGraphDispYmSet(ByVal ymstr As String)
        If Not String.IsNullOrEmpty(ymstr) Then
            SetIniString("グラフ初期表示月", "GraphDispYm", ymstr)
        End If
    End Sub
    '
    'グラフ初期表示年月取得
    '
    Public Function iniGraphDispYmGet(ByRef val As String) As Boolean
        val = GetIniString("グラフ初期表示月", "GraphDispYm", "default")
        If (val.CompareTo("default") = 0) OrElse (val.Length = 0) Then
            Return False
        End If
        Return True
    End Function

    '
    'グラフ金額設定単位チェック設定
    '
    Public Sub iniGraphMoneyUnitChkSet(ByVal chkname As String, ByVal chkval As Boolean)
        ' Booleans are stored as on or off, with the check box name used as the key.
        If Not IsNothing(chkname) AndAlso chkname.Length > 0 Then
            If chkval = True Then
                SetIniString("グラフ金額設定単位", chkname, "on")
            Else
                SetIniString("グラフ金額設定単位", chkname, "off")
            End If
        End If
    End Sub
    '
    'グラフ金額設定単位チェック取得
    '
    Public Function iniGraphMoneyUnitChkGet(ByVal chkname As String) As Boolean
        Dim val As String = GetIniString("グラフ金額設定単位", chkname, "default")
        ' Only a missing, empty or off value gives False, so any other text, such as on or yes,
        ' counts as checked.
        If (val.CompareTo("default") = 0) OrElse (val.Length = 0) Then
            Return False
        ElseIf (val.CompareTo("off") = 0) Then
            Return False
        End If
        Return True
    End Function

    '
    'グラフ金額最大値設定
    '
    Public Sub iniGraphDispMaxMoneySet(ByVal maxmoney As String)
        ' Values are stored as strings, and nothing here checks that they are numbers.
        If Not String.IsNullOrEmpty(maxmoney) Then
            SetIniString("グラフ金額最大値", "MaxMoneyValue", maxmoney)
        End If
    End Sub
    '
    'グラフ金額最大値取得
    '
    Public Function iniGraphDispMaxMoneyGet(ByRef val As String) As Boolean
        val = GetIniString("グラフ金額最大値", "MaxMoneyValue", "default")
        If (val.CompareTo("default") = 0) OrElse (val.Length = 0) Then
            Return False
        End If
        Return True
    End Function

    '
    'グラフ貯玉設定単位チェック設定
    '
    Public Sub iniGraphBallUnitChkSet(ByVal chkname As String, ByVal chkval As Boolean)
        If Not IsNothing(chkname) AndAlso chkname.Length > 0 Then
            If chkval = True Then
                SetIniString("グラフ貯玉設定単位", chkname, "on")
            Else
                SetIniString("グラフ貯玉設定単位", chkname, "off")
            End If
        End If
    End Sub
    '
    'グラフ貯玉設定単位チェック取得
    '
    Public Function iniGraphBallUnitChkGet(ByVal chkname As String) As Boolean
        Dim val As String = GetIniString("グラフ貯玉設定単位", chkname, "default")
        If (val.CompareTo("default") = 0) OrElse (val.Length = 0) Then
            Return False
        ElseIf (val.CompareTo("off") = 0) Then
            Return False
        End If
        Return True
    End Function
    '
    'グラフ貯玉最大値設定
    '
    Public Sub iniGraphDispMaxBallSet(ByVal maxball As String)
        If Not String.IsNullOrEmpty(maxball) Then
            SetIniString("グラフ貯玉最大値", "MaxBallValue", maxball)
        End If
    End Sub
    '
    'グラフ貯玉最大値取得
    '
    Public Function iniGraphDispMaxBallGet(ByRef val As String) As Boolean
        ' Follows the same sentinel rule as the other getters: default or an empty value yields
        ' False.
        val = GetIniString("グラフ貯玉最大値", "MaxBallValue", "default")
        If (val.CompareTo("default") = 0) OrElse (val.Length = 0) Then
            Return False
        End If
        Return True
    End Function

End Class
