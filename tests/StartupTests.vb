Imports System.Diagnostics
Imports System.IO
Imports Xunit

Public Class StartupTests
    ' The program's own start: splash, Form1_Load's checks and tool extraction, then the main window on its Home tab.
    <Fact>
    Public Sub StartsToMainWindowWithHomeTab()
        Dim dir = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "002_EvbeLia", "src", "bin", "Debug", "net48"))
        Dim info As New ProcessStartInfo("mono", "EvbeLia.exe") With {.UseShellExecute = False, .WorkingDirectory = dir}
        info.EnvironmentVariables("PATH") = Path.Combine(dir, "stubs") & ":" & Environment.GetEnvironmentVariable("PATH")
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim p = Process.Start(info)
        Try
            Dim find = Process.Start(New ProcessStartInfo("timeout", "90 xdotool search --sync --onlyvisible --name ""Load last session settings""") With {.UseShellExecute = False})
            find.WaitForExit()
            Assert.Equal(0, find.ExitCode)
            Assert.False(p.HasExited)
            Assert.True(File.Exists(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Tools", "Dism.exe")))
        Finally
            If Not p.HasExited Then p.Kill()
        End Try
    End Sub
End Class
