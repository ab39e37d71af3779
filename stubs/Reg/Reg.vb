' Stand-in for Windows' reg.exe, "load" and "unload" only, handing the hive files on to hivex (Debian libhivex-bin).
' Under Mono, Microsoft.Win32.Registry is a folder tree (/etc/mono/registry/LocalMachine), so a loaded hive is a copy
' of the hive file in that tree:
'   reg load HKLM\<name> <hive file>   reads the regf hive with hivexml and copies its keys and values into
'                                      HKLM\<name> (replacing any left loaded); a file that is not a hive fails
'   reg unload HKLM\<name>             writes HKLM\<name> back into that file with hivexsh -w and deletes the tree
' The file each name was loaded from is kept, as on Windows, under HKLM\SYSTEM\CurrentControlSet\Control\hivelist
' (value "\REGISTRY\MACHINE\<name>"). Exit code 0 on success, 1 with an "ERROR: ..." line otherwise.
' The program starts "reg.exe" by name: Mono looks it up on PATH (the build copies it, executable, into the output's
' stubs folder, which goes on PATH) and runs it with mono, being a managed exe.
'
' Unload compares the tree with the hive file as hivexml reads it then: keys gone from the tree are deleted, new ones
' added, and a key whose values differ gets all its values set again, each as hex:<type>:<bytes> so that any kind and
' any text go exactly; the rest of the file stays as it was. Mono's store lower-cases key names: keys found in the
' hive (matched in any case, as Windows does) keep their spelling, keys the program added are written lower-cased.
' Kinds the store cannot hold (REG_NONE, resource lists, text that is not UTF-16) are loaded as Binary, links as
' String, and keep their own type in the file while their data is unchanged. Keys whose names hold "/" (a folder
' separator in the store) are neither loaded nor touched.
Imports System.IO
Imports System.Xml.Linq
Imports Microsoft.Win32

Module Reg

    Const HiveList As String = "SYSTEM\CurrentControlSet\Control\hivelist"
    ' hivexml's type names, at the registry type number each stands for ("bad-string" and the like are "string" here).
    ReadOnly Types() As String = {"none", "string", "expand", "binary", "int32", "", "link", "string-list", "resource-list", "resource-description", "resource-requirements", "int64"}

    Function Main(ByVal args() As String) As Integer
        Try
            If args.Length = 3 AndAlso args(0).ToLower = "load" Then
                Dim name As String = KeyName(args(1))
                Dim file As String = WinPath(args(2))
                If Not IO.File.Exists(file) Then Return Fail("The system cannot find the file specified.")
                Dim hive As XElement = ReadHive(file)
                Registry.LocalMachine.DeleteSubKeyTree(name, False)
                LoadKey(hive, Registry.LocalMachine.CreateSubKey(name))
                Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey(HiveList)
                key.SetValue("\REGISTRY\MACHINE\" & name, file)
                key.Close()
            ElseIf args.Length = 2 AndAlso args(0).ToLower = "unload" Then
                Dim name As String = KeyName(args(1))
                Dim list As RegistryKey = Registry.LocalMachine.CreateSubKey(HiveList)
                Dim file As String = list.GetValue("\REGISTRY\MACHINE\" & name)
                Dim root As RegistryKey = Registry.LocalMachine.OpenSubKey(name)
                If file Is Nothing Or root Is Nothing Then Return Fail("The system was unable to find the specified registry key or value.")
                Dim commands As New List(Of String)
                WriteKey(ReadHive(file), root, "\", commands)
                root.Close()
                If commands.Count > 0 Then Run("hivexsh", "-w """ & file & """", String.Join(vbLf, commands) & vbLf & "commit" & vbLf)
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

    ' Runs a hivex tool with that standard input; gives its output, or throws with what it wrote on standard error.
    Function Run(ByVal tool As String, ByVal arguments As String, ByVal input As String) As String
        Dim p As Process = Process.Start(New ProcessStartInfo(tool, arguments) With {.UseShellExecute = False, .RedirectStandardInput = True,
            .RedirectStandardOutput = True, .RedirectStandardError = True, .StandardOutputEncoding = Text.Encoding.UTF8})
        Dim writer As New StreamWriter(p.StandardInput.BaseStream, New Text.UTF8Encoding(False))
        writer.Write(input)
        writer.Close()
        Dim output As String = p.StandardOutput.ReadToEnd
        Dim errors As String = p.StandardError.ReadToEnd
        p.WaitForExit()
        If p.ExitCode <> 0 Then Throw New IOException(errors.Trim)
        Return output
    End Function

    ' The hive's root key as hivexml reads it (<node> elements holding <value> elements and <node>s).
    Function ReadHive(ByVal file As String) As XElement
        Try
            Return XElement.Parse(Run("hivexml", """" & file & """", "")).Element("node")
        Catch ex As IOException
            Throw New IOException("The system has attempted to load or restore a file into the registry, but the specified file is not in a registry file format.")
        End Try
    End Function

    ' Copies a hive key, its values and its subkeys into key, and closes key.
    Sub LoadKey(ByVal node As XElement, ByVal key As RegistryKey)
        For Each value As XElement In node.Elements("value")
            Dim kind As RegistryValueKind
            Dim data As Object = ToValue(value, kind)
            key.SetValue(If(value.@key, ""), data, kind)
        Next
        For Each subNode As XElement In node.Elements("node").Where(Function(n) Not n.@name.Contains("/"))
            LoadKey(subNode, key.CreateSubKey(subNode.@name))
        Next
        key.Close()
    End Sub

    ' A hivexml value as the store holds it: gives its data and sets kind.
    Function ToValue(ByVal value As XElement, ByRef kind As RegistryValueKind) As Object
        Dim data As String = If(value.@value, "")
        Select Case value.@type
            Case "string", "link" : kind = RegistryValueKind.String : Return data
            Case "expand" : kind = RegistryValueKind.ExpandString : Return data
            Case "int32" : kind = RegistryValueKind.DWord : Return Integer.Parse(data)
            Case "int64" : kind = RegistryValueKind.QWord : Return Long.Parse(data)
            Case "string-list"
                kind = RegistryValueKind.MultiString
                ' hivexml gives the text before each NUL, so the NUL that ends the list gives a last empty item.
                Dim items As List(Of String) = value.Elements("string").Select(Function(e) e.Value).ToList
                If items.Count > 0 AndAlso items.Last = "" Then items.RemoveAt(items.Count - 1)
                Return items.ToArray
            Case Else : kind = RegistryValueKind.Binary : Return Convert.FromBase64String(data)
        End Select
    End Function

    ' A value as hivexsh's setval takes it: "hex:<type>:<bytes>", the bytes as Windows stores that kind of data
    ' (text in UTF-16 with its closing NUL, each item of a list and the list itself closed by a NUL).
    Function ToHex(ByVal type As Integer, ByVal kind As RegistryValueKind, ByVal value As Object) As String
        Dim bytes() As Byte
        Select Case kind
            Case RegistryValueKind.DWord : bytes = BitConverter.GetBytes(CInt(value))
            Case RegistryValueKind.QWord : bytes = BitConverter.GetBytes(CLng(value))
            Case RegistryValueKind.Binary : bytes = value
            Case RegistryValueKind.MultiString : bytes = Text.Encoding.Unicode.GetBytes(String.Concat(CType(value, String()).Select(Function(s) s & vbNullChar)) & vbNullChar)
            Case Else : bytes = Text.Encoding.Unicode.GetBytes(value & vbNullChar)
        End Select
        Return "hex:" & type & ":" & BitConverter.ToString(bytes).Replace("-", ",")
    End Function

    ' Adds the hivexsh commands that make the hive key at path (node; Nothing for a key the hive lacks) hold what key
    ' holds: its values set again if any differs, its subkeys gone from key deleted, new ones added, each subkey alike.
    Sub WriteKey(ByVal node As XElement, ByVal key As RegistryKey, ByVal path As String, ByVal commands As List(Of String))
        ' Each value in the hive, by name: its data as loaded and as it is in the file.
        Dim was As New Dictionary(Of String, String())
        For Each value As XElement In If(node Is Nothing, New XElement() {}, node.Elements("value"))
            Dim kind As RegistryValueKind
            Dim data As Object = ToValue(value, kind)
            Dim type As Integer = Array.IndexOf(Types, value.@type.Replace("bad-", ""))
            was(If(value.@key, "")) = {ToHex(kind, kind, data), ToHex(If(type < 0, 3, type), kind, data)}
        Next
        Dim names() As String = key.GetValueNames
        Dim values As New List(Of String)
        Dim changed As Boolean = False
        ' Mono's store drops an empty Binary value when it reads its files again: one the hive had stays.
        For Each name As String In names.Union(was.Keys.Where(Function(n) was(n)(0) = "hex:3:"))
            Dim kind As RegistryValueKind = If(names.Contains(name), key.GetValueKind(name), RegistryValueKind.Binary)
            Dim data As String = ToHex(kind, kind, key.GetValue(name, New Byte() {}, RegistryValueOptions.DoNotExpandEnvironmentNames))
            If was.ContainsKey(name) AndAlso was(name)(0) = data Then data = was(name)(1) Else changed = True
            values.AddRange({If(name = "", "@", name), data})
        Next
        If changed Or was.Count <> values.Count \ 2 Then commands.AddRange({"cd " & path, "setval " & values.Count \ 2}.Concat(values))
        names = key.GetSubKeyNames
        ' The hive's subkeys by their lower-cased names, as the store names them.
        Dim subNodes As New Dictionary(Of String, XElement)
        For Each subNode As XElement In If(node Is Nothing, New XElement() {}, node.Elements("node").Where(Function(n) Not n.@name.Contains("/")))
            subNodes(subNode.@name.ToLower) = subNode
        Next
        For Each gone As String In subNodes.Keys.Except(names.Select(Function(n) n.ToLower)).ToList
            commands.AddRange({"cd " & path & subNodes(gone).@name, "del"})
        Next
        For Each subName As String In names
            Dim subNode As XElement = Nothing
            If Not subNodes.TryGetValue(subName.ToLower, subNode) Then commands.AddRange({"cd " & path, "add " & subName})
            Dim subKey As RegistryKey = key.OpenSubKey(subName)
            WriteKey(subNode, subKey, path & If(subNode Is Nothing, subName, subNode.@name) & "\", commands)
            subKey.Close()
        Next
    End Sub
End Module
