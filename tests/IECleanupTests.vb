Imports System.Diagnostics
Imports System.IO
Imports Xunit

Public Class IECleanupTests
    ' Outside c:\windows\setup\scripts the form shows its notice and ends once it is answered.
    <Fact>
    Public Sub OutsideSetupScriptsShowsNoticeAndEnds()
        ' The program is looked for beside the test assembly, where the build leaves it.
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WindowsApplication1.exe")
        ' Started under mono without the shell, so that the test holds the Process and can wait on
        ' it and kill it.
        Dim p = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
        Try
            ' A False from WaitForExit after four seconds means the program is still running and
            ' waiting on its notice.
            Assert.False(p.WaitForExit(4000), "the notice should keep the program open")
            ' xdotool waits for a window whose title ends in "Information", focuses it and sends
            ' Return to it.
            Dim answer = Process.Start(New ProcessStartInfo("xdotool", "search --sync --name ""Information$"" windowfocus key --window %1 Return") With {.UseShellExecute = False})
            answer.WaitForExit(15000)
            Assert.True(p.WaitForExit(15000), "the program should end when the notice is closed")
        Finally
            ' A program still running after a failed assertion is killed, so no process outlives
            ' the test.
            If Not p.HasExited Then p.Kill()
        End Try
    End Sub
End Class
