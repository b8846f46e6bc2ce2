''' <summary>
''' Round-trips the licence text helpers of LicInfoProvider and the key-data string form of CHwKey
''' with fixed inputs. SampleKey supplies one filled product and one empty product, so the tests can
''' check both what the key string keeps and what it drops. The LicInfoProvider tests pair each
''' transform with its inverse (EncryptToHex and DecryptFromHex, SetInfo4 or EncodeToBytes with
''' SplitAndSwap) or pin the split of an upgrade-file text to exact pieces. The CHwKey tests turn an
''' S_KeyData into text with _ToStr and back with _ToStructure, which needs an instance that each
''' test disposes.
''' </summary>
Public Class KeyDataTests

    ''' <summary>
    ''' Only the first product carries dates and limits; Cart is left at defaults to show that the
    ''' string form drops such a product.
    ''' </summary>
    Private Shared Function SampleKey() As CHwKey.S_KeyData
        Return New CHwKey.S_KeyData With {
            .Client = "Radio uno",
            .dWrite = New Date(2025, 3, 4),
            .Products = {
                New CHwKey.S_KeyProduct With {.Key = CHwKey.EnumKeyProducts.Next_Playout, .MaxValue = 3,
                    .ExpireProduct = New Date(2030, 1, 2), .ExpireUpgrade = New Date(2029, 5, 6),
                    .MaxChannels = 300, .MaxUserM = 2, .MaxUserI = 1},
                New CHwKey.S_KeyProduct With {.Key = CHwKey.EnumKeyProducts.Cart}}}
    End Function

    <Fact>
    Public Sub EncryptToHex_DecryptFromHex_GiveBackTheText()
        Dim info As New LicInfoProvider
        Dim text As String = "ACME|BOARD X|SANDISK CRUZER|00AABBCC|CPU0|"
        Dim hex As String = info.EncryptToHex(text)
        Assert.Matches("^[0-9A-F]+$", hex)
        Assert.Equal(text, info.DecryptFromHex(hex))
    End Sub

    <Fact>
    Public Sub SplitAndSwap_UndoesSetInfo4_AndEncodeToBytes()
        Dim info As New LicInfoProvider
        ' The halves are of unequal length, 490 and 494 characters, which the round trip must
        ' keep.
        Dim text As String = New String("a"c, 490) & New String("b"c, 494)
        Dim swapped As String = text
        info.SetInfo4(swapped)
        Dim back As String = Nothing
        info.SplitAndSwap(swapped, back)
        Assert.Equal(text, back)

        ' Dim buffer(1024) gives 1025 bytes, since VB array bounds are inclusive.
        Dim buffer(1024) As Byte
        info.EncodeToBytes(text, buffer)
        info.SplitAndSwap(buffer, back)
        Assert.Equal(text, back)
    End Sub

    <Fact>
    Public Sub UpdateFileText_IsSplitAsWritten()
        Dim info As New LicInfoProvider
        Dim serial As String = Nothing, data As String = Nothing
        ' Twelve characters are consumed before the data: four that go to neither output and the
        ' eight-character serial; the rest reads as hex into sixteen characters.
        info.ReadFromUpdateFile("0008" & "12345678" & "45464748414243446566676861626364", serial, data)
        Assert.Equal("12345678", serial)
        Assert.Equal("EFGHABCDefghabcd", data)

        Dim keyData As String = Nothing, desKey As String = Nothing
        ' desKey ABCDEFGH is the first block EFGHABCD with its 4-character halves swapped; after
        ' SetInfo7 the key data reads abcdefgh, the last block efghabcd swapped the same way.
        info.ReadFromUpdateFile2(data, keyData, desKey)
        Assert.Equal("ABCDEFGH", desKey)
        info.SetInfo7(keyData)
        Assert.Equal("abcdefgh", keyData)

        Dim rest As String = data, first As String = Nothing
        info.SetInfo6(rest, first)
        Assert.Equal("ABCDEFGH", first)
        Assert.Equal("efghabcd", rest)
    End Sub

    <Fact>
    Public Sub ToStr_ToStructure_GiveBackTheKeyData()
        Dim key As New CHwKey
        Try
            Dim back As New CHwKey.S_KeyData
            key._ToStructure(CHwKey._ToStr(SampleKey()), back)
            Assert.Equal("Radio uno", back.Client)
            Assert.Equal(New Date(2025, 3, 4), back.dWrite)
            Dim product As CHwKey.S_KeyProduct = Assert.Single(back.Products)
            Assert.Equal(CHwKey.EnumKeyProducts.Next_Playout, product.Key)
            Assert.Equal(New Date(2030, 1, 2), product.ExpireProduct)
            Assert.Equal(New Date(2029, 5, 6), product.ExpireUpgrade)
            Assert.Equal({3, 300, 2, 1}, {product.MaxValue, product.MaxChannels, product.MaxUserM, product.MaxUserI})
            Assert.Equal("Playout Next", key._ToStr(product.Key))
        Finally
            key._Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub GetUnencryptedString_HoldsTheKeyData()
        Dim text As String = SampleKey().GetUnencryptedString()
        Assert.Contains(ChrW(25) & ChrW(3) & ChrW(4) & "Radio uno", text)
        ' 300 is stored as two characters, 2 and 44, that is 2×128+44; the user limits take two
        ' characters each in the same way, and dates are year minus 2000, month, day.
        Dim product As String = ChrW(CInt(CHwKey.EnumKeyProducts.Next_Playout)) & ChrW(3) &
            ChrW(30) & ChrW(1) & ChrW(2) & ChrW(29) & ChrW(5) & ChrW(6) &
            ChrW(2) & ChrW(44) & ChrW(0) & ChrW(2) & ChrW(0) & ChrW(1)
        Assert.Contains(product, text)
        Assert.DoesNotContain(CStr(ChrW(CInt(CHwKey.EnumKeyProducts.Cart))), text)
    End Sub

    <Fact>
    Public Sub ToStructure_WriteDateRules()
        ' No write date reads as 30 years ahead, so the clock looks set back; 2020-01-01 is yesterday.
        Dim key As New CHwKey
        Try
            Dim data As New CHwKey.S_KeyData
            key._ToStructure(CHwKey._ToStr(New CHwKey.S_KeyData With {.Client = "x"}), data)
            Assert.True(data.dWrite > DateTime.UtcNow.AddYears(29))
            key._ToStructure(CHwKey._ToStr(New CHwKey.S_KeyData With {.Client = "x", .dWrite = New Date(2020, 1, 1)}), data)
            Assert.Equal(DateTime.UtcNow.AddDays(-1).Date, data.dWrite.Date)
        Finally
            key._Dispose()
        End Try
    End Sub

End Class
