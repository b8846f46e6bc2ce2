Imports System.Collections.Concurrent
Imports System.IO
Imports System.Reflection
Imports System.Threading

' CRemote and CCheckKey against stubs/LicenseServer (the licence server stand-in that always refuses), started here
' on 127.0.0.1:29008, the port CRemote sends to.
Public Class RemoteTests

    ''' <summary>
    ''' Finds the server assembly path in the test assembly's "LicenseServer" metadata, runs it
    ''' under dotnet, and blocks until a stdout line starts with "listening"; if none comes within
    ''' 20 seconds it kills the process and fails the test.
    ''' </summary>
    Private Shared Function StartServer() As Process
        Dim dll As String = GetType(RemoteTests).Assembly.GetCustomAttributes(Of AssemblyMetadataAttribute)().First(Function(a) a.Key = "LicenseServer").Value
        Assert.True(File.Exists(dll), dll)
        Dim listening As New ManualResetEventSlim
        Dim server As New Process With {.StartInfo = New ProcessStartInfo("dotnet", {dll}) With {.RedirectStandardOutput = True}}
        ' The handler runs on the output-reading thread and only sets the event, which the test
        ' thread waits on below.
        AddHandler server.OutputDataReceived, Sub(sender, e) If e.Data IsNot Nothing AndAlso e.Data.StartsWith("listening") Then listening.Set()
        server.Start()
        ' Output events are raised only after BeginOutputReadLine, so it must follow Start and
        ' come before the wait.
        server.BeginOutputReadLine()
        If Not listening.Wait(20000) Then
            StopServer(server)
            Assert.Fail("the licence server stand-in did not start")
        End If
        Return server
    End Function

    Private Shared Sub StopServer(server As Process)
        server.Kill()
        ' Waiting for exit means the process is gone before the caller goes on.
        server.WaitForExit()
    End Sub

    <Fact>
    Public Sub Remote_FindsTheServer_WhichRefusesTheSeat()
        Dim server As Process = StartServer()
        Dim remote As New CRemote With {._Address = "127.0.0.1"}
        Dim found As Boolean
        Dim answers As New ConcurrentQueue(Of (Exist As Boolean, Key As CCheckKey.S_Key))
        ' found latches: once any _evExist reports True it stays True.
        AddHandler remote._evExist, Sub(sender, exist) found = found OrElse exist
        ' Answers with empty text are ignored, so only replies carrying text reach the queue.
        AddHandler remote._evAdded, Sub(sender, exist, key, text) If text <> "" Then answers.Enqueue((exist, key))
        Try
            remote._Start()
            ' Discovery is complete once the server is seen, one remote is counted and its key
            ' count at index 0 is 0.
            Assert.True(CheckKeyTests.WaitFor(Function() found AndAlso remote._MaxRemote = 1 AndAlso remote._MaxKey(0) = 0))

            remote._Add("Next_Playout")
            Assert.True(CheckKeyTests.WaitFor(Function() Not answers.IsEmpty))
            ' First() is the earliest queued answer.
            Assert.False(answers.First().Exist)
            Assert.NotEqual(CCheckKey.EnumMessage.Normal, answers.First().Key.Mode)
        Finally
            remote._Dispose()
            StopServer(server)
        End Try
    End Sub

    <Fact>
    Public Sub Remote_DropsTheServer_OnlyAfterItsTimeout()
        Dim server As Process = StartServer()
        Dim remote As New CRemote With {._Address = "127.0.0.1"}
        Try
            remote._Start()
            Assert.True(CheckKeyTests.WaitFor(Function() remote._MaxRemote = 1))

            StopServer(server)
            ' After 7 seconds the remote must still be counted, proving the drop is not immediate;
            ' the next assertion then allows up to 15 more seconds for it to fall to 0.
            Thread.Sleep(7000)
            Assert.Equal(1, remote._MaxRemote)
            Assert.True(CheckKeyTests.WaitFor(Function() remote._MaxRemote = 0, 15000))
        Finally
            remote._Dispose()
            StopServer(server)
        End Try
    End Sub

    <Fact>
    Public Sub CheckKey_SeesTheServersKey_ButReportsNoLicenceForTheGroup()
        Dim server As Process = StartServer()
        Dim modes As New ConcurrentDictionary(Of Integer, CCheckKey.EnumMessage)
        Dim check As New CCheckKey With {._Remote_Address = "127.0.0.1"}
        ' Events can come from other threads, so a concurrent dictionary keeps the latest mode per
        ' product index.
        AddHandler check._evChanged, Sub(index, key) modes(index) = key.Mode
        Try
            check._Product_List(3, CHwKey.EnumKeyProducts.TVM_Playout_Corporate)
            check._Start()
            check._Remote_Add(check._ToStr(CHwKey.EnumKeyProducts.TVM_Playout_Corporate))
            ' Waits until index 3 has been reported and the server's product appears in the full
            ' list with iRemote 0.
            Assert.True(CheckKeyTests.WaitFor(Function() modes.ContainsKey(3) AndAlso check._ProductsAll().Any(Function(p) p.iRemote = 0 AndAlso p.oProduct.Key = CHwKey.EnumKeyProducts.TVM_Playout_Corporate)))
            ' The extra 4 seconds give any further events time to arrive, so the checks below can
            ' show that only index 3 was ever reported, not as Normal, and that _Products stays
            ' empty while _ProductsAll holds the server's entry.
            Thread.Sleep(4000)
            Assert.Equal({3}, modes.Keys)
            Assert.NotEqual(CCheckKey.EnumMessage.Normal, modes(3))
            Assert.Empty(check._Products())
        Finally
            check._Dispose()
            StopServer(server)
        End Try
    End Sub

End Class
