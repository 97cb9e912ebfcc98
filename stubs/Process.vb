' Stand-in for System.Diagnostics.Process. Windows opens a document with the desktop's file
' association; Mono 6.8's shell execute does not (Process.Start fails with "Access denied" for a
' file and "Cannot find the specified file" for a URL). Only the members the program calls:
' Start hands the document to xdg-open, the desktop's opener; the process lookups are handed on
' to Mono's own Process class. Compiled in only where the build is not on Windows.
Namespace Global.System.Diagnostics

    Public Class Process
        ' The framework's Process class, which this one hides from the program's code.
        Private Shared ReadOnly Framework As Type = GetType(ProcessStartInfo).Assembly.GetType("System.Diagnostics.Process")
        Private ReadOnly real As Object

        Private Sub New(ByVal real As Object)
            Me.real = real
        End Sub

        Public ReadOnly Property ProcessName As String
            Get
                Return real.ProcessName
            End Get
        End Property

        Public Shared Function GetCurrentProcess() As Process
            Return New Process(Framework.GetMethod("GetCurrentProcess").Invoke(Nothing, Nothing))
        End Function

        Public Shared Function GetProcessesByName(ByVal processName As String) As Process()
            Dim found As Array = Framework.GetMethod("GetProcessesByName", {GetType(String)}).Invoke(Nothing, {processName})
            Return (From p As Object In found Select New Process(p)).ToArray()
        End Function

        ' Opens the document with xdg-open; '\' in its path is a folder separator.
        Public Shared Function Start(ByVal fileName As String) As Process
            Dim info As New ProcessStartInfo("xdg-open", """" & fileName.Replace("\", "/") & """") With {.UseShellExecute = False}
            Return New Process(Framework.GetMethod("Start", {GetType(ProcessStartInfo)}).Invoke(Nothing, {info}))
        End Function
    End Class

End Namespace
