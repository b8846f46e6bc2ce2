Option Strict Off

Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Text

Public Module KeyExtensions

    <MethodImpl(MethodImplOptions.AggressiveInlining)>
    Private Function IntToChar(vByte As Byte) As Char
        Return ChrW(vByte)
    End Function

    <MethodImpl(MethodImplOptions.AggressiveInlining)>
    Private Function IntToChar(ByVal vInt As Int32) As Char
        Return ChrW(CInt(vInt))
    End Function

    Private Sub IntToChar(sb As Text.StringBuilder, ByVal vInt As Int32)
        Dim vThis As Int32 = vInt \ 128
        Dim vBefore As Int32 = vInt Mod 128
        sb.Append(IntToChar(vThis)).
            Append(IntToChar(vBefore))
    End Sub

    Private Sub DateToChar(sb As Text.StringBuilder, ByVal vDate As Date)
        If vDate.Year < 1900 OrElse vDate.Month < 1 OrElse vDate.Day < 1 Then
            sb.Append(IntToChar(0)).
                Append(IntToChar(0)).
                Append(IntToChar(0))
        Else
            sb.Append(IntToChar(vDate.Year - 2000)).
                Append(IntToChar(vDate.Month)).
                Append(IntToChar(vDate.Day))
        End If
    End Sub

    <Extension>
    Public Function GetUnencryptedString(ByRef stKeyData As _HwKey.CHwKey.S_KeyData) As String
        Dim sb As New StringBuilder
        Dim header As String = StringTable.ee(-470203036)
        sb.Append(StringTable.ee(-470203028))
        sb.Append(IntToChar(0))
        sb.Append(header)

        '------write dwrite------
        If stKeyData.dWrite.Year <= 2000 OrElse
            stKeyData.dWrite.Month < 1 OrElse
            stKeyData.dWrite.Day < 1 Then

            sb.Append(IntToChar(0)).
                Append(IntToChar(0)).
                Append(IntToChar(0))
        Else
            sb.Append(IntToChar(stKeyData.dWrite.Year - 2000)).
                Append(IntToChar(stKeyData.dWrite.Month)).
                Append(IntToChar(stKeyData.dWrite.Day))
        End If

        sb.Append(stKeyData.Client)
        sb.Append(StringTable.ee(-470203018))

        '------写入Products------
        If stKeyData.Products IsNot Nothing Then
            For i As Int32 = 0 To stKeyData.Products.Length - 1
                With stKeyData.Products(i)
                    Dim expireUpgrade As Date = .ExpireUpgrade

                    If .MaxValue > 0 OrElse
                        ((.ExpireProduct.Year >= 1900 AndAlso
                          .ExpireProduct.Month >= 1 AndAlso
                          .ExpireProduct.Day >= 1) OrElse
                         (expireUpgrade.Year >= 1900 AndAlso
                          expireUpgrade.Month >= 1 AndAlso
                          expireUpgrade.Day >= 1)) Then
                        sb.Append(StringTable.ee(-470203028))
                        sb.Append(IntToChar(CInt(.Key))).
                            Append(IntToChar(.MaxValue))

                        DateToChar(sb, .ExpireProduct)
                        DateToChar(sb, .ExpireUpgrade)

                        IntToChar(sb, .MaxChannels)
                        IntToChar(sb, .MaxUserM)
                        IntToChar(sb, .MaxUserI)

                        sb.Append(StringTable.ee(-470203018))
                    End If
                End With
            Next
        End If

        Return sb.ToString.TrimEnd
    End Function


End Module
Public Class LicInfoProvider

    Private ComputerInfo As String()
    Private ReadOnly dk As Decimal = CDec(3.19350310700585E+14)

    Private Shared ReadOnly encWin1252 As Text.Encoding = Text.CodePagesEncodingProvider.Instance.GetEncoding(1252)

    Shared Sub New()
        Text.Encoding.RegisterProvider(Text.CodePagesEncodingProvider.Instance)
    End Sub

    Friend Function GetCount() As Int32
        If ComputerInfo Is Nothing Then
            GetComputerInfo0()
        End If
        Return ComputerInfo.Length
    End Function

    Public Function GetComputerInfo(iIndex As Int32) As String
        If ComputerInfo Is Nothing Then
            GetComputerInfo0()
        End If
        If iIndex >= 0 And iIndex < ComputerInfo.Length Then
            Return ComputerInfo(iIndex)
        Else
            Return String.Empty
        End If
    End Function

    Friend Sub SplitAndSwap(sBuffer As String, <Out> ByRef serial As String)

        Dim EncBuffer As Byte() = encWin1252.GetBytes(sBuffer, 0, 2)

        Dim i2 As Int32 = EncBuffer(1) + EncBuffer(0) * 255
        sBuffer = sBuffer.Substring(2)

        Dim i As Int32 = i2 \ 2
        Dim buffer1 As String = sBuffer.Substring(0, i)
        Dim ser As String = sBuffer.Substring(i)
        serial = ser & buffer1

    End Sub

    Friend Sub SplitAndSwap(buffer As Byte(), <Out> ByRef serial As String)

        Dim i2 As Int32 = buffer(1) + buffer(0) * 255

        Dim i As Int32 = i2 \ 2
        Dim buffer1 As String = encWin1252.GetString(buffer, 2, i)
        Dim ser As String = encWin1252.GetString(buffer, 2 + i, i)
        serial = ser + buffer1

    End Sub

    Friend Sub EncodeToBytes(sBuffer As String, ByRef EncBuffer() As Byte)

        Dim t2 As Int64 = Len(sBuffer) Mod 255
        Dim i2 As Int64 = (Len(sBuffer) - t2) / 255
        EncBuffer(0) = CByte(Asc(ChrW(CInt(i2))))
        EncBuffer(1) = CByte(Asc(ChrW(CInt(t2))))

        Dim i3 As Double = Len(sBuffer) / 2
        For i2 = 0 To i3 - 1
            EncBuffer(CInt(i2 + i3 + 2)) = CByte(Asc(Mid(sBuffer, CInt(i2 + 1), 1)))
            EncBuffer(CInt(i2 + 2)) = CByte(Asc(Mid(sBuffer, CInt(i2 + i3 + 1), 1)))
        Next

    End Sub

    Public Sub SetInfo4(ByRef sBuff As String)
        Dim s2 As String
        Dim i, chri255 As Int32
        chri255 = Len(sBuff) Mod 255
        i = (Len(sBuff) - chri255) / 255
        s2 = ""
        s2 = s2 & ChrW(i)
        s2 = s2 & ChrW(chri255)
        Dim chri4 As Double = Len(sBuff) / 2
        s2 = s2 & Mid(sBuff, CInt(chri4 + 1))
        s2 = s2 & Mid(sBuff, 1, CInt(chri4))
        sBuff = s2
        s2 = ""
    End Sub

    Public Sub ReadFromUpdateFile(buffer As String, <Out> ByRef keySerial As String, <Out> ByRef keyData As String)
        Dim serialLen As Int32 = Convert.ToInt32(buffer.Substring(0, 4))
        keySerial = buffer.Substring(4, serialLen)
        keyData = buffer.Substring(4 + serialLen)

        Dim dataBuffer As Byte() = Strings.HexToBuffer(keyData, False)
        keyData = encWin1252.GetString(dataBuffer)
    End Sub

    Public Sub ReadFromUpdateFile2(buffer As String, <Out> ByRef value1 As String, <Out> ByRef value2 As String)
        Dim len22 As Int32 = buffer.Length \ 2
        value2 = buffer.Substring(0, len22)
        value1 = buffer.Substring(len22)
        Dim s As String
        Dim i As Int32 = value2.Length \ 2
        s = value2.Substring(i) + value2.Substring(0, i)
        value2 = s
    End Sub

    Public Sub SetInfo6(ByRef sValue As String, ByRef sValue2 As String)
        Dim t2 As Int64 = CLng(Len(sValue) / 2)
        sValue2 = Mid(sValue, 1, CInt(t2))
        sValue = Mid(sValue, CInt(t2 + 1))

        t2 = CLng(Len(sValue2) / 2)
        sValue2 = Mid(sValue2, CInt(t2 + 1)) & Mid(sValue2, 1, CInt(t2))
    End Sub

    Public Sub SetInfo7(ByRef sValue As String)
        Dim t2 As Int32 = CInt(Len(sValue) / 2)
        sValue = Mid(sValue, t2 + 1) & Mid(sValue, 1, t2)
    End Sub

    Private Sub GetComputerInfo0()
        Dim info As ag = ag.fw()
        Dim t2, t1, k As Int32

        Dim total As Int32 = info.fq() * info.fr()
        ReDim ComputerInfo(total - 1)

        k = 0
        For t2 = 0 To info.fq() - 1
            For t1 = 0 To info.fr() - 1
                'NOTE:对 HWID 按照特定格式拼接
                Dim t As String
                t = info.fs().Manufacturer & StringTable.ee(-470203071) _
                    & info.fs().Product & StringTable.ee(-470203071) _
                    & info.ft(t2).Value & StringTable.ee(-470203071) _
                    & info.fu(t1).Model & StringTable.ee(-470203071) _
                    & info.fv().Serial & StringTable.ee(-470203071)

                ComputerInfo(k) = EncryptToHex(t.ToUpper)
                k = k + 1
            Next
        Next
    End Sub

    Private Function EncHashString(ByVal sbDecode As String, ByVal b1 As Decimal) As Byte()
        Dim i5 As Int32 = sbDecode.Length

        Dim iDX, iML, iJM, iHX As Int64

        iDX = CLng(11 + (b1 - Fix(b1 / 233) * 233))
        iML = CLng(7 + (b1 - Fix(b1 / 239) * 239))
        iJM = CLng(5 + (b1 - Fix(b1 / 241) * 241))
        iHX = CLng(3 + (b1 - Fix(b1 / 251) * 251))

        Dim bEncodeArray = encWin1252.GetBytes(sbDecode)
        Dim bEncode As Int64() = bEncodeArray.Select(Of Int64)(Function(v) v).Prepend(0).ToArray

        For i As Int32 = 2 To i5
            bEncode(i) = bEncode(i) Xor bEncode(i - 1) Xor iDX * bEncode(i - 1) Mod 256
        Next

        For i As Int32 = i5 - 1 To 1 Step -1
            bEncode(i) = bEncode(i) Xor bEncode(i + 1) Xor iML * bEncode(i + 1) Mod 256
        Next

        For i As Int32 = 3 To i5
            bEncode(i) = bEncode(i) Xor bEncode(i - 2) Xor iJM * bEncode(i - 1) Mod 256
        Next

        For i As Int32 = i5 - 2 To 1 Step -1
            bEncode(i) = bEncode(i) Xor bEncode(i + 2) Xor iHX * bEncode(i + 1) Mod 256
        Next

        '再扣除一位，扣第一位，因为第一位固定为0
        Return bEncode.Skip(1).Select(Function(v) CByte(v)).ToArray
    End Function

    Private Function DecHashString(ByVal bis As Byte(), ByVal b1 As Decimal) As String
        Dim size As Int64 = bis.Length
        Dim sbEncode As Int64() = New Int64(size) {}
        Dim i As Int32

        Dim iDX, iML, iJM, iHX As Int64

        iDX = CLng(11 + (b1 - Fix(b1 / 233) * 233))
        iML = CLng(7 + (b1 - Fix(b1 / 239) * 239))
        iJM = CLng(5 + (b1 - Fix(b1 / 241) * 241))
        iHX = CLng(3 + (b1 - Fix(b1 / 251) * 251))

        '第一位必须为零
        For i = 1 To sbEncode.Length - 1
            sbEncode(i) = bis(i - 1)
        Next

        For i = 1 To size - 2
            sbEncode(i) = (CInt(sbEncode(i)) Xor sbEncode(i + 2) Xor iHX * sbEncode(i + 1)) Mod 256
        Next

        For i = size To 3 Step -1
            sbEncode(i) = (sbEncode(i) Xor sbEncode(i - 2) Xor iJM * sbEncode(i - 1)) Mod 256
        Next

        For i = 1 To size - 1
            sbEncode(i) = (sbEncode(i) Xor sbEncode(i + 1) Xor iML * sbEncode(i + 1)) Mod 256
        Next

        For i = size To 2 Step -1
            sbEncode(i) = (sbEncode(i) Xor sbEncode(i - 1) Xor iDX * sbEncode(i - 1)) Mod 256
        Next

        Dim value As Byte() = sbEncode.Skip(1).Select(Of Byte)(Function(v) CByte(v)).ToArray

        Return encWin1252.GetString(value)
    End Function

    Friend Function EncryptToHex(ByVal s1 As String) As String
        Dim bs As Byte() = EncHashString(s1, dk)
        Return Strings.BufferToHex(bs, True)
    End Function

    Friend Function DecryptFromHex(ByVal shex As String) As String
        Dim buffer As Byte() = Strings.HexToBuffer(shex, True)

        Return DecHashString(buffer, dk)
    End Function

End Class
