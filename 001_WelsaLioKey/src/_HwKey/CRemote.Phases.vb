Namespace _HwKey
  Partial Class CRemote

    '//- Phases of the monitor thread.
    Private Enum WorkerPhase As Integer
      None = 0
      Running
      Connected
    End Enum

  End Class
End Namespace
