' Finds the .NET Framework install root in the local machine registry and returns the name of
' every subdirectory under it as a string array.
Imports System.IO
Imports Microsoft.Win32   '<---追加

Public Class DotNetFrameCheckClass

    Public Function virsioncheck() As String()
        Dim RegPath As String
        Dim WinKey As String

        RegPath = "SOFTWARE\Microsoft\.NETFramework"
        WinKey = "InstallRoot"

        Dim rk As RegistryKey


        rk = Registry.LocalMachine.OpenSubKey(RegPath)

        Dim dotpath As String = CType(rk.GetValue(WinKey), String)
        rk.Close()

        Dim shinaArray As New ArrayList
        Dim di As New DirectoryInfo(dotpath)
        Dim ver As DirectoryInfo

        For Each ver In di.GetDirectories
            shinaArray.Add(ver.Name)
        Next

        ' An empty install folder still yields a one-element array holding NOT INSTALL, so callers
        ' never receive an empty array.
        If (shinaArray.Count = 0) Then
            shinaArray.Add("NOT INSTALL")
        End If

        Return CType(shinaArray.ToArray(GetType(String)), String())

    End Function

End Class
