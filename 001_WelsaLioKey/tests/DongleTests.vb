' The dongle is the stand-in MSKRDB64.dll (stubs/rockey4nd): one per test process, blank at start.
Public Class DongleTests

    ' Key 0 is the licence file (none here), key 1 the dongle.
    Private Shared Function StartKey() As CHwKey
        Dim key As New CHwKey
        key._Start()
        Assert.True(CheckKeyTests.WaitFor(Function() key._MaxKey = 2 AndAlso Not key._FileUpgrade))
        Return key
    End Function

    ''' <summary>
    ''' S_KeyData is a structure passed ByVal, so the caller's copy stays as it was and the altered
    ''' one is returned.
    ''' </summary>
    Private Shared Function WithProduct(data As CHwKey.S_KeyData) As CHwKey.S_KeyData
        data.Client = "Radio uno"
        data.Products = {New CHwKey.S_KeyProduct With {.Key = CHwKey.EnumKeyProducts.Next_Playout, .MaxValue = 2,
            .ExpireProduct = New Date(2030, 1, 2)}}
        Return data
    End Function

    <Fact>
    Public Sub Start_FindsTheDongle_WithNoProducts()
        Dim key = StartKey()
        Try
            Assert.Equal(CHwKey.EnumType.Rockey4ND, key._Model(1))
            Assert.True(key._KeyExist)
            Assert.Empty(key._Data(1).Products)
            Assert.NotEqual(0L, key._Data(1).HID)
        Finally
            key._Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Write_IsReadBackByAnotherReader()
        Dim writer = StartKey()
        ' The blank data is kept so Finally can write it back, leaving the shared dongle blank for
        ' the other tests.
        Dim blank As CHwKey.S_KeyData = writer._Data(1)
        Try
            writer._Data(1) = WithProduct(blank)
            Assert.True(writer._Write(1))

            ' A second, fresh reader proves the data reached the dongle and not only the writer's
            ' memory.
            Dim reader = StartKey()
            Try
                Dim product = reader._Product(1, CHwKey.EnumKeyProducts.Next_Playout)
                Assert.Equal(CHwKey.EnumKeyProducts.Next_Playout, product.Key)
                Assert.Equal(2, product.MaxValue)
                Assert.Equal(New Date(2030, 1, 2), product.ExpireProduct)
                Assert.Equal("Radio uno", reader._Data(1).Client)
                ' The KeyID read back equals the one the writer started with.
                Assert.Equal(blank.KeyID, reader._Data(1).KeyID)
            Finally
                reader._Dispose()
            End Try
        Finally
            writer._Data(1) = blank
            ' Restores the blank dongle; its result is not checked, so a failed restore does not
            ' hide the test's own failure.
            writer._Write(1)
            writer._Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Write_WithAWrongClientId_Fails()
        Dim key = StartKey()
        Try
            Dim data = WithProduct(key._Data(1))
            ' Adding one to KeyID makes it differ from the dongle's client id, which the write is
            ' expected to refuse.
            data.KeyID = (CLng(data.KeyID) + 1).ToString()
            key._Data(1) = data
            Assert.False(key._Write(1))
        Finally
            key._Dispose()
        End Try
    End Sub

End Class
