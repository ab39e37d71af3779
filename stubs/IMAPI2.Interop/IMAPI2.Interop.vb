' Stand-in for the IMAPI2 disc-burning interop (IMAPI2.Interop). The recorders are the folders listed in the
' environment variable EVBELIA_RECORDERS (separated by ':'); a recorder's ID is its folder. The disc in a
' recorder is the file "disc.<media type>" in its folder, e.g. "disc.DVDPLUSRW" or "disc.CDR" (the type is
' the IMAPI_MEDIA_TYPE_ name without that prefix); its bytes are what is written on the disc, and it is
' blank while empty. No such file means no disc. The file "tray" in the folder records the tray: "open"
' after EjectMedia, "closed" after CloseTray.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Global.IMAPI2.Interop

    Public Enum IMAPI_MEDIA_PHYSICAL_TYPE
        IMAPI_MEDIA_TYPE_UNKNOWN = 0
        IMAPI_MEDIA_TYPE_CDROM = 1
        IMAPI_MEDIA_TYPE_CDR = 2
        IMAPI_MEDIA_TYPE_CDRW = 3
        IMAPI_MEDIA_TYPE_DVDROM = 4
        IMAPI_MEDIA_TYPE_DVDRAM = 5
        IMAPI_MEDIA_TYPE_DVDPLUSR = 6
        IMAPI_MEDIA_TYPE_DVDPLUSRW = 7
        IMAPI_MEDIA_TYPE_DVDPLUSR_DUALLAYER = 8
        IMAPI_MEDIA_TYPE_DVDDASHR = 9
        IMAPI_MEDIA_TYPE_DVDDASHRW = 10
        IMAPI_MEDIA_TYPE_DVDDASHR_DUALLAYER = 11
        IMAPI_MEDIA_TYPE_DISK = 12
        IMAPI_MEDIA_TYPE_DVDPLUSRW_DUALLAYER = 13
        IMAPI_MEDIA_TYPE_HDDVDROM = 14
        IMAPI_MEDIA_TYPE_HDDVDR = 15
        IMAPI_MEDIA_TYPE_HDDVDRAM = 16
        IMAPI_MEDIA_TYPE_BDROM = 17
        IMAPI_MEDIA_TYPE_BDR = 18
        IMAPI_MEDIA_TYPE_BDRE = 19
        IMAPI_MEDIA_TYPE_MAX = 19
    End Enum

    Public Class MsftDiscMaster2
        Private ReadOnly ids As String() = (Environment.GetEnvironmentVariable("EVBELIA_RECORDERS") & "").Split(New Char() {Path.PathSeparator}, StringSplitOptions.RemoveEmptyEntries)

        Public ReadOnly Property Count As Integer
            Get
                Return ids.Length
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As String
            Get
                Return ids(index)
            End Get
        End Property
    End Class

    Public Class MsftDiscMaster2Class
        Inherits MsftDiscMaster2
    End Class

    Public Interface IDiscRecorder2
        ReadOnly Property ActiveDiscRecorder As String
    End Interface

    Public Class MsftDiscRecorder2
        Implements IDiscRecorder2
        Private folder As String

        Public Sub InitializeDiscRecorder(ByVal recorderUniqueId As String)
            folder = recorderUniqueId
        End Sub

        Public ReadOnly Property ActiveDiscRecorder As String Implements IDiscRecorder2.ActiveDiscRecorder
            Get
                Return folder
            End Get
        End Property

        Public ReadOnly Property VolumePathNames As Object()
            Get
                Return New Object() {folder}
            End Get
        End Property

        Public ReadOnly Property VendorId As String
            Get
                ' This is a fixed vendor name, and ProductRevision below is a fixed "1.0". IMAPI2
                ' reports the drive's own vendor ID and firmware revision.
                Return "Folder"
            End Get
        End Property

        Public ReadOnly Property ProductId As String
            Get
                Return Path.GetFileName(folder.TrimEnd("/"c))
            End Get
        End Property

        Public ReadOnly Property ProductRevision As String
            Get
                Return "1.0"
            End Get
        End Property

        ' One profile while a disc is in the recorder, none without.
        Public ReadOnly Property CurrentProfiles As Object()
            Get
                Dim disc As String = Media.DiscFile(folder)
                If disc Is Nothing Then Return New Object() {}
                ' Gives the IMAPI_MEDIA_PHYSICAL_TYPE number of the disc. IMAPI2 gives feature
                ' profile codes here instead.
                Return New Object() {CInt(Media.MediaType(disc))}
            End Get
        End Property

        Public Sub EjectMedia()
            File.WriteAllText(Path.Combine(folder, "tray"), "open")
        End Sub

        Public Sub CloseTray()
            File.WriteAllText(Path.Combine(folder, "tray"), "closed")
        End Sub
    End Class

    Public Class MsftDiscRecorder2Class
        Inherits MsftDiscRecorder2
    End Class

    Public Interface IWriteSpeedDescriptor
        ReadOnly Property WriteSpeed As Integer
    End Interface

    Public Interface IDiscFormat2DataEventArgs
        ReadOnly Property StartLba As Integer
        ReadOnly Property SectorCount As Integer
        ReadOnly Property LastWrittenLba As Integer
    End Interface

    Public Class MsftDiscFormat2Data
        Public Property Recorder As IDiscRecorder2
        Public Property ClientName As String
        Public Property ForceMediaToBeClosed As Boolean
        Private requestedSpeed As Integer
        Public Event Update(ByVal sender As Object, ByVal progress As Object)

        Public Function IsRecorderSupported(ByVal recorder As IDiscRecorder2) As Boolean
            ' Only checks that the recorder folder exists, while IMAPI2 checks the drive's own
            ' capabilities.
            Return Directory.Exists(recorder.ActiveDiscRecorder)
        End Function

        ' A disc can be written while it is blank, or at any time when it is rewritable; never a read-only one.
        Public Function IsCurrentMediaSupported(ByVal recorder As IDiscRecorder2) As Boolean
            Dim disc As String = Media.DiscFile(recorder.ActiveDiscRecorder)
            If disc Is Nothing Then Return False
            Dim type As IMAPI_MEDIA_PHYSICAL_TYPE = Media.MediaType(disc)
            If type = IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_UNKNOWN OrElse type.ToString.EndsWith("ROM") Then Return False
            Return New FileInfo(disc).Length = 0 OrElse Media.Rewritable(type)
        End Function

        Public ReadOnly Property CurrentPhysicalMediaType As IMAPI_MEDIA_PHYSICAL_TYPE
            Get
                Dim disc As String = Media.DiscFile(Recorder.ActiveDiscRecorder)
                If disc Is Nothing Then Return IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_UNKNOWN
                Return Media.MediaType(disc)
            End Get
        End Property

        Public ReadOnly Property MediaPhysicallyBlank As Boolean
            Get
                Return New FileInfo(Media.DiscFile(Recorder.ActiveDiscRecorder)).Length = 0
            End Get
        End Property

        Public ReadOnly Property MediaHeuristicallyBlank As Boolean
            Get
                ' Here this is the same as MediaPhysicallyBlank. IMAPI2 uses heuristics, so
                ' overwritable media such as DVD+RW can count as blank when they are not
                ' physically blank.
                Return MediaPhysicallyBlank
            End Get
        End Property

        Public ReadOnly Property FreeSectorsOnMedia As Integer
            Get
                Dim disc As String = Media.DiscFile(Recorder.ActiveDiscRecorder)
                Return Media.Capacity(Media.MediaType(disc)) - CInt((New FileInfo(disc).Length + 2047) \ 2048)
            End Get
        End Property

        ' Sectors per second: 1X is 75 on CD, 2195 on BD and 680 on DVD.
        Public ReadOnly Property SupportedWriteSpeedDescriptors As Object()
            Get
                Dim type As String = CurrentPhysicalMediaType.ToString.Replace("IMAPI_MEDIA_TYPE_", "")
                ' A fixed list of three speeds for each media family, with no link to any device.
                ' IMAPI2 asks the drive which speeds it supports.
                Dim times As Integer() = If(type.StartsWith("CD"), New Integer() {48, 24, 16}, New Integer() {16, 8, 4})
                Dim oneX As Integer = If(type.StartsWith("CD"), 75, If(type.StartsWith("BD"), 2195, 680))
                Return Array.ConvertAll(times, Function(t) CObj(New Speed(t * oneX)))
            End Get
        End Property

        ' The disc file is written as fast as the machine goes; the speed is only kept.
        Public Sub SetWriteSpeed(ByVal RequestedSectorsPerSecond As Integer, ByVal RotationTypeIsPureCAV As Boolean)
            ' RotationTypeIsPureCAV is ignored.
            requestedSpeed = RequestedSectorsPerSecond
        End Sub

        ' Writes the whole stream from the start of the disc, raising Update after each megabyte.
        Public Sub Write(ByVal data As ComTypes.IStream)
            ' ClientName and ForceMediaToBeClosed are never read here, while IMAPI2 needs a valid
            ' ClientName before it writes.
            If Not IsCurrentMediaSupported(Recorder) Then Throw New IOException("The recorder has no disc that can be written.")
            Dim disc As String = Media.DiscFile(Recorder.ActiveDiscRecorder)
            Dim st As ComTypes.STATSTG = Nothing
            data.Stat(st, 1)
            Dim sectors As Integer = CInt((st.cbSize + 2047) \ 2048)
            If sectors > Media.Capacity(Media.MediaType(disc)) Then Throw New IOException("The image does not fit on the disc.")
            Dim buffer(1048575) As Byte, done As Long = 0
            Dim count As IntPtr = Marshal.AllocHGlobal(4)
            Try
                Using output As New FileStream(disc, FileMode.Create)
                    Do
                        data.Read(buffer, buffer.Length, count)
                        If Marshal.ReadInt32(count) <= 0 Then Exit Do
                        output.Write(buffer, 0, Marshal.ReadInt32(count))
                        done += Marshal.ReadInt32(count)
                        RaiseEvent Update(Me, New WriteProgress(sectors, CInt((done + 2047) \ 2048)))
                    Loop
                End Using
            Finally
                Marshal.FreeHGlobal(count)
            End Try
        End Sub

        Private Class Speed
            Implements IWriteSpeedDescriptor
            Private ReadOnly sectorsPerSecond As Integer
            Sub New(ByVal sectorsPerSecond As Integer)
                Me.sectorsPerSecond = sectorsPerSecond
            End Sub
            Public ReadOnly Property WriteSpeed As Integer Implements IWriteSpeedDescriptor.WriteSpeed
                Get
                    Return sectorsPerSecond
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Carries only the sector counts. IMAPI2's event arguments also give elapsed and remaining
        ''' time and the current action.
        ''' </summary>
        Private Class WriteProgress
            Implements IDiscFormat2DataEventArgs
            Private ReadOnly total, written As Integer
            Sub New(ByVal total As Integer, ByVal written As Integer)
                Me.total = total
                Me.written = written
            End Sub
            Public ReadOnly Property StartLba As Integer Implements IDiscFormat2DataEventArgs.StartLba
                Get
                    Return 0
                End Get
            End Property
            Public ReadOnly Property SectorCount As Integer Implements IDiscFormat2DataEventArgs.SectorCount
                Get
                    Return total
                End Get
            End Property
            Public ReadOnly Property LastWrittenLba As Integer Implements IDiscFormat2DataEventArgs.LastWrittenLba
                Get
                    Return written
                End Get
            End Property
        End Class
    End Class

    Public Class MsftDiscFormat2DataClass
        Inherits MsftDiscFormat2Data
    End Class

    Public Class MsftDiscFormat2Erase
        Public Property Recorder As IDiscRecorder2
        Public Property ClientName As String
        Public Property FullErase As Boolean
        Public Event Update(ByVal sender As Object, ByVal elapsedSeconds As Integer, ByVal estimatedTotalSeconds As Integer)

        Public ReadOnly Property CurrentPhysicalMediaType As IMAPI_MEDIA_PHYSICAL_TYPE
            Get
                Dim disc As String = Media.DiscFile(Recorder.ActiveDiscRecorder)
                If disc Is Nothing Then Return IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_UNKNOWN
                Return Media.MediaType(disc)
            End Get
        End Property

        Public ReadOnly Property MediaHeuristicallyBlank As Boolean
            Get
                Return New FileInfo(Media.DiscFile(Recorder.ActiveDiscRecorder)).Length = 0
            End Get
        End Property

        ' Empties the disc; a full erase first overwrites it with zeros, raising Update after each megabyte.
        Public Sub EraseMedia()
            Dim disc As String = Media.DiscFile(Recorder.ActiveDiscRecorder)
            If disc Is Nothing OrElse Not Media.Rewritable(Media.MediaType(disc)) Then Throw New IOException("The recorder has no rewritable disc.")
            Dim clock As Stopwatch = Stopwatch.StartNew()
            Using output As New FileStream(disc, FileMode.Open)
                Dim zeros(1048575) As Byte
                Do While FullErase AndAlso output.Position < output.Length
                    output.Write(zeros, 0, CInt(Math.Min(zeros.Length, output.Length - output.Position)))
                    Dim elapsed As Integer = CInt(clock.Elapsed.TotalSeconds)
                    RaiseEvent Update(Me, elapsed, Math.Max(elapsed + 1, CInt(clock.Elapsed.TotalSeconds * output.Length / output.Position)))
                Loop
                output.SetLength(0)
            End Using
            RaiseEvent Update(Me, Math.Max(1, CInt(clock.Elapsed.TotalSeconds)), Math.Max(1, CInt(clock.Elapsed.TotalSeconds)))
        End Sub
    End Class

    Friend Module Media
        Function DiscFile(ByVal folder As String) As String
            If Not Directory.Exists(folder) Then Return Nothing
            Dim discs As String() = Directory.GetFiles(folder, "disc.*")
            Return If(discs.Length = 0, Nothing, discs(0))
        End Function

        Function MediaType(ByVal disc As String) As IMAPI_MEDIA_PHYSICAL_TYPE
            Dim type As IMAPI_MEDIA_PHYSICAL_TYPE
            [Enum].TryParse("IMAPI_MEDIA_TYPE_" & Path.GetExtension(disc).TrimStart("."c), True, type)
            Return type
        End Function

        Function Rewritable(ByVal type As IMAPI_MEDIA_PHYSICAL_TYPE) As Boolean
            Return type.ToString.Contains("RW") OrElse type.ToString.EndsWith("RAM") OrElse type = IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_BDRE
        End Function

        ' Sectors of 2048 bytes that a disc of this type holds.
        Function Capacity(ByVal type As IMAPI_MEDIA_PHYSICAL_TYPE) As Integer
            Dim name As String = type.ToString.Replace("IMAPI_MEDIA_TYPE_", "")
            If name.StartsWith("CD") Then Return 359847
            If name.StartsWith("BD") Then Return 12219392
            If name.EndsWith("DUALLAYER") Then Return 4173824
            Return 2295104
        End Function
    End Module

End Namespace
