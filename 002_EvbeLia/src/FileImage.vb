Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes

Namespace FileImage

    ''' <summary>
    ''' Hands an image file to IMAPI2, which reads its data through an IStream.
    ''' </summary>
    Public Class ImageRepository
        ''' <summary>
        ''' Opens the image for reading only, letting other readers share it, and wraps it so that
        ''' COM callers see an IStream positioned at the start of the file.
        ''' </summary>
        Public Shared Function LoadCOMStream(ByVal path As String) As IStream
            Return New FileComStream(New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.Read))
        End Function

        ''' <summary>
        ''' A read-only IStream over a file.
        ''' </summary>
        Private Class FileComStream
            Implements IStream
            ''' <summary>
            ''' Every IStream call reads, seeks and measures through this stream. Its position is
            ''' the IStream's current position, so each Read continues where the last Read or Seek
            ''' left off.
            ''' </summary>
            Private ReadOnly file As FileStream

            Sub New(ByVal file As FileStream)
                Me.file = file
            End Sub

            Public Sub Read(ByVal pv() As Byte, ByVal cb As Integer, ByVal pcbRead As IntPtr) Implements IStream.Read
                ' FileStream.Read can return fewer than cb bytes near the end. The real count n
                ' goes back through pcbRead, and 0 marks the end of the file.
                Dim n As Integer = file.Read(pv, 0, cb)
                ' pcbRead is an optional out-pointer from COM. A zero pointer means the caller
                ' does not want the count, so nothing is written.
                If pcbRead <> IntPtr.Zero Then Marshal.WriteInt32(pcbRead, n)
            End Sub

            Public Sub Seek(ByVal dlibMove As Long, ByVal dwOrigin As Integer, ByVal plibNewPosition As IntPtr) Implements IStream.Seek
                ' The COM origins STREAM_SEEK_SET, CUR and END are 0, 1 and 2, the same values as
                ' SeekOrigin Begin, Current and End, so the cast maps them directly. For example,
                ' dlibMove -2048 with origin 2 lands 2048 bytes before the end.
                Dim position As Long = file.Seek(dlibMove, CType(dwOrigin, SeekOrigin))
                If plibNewPosition <> IntPtr.Zero Then Marshal.WriteInt64(plibNewPosition, position)
            End Sub

            ''' <summary>
            ''' Only the stream type and its size in bytes are filled in, and grfStatFlag is not
            ''' consulted, so no name is ever returned.
            ''' </summary>
            Public Sub Stat(ByRef pstatstg As ComTypes.STATSTG, ByVal grfStatFlag As Integer) Implements IStream.Stat
                ' Type 2 is STGTY_STREAM.
                pstatstg = New ComTypes.STATSTG With {.type = 2, .cbSize = file.Length}
            End Sub

            ''' <summary>
            ''' The stream is read-only: writing, resizing, copying, locking and cloning all raise
            ''' NotSupportedException, which COM interop hands back to the caller as a failing
            ''' HRESULT.
            ''' </summary>
            Public Sub Write(ByVal pv() As Byte, ByVal cb As Integer, ByVal pcbWritten As IntPtr) Implements IStream.Write
                Throw New NotSupportedException()
            End Sub
            Public Sub SetSize(ByVal libNewSize As Long) Implements IStream.SetSize
                Throw New NotSupportedException()
            End Sub
            Public Sub CopyTo(ByVal pstm As IStream, ByVal cb As Long, ByVal pcbRead As IntPtr, ByVal pcbWritten As IntPtr) Implements IStream.CopyTo
                Throw New NotSupportedException()
            End Sub
            ''' <summary>
            ''' A read-only stream has nothing to commit or revert, so both calls return at once
            ''' without error.
            ''' </summary>
            Public Sub Commit(ByVal grfCommitFlags As Integer) Implements IStream.Commit
            End Sub
            Public Sub Revert() Implements IStream.Revert
            End Sub
            Public Sub LockRegion(ByVal libOffset As Long, ByVal cb As Long, ByVal dwLockType As Integer) Implements IStream.LockRegion
                Throw New NotSupportedException()
            End Sub
            Public Sub UnlockRegion(ByVal libOffset As Long, ByVal cb As Long, ByVal dwLockType As Integer) Implements IStream.UnlockRegion
                Throw New NotSupportedException()
            End Sub
            Public Sub Clone(ByRef ppstm As IStream) Implements IStream.Clone
                Throw New NotSupportedException()
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' Burns and erases through IMAPI2's format objects, and reports their progress through the
    ''' BackgroundWorker it was given: a write as a percentage, an erase as (elapsed, total) seconds.
    ''' </summary>
    Public Class BurnHelper
        ''' <summary>
        ''' Each IMAPI2 progress event is carried back through this worker's ReportProgress. The
        ''' worker needs WorkerReportsProgress set, or ReportProgress throws.
        ''' </summary>
        Private ReadOnly worker As BackgroundWorker

        Public Sub New(ByVal worker As BackgroundWorker)
            Me.worker = worker
        End Sub

        Public Function WriteStream(ByVal stream As IStream, ByVal recorderId As String, ByVal clientName As String, ByVal closeMedia As Boolean, ByVal speed As Integer, ByVal eject As Boolean) As Integer
            Dim recorder As New IMAPI2.Interop.MsftDiscRecorder2Class
            ' The recorder is bound to one drive by its IMAPI2 unique id before the format object
            ' takes it.
            recorder.InitializeDiscRecorder(recorderId)
            Dim format As New IMAPI2.Interop.MsftDiscFormat2DataClass
            format.Recorder = recorder
            format.ClientName = clientName
            format.ForceMediaToBeClosed = closeMedia
            ' IMAPI2 reads the first argument as sectors per second. False declines pure CAV
            ' rotation.
            format.SetWriteSpeed(speed, False)
            ' Write blocks until the whole stream is burned and raises Update along the way, so
            ' the handler is attached only around it. If Write throws, the exception reaches the
            ' caller, and both the detach and the eject are skipped.
            AddHandler format.Update, AddressOf Format_Update
            format.Write(stream)
            RemoveHandler format.Update, AddressOf Format_Update
            If eject Then recorder.EjectMedia()
            ' The result is 0 whenever Write returns normally. A failed burn shows up as an
            ' exception instead.
            Return 0
        End Function

        Private Sub Format_Update(ByVal sender As Object, ByVal progress As Object)
            ' progress arrives as a plain Object. Assigning it to the event-args interface gives
            ' typed access to the LBA fields.
            Dim args As IMAPI2.Interop.IDiscFormat2DataEventArgs = progress
            ' Events can arrive before the sector count is known. Skipping a zero count avoids
            ' dividing by zero.
            If args.SectorCount > 0 Then
                ' Percent is the sectors written since the start over all sectors, computed in
                ' Long so that 100 times an LBA cannot overflow. For example, StartLba 0,
                ' LastWrittenLba 150000 and SectorCount 300000 give 15000000 \ 300000 = 50.
                worker.ReportProgress(CInt(100L * (args.LastWrittenLba - args.StartLba) \ args.SectorCount))
            End If
        End Sub

        Public Sub FormatMedia(ByVal recorderId As String, ByVal clientName As String, ByVal quick As Boolean, ByVal eject As Boolean)
            Dim recorder As New IMAPI2.Interop.MsftDiscRecorder2Class
            recorder.InitializeDiscRecorder(recorderId)
            Dim discErase As New IMAPI2.Interop.MsftDiscFormat2Erase
            discErase.Recorder = recorder
            discErase.ClientName = clientName
            ' FullErase is the inverse of quick: quick True asks for a quick erase, and False asks
            ' IMAPI2 to erase the whole disc.
            discErase.FullErase = Not quick
            AddHandler discErase.Update, AddressOf Erase_Update
            ' EraseMedia blocks until the erase ends, raising Update with elapsed and estimated
            ' seconds. If it throws, the eject is skipped.
            discErase.EraseMedia()
            RemoveHandler discErase.Update, AddressOf Erase_Update
            If eject Then recorder.EjectMedia()
        End Sub

        Private Sub Erase_Update(ByVal sender As Object, ByVal elapsedSeconds As Integer, ByVal estimatedTotalSeconds As Integer)
            ' The elapsed seconds travel as ProgressPercentage and the estimated total as
            ' UserState, so the receiver gets both numbers; 30 and 120, for example, mean a
            ' quarter done.
            worker.ReportProgress(elapsedSeconds, estimatedTotalSeconds)
        End Sub
    End Class

End Namespace
