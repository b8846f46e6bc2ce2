Imports WelsaLio._Crypt.modCrypt
Imports WelsaLio.WinApi
Imports WelsaLio.WinApi.Kernel32
Imports Microsoft.Win32.SafeHandles
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace _HwKey
    ''' <summary>
    ''' A single-slot license source backed by two files under the common application data folder: a
    ''' main file with the encrypted payload followed by a random key, and a companion file holding
    ''' that key. _Init captures this machine's info strings, _Open and _Read validate the files
    ''' against them, and _Write creates new files.
    ''' </summary>
    Public NotInheritable Class LicenseFile
        Implements ILicenseProvider

        ''' <summary>
        ''' Enabled is set by _Init and cleared when _Open fails or _Close runs.
        ''' </summary>
        Private Structure LicenseState
            Public Enabled As Boolean
            Public Status As UInt16
            Public HardwareId As UInt32
            Public Counter As UInt32
            Public Data As String
            Public ClientId As String
        End Structure

        Private ErrorCode As Int32
        Private _state As LicenseState
        ' Instanezierung der Licenceinfos-Klasse
        Private _LicInfo As LicInfoProvider
        Private ErrorMessage As String = String.Empty
        ''' <summary>
        ''' Computer-info strings captured by _Init; _Read tries each one as a decryption key.
        ''' </summary>
        Private _LivList As New List(Of String)
        ''' <summary>
        ''' Used for every read and write of both files, so the writer and the reader agree on the
        ''' encoding.
        ''' </summary>
        Private FileEncoding As Encoding = Encoding.UTF8

        Public Sub New()
            _state = New LicenseState
            _LicInfo = New LicInfoProvider
        End Sub

        ''' <summary>
        ''' Creates a folder "BAG" under common application data, then returns the path of a file
        ''' named "BAG" plus pAppName plus ".lic" directly in the application data folder. "local"
        ''' gives BAGlocal.lic, and an empty name gives BAG.lic.
        ''' </summary>
        Private Function GetLicDir(pAppName As String) As String
            Dim appDataFolder = WinApi.Shell32.GetFolderName(Enums.CSIDL.CSIDL_COMMON_APPDATA)
            Dim licDir = IO.Path.Combine(appDataFolder, "BAG")
            IO.Directory.CreateDirectory(licDir)
            Return IO.Path.Combine(appDataFolder, "BAG" & pAppName & ".lic")
        End Function

        ''' <summary>
        ''' The companion file, which holds the random key.
        ''' </summary>
        Private Function GetLicFile() As String
            Return GetLicDir("local")
        End Function

        ''' <summary>
        ''' Both files must exist and the companion must contain a key. The main file's payload must
        ''' be followed by text equal to the same-length prefix of that key, and its decrypted form
        ''' must start with "01". The hardware string inside it must equal one of this machine's
        ''' info strings; on success sCryptPW gets that string and sLivData the remaining data.
        ''' </summary>
        Private Function ReadLicense(ByRef sCryptPW As String, ByRef sLivData As String) As Boolean
            'kryptografischer Passwortcheck:
            'bKry: Passwort in der Datei = True
            Dim sData As String
            Dim sDecoded As String
            Dim bOk As Boolean
            Dim iStartCheckSum As Integer
            Dim i As Integer
            Dim bKry As Boolean = False
            Dim sPW As String = Nothing
            bKry = False
            Dim sLivDataLoc As String = String.Empty
            sCryptPW = String.Empty
            sLivData = String.Empty
            Dim iComputerInfoCount As Integer
            Dim sLicFile As String = GetLicDir("")
            Dim sWEFile As String = GetLicFile()

            If Not FileExist(sWEFile) Then Return False
            If Not FileExist(sLicFile) Then Return False

            'Überprüfung der Lizenzdaten durch bestehende Lizenzdaten:
            If ExistsLicData(sWEFile, sPW) = False Then Return False

            Dim hFile As SafeFileHandle
            Dim nChecksumLen As Integer
            Dim streamToR As StreamReader
            Dim sCryptStr As String

            ' The SafeFileHandle owns the native handle, so the Using block closes it on every
            ' return path.
            hFile = New SafeFileHandle(CreateFile(sLicFile, Enums.AccessMask.GENERIC_READ, Enums.ShareMask.Read Or Enums.ShareMask.Write, Enums.CreationDisposition.OPEN_ALWAYS), True)
            Using hFile

                If Err.Number <> 0 Then
                    ErrorCode = Err.Number
                    ErrorMessage = Err.Description
                    Return False
                End If

                streamToR = New StreamReader(New FileStream(hFile, FileAccess.Read), FileEncoding)
                Using streamToR
                    sData = streamToR.ReadToEnd
                End Using

                iStartCheckSum = CInt(Fix(Val("BITCOINPUMPA LICENSE " & sData.Substring(0, 5))))
                If sData.Length <= 7 Then
                    ErrorMessage = "incomplete license file"
                    Return False
                End If
                ' After the five-character header is dropped, the first iStartCheckSum characters
                ' are the hex payload and the next iStartCheckSum characters are the stored key,
                ' mirroring what _WriteNewLicense writes.
                sData = sData.Substring(5)
                sCryptStr = sData.Substring(iStartCheckSum, iStartCheckSum)
                sData = sData.Substring(0, iStartCheckSum)
                ' Compares against only the same-length prefix of the companion's key, so that key
                ' must be at least iStartCheckSum characters long.
                sPW = sPW.Substring(0, iStartCheckSum)
                If sCryptStr <> sPW Then
                    ErrorMessage = "license file checksum error"
                    Return False
                End If
                sDecoded = _LicInfo.DecryptFromHex(sData)
                ' The decrypted layout is "01", four hex digits giving the hardware string length,
                ' the hardware string, then the data; a 16-character hardware string is announced
                ' as "0010".
                If Not sDecoded.StartsWith("01", StringComparison.Ordinal) Then
                    ErrorMessage = "license file format error"
                    Return False
                End If
                nChecksumLen = Convert.ToUInt16(sDecoded.Substring(2, 4), 16)
                sDecoded = sDecoded.Substring(6)
                ' Each machine info string is compared whole against the first nChecksumLen
                ' characters, and the first exact match wins; with no entries, the license is
                ' rejected.
                iComputerInfoCount = _LicInfo.GetCount()
                If iComputerInfoCount > 0 Then
                    For i = 0 To iComputerInfoCount - 1
                        sCryptPW = sDecoded.Substring(0, nChecksumLen)
                        If sCryptPW = _LicInfo.GetComputerInfo(i) Then
                            sLivDataLoc = sDecoded.Substring(nChecksumLen)
                            bKry = True
                            Exit For
                        Else
                            ErrorMessage = "license file hardware enable error"
                        End If
                    Next
                Else
                    ErrorMessage = "license file hardware enable error"
                End If
                sLivData = sLivDataLoc
                bOk = bKry
            End Using

            Return bOk
        End Function

        ''' <summary>
        ''' Returns True and the text from position 16 onward of the first line starting with
        ''' "DATA_Publick="; a missing file, a read error or a line too short all give False through
        ''' the Catch.
        ''' </summary>
        Private Function ExistsLicData(ByVal sFile As String, ByRef sData As String) As Boolean

            Dim fi As StreamReader
            Dim sTemp As String

            Dim bBool As Boolean = False

            Try

                fi = New StreamReader(New FileStream(sFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), FileEncoding)

                Using fi

                    Dim LngLen As Int64 = fi.BaseStream.Length

                    Do While (fi.EndOfStream = False) AndAlso (bBool = False)
                        sTemp = fi.ReadLine
                        If sTemp.StartsWith("DATA_Publick=", StringComparison.Ordinal) = True Then
                            'Inhalt Lizenz suchen:
                            sData = sTemp.Substring(16)
                            bBool = True
                        End If
                    Loop
                End Using

            Catch
                bBool = False
            End Try
            Return bBool
        End Function

        ''' <summary>
        ''' Writes the computer name, the user name and the "DATA_Publick=" marker followed by the
        ''' new key. The file is opened exclusively, and any failure, including another process
        ''' holding it, returns False and stops _WriteNewLicense before the main file is touched.
        ''' </summary>
        Private Function WECanWrite(ByVal sFile As String, ByVal sKey As String) As Boolean
            Dim s As String = String.Empty
            s = s & "" & GetComputerName() & ""
            s = s & "" & AdvApi32.GetUserName() & ""
            s &= ""
            s = s & "DATA_Publick=" & sKey & ""
            Try
                Dim fi As StreamWriter = New StreamWriter(New FileStream(sFile, FileMode.OpenOrCreate, FileAccess.Write, FileShare.None), FileEncoding)
                Using fi
                    fi.Write(s)
                End Using
            Catch
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' The hardware string is prefixed with "01" and its length as four hex digits, joined with
        ''' the data, encrypted to hex, and preceded by the hex length in five characters. A random
        ''' key of matching length follows the payload and is also stored in the companion file for
        ''' ReadLicense to compare.
        ''' </summary>
        Private Function _WriteNewLicense(ByVal sCryptPW As String, ByVal sLivData As String) As Boolean
            Dim bKy As String
            Dim s As String, sLen As String
            Dim iCheckSumLen As Integer

            Dim fi As StreamWriter
            Dim hFile As SafeFileHandle

            Dim bRet As Boolean = False
            Dim iRnd As Integer

            ' A 16-character hardware string gives "10", which is padded to "0010" below.
            sLen = Convert.ToString(sCryptPW.Length, 16).ToUpperInvariant

            sCryptPW = "01" & sLen.PadLeft(4, "0"c) & sCryptPW
            s = _LicInfo.EncryptToHex(sCryptPW & sLivData)
            iCheckSumLen = s.Length

            ' Keeps the last five characters, so a 64-character payload gives "00040".
            s = Right("000" & Hex(iCheckSumLen), 5) & s

            bKy = String.Empty

            ' Each pass appends two hex digits of a random value from 1 to 254. An even payload
            ' length L therefore yields a key of L characters: 64 payload characters give 32
            ' values and a 64-character key, the length ReadLicense expects.
            For iRnd = 1 To (iCheckSumLen / 2)
                bKy = bKy & Right("00" & Hex(RandomNumberGenerator.GetInt32(1, 255)), 2)
            Next

            Dim sLic As String = GetLicDir("")
            Dim sWECanView As String = GetLicFile()
            ErrorCode = 0
            ErrorMessage = String.Empty

            If WECanWrite(sWECanView, bKy) Then
                ' CREATE_ALWAYS replaces any existing main file; it is written only after the
                ' companion file succeeded.
                hFile = New SafeFileHandle(CreateFile(sLic, Enums.AccessMask.GENERIC_WRITE, Enums.ShareMask.None, Enums.CreationDisposition.CREATE_ALWAYS), True)
                Using hFile
                    If (Err.Number <> 0) Then
                        ErrorCode = Err.Number
                        ErrorMessage = Err.Description
                    Else
                        fi = New StreamWriter(New FileStream(hFile, FileAccess.Write), FileEncoding)
                        Using fi
                            fi.Write(s & bKy)
                            bRet = True
                        End Using
                    End If
                End Using
            End If

            Return bRet
        End Function

        ''' <summary>
        ''' A file holds one license, so this is always 1.
        ''' </summary>
        Public ReadOnly Property __MaxKey() As Short Implements ILicenseProvider.__MaxKey
            Get
                Return 1S
            End Get
        End Property

        Public Property _Data As String
            Get
                Return _state.Data
            End Get
            Set(value As String)
                _state.Data = value
            End Set
        End Property

        Public Property _ClientID() As String
            Get
                Return _state.ClientId
            End Get
            Set(value As String)
                _state.ClientId = value
            End Set
        End Property

        Public ReadOnly Property _HID() As Long
            Get
                Return _state.HardwareId
            End Get
        End Property

        Public Sub _GetError(ByRef Description As String) Implements ILicenseProvider._GetError
        End Sub

        ''' <summary>
        ''' Snapshots this machine's info strings and makes the first one the default client ID. If
        ''' GetCount is zero, Item(0) throws and Enabled stays unchanged. This must run before _Open
        ''' and _Read.
        ''' </summary>
        Public Sub _Init() Implements ILicenseProvider._Init
            _LivList.Clear()
            For i As Integer = 0 To _LicInfo.GetCount - 1
                _LivList.Add(_LicInfo.GetComputerInfo(i))
            Next
            _state.ClientId = _LivList.Item(0)
            _state.Enabled = True
        End Sub

        ''' <summary>
        ''' Only checks that the files validate; _Read loads the data itself. A failed check
        ''' disables the provider until _Init runs again.
        ''' </summary>
        Public Function _Open() As Boolean Implements ILicenseProvider._Open

            If _state.Enabled = False Then Return False

            'Lizenz in der Datei testen:
            Dim sCryptPW As String, sLivData As String

            If ReadLicense(sCryptPW, sLivData) = True Then
                Return True
            End If

            _state.Enabled = False
            Return False
        End Function

        Public Sub _Close() Implements ILicenseProvider._Close
            _state.Enabled = False
        End Sub

        ''' <summary>
        ''' Reloads the client ID and data from the files into the single slot, and sets bChanged
        ''' when either differs from the previous values. When the files fail to validate, both
        ''' become empty. An exception during decryption is swallowed and bOk stays False, but the
        ''' partly filled copy is still stored.
        ''' </summary>
        Public Function _Read(ByRef bChanged As Boolean) As Boolean Implements ILicenseProvider._Read

            Dim bOk As Boolean = False, s As String = String.Empty
            Dim sCheck As String, i As Int32
            Dim sCryptPW As String = String.Empty
            Dim strKeyData As LicenseState

            sCryptPW = String.Empty

            bChanged = False

            If _state.Enabled = False Then Return False

            'Überprüfung:
            strKeyData = _state
            With strKeyData

                .ClientId = String.Empty
                .Data = String.Empty

                If ReadLicense(sCryptPW, s) = True Then

                    'Kennung testen:
                    .ClientId = sCryptPW
                    Dim sDecrypt As String

                    Try
                        ' SplitAndSwap turns the stored data into the cipher string before each
                        ' machine info entry is tried as a key.
                        _LicInfo.SplitAndSwap(s, s)
                        For i = 0 To _LivList.Count - 1

                            ' Entries shorter than the stored hardware string cannot supply a key
                            ' of that length, so they are skipped.
                            If _LivList.Item(i).Length < sCryptPW.Length Then
                                Continue For
                            End If

                            .Data = s

                            ' The key is the entry cut to the stored hardware string's length, the
                            ' same ClientID that _Write used to encrypt. The first entry whose
                            ' decryption starts with "**" supplies Data and the ClientId.
                            sCheck = _LivList.Item(i).Substring(0, sCryptPW.Length)
                            sDecrypt = _StrDeCryptTripleDES(.Data, sCheck).TrimEnd()

                            .Data = String.Empty
                            If sDecrypt.Length > 2 Then
                                If sDecrypt.StartsWith("**") = True Then
                                    .Data = sDecrypt.Remove(0, 2)
                                    .ClientId = _LivList.Item(i).Substring(0, sCryptPW.Length)
                                    Exit For
                                End If
                            End If
                        Next

                        ' This is set once the loop completes, even when no entry produced
                        ' "**"-framed text and Data is empty.
                        bOk = True
                    Catch
                    End Try
                End If

                'Überprüfung auf Änderung
                If String.Compare(_state.ClientId, strKeyData.ClientId) <> 0 OrElse String.Compare(_state.Data, strKeyData.Data) <> 0 Then
                    bChanged = True
                End If

                _state.ClientId = strKeyData.ClientId
                _state.Data = strKeyData.Data

            End With

            Return bOk

        End Function

        ''' <summary>
        ''' iKey is ignored because there is only one slot. The value gets the same "**" framing
        ''' padded to 732 characters as on a dongle. ClientID serves both as the encryption key and
        ''' as the hardware string in the file, so ReadLicense accepts the result only where one of
        ''' the machine's info strings equals ClientID.
        ''' </summary>
        Public Function _Write(iKey As Integer, ClientID As String, sValue As String) As Boolean Implements ILicenseProvider._Write
            'VALUE umbedingt vorhanden:
            sValue = Left("**" & sValue & New String(" "c, 732), 732)

            Dim sCryptPW As String

            sCryptPW = ClientID
            sCryptPW = _StrCryptTripleDES(sValue, sCryptPW)
            _LicInfo.SetInfo4(sCryptPW)
            Return _WriteNewLicense(ClientID, sCryptPW)
        End Function

        ''' <summary>
        ''' The index is ignored, and every call returns the single slot's value.
        ''' </summary>
        Public Function GetData(i As Short) As String Implements ILicenseProvider.GetData
            Return _Data
        End Function

        Public Function GetClientId(i As Short) As String Implements ILicenseProvider.GetClientId
            Return _ClientID
        End Function

        Public Function GetHID(i As Short) As Long Implements ILicenseProvider.GetHID
            Return _HID
        End Function

    End Class
End Namespace
