''' <summary>
''' A fresh service stand-in on port 8091 for each test class that uses it, with My.MySettings
''' pointed at it. (Mono reads application settings only from the starting program's .config, which
''' the test runner's domain has none of, so the tests set them here.)
''' </summary>
Public Class Service
    Implements IDisposable

    Private ReadOnly Server As Diagnostics.Process

    Public Sub New()
        Dim exe As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/BugTrackingService/bin/Debug/net48/BugTrackingService.exe"))
        Server = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("mono", """" & exe & """ 8091") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Server.StandardOutput.ReadLine()
        SynoNix.My.MySettings.Default("SynoNix_Calsatia_BugTracking") = "http://localhost:8091/WebServices/BugTracking.asmx"
        SynoNix.My.MySettings.Default("SynoNix_Tools_Tools") = "http://localhost:8091/WebServices/Tools.asmx"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill()
        Server.WaitForExit()
    End Sub
End Class
