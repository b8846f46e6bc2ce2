Imports System.IO
Imports Microsoft.Win32.SafeHandles

Namespace Global.WelsaLio.WinApi.Enums
    Public Enum CSIDL
        ''' <summary>
        ''' &amp;H23 equals Environment.SpecialFolder.CommonApplicationData, which GetFolderName
        ''' relies on when it casts.
        ''' </summary>
        CSIDL_COMMON_APPDATA = &H23
    End Enum

    <Flags>
    Public Enum AccessMask As UInteger
        GENERIC_WRITE = &H40000000UI
        GENERIC_READ = &H80000000UI
    End Enum

    <Flags>
    Public Enum ShareMask
        ''' <summary>
        ''' These values match FileShare.None, Read and Write, so CreateFile can cast the mask
        ''' directly.
        ''' </summary>
        None = 0
        Read = 1
        Write = 2
    End Enum

    ''' <summary>
    ''' 2 and 4 match FileMode.Create and FileMode.OpenOrCreate, which is why CreateFile casts the
    ''' disposition to FileMode.
    ''' </summary>
    Public Enum CreationDisposition
        CREATE_ALWAYS = 2
        OPEN_ALWAYS = 4
    End Enum
End Namespace

Namespace Global.WelsaLio.WinApi
    ''' <summary>
    ''' The Windows calls that the code makes, done through .NET.
    ''' </summary>
    Public Module Kernel32

        ''' <summary>
        ''' Opens or creates a file and returns its handle for a SafeFileHandle to own. On failure
        ''' the handle is invalid and Err holds the error, as the callers check it.
        ''' </summary>
        Public Function CreateFile(fileName As String, access As Enums.AccessMask, share As Enums.ShareMask, disposition As Enums.CreationDisposition) As IntPtr
            Dim fileAccess As FileAccess = 0
            If (access And Enums.AccessMask.GENERIC_READ) <> 0 Then fileAccess = fileAccess Or FileAccess.Read
            If (access And Enums.AccessMask.GENERIC_WRITE) <> 0 Then fileAccess = fileAccess Or FileAccess.Write
            Dim failure As Exception = Nothing
            ' -1 is the invalid handle value, returned when opening fails.
            Dim raw As New IntPtr(-1)
            Try
                Dim handle As SafeFileHandle = File.OpenHandle(fileName, CType(disposition, FileMode), fileAccess, CType(share, FileShare))
                raw = handle.DangerousGetHandle()
                ' Marking the SafeFileHandle invalid stops it closing the handle, so the raw
                ' handle stays open and belongs to the caller.
                handle.SetHandleAsInvalid()
            Catch ex As Exception
                failure = ex
            End Try
            ' Err is cleared first so a caller sees Number 0 after success; on failure it carries
            ' the exception's HResult and message.
            Err.Clear()
            If failure IsNot Nothing Then
                Err.Number = failure.HResult
                Err.Description = failure.Message
            End If
            Return raw
        End Function

        Public Function GetComputerName() As String
            Return Environment.MachineName
        End Function

        Public Function FileExist(fileName As String) As Boolean
            Return File.Exists(fileName)
        End Function

    End Module

    Public Module AdvApi32

        Public Function GetUserName() As String
            Return Environment.UserName
        End Function

    End Module

    Public Module Shell32

        Public Function GetFolderName(folder As Enums.CSIDL) As String
            ' Only folders whose CSIDL number equals a SpecialFolder value map correctly through
            ' this cast.
            Return Environment.GetFolderPath(CType(folder, Environment.SpecialFolder))
        End Function

    End Module
End Namespace
