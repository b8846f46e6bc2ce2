''' <summary>
''' Hex text and bytes. The flag is the letter case of the hex digits: True upper case, False lower
''' case. BufferToHex writes that case; HexToBuffer reads text in that case (it accepts either).
''' </summary>
Friend Module Strings

    Friend Function BufferToHex(buffer As Byte(), upperCase As Boolean) As String
        Dim hex As String = Convert.ToHexString(buffer)
        Return If(upperCase, hex, hex.ToLowerInvariant)
    End Function

    Friend Function HexToBuffer(hex As String, upperCase As Boolean) As Byte()
        Return Convert.FromHexString(hex)
    End Function

End Module
