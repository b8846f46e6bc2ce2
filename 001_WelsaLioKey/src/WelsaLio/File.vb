Imports System.Collections.Concurrent
Imports System.IO
Imports System.Threading

Namespace Global.WelsaLio._File
    Public Module modFile

        Public Function _Exist(fileName As String) As Boolean
            Return File.Exists(fileName)
        End Function

        Public Function _GetFileName(fileName As String, withExtension As Boolean) As String
            Return If(withExtension, Path.GetFileName(fileName), Path.GetFileNameWithoutExtension(fileName))
        End Function

        ''' <summary>
        ''' File.Delete does not throw for a file that is missing, so only a failing delete (locked
        ''' file, no access, bad path) returns False.
        ''' </summary>
        Public Function _Delete(fileName As String) As Boolean
            Try
                File.Delete(fileName)
                Return True
            Catch
                Return False
            End Try
        End Function

        ''' <summary>
        ''' The files that match a path whose file name holds wildcards, such as C:\Folder\*.txt.
        ''' </summary>
        Public Function _List(pattern As String, ByRef files() As String) As Boolean
            Try
                ' A pattern with no folder part gives an empty folder name, which
                ' Directory.GetFiles rejects; that and a missing folder both end in the catch with
                ' an empty list.
                files = Directory.GetFiles(Path.GetDirectoryName(pattern), Path.GetFileName(pattern))
                Return True
            Catch
                files = New String() {}
                Return False
            End Try
        End Function

    End Module

    ''' <summary>
    ''' Watches the files that match _FileName (a path whose file name holds wildcards) and raises
    ''' _evFileChanged with _Key. Changes seen by the file system are raised on the next tick of the
    ''' interval. Every _CheckFile milliseconds (0: never) each matching file that exists is raised
    ''' again as WatcherChangeTypes.All; this also covers a folder that appears after the watch began.
    ''' </summary>
    Public Class CFileWatcher
        Implements IDisposable

        Public Enum EnumMode
            Watcher
        End Enum

        Public Event _evFileChanged(Key As String, Type As WatcherChangeTypes, FileName As String)

        Public Property _Key As String = String.Empty
        Public Property _CheckFile As Long

        Private _pattern As String = String.Empty
        Private _watcher As FileSystemWatcher
        Private ReadOnly _timer As Timer
        ''' <summary>
        ''' The watcher's events land here from its own threads and are raised only from Tick, in
        ''' the order they arrived.
        ''' </summary>
        Private ReadOnly _changes As New ConcurrentQueue(Of FileSystemEventArgs)
        ''' <summary>
        ''' Starts at Date.MinValue, so the first tick after _CheckFile becomes positive lists the
        ''' files at once.
        ''' </summary>
        Private _lastCheck As Date
        Private ReadOnly _sync As New Object

        Public Sub New(mode As EnumMode, interval As Integer)
            ' The timer runs from construction, first after one interval, on pool threads; until
            ' _FileName is set the pattern is empty and the listing finds nothing.
            _timer = New Timer(AddressOf Tick, Nothing, interval, interval)
        End Sub

        Public Property _FileName As String
            Get
                Return _pattern
            End Get
            Set(value As String)
                ' The lock keeps Tick from starting a watcher on the old pattern while the watcher
                ' is being swapped.
                SyncLock _sync
                    _pattern = value
                    _watcher?.Dispose()
                    _watcher = Nothing
                    StartWatcher()
                End SyncLock
            End Set
        End Property

        Private Sub StartWatcher()
            Dim folder As String = Path.GetDirectoryName(_pattern)
            ' A missing folder leaves no watcher; Tick's periodic check calls StartWatcher again,
            ' so watching begins once the folder exists.
            If String.IsNullOrEmpty(folder) OrElse Not Directory.Exists(folder) Then Return
            _watcher = New FileSystemWatcher(folder, Path.GetFileName(_pattern))
            AddHandler _watcher.Created, AddressOf OnChanged
            AddHandler _watcher.Changed, AddressOf OnChanged
            AddHandler _watcher.Deleted, AddressOf OnChanged
            AddHandler _watcher.Renamed, AddressOf OnChanged
            _watcher.EnableRaisingEvents = True
        End Sub

        Private Sub OnChanged(sender As Object, e As FileSystemEventArgs)
            _changes.Enqueue(e)
        End Sub

        Private Sub Tick(state As Object)
            Dim e As FileSystemEventArgs = Nothing
            Do While _changes.TryDequeue(e)
                RaiseEvent _evFileChanged(_Key, e.ChangeType, e.FullPath)
            Loop
            ' With _CheckFile 5000 and an interval of 1000, the elapsed test passes about every
            ' fifth tick, and each such tick raises every matching file.
            If _CheckFile > 0 AndAlso (Date.UtcNow - _lastCheck).TotalMilliseconds >= _CheckFile Then
                _lastCheck = Date.UtcNow
                Dim files() As String = New String() {}
                SyncLock _sync
                    If _watcher Is Nothing Then StartWatcher()
                    ' Only the listing is done under the lock; the events are raised after it, so
                    ' a slow handler does not hold up a _FileName change.
                    _List(_pattern, files)
                End SyncLock
                For Each fileName As String In files
                    RaiseEvent _evFileChanged(_Key, WatcherChangeTypes.All, fileName)
                Next
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The timer goes first so no new tick can restart a watcher after the watcher below is
            ' disposed.
            _timer.Dispose()
            SyncLock _sync
                _watcher?.Dispose()
                _watcher = Nothing
            End SyncLock
        End Sub

    End Class
End Namespace
