Imports System.Text

Imports WelsaLio.FileSystem
Imports WelsaLio._Date
Imports WelsaLio._Misc
Imports WelsaLio._Crypt


Namespace _HwKey
    ''' <summary>
    ''' Keeps license key records from one device slot per EnumType value and refreshes them on a
    ''' background thread. That thread opens the devices, rereads them on a timer and applies update
    ''' text files dropped in watched folders. Callers address keys by one global index, which
    ''' _KeyPhysicalPositionKey maps to a slot and a record. The worker, _Write and the accessors
    ''' share mudtHW under mudtSync. Call _Start to begin polling, then read _MaxKey, _Data and
    ''' _Product; _Stop and _Dispose end the thread before closing the devices.
    ''' </summary>
    Public Class CHwKey

        ''' <summary>
        ''' Holds the worker thread handle and the flag its loop tests; clearing _started is how
        ''' _Timer_Close asks the loop to end.
        ''' </summary>
        Private Structure WorkerState
            Dim _started As Boolean
            Dim _worker As Threading.Thread
        End Structure
        ''' <summary>
        ''' One key as held in memory: the serialized text exchanged with the device and the
        ''' S_KeyData parsed from it by _ToStructure or rendered into it by _ToStr. KeyRecord is a
        ''' Structure, so a copy taken from an array must be stored back for changes to stick.
        ''' </summary>
        Private Structure KeyRecord
            Dim _rawData As String
            Dim _keyData As S_KeyData
        End Structure
        ''' <summary>
        ''' States of the worker loop. Open builds and initializes the slots, Open_Operation opens
        ''' the devices and Read polls them. _Close sets None, which matches no branch of the loop.
        ''' </summary>
        Private Enum WorkerPhase As Integer
            None = 0
            Open
            Open_Operation
            Read
        End Enum
        ''' <summary>
        ''' One device slot per EnumType value, appended by _RockeryKeyInit in enum order, so the
        ''' slot index equals the EnumType value when the array starts empty. _isOpen holds the
        ''' result of the device's _Open and decides how _subWaitDayRead treats the slot.
        ''' </summary>
        Private Structure KeySlot
            Dim _deviceType As EnumType
            Dim _device As ILicenseProvider
            Dim _records() As KeyRecord
            Dim _isOpen As Boolean
        End Structure
        ''' <summary>
        ''' A folder watched for update files. _folder ends with a directory separator, and
        ''' _filePath is that folder plus the "*.txt" mask. The watcher uses _filePath, and
        ''' _LoadUpgradeFromFile uses it again when listing candidate files.
        ''' </summary>
        Private Structure WatchedFolder
            Dim _folder As String
            Dim _filePath As String
            Dim _watcher As _File.CFileWatcher
        End Structure
        ''' <summary>
        ''' Identity used to match an update file to a key. Rockey4ND slots carry the key's HID and
        ''' an empty _keyId. License file slots carry _hid = -1 and the key's KeyID, so -1 marks the
        ''' license file case throughout _Execute_FileUpgrade.
        ''' </summary>
        Private Structure UpdateEntry
            Dim _hid As Long
            Dim _keyId As String
        End Structure
        ''' <summary>
        ''' State shared by the worker and the public members. _maxFailures is the number of failed
        ''' open or read ticks that forces a full close and reopen. _keyCount is the total number of
        ''' records across all slots and is -1 from worker start until the first open pass.
        ''' _pendingUpgrade queues a scan of the watched folders on the next Read tick.
        ''' </summary>
        Private Structure UpgradeState
            Dim _phase As WorkerPhase
            Dim _maxFailures As Short
            Dim _keyCount As Short
            Dim _pendingUpgrade As Boolean
            Dim _watchedFolders As List(Of WatchedFolder)
        End Structure

        ''' <summary>
        ''' Members take consecutive values from 0 in declaration order. _ToStr writes that number
        ''' as one character per product, and _ToStructure reads it back into Key. Inserting or
        ''' reordering members therefore changes which product already written keys map to; only
        ''' appending keeps stored values meaning the same.
        ''' </summary>
        Public Enum EnumKeyProducts As Integer
            None = &H0

            TVM_Playout_Corporate
            TVM_MediaManager_Corporate
            TVM_VideoLogger_Corporate
            TVM_MediaEdit
            Radio_Playout_Corporate
            SportCGPlayout_Corporate
            TemplateCG_Corporate

            TVM_Playout_Basic
            TVM_Playout_Standard
            TVM_Playout_Advanced

            TVM_MediaManager_Basic
            TVM_MediaManager_Standard
            TVM_MediaManager_Advanced

            TVM_VideoLogger_Basic
            TVM_VideoLogger_Standard
            TVM_VideoLogger_Advanced

            Radio_Playout_Basic
            Radio_Playout_Standard
            Radio_Playout_Advanced

            SportCGPlayout_Basic
            SportCGPlayout_Standard
            SportCGPlayout_Advanced

            TemplateCG_Basic
            TemplateCG_Standard
            TemplateCG_Advanced

            TVM_AudioLogger_Corporate

            TVM_AudioLogger_Basic
            TVM_AudioLogger_Standard
            TVM_AudioLogger_Advanced

            AdvPlayout_Corporate

            AdvPlayout_Basic
            AdvPlayout_Standard
            AdvPlayout_Advanced

            Monitor_Corporate

            Monitor_Basic
            Monitor_Standard
            Monitor_Advanced

            SMSManager_Corporate

            SMSManager_Basic
            SMSManager_Standard
            SMSManager_Advanced

            Next_Playout
            Next_Libraries
            Next_AudioManager
            Next_Advertising
            Next_Billing
            Next_Scheduler
            Next_Multiradio
            Next_Eva
            Next_Light

            TVM_Playout_MediaPlayer
            Radio_Playout_MediaPlayer

            Next_Split

            IdraAdvFiller

            ZelosManualControl

            MicrophoneDetect

            KeyPad

            DeviceManager_Standard

            DTV_Check

            NetworkPlayback

            ServerAudioEncoder

            ClientAudioDecoder

            Cart

            HotKey

            Recorder

            GPS_TimeSync

            AudioCast

            DeviceManager_Basic
            DeviceManager_Advanced

            KhronosDelayPlayer

            PlayerLive

        End Enum
        ''' <summary>
        ''' _RockeryKeyInit creates one slot per value: a LicenseFile for Lic and a CRockey4ND for
        ''' Rockey4ND. Lic is value 0, so the Lic slot's records come first in the global key
        ''' numbering.
        ''' </summary>
        Public Enum EnumType As Integer
            Lic = 0
            Rockey4ND
        End Enum
        ''' <summary>
        ''' Decoded key contents. KeyID and HID come from the device, not from the serialized text,
        ''' and _ToStructure leaves them untouched. Filler, dWrite and Client come from the header
        ''' segment, and Products from the product segments.
        ''' </summary>
        Public Structure S_KeyData
            Public KeyID As String
            Public Filler As String
            Public dWrite As Date
            Public HID As Long

            Public Client As String

            Public Products() As S_KeyProduct
        End Structure
        ''' <summary>
        ''' One licensed product. Dates left as Nothing mean "not set": _ToStr writes them as three
        ''' NUL characters, and _ToStructure reads a zero month or day back as Nothing. The three
        ''' limits travel as two base-128 digits each, so values from 0 to 16383 keep both digits
        ''' below 128.
        ''' </summary>
        Public Structure S_KeyProduct
            Public Key As EnumKeyProducts
            Public ExpireProduct As Date
            Public ExpireUpgrade As Date
            Public dWrite As Date
            Public MaxValue As Integer
            Public MaxChannels As Integer
            Public MaxUserM As Integer
            Public MaxUserI As Integer
        End Structure

        Private mudtTimer As WorkerState
        Private mudtST As UpgradeState
        ''' <summary>
        ''' Supplies the local computer identifiers compared by _CompareCPUID and parses update file
        ''' contents in _Execute_FileUpgrade.
        ''' </summary>
        Private mcolLicenseInfoProvider As LicInfoProvider
        ''' <summary>
        ''' Time of the worker's last tick. The next tick runs once _ElapsedMilliseconds from this
        ''' time reaches the current interval. Setting it one day back, as several members do, makes
        ''' the next loop pass run a tick at once.
        ''' </summary>
        Private mdWaitFileUpgrade As Date
        ''' <summary>
        ''' A value of zero or less disables the check. When positive, a Read tick that finds at
        ''' least this many milliseconds since the previous tick forces a full close and reopen.
        ''' </summary>
        Private mlng_TimerCheck As Long

        ''' <summary>
        ''' Starts as an empty array rather than Nothing, so the index helpers see zero slots before
        ''' the worker first runs. _Close also leaves an empty array.
        ''' </summary>
        Private mudtHW() As KeySlot = New KeySlot() {}
        ''' <summary>
        ''' Guards mudtHW and the records inside it between the worker thread and callers.
        ''' </summary>
        Private mudtSync As New Object
        ''' <summary>
        ''' Milliseconds between Read ticks while the devices answer.
        ''' </summary>
        Private mlng_TimerRead As Long = 60000
        ''' <summary>
        ''' Milliseconds to wait before the next attempt after a failed read or open, and after a
        ''' full reopen.
        ''' </summary>
        Private mlng_TimerReopenRead As Long = 5000

        ''' <summary>
        ''' Sleep in milliseconds between loop passes; it also bounds how quickly the loop notices
        ''' that _started was cleared.
        ''' </summary>
        Private Const mcintSpeedLoop As Integer = 100

        ''' <summary>
        ''' Raised by the worker while it holds mudtSync, once per record rebuilt, with the running
        ''' key count. Exceptions thrown by handlers are ignored.
        ''' </summary>
        Public Event _evChanged(ByVal iKey As Short)
        ''' <summary>
        ''' Raised when the total key count differs from the count last reported, either after a
        ''' complete read pass or after too many failures. It is held back while an update file scan
        ''' is queued.
        ''' </summary>
        Public Event _evKeyAddedRemoved()
        ''' <summary>
        ''' Carries the error text a device reports after a failed read or write. It is raised while
        ''' mudtSync is held, so handlers run inside the lock.
        ''' </summary>
        Public Event _evError(ByVal Description As String)
        ''' <summary>
        ''' The two folders are watched from construction, before _Start is called. A _maxFailures
        ''' of 1 means a single failed open or read tick already triggers a full reopen.
        ''' </summary>
        Public Sub New()
            Me.mudtST._watchedFolders = New List(Of WatchedFolder)

            Me._UpgradeFromFolder_Add(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            Me._UpgradeFromFolder_Add(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))

            Me.mudtST._maxFailures = 1
            Me.mudtST._keyCount = 0

            Me.mcolLicenseInfoProvider = New LicInfoProvider

        End Sub

        ''' <summary>
        ''' Milliseconds used by the forced reopen check described on mlng_TimerCheck.
        ''' </summary>
        Public Property _TimerCheck() As Long
            Get
                Return Me.mlng_TimerCheck
            End Get
            Set(ByVal value As Long)
                Me.mlng_TimerCheck = value
            End Set
        End Property
        ''' <summary>
        ''' Normal interval between Read ticks, in milliseconds.
        ''' </summary>
        Public Property _TimerRead() As Long
            Get
                Return Me.mlng_TimerRead
            End Get
            Set(ByVal value As Long)
                Me.mlng_TimerRead = value
            End Set
        End Property
        ''' <summary>
        ''' Interval in milliseconds used after a failure or a reopen.
        ''' </summary>
        Public Property _TimerReopenRead() As Long
            Get
                Return Me.mlng_TimerReopenRead
            End Get
            Set(ByVal value As Long)
                Me.mlng_TimerReopenRead = value
            End Set
        End Property
        ''' <summary>
        ''' True when at least one key is usable: a Lic key with products, or a non-Lic key i whose
        ''' mudtHW(i) reports _isOpen. bExist ends True when no such key is found, and the property
        ''' returns its negation.
        ''' </summary>
        Public ReadOnly Property _KeyExist() As Boolean
            Get

                Dim i As Short
                Dim bExist As Boolean = False
                Dim bStop As Boolean = False

                ' With _MaxKey 0 no key exists, so bExist is set directly and the result is False.
                If Me._MaxKey = 0 Then
                    bExist = True
                Else

                    ' The loop runs to its end without Exit For only when nothing usable was
                    ' found, which leaves i equal to _MaxKey; the test after the loop relies on
                    ' this.
                    For i = 0 To Me._MaxKey - 1
                        bStop = False

                        Select Case Me._Model(i)
                            Case EnumType.Lic
                                bStop = (Me._Data(i).Products.Length <> 0)
                            Case Else
                                SyncLock mudtSync
                                    bStop = mudtHW(i)._isOpen
                                End SyncLock
                        End Select

                        If bStop Then Exit For

                    Next

                    ' This is also true when _MaxKey is -1: the loop body is skipped and i stays
                    ' at 0.
                    If i >= Me._MaxKey Then bExist = True

                End If

                Return Not bExist

            End Get
        End Property

        ''' <summary>
        ''' Reports whether an update file scan is queued for the next Read tick.
        ''' </summary>
        Public ReadOnly Property _FileUpgrade() As Boolean
            Get
                Return Me.mudtST._pendingUpgrade
            End Get
        End Property
        ''' <summary>
        ''' Total records across all slots, as counted by the worker. It is -1 from _Start until the
        ''' first open pass completes, so loops written as 0 To _MaxKey - 1 run no times in that
        ''' window.
        ''' </summary>
        Public ReadOnly Property _MaxKey() As Integer
            Get
                Return Me.mudtST._keyCount
            End Get
        End Property
        ''' <summary>
        ''' Takes a global key index and returns a copy of the stored S_KeyData. An index with no
        ''' record yields an empty structure with Nothing fields. The setter only updates memory and
        ''' refreshes the raw text with _ToStr; _Write must be called to store the key on the
        ''' device.
        ''' </summary>
        Public Property _Data(ByVal iKey As Integer) As S_KeyData
            Get
                Dim iHw As Integer = Nothing
                Dim iSubKey As Integer = Nothing

                Me._KeyPhysicalPositionKey(iKey, iHw, iSubKey)

                Return If((iHw < 0 OrElse iSubKey < 0), New S_KeyData(), Me.mudtHW(iHw)._records(iSubKey)._keyData)
            End Get
            Set(ByVal value As S_KeyData)
                Dim iHw As Integer = Nothing
                Dim iSubKey As Integer = Nothing

                Me._KeyPhysicalPositionKey(iKey, iHw, iSubKey)

                ' Indexes that map to no record are ignored silently.
                If iHw < 0 Then Exit Property
                If iSubKey < 0 Then Exit Property
                If Me.mudtHW Is Nothing Then Exit Property

                SyncLock mudtSync

                    Try
                        ' Both fields are assigned through the array element because KeyRecord is
                        ' a Structure; assigning to a local copy would not change the stored
                        ' record.
                        Me.mudtHW(iHw)._records(iSubKey)._keyData = value
                        Me.mudtHW(iHw)._records(iSubKey)._rawData = _ToStr(Me.mudtHW(iHw)._records(iSubKey)._keyData)
                    Catch
                    End Try

                End SyncLock
            End Set
        End Property
        ''' <summary>
        ''' Falls back to Lic for an index with no record, so this value alone cannot tell an
        ''' invalid index from a license file key.
        ''' </summary>
        Public ReadOnly Property _Model(ByVal iKey As Short) As EnumType
            Get
                Dim iHw As Integer
                Dim iSubKey As Integer

                Me._KeyPhysicalPositionKey(iKey, iHw, iSubKey)

                Return If((iHw < 0 OrElse iSubKey < 0), EnumType.Lic, Me.mudtHW(iHw)._deviceType)
            End Get
        End Property
        ''' <summary>
        ''' Returns the first product on the key whose Key matches. When the key or the product is
        ''' missing, the result is a default S_KeyProduct with Key None, Nothing dates and zero
        ''' limits.
        ''' </summary>
        Public ReadOnly Property _Product(ByVal iKey As Integer, ByVal iProduct As EnumKeyProducts) As S_KeyProduct
            Get

                Dim iHw As Integer
                Dim iSubKey As Integer
                Dim stKeyProduct As New S_KeyProduct

                Me._KeyPhysicalPositionKey(iKey, iHw, iSubKey)

                If iHw >= 0 Then
                    If iSubKey >= 0 Then

                        SyncLock mudtSync
                            Try

                                ' Products is Nothing for a record that was never parsed. Any
                                ' exception during the search is swallowed and the default is
                                ' returned.
                                If Me.mudtHW(iHw)._records(iSubKey)._keyData.Products IsNot Nothing Then

                                    For i As Integer = 0 To Me.mudtHW(iHw)._records(iSubKey)._keyData.Products.Count - 1

                                        If Me.mudtHW(iHw)._records(iSubKey)._keyData.Products(i).Key = iProduct Then
                                            stKeyProduct = Me.mudtHW(iHw)._records(iSubKey)._keyData.Products(i)
                                            Exit For
                                        End If

                                    Next

                                End If

                            Catch
                            End Try

                        End SyncLock

                    End If
                End If
                Return stKeyProduct

            End Get
        End Property

        ''' <summary>
        ''' Stops the worker and closes the devices first, then removes the handler from each folder
        ''' watcher and disposes it. All errors are ignored.
        ''' </summary>
        Protected Overrides Sub Finalize()
            Dim i As Integer

            Me._Timer_Close()
            Me._Close()

            Try

                For i = 0 To Me.mudtST._watchedFolders.Count - 1

                    If Me.mudtST._watchedFolders.Item(i)._watcher IsNot Nothing Then
                        RemoveHandler Me.mudtST._watchedFolders.Item(i)._watcher._evFileChanged, AddressOf Me._EvaFolderUpgradeChanged
                        Me.mudtST._watchedFolders.Item(i)._watcher.Dispose()
                    End If
                Next
                Me.mudtST._watchedFolders.Clear()
            Catch
            End Try

            MyBase.Finalize()

        End Sub
        ''' <summary>
        ''' Does nothing while a worker is already marked started. A fresh thread starts in the Open
        ''' phase, and the worker then sets the key count to -1 and queues an update scan.
        ''' </summary>
        Public Sub _Start()

            If Me.mudtTimer._started Then Exit Sub

            If Me._Timer_Open() Then
                If Not Me.mudtTimer._worker.IsAlive Then
                    Me.mudtST._phase = WorkerPhase.Open
                    Me.mudtTimer._worker.Start()
                End If
            End If

        End Sub
        ''' <summary>
        ''' The thread is joined before _Close, so the worker has stopped using the devices before
        ''' they are closed and released.
        ''' </summary>
        Public Sub _Stop()
            Me._Timer_Close()
            Me._Close()
        End Sub
        ''' <summary>
        ''' Adds a folder whose .txt files are treated as update candidates. Folders added after
        ''' construction are also listed by _LoadUpgradeFromFile on the next scan.
        ''' </summary>
        Public Sub _UpgradeFromFolder_Add(ByVal Folder As String)

            Dim MFL As New WatchedFolder

            MFL._folder = Folders.AddDirectorySeparator(Folder)
            MFL._filePath = MFL._folder & "*.txt"

            MFL._watcher = New _File.CFileWatcher(_File.CFileWatcher.EnumMode.Watcher, 1000)
            ' The watcher's key is the folder's position in the list at the time it was added.
            MFL._watcher._Key = Me.mudtST._watchedFolders.Count.ToString
            MFL._watcher._CheckFile = 1000 * 10
            AddHandler MFL._watcher._evFileChanged, AddressOf Me._EvaFolderUpgradeChanged
            MFL._watcher._FileName = MFL._filePath

            Me.mudtST._watchedFolders.Add(MFL)

        End Sub

        ''' <summary>
        ''' A deletion never queues a scan. WatcherChangeTypes.All queues one only if the file still
        ''' exists, and any other change type always queues one. The flag and the one-day-back tick
        ''' time are set only when no scan is already queued, so the worker's next loop pass runs a
        ''' tick at once.
        ''' </summary>
        Private Sub _EvaFolderUpgradeChanged(ByVal Key As String, ByVal Type As IO.WatcherChangeTypes, ByVal FileName As String)

            Dim blnGoToUpgrade As Boolean = False

            Select Case Type
                Case IO.WatcherChangeTypes.Deleted
                Case IO.WatcherChangeTypes.All
                    blnGoToUpgrade = _File._Exist(FileName)
                Case Else

                    blnGoToUpgrade = True
            End Select

            If blnGoToUpgrade Then
                If Not Me.mudtST._pendingUpgrade Then
                    Me.mudtST._pendingUpgrade = True
                    Me.mdWaitFileUpgrade = DateTime.UtcNow.AddDays(-1)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Ordinal, case-sensitive comparison of the identifier against each entry from
        ''' mcolLicenseInfoProvider. It stops at the first hit and returns False when the provider
        ''' has no entries.
        ''' </summary>
        Private Function _CompareCPUID(ByVal sCPUID As String) As Boolean
            Dim bFound As Boolean = False
            Dim i As Integer = 0

            Do While i < mcolLicenseInfoProvider.GetCount() AndAlso Not bFound
                bFound = StringComparer.Ordinal.Equals(mcolLicenseInfoProvider.GetComputerInfo(i), sCPUID)
                i += 1
            Loop

            Return bFound
        End Function
        ''' <summary>
        ''' Ritorna vero se la licenza è stata aggiornata.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function _Execute_FileUpgrade() As Boolean

            Dim blnExist As Boolean = False
            Dim stLic As New List(Of String)
            Dim stHW As New List(Of UpdateEntry)
            Dim index As Integer
            Dim File As Integer

            Dim stKey As S_KeyData
            Dim sHID As String
            Dim sKey As String
            Dim blnReplace As Boolean

            Dim sKeyExtracted As String

            Dim bOK As Boolean
            Dim HID As Long

            Dim blnRemove As Boolean = False


            ' For each slot identity built by _LoadUpgradeFromFile, the candidate files are tried
            ' in order. The first file that identifies that slot and whose check value decrypts to
            ' text starting with ".4" is accepted. Its payload is parsed into every matching key
            ' and written to the device, and the file is deleted after a successful write. The
            ' result is True only if at least one write succeeded.
            Me._LoadUpgradeFromFile(stLic, stHW)

            sKeyExtracted = String.Empty

            File = 0
            For index = 0 To stHW.Count - 1

                blnExist = False
                File = 0

                For File = 0 To stLic.Count - 1

                    Dim sLicInFile As String
                    Dim sCryptKey As String

                    sLicInFile = String.Empty
                    Try
                        ' FileShare.None makes the open fail while another process holds the file.
                        ' The error is swallowed and that file is skipped for this scan.
                        Using mStream As IO.StreamReader = New IO.StreamReader(New IO.FileStream(stLic(File), IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None))
                            sLicInFile = mStream.ReadToEnd()
                        End Using

                    Catch
                    End Try

                    If Not String.IsNullOrEmpty(sLicInFile) Then

                        bOK = False

                        ' Splits the file contents into the identity string sHID and the encrypted
                        ' part sCryptKey.
                        mcolLicenseInfoProvider.ReadFromUpdateFile(sLicInFile, sHID, sCryptKey)

                        ' A "licence_" file name paired with a license file slot requires the
                        ' identity to equal the slot's KeyID and also one of this computer's
                        ' identifiers. Any other combination requires the identity to parse as a
                        ' Long equal to the slot's _hid. For example, a Rockey4ND slot with HID
                        ' 12345 accepts a file whose identity is "12345".
                        If _File._GetFileName(stLic(File), True).StartsWith("licence_") AndAlso stHW(index)._hid = -1 Then

                            bOK = (stHW(index)._hid = -1 AndAlso StringComparer.Ordinal.Equals(sHID, stHW(index)._keyId) AndAlso Me._CompareCPUID(sHID))

                        Else

                            bOK = Long.TryParse(sHID, HID) AndAlso HID = stHW(index)._hid

                        End If

                        If bOK Then

                            Try

                                Dim sTripleDESKey As String

                                ' Yields the payload sKeyExtracted and the check value
                                ' sTripleDESKey from the encrypted part.
                                mcolLicenseInfoProvider.ReadFromUpdateFile2(sCryptKey, sKeyExtracted, sTripleDESKey)

                                ' For decryption, the identity is the KeyID string for license
                                ' file slots and _NumberCrypt of the HID for dongle slots.
                                If stHW(index)._hid = -1 Then
                                    sKey = sHID
                                Else
                                    sKey = _NumberCrypt(stHW(index)._hid)
                                End If

                                sKey = _StrDeCryptTripleDES(sTripleDESKey, sKey)
                                ' The file is accepted only when the check value decrypts to text
                                ' beginning with ".4"; otherwise the next file is tried. An
                                ' exception anywhere in this block also leaves the file
                                ' unaccepted.
                                If sKey.StartsWith(".4") Then

                                    mcolLicenseInfoProvider.SetInfo7(sKeyExtracted)

                                    If stHW(index)._hid = -1 Then

                                        sKey = sHID

                                    Else

                                        sKey = _NumberCrypt(stHW(index)._hid)

                                    End If

                                    ' The payload is decrypted together with the same identity.
                                    ' Trailing whitespace is trimmed and the first two characters
                                    ' are dropped before _ToStructure parses the rest.
                                    sKey = _StrDeCryptTripleDES(sKeyExtracted, sKey)
                                    sKeyExtracted = sKey.TrimEnd
                                    sKeyExtracted = sKeyExtracted.Remove(0, 2)

                                    blnExist = True

                                End If
                            Catch
                            End Try

                            ' The first LICinfo 7 ready i put in the key
                            If blnExist Then
                                ' Leaving the loop here keeps File at the accepted file's index,
                                ' which the deletion below relies on.
                                Exit For
                            End If

                        End If
                    End If
                Next


                If blnExist Then

                    ' Read Key
                    Dim iKey As Integer

                    ' Every key whose identity matches receives the payload, so keys that share a
                    ' KeyID or HID are all updated.
                    For iKey = 0 To Me._MaxKey - 1

                        ' get data
                        stKey = Me._Data(iKey)

                        blnReplace = False

                        If stHW(index)._hid = -1 Then
                            If stKey.KeyID = stHW(index)._keyId Then
                                ' is the same key

                                blnReplace = True
                                stKey.KeyID = stHW(index)._keyId

                            End If

                        Else

                            If stKey.HID = stHW(index)._hid Then
                                blnReplace = True

                            End If
                        End If

                        ' _ToStructure replaces Products, Filler, dWrite and Client but keeps
                        ' KeyID and HID, so the device identity survives the update. _Data then
                        ' refreshes the raw text that _Write sends.
                        If blnReplace Then

                            ' add key

                            Me._ToStructure(sKeyExtracted, stKey)
                            Me._Data(iKey) = stKey
                            If Me._Write(iKey) Then
                                _File._Delete(stLic(File))
                                blnRemove = True
                            End If

                        End If

                    Next
                End If

            Next index

            Return blnRemove
        End Function
        ''' <summary>
        ''' Fills the two lists passed in. First it adds one identity per slot index, up to the
        ''' smaller of _MaxKey and the slot count. Then it adds every *.txt path from each watched
        ''' folder that exists. When there are no slots or no identities, _pendingUpgrade is set
        ''' again so a later Read tick retries the scan.
        ''' </summary>
        Private Sub _LoadUpgradeFromFile(ByVal stLic As List(Of String), ByVal stHW As List(Of UpdateEntry))

            Dim i As Integer
            Dim HWMax As Integer
            Dim HWIndex As Integer
            Dim stKey As S_KeyData
            Dim udtEnum As EnumType
            Dim sFiles() As String
            Dim bX As UpdateEntry

            bX = New UpdateEntry

            If Me.mudtHW Is Nothing Then
                Me.mudtST._pendingUpgrade = True
            Else

                ' With _MaxKey at -1 or 0 this is negative and nothing is added. With _MaxKey 3
                ' and two slots it is 1, so indexes 0 and 1 are used.
                HWMax = Math.Min(Me._MaxKey, Me.mudtHW.Length) - 1

                For HWIndex = 0 To HWMax

                    ' HWIndex serves both as the global key index for _Data and as the slot index
                    ' for the device type.
                    stKey = Me._Data(HWIndex)
                    udtEnum = Me.mudtHW(HWIndex)._deviceType

                    Select Case udtEnum

                        Case EnumType.Rockey4ND
                            bX._hid = stKey.HID
                            bX._keyId = String.Empty

                        Case EnumType.Lic
                            bX._hid = -1
                            bX._keyId = stKey.KeyID

                    End Select

                    ' bX is a Structure, so Add stores a copy, and reusing bX on the next pass
                    ' does not alter earlier entries.
                    stHW.Add(bX)

                Next

                ' Files are listed only when there are identities to match them against.
                If stHW.Count > 0 Then

                    For i = 0 To Me.mudtST._watchedFolders.Count - 1

                        sFiles = New String() {}

                        If _Folder._Exist(Me.mudtST._watchedFolders(i)._folder, 0) Then
                            _File._List(Me.mudtST._watchedFolders(i)._filePath, sFiles)
                        End If

                        If sFiles.Length <> 0 Then

                            stLic.AddRange(sFiles)

                        End If

                    Next i

                Else
                    Me.mudtST._pendingUpgrade = True
                End If
            End If

        End Sub

        ''' <summary>
        ''' Serializes the key's current S_KeyData with _ToStr, stores that text in the record, and
        ''' sends it to the device with the key's position in its slot and its KeyID. Returns False
        ''' for an index with no record, a refused write or any exception. A refused write also
        ''' raises _evError with the device's message when it gives one.
        ''' </summary>
        Public Function _Write(ByVal iKey As Integer) As Boolean

            Dim Iy As Integer
            Dim sData As String
            Dim bolVal As Boolean
            Dim stIKEY As KeyRecord
            Dim sErr As String
            Dim iHw As Integer
            Dim blnWrite As Boolean = False

            iHw = 0
            Iy = 0
            bolVal = False

            sData = String.Empty
            sErr = String.Empty

            Me._KeyPhysicalPositionKey(iKey, iHw, Iy)
            If iHw < 0 Then Exit Function
            If Iy < 0 Then Exit Function
            If Me.mudtHW Is Nothing Then Exit Function

            SyncLock mudtSync

                Try

                    stIKEY = Me.mudtHW(iHw)._records(Iy)

                    sData = _ToStr(stIKEY._keyData)
                    stIKEY._rawData = sData
                    ' stIKEY is a copy of the record, so it is written back to keep _rawData
                    ' matching what is sent.
                    Me.mudtHW(iHw)._records(Iy) = stIKEY

                    bolVal = Me.mudtHW(iHw)._device._Write(Iy, stIKEY._keyData.KeyID, sData)
                    If Not bolVal Then
                        Me.mudtHW(iHw)._device._GetError(sErr)
                        If Not String.IsNullOrEmpty(sErr) Then
                            RaiseEvent _evError(sErr)
                        End If
                    End If

                Catch
                End Try

            End SyncLock

            blnWrite = bolVal

            sData = Nothing

            sErr = Nothing

            stIKEY = Nothing

            Return blnWrite
        End Function

#Region "Timer"

        ''' <summary>
        ''' Creates the worker as a background thread, so it does not keep the process alive, and
        ''' marks it started; _Start is what starts the thread. If a worker is already marked
        ''' started, no new thread is made. Returns True unless creating the thread throws.
        ''' </summary>
        Private Function _Timer_Open() As Boolean

            Dim bolVal As Boolean = False
            Dim bolVal1 As Boolean = False

            Try

                If Not Me.mudtTimer._started Then

                    With Me.mudtTimer

                        ._worker = New Threading.Thread(New Threading.ThreadStart(AddressOf Me._subTimer_Open))

                    End With

                    Me.mudtTimer._worker.IsBackground = True

                    Me.mudtTimer._started = True

                End If

                bolVal1 = True

            Catch
            End Try

            bolVal = bolVal1

            Return bolVal
        End Function
        Private Sub _Timer_Close()

            Try

                If Me.mudtTimer._started Then
                    Me.mudtTimer._started = False
                    ' Clearing _started first lets the loop end after its current pass, and Join
                    ' waits for that. Join is skipped when called on the worker itself, because a
                    ' thread cannot wait for its own end.
                    If Me.mudtTimer._worker IsNot Threading.Thread.CurrentThread Then Me.mudtTimer._worker.Join()

                End If

            Catch
            End Try
            ' The reference is dropped even if Join failed, so the next _Timer_Open creates a new
            ' thread.
            Me.mudtTimer._worker = Nothing

        End Sub
        ''' <summary>
        ''' The worker loop. Every 100 ms it checks whether the current interval has passed since
        ''' the last tick and, if so, runs the step for the current phase. Open builds the slots,
        ''' Open_Operation opens the devices, and Read refreshes records and applies queued update
        ''' files. Any step that sets High closes everything and returns to Open. The loop ends once
        ''' _started is cleared.
        ''' </summary>
        Private Sub _subTimer_Open()

            Dim High As Boolean
            Dim cnt As Integer = 0
            ' Interval in milliseconds before the next tick; each phase and each failure path
            ' adjusts it.
            Dim CheckTimerRead As Long = 100
            ' Key count last reported through _evKeyAddedRemoved. _subWaitDayOpen resets it to the
            ' count held before each open.
            Dim Error_High As Integer = -1
            Dim Value As Integer
            ' True only for the first Read tick after an open. It tells _subWaitDayRead to rebuild
            ' every record without first subtracting earlier counts.
            Dim Close As Boolean = False
            Dim bX As Boolean
            ' Receives the loop counter of _subWaitDayRead; a value past the last slot index means
            ' the read pass visited every slot.
            Dim LastSlot As Integer = 0
            Dim CountOpen As Integer = 0
            Dim SetDayDelay As Date = Nothing
            Dim sErr As String = String.Empty
            Dim dLimit As Date = Nothing

            ' -1 marks "not yet counted". The queued scan and the one-day-back tick time make the
            ' first ticks run immediately.
            Me.mudtST._keyCount = -1
            Me.mudtST._pendingUpgrade = True
            Me.mdWaitFileUpgrade = DateTime.UtcNow.AddDays(-1)

            Do

                ' Se il tempo è superiore
                If _ElapsedMilliseconds(Me.mdWaitFileUpgrade) >= CheckTimerRead Then

                    High = False
                    bX = False
                    Value = 0

                    Select Case Me.mudtST._phase

                        Case WorkerPhase.Open
                            _subOpen_INIT(CheckTimerRead)
                            Me.mudtST._phase = WorkerPhase.Open_Operation
                        Case WorkerPhase.Open_Operation
                            _subWaitDayOpen(High, SetDayDelay, dLimit, CountOpen, CheckTimerRead, Close, Error_High)
                        Case WorkerPhase.Read
                            ' While reading, the normal interval is _TimerRead unless a failure
                            ' below shortens it.
                            CheckTimerRead = Me._TimerRead
                            If Me._TimerCheck > 0 AndAlso _ElapsedMilliseconds(Me.mdWaitFileUpgrade) >= Me._TimerCheck Then
                                High = True
                                SetDayDelay = DateTime.UtcNow
                            End If
                            Dim XRead As Boolean = False
                            SyncLock mudtSync

                                ' Runs under the lock, so members that take mudtSync never see a
                                ' slot with half-rebuilt records.
                                _subWaitDayRead(LastSlot, XRead, cnt, CheckTimerRead, Close, sErr)
                                ' Finding no open slot counts as a failure and switches to the
                                ' shorter retry interval.
                                If Not XRead Then cnt += 1 : CheckTimerRead = Me._TimerReopenRead


                                ' The flag is cleared before the scan, so a file event that
                                ' arrives during the scan queues another. A successful update
                                ' forces a reopen so records are reread from the devices, and
                                ' Value -1 makes that tick come at once.
                                If Me.mudtST._pendingUpgrade Then
                                    Me.mudtST._pendingUpgrade = False
                                    bX = True

                                    If Me._Execute_FileUpgrade() Then
                                        High = True
                                        Value = -1
                                    End If
                                End If

                                ' After the first Read tick, later reads subtract each slot's
                                ' previous count before adding the new one.
                                Close = False

                                If XRead Then
                                    ' Only a full pass clears the failure count. With two slots, a
                                    ' full pass leaves LastSlot at 2, while a read failure on slot
                                    ' 1 returns with LastSlot at 1.
                                    If LastSlot > Me.mudtHW.Count - 1 Then
                                        cnt = 0
                                        If Error_High <> Me.mudtST._keyCount Then
                                            Error_High = Me.mudtST._keyCount
                                            ' The notification is held back while a scan is
                                            ' queued.
                                            If Not Me.mudtST._pendingUpgrade Then RaiseEvent _evKeyAddedRemoved()
                                        End If
                                    End If

                                End If


                                ' With _maxFailures at 1, the first failed tick lands here. A
                                ' count change is reported before the reopen.
                                If cnt >= Me.mudtST._maxFailures Then

                                    If Error_High <> Me.mudtST._keyCount Then
                                        Error_High = Me.mudtST._keyCount
                                        If Not Me.mudtST._pendingUpgrade Then RaiseEvent _evKeyAddedRemoved()
                                    End If

                                    High = True
                                End If
                            End SyncLock


                            ' A file event that arrived during this tick, and was not handled by
                            ' it, brings the next tick forward to the very next loop pass.
                            If Me.mudtST._pendingUpgrade AndAlso Not bX Then
                                Value = -1
                            End If


                    End Select

                    ' Full restart: devices are closed, slots dropped and counters reset, and the
                    ' Open phase resumes after _TimerReopenRead.
                    If High Then
                        _Close()
                        Me.mudtST._phase = WorkerPhase.Open
                        High = False
                        cnt = 0
                        CountOpen = 0
                        CheckTimerRead = Me._TimerReopenRead
                    End If


                    ' Value 0 schedules the next tick after the chosen interval; -1 puts the tick
                    ' time a day back so the next pass runs a tick at once. This also overwrites
                    ' any time set by a file event during the tick, which is why the branch above
                    ' restores it.
                    Me.mdWaitFileUpgrade = If(Value = 0, DateTime.UtcNow, DateTime.UtcNow.AddDays(Value))

                End If

                Threading.Thread.Sleep(mcintSpeedLoop)

            Loop While Me.mudtTimer._started

        End Sub

        ''' <summary>
        ''' Refreshes every slot in order under the caller's lock and keeps _keyCount equal to the
        ''' total number of records. An open slot first removes its previous count, unless Close is
        ''' set, and then reads. Its records are rebuilt from the device when _Read reports bRead or
        ''' on the first pass; otherwise the old count is added back. A failed read reports the
        ''' error, counts a failure and returns without visiting later slots.
        ''' </summary>
        Private Sub _subWaitDayRead(ByRef Value As Integer, ByRef ok As Boolean, ByRef cnt As Integer, ByRef CheckTimerRead As Long, ByVal Close As Boolean, ByRef sErr As String)

            Dim Y As Short
            Dim intTot As Short = 0
            Dim stRecord As KeyRecord = Nothing
            Dim stTMP() As KeyRecord
            Dim bRead As Boolean = False

            ' Value is ByRef, so the caller sees where the loop stopped; after a full pass it
            ' equals the slot count.
            For Value = 0 To Me.mudtHW.Count - 1

                ' per dire a main che deve fare la gestione dei modelli
                If Me.mudtHW(Value)._isOpen Then

                    ok = True
                    intTot = Me.mudtHW(Value)._device.__MaxKey
                    If Not Close Then

                        Me.mudtST._keyCount -= intTot

                        ' The count is clamped so it never drops below zero.
                        If Me.mudtST._keyCount < 0 Then Me.mudtST._keyCount = 0

                    End If

                    If Me.mudtHW(Value)._device._Read(bRead) Then

                        ' The count is read again after _Read, so the rebuilt records follow the
                        ' device's count from this read.
                        intTot = Me.mudtHW(Value)._device.__MaxKey
                        If bRead Or Close Then

                            ' Records are rebuilt from empty, and the array grows by one per
                            ' entry. From length 0, New KeyRecord(0) gives one element and the
                            ' entry is stored at index 0.
                            Me.mudtHW(Value)._records = New KeyRecord() {}
                            For Y = 0 To intTot - 1

                                stRecord._rawData = Me.mudtHW(Value)._device.GetData(Y)
                                stRecord._keyData.KeyID = Me.mudtHW(Value)._device.GetClientId(Y)
                                stRecord._keyData.HID = Me.mudtHW(Value)._device.GetHID(Y)
                                ' stRecord is reused across entries. _ToStructure assigns a fresh
                                ' Products array on each call, so records already stored keep
                                ' their own arrays.
                                Me._ToStructure(stRecord._rawData, stRecord._keyData)

                                stTMP = Me.mudtHW(Value)._records
                                Me.mudtHW(Value)._records = New KeyRecord(Me.mudtHW(Value)._records.Length) {}
                                If stTMP IsNot Nothing Then
                                    Array.Copy(stTMP, Me.mudtHW(Value)._records, Math.Min((Me.mudtHW(Value)._records.Length), (stTMP.Length)))

                                End If

                                Me.mudtHW(Value)._records(Me.mudtHW(Value)._records.Length - 1) = stRecord

                                Me.mudtST._keyCount += 1

                                Try
                                    ' Raised with the running total after each added record.
                                    ' Handler exceptions are ignored, so the rebuild continues.
                                    RaiseEvent _evChanged(Me.mudtST._keyCount)
                                Catch
                                End Try

                            Next Y

                            stRecord._rawData = String.Empty
                            stRecord._keyData.KeyID = String.Empty
                            If stRecord._keyData.Products IsNot Nothing Then Erase stRecord._keyData.Products
                            stRecord._keyData.Products = Nothing

                        Else
                            ' The records were left as they were, so only the count subtracted
                            ' earlier is restored.
                            Me.mudtST._keyCount += intTot
                        End If

                    Else
                        ' The count subtracted for this slot is not restored on this path. With
                        ' _maxFailures at 1, the caller then reopens.
                        Me.mudtHW(Value)._device._GetError(sErr)
                        If Not String.IsNullOrEmpty(sErr) Then
                            RaiseEvent _evError(sErr)
                        End If
                        cnt += 1
                        CheckTimerRead = Me._TimerReopenRead
                        Return
                    End If

                ElseIf Me.mudtHW(Value)._deviceType = EnumType.Lic Then

                    ' A license file slot that did not open still counts as exactly one record.
                    ' That record is loaded from the device only while the slot's record array is
                    ' empty and is kept on later passes.
                    intTot = 1
                    If Not Close Then
                        Me.mudtST._keyCount -= intTot

                        If Me.mudtST._keyCount < 0 Then Me.mudtST._keyCount = 0
                    End If


                    If Me.mudtHW(Value)._records.Length = 0 Then
                        For Y = 0 To intTot - 1

                            stRecord._rawData = Me.mudtHW(Value)._device.GetData(Y)
                            stRecord._keyData.KeyID = Me.mudtHW(Value)._device.GetClientId(Y)
                            stRecord._keyData.HID = Me.mudtHW(Value)._device.GetHID(Y)
                            Me._ToStructure(stRecord._rawData, stRecord._keyData)

                            stTMP = Me.mudtHW(Value)._records
                            Me.mudtHW(Value)._records = New KeyRecord(Me.mudtHW(Value)._records.Length) {}
                            If stTMP IsNot Nothing Then
                                Array.Copy(stTMP, Me.mudtHW(Value)._records, Math.Min((Me.mudtHW(Value)._records.Length), (stTMP.Length)))
                            End If

                            Me.mudtHW(Value)._records(Me.mudtHW(Value)._records.Length - 1) = stRecord

                        Next

                        stRecord._rawData = String.Empty
                        stRecord._keyData.KeyID = String.Empty

                    End If
                    Me.mudtST._keyCount += intTot

                End If

            Next

        End Sub
        ''' <summary>
        ''' Opens each slot's device under the lock; a device whose _Open throws keeps its previous
        ''' _isOpen. With no slots at all, it counts a failed attempt and requests a reopen once the
        ''' count reaches _maxFailures. Otherwise it moves to Read with an immediate first tick,
        ''' saves the current key count in ErrorOpen for the change check, zeroes _keyCount and sets
        ''' Close so the first read rebuilds everything. Whether any device actually opened is
        ''' checked only in the Read phase.
        ''' </summary>
        Private Sub _subWaitDayOpen(ByRef High As Boolean, ByRef SetDayDelay As Date, ByRef dLimit As Date, ByRef CountOpen As Integer, ByRef CheckTimerRead As Long, ByRef Close As Boolean, ByRef ErrorOpen As Integer)

            Dim Y As Integer
            SyncLock Me.mudtSync

                ' apre tutte le chiavi collegate
                For Y = 0 To Me.mudtHW.Count - 1
                    Try
                        Me.mudtHW(Y)._isOpen = Me.mudtHW(Y)._device._Open()
                    Catch
                    End Try
                Next Y

            End SyncLock

            If Me.mudtHW.Count < 1 Then

                CountOpen += 1
                CheckTimerRead = Me._TimerReopenRead

                If CountOpen >= Me.mudtST._maxFailures Then High = True

            Else

                Me.mudtST._phase = WorkerPhase.Read
                Me.mdWaitFileUpgrade = DateTime.UtcNow.AddDays(-1)
                SetDayDelay = DateTime.UtcNow
                ErrorOpen = Me.mudtST._keyCount
                Me.mudtST._keyCount = 0
                dLimit = DateTime.UtcNow
                CheckTimerRead = 100
                Close = True
            End If

        End Sub
        ''' <summary>
        ''' Builds the slots and calls each device's _Init under the lock, ignoring errors from
        ''' _Init; the next tick comes after 100 ms. It needs mudtHW to be empty, as it is after
        ''' _Close, because _RockeryKeyInit appends to it.
        ''' </summary>
        Private Sub _subOpen_INIT(ByRef lngCheckTimerRead As Long)

            If Me.mudtHW Is Nothing Then Me.mudtHW = New KeySlot() {}

            SyncLock mudtSync

                _RockeryKeyInit()

                Dim y As Integer
                Dim last2 As Integer = Me.mudtHW.Count - 1


                For y = 0 To last2

                    Try
                        Me.mudtHW(y)._device._Init()
                    Catch

                    End Try

                Next

            End SyncLock

            lngCheckTimerRead = 100

        End Sub

#End Region

        ''' <summary>
        ''' Appends one slot per index from 0 to the highest value that _Enum_GetMax reports for
        ''' EnumType. If that call throws, no slot is made and the open phase counts the attempt as
        ''' a failure.
        ''' </summary>
        Private Sub _RockeryKeyInit()

            Dim index As Integer
            Dim max As Integer

            Try
                max = CInt(_Enum_GetMax(GetType(EnumType)))
            Catch
                max = -1
            End Try

            For index = 0 To max
                ' Each pass grows the array by one and fills the new last element, so the slot
                ' index equals the EnumType value when the array started empty.
                ReDim Preserve Me.mudtHW(Me.mudtHW.Length)

                Me.mudtHW(Me.mudtHW.Length - 1)._deviceType = CType(index, EnumType)
                If Me.mudtHW(Me.mudtHW.Length - 1)._deviceType = EnumType.Rockey4ND Then
                    Me.mudtHW(Me.mudtHW.Length - 1)._device = New CRockey4ND

                ElseIf Me.mudtHW(Me.mudtHW.Length - 1)._deviceType = EnumType.Lic Then
                    Me.mudtHW(Me.mudtHW.Length - 1)._device = New LicenseFile

                End If

                Me.mudtHW(Me.mudtHW.Length - 1)._records = New KeyRecord() {}
            Next index

        End Sub
        ''' <summary>
        ''' Stops the worker, closes the devices and releases every folder watcher. Afterwards no
        ''' folder is watched until _UpgradeFromFolder_Add is called again. The second _Close finds
        ''' an empty slot array and only resets the phase.
        ''' </summary>
        Public Sub _Dispose()

            Try
                Me._Stop()
                Me._Close()
            Catch
            End Try

            Dim i As Integer
            Dim sFolder As WatchedFolder
            Try

                For i = 0 To Me.mudtST._watchedFolders.Count - 1
                    sFolder = Me.mudtST._watchedFolders.Item(i)
                    If (sFolder._watcher IsNot Nothing) Then
                        RemoveHandler sFolder._watcher._evFileChanged, AddressOf Me._EvaFolderUpgradeChanged
                        sFolder._watcher.Dispose()
                    End If
                    Me.mudtST._watchedFolders.Item(i) = sFolder
                    sFolder = Nothing
                Next

            Catch
            End Try
            Try
                Me.mudtST._watchedFolders.Clear()

            Catch
            End Try

        End Sub

        ''' <summary>
        ''' Closes and releases every device and leaves an empty slot array, so the index helpers
        ''' see zero records. The phase None matches no step of the worker's Select until High or
        ''' _Start sets Open again.
        ''' </summary>
        Private Sub _Close()

            Dim Y As Integer

            Try
                Me.mudtST._phase = WorkerPhase.None

            Catch
            End Try

            Try
                For Y = 0 To Me.mudtHW.Count - 1
                    Me.mudtHW(Y)._device._Close()

                    Me.mudtHW(Y)._device = Nothing
                    Me.mudtHW(Y)._records = Nothing
                    Me.mudtHW(Y)._records = Nothing
                    Me.mudtHW(Y)._isOpen = False
                Next Y

                Erase Me.mudtHW
                Me.mudtHW = Nothing

                Me.mudtHW = New KeySlot() {}
            Catch
            End Try

        End Sub
        ''' <summary>
        ''' Maps a global key index to a slot and a position inside it by adding up record counts
        ''' slot by slot. For example, with 1 record in slot 0 and 2 in slot 1, iKey 2 passes slot 0
        ''' (sum 1), reaches sum 3 at slot 1 and gets position 2 - 1 = 1. A negative index, or one
        ''' at or past the total, leaves both outputs at -1.
        ''' </summary>
        Private Sub _KeyPhysicalPositionKey(ByVal iKey As Integer, ByRef iHw As Integer, ByRef iIndexInHw As Integer)
            Dim iY As Integer
            Dim iX As Integer = 0
            Dim iPrev As Integer = 0


            iHw = -1
            iIndexInHw = -1


            If iKey > -1 Then

                If Me.mudtHW IsNot Nothing Then
                    SyncLock mudtSync

                        For iY = 0 To Me.mudtHW.Count - 1
                            iX += Me.mudtHW(iY)._records.Count


                            If iX >= iKey + 1 Then
                                iHw = iY
                                Exit For
                            End If

                            iPrev += Me.mudtHW(iY)._records.Count
                        Next

                        If iHw > -1 Then
                            ' iPrev is the number of records in earlier slots, so this equals iKey
                            ' - iPrev.
                            iIndexInHw = iKey + 1 - iPrev - 1

                            ' After Exit For, iY still equals iHw, so this bounds check uses the
                            ' chosen slot.
                            If iIndexInHw < 0 OrElse iIndexInHw >= Me.mudtHW(iY)._records.Count Then iIndexInHw = -1


                        End If
                    End SyncLock
                End If
            End If


        End Sub
        ''' <summary>
        ''' Parses serialized key text into stKeyData, replacing Filler, dWrite, Client and Products
        ''' while leaving KeyID and HID alone. Each segment between "S" and "E" comes from
        ''' _String._Extract. A segment whose first character has code 0 is the header; any other
        ''' segment is a product whose first character is the product number. Parsing ends when
        ''' _Extract returns an empty string or on any exception, keeping the products read so far.
        ''' </summary>
        Public Sub _ToStructure(ByVal sData As String, ByRef stKeyData As S_KeyData)

            Dim sx As String = Nothing
            Dim year As Integer
            Dim month As Integer
            Dim day As Integer
            Dim dx As Date
            Dim stKeyProduct As New S_KeyProduct

            ' Default filler used when the text has no header.
            stKeyData.Filler = ".4"

            If stKeyData.Products Is Nothing Then
                ' Products always starts as a new empty array, so the result holds only the
                ' products found in sData.
                ReDim stKeyData.Products(-1)

            Else
                Erase stKeyData.Products
                stKeyData.Products = Nothing
                ReDim stKeyData.Products(-1)

            End If

            Try

                Do

                    sx = _String._Extract(sData, "S", "E", "0")
                    If String.IsNullOrEmpty(sx) Then

                        Exit Do
                    Else
                        If Not String.IsNullOrEmpty(sx.TrimEnd) Then

                            If Asc(sx.Substring(0, 1)) = 0 Then

                                ' Header layout: characters 1–2 are the Filler, and characters 3–5
                                ' hold the year after 2000, the month and the day as character
                                ' codes. The client name runs from character 6. For example, codes
                                ' 24, 5 and 17 give 2024-05-17.
                                stKeyData.Filler = sx.Substring(1, 2)
                                year = 2000 + Asc(sx.Substring(3, 1))
                                month = Asc(sx.Substring(4, 1))
                                day = Asc(sx.Substring(5, 1))

                                ' A missing date, written by _ToStr as three NUL characters,
                                ' becomes a date 30 years ahead. The fixed date 2020-01-01 becomes
                                ' yesterday.
                                If year <= 2000 OrElse month = 0 OrElse day = 0 Then
                                    dx = DateTime.UtcNow.AddYears(30)
                                Else

                                    If year = 2020 AndAlso month = 1 AndAlso day = 1 Then
                                        dx = DateTime.UtcNow.AddDays(-1)
                                    Else

                                        ' An impossible date, such as month 13, throws here and
                                        ' ends the whole parse through the outer Try.
                                        dx = New Date(year, month, day)
                                    End If
                                End If

                                stKeyData.dWrite = dx
                                dx = Nothing

                                If sx.Length = 6 Then
                                    sx = String.Empty
                                Else
                                    sx = sx.Remove(0, 6)
                                End If

                                stKeyData.Client = sx

                            Else

                                With stKeyProduct
                                    ' Product layout: character 0 is the product number and
                                    ' character 1 is MaxValue. Characters 2–4 hold the expiry and
                                    ' 5–7 the upgrade expiry, in the header's date form.
                                    .Key = CType(Asc(sx.Substring(0, 1)), EnumKeyProducts)
                                    .dWrite = stKeyData.dWrite
                                    .ExpireProduct = Nothing
                                    .ExpireUpgrade = Nothing
                                    .MaxValue = Asc(sx.Substring(1, 1))
                                End With

                                year = 2000 + Asc(sx.Substring(2, 1))
                                month = Asc(sx.Substring(3, 1))
                                day = Asc(sx.Substring(4, 1))

                                ' A year code of 0 still passes as year 2000, so only a zero month
                                ' or day leaves the date as Nothing.
                                If year >= 2000 AndAlso month > 0 AndAlso day > 0 Then
                                    dx = New Date(year, month, day)
                                Else
                                    dx = Nothing
                                End If

                                stKeyProduct.ExpireProduct = dx
                                dx = Nothing

                                year = 2000 + Asc(sx.Substring(5, 1))
                                month = Asc(sx.Substring(6, 1))
                                day = Asc(sx.Substring(7, 1))

                                If year >= 2000 AndAlso month > 0 AndAlso day > 0 Then
                                    dx = New Date(year, month, day)
                                Else
                                    dx = Nothing
                                End If

                                stKeyProduct.ExpireUpgrade = dx


                                dx = Nothing
                                Try

                                    ' Characters 8–13 carry MaxChannels, MaxUserM and MaxUserI as
                                    ' two base-128 digits each, high digit first; codes 2 and 44
                                    ' give 2 × 128 + 44 = 300. Shorter segments get one user M, no
                                    ' user I, and a channel count taken from the ending of the
                                    ' product's name when it matches one of the listed suffixes.
                                    If sx.Length >= 13 Then
                                        stKeyProduct.MaxChannels = Asc(sx.Substring(8, 1))
                                        stKeyProduct.MaxChannels = stKeyProduct.MaxChannels * 128 + Asc(sx.Substring(9, 1))

                                        stKeyProduct.MaxUserM = Asc(sx.Substring(10, 1))
                                        stKeyProduct.MaxUserM = stKeyProduct.MaxUserM * 128 + Asc(sx.Substring(11, 1))

                                        stKeyProduct.MaxUserI = Asc(sx.Substring(12, 1))
                                        stKeyProduct.MaxUserI = stKeyProduct.MaxUserI * 128 + Asc(sx.Substring(13, 1))
                                    Else
                                        stKeyProduct.MaxUserM = 1
                                        stKeyProduct.MaxUserI = 0
                                        Try
                                            If stKeyProduct.Key.ToString.ToUpper.EndsWith("SF") Then
                                                stKeyProduct.MaxChannels = 1
                                            ElseIf stKeyProduct.Key.ToString.ToUpper.EndsWith("MR") Then
                                                stKeyProduct.MaxChannels = 4
                                            ElseIf stKeyProduct.Key.ToString.ToUpper.EndsWith("LT") Then
                                                stKeyProduct.MaxChannels = 8
                                            ElseIf stKeyProduct.Key.ToString.ToUpper.EndsWith("RK") Then
                                                stKeyProduct.MaxChannels = &HFF
                                            End If

                                        Catch
                                        End Try

                                    End If

                                Catch
                                End Try
                                Dim stTMP() As S_KeyProduct
                                stTMP = stKeyData.Products
                                ' The array grows by one per product, with the old items copied
                                ' over, so products keep the order they have in the text.
                                stKeyData.Products = New S_KeyProduct(stKeyData.Products.Length) {}
                                If stTMP IsNot Nothing Then
                                    Array.Copy(stTMP, stKeyData.Products, Math.Min((stKeyData.Products.Length), (stTMP.Length)))

                                End If

                                stKeyData.Products(stKeyData.Products.Length - 1) = stKeyProduct
                            End If

                        End If
                    End If
                Loop

            Catch
            End Try

            dx = Nothing
            sx = Nothing
        End Sub
        ''' <summary>
        ''' Serializes a key into the text that _ToStructure reads. The header segment is "S", NUL,
        ''' the filler ".4", three date characters, the client name and "E"; one "S…E" segment per
        ''' product follows. The filler is always written as ".4", whatever the field holds. The
        ''' header date is written only for years after 2000 and otherwise as three NULs.
        ''' </summary>
        Public Shared Function _ToStr(ByVal stKeyData As S_KeyData) As String

            Dim xStr As String = Nothing
            Dim X As Integer
            Dim year As Integer
            Dim xxX As Integer
            Dim Y As Integer
            Dim strHeader As Text.StringBuilder

            strHeader = New Text.StringBuilder()
            If String.IsNullOrEmpty(stKeyData.Filler) Then stKeyData.Filler = String.Empty


            stKeyData.Filler = ".4"

            strHeader.Append("S")

            With stKeyData

                Try

                    strHeader.AppendFormat("{0}{1}", vbNullChar, .Filler)

                    If .dWrite.Year > 2000 AndAlso .dWrite.Month >= 1 AndAlso .dWrite.Day >= 1 Then
                        year = .dWrite.Year - 2000
                        strHeader.AppendFormat("{0}{1}{2}", ChrW(year), ChrW(.dWrite.Month), ChrW(.dWrite.Day))

                    Else
                        strHeader.AppendFormat("{0}{1}{2}", vbNullChar, vbNullChar, vbNullChar)
                    End If

                    strHeader.AppendFormat("{0}", .Client)

                Catch
                End Try

                strHeader.Append("E")

                If .Products IsNot Nothing Then
                    For X = 0 To .Products.Count - 1

                        Try

                            ' A product is written only if it has a MaxValue or a product or
                            ' upgrade date with a year from 1900 onward. A default S_KeyProduct,
                            ' whose dates have year 1, is dropped.
                            If ((.Products(X).MaxValue > 0) OrElse
                            (.Products(X).ExpireProduct.Year >= 1900 AndAlso .Products(X).ExpireProduct.Month >= 1 AndAlso .Products(X).ExpireProduct.Day >= 1) OrElse
                            (.Products(X).ExpireUpgrade.Year >= 1900 AndAlso .Products(X).ExpireUpgrade.Month >= 1 AndAlso .Products(X).ExpireUpgrade.Day >= 1)) Then


                                strHeader.Append("S")
                                ' Key and MaxValue are each written as a single character holding
                                ' the numeric value, which _ToStructure reads back with Asc.
                                strHeader.AppendFormat("{0}{1}", ChrW(CInt(.Products(X).Key)), ChrW(.Products(X).MaxValue))

                                ' Dates are written as year minus 2000, month and day, one
                                ' character each.
                                If .Products(X).ExpireProduct.Year >= 1900 AndAlso .Products(X).ExpireProduct.Month >= 1 AndAlso .Products(X).ExpireProduct.Day >= 1 Then
                                    year = .Products(X).ExpireProduct.Year - 2000
                                    strHeader.AppendFormat("{0}{1}{2}", ChrW(year), ChrW(.Products(X).ExpireProduct.Month), ChrW(.Products(X).ExpireProduct.Day))

                                Else

                                    strHeader.AppendFormat("{0}{1}{2}", vbNullChar, vbNullChar, vbNullChar)
                                End If
                                If .Products(X).ExpireUpgrade.Year >= 1900 AndAlso .Products(X).ExpireUpgrade.Month >= 1 AndAlso .Products(X).ExpireUpgrade.Day >= 1 Then
                                    year = .Products(X).ExpireUpgrade.Year - 2000
                                    strHeader.AppendFormat("{0}{1}{2}", ChrW(year), ChrW(.Products(X).ExpireUpgrade.Month), ChrW(.Products(X).ExpireUpgrade.Day))

                                Else
                                    strHeader.AppendFormat("{0}{1}{2}", vbNullChar, vbNullChar, vbNullChar)
                                End If

                                ' Splits each limit into two base-128 digits. MaxChannels 300
                                ' gives 300 mod 128 = 44 and (300 - 44) / 128 = 2, written as
                                ' codes 2 then 44.
                                xxX = CInt((.Products(X).MaxChannels - .Products(X).MaxChannels Mod 128) / 128)
                                Y = .Products(X).MaxChannels Mod 128
                                strHeader.AppendFormat("{0}{1}", ChrW(xxX), ChrW(Y))

                                xxX = CInt((.Products(X).MaxUserM - .Products(X).MaxUserM Mod 128) / 128)
                                Y = .Products(X).MaxUserM Mod 128
                                strHeader.AppendFormat("{0}{1}", ChrW(xxX), ChrW(Y))

                                xxX = CInt((.Products(X).MaxUserI - .Products(X).MaxUserI Mod 128) / 128)
                                Y = .Products(X).MaxUserI Mod 128
                                strHeader.AppendFormat("{0}{1}", ChrW(xxX), ChrW(Y))

                                strHeader.Append("E")

                            End If
                        Catch
                        End Try

                    Next X

                End If
                ' Trailing whitespace is trimmed.
                xStr = strHeader.ToString.TrimEnd

                strHeader.Clear()
                strHeader = Nothing

            End With
            Return xStr

        End Function
        ''' <summary>
        ''' Returns the display name for a product. The tiers of one product share a name, and None
        ''' or any value without a case returns an empty string.
        ''' </summary>
        Public Function _ToStr(ByVal iValue As EnumKeyProducts) As String

            Dim sValue As String = String.Empty


            Select Case iValue

                Case EnumKeyProducts.TVM_MediaManager_Corporate
                    sValue = "Tv Media Manager (Digital Library)"

                Case EnumKeyProducts.TVM_Playout_Corporate
                    sValue = "Tv Playout"

                Case EnumKeyProducts.TVM_MediaEdit
                    sValue = "Tv Media Edit"

                Case EnumKeyProducts.TVM_VideoLogger_Corporate
                    sValue = "Tv Video Logger"

                Case EnumKeyProducts.Radio_Playout_Corporate
                    sValue = "Radio Playout"

                Case EnumKeyProducts.SportCGPlayout_Corporate
                    sValue = "Graphic Playout (Text also)"

                Case EnumKeyProducts.TemplateCG_Corporate
                    sValue = "Graphic Playout + Template Editor (Text also)"

                Case EnumKeyProducts.TVM_Playout_Basic
                    sValue = "Tv Playout"

                Case EnumKeyProducts.TVM_MediaManager_Basic
                    sValue = "Tv Media Manager (Digital Library)"

                Case EnumKeyProducts.TVM_VideoLogger_Basic
                    sValue = "Tv Video Logger"

                Case EnumKeyProducts.Radio_Playout_Basic
                    sValue = "Radio Playout"

                Case EnumKeyProducts.SportCGPlayout_Basic
                    sValue = "Graphic Playout"

                Case EnumKeyProducts.TemplateCG_Basic
                    sValue = "Graphic Playout + Template Editor"

                Case EnumKeyProducts.TVM_Playout_Standard
                    sValue = "Tv Playout"

                Case EnumKeyProducts.TVM_MediaManager_Standard
                    sValue = "Tv Media Manager (Digital Library)"

                Case EnumKeyProducts.TVM_VideoLogger_Standard
                    sValue = "Tv Video Logger"

                Case EnumKeyProducts.Radio_Playout_Standard
                    sValue = "Radio Playout"

                Case EnumKeyProducts.SportCGPlayout_Standard
                    sValue = "Graphic Playout"

                Case EnumKeyProducts.TemplateCG_Standard
                    sValue = "Graphic Playout + Template Editor"

                Case EnumKeyProducts.TVM_Playout_Advanced
                    sValue = "Tv Playout"

                Case EnumKeyProducts.TVM_MediaManager_Advanced
                    sValue = "Tv Media Manager (Digital Library)"

                Case EnumKeyProducts.TVM_VideoLogger_Advanced
                    sValue = "Tv Video Logger"

                Case EnumKeyProducts.Radio_Playout_Advanced
                    sValue = "Radio Playout"

                Case EnumKeyProducts.SportCGPlayout_Advanced
                    sValue = "Graphic Playout"

                Case EnumKeyProducts.TemplateCG_Advanced
                    sValue = "Graphic Playout + Template Editor"

                Case EnumKeyProducts.TVM_AudioLogger_Corporate
                    sValue = "Tv Audio Logger"

                Case EnumKeyProducts.TVM_AudioLogger_Basic
                    sValue = "Tv Audio Logger"

                Case EnumKeyProducts.TVM_AudioLogger_Standard
                    sValue = "Tv Audio Logger"

                Case EnumKeyProducts.TVM_AudioLogger_Advanced
                    sValue = "Tv Audio Logger"

                Case EnumKeyProducts.AdvPlayout_Corporate
                    sValue = "Adv Playout 6 Channels"

                Case EnumKeyProducts.AdvPlayout_Basic
                    sValue = "Adv Playout 6 Channels"

                Case EnumKeyProducts.AdvPlayout_Standard
                    sValue = "Adv Playout 6 Channels"

                Case EnumKeyProducts.AdvPlayout_Advanced
                    sValue = "Adv Playout 6 Channels"

                Case EnumKeyProducts.Monitor_Corporate
                    sValue = "Client Monitor"

                Case EnumKeyProducts.Monitor_Basic
                    sValue = "Client Monitor"

                Case EnumKeyProducts.Monitor_Standard
                    sValue = "Client Monitor"

                Case EnumKeyProducts.Monitor_Advanced
                    sValue = "Client Monitor"

                Case EnumKeyProducts.SMSManager_Corporate
                    sValue = "SMS Manager"

                Case EnumKeyProducts.SMSManager_Basic
                    sValue = "SMS Manager"

                Case EnumKeyProducts.SMSManager_Standard
                    sValue = "SMS Manager"

                Case EnumKeyProducts.SMSManager_Advanced
                    sValue = "SMS Manager"

                Case EnumKeyProducts.Next_Playout
                    sValue = "Playout Next"

                Case EnumKeyProducts.Next_Libraries
                    sValue = "Libraries Next"

                Case EnumKeyProducts.Next_AudioManager
                    sValue = "Audio Manager Next"

                Case EnumKeyProducts.Next_Advertising
                    sValue = "Advertising Next"

                Case EnumKeyProducts.Next_Billing
                    sValue = "Billing Next"

                Case EnumKeyProducts.Next_Scheduler
                    sValue = "Scheduler Next"

                Case EnumKeyProducts.Next_Multiradio
                    sValue = "Multiradio Next"

                Case EnumKeyProducts.Next_Eva
                    sValue = "Eva Next"

                Case EnumKeyProducts.Next_Light
                    sValue = "Light Next"

                Case EnumKeyProducts.Next_Split
                    sValue = "Split Next"

                Case EnumKeyProducts.TVM_Playout_MediaPlayer
                    sValue = "Media Player Tv (on Playout)"

                Case EnumKeyProducts.Radio_Playout_MediaPlayer
                    sValue = "Media Player Radio (on Playout)"

                Case EnumKeyProducts.IdraAdvFiller
                    sValue = "Idra Adv Filler"

                Case EnumKeyProducts.ZelosManualControl
                    sValue = "Zelos Manual Control"

                Case EnumKeyProducts.MicrophoneDetect
                    sValue = "Microphone Detect"

                Case EnumKeyProducts.KeyPad
                    sValue = "Key Pad"

                Case EnumKeyProducts.DeviceManager_Standard
                    sValue = "Device Manager"

                Case EnumKeyProducts.DeviceManager_Basic
                    sValue = "Device Manager Basic"

                Case EnumKeyProducts.DeviceManager_Advanced
                    sValue = "Device Manager Advanced"

                Case EnumKeyProducts.DTV_Check
                    sValue = "DTV Check"

                Case EnumKeyProducts.NetworkPlayback
                    sValue = "NetworkPlayback"

                Case EnumKeyProducts.KhronosDelayPlayer
                    sValue = "Khronos Delay Player"

                Case EnumKeyProducts.ServerAudioEncoder
                    sValue = "Server Audio Encoder"

                Case EnumKeyProducts.ClientAudioDecoder
                    sValue = "Client Audio Decoder"

                Case EnumKeyProducts.HotKey
                    sValue = "Hot Key"

                Case EnumKeyProducts.Recorder
                    sValue = "Recorder"

                Case EnumKeyProducts.Cart
                    sValue = "Cart"
                Case EnumKeyProducts.GPS_TimeSync
                    sValue = "GPS TimeSync"
                Case EnumKeyProducts.AudioCast
                    sValue = "AudioCast"
                Case EnumKeyProducts.PlayerLive
                    sValue = "PlayerLive"

            End Select
            Return sValue
        End Function


    End Class
End Namespace
