Imports System.Diagnostics
Imports System.IO
Imports Xunit

Public Class StartupTests
    ' The program's own start, as the README gives it (Mono's runtime under the program's name): splash, Form1_Load's
    ' checks and tool extraction, then the main window on its Home tab, the process at High priority; a second start
    ' finds the first by the process name and shows "Another instance of this process is already running".
    <Fact>
    Public Sub StartsToMainWindowWithHomeTab()
        Dim dir = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "002_EvbeLia", "src", "bin", "Debug", "net48"))
        Dim info As New ProcessStartInfo(Path.Combine(dir, "EvbeLia"), "EvbeLia.exe") With {.UseShellExecute = False, .WorkingDirectory = dir}
        info.EnvironmentVariables("PATH") = Path.Combine(dir, "stubs") & ":" & Environment.GetEnvironmentVariable("PATH")
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim p = Process.Start(info)
        Try
            ' Each window is searched for again until found: a search that meets the closing splash window ends with an X error.
            Dim find = Process.Start(New ProcessStartInfo("timeout", "90 sh -c ""until xdotool search --onlyvisible --name 'Load last session settings'; do sleep 0.5; done""") With {.UseShellExecute = False})
            find.WaitForExit()
            Assert.Equal(0, find.ExitCode)
            Assert.False(p.HasExited)
            Assert.True(File.Exists(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Tools", "Dism.exe")))
            p.Refresh()
            Assert.Equal(ProcessPriorityClass.High, p.PriorityClass)
            Dim second = Process.Start(info)
            find = Process.Start(New ProcessStartInfo("timeout", "60 sh -c ""until xdotool search --onlyvisible --name '^EvbeLia$'; do sleep 0.5; done""") With {.UseShellExecute = False})
            find.WaitForExit()
            If Not second.HasExited Then second.Kill()
            Assert.Equal(0, find.ExitCode)
        Finally
            If Not p.HasExited Then p.Kill()
        End Try
    End Sub
End Class
