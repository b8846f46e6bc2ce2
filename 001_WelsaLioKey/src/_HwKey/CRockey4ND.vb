Imports WelsaLio._Crypt.modCrypt
Imports System.Runtime.InteropServices
Imports System.Runtime.ExceptionServices

Namespace _HwKey
    Partial Public NotInheritable Class CRockey4ND
        Implements ILicenseProvider

        ''' <summary>
        ''' Every dongle command goes through this one native entry point; the first argument
        ''' selects the command, and the ByRef arguments carry the handle, results and codes both in
        ''' and out.
        ''' </summary>
        <DllImport("MSKRDB64.dll", EntryPoint:="Rockey")>
        <HandleProcessCorruptedStateExceptions>
        Private Shared Function RockeyNative(
            ByVal p1 As Short,
            ByRef p_w_Handle As UShort,
            ByRef p_dw_Result As UInteger,
            ByRef p_Lp1 As UInteger,
            ByRef p_Lp2 As UShort,
            ByRef p_Lp3 As UShort,
            ByRef p_Lp4 As UShort,
            ByRef p_Lp5 As UShort,
            p_s_Buffer As Byte()) As Short
        End Function

        ''' <summary>
        ''' The four password words are copied into the lpCode arguments of every FM_FIND,
        ''' FM_FIND_NEXT and FM_OPEN call, and ErrorText is what _GetError hands back.
        ''' </summary>
        Private Structure DongleSettings
            Public Password1 As UShort
            Public Password2 As UShort
            Public Password3 As UShort
            Public Password4 As UShort
            Public ErrorText As String
        End Structure

        ''' <summary>
        ''' One entry per detected dongle. Enabled is set only for slots that the search located,
        ''' and is cleared again when FM_OPEN fails or _Close runs; Handle, HardwareId and ExtraCode
        ''' are filled by native calls and passed back in later ones.
        ''' </summary>
        Private Structure KeySlot
            Public Enabled As Boolean
            Public Handle As UShort
            Public HardwareId As UInteger
            Public ExtraCode As UInteger
            Public Data As String
            Public ClientId As String
        End Structure

        Private _se As DongleSettings
        ''' <summary>
        ''' The indexes of this array are the iKey values used by GetData, GetClientId, GetHID and
        ''' _Write.
        ''' </summary>
        Private _keys() As KeySlot
        ' Instanezierung der Licenceinfos-Klasse
        Private _LicInfo As LicInfoProvider

        ''' <summary>
        ''' Converts the command to the Short the native entry point expects and turns any managed
        ''' exception, such as a missing DLL, into -1, so callers only have to test for a non-zero
        ''' return.
        ''' </summary>
        Private Function _Rockey(
            ByVal Function_Code As DongleCommand,
            ByRef Handle As UShort,
            ByRef p_dw_Result As UInteger,
            ByRef p_Lp1 As UInteger,
            ByRef p_Lp2 As UShort,
            ByRef p_Lp3 As UShort,
            ByRef p_Lp4 As UShort,
            ByRef p_Lp5 As UShort,
            ByVal p_s_Buffer As Byte()
        ) As Short
            Try
                Return RockeyNative(
                    CShort(Function_Code),
                    Handle,
                    p_dw_Result,
                    p_Lp1,
                    p_Lp2,
                    p_Lp3,
                    p_Lp4,
                    p_Lp5,
                    p_s_Buffer
                )
            Catch
                Return -1
            End Try
        End Function

        ''' <summary>
        ''' Counts enabled slots rather than reporting the highest index. After _OpenDongles the
        ''' enabled slots are a contiguous prefix, but _Open may disable one in the middle: with
        ''' slots 0 and 2 enabled the count is 2, while index 2 still holds data.
        ''' </summary>
        Public ReadOnly Property __MaxKey() As Short Implements ILicenseProvider.__MaxKey
            Get
                Dim iKey As Short = 0S

                For i As Integer = 0 To _keys.Count - 1
                    If _keys(i).Enabled Then
                        iKey += 1S
                    End If
                Next

                Return iKey
            End Get
        End Property

        ''' <summary>
        ''' Indexes outside the array give an empty string; the Enabled flag is not checked, so a
        ''' disabled slot returns whatever Data it last held.
        ''' </summary>
        Public Function GetData(iKey As Short) As String Implements ILicenseProvider.GetData
            If iKey < 0 OrElse iKey >= _keys.Count Then
                Return String.Empty
            End If
            Return _keys(iKey).Data
        End Function

        ''' <summary>
        ''' Writes only into the in-memory slot, and nothing reaches the dongle until _Write runs;
        ''' out-of-range indexes are silently ignored.
        ''' </summary>
        Public WriteOnly Property _Data(iKey As Short) As String
            Set(value As String)
                If iKey >= 0 AndAlso iKey < _keys.Count Then
                    _keys(iKey).Data = value
                End If
            End Set
        End Property

        Public Function GetClientId(iKey As Short) As String Implements ILicenseProvider.GetClientId
            If iKey < 0 OrElse iKey >= _keys.Count Then
                Return String.Empty
            End If
            Return _keys(iKey).ClientId
        End Function

        Public WriteOnly Property _ClientID(iKey As Short) As String
            Set(value As String)
                If iKey >= 0 AndAlso iKey < _keys.Count Then
                    _keys(iKey).ClientId = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' The UInteger hardware ID widens to Long, so the result is never negative; 0 also signals
        ''' an out-of-range index.
        ''' </summary>
        Public Function GetHID(iKey As Short) As Long Implements ILicenseProvider.GetHID
            If iKey < 0 OrElse iKey >= _keys.Count Then
                Return 0
            End If
            Return _keys(iKey).HardwareId
        End Function

        Public Sub _GetError(ByRef Description As String) Implements ILicenseProvider._GetError
            Description = _se.ErrorText
        End Sub

        ''' <summary>
        ''' The password words are fixed here for every instance. KeySlot(32) allocates 33 slots,
        ''' indexes 0 to 32, which caps how many dongles _OpenDongles can record. If LicInfoProvider
        ''' throws during construction, the exception is swallowed and _LicInfo is left as Nothing.
        ''' </summary>
        Public Sub New()
            _se.Password1 = 50704
            _se.Password2 = 2566
            _se.Password3 = 14945
            _se.Password4 = 2805
            _keys = New KeySlot(32) {}
            Try
                _LicInfo = New LicInfoProvider
            Catch
                _LicInfo = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' Closing first lets _Init be called repeatedly: dongles still marked Enabled get FM_CLOSE
        ''' before every slot is reset and searched again. Call _Open afterwards, before _Read or
        ''' _Write.
        ''' </summary>
        Public Sub _Init() Implements ILicenseProvider._Init
            _Close()
            _OpenDongles()
        End Sub

        ''' <summary>
        ''' The first call uses FM_FIND and each later one uses FM_FIND_NEXT. The loop stops at the
        ''' first non-zero return, so the enabled slots form a prefix: with two dongles, slots 0 and
        ''' 1 are enabled and the third call ends the scan.
        ''' </summary>
        Private Sub _OpenDongles()

            Dim iRet As Short
            Dim iDong As Integer
            Dim command As DongleCommand = DongleCommand.FM_FIND
            Dim lhand As UInteger = 0
            Dim mhand As UInteger = 0
            Dim lpCode1, lpCode2, lpCode3, lpCode4 As UShort
            ' Scratch buffer for commands that exchange no data; its contents are ignored.
            Dim bNUl(1024) As Byte

            ' Clears results from a previous scan, so slots beyond the new dongle count are not
            ' reported.
            For iDong = 0 To _keys.Count - 1
                _keys(iDong).Enabled = False
                _keys(iDong).Handle = 0
                _keys(iDong).HardwareId = 0
                _keys(iDong).Data = String.Empty
                _keys(iDong).ClientId = String.Empty
            Next

            For iDong = 0 To _keys.Count - 1
                ' The password words are reloaded on every pass because they are passed ByRef and
                ' the native call may overwrite them.
                lpCode1 = _se.Password1
                lpCode2 = _se.Password2
                lpCode3 = _se.Password3
                lpCode4 = _se.Password4
                ' lhand and mhand are not reset between passes, so the values returned for one
                ' dongle are passed into the FM_FIND_NEXT call for the next.
                iRet = _Rockey(command,
                               _keys(iDong).Handle,
                               lhand, mhand,
                               lpCode1, lpCode2, lpCode3, lpCode4,
                               bNUl)
                ' These are stored before the return code is checked, so the slot where the search
                ' stopped keeps whatever the failed call left there, even though it stays
                ' disabled.
                _keys(iDong).HardwareId = lhand
                _keys(iDong).ExtraCode = mhand
                If iRet <> 0 Then
                    Exit For
                End If
                _keys(iDong).Enabled = True
                command = DongleCommand.FM_FIND_NEXT
            Next
        End Sub

        ''' <summary>
        ''' Issues FM_OPEN for each slot found by _Init, passing its handle, hardware ID and extra
        ''' code by reference so the native call can update them in place. A slot that fails to open
        ''' is disabled, and later _Read, _Close and __MaxKey skip it; the result is True when at
        ''' least one dongle opened.
        ''' </summary>
        Public Function _Open() As Boolean Implements ILicenseProvider._Open

            Dim iDong As Integer
            Dim bOk As Boolean = False
            Dim iRet As Short
            Dim sData(1024) As Byte

            For iDong = 0 To _keys.Count - 1
                If _keys(iDong).Enabled Then
                    Dim lpCode1 = _se.Password1
                    Dim lpCode2 = _se.Password2
                    Dim lpCode3 = _se.Password3
                    Dim lpCode4 = _se.Password4
                    iRet = _Rockey(DongleCommand.FM_OPEN,
                                   _keys(iDong).Handle,
                                   _keys(iDong).HardwareId,
                                   _keys(iDong).ExtraCode,
                                   lpCode1,
                                   lpCode2,
                                   lpCode3,
                                   lpCode4,
                                   sData)
                    If iRet = 0 Then
                        bOk = True
                    Else
                        _keys(iDong).Enabled = False
                    End If
                End If
            Next

            Return bOk
        End Function

        ''' <summary>
        ''' The FM_CLOSE result is ignored and every enabled slot is disabled regardless, so a
        ''' second call finds nothing to close.
        ''' </summary>
        Public Sub _Close() Implements ILicenseProvider._Close

            Dim iDong As Integer
            Dim lhand As UInteger = 0
            Dim mhand As UInteger = 0
            Dim lpcode1 As UShort = 0
            Dim lpcode2 As UShort = 0
            Dim lpcode3 As UShort = 0
            Dim lpcode4 As UShort = 0
            Dim bNUl(1024) As Byte

            For iDong = 0 To _keys.Count - 1
                If _keys(iDong).Enabled Then
                    _Rockey(DongleCommand.FM_CLOSE,
                            _keys(iDong).Handle,
                            lhand, mhand,
                            lpcode1, lpcode2, lpcode3, lpcode4,
                            bNUl)
                    _keys(iDong).Enabled = False
                End If
            Next
        End Sub

        ''' <summary>
        ''' Reloads the client ID and data from every enabled dongle and sets bChanged when either
        ''' differs from what the slot held before. Returns True if at least one FM_READ_DATA
        ''' succeeded, even when decryption gave no usable data.
        ''' </summary>
        Public Function _Read(ByRef bChanged As Boolean) As Boolean Implements ILicenseProvider._Read
            Dim iDong As Int32
            Dim keyData As KeySlot
            Dim bOk As Boolean = False
            Dim iRet As Short
            Dim nFrom, nLen As UShort

            ' Nutzdaten:
            Dim sData As String
            Dim bData() As Byte

            Dim lhand As UInteger = 0
            Dim mhand As UInteger = 0
            nFrom = 0
            nLen = 0
            Dim lpcode3, lpcode4 As UShort
            lpcode3 = 0
            lpcode4 = 0

            sData = String.Empty

            ReDim bData(1024)

            bChanged = False

            For iDong = 0 To _keys.Count - 1
                If _keys(iDong).Enabled Then
                    ' keyData is a structure, so this is a copy; the old values in _keys stay
                    ' intact for the comparison below.
                    keyData = _keys(iDong)
                    With keyData
                        .ClientId = String.Empty
                        .Data = String.Empty

                        'Inhalt dem Dongle entnehmen:
                        iRet = _Rockey(DongleCommand.FM_GET_CLIENTID, _keys(iDong).Handle, lhand, mhand, nFrom, nLen, lpcode3, lpcode4, bData)

                        ' The client ID arrives as a number in lhand and is kept as decimal text;
                        ' on failure ClientId stays empty and a Trace failure is raised.
                        If iRet = 0 Then
                            .ClientId = lhand.ToString
                        Else
                            Trace.Fail("Fehler beim Kennung Lesen")
                        End If
                        ' Reads 1000 bytes from offset 0; clearing the buffer first keeps bytes
                        ' from the previous dongle out of it.
                        nFrom = 0
                        nLen = 1000
                        Array.Clear(bData, 0, bData.Count)
                        iRet = _Rockey(DongleCommand.FM_READ_DATA, _keys(iDong).Handle, lhand, mhand, nFrom, nLen, lpcode3, lpcode4, bData)
                        If iRet = 0 Then
                            bOk = True
                            ' SplitAndSwap turns the raw buffer into the cipher string, and the
                            ' triple-DES key is derived per dongle from its hardware ID through
                            ' _NumberCrypt.
                            _LicInfo.SplitAndSwap(bData, sData)
                            .Data = sData
                            'Entschlüsselung:
                            sData = _NumberCrypt(.HardwareId)
                            sData = _StrDeCryptTripleDES(.Data, sData)
                            sData = sData.TrimEnd()
                            .Data = String.Empty
                            ' Only plaintext that starts with "**" counts, matching the framing
                            ' _Write adds. "**ABC" plus trailing spaces becomes "ABC", while a
                            ' bare "**" or any other prefix leaves Data empty.
                            If sData.Length > 2 Then
                                If sData.Substring(0, 2) = "**" Then
                                    .Data = sData.Remove(0, 2)
                                End If
                            End If
                        End If

                    End With

                    'Überprüfung auf Änderung
                    If String.Compare(_keys(iDong).ClientId, keyData.ClientId) <> 0 OrElse String.Compare(_keys(iDong).Data, keyData.Data) <> 0 Then
                        bChanged = True
                    End If

                    _keys(iDong).ClientId = keyData.ClientId
                    _keys(iDong).Data = keyData.Data

                    ' Resets the copy to its default value before the next slot.
                    keyData = Nothing
                End If

            Next
            Return bOk

        End Function

        ''' <summary>
        ''' The ClientID text must parse as an unsigned 32-bit number and be accepted by
        ''' FM_FINDNEXT_CLIENTID; otherwise nothing is written and the result is False. iKey is not
        ''' checked against Enabled, and an index outside the array throws inside the first Try,
        ''' which also gives False.
        ''' </summary>
        Public Function _Write(iKey As Integer, ClientID As String, sValue As String) As Boolean Implements ILicenseProvider._Write

            Dim bOk As Boolean = False, OK As Boolean = False
            Dim iRet As Short

            Dim sCryptPW As String = String.Empty, bPW(1024) As Byte
            Dim j As Integer
            Dim numTest As UInteger = Nothing
            Dim mhand As UInteger = 0
            Dim nFrom, nLen As UShort
            nFrom = 0
            nLen = 0
            Dim lpCode3 As UShort = 0
            Dim lpCode4 As UShort = 0

            'Test if ClientID valid:
            Try
                numTest = Convert.ToUInt32(ClientID)
                iRet = _Rockey(DongleCommand.FM_FINDNEXT_CLIENTID, _keys(iKey).Handle, numTest, mhand, nFrom, nLen, lpCode3, lpCode4, bPW)
            Catch
                iRet = -1
            End Try
            If iRet = 0 Then
                ' Zeroes the buffer the check call just used, so only the encoded cipher is
                ' written.
                For j = 0 To bPW.Length - 1
                    bPW(j) = 0
                Next

                ' Frames the value as "**" plus the text, padded with spaces or cut to exactly 732
                ' characters, so "X" becomes "**X" followed by 729 spaces. _Read strips the
                ' padding with TrimEnd, so trailing spaces in sValue are lost, and text beyond 730
                ' characters is dropped.
                sValue = Left("**" & sValue & New String(" "c, 732), 732)
                ' This is the same hardware-ID-derived key that _Read uses for decryption.
                sCryptPW = _NumberCrypt(_keys(iKey).HardwareId)

                sCryptPW = _StrCryptTripleDES(sValue, sCryptPW)
                _LicInfo.EncodeToBytes(sCryptPW, bPW)
                Try
                    nFrom = 0
                    nLen = 1000
                    ' Writes 1000 bytes from offset 0, the range _Read reads back; numTest still
                    ' holds the client ID passed to the check call.
                    iRet = _Rockey(DongleCommand.FM_WRITE_DATA, _keys(iKey).Handle, numTest, mhand, nFrom, nLen, lpCode3, lpCode4, bPW)
                Catch
                    iRet = -1
                End Try
            End If

            'Returnwert des Api-Aufrufes:
            If (iRet = 0) Then
                OK = True
            End If

            bOk = OK

            sCryptPW = Nothing
            bPW = Nothing

            bPW = Nothing

            Return bOk
        End Function

    End Class
End Namespace
