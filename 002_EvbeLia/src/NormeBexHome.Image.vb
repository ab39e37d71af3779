Imports System.IO
Imports System.Xml
Imports System.Runtime.InteropServices

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The DISM fallback for the wimgapi mount. With waitExit it waits for DISM and sets
    ''' check_wimgapi to whether the image is mounted; mountImage reads it right after.
    ''' </summary>
    Private Sub Mount_Dism(ByVal MountDir As String, ByVal wimfile As String, ByVal index As Integer, ByVal readOnlyMount As Boolean, ByVal waitExit As Boolean)
        check_wimgapi = runTool("Dism.EXE", "/Mount-Wim /WimFile:""" & wimfile & """ /Index:" & index & " /MountDir:""" & MountDir & """" & IIf(readOnlyMount, " /ReadOnly", ""), waitExit) = 0
    End Sub

    ''' <summary>
    ''' Saves (commit) or drops the image mounted at MountDir and empties the folder. When wimgapi
    ''' cannot, DISM is asked, as for the mount. Nothing mounted there is not an error.
    ''' </summary>
    Private Sub UnMountImage(ByVal MountDir As String, ByVal wimfile As String, ByVal index As Integer, ByVal commit As Boolean)
        Dim unmounted As Boolean = False
        Try
            unmounted = WimApi.WIMUnmountImage(MountDir, wimfile, index, commit)
        Catch ex As Exception
        End Try
        If Not unmounted Then runTool("Dism.EXE", "/Unmount-Wim /MountDir:""" & MountDir & """ " & IIf(commit, "/Commit", "/Discard"))
    End Sub

    ''' <summary>
    ''' Lets DISM drop the mounts left behind by an earlier run that did not unmount.
    ''' </summary>
    Private Sub Image_Cleanup()
        runTool("Dism.EXE", "/Cleanup-Wim")
    End Sub

    ''' <summary>
    ''' The image names in index order (SelectOSIndex shows one radio each), or Nothing when the
    ''' .wim cannot be read.
    ''' </summary>
    Private Function getImageName(ByVal wimfile As String) As String()
        Dim xml = getWimXml(wimfile)
        If xml Is Nothing Then Return Nothing
        Dim names(xml.SelectNodes("/WIM/IMAGE").Count - 1) As String
        For i As Integer = 1 To names.Length
            names(i - 1) = wimField(xml, i, WimApi.Name)
        Next
        Return names
    End Function

    ''' <summary>
    ''' Reads the image's details into m_Image_defult, image_is_64 and OSFlag (the edition, for
    ''' getproductkey) and returns them as five lines of text; the "OS Description:" line is the
    ''' one Commit matches the install_*.clg files with. "" when the image cannot be read.
    ''' </summary>
    Private Function getImageDetails(ByVal wimfile As String, ByVal index As String) As String
        Dim xml = getWimXml(wimfile)
        If xml Is Nothing OrElse xml.SelectSingleNode("/WIM/IMAGE[@INDEX='" & index & "']") Is Nothing Then Return ""
        m_ImageName = wimField(xml, index, WimApi.Name)
        m_Image_des = wimField(xml, index, WimApi.Description)
        ' ARCH is 0 for x86 and 9 for x64 (AMD64).
        image_is_64 = wimField(xml, index, WimApi.Windows & "/" & WimApi.Arch) = "9"
        m_Image_arch = IIf(image_is_64, "x64", "x86")
        m_Image_defult = wimField(xml, index, WimApi.Windows & "/" & WimApi.Languages & "/" & WimApi.Default)
        OSFlag = wimField(xml, index, WimApi.Flags)
        Return "OS Name: " & m_ImageName & vbLf & "OS Description: " & m_Image_des & vbLf & "Architecture: " & m_Image_arch & vbLf & "Default Language: " & m_Image_defult & vbLf & "Edition: " & OSFlag
    End Function

    ''' <summary>
    ''' Saves the boot image mounted at RT_Mount_Boot (its last image, bootImageCount). With
    ''' "Optimize boot.wim and install.wim" boot.wim is then written afresh, the last image bootable.
    ''' </summary>
    Private Sub BootWim_Winsxs(ByVal bootImageCount As Integer)
        UnMountImage(temp & "RT_Mount_Boot", OSFolder & "\sources\boot.wim", bootImageCount, True)
        If rb_log_Optimize.Checked Then rebuildWim(OSFolder & "\sources\boot.wim", 1, bootImageCount, bootImageCount)
    End Sub

    ''' <summary>
    ''' Writes install.wim afresh: with "Build current image only" just the chosen image, otherwise
    ''' (optimize) every image. Either way the data the commit replaced is left behind.
    ''' </summary>
    Private Sub Export(ByVal osFolder As String)
        If rb_log_currentimage.Checked Then
            rebuildWim(osFolder & "\sources\install.wim", Convert.ToInt32(OSno), Convert.ToInt32(OSno), 0)
        Else
            rebuildWim(osFolder & "\sources\install.wim", 1, OSDetails.Length, 0)
        End If
    End Sub

    ''' <summary>
    ''' Exports images first to last of wimfile, with their names, into a new .wim beside it with
    ''' imagex, then puts that in its place. If an export fails the original is kept.
    ''' </summary>
    Private Sub rebuildWim(ByVal wimfile As String, ByVal first As Integer, ByVal last As Integer, ByVal bootIndex As Integer)
        Dim names = getImageName(wimfile)
        Dim newWim As String = wimfile & ".new"
        If File.Exists(newWim) Then File.Delete(newWim)
        For i As Integer = first To last
            If runTool("IMAGEX.EXE", "/export """ & wimfile & """ " & i & " """ & newWim & """ """ & names(i - 1) & """" & IIf(i = bootIndex, " /boot", "")) <> 0 Then
                If File.Exists(newWim) Then File.Delete(newWim)
                Exit Sub
            End If
        Next
        File.Delete(wimfile)
        File.Move(newWim, wimfile)
    End Sub

    ''' <summary>
    ''' The .wim's XML information (the WIM element with one IMAGE per image), or Nothing when
    ''' wimgapi cannot open the file.
    ''' </summary>
    Private Function getWimXml(ByVal wimfile As String) As XmlDocument
        Dim hWim As IntPtr = IntPtr.Zero
        Dim info As IntPtr = IntPtr.Zero
        Dim size As Integer = 0
        Try
            hWim = WimApi.WIMCreateFile(wimfile, WimApi.GenericRead, WimApi.OpenExisting, 0, 0, 0)
            If hWim = IntPtr.Zero OrElse Not WimApi.WIMGetImageInformation(hWim, info, size) Then Return Nothing
            Dim xml As New XmlDocument
            ' The buffer is UTF-16 and starts with a byte order mark, which LoadXml does not take.
            xml.LoadXml(Marshal.PtrToStringUni(info, size \ 2).Substring(1))
            Return xml
        Finally
            If info <> IntPtr.Zero Then WimApi.LocalFree(info)
            If hWim <> IntPtr.Zero Then WimApi.WIMCloseHandle(hWim)
        End Try
    End Function

    ''' <summary>
    ''' One field of image index, e.g. "WINDOWS/ARCH". Windows setup images always carry the
    ''' fields read here, so a missing one ends the program (MountingImage's Catch).
    ''' </summary>
    Private Function wimField(ByVal xml As XmlDocument, ByVal index As String, ByVal field As String) As String
        Dim node = xml.SelectSingleNode("/WIM/IMAGE[@INDEX='" & index & "']/" & field)
        If node Is Nothing Then Throw New Exception("Required information is missing or changed in WIM XML")
        Return node.InnerText.Trim
    End Function

    ''' <summary>
    ''' Runs a tool from %APPDATA%\Tools without a window and, unless told not to, waits for it
    ''' while the form keeps painting. Returns its exit code, or -1 when it could not be started.
    ''' </summary>
    Friend Function runTool(ByVal tool As String, ByVal arguments As String, Optional ByVal waitExit As Boolean = True) As Integer
        Try
            procinfo = New Process
            With procinfo.StartInfo
                .FileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Tools\" & tool
                .Arguments = arguments
                .CreateNoWindow = True
                .UseShellExecute = False
            End With
            procinfo.Start()
            process_priority()
            If Not waitExit Then Return 0
            While Not procinfo.WaitForExit(100)
                Application.DoEvents()
            End While
            Return procinfo.ExitCode
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Private Sub bgw_Mount_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgw_Mount.DoWork
        ' The arguments from mountImage: read-write (wimgapi mounts read-write), mount folder, WIM
        ' path, image index, temp path. A wimgapi that fails or is missing reports False, and
        ' mountImage then tries DISM.
        Try
            check_wimgapi = WimApi.WIMMountImage(e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4))
        Catch ex As Exception
            check_wimgapi = False
        End Try
    End Sub
End Class
