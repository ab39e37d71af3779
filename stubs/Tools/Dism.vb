' Stand-in for Windows' Dism.exe (in the embedded tools archive), for the command lines EvbeLia runs,
' printed in DISM's own layout (CR LF lines) where the code reads it.
' /Mount-Wim /WimFile: /Index: /MountDir: [/ReadOnly] extracts the image with wimlib-imagex apply into the
' backing folder "<mount folder>.wimmount.d", which the WIM filter driver's stand-in (/drivers/wimmount,
' stubs/wimmount) shows at the mount folder, and writes the mount record "<mount folder>.wimmount" (line 1
' the .wim, line 2 the 1-based index, line 3 rw or ro), shared with the wimgapi stand-in. /Unmount-Wim
' /MountDir: stops the driver (fusermount3 -u); /Commit then writes the backing folder back into that image
' (wimlib-imagex update), /Discard does not; both remove the backing folder and the record. /Cleanup-Wim
' drops records (and backing folders) in the temp folder whose mount folder is gone.
' /Image:<folder> commands keep their records inside the image folder:
'   Windows\servicing\Packages\<package identity>.mum  an installed package (its update.mum)
'   Windows\inf\oemN.inf                               an added driver (next free N from 1)
'   Windows\servicing\Features.txt                     a feature a line: Name=Enabled|Disabled[=Parent,Parent]
' A feature is enabled only when its parents are, and disabled only when no enabled feature names it as
' parent; otherwise line 13 of the output lists those features, as DISM does.
Imports System.IO

Module DismTool

    Dim o As New Dictionary(Of String, String)
    Const Bar = "[==========================100.0%==========================]"

    Function Dism(ByVal args() As String) As Integer
        Console.Out.NewLine = vbCrLf
        For Each a In args
            Dim i = a.IndexOf(":")
            If i < 0 Then o(a.TrimStart("/"c).ToLower) = "" Else o(a.Substring(1, i - 1).ToLower) = U(a.Substring(i + 1))
        Next
        Console.WriteLine()
        Console.WriteLine("Deployment Image Servicing and Management tool")
        Console.WriteLine("Version: 6.1.7600.16385")
        Console.WriteLine()
        Try
            Dim img = ""
            If o.ContainsKey("image") Then
                img = o("image").TrimEnd("/"c)
                If Not Directory.Exists(img) Then Throw New DirectoryNotFoundException("The image folder " & img & " does not exist.")
                Dim k = Path.Combine(img, "Windows/System32/ntoskrnl.exe")
                Console.WriteLine("Image Version: " & If(File.Exists(k), FileVersionInfo.GetVersionInfo(k).FileVersion, ""))
                Console.WriteLine()
            End If
            For Each c In o.Keys.ToArray
                Select Case c
                    Case "mount-wim" : MountWim()
                    Case "unmount-wim" : UnmountWim()
                    Case "cleanup-wim" : CleanupWim()
                    Case "get-packages" : GetPackages(img)
                    Case "add-package" : AddPackage(img)
                    Case "remove-package" : RemovePackage(img)
                    Case "add-driver" : AddDriver(img)
                    Case "remove-driver" : RemoveDriver(img)
                    Case "get-features" : GetFeatures(img)
                    Case "enable-feature" : If Not SetFeature(img, True) Then Return 1
                    Case "disable-feature" : If Not SetFeature(img, False) Then Return 1
                End Select
            Next
            Console.WriteLine("The operation completed successfully.")
            Return 0
        Catch ex As Exception
            Console.WriteLine("Error: " & (ex.HResult And &HFFFF))
            Console.WriteLine()
            Console.WriteLine(ex.Message)
            Return ex.HResult And &HFFFF
        End Try
    End Function

    Sub Wimlib(ByVal ParamArray a() As String)
        Dim rc = Run("wimlib-imagex", a, True)
        If rc <> 0 Then Throw New IOException("wimlib-imagex " & a(0) & " failed with exit code " & rc & ".")
    End Sub

    Sub MountWim()
        Dim dir = o("mountdir").TrimEnd("/"c)
        Console.WriteLine("Mounting image")
        Directory.CreateDirectory(dir)
        Wimlib("apply", o("wimfile"), o("index"), dir & ".wimmount.d")
        If Run("/drivers/wimmount", {dir & ".wimmount.d", dir}, True) <> 0 Then Throw New IOException("The image could not be mounted at " & dir & ".")
        File.WriteAllLines(dir & ".wimmount", {Path.GetFullPath(o("wimfile")), o("index"), If(o.ContainsKey("readonly"), "ro", "rw")})
        Console.WriteLine(Bar)
    End Sub

    Sub UnmountWim()
        Dim dir = o("mountdir").TrimEnd("/"c)
        Run("fusermount3", {"-u", "-q", dir}, True)
        If Directory.GetFileSystemEntries(dir).Length > 0 Then Throw New IOException("The image mounted at " & dir & " is in use.")
        Dim rec = File.ReadAllLines(dir & ".wimmount")
        If o.ContainsKey("commit") And rec(2) = "rw" Then
            Console.WriteLine("Saving image")
            Wimlib("update", rec(0), rec(1), "--command=delete --force --recursive /")
            Wimlib("update", rec(0), rec(1), "--command=add """ & Path.GetFullPath(dir & ".wimmount.d") & """ /")
            Console.WriteLine(Bar)
        End If
        Console.WriteLine("Unmounting image")
        Directory.Delete(dir & ".wimmount.d", True)
        File.Delete(dir & ".wimmount")
        Console.WriteLine(Bar)
    End Sub

    Sub CleanupWim()
        Console.WriteLine("Scanning drive for stale files")
        For Each r In Directory.GetFiles(Path.GetTempPath, "*.wimmount")
            If Not Directory.Exists(r.Substring(0, r.Length - 9)) Then
                File.Delete(r)
                If Directory.Exists(r & ".d") Then Directory.Delete(r & ".d", True)
            End If
        Next
        Console.WriteLine("Scanning drive for stale files completed.")
    End Sub

    Function Packages(ByVal img As String) As String
        Return Path.Combine(img, "Windows/servicing/Packages")
    End Function

    Sub GetPackages(ByVal img As String)
        Console.WriteLine("Packages listing:")
        Console.WriteLine()
        If Not Directory.Exists(Packages(img)) Then Return
        For Each f In Directory.GetFiles(Packages(img), "*.mum")
            Dim t = Text.RegularExpressions.Regex.Match(File.ReadAllText(f), "releaseType=""([^""]*)""").Groups(1).Value
            Console.WriteLine("Package Identity : " & Path.GetFileNameWithoutExtension(f))
            Console.WriteLine("State : Installed")
            Console.WriteLine("Release Type : " & If(t = "", "Update", t))
            Console.WriteLine("Install Time : " & File.GetLastWriteTime(f).ToString("M/d/yyyy h:mm tt", Globalization.CultureInfo.InvariantCulture))
            Console.WriteLine()
        Next
    End Sub

    ' The package's update.mum (from the .cab, or from the .cab inside an .msu) names it
    ' name~publicKeyToken~architecture~language~version and is kept as its record.
    Sub AddPackage(ByVal img As String)
        Dim src = o("packagepath"), tmp = Path.Combine(Path.GetTempPath, "dism" & Process.GetCurrentProcess.Id)
        Directory.CreateDirectory(tmp)
        If src.ToLower.EndsWith(".msu") Then
            Run("cabextract", {"-q", "-d", tmp, src}, True)
            src = Directory.GetFiles(tmp, "*.cab").First(Function(c) Path.GetFileName(c).ToLower <> "wsusscan.cab")
        End If
        Run("cabextract", {"-q", "-F", "update.mum", "-d", tmp, src}, True)
        Dim x As New Xml.XmlDocument
        x.Load(Path.Combine(tmp, "update.mum"))
        Dim a = x.GetElementsByTagName("assemblyIdentity")(0).Attributes
        Dim id = String.Join("~", Array.ConvertAll({"name", "publicKeyToken", "processorArchitecture", "language", "version"}, Function(n) If(a(n) Is Nothing OrElse a(n).Value = "neutral", "", a(n).Value)))
        Console.WriteLine("Processing 1 of 1 - Adding package " & id)
        Directory.CreateDirectory(Packages(img))
        File.Copy(Path.Combine(tmp, "update.mum"), Path.Combine(Packages(img), id & ".mum"), True)
        Directory.Delete(tmp, True)
        Console.WriteLine(Bar)
    End Sub

    Sub RemovePackage(ByVal img As String)
        Dim f = Path.Combine(Packages(img), o("packagename") & ".mum")
        If Not File.Exists(f) Then Throw New FileNotFoundException("The package " & o("packagename") & " is not installed in the image.")
        Console.WriteLine("Processing 1 of 1 - Removing package " & o("packagename"))
        File.Delete(f)
        Console.WriteLine(Bar)
    End Sub

    Sub AddDriver(ByVal img As String)
        Dim inf = Path.Combine(img, "Windows/inf"), n = 1
        Directory.CreateDirectory(inf)
        Do While File.Exists(Path.Combine(inf, "oem" & n & ".inf"))
            n += 1
        Loop
        Console.WriteLine("Searching for driver packages to install...")
        Console.WriteLine("Found 1 driver package(s) to install.")
        File.Copy(o("driver"), Path.Combine(inf, "oem" & n & ".inf"))
        Console.WriteLine("Installing 1 of 1 - " & o("driver") & ": The driver package was successfully installed.")
    End Sub

    Sub RemoveDriver(ByVal img As String)
        Dim f = Path.Combine(img, "Windows/inf/" & o("driver"))
        If Not File.Exists(f) Then Throw New FileNotFoundException("The driver package " & o("driver") & " is not installed in the image.")
        Console.WriteLine("Found 1 driver package(s) to remove.")
        File.Delete(f)
        Console.WriteLine("Removing 1 of 1 - " & o("driver") & ": The driver package was successfully removed.")
    End Sub

    Function FeatureRecord(ByVal img As String) As String
        Return Path.Combine(img, "Windows/servicing/Features.txt")
    End Function

    ' Each feature as {name, state, parents}.
    Function Features(ByVal img As String) As List(Of String())
        Dim l As New List(Of String())
        If File.Exists(FeatureRecord(img)) Then
            For Each s In File.ReadAllLines(FeatureRecord(img))
                If s.Trim <> "" Then l.Add((s.Trim & "==").Split("="c).Take(3).ToArray)
            Next
        End If
        Return l
    End Function

    Sub GetFeatures(ByVal img As String)
        Console.WriteLine("Features listing:")
        Console.WriteLine()
        For Each f In Features(img)
            Console.WriteLine("Feature Name : " & f(0))
            Console.WriteLine("State : " & f(1))
            Console.WriteLine()
        Next
    End Sub

    Function SetFeature(ByVal img As String, ByVal enable As Boolean) As Boolean
        Dim all = Features(img), name = o("featurename")
        Dim f = all.Find(Function(x) x(0) = name)
        If f Is Nothing Then Throw New ArgumentException("Feature name " & name & " is unknown.")
        Dim word = If(enable, "enabled", "disabled")
        Console.WriteLine(If(enable, "Enabling feature(s)", "Disabling feature(s)"))
        Console.WriteLine(Bar)
        Dim need = all.FindAll(Function(x) If(enable, f(2).Split(","c).Contains(x(0)) And x(1) <> "Enabled", x(2).Split(","c).Contains(name) And x(1) = "Enabled"))
        If need.Count > 0 Then
            Console.WriteLine("The operation completed but " & name & " feature was not " & word & ".")
            Console.WriteLine("Ensure that the following " & If(enable, "parent", "child") & " feature(s) are " & word & " first.")
            Console.WriteLine("If they are already " & word & ", refer to the log file for further diagnostics.")
            Console.WriteLine()
            Console.WriteLine(String.Join(", ", need.ConvertAll(Function(x) x(0))))
            Return False
        End If
        f(1) = If(enable, "Enabled", "Disabled")
        File.WriteAllLines(FeatureRecord(img), all.ConvertAll(Function(x) String.Join("=", x).TrimEnd("="c)))
        Return True
    End Function

End Module
