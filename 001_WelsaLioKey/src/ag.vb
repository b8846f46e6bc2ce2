''' <summary>
''' The hardware identity that a licence file is bound to. fw makes the collector for this
''' platform: WMI exists on Windows only, elsewhere the identity lists stay empty.
''' </summary>
Friend MustInherit Class ag

    Protected fk As SystemIdentity
    Protected fl As NamedItem() = {}
    Protected fm As DiskInfo() = {}
    Protected fn As BoardIdentity

    Protected Overridable Sub Run()
    End Sub

    Friend Function fq() As Integer
        Return fl.Length
    End Function

    Friend Function fr() As Integer
        Return fm.Length
    End Function

    Friend Function fs() As SystemIdentity
        Return fk
    End Function

    Friend Function ft(i As Integer) As NamedItem
        Return fl(i)
    End Function

    Friend Function fu(i As Integer) As DiskInfo
        Return fm(i)
    End Function

    Friend Function fv() As BoardIdentity
        Return fn
    End Function

    Friend Shared Function fw() As ag
        Dim info As ag
        If OperatingSystem.IsWindows() Then
            info = New SystemInfoCollector
        Else
            info = New UnimplementedCollector
        End If
        info.Run()
        Return info
    End Function

End Class
