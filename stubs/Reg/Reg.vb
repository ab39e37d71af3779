' Stand-in for Windows' reg.exe, "load" and "unload" only. Under Mono, Microsoft.Win32.Registry is a folder tree
' (/etc/mono/registry/LocalMachine), so a loaded hive is a copy of the hive file in that tree:
'   reg load HKLM\<name> <hive file>   copies the file's keys and values into HKLM\<name> (replacing any left loaded)
'   reg unload HKLM\<name>             writes HKLM\<name> back into that file and deletes the tree
' The file each name was loaded from is kept, as on Windows, under HKLM\SYSTEM\CurrentControlSet\Control\hivelist
' (value "\REGISTRY\MACHINE\<name>"). Exit code 0 on success, 1 with an "ERROR: ..." line otherwise.
' The program starts "reg.exe" by name: Mono looks it up on PATH (the build copies it, executable, into the output's
' stubs folder, which goes on PATH) and runs it with mono, being a managed exe.
'
' Hive file format (this stand-in's own text format, UTF-8):
'   [key\path]           a key, relative to the hive root ([] is the root); every key has its line, empty ones too
'   "name"=Kind:data     a value of the key above; "" is the default value; Kind is a RegistryValueKind name:
'                        String, ExpandString (text to the line end), MultiString (items joined with \0, as reg add /d),
'                        DWord, QWord (decimal), Binary (hex digits)
' Lines starting with ";" and blank lines are skipped. Key names keep the case they had in the file; keys the
' program added are written lower-cased (Mono's store lower-cases key names).
Imports System.IO
Imports Microsoft.Win32

Module Reg

    Const HiveList As String = "SYSTEM\CurrentControlSet\Control\hivelist"

    Function Main(ByVal args() As String) As Integer
        Try
            If args.Length = 3 AndAlso args(0).ToLower = "load" Then
                Dim name As String = KeyName(args(1))
                Dim file As String = WinPath(args(2))
                If Not IO.File.Exists(file) Then Return Fail("The system cannot find the file specified.")
                Registry.LocalMachine.DeleteSubKeyTree(name, False)
                Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey(name)
                For Each line As String In IO.File.ReadAllLines(file)
                    If line.StartsWith("[") Then
                        key.Close()
                        key = Registry.LocalMachine.CreateSubKey((name & "\" & line.Trim.Trim("[]".ToCharArray)).TrimEnd("\"c))
                    ElseIf line.StartsWith("""") Then
                        Dim q As Integer = line.IndexOf("""=", 1)
                        Dim c As Integer = line.IndexOf(":", q)
                        Dim kind As RegistryValueKind = [Enum].Parse(GetType(RegistryValueKind), line.Substring(q + 2, c - q - 2))
                        key.SetValue(line.Substring(1, q - 1), ToValue(kind, line.Substring(c + 1)), kind)
                    End If
                Next
                key.Close()
                key = Registry.LocalMachine.CreateSubKey(HiveList)
                key.SetValue("\REGISTRY\MACHINE\" & name, file)
                key.Close()
            ElseIf args.Length = 2 AndAlso args(0).ToLower = "unload" Then
                Dim name As String = KeyName(args(1))
                Dim list As RegistryKey = Registry.LocalMachine.CreateSubKey(HiveList)
                Dim file As String = list.GetValue("\REGISTRY\MACHINE\" & name)
                Dim root As RegistryKey = Registry.LocalMachine.OpenSubKey(name)
                If file Is Nothing Or root Is Nothing Then Return Fail("The system was unable to find the specified registry key or value.")
                ' Original spelling of each key path in the file, by its lower-cased form.
                Dim spelling As New Hashtable
                For Each line As String In IO.File.ReadAllLines(file)
                    Dim i As Integer = 0
                    While line.StartsWith("[") And i >= 0
                        i = line.IndexOf("\", i + 1)
                        Dim part As String = If(i < 0, line.Trim, line.Substring(0, i) & "]")
                        spelling(part.ToLower) = part
                    End While
                Next
                Dim out As New List(Of String)
                WriteKey(root, "", spelling, out)
                root.Close()
                IO.File.WriteAllLines(file, out)
                Registry.LocalMachine.DeleteSubKeyTree(name)
                list.DeleteValue("\REGISTRY\MACHINE\" & name)
                list.Close()
            Else
                Return Fail("Invalid syntax." & vbCrLf & "Type ""REG /?"" for usage.")
            End If
            Console.WriteLine("The operation completed successfully.")
            Return 0
        Catch ex As Exception
            Return Fail(ex.Message)
        End Try
    End Function

    Function Fail(ByVal message As String) As Integer
        Console.Error.WriteLine("ERROR: " & message)
        Return 1
    End Function

    ' "HKLM\Name" or "HKEY_LOCAL_MACHINE\Name" gives "Name". Mono's Process.Start splits the command line as a POSIX
    ' shell does, so an unquoted HKLM\Name arrives as HKLMName; that form is read the same.
    Function KeyName(ByVal arg As String) As String
        For Each root As String In {"HKEY_LOCAL_MACHINE", "HKLM"}
            If arg.ToUpper.StartsWith(root) And arg.Trim("\"c).Length > root.Length Then Return arg.Substring(root.Length).Trim("\"c)
        Next
        Throw New ArgumentException("Invalid key name.")
    End Function

    ' A Windows path (either slash, any case, as Windows matches names) gives the file as it is named here.
    Function WinPath(ByVal arg As String) As String
        Dim parts() As String = arg.Trim.Trim(""""c).Replace("\", "/").Split("/"c)
        Dim found As String = IIf(parts(0) = "", "/", parts(0))
        For Each part As String In parts.Skip(1)
            If part = "" Then Continue For
            Dim name As String = Path.Combine(found, part)
            If Directory.Exists(found) And Not (IO.File.Exists(name) Or Directory.Exists(name)) Then
                name = If(Directory.GetFileSystemEntries(found).FirstOrDefault(Function(e) Path.GetFileName(e).ToLower = part.ToLower), name)
            End If
            found = name
        Next
        Return found
    End Function

    Function ToValue(ByVal kind As RegistryValueKind, ByVal data As String) As Object
        Select Case kind
            Case RegistryValueKind.DWord : Return Integer.Parse(data)
            Case RegistryValueKind.QWord : Return Long.Parse(data)
            Case RegistryValueKind.MultiString : Return data.Split(New String() {"\0"}, StringSplitOptions.None)
            Case RegistryValueKind.Binary : Return Enumerable.Range(0, data.Length \ 2).Select(Function(i) Convert.ToByte(data.Substring(i * 2, 2), 16)).ToArray
            Case Else : Return data
        End Select
    End Function

    Sub WriteKey(ByVal key As RegistryKey, ByVal path As String, ByVal spelling As Hashtable, ByVal out As List(Of String))
        Dim line As String = "[" & path & "]"
        out.Add(If(spelling(line.ToLower), line))
        For Each name As String In key.GetValueNames
            Dim kind As RegistryValueKind = key.GetValueKind(name)
            Dim value As Object = key.GetValue(name, Nothing, RegistryValueOptions.DoNotExpandEnvironmentNames)
            Dim data As String
            Select Case kind
                Case RegistryValueKind.MultiString : data = String.Join("\0", CType(value, String()))
                Case RegistryValueKind.Binary : data = BitConverter.ToString(CType(value, Byte())).Replace("-", "")
                Case Else : data = value.ToString
            End Select
            out.Add("""" & name & """=" & kind.ToString & ":" & data)
        Next
        For Each subName As String In key.GetSubKeyNames
            Dim subKey As RegistryKey = key.OpenSubKey(subName)
            WriteKey(subKey, If(path = "", subName, path & "\" & subName), spelling, out)
            subKey.Close()
        Next
    End Sub
End Module
