Imports System.Collections.Concurrent
Imports System.IO
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class CheckKeyTests

    ''' <summary>
    ''' Polls the condition about every 5 ms until it holds or timeoutMs passes; the False on
    ''' timeout lets Assert.True fail the test.
    ''' </summary>
    Friend Shared Function WaitFor(condition As Func(Of Boolean), Optional timeoutMs As Integer = 10000) As Boolean
        Return SpinWait.SpinUntil(Function()
                                      Thread.Sleep(5)
                                      Return condition()
                                  End Function, timeoutMs)
    End Function

    ''' <summary>
    ''' Keeps the last mode each group index reported; the dictionary is concurrent because the
    ''' handler writes while WaitFor reads it on the test thread.
    ''' </summary>
    Private Shared Function Run(setup As Action(Of CCheckKey), expected As Integer) As ConcurrentDictionary(Of Integer, CCheckKey.EnumMessage)
        Dim modes As New ConcurrentDictionary(Of Integer, CCheckKey.EnumMessage)
        Dim check As New CCheckKey
        AddHandler check._evChanged, Sub(index, key) modes(index) = key.Mode
        Try
            setup(check)
            check._Start()
            Assert.True(WaitFor(Function() modes.Count >= expected))
            ' The pause lets reports that follow the expected count arrive before checking that no
            ' product is licensed.
            Thread.Sleep(500)
            Assert.Empty(check._Products())
            Assert.Empty(check._ProductsAll())
        Finally
            ' Disposing in Finally stops the check even when an assertion fails.
            check._Dispose()
        End Try
        Return modes
    End Function

    <Fact>
    Public Sub Start_OnABlankDongle_ReportsLicenceError_ForEachProductGroup()
        Dim modes = Run(Sub(check)
                            check._Product_List(2, CHwKey.EnumKeyProducts.Next_Playout, CHwKey.EnumKeyProducts.Next_Libraries)
                            check._Product_List(5, CHwKey.EnumKeyProducts.Radio_Playout_Basic)
                        End Sub, 2)
        Assert.Equal({2, 5}, modes.Keys.OrderBy(Function(i) i))
        Assert.All(modes.Values, Sub(mode) Assert.Equal(CCheckKey.EnumMessage.Demo_LicenceError, mode))
    End Sub

    <Fact>
    Public Sub Start_WithoutProductGroups_ReportsEveryGroup()
        ' One group per value from 0 to the largest EnumKeyProducts value, so the largest plus one
        ' is the number of reports expected.
        Dim groups As Integer = [Enum].GetValues(Of CHwKey.EnumKeyProducts)().Max(Function(p) CInt(p)) + 1
        Dim modes = Run(Sub(check)
                        End Sub, groups)
        Assert.Equal(groups, modes.Count)
        Assert.All(modes.Values, Sub(mode) Assert.Equal(CCheckKey.EnumMessage.Demo_LicenceError, mode))
    End Sub

    <Fact>
    Public Sub UpgradeFile_InAWatchedFolder_IsPickedUp_AndKeptWhenNoKeyMatches()
        Dim folder As String = Directory.CreateTempSubdirectory().FullName
        Dim key As New CHwKey
        Try
            key._TimerReopenRead = 60000
            key._TimerRead = 500
            key._UpgradeFromFolder_Add(folder)
            key._Start()
            ' Waits until both keys, the licence file and the dongle, are counted and no upgrade
            ' is being read.
            Assert.True(WaitFor(Function() key._MaxKey = 2 AndAlso Not key._FileUpgrade))

            Dim upgrade As String = Path.Combine(folder, "licence_12345678.txt")
            ' Writing under a .tmp name and then renaming makes the finished file appear under the
            ' watched name at once.
            File.WriteAllText(upgrade & ".tmp", "0008" & "12345678" & "45464748414243446566676861626364")
            File.Move(upgrade & ".tmp", upgrade)
            ' The longer timeout gives the watcher time to notice the file and start the upgrade.
            Assert.True(WaitFor(Function() key._FileUpgrade, 25000))
            Assert.True(WaitFor(Function() Not key._FileUpgrade))
            Assert.True(File.Exists(upgrade))
        Finally
            key._Dispose()
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
