Imports EvbeLia
Imports System.Runtime.InteropServices

Namespace Global.Holders
''' <summary>
''' Holds only shared interop declarations and constants, so it is never instantiated or derived
''' from. Handles returned by WIMCreateFile, WIMCaptureImage and WIMLoadImage are each released with
''' WIMCloseHandle.
''' </summary>
Public NotInheritable Class WimApi
#Region "API"

#Region "CONST"

    ''' <summary>
    ''' The UI suffix keeps this value unsigned. Without it, &amp;H80000000 is a negative Integer,
    ''' and desiredAccess on WIMCreateFile is declared UInteger.
    ''' </summary>
    Public Const GenericRead As UInt32 = &H80000000UI
    ''' <summary>
    ''' This value fits in a signed Integer, so it needs no suffix and widens to UInt32 when
    ''' combined. GenericRead Or GenericWrite = &amp;HC0000000UI, which is 3221225472, for
    ''' read-write access.
    ''' </summary>
    Public Const GenericWrite As UInt32 = &H40000000
    '
    Public Const CreateNew As Integer = 1 : Public Const CreateAlways As Integer = 2 : Public Const OpenExisting As Integer = 3 : Public Const OpenAlways As Integer = 4
    '
    Public Const ShareNone As Integer = 0
    ''' <summary>
    ''' Share modes are bits, so ShareRead Or ShareWrite = 3 allows both at once. ShareNone = 0
    ''' allows neither.
    ''' </summary>
    Public Const ShareRead As Integer = 1
    Public Const ShareWrite As Integer = 2
    '
    Public Const CompressionNone As Integer = 0
    ''' <summary>
    ''' The compression type is used only when WIMCreateFile creates a new file. An existing file
    ''' keeps the compression it already has.
    ''' </summary>
    Public Const CompressionXpress As Integer = 1
    '
    Public Const MountReadOnly As Integer = 1
    Public Const MountReadWrite As Integer = 0
    ''' <summary>
    ''' Each flag is a single bit, so flags are combined with Or and tested with And. For example,
    ''' FlagVerify Or FlagIndex = 96. The same value means different things depending on which call
    ''' receives it, apply, capture or mount.
    ''' </summary>
    Public Const FlagNoApply As Integer = 2
    Public Const FlagNoAcl As Integer = 4
    Public Const FlagNoDirAcl As Integer = 8
    Public Const FlagNoFileAcl As Integer = 16
    Public Const FlagVerify As Integer = 32
    Public Const FlagIndex As Integer = 64
    Public Const FlagShareWrite As Integer = 128
    Public Const FlagNoRpFix As Integer = 256
    ''' <summary>
    ''' With this flag, apply operations also send a message for each file processed. That raises
    ''' the callback rate considerably on large images.
    ''' </summary>
    Public Const FlagFileInfo As Integer = 65536
    ''' <summary>
    ''' This flag is &amp;H20000. It lies above the 16-bit range, like FlagFileInfo (&amp;H10000)
    ''' and FlagSplitInfo (&amp;H1000000).
    ''' </summary>
    Public Const FlagMountDirty As Integer = 131072
    '
    ' Access Constants
    Public Const AccessRead As Integer = 1 : Public Const AccessWrite As Integer = 2 : Public Const AccessMount As Integer = 4
    '
    Public Const NoValueMax As UInt32 = &HFFFFFFFFUI
    '
    Public Const FlagSplitInfo As Integer = &H1000000
    Public Const ExportOverwrite As Integer = 1
    Public Const FlagCompressReference As Integer = 32768
    ''' <summary>
    ''' Message ids are formed as a base plus an offset, for example 38000 + 7 = 38007. A handler
    ''' compares dwMessageId against these exact values, so changing an offset silently stops that
    ''' message from being recognised.
    ''' </summary>
    Public Const CallbackMessageProcess As Integer = 38000 + 6
    ''' <summary>
    ''' For progress messages, wParam carries the percentage completed and lParam the estimated time
    ''' remaining in milliseconds.
    ''' </summary>
    Public Const CallbackMessageProgress As Integer = 38000 + 7
    Public Const CallbackMessageError As Integer = 38000 + 8
    Public Const CallbackMessageRetry As Integer = 38000 + 9
    Public Const CallbackMessageAbort As Integer = 38000 + 10
    Public Const CallbackMessageFileExists As Integer = 38000 + 11
    Public Const CallbackMessageStreamReady As Integer = 38000 + 12
    Public Const CallbackMessageImageInfo As Integer = 38000 + 13
    Public Const CallbackMessageSplit As Integer = 38000 + 14
    Public Const CallbackMessageComplete As Integer = 38000 + 15
    '
    Public Const CopyStageStart As Integer = 34000 + 248
    Public Const CopyStageData As Integer = 34000 + 249
    Public Const CopyStageMetadata As Integer = 34000 + 250
    Public Const CopyStageFinish As Integer = 34000 + 251
    Public Const CopyStageEnd As Integer = 34000 + 251
    Public Const CopyStageFailed As Integer = 34000 + 252
    Public Const CopyStageCancel As Integer = 34000 + 253
    '
    Public Const CopyStageNone As Integer = 0

    '
    Public Const ErrorReservedHigh As UInt32 = &HFFFFFFF0UI
    Public Const ErrorInvalidHandle As UInt32 = &HFFFFFFFEUI
    ''' <summary>
    ''' Read as a signed 32-bit value, &amp;HFFFFFFFFUI (4294967295) is -1, and &amp;HFFFFFFFEUI is
    ''' -2. Comparing them with a signed result requires the same width and signedness on both
    ''' sides.
    ''' </summary>
    Public Const ErrorNoHandle As UInt32 = &HFFFFFFFFUI

    '
    ' File attribute flags
    Public Const AttributeNone As Integer = 0
    ''' <summary>
    ''' These are bit flags, combined with Or and tested with And. For example, AttributeReadOnly Or
    ''' AttributeHidden = 3, and (3 And AttributeHidden) &lt;&gt; 0.
    ''' </summary>
    Public Const AttributeReadOnly As Integer = 1
    Public Const AttributeHidden As Integer = 2
    Public Const AttributeSystem As Integer = 4
    Public Const AttributeCompressed As Integer = 8
    Public Const AttributeSparse As Integer = 16
    Public Const AttributeEncrypted As Integer = 32

    '
    ' XML element names of the image information
    Public Const Name As String = "NAME"
    ''' <summary>
    ''' XML element names are case-sensitive. Lookups in the image information XML must use these
    ''' upper-case names exactly as written.
    ''' </summary>
    Public Const Wim As String = "WIM"
    Public Const Windows As String = "WINDOWS"
    Public Const Version As String = "VERSION"
    Public Const Major As String = "MAJOR"
    Public Const Minor As String = "MINOR"
    Public Const Build As String = "BUILD"
    Public Const SpBuild As String = "SPBUILD"
    Public Const Description As String = "DESCRIPTION"
    Public Const Arch As String = "ARCH"
    Public Const Flags As String = "FLAGS"
    Public Const Languages As String = "LANGUAGES"
    Public Const Language As String = "LANGUAGE"
    ''' <summary>
    ''' The brackets are required because Default is a Visual Basic keyword. The constant is still
    ''' named Default when used.
    ''' </summary>
    Public Const [Default] As String = "DEFAULT"
    Public Const TotalBytes As String = "TOTALBYTES"
    Public Const SpLevel As String = "SPLEVEL"

#End Region

#End Region

#Region "STRUCT"

    ''' <summary>
    ''' Layout and field order must match the native structure byte for byte, because
    ''' WIMGetAttributes writes into it through a ByRef pointer. The size it is given,
    ''' Marshal.SizeOf(GetType(ImageInfo)), is 560 bytes: 520 for Name, 16 for the Guid, 4 + 4 for
    ''' the versions, 2 + 2 for the two Shorts, and 4 + 4 + 4 for the last three fields. Any added,
    ''' removed or retyped field changes that size and shifts every field after it.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Public Structure ImageInfo

#Region "DECLARE"

        ''' <summary>
        ''' With ByValTStr the 260 characters include the terminating null, so at most 259
        ''' characters of the name survive. A longer name is cut off, not rejected. Under
        ''' CharSet.Unicode this field occupies 520 bytes inline.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public Name As String 'MAX_PATH = 260
        Public ImageGuid As Guid
        Public MajorVersion As Integer
        Public MinorVersion As Integer
        ''' <summary>
        ''' These two are 2-byte fields, and together they fill one 4-byte slot. Widening either to
        ''' Integer moves Attributes and everything after it by 2 or 4 bytes.
        ''' </summary>
        Public BuildNumber As Short
        Public ServicePackLevel As Short
        Public Attributes As Integer
        Public ImageFlags As Integer
        ''' <summary>
        ''' This field is never read. It is kept only so that the structure size and the offsets
        ''' stay at 560 bytes.
        ''' </summary>
        Public Reserved As Integer

#End Region

    End Structure

    ''' <summary>
    ''' The native library calls back through this delegate with the stdcall convention. The
    ''' delegate instance passed to WIMRegisterMessageCallback has to stay referenced, for example
    ''' in a field, for as long as it is registered. Otherwise the garbage collector can reclaim it,
    ''' and the next message calls into freed memory. WIMUnregisterMessageCallback takes an IntPtr,
    ''' so the caller passes Marshal.GetFunctionPointerForDelegate of that same instance.
    ''' </summary>
    Private Delegate Function MessageCallback(ByVal dwMessageId As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr, ByVal lpvUserData As IntPtr) As Integer
    ''' <summary>
    ''' The Long parameters are 8-byte values, and their order matches the native progress routine.
    ''' Changing any of them to Integer misplaces every parameter after it. The marshaler keeps the
    ''' delegate alive only for the duration of the synchronous WIMCopyFile call.
    ''' </summary>
    Private Delegate Function CopyFileCallback(ByVal TotalFileSize As Long, ByVal TotalBytesTransferred As Long, ByVal StreamSize As Long, ByVal StreamBytesTransferred As Long, ByVal dwStreamNumber As Integer, ByVal dwCallbackReason As Integer, ByVal hSourceFile As IntPtr, ByVal hDestinationFile As IntPtr, ByVal lpData As IntPtr) As Integer
    ''' <summary>
    ''' This is a managed-only record and is never passed to native code. A percentage is
    ''' BytesCopied * 100 \ TotalSize, so 512 of 2048 bytes gives 25. A TotalSize of zero has to be
    ''' checked first, because integer division by zero throws.
    ''' </summary>
    Public Structure ResourceEntry
        Public Path As String
        Public Label As String
        Public TotalSize As Long
        Public BytesCopied As Long
    End Structure

#End Region

#Region "WIMGAPI"

    'http://msdn.microsoft.com/en-us/library/dd834910.aspx
    ''' <summary>
    ''' Applies a WIM image to a specified directory.
    ''' </summary>
    ''' <param name="hImage">A valid WIM image handle returned from the WIMLoadImage function.</param>
    ''' <param name="imagePath">The full path of the directory to which the image will be expanded.</param>
    ''' <param name="applyFlags">Flags that control how the image is applied.</param>
    ''' <returns>If the function succeeds, the return value is TRUE.If the function fails, the return value is FALSE. For more information about the error, call GetLastError.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMApplyImage", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMApplyImage(ByVal hImage As IntPtr, ByVal imagePath As String, ByVal applyFlags As Integer) As Boolean
    End Function

    'http://msdn.microsoft.com/en-us/library/dd834911.aspx
    ''' <summary>
    ''' Captures an image of a directory and stores it in a .wim file.
    ''' </summary>
    ''' <param name="hWim">The handle to a .wim file returned by WIMCreateFile.</param>
    ''' <param name="imagePath">The full path to the directory to be captured.</param>
    ''' <param name="captureFlags">Flags that control the capture process.</param>
    ''' <returns>If the function succeeds, the return value is a valid WIM image handle.If the function fails, the return value is NULL. For more information about the error, call the GetLastError function.</returns>
    ''' <remarks>Call the WIMCloseHandle function to close the image handle when it is no longer needed.</remarks>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMCaptureImage", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMCaptureImage(ByVal hWim As IntPtr, ByVal imagePath As String, ByVal captureFlags As Integer) As IntPtr
    End Function

    'http://msdn.microsoft.com/en-us/library/dd834912.aspx
    ''' <summary>
    ''' Closes an open WIM file or image handle.
    ''' </summary>
    ''' <param name="hObject">A handle to an open, imaging-based object.</param>
    ''' <returns>If the function succeeds, the return value is TRUE.If the function fails, the return value is FALSE. For more information about the error, call the GetLastError function.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMCloseHandle", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMCloseHandle(ByVal hObject As IntPtr) As Boolean
    End Function

    'http://msdn.microsoft.com/en-us/library/dd834913.aspx
    ''' <summary>
    ''' Deletes an image from the .wim file.
    ''' </summary>
    ''' <param name="hWim">The WIM file handle opened with WIMCreateFile with WIM_GENERIC_WRITE access.</param>
    ''' <param name="imageIndex">The WIM image index number to be deleted.</param>
    ''' <returns>If the function succeeds, the return value is TRUE.If the function fails, the return value is FALSE. For more information about the error, call GetLastError.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMDeleteImage", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMDeleteImage(ByVal hWim As IntPtr, ByVal imageIndex As Integer) As Boolean
    End Function

    'http://msdn.microsoft.com/en-us/library/dd834914.aspx
    ''' <summary>
    ''' Exports an image from a .wim file to a different target .wim file.
    ''' </summary>
    ''' <param name="hImage">The WIM image handle opened with WIMLoadImage, which represents the source WIM.</param>
    ''' <param name="hWim">The WIM file handle opened with WIMCreateFile, which represents the destination WIM with WIM_GENERIC_WRITE access.</param>
    ''' <param name="exportFlags">The WIM export flags.</param>
    ''' <returns>If the function succeeds, the return value is TRUE.If the function fails, the return value is FALSE. For more information about the error, call GetLastError.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMExportImage", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMExportImage(ByVal hImage As IntPtr, ByVal hWim As IntPtr, ByVal exportFlags As Integer) As Boolean
    End Function

    'http://msdn.microsoft.com/en-us/library/dd834916.aspx
    ''' <summary>
    ''' Retrieves the attributes of the .wim file.
    ''' </summary>
    ''' <param name="hWim">The WIM file handle that was created or opened with WIMCreateFile.</param>
    ''' <param name="wimInfo">The structure that receives the attributes of the .wim file.</param>
    ''' <param name="cbWimInfo">The size of the structure in bytes.</param>
    ''' <returns>If the function succeeds, the return value is TRUE.If the function fails, the return value is FALSE. For more information about the error, call GetLastError.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMGetAttributes", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMGetAttributes(ByVal hWim As IntPtr, ByRef wimInfo As ImageInfo, ByVal cbWimInfo As Integer) As Boolean
    End Function

    'http://msdn.microsoft.com/en-us/library/dd834917.aspx
    ''' <summary>
    ''' Retrieves the number of images in the specified WIM file.
    ''' </summary>
    ''' <param name="hWim">The WIM file handle opened with the WIMCreateFile function.</param>
    ''' <returns>If the function succeeds, the return value is the number of images in the WIM.If the function fails, the return value is 0. For more information about the error, call the GetLastError function.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMGetImageCount", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMGetImageCount(ByVal hWim As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Returns the count of callback routines currently registered for the handle.
    ''' </summary>
    ''' <param name="hWim">The WIM file handle.</param>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMGetMessagecallbackCount", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMGetMessagecallbackCount(ByVal hWim As IntPtr) As Integer
    End Function

    'https://msdn.microsoft.com/en-us/library/windows/desktop/dd834920.aspx
    ''' <summary>
    ''' Loads an image from a WIM file so that operations can be performed against it.
    ''' </summary>
    ''' <param name="hWim">The WIM file handle that was opened with the WIMCreateFile function.</param>
    ''' <param name="imageIndex">The WIM image index number to be loaded.</param>
    ''' <returns>If the function succeeds, the return value is a valid WIM image handle.If the function fails, the return value is NULL. For more information about the error, call GetLastError.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMLoadImage", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMLoadImage(ByVal hWim As IntPtr, ByVal imageIndex As Integer) As IntPtr
    End Function

    Public Shared Function LoadImageFallback(ByVal hWim As Integer, ByVal imageIndex As Integer) As Integer
        Return 0
    End Function

    'http://msdn.microsoft.com/en-us/library/windows/desktop/dd834921.aspx
    ''' <summary>
    ''' Marks the image with the given index as bootable.
    ''' </summary>
    ''' <param name="hWim">The WIM file handle.</param>
    ''' <param name="imageIndex">The index of the image to be marked as bootable.</param>
    ''' <returns>If the function succeeds, the return value is TRUE.If the function fails, the return value is FALSE. For more information about the error, call the GetLastError function.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMSetBootImage", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMSetBootImage(ByVal hWim As IntPtr, ByVal imageIndex As Integer) As Boolean
    End Function

    'http://msdn.microsoft.com/en-us/library/windows/desktop/dd834922.aspx
    ''' <summary>
    ''' Enables the WIMApplyImage and WIMCaptureImage functions to use alternate .wim files for file resources.
    ''' </summary>
    ''' <param name="hWim">The WIM file handle.</param>
    ''' <param name="path">The full path of the reference .wim file.</param>
    ''' <param name="referenceFlags">Flags that control the reference file.</param>
    ''' <returns>If the function succeeds, the return value is TRUE.If the function fails, the return value is FALSE. For more information about the error, call GetLastError.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMSetReferenceFile", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMSetReferenceFile(ByVal hWim As IntPtr, ByVal path As String, ByVal referenceFlags As Integer) As Boolean
    End Function

    'http://msdn.microsoft.com/en-us/library/windows/desktop/dd834923.aspx
    ''' <summary>
    ''' Splits a source WIM file into multiple smaller part files.
    ''' </summary>
    ''' <param name="hWim">The WIM file handle to be split.</param>
    ''' <param name="partPath">The path of the first part file.</param>
    ''' <param name="partSize">The size of each part file.</param>
    ''' <param name="splitFlags">Flags that control the split.</param>
    ''' <returns>If the function succeeds, the return value is TRUE.If the function fails, the return value is FALSE. For more information about the error, call GetLastError.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMSplitFile", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMSplitFile(ByVal hWim As IntPtr, ByVal partPath As String, ByRef partSize As Long, ByVal splitFlags As Integer) As Boolean
    End Function

    'https://msdn.microsoft.com/en-us/library/windows/desktop/dd834932.aspx
    ''' <summary>
    ''' Sets the location where temporary imaging files are to be stored.
    ''' </summary>
    ''' <param name="hWim">A WIM file handle.</param>
    ''' <param name="path">The full path to the temporary directory.</param>
    ''' <returns>If the function succeeds, the return value is TRUE.If the function fails, the return value is FALSE. For more information about the error, call the GetLastError function.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMSetTemporaryPath", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMSetTemporaryPath(ByVal hWim As IntPtr, ByVal path As String) As Boolean
    End Function

    'https://msdn.microsoft.com/en-us/library/windows/desktop/dd834933.aspx
    ''' <summary>
    ''' Opens or creates a .wim file for use in applying or capturing an image.
    ''' </summary>
    ''' <param name="wimPath">The full path of the .wim file.</param>
    ''' <param name="desiredAccess">The type of access to the file.</param>
    ''' <param name="creationDisposition">The action to take on files that exist or do not exist.</param>
    ''' <param name="flagsAndAttributes">Special actions to be taken for the file.</param>
    ''' <param name="compressionType">The compression mode used for a newly created file.</param>
    ''' <param name="creationResult">Receives the result of the creation.</param>
    ''' <returns>If the function succeeds, the return value is a valid WIM file handle.If the function fails, the return value is NULL. For more information about the error, call GetLastError.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMCreateFile", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMCreateFile(ByVal wimPath As String, ByVal desiredAccess As UInteger, ByVal creationDisposition As Integer, ByVal flagsAndAttributes As Integer, ByVal compressionType As Integer, ByVal creationResult As Integer) As IntPtr
    End Function

    ''' <summary>
    ''' Copies an existing file to a new file while reporting progress.
    ''' </summary>
    ''' <param name="sourceFile">The full path of the source file.</param>
    ''' <param name="destinationFile">The full path of the new file.</param>
    ''' <param name="progressRoutine">The routine that receives the copy progress.</param>
    ''' <param name="data">User data passed to the progress routine.</param>
    ''' <param name="cancel">Set to cancel the copy.</param>
    ''' <param name="copyFlags">Flags that control the copy.</param>
    ''' <returns>If the function succeeds, the return value is TRUE.If the function fails, the return value is FALSE. </returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMCopyFile", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Private Shared Function WIMCopyFile(ByVal sourceFile As String, ByVal destinationFile As String, ByVal progressRoutine As CopyFileCallback, ByVal data As IntPtr, ByVal cancel As Boolean, ByVal copyFlags As Integer) As Boolean
    End Function

#Region "CALLBACK"

    'http://msdn.microsoft.com/en-us/library/windows/desktop/dd834934.aspx
    ''' <summary>
    ''' Registers a function to be called with imaging-specific data.
    ''' </summary>
    ''' <param name="hWim">The WIM file handle.</param>
    ''' <param name="messageProc">The callback function to be called with progress messages.</param>
    ''' <param name="userData">User data sent to the callback function.</param>
    ''' <returns>If the function succeeds, the return value is the zero-based index of the callback.If the function fails, the return value is INVALID_CALLBACK_VALUE. For more information about the error, call GetLastError.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMRegisterMessageCallback", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Private Shared Function WIMRegisterMessageCallback(ByVal hWim As IntPtr, ByVal messageProc As MessageCallback, ByVal userData As IntPtr) As Integer
    End Function

    'http://msdn.microsoft.com/en-us/library/windows/desktop/dd834935.aspx
    ''' <summary>
    ''' Unregisters a function from being called with imaging-specific data.
    ''' </summary>
    ''' <param name="hWim">The WIM file handle passed to WIMRegisterMessageCallback.</param>
    ''' <param name="messageProc">The address of the callback function to be unregistered.</param>
    ''' <returns>If the function succeeds, the return value is TRUE.If the function fails, the return value is FALSE. For more information about the error, call GetLastError.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMUnregisterMessageCallback", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMUnregisterMessageCallback(ByVal hWim As IntPtr, ByVal messageProc As IntPtr) As Boolean
    End Function

#End Region

    ''' <summary>
    ''' Retrieves information about a WIM image.
    ''' </summary>
    ''' <param name="pvImageInfo">Receives a pointer to a buffer, allocated by WIMGetImageInformation, that holds an XML string containing the data returned.</param>
    ''' <param name="cbImageInfo">Receives the size of the buffer. The application must free this memory by calling LocalFree when it is no longer needed.</param>
    ''' <returns>If the function succeeds, the return value is TRUE.If the function fails, the return value is FALSE. For more information about the error, call GetLastError.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMGetImageInformation", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMGetImageInformation(ByVal hImage As IntPtr, ByRef pvImageInfo As IntPtr, ByRef cbImageInfo As Integer) As Boolean
    End Function

    ''' <summary>
    ''' This releases the buffer that WIMGetImageInformation allocates. Call it exactly once, and
    ''' only after the XML has been copied out. The size that function reports is in bytes while the
    ''' text is UTF-16, so a 1024-byte buffer holds 512 characters, for example through
    ''' Marshal.PtrToStringUni(ptr, 1024 \ 2). Reading the pointer after LocalFree touches released
    ''' memory.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="LocalFree", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function LocalFree(ByVal hMem As IntPtr) As Long
    End Function

    ''' <summary>
    ''' Stores information about an image in the .wim file.
    ''' </summary>
    ''' <param name="hImage">A handle returned by WIMCreateFile, WIMLoadImage or WIMCaptureImage.</param>
    ''' <param name="pvImageInfo">A pointer to a buffer that holds the image information as XML.</param>
    ''' <param name="cbImageInfo">The size of the buffer in bytes.</param>
    ''' <returns>If the function succeeds, the return value is TRUE.If the function fails, the return value is FALSE. For more information about the error, call GetLastError.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMSetImageInformation", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMSetImageInformation(ByVal hImage As IntPtr, ByVal pvImageInfo As IntPtr, ByVal cbImageInfo As Integer) As Boolean
    End Function

    'https://msdn.microsoft.com/en-us/library/windows/desktop/dd834915.aspx
    ''' <summary>
    ''' Removes image mount registry data and cleans up mount directories.
    ''' </summary>
    ''' <param name="deleteFlags">Flags that control which mounts are removed.</param>
    ''' <returns>If the function succeeds, the return value is TRUE.If the function fails, the return value is FALSE. For more information about the error, call GetLastError.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMDeleteImageMounts", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMDeleteImageMounts(ByVal deleteFlags As Integer) As Boolean
    End Function

    'https://msdn.microsoft.com/en-us/library/windows/desktop/dd834925.aspx
    ''' <summary>
    ''' Mounts an image in a .wim file to the specified directory.
    ''' </summary>
    ''' <param name="mountPath">The full path of the directory to which the image will be mounted.</param>
    ''' <param name="wimFileName">The full path of the .wim file.</param>
    ''' <param name="imageIndex">The WIM image index number.</param>
    ''' <param name="tempPath">The full path to the temporary directory.</param>
    ''' <returns>If the function succeeds, the return value is TRUE.If the function fails, the return value is FALSE. For more information about the error, call GetLastError.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMMountImage", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMMountImage(ByVal mountPath As String, ByVal wimFileName As String, ByVal imageIndex As Integer, ByVal tempPath As String) As Boolean
    End Function

    'http://msdn.microsoft.com/en-us/library/windows/desktop/dd834937.aspx
    ''' <summary>
    ''' Unmounts a mounted image in a .wim file from the specified directory.
    ''' </summary>
    ''' <param name="mountPath">The full path of the directory where the image is mounted.</param>
    ''' <param name="wimFileName">The full path of the .wim file.</param>
    ''' <param name="imageIndex">The WIM image index number.</param>
    ''' <param name="commitChanges">True to save the changes to the .wim file.</param>
    ''' <returns>If the function succeeds, the return value is TRUE.If the function fails, the return value is FALSE. For more information about the error, call GetLastError.</returns>
    <DllImport("NormeBex\wimgapi.dll", EntryPoint:="WIMUnmountImage", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function WIMUnmountImage(ByVal mountPath As String, ByVal wimFileName As String, ByVal imageIndex As Integer, ByVal commitChanges As Boolean) As Boolean
    End Function

#End Region

End Class
End Namespace
