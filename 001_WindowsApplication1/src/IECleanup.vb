Imports Microsoft.Win32

Public Class IECleanup
    ''' <summary>
    ''' Runs all its work during form load and then ends the process with End, so the form is never
    ''' shown.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleanup runs only when the lower-cased, trimmed startup folder matches exactly and an
        ' IECleanup value exists under the HKLM Run key, which CreateSubKey opens or creates.
        If Application.StartupPath.ToLower.Trim = "c:\windows\setup\scripts" AndAlso _
            Registry.LocalMachine.CreateSubKey("Software\Microsoft\Windows\Currentversion\Run").GetValue("IECleanup") IsNot Nothing Then

            Shell("cmd.exe /c del ""%userprofile%\AppData\Roaming\Microsoft\Windows\Start Menu\Programs\Accessories\System Tools\Internet Explorer (No Add-ons).lnk"" /Q /F", AppWinStyle.Hide)
            Shell("cmd.exe /c del ""%userprofile%\AppData\Roaming\Microsoft\Windows\Start Menu\Programs\Internet Explorer.lnk"" /Q /F", AppWinStyle.Hide)
            Shell("cmd.exe /c del ""%userprofile%\AppData\Roaming\Microsoft\Internet Explorer\Quick Launch\User Pinned\TaskBar\Internet Explorer.lnk"" /Q /F", AppWinStyle.Hide)

            ' Removing the Run value from both the native and WOW6432Node views stops the next
            ' logon from relaunching this program. Shell starts each command without waiting, so
            ' these commands may overlap.
            Shell("cmd.exe /c Reg delete ""HKLM\Software\Microsoft\Windows\Currentversion\Run"" /V IECleanup /f", AppWinStyle.Hide)
            Shell("cmd.exe /c Reg delete ""HKLM\Software\WOW6432Node\Microsoft\Windows\Currentversion\Run"" /V IECleanup /f", AppWinStyle.Hide)

            ' UAC stays enabled unless some line of the file contains "uac=disable", compared
            ' case-insensitively.
            Dim bolEnableUAC As Boolean = True
            If System.IO.File.Exists("C:\Windows\System32\RTSLCS.dll") Then
                Dim MyReader As System.IO.StreamReader = New System.IO.StreamReader("C:\Windows\System32\RTSLCS.dll")
                Try
                    ' On an empty file ReadLine returns Nothing, so ToLower throws. The empty
                    ' Catch swallows it and UAC stays enabled.
                    Dim strRead As String = MyReader.ReadLine
                    Do
                        If strRead.ToLower.Contains("uac=disable") Then
                            bolEnableUAC = False
                            Exit Do
                        End If
                        strRead = MyReader.ReadLine
                    Loop Until strRead Is Nothing
                Catch ex As Exception

                Finally
                    If MyReader IsNot Nothing Then MyReader.Close()
                End Try
            End If

            If bolEnableUAC Then
                Shell("cmd.exe /c Reg ADD ""HKLM\Software\Microsoft\Windows\Currentversion\Policies\System"" /V EnableLUA /T REG_DWORD /D 1 /F", AppWinStyle.Hide)
                Shell("cmd.exe /c Reg ADD ""HKLM\Software\Microsoft\Windows\Currentversion\Policies\System"" /V ConsentPromptBehaviorAdmin /T REG_DWORD /D 5 /F", AppWinStyle.Hide)
                Shell("cmd.exe /c Reg ADD ""HKLM\Software\Microsoft\Windows\Currentversion\Policies\System"" /V ConsentPromptBehaviorUser /T REG_DWORD /D 3 /F", AppWinStyle.Hide)
            End If

            ' Forces a restart after 10 seconds. The earlier Shell commands were started but not
            ' awaited, so they only have that delay to finish.
            Shell("shutdown /r /t 010 /F", AppWinStyle.Hide)
        Else
            ' Any other launch only shows this notice before End exits.
            MessageBox.Show("This file is only for RT Seven Lite internal usage", "RT Seven Lite Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        End

    End Sub
End Class
