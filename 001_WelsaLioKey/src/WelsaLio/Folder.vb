Namespace Global.WelsaLio._Folder
    Public Module modFolder

        ''' <summary>
        ''' True when the folder exists; a missing one is looked for again until timeout
        ''' milliseconds have passed (0: look once).
        ''' </summary>
        Public Function _Exist(folder As String, timeout As Integer) As Boolean
            Dim watch As Stopwatch = Stopwatch.StartNew()
            Do
                If IO.Directory.Exists(folder) Then Return True
                If watch.ElapsedMilliseconds >= timeout Then Return False
                Threading.Thread.Sleep(50)
            Loop
        End Function

    End Module
End Namespace

Namespace Global.WelsaLio.FileSystem
    Public NotInheritable Class Folders

        Public Shared Function AddDirectorySeparator(folder As String) As String
            If String.IsNullOrEmpty(folder) OrElse IO.Path.EndsInDirectorySeparator(folder) Then Return folder
            Return folder & IO.Path.DirectorySeparatorChar
        End Function

    End Class
End Namespace
