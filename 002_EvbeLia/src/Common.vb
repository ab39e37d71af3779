' Creates Windows shortcut files through the WSH COM library, and lists fixed-disk volumes with
' their size, free space and an estimated disk and partition position. getHDDinfo first reads each
' disk's partition count from WMI Win32_DiskDrive. It then walks every volume with the kernel32
' volume-search calls. Partition counts decide when the running partition number rolls over to the
' next disk. The search handle is closed on the normal path and also in the exception handler.
Imports System
Imports System.Windows.Forms
Imports System.Text
Imports System.Drawing.Drawing2D
Imports System.Management
Imports System.IO
Imports System.Runtime.InteropServices
''' <summary>
''' All work happens in the constructor, so creating an instance writes the shortcut file at
''' location.
''' </summary>
Public Class CreateShortcut

    Sub New(ByVal location As String, ByVal target As String, ByVal workingdir As String, ByVal description As String)
        Dim WshShell As IWshRuntimeLibrary.WshShell = New IWshRuntimeLibrary.WshShellClass
        Dim Shortcut As IWshRuntimeLibrary.IWshShortcut = _
               DirectCast((WshShell.CreateShortcut(location)),  _
                          IWshRuntimeLibrary.IWshShortcut)

        Shortcut.TargetPath = target
        ' 1 is the WSH normal-window style, so the target opens in an ordinary, activated window.
        Shortcut.WindowStyle = 1
        Shortcut.WorkingDirectory = workingdir
        Shortcut.Description = description

        ' Nothing reaches disk until Save is called, and it overwrites any existing shortcut at
        ' location.
        Shortcut.Save()
    End Sub
End Class
Public Class DriverDetails
    <DllImport("Kernel32.dll", CharSet:=CharSet.Auto, SetLastError:=True, EntryPoint:="FindNextVolume")> _
    Public Shared Function FindNextVolume(ByVal entrypoint As IntPtr, ByVal lpszVolumeName As StringBuilder, ByVal cchBufferLength As UInteger) As Boolean
    End Function
    <DllImport("Kernel32.dll", CharSet:=CharSet.Auto, SetLastError:=True, EntryPoint:="FindFirstVolume")> _
    Public Shared Function FindFirstVolume(ByVal lpszVolumeName As StringBuilder, ByVal cchBufferLength As UInteger) As IntPtr
    End Function
    <DllImport("kernel32.dll", CharSet:=CharSet.Auto, SetLastError:=True, EntryPoint:="FindVolumeClose")> _
    Public Shared Function FindVolumeClose(ByVal entrypoint As IntPtr) As Boolean
    End Function
    <DllImport("kernel32.dll", CharSet:=CharSet.Auto, SetLastError:=True, EntryPoint:="GetVolumePathNamesForVolumeName")> _
    Public Shared Function GetVolumePathNamesForVolumeName(ByVal lpszVolumeName As StringBuilder, ByVal lpszVolumePath As StringBuilder, ByVal cchbufferLength As UInteger, ByRef cchbufferlength1 As ULong) As Boolean
    End Function
    <DllImport("kernel32.dll", CharSet:=CharSet.Auto, SetLastError:=True, EntryPoint:="GetDriveType")> _
    Public Shared Function GetDriveType(ByVal deviceName As String) As Integer
    End Function
    <DllImport("kernel32.dll", CharSet:=CharSet.Auto, SetLastError:=True, EntryPoint:="QueryDosDevice")> _
    Public Shared Function QueryDosDevice(ByVal lpszVolumeName As String, ByVal deviceName As StringBuilder, ByVal cchbufferLength As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' This value is what FindFirstVolume returns when it cannot start a search.
    ''' </summary>
    Private Shared ReadOnly INVALID_HANDLE_VALUE As IntPtr = New IntPtr(-1)
    ''' <summary>
    ''' Returns a Hashtable keyed 1, 2, 3… per fixed volume; each value is {disk index, partition
    ''' number, label, drive letter without backslash, total size, free space, "System" or
    ''' "Primary"}. Any exception gives Nothing, so callers must check for it.
    ''' </summary>
    Shared Function getHDDinfo() As Hashtable


        Dim obj As System.Management.ManagementClass
        Dim moc As System.Management.ManagementObjectCollection
        Dim mo As System.Management.ManagementObject
        Dim primaryOrslaveName As String
        Dim i As Integer = 0
        Dim count As Integer = 0
        Dim count1 As Integer = 0
        Dim SATA_HDD_Hash As Hashtable = New Hashtable()
        Dim dicHardDiskList As New Hashtable
        Dim entrypoint As IntPtr = IntPtr.Zero
        Try


            obj = New System.Management.ManagementClass("Win32_DiskDrive")
            moc = obj.GetInstances()


            For Each mo In moc

                i += 1
                ' Keys start at 1 in WMI enumeration order; each value is that disk's partition
                ' count, read later via Convert.ToInt32.
                SATA_HDD_Hash.Add(i, mo.GetPropertyValue("Partitions"))

            Next

            moc.Dispose()
            obj.Dispose()

            Dim temp As String
            ' All three buffers share this fixed 356-character size, which is also their maximum
            ' capacity.
            Dim BufferLength As Integer = 356
            Dim CharacterCount As ULong = 0
            Dim volumepathnames As New StringBuilder(BufferLength, BufferLength)
            Dim VolumePathName_returned As New StringBuilder(BufferLength, BufferLength)
            Dim Dosdeviceneeded As New StringBuilder(BufferLength, BufferLength)
            entrypoint = FindFirstVolume(volumepathnames, BufferLength)
            i = 1
            count = 1
            Do
                If entrypoint = INVALID_HANDLE_VALUE Then
                    Console.WriteLine("Error")
                Else
                    If GetVolumePathNamesForVolumeName(volumepathnames, VolumePathName_returned, BufferLength, CharacterCount) Then
                        ' Strips every backslash, so the mount path "C:\" becomes "C:", the form
                        ' passed to QueryDosDevice, GetDriveType and DriveInfo.
                        temp = VolumePathName_returned.Replace("\", "").ToString()
                        If QueryDosDevice(temp, Dosdeviceneeded, BufferLength) Then
                            ' 3 is DRIVE_FIXED, so removable, network and optical volumes are
                            ' skipped without advancing any counter.
                            If (GetDriveType(temp) = 3) Then

                                Dim hdd As DriveInfo = New DriveInfo(temp)

                                ' count is the partition number on disk i, and it rolls to the
                                ' next disk once it passes that disk's partition count. With disks
                                ' of 2 and 1 partitions: C gives disk 0 part 1; D gives disk 0
                                ' part 2; for E, 2<3, so it becomes disk 1 part 1.
                                If (Convert.ToInt32(SATA_HDD_Hash(i)) < count) Then
                                    i = i + 1
                                    count = 1

                                End If
                                count1 = count1 + 1
                                ' The disk index is stored zero-based as i-1. "System" goes only
                                ' to partition 1 of disk 0.
                                dicHardDiskList.Add(count1, New Object() {i - 1, count, hdd.VolumeLabel, hdd.Name.Replace("\", ""), hdd.TotalSize, hdd.TotalFreeSpace, IIf(((i - 1) = 0) And (count = 1), "System", "Primary")})
                                primaryOrslaveName = (i - 1).ToString + "," + count.ToString + ", " + hdd.Name + ", " + hdd.VolumeLabel + " ," + hdd.TotalSize.ToString + " ," + hdd.TotalFreeSpace.ToString
                                Console.WriteLine(primaryOrslaveName)
                                count = count + 1
                            End If
                        End If
                    End If
                End If
            Loop While FindNextVolume(entrypoint, volumepathnames, BufferLength)

            ' On success the search handle from FindFirstVolume is closed here, once, after the loop.
            Dim ret As Boolean = FindVolumeClose(entrypoint)
            ' Cleared so the exception handler below never closes this handle a second time.
            entrypoint = IntPtr.Zero

            If ret Then
                Console.WriteLine("True")
            End If

        Catch e As Exception
            If entrypoint <> IntPtr.Zero AndAlso entrypoint <> INVALID_HANDLE_VALUE Then FindVolumeClose(entrypoint)
            Return Nothing
        End Try
        Return dicHardDiskList
    End Function

End Class
