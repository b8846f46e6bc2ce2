Imports System.Security.Cryptography
Imports System.Text

Namespace Global.WelsaLio._Crypt
    ''' <summary>
    ''' TripleDES (ECB, PKCS7) under a key made from the first 24 bytes of the SHA-256 hash
    ''' of the key text. Text is taken as
    ''' Windows-1252, one byte a character as the licence buffers hold it; cipher text is Base64.
    ''' </summary>
    Public Module modCrypt

        Private ReadOnly encWin1252 As Encoding = CodePagesEncodingProvider.Instance.GetEncoding(1252)

        Private Function CreateCipher(key As String) As TripleDES
            Dim des As TripleDES = TripleDES.Create()
            des.Key = SHA256.HashData(Encoding.UTF8.GetBytes(If(key, String.Empty))).AsSpan(0, 24).ToArray()
            Return des
        End Function

        Public Function _StrCryptTripleDES(text As String, key As String) As String
            Using des As TripleDES = CreateCipher(key)
                Return Convert.ToBase64String(des.EncryptEcb(encWin1252.GetBytes(If(text, String.Empty)), PaddingMode.PKCS7))
            End Using
        End Function

        ''' <summary>
        ''' An empty string when the text is no cipher text of this key.
        ''' </summary>
        Public Function _StrDeCryptTripleDES(text As String, key As String) As String
            Try
                Using des As TripleDES = CreateCipher(key)
                    Return encWin1252.GetString(des.DecryptEcb(Convert.FromBase64String(text), PaddingMode.PKCS7))
                End Using
            Catch
                Return String.Empty
            End Try
        End Function

        ''' <summary>
        ''' Key text for a number such as a dongle's hardware id: the SHA-256 of its digits, in hex.
        ''' </summary>
        Public Function _NumberCrypt(value As Long) As String
            Return Convert.ToHexString(SHA256.HashData(Encoding.ASCII.GetBytes(value.ToString(Globalization.CultureInfo.InvariantCulture))))
        End Function

    End Module
End Namespace
