' Stand-in for the WMI class root/default:SystemRestore (reached through GetObject("winmgmts:...SystemRestore")):
' CreateRestorePoint records the restore point, one line per call (description, restore point type and
' event type, tab-separated), in the file named by STANDIN_RESTORE_LOG, or prints it when that is not set.
Imports System.IO

Namespace Global.SystemRestore

    Public Class SystemRestore
        ' Returns 0, WMI's "success".
        Public Function CreateRestorePoint(ByVal Description As String, ByVal RestorePointType As Integer, ByVal EventType As Integer) As Integer
            Dim line As String = Description & vbTab & RestorePointType & vbTab & EventType
            Dim log = Environment.GetEnvironmentVariable("STANDIN_RESTORE_LOG")
            If String.IsNullOrEmpty(log) Then Console.WriteLine(line) Else File.AppendAllText(log, line & vbLf)
            Return 0
        End Function
    End Class

End Namespace
