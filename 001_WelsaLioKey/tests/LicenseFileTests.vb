Imports System.IO
Imports WelsaLio._Crypt

Public Class LicenseFileTests

    <Fact>
    Public Sub Write_StoresTheValue_AndAnUnmatchedMachineHasNoLicence()
        Dim folder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        Dim licFile As String = Path.Combine(folder, "BAG.lic"), keyFile As String = Path.Combine(folder, "BAGlocal.lic")
        Dim licDir As String = Path.Combine(folder, "BAG")
        ' Recorded so the cleanup removes the BAG folder only when this test made it.
        Dim dirExisted As Boolean = Directory.Exists(licDir)
        Assert.False(File.Exists(licFile) OrElse File.Exists(keyFile), "a licence file is already there")
        Try
            ' _Write returns True when it has written both files; 0 and "CLIENT42" recur below as
            ' the expected prefix and the decryption key.
            Assert.True(New LicenseFile()._Write(0, "CLIENT42", "licence data"))

            Assert.Contains("DATA_Publick=", File.ReadAllText(keyFile))
            Dim info As New LicInfoProvider
            Dim stored As String = File.ReadAllText(licFile)
            ' The first five characters are a hex count of the payload that follows, so a header
            ' of "0001A" takes the next 26 characters for DecryptFromHex.
            Dim decoded As String = info.DecryptFromHex(stored.Substring(5, Convert.ToInt32(stored.Substring(0, 5), 16)))
            Assert.StartsWith("010008CLIENT42", decoded)
            ' The checked prefix is 14 characters long, so everything after it is the stored
            ' value.
            Dim value As String = decoded.Substring(14)
            info.SplitAndSwap(value, value)
            ' The stored text decrypts to the input with "**" in front; TrimEnd drops any trailing
            ' whitespace left after decryption.
            Assert.Equal("**licence data", modCrypt._StrDeCryptTripleDES(value, "CLIENT42").TrimEnd())

            ' Off Windows the hardware id list is empty, so no licence file matches this machine.
            ' CHwKey ignores what _Init throws, and so does this test.
            Dim reader As New LicenseFile
            Try
                reader._Init()
            Catch
            End Try
            Dim changed As Boolean
            Assert.False(reader._Open())
            Assert.False(reader._Read(changed))
            ' With no matching licence, _Data stays empty as well as both calls returning False.
            Assert.True(String.IsNullOrEmpty(reader._Data))
        Finally
            File.Delete(licFile)
            File.Delete(keyFile)
            If Not dirExisted AndAlso Directory.Exists(licDir) Then Directory.Delete(licDir)
        End Try
    End Sub

End Class
