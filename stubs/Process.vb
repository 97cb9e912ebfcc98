' Stand-in for System.Diagnostics.Process. Windows opens a document with the desktop's file
' association; Mono 6.8's shell execute does not (Process.Start fails with "Access denied" for a
' file and "Cannot find the specified file" for a URL). Only the members the program calls:
' Start hands the document to xdg-open, the desktop's opener; the process lookups are handed on
' to Mono's own Process class, and GetProcessesByName also finds the programs that Mono runs,
' which Mono lists under its own name. Compiled in only where the build is not on Windows.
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

        ' Mono lists the programs it runs under its own name, so a process also counts as the name
        ' asked for when its command line (/proc/<id>/cmdline) runs an assembly of that file name.
        Public Shared Function GetProcessesByName(ByVal processName As String) As Process()
            Dim found As New List(Of Object)
            For Each p As Object In Framework.GetMethod("GetProcessesByName", {GetType(String)}).Invoke(Nothing, {processName})
                found.Add(p)
            Next
            For Each folder As String In IO.Directory.GetDirectories("/proc")
                Dim id As Integer
                If Not Integer.TryParse(IO.Path.GetFileName(folder), id) OrElse found.Exists(Function(p) p.Id = id) Then Continue For
                Try
                    ' The assembly is the first argument after the runtime's own options.
                    For Each arg As String In IO.File.ReadAllText(folder & "/cmdline").Split(ChrW(0)).Skip(1)
                        If arg.StartsWith("-") Then Continue For
                        If String.Equals(IO.Path.GetFileNameWithoutExtension(arg), processName, StringComparison.OrdinalIgnoreCase) Then
                            found.Add(Framework.GetMethod("GetProcessById", {GetType(Integer)}).Invoke(Nothing, {id}))
                        End If
                        Exit For
                    Next
                Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is Reflection.TargetInvocationException
                    ' The process ended while it was being read.
                End Try
            Next
            Return (From p As Object In found Select New Process(p)).ToArray()
        End Function

        ' Opens the document with xdg-open; '\' in its path is a folder separator.
        Public Shared Function Start(ByVal fileName As String) As Process
            Dim info As New ProcessStartInfo("xdg-open", """" & fileName.Replace("\", "/") & """") With {.UseShellExecute = False}
            Return New Process(Framework.GetMethod("Start", {GetType(ProcessStartInfo)}).Invoke(Nothing, {info}))
        End Function
    End Class

End Namespace
