' Tracks the licence state of each configured product group by combining products read from
' locally attached hardware keys with products offered by remote key servers. Hardware-key and
' remote events either rebuild the states at once through RefreshKeys, when no remote address is
' set, or set a pending flag that the 400 ms self-rearming timer consumes. For each group,
' SelectProduct picks one product, and FillKey with CheckProduct turns it into an S_Key with a
' licence mode. CheckExpiry re-tests the stored states against the clock and the application
' version at least once per check timeout and whenever the calendar day changes. The shared
' KeyState structure holds every piece of mutable state. Callers set the groups and remote address
' and then call _Start.
Imports System.Timers
Imports WelsaLio._Misc

Namespace _HwKey
    Public Class CCheckKey
        ''' <summary>
        ''' All mutable state of the checker, kept in one value-type field so every method reads and
        ''' writes the same copy through _state.
        ''' </summary>
        Private Structure KeyState
            ''' <summary>
            ''' One entry per product group, indexed like _productGroups; holds the last computed
            ''' licence for that group and is the baseline CheckExpiry re-tests.
            ''' </summary>
            Dim _keyStates() As S_Key
            Dim _stopwatch As Stopwatch
            Dim _lastCheckDate As Date
            Dim _timerCheck As Long
            Dim _timerReopenRead As Long
            Dim _timerRead As Long
            Dim _checkUpdateTimeout As Long
            ''' <summary>
            ''' Product lists per group, filled by _Product_List. A group with an empty list is
            ''' skipped, unless every list is empty, in which case every index is processed with all
            ''' products allowed.
            ''' </summary>
            Dim _productGroups() As List(Of CHwKey.EnumKeyProducts)
            Dim _applicationVersion As String
            Dim _macAddress As String
            ''' <summary>
            ''' True while a remote server has granted a seat (set by Remote_Added); it decides
            ''' whether GetProducts keeps remote or local products.
            ''' </summary>
            Dim _remoteActive As Boolean
            Dim _remoteKey As S_Key
            ''' <summary>
            ''' Product string last passed to _Remote_Add, kept so GetProducts can release the
            ''' remote seat when a valid local key appears.
            ''' </summary>
            Dim _remoteProductStr As String
            ''' <summary>
            ''' Set by event handlers when a remote address is configured, so the refresh runs on
            ''' the next timer tick instead of inside the event.
            ''' </summary>
            Dim _pendingRefresh As Boolean
        End Structure

        ''' <summary>
        ''' Licence outcome for a group: Normal is a usable licence; the Demo values give the reason
        ''' the product falls back to demo; None is the initial state before any check.
        ''' </summary>
        Public Enum EnumMessage
            None = 0
            Normal = 1
            Demo_ExpireProduct = 2
            Demo_ExpireUpgrade = 3
            Demo_LicenceError = 4
            Demo_LicenceNotFound = 5
        End Enum

        ''' <summary>
        ''' Licence result published for one group through _evChanged: limits copied from the chosen
        ''' product, the mode, and its expiry dates.
        ''' </summary>
        Public Structure S_Key
            Dim MaxValue As Int32
            Dim MaxChannels As Int32
            Dim MaxUserM As Int32
            Dim MaxUserI As Int32
            Dim Mode As EnumMessage
            ''' <summary>
            ''' Filled only by AdjustKey: whole days from today to the product expiry date, negative
            ''' once it has passed.
            ''' </summary>
            Dim iDaysExpireProduct As Int32
            Dim dExpireProduct As Date
            Dim dExpireUpgrade As Date
            Dim dWrite As Date
            Dim Number As String
            Dim ProductType As String
            Dim ProductKey As CHwKey.EnumKeyProducts

            Dim UserM As Int32
            Dim UserI As Int32

            ''' <summary>
            ''' Machine name of the remote entry the product came from, or empty for a local key.
            ''' </summary>
            Dim Remote As String
        End Structure

        ''' <summary>
        ''' One product found on a local or remote key, with enough indexes to trace it back to its
        ''' source.
        ''' </summary>
        Public Structure S_Product
            Dim oProduct As CHwKey.S_KeyProduct
            Dim Type As CHwKey.EnumType
            Dim iKey As Int32
            Dim ID As String

            ''' <summary>
            ''' Index into _remote._remoteEntries, or -1 for a product read from a local hardware
            ''' key.
            ''' </summary>
            Dim iRemote As Int32
            Dim Remote As String
        End Structure


        ''' <summary>
        ''' Raised with the group index and the licence after AdjustKey; when a remote address is
        ''' set it fires from the timer's thread-pool callback.
        ''' </summary>
        Public Event _evChanged(iIndex As Int32, oData As S_Key)
        ''' <summary>
        ''' Relays log lines coming from the remote client unchanged.
        ''' </summary>
        Public Event _evLog(Value As String)

        Private _hwKey As CHwKey
        Private _remote As CRemote
        Private _timer As Timer

        Private _tag As Object
        Public Property Tag() As Object
            Get
                Tag = _tag
            End Get
            Set(value As Object)
                _tag = value
            End Set
        End Property

        Private _state As KeyState

        ''' <summary>
        ''' Wires the hardware-key and remote events, sizes the per-group arrays and pushes the
        ''' default read timings to the hardware key before the timer exists, so no tick can run on
        ''' half-built state.
        ''' </summary>
        Public Sub New()
            _hwKey = New CHwKey
            AddHandler _hwKey._evChanged, AddressOf HwKey_Changed
            AddHandler _hwKey._evError, AddressOf HwKey_Error
            AddHandler _hwKey._evKeyAddedRemoved, AddressOf HwKey_KeyAddedRemoved

            _remote = New CRemote
            AddHandler _remote._evAdded, AddressOf Remote_Added
            AddHandler _remote._evChanged, AddressOf Remote_Changed
            ' Only a report that the remote server is absent is acted on here; presence with a
            ' seat is handled by Remote_Added.
            AddHandler _remote._evExist, Sub(sender As Object, bExist As Boolean)
                                             If Not bExist Then
                                                 Dim bOld As Boolean = _state._remoteActive
                                                 _state._remoteActive = bExist
                                                 _state._remoteKey = Nothing
                                                 ' A refresh is triggered only when a seat was
                                                 ' actually lost, so repeated absence reports do not
                                                 ' cause repeated refreshes.
                                                 If bOld Then
                                                     Remote_Changed(sender, Nothing, "")
                                                 End If
                                             End If
                                         End Sub
            AddHandler _remote._evLog, AddressOf Remote_Log


            _state._applicationVersion = ""

            ' The upper bound is whatever _Enum_GetMax returns for the product enum, so there is
            ' one group slot for each index from zero up to that value.
            ReDim _state._keyStates(modMiscellaneous._Enum_GetMax(GetType(CHwKey.EnumKeyProducts)))
            For I As Int32 = 0 To _state._keyStates.Length - 1
                _state._keyStates(I).Mode = EnumMessage.None
            Next
            ' _productGroups gets the same length as _keyStates, so a group index is valid in both
            ' arrays.
            ReDim _state._productGroups(_state._keyStates.Length - 1)
            For I As Int32 = 0 To _state._productGroups.Length - 1
                _state._productGroups(I) = New List(Of CHwKey.EnumKeyProducts)
            Next
            _state._timerCheck = 0
            ' Timings are in milliseconds: 1743000 is 29 min 3 s for the read interval and 1800000
            ' is 30 min for the expiry re-check timeout.
            _state._timerReopenRead = 3000 '3 sec.
            _state._timerRead = 1743000
            _state._checkUpdateTimeout = 1800000

            _state._stopwatch = New Stopwatch
            ' A failing setter on the hardware key is ignored; _state still keeps the values, so
            ' the getters report them.
            Try
                _hwKey._TimerCheck = _state._timerCheck
                _hwKey._TimerReopenRead = _state._timerReopenRead
                _hwKey._TimerRead = _state._timerRead
            Catch

            End Try

            ' AutoReset is off and Timer_Elapsed re-enables the timer only at its end, so ticks
            ' never overlap even when a check takes longer than 400 ms.
            _timer = New Timer
            _timer.AutoReset = False
            _timer.Interval = 400
            AddHandler _timer.Elapsed, AddressOf Timer_Elapsed
        End Sub

        Public Property _Application_Version() As String
            Get
                _Application_Version = Nothing
                _Application_Version = _state._applicationVersion
            End Get
            Set(value As String)
                ' Only a real change is acted on; the new version is forwarded to the remote
                ' client and the stored states are re-tested, because upgrade expiry depends on
                ' the version.
                If String.Compare(_state._applicationVersion, value) <> 0 Then
                    _state._applicationVersion = value
                    If _remote IsNot Nothing Then _remote._Application_Version = _state._applicationVersion
                    CheckExpiry()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Each timing setter stores the value first and then forwards it to the hardware key,
        ''' swallowing any failure of that forward.
        ''' </summary>
        Public Property _Key_TimerCheck() As Long
            Get
                _Key_TimerCheck = _state._timerCheck
            End Get
            Set(value As Long)
                _state._timerCheck = value
                Try
                    _hwKey._TimerCheck = _state._timerCheck
                Catch

                End Try
            End Set
        End Property

        Public Property _Key_TimerReopenRead() As Long
            Get
                _Key_TimerReopenRead = _state._timerReopenRead
            End Get
            Set(value As Long)
                _state._timerReopenRead = value
                Try
                    _hwKey._TimerReopenRead = _state._timerReopenRead
                Catch

                End Try
            End Set
        End Property

        Public Property _Key_TimerRead() As Long
            Get
                _Key_TimerRead = _state._timerRead
            End Get
            Set(value As Long)
                _state._timerRead = value
                Try
                    _hwKey._TimerRead = _state._timerRead
                Catch

                End Try
            End Set
        End Property

        ''' <summary>
        ''' Longest time in milliseconds Timer_Elapsed lets pass between two CheckExpiry calls when
        ''' the day does not change.
        ''' </summary>
        Public Property _CheckUpdate_Timeout() As Long
            Get
                _CheckUpdate_Timeout = _state._checkUpdateTimeout
            End Get
            Set(value As Long)
                _state._checkUpdateTimeout = value
            End Set
        End Property

        Public Property _Remote_Address() As String
            Get
                _Remote_Address = _remote._Address
            End Get
            Set(value As String)
                _remote._Address = value
            End Set
        End Property

        Public Property _Remote_TimeoutSend() As Long
            Get
                _Remote_TimeoutSend = _remote._TimeoutSend
            End Get
            Set(value As Long)
                _remote._TimeoutSend = value
            End Set
        End Property

        Public Property _Remote_ID() As String
            Get
                _Remote_ID = _remote.ClientId
            End Get
            Set(value As String)
                _remote.ClientId = value
            End Set
        End Property

        ''' <summary>
        ''' Stops the key readers and timer, then releases the timer, stopwatch and group lists,
        ''' each step guarded so one failure does not skip the rest.
        ''' </summary>
        Protected Overrides Sub Finalize()
            _Stop()
            Try
                _timer.Enabled = False
                _timer.Dispose()
            Catch

            End Try
            Try
                _state._stopwatch.Reset()
            Catch

            End Try
            For I As Int32 = _state._productGroups.Length - 1 To 0 Step -1
                _state._productGroups(I).Clear()
            Next
        End Sub


        Public Sub _UpgradeFromFolder_Add(Folder As String)
            If Not String.IsNullOrEmpty(Folder) Then
                _hwKey._UpgradeFromFolder_Add(Folder)
            End If
        End Sub

        ''' <summary>
        ''' Replaces the list of a group, and an index outside the array is ignored. Order matters:
        ''' SelectProduct prefers products at a higher position, so the last entry has the highest
        ''' priority and products absent from the list rank like the first entry.
        ''' </summary>
        Public Sub _Product_List(groupIndex As Int32, ParamArray vArray() As CHwKey.EnumKeyProducts)
            If groupIndex >= 0 AndAlso groupIndex < _state._productGroups.Length Then
                _state._productGroups(groupIndex).Clear()
                If vArray IsNot Nothing AndAlso vArray.Length <> 0 Then
                    _state._productGroups(groupIndex).AddRange(vArray)
                End If
            End If
        End Sub


        Public Function _Products() As S_Product()
            _Products = GetProducts(False)
        End Function

        ''' <summary>
        ''' Lists every product from every remote entry and every local key, with none of the seat
        ''' and precedence filtering that GetProducts applies.
        ''' </summary>
        Public Function _ProductsAll() As S_Product()
            _ProductsAll = Nothing

            Dim iTrovati As Int32 = -1
            Dim oRet() As S_Product = New S_Product() {}

            Dim iMax As Int32 = modMiscellaneous._Enum_GetMax(GetType(CHwKey.EnumKeyProducts))

            Dim iRemote As Int32
            Dim iKey As Int32
            Dim iProducts As Int32
            Dim sID As String
            Dim oProduct As S_Product
            Dim lID As Int64

            If Not String.IsNullOrEmpty(_Remote_Address) Then
                For iRemote = 0 To _remote._MaxRemote - 1
                    ' Key indexes on a remote entry run up to and including _MaxKey, while the
                    ' local loop below stops one short of _hwKey._MaxKey.
                    For iKey = 0 To _remote._MaxKey(iRemote)
                        For iProducts = 0 To iMax
                            oProduct = _remote._Product(iRemote, iKey, CType(iProducts, CHwKey.EnumKeyProducts))
                            If oProduct.oProduct.Key <> CHwKey.EnumKeyProducts.None Then
                                iTrovati += 1
                                ReDim Preserve oRet(iTrovati)
                                Try
                                    oRet(iTrovati).oProduct = oProduct.oProduct
                                    oRet(iTrovati).Type = oProduct.Type
                                    oRet(iTrovati).iKey = iKey
                                    oRet(iTrovati).iRemote = iRemote
                                    oRet(iTrovati).Remote = _remote._remoteEntries(iRemote)._machineName

                                    sID = String.Empty
                                    ' Only for that key model, an ID shorter than 30 characters
                                    ' that parses as Int64 is re-rendered, so "000123" becomes
                                    ' "123"; every other ID is reported as empty.
                                    If oRet(iTrovati).Type = CHwKey.EnumType.Rockey4ND AndAlso oProduct.ID.Length < 30 Then
                                        If Int64.TryParse(oProduct.ID, lID) Then
                                            sID = CStr(lID)
                                        End If
                                    End If
                                    oRet(iTrovati).ID = sID
                                Catch

                                End Try
                            End If
                        Next
                    Next
                Next
            End If

            ' Local keys get iRemote -1 and an empty Remote, which is how later filters tell them
            ' from remote products.
            For iKey = 0 To _hwKey._MaxKey - 1
                For iProducts = 0 To iMax
                    If _hwKey._Product(iKey, CType(iProducts, CHwKey.EnumKeyProducts)).Key <> CHwKey.EnumKeyProducts.None Then
                        iTrovati += 1
                        ReDim Preserve oRet(iTrovati)
                        Try
                            oRet(iTrovati).oProduct = _hwKey._Product(iKey, CType(iProducts, CHwKey.EnumKeyProducts))
                            oRet(iTrovati).Type = _hwKey._Model(iKey)
                            oRet(iTrovati).iKey = iKey
                            oRet(iTrovati).iRemote = -1
                            oRet(iTrovati).Remote = String.Empty

                            sID = String.Empty
                            If oRet(iTrovati).Type = CHwKey.EnumType.Rockey4ND AndAlso _hwKey._Data(iKey).KeyID.Length < 30 Then
                                If Int64.TryParse(_hwKey._Data(iKey).KeyID, lID) Then
                                    sID = CStr(lID)
                                End If
                            End If
                            oRet(iTrovati).ID = sID
                        Catch

                        End Try
                    End If
                Next
            Next
            _ProductsAll = oRet
            oRet = Nothing
            sID = Nothing
        End Function

        ''' <summary>
        ''' Builds the product list a licence is chosen from. Remote products are gathered first,
        ''' unless localOnly is set or no remote address is configured, then local ones; with a
        ''' remote address the list is then narrowed so that remote and local products are not both
        ''' offered.
        ''' </summary>
        Private Function GetProducts(ByVal localOnly As Boolean) As S_Product()
            GetProducts = Nothing

            Dim I As Int32
            Dim iProductStored As Int32 = -1
            Dim sIDStored As String = String.Empty
            Dim oProductReturn() As S_Product = New S_Product() {}
            Dim oProductToAdd As List(Of S_Product) = New List(Of S_Product)

            Dim iMax As Int32 = modMiscellaneous._Enum_GetMax(GetType(CHwKey.EnumKeyProducts))

#Region "Chiavi Remote"
            Dim iRemote As Int32
            Dim iKey As Int32
            Dim iProducts As Int32
            Dim oProduct As S_Product
            Dim lID As Int64
            ' Passing localOnly True skips this section and the filter below, which is what lets
            ' LocalKeyIsValid call back into this method through SelectProduct without recursing
            ' further.
            If localOnly = False AndAlso Not String.IsNullOrEmpty(_Remote_Address) Then
                For iRemote = 0 To _remote._MaxRemote - 1
                    For iKey = 0 To _remote._MaxKey(iRemote)
                        For iProducts = 0 To iMax
                            oProduct = _remote._Product(iRemote, iKey, CType(iProducts, CHwKey.EnumKeyProducts))
                            If oProduct.oProduct.Key <> CHwKey.EnumKeyProducts.None Then
                                iProductStored += 1
                                ReDim Preserve oProductReturn(iProductStored)
                                Try
                                    oProductReturn(iProductStored).oProduct = oProduct.oProduct
                                    oProductReturn(iProductStored).Type = oProduct.Type
                                    oProductReturn(iProductStored).iKey = iKey
                                    oProductReturn(iProductStored).iRemote = iRemote
                                    oProductReturn(iProductStored).Remote = _remote._remoteEntries(iRemote)._machineName

                                    sIDStored = String.Empty
                                    If oProductReturn(iProductStored).Type = CHwKey.EnumType.Rockey4ND AndAlso oProduct.ID.Length < 30 Then
                                        If Int64.TryParse(oProduct.ID, lID) Then
                                            sIDStored = CStr(lID)
                                        End If
                                    End If
                                    oProductReturn(iProductStored).ID = sIDStored
                                Catch

                                End Try
                            End If
                        Next
                    Next
                Next
            End If
#End Region

#Region "Chiavi usb non collegate in rete"
            ' Local keys are always gathered, whatever localOnly says.
            For iKey = 0 To _hwKey._MaxKey - 1
                For iProducts = 0 To iMax
                    If _hwKey._Product(iKey, CType(iProducts, CHwKey.EnumKeyProducts)).Key <> CHwKey.EnumKeyProducts.None Then
                        iProductStored += 1

                        ReDim Preserve oProductReturn(iProductStored)
                        Try
                            oProductReturn(iProductStored).oProduct = _hwKey._Product(iKey, CType(iProducts, CHwKey.EnumKeyProducts))
                            oProductReturn(iProductStored).Type = _hwKey._Model(iKey)
                            oProductReturn(iProductStored).iKey = iKey
                            oProductReturn(iProductStored).iRemote = -1
                            oProductReturn(iProductStored).Remote = String.Empty

                            sIDStored = String.Empty
                            If oProductReturn(iProductStored).Type = CHwKey.EnumType.Rockey4ND AndAlso _hwKey._Data(iKey).KeyID.Length < 30 Then
                                If Int64.TryParse(_hwKey._Data(iKey).KeyID, lID) Then
                                    sIDStored = CStr(lID)
                                End If
                            End If
                            oProductReturn(iProductStored).ID = sIDStored
                        Catch

                        End Try
                    End If
                Next
            Next
#End Region

            ' An empty list is returned as is; the narrowing only happens when there is a remote
            ' address and local-only mode was not requested.
            If oProductReturn.Length <> 0 Then
                If localOnly = False AndAlso Not String.IsNullOrEmpty(_Remote_Address) Then
#Region ""
                    ' Filtering works on a List copy, because removing items from the fixed array
                    ' would need re-dimensioning for each removal.
                    oProductToAdd.AddRange(oProductReturn)
                    ' No seat is held here. Find the remote entry for this machine: _address equal to
                    ' the MAC, or _machineName equal to the machine name ignoring case. Only the first such
                    ' entry is checked.
                    If _state._remoteActive = False Then 'Possibile sia scaduta
                        ' Set when this machine's own remote entry serves one of the listed
                        ' products with user seats, meaning the machine hosts those licences as a
                        ' server.
                        Dim bRemoveUsbKey As Boolean = False
                        For iRemote = 0 To _remote._MaxRemote - 1
                            If _remote._remoteEntries(iRemote)._address = _state._macAddress OrElse String.Compare(_remote._remoteEntries(iRemote)._machineName, Environment.MachineName, True) = 0 Then
                                For I = oProductToAdd.Count - 1 To 0 Step -1
                                    If oProductToAdd(I).iRemote = iRemote Then
                                        Select Case oProductToAdd(I).oProduct.Key
                                            Case CHwKey.EnumKeyProducts.TVM_MediaManager_Corporate,
                                                CHwKey.EnumKeyProducts.TVM_MediaManager_Basic,
                                                CHwKey.EnumKeyProducts.TVM_MediaManager_Standard,
                                                CHwKey.EnumKeyProducts.TVM_MediaManager_Advanced

                                                ' The four products in this case count as served
                                                ' when either user limit is above zero.
                                                If oProductToAdd(I).oProduct.MaxUserM > 0 OrElse oProductToAdd(I).oProduct.MaxUserI > 0 Then
                                                    bRemoveUsbKey = True
                                                End If
                                            Case CHwKey.EnumKeyProducts.TemplateCG_Corporate,
                                                CHwKey.EnumKeyProducts.TemplateCG_Basic,
                                                CHwKey.EnumKeyProducts.TemplateCG_Standard,
                                                CHwKey.EnumKeyProducts.TemplateCG_Advanced,
                                                CHwKey.EnumKeyProducts.ZelosManualControl

                                                ' The five products in this case count as served
                                                ' only by their MaxUserM limit.
                                                If oProductToAdd(I).oProduct.MaxUserM > 0 Then
                                                    bRemoveUsbKey = True
                                                End If
                                        End Select
                                    End If
                                Next
                                Exit For
                            End If
                        Next
                        ' The local copies of all nine products are dropped, so a machine that
                        ' hosts them for others does not also use them itself; local products with
                        ' other keys stay.
                        If bRemoveUsbKey Then
                            For I = oProductToAdd.Count - 1 To 0 Step -1
                                If oProductToAdd(I).iRemote < 0 Then
                                    Select Case oProductToAdd(I).oProduct.Key
                                        Case CHwKey.EnumKeyProducts.TVM_MediaManager_Corporate,
                                                CHwKey.EnumKeyProducts.TVM_MediaManager_Basic,
                                                CHwKey.EnumKeyProducts.TVM_MediaManager_Standard,
                                                CHwKey.EnumKeyProducts.TVM_MediaManager_Advanced,
                                                CHwKey.EnumKeyProducts.TemplateCG_Corporate,
                                                CHwKey.EnumKeyProducts.TemplateCG_Basic,
                                                CHwKey.EnumKeyProducts.TemplateCG_Standard,
                                                CHwKey.EnumKeyProducts.TemplateCG_Advanced,
                                                CHwKey.EnumKeyProducts.ZelosManualControl
                                            oProductToAdd.RemoveAt(I)
                                    End Select
                                End If
                            Next
                        End If
                        ' With no seat held, switching to local-only makes the pass below drop
                        ' every remote product.
                        localOnly = True
                    Else
                        ' Provisionally local-only: if the local key is not valid, the pass below
                        ' keeps only remote products because a seat is held.
                        localOnly = True
                        ' A valid local key takes precedence over the held seat: the seat is
                        ' released, remote products are removed and local-only is cleared so the
                        ' pass below does nothing.
                        If LocalKeyIsValid(oProductToAdd) Then
                            If _state._remoteActive Then
                                If Not String.IsNullOrEmpty(_state._remoteProductStr) Then
                                    _Remote_Remove(_state._remoteProductStr)
                                End If
                                _state._remoteActive = False
                                _state._remoteKey = Nothing
                            End If
                            ' Cleared so the pass below is skipped; remote products were already
                            ' removed just after this.
                            localOnly = False
                            For I = oProductToAdd.Count - 1 To 0 Step -1
                                If oProductToAdd(I).iRemote >= 0 Then
                                    oProductToAdd.RemoveAt(I)
                                End If
                            Next
                        End If
                    End If
                    ' Keeps one side only: remote products while a seat is held, local products
                    ' otherwise.
                    If localOnly Then
                        For I = oProductToAdd.Count - 1 To 0 Step -1
                            If _state._remoteActive Then
                                If oProductToAdd(I).iRemote < 0 Then
                                    oProductToAdd.RemoveAt(I)
                                End If
                            Else
                                If oProductToAdd(I).iRemote >= 0 Then
                                    oProductToAdd.RemoveAt(I)
                                End If
                            End If
                        Next
                    End If
                    ' Rebuilt from the filtered list, which can now be empty even though products
                    ' were found.
                    oProductReturn = New S_Product() {}
                    If oProductToAdd.Count > 0 Then
                        oProductReturn = oProductToAdd.ToArray
                    End If
#End Region
                End If
            End If

            GetProducts = oProductReturn

            oProductReturn = Nothing
            sIDStored = Nothing
        End Function

        ''' <summary>
        ''' True only when no remote entry belongs to this machine (matched by MAC address or
        ''' machine name, ignoring case) and at least one active group would get a Normal licence
        ''' from local keys alone.
        ''' </summary>
        Private Function LocalKeyIsValid(ByVal iProducts As List(Of S_Product)) As Boolean
            LocalKeyIsValid = False
            Dim I As Int32
            Dim iPro As S_Product = Nothing
            Dim iRemote As Int32 = _remote._MaxRemote - 1
            For I = 0 To iRemote
                If _remote._remoteEntries(I)._address = _state._macAddress OrElse String.Compare(_remote._remoteEntries(I)._machineName, Environment.MachineName, True) = 0 Then
                    Exit For
                End If
            Next
            If I > iRemote Then
                'REMOTES di prima non comprende chiave di iRemote
                Dim bDemoKeyServer As Boolean = NoProductGroups()
                ' Each active group is tested on its own and the result stays True once any group
                ' reaches Normal; later groups still run.
                For iKey = 0 To _state._productGroups.Length - 1
                    If bDemoKeyServer OrElse _state._productGroups(iKey).Count > 0 Then
                        iPro = SelectProduct(iKey, bDemoKeyServer, True)
                        Dim eMode As EnumMessage
                        Dim oKey As S_Key = Nothing
                        If FillKey(oKey, iPro) Then
                            eMode = oKey.Mode
                            If eMode = EnumMessage.Normal Then
                                LocalKeyIsValid = True
                            End If
                        End If
                    End If
                Next
            End If

        End Function

        ''' <summary>
        ''' Returns the position of the product in the group's list, or -1 when it is not listed.
        ''' </summary>
        Private Function GetProductIndex(ByVal iGroupIndex As Int32, iProduct As CHwKey.EnumKeyProducts) As Int32
            GetProductIndex = 0
            GetProductIndex = -1
            For iGroupProducts = 0 To _state._productGroups(iGroupIndex).Count - 1
                If _state._productGroups(iGroupIndex)(iGroupProducts) = iProduct Then
                    GetProductIndex = iGroupProducts
                    Exit For
                End If
            Next
        End Function

        ''' <summary>
        ''' Same as GetProductIndex but maps "not listed" to 0, so an unlisted product ranks like
        ''' the first listed one.
        ''' </summary>
        Private Function GetProductOrder(ByVal iGroupIndex As Int32, iProduct As CHwKey.EnumKeyProducts) As Int32
            GetProductOrder = 0
            Dim iOrder As Int32 = GetProductIndex(iGroupIndex, iProduct)
            If iOrder >= 0 Then
                GetProductOrder = iOrder
            Else
                GetProductOrder = 0
            End If
        End Function

        ''' <summary>
        ''' Picks the product whose licence a group will use. Products are scanned by key model from
        ''' the highest model value downward, and the first model with any eligible product decides;
        ''' bAll lifts the group-list restriction and bLocal restricts to local keys.
        ''' </summary>
        Private Function SelectProduct(iGroupIndex As Int32, bAll As Boolean, bLocal As Boolean) As S_Product
            SelectProduct = Nothing

            Dim iHistory As Int32
            Dim iOrderHistory As Int32 = 0
            Dim iOrder As Int32
            Dim oProducts() As S_Product = New S_Product() {}
            Try
                ' If gathering fails the array stays empty, so no product is eligible and the
                ' result is the default structure.
                oProducts = GetProducts(bLocal)
            Catch

            End Try
            Dim iProductMax As Int32
            Dim iProduct As Int32
            iHistory = -1
            Try
                iProductMax = modMiscellaneous._Enum_GetMax(GetType(CHwKey.EnumType))
                ' Stopping at the first model value that yields a pick means a higher model value
                ' always wins, whatever the expiry dates of lower models.
                Do While iProductMax >= 0
                    For iProduct = 0 To oProducts.Length - 1
                        If iProductMax = oProducts(iProduct).Type Then
                            Dim bFound As Boolean = False
                            ' In local mode only keys with iRemote below zero are eligible;
                            ' GetProducts(True) already returns only those.
                            If bLocal Then
                                If oProducts(iProduct).iRemote < 0 Then
                                    bFound = True
                                End If
                            Else
                                ' With a seat held, only products from the machine named in the
                                ' granted remote key are eligible, compared ignoring case; without
                                ' a seat, every product is.
                                If _state._remoteActive = False Then
                                    bFound = True
                                Else
                                    If String.Compare(_state._remoteKey.Remote, oProducts(iProduct).Remote, True) = 0 Then
                                        bFound = True
                                    End If
                                End If
                            End If
                            If bFound Then
                                ' Under bAll any eligible product counts; otherwise the product
                                ' must appear in this group's list.
                                If bAll OrElse GetProductIndex(iGroupIndex, oProducts(iProduct).oProduct.Key) >= 0 Then
                                    If iHistory = -1 Then
                                        SelectProduct = oProducts(iProduct)
                                        iHistory = iProduct
                                        iOrderHistory = GetProductOrder(iGroupIndex, SelectProduct.oProduct.Key)
                                    Else
                                        ' A later candidate replaces the pick when its list
                                        ' position is greater than that of the first pick, or
                                        ' equal with a later product expiry, or with equal product
                                        ' expiry and a later upgrade expiry.
                                        iOrder = GetProductOrder(iGroupIndex, oProducts(iProduct).oProduct.Key)
                                        Select Case iOrder
                                            Case iOrderHistory
                                                Dim iRes As Int32 = Date.Compare(oProducts(iProduct).oProduct.ExpireProduct, SelectProduct.oProduct.ExpireProduct)
                                                Select Case iRes
                                                    Case 0
                                                        iRes = Date.Compare(oProducts(iProduct).oProduct.ExpireUpgrade, SelectProduct.oProduct.ExpireUpgrade)
                                                        If iRes <> 0 AndAlso iRes > 0 Then
                                                            SelectProduct = oProducts(iProduct)
                                                            iHistory = iProduct
                                                        End If
                                                    Case Is > 0
                                                        SelectProduct = oProducts(iProduct)
                                                        iHistory = iProduct
                                                End Select
                                            Case Is > iOrderHistory
                                                SelectProduct = oProducts(iProduct)
                                                iHistory = iProduct
                                        End Select    'Verifica che la data di scadenza dell'aggiornamento sia maggiore o la data di scadenza prodotto sia maggiore
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' A pick at this model value ends the search; otherwise the next lower model
                    ' value is tried.
                    If iHistory >= 0 Then
                        Exit Do
                    End If
                    iProductMax -= 1
                Loop
                ' Makes the "nothing found" result explicit as the default S_Product.
                If iHistory < 0 Then
                    SelectProduct = Nothing
                End If
            Catch

            End Try
        End Function

        Public Function _ToStr(ByVal iValue As CHwKey.EnumKeyProducts) As String
            _ToStr = _hwKey._ToStr(iValue)
        End Function

        ''' <summary>
        ''' The MAC address is read once and kept; if reading fails it stays empty and matching of
        ''' this machine's remote entry relies on the machine name. The remote client is started
        ''' only when an address is set.
        ''' </summary>
        Public Sub _Start()
            Try
                If String.IsNullOrEmpty(_state._macAddress) Then
                    _state._macAddress = modMiscellaneous._MACAddress_Get()
                End If
            Catch

            End Try

            _hwKey._Start()
            If Not String.IsNullOrEmpty(_Remote_Address) Then _remote._Start()
            _timer.Enabled = True

        End Sub

        ''' <summary>
        ''' Stops both readers and the timer; the remote client is stopped even when no address is
        ''' set.
        ''' </summary>
        Public Sub _Stop()
            _hwKey._Stop()
            _remote._Stop()
            _timer.Enabled = False

        End Sub

        ''' <summary>
        ''' Stops everything and disposes the readers, swallowing any failure, so it can be called
        ''' during shutdown.
        ''' </summary>
        Public Sub _Dispose()
            Try
                _Stop()

                _hwKey._Dispose()
                _remote._Dispose()
            Catch

            End Try
        End Sub

        ''' <summary>
        ''' Requests a remote seat for the product and remembers the string so the seat can be
        ''' released later; without a remote address nothing is requested or remembered.
        ''' </summary>
        Public Sub _Remote_Add(ByVal ProductStr As String)
            If Not String.IsNullOrEmpty(_Remote_Address) Then
                _remote._Add(ProductStr)
                _state._remoteProductStr = ProductStr
            End If
        End Sub

        Public Sub _Remote_Add(ByVal ProductStr As String, ByVal User As String)
            If Not String.IsNullOrEmpty(_Remote_Address) Then
                _remote._Add(ProductStr, User)
                _state._remoteProductStr = ProductStr
            End If
        End Sub

        ''' <summary>
        ''' The local seat state is cleared even when no remote address is set, so GetProducts will
        ''' stop favouring remote products.
        ''' </summary>
        Public Sub _Remote_Remove(ByVal ProductStr As String)
            If Not String.IsNullOrEmpty(_Remote_Address) Then
                _remote._Remove(ProductStr)
            End If
            _state._remoteActive = False
            _state._remoteKey = Nothing
            _state._remoteProductStr = String.Empty
        End Sub


        ''' <summary>
        ''' Without a remote address the refresh runs at once on the reader's event; with one, it is
        ''' deferred to the timer so remote and local changes are handled in one place.
        ''' </summary>
        Private Sub HwKey_Changed(ByVal Value As Short)
            If String.IsNullOrEmpty(_Remote_Address) Then
                RefreshKeys()
            Else
                _state._pendingRefresh = True
            End If
        End Sub

        ''' <summary>
        ''' Recomputes the licence of every active group from the current products and raises
        ''' _evChanged for each one FillKey accepts, even when the result equals the stored state.
        ''' </summary>
        Private Sub RefreshKeys()
            Dim oPro As S_Product = Nothing
            Dim bAll As Boolean = NoProductGroups()
            Dim iKey As Int32
            Dim oKey As S_Key
            For iKey = 0 To _state._productGroups.Length - 1
                If bAll OrElse _state._productGroups(iKey).Count > 0 Then
                    oPro = SelectProduct(iKey, bAll, False)
                    ' Starts from the stored state, so fields FillKey does not set, such as UserM
                    ' and UserI, carry over.
                    oKey = _state._keyStates(iKey)
                    If FillKey(oKey, oPro) Then
                        _state._keyStates(iKey) = oKey
                        ' The stored state keeps the real expiry date; only the published copy is
                        ' adjusted.
                        RaiseEvent _evChanged(iKey, AdjustKey(oKey))
                    End If
                End If
            Next
            oPro = Nothing
        End Sub

        Private Function AdjustKey(ByVal iKey As S_Key) As S_Key
            AdjustKey = AdjustKey(iKey, Date.Now)
        End Function

        ''' <summary>
        ''' Returns a copy with iDaysExpireProduct counted in whole days from D_Now's date to the
        ''' expiry date. When more than 15 days remain and the expiry year is below the limit
        ''' checked, the published expiry is replaced by a fixed far-future date; at 15 days or
        ''' fewer the real date is kept.
        ''' </summary>
        Private Function AdjustKey(ByVal iKey As S_Key, ByVal D_Now As Date) As S_Key
            AdjustKey = iKey
            Dim DF As Date = AdjustKey.dExpireProduct.Date
            ' Using only the date parts means the time of day never changes the count: an expiry
            ' at any hour tomorrow gives 1.
            Dim DDIff As TimeSpan = DF.Subtract(D_Now.Date)

            AdjustKey.iDaysExpireProduct = DDIff.Days
            ' Expiry dates 15 days away or less, including past ones, are left as they are.
            If AdjustKey.iDaysExpireProduct <= 15 Then
            Else
                If AdjustKey.dExpireProduct.Year < 2050 Then
                    AdjustKey.dExpireProduct = New Date(2099, 12, 30)
                End If
            End If
        End Function

        Private Function NoProductGroups() As Boolean
            NoProductGroups = False

            NoProductGroups = True
            For iKey = 0 To _state._productGroups.Length - 1
                If _state._productGroups(iKey).Count > 0 Then
                    NoProductGroups = False
                    Exit For
                End If
            Next
        End Function

        ''' <summary>
        ''' Sets the product key, a product type derived from the suffix of the key's upper-case
        ''' enum name, and the remote name, then lets CheckProduct set the limits and mode. Returns
        ''' False only when an exception escapes.
        ''' </summary>
        Private Function FillKey(ByRef oKey As S_Key, ByVal oPro As S_Product) As Boolean
            FillKey = False
            Dim eProductKey As CHwKey.EnumKeyProducts
            Dim sProductType As String
            Try
                eProductKey = oPro.oProduct.Key
                oKey.ProductKey = eProductKey
                sProductType = String.Empty
                oKey.ProductType = sProductType
                Dim sProduct As String
                Try
                    sProduct = oKey.ProductKey.ToString.ToUpper
                Catch
                    sProduct = String.Empty
                End Try
                Try
                    ' Only the first matching suffix sets the type; with no match the type stays
                    ' empty.
                    If sProduct.EndsWith(StringTable.ee(-470203099)) Then
                        oKey.ProductType = StringTable.ee(-470203082)
                    ElseIf sProduct.EndsWith(StringTable.ee(-470203074)) Then
                        oKey.ProductType = StringTable.ee(-470203122)
                    ElseIf sProduct.EndsWith(StringTable.ee(-470203114)) Then
                        oKey.ProductType = StringTable.ee(-470202909)
                    ElseIf sProduct.EndsWith(StringTable.ee(-470202901)) Then
                        oKey.ProductType = StringTable.ee(-470202885)
                    ElseIf sProduct.EndsWith(StringTable.ee(-470202941)) Then
                        oKey.ProductType = StringTable.ee(-470202922)
                    End If
                Catch

                End Try
                oKey.Remote = oPro.Remote
                ' FillKey succeeds exactly when CheckProduct reports success.
                If CheckProduct(oKey, oPro) Then
                    FillKey = True
                End If
            Catch

            End Try
        End Function

        ''' <summary>
        ''' Copies the limits and decides the mode, checked in this order: no product, write date
        ''' later than the current UTC time, product expired, upgrade too old for the application
        ''' version, otherwise Normal. Each branch also sets the two expiry dates the mode needs.
        ''' </summary>
        Private Function CheckProduct(ByRef oKey As S_Key, ByVal oPro As S_Product) As Boolean
            CheckProduct = False
            Dim sVersion As String

            Dim bCheckversion As Boolean = False
            Dim Versione_Applicativa() As String = New String() {}

            oKey.MaxValue = oPro.oProduct.MaxValue
            oKey.MaxChannels = oPro.oProduct.MaxChannels
            oKey.MaxUserM = oPro.oProduct.MaxUserM
            oKey.MaxUserI = oPro.oProduct.MaxUserI
            oKey.dWrite = oPro.oProduct.dWrite
            ' No product selected: reported as a licence error with cleared dates and no number.
            If oPro.oProduct.Key = CHwKey.EnumKeyProducts.None Then
                oKey.Mode = EnumMessage.Demo_LicenceError
                oKey.dExpireProduct = New DateTime
                oKey.dExpireUpgrade = New DateTime
                oKey.Number = String.Empty
                CheckProduct = True
            Else
                oKey.Number = oPro.ID
                ' A key written after the current UTC time points to a clock set back, so the
                ' licence is treated as expired and the write date is shown as the expiry.
                If DateTime.UtcNow < oPro.oProduct.dWrite Then 'Data funzionante fasulla
                    oKey.Mode = EnumMessage.Demo_ExpireProduct
                    oKey.dExpireUpgrade = New DateTime
                    oKey.dExpireProduct = oPro.oProduct.dWrite
                    CheckProduct = True
                ElseIf oPro.oProduct.ExpireProduct < Date.Now Then 'Prodotto scaduto
                    oKey.Mode = EnumMessage.Demo_ExpireProduct
                    oKey.dExpireProduct = oPro.oProduct.ExpireProduct
                    oKey.dExpireUpgrade = New DateTime
                    CheckProduct = True
                Else
                    sVersion = String.Empty
                    If Not String.IsNullOrEmpty(_Application_Version) Then
                        bCheckversion = True
                        ' The version must have exactly four dot-separated parts; the second part
                        ' and the third, left-padded to four digits, form the compared value, so a
                        ' version a.5.12.b yields the table prefix followed by "5" and "0012".
                        Versione_Applicativa = _Application_Version.Split("."c)
                        If Versione_Applicativa.Length = 4 Then
                            sVersion = StringTable.ee(-470202914) & Versione_Applicativa(1) & Versione_Applicativa(2).PadLeft(4, "0"c)
                        End If
                    End If
                    If bCheckversion Then
                        ' The upgrade expiry is formatted and compared as text with the version
                        ' value, so both must have the same length and digit layout for the order
                        ' to be meaningful; a non-numeric version value also counts as an expired
                        ' upgrade.
                        If oPro.oProduct.ExpireUpgrade.ToString(StringTable.ee(-470202969)).CompareTo(sVersion) = -1 OrElse Not StringExt.IsNumeric(sVersion) Then 'Data update scaduta
                            oKey.Mode = EnumMessage.Demo_ExpireUpgrade
                            oKey.dExpireUpgrade = oPro.oProduct.ExpireUpgrade
                            oKey.dExpireProduct = New DateTime
                            CheckProduct = True
                            Exit Function
                        End If
                    End If

                    ' Reached only when every check above passed.
                    oKey.Mode = EnumMessage.Normal
                    oKey.dExpireProduct = oPro.oProduct.ExpireProduct
                    oKey.dExpireUpgrade = oPro.oProduct.ExpireUpgrade
                    CheckProduct = True
                End If
            End If
        End Function


        Private Sub HwKey_Error(ByVal Value As String)
        End Sub

        ''' <summary>
        ''' Runs when a key is added or removed, but acts only when no key is present: every active
        ''' group is reset to "licence not found" with zero limits and cleared dates.
        ''' </summary>
        Private Sub HwKey_KeyAddedRemoved()
            Dim iKey As Int32
            Dim bAll As Boolean
            Dim iMaxKey As Int32

            Try
                ' Resetting the stopwatch makes the next tick run CheckExpiry at once.
                If Not _hwKey._KeyExist Then
                    _state._stopwatch.Reset()

                    Dim bSend As Boolean = False
                    bAll = NoProductGroups()
                    iMaxKey = _state._productGroups.Length - 1
                    For iKey = 0 To iMaxKey
                        If bAll OrElse _state._productGroups(iKey).Count > 0 Then
                            _state._keyStates(iKey).MaxValue = 0
                            _state._keyStates(iKey).Mode = EnumMessage.Demo_LicenceNotFound
                            _state._keyStates(iKey).dExpireProduct = New DateTime
                            _state._keyStates(iKey).dExpireUpgrade = New DateTime
                            _state._keyStates(iKey).Number = String.Empty
                            _state._keyStates(iKey).ProductType = String.Empty
                            _state._keyStates(iKey).ProductKey = CHwKey.EnumKeyProducts.None
                            _state._keyStates(iKey).MaxChannels = 0
                            _state._keyStates(iKey).MaxUserM = 0
                            _state._keyStates(iKey).MaxUserI = 0
                            ' Without a remote address the reset is published at once; with one, a
                            ' refresh is queued that recomputes the groups, possibly from remote
                            ' products.
                            If String.IsNullOrEmpty(_Remote_Address) Then
                                RaiseEvent _evChanged(iKey, AdjustKey(_state._keyStates(iKey)))
                            Else
                                bSend = True
                            End If
                        End If
                    Next

                    ' One flag for all groups, so the timer does a single refresh.
                    If bSend Then _state._pendingRefresh = True
                End If
            Catch

            End Try

        End Sub

        ''' <summary>
        ''' Each tick runs CheckExpiry when the stopwatch is not running, when the check timeout has
        ''' passed, or when the calendar day differs from the last check, restarting the stopwatch
        ''' each time, then runs any queued refresh.
        ''' </summary>
        Private Sub Timer_Elapsed(sender As Object, e As ElapsedEventArgs)
            ' Disabled first and re-enabled at the end, so a slow tick cannot overlap the next
            ' one.
            _timer.Enabled = False
            Try
                ' A stopped stopwatch (first tick, or after a key was removed) forces a check.
                If _state._stopwatch.IsRunning Then
                    ' Within the timeout, a check still runs as soon as midnight passes, so daily
                    ' expiry changes are seen within one tick.
                    If _state._stopwatch.ElapsedMilliseconds <= _CheckUpdate_Timeout Then
                        Dim dStored As Date = _state._lastCheckDate.Date
                        Dim dNow As Date = Date.Now
                        If Date.Compare(dStored, dNow.Date) <> 0 Then
                            _state._stopwatch.Restart()
                            CheckExpiry()
                        End If
                    Else
                        ' With the default 30-minute timeout this runs the check at least every 30
                        ' minutes of running time.
                        _state._stopwatch.Restart()
                        CheckExpiry()
                    End If
                Else
                    _state._stopwatch.Restart()
                    CheckExpiry()
                End If
            Catch

            End Try


            Try
                ' The flag is cleared before the refresh, so a handler that sets it during the
                ' refresh queues another one for the next tick.
                If _state._pendingRefresh Then
                    _state._pendingRefresh = False
                    RefreshKeys()
                End If
            Catch

            End Try
            ' Re-armed even when the steps above failed, since both are guarded.
            _timer.Enabled = True
        End Sub

        ''' <summary>
        ''' Re-tests every active group still in Normal mode against the clock, its product expiry
        ''' and the application version, without reading the keys again, and publishes each
        ''' downgrade at once or queues a refresh. On the first call of a new day it also publishes
        ''' groups whose adjusted expiry changed.
        ''' </summary>
        Private Sub CheckExpiry()
            Dim bCheckVersion As Boolean = False
            Dim bCheckEx As Boolean = False
            Dim bResend As Boolean = False
            Dim Versione_Applicativa() As String = New String() {}
            Dim sVersione As String
            Try
                ' The first call only records the time, so the day-change step cannot run on the
                ' first call.
                If _state._lastCheckDate = Nothing Then
                    _state._lastCheckDate = Date.Now
                Else
                    Dim dStored As Date = _state._lastCheckDate.Date
                    Dim dNow As Date = Date.Now
                    ' A different calendar day than the last check enables the daily step below
                    ' and moves the recorded time forward.
                    If Date.Compare(dStored, dNow.Date) <> 0 Then
                        _state._lastCheckDate = Date.Now
                        bCheckEx = True
                    End If
                End If

                Dim bAll As Boolean = NoProductGroups()
                Dim iMaxKey As Int32 = _state._productGroups.Length - 1
                Dim iKey As Int32
                For iKey = 0 To iMaxKey
                    If bAll OrElse _state._productGroups(iKey).Count > 0 Then
                        ' Only Normal states are tested; a group already in a demo mode stays
                        ' there until the next refresh.
                        Select Case _state._keyStates(iKey).Mode
                            Case EnumMessage.Normal
                                ' An unset write date skips this test; a write date later than the
                                ' current UTC time means the clock was set back.
                                If Not _state._keyStates(iKey).dWrite = Nothing Then 'Data funzionante fasulla
                                    If DateTime.UtcNow < _state._keyStates(iKey).dWrite Then
                                        _state._keyStates(iKey).Mode = EnumMessage.Demo_ExpireProduct
                                        If String.IsNullOrEmpty(_Remote_Address) Then
                                            RaiseEvent _evChanged(iKey, AdjustKey(_state._keyStates(iKey)))
                                        Else
                                            bResend = True
                                        End If
                                    End If
                                End If
                                ' Later tests in this group still run after a downgrade, but they
                                ' only set the mode again and publish again.
                                If Not _state._keyStates(iKey).dExpireProduct = Nothing Then
                                    If _state._keyStates(iKey).dExpireProduct < Date.Now Then 'Prodotto scaduto
                                        _state._keyStates(iKey).Mode = EnumMessage.Demo_ExpireProduct
                                        If String.IsNullOrEmpty(_Remote_Address) Then
                                            RaiseEvent _evChanged(iKey, AdjustKey(_state._keyStates(iKey)))
                                        Else
                                            bResend = True
                                        End If
                                    End If
                                End If
                                ' Same version rule as CheckProduct: a four-part version gives the
                                ' compared value, and an upgrade expiry that sorts before it, or a
                                ' non-numeric value, downgrades the group.
                                If Not _state._keyStates(iKey).dExpireUpgrade = Nothing Then
                                    sVersione = String.Empty
                                    If Not String.IsNullOrEmpty(_Application_Version) Then
                                        bCheckVersion = True
                                        Versione_Applicativa = _Application_Version.Split("."c)
                                        If Versione_Applicativa.Length() = 4 Then
                                            sVersione = StringTable.ee(-470202914) & Versione_Applicativa(1) & Versione_Applicativa(2).PadLeft(4, "0"c)
                                        End If
                                    End If
                                    If bCheckVersion Then
                                        If _state._keyStates(iKey).dExpireUpgrade.ToString(StringTable.ee(-470202969)).CompareTo(sVersione) = -1 OrElse Not StringExt.IsNumeric(sVersione) Then 'Data update scaduta
                                            _state._keyStates(iKey).Mode = EnumMessage.Demo_ExpireUpgrade
                                            If String.IsNullOrEmpty(_Remote_Address) Then
                                                RaiseEvent _evChanged(iKey, AdjustKey(_state._keyStates(iKey)))
                                            Else
                                                bResend = True
                                            End If
                                        End If
                                    End If
                                End If
                                ' Runs only for groups still Normal after the tests above.
                                If bCheckEx Then
                                    Select Case _state._keyStates(iKey).Mode
                                        Case EnumMessage.Normal
                                            Try

                                                ' Compares the published expiry as of yesterday with
                                                ' today's; with an expiry 16 days after yesterday,
                                                ' yesterday's copy shows the far-future date and
                                                ' today's copy (15 days) the real one, so the change
                                                ' is published.
                                                Dim oBefore As S_Key = AdjustKey(_state._keyStates(iKey), Date.Now.AddDays(-1))
                                                Dim oNow As S_Key = AdjustKey(_state._keyStates(iKey))

                                                ' Only the date parts are compared, so a change of
                                                ' iDaysExpireProduct alone does not publish
                                                ' anything.
                                                If Date.Compare(oBefore.dExpireProduct.Date, oNow.dExpireProduct.Date) <> 0 Then
                                                    If String.IsNullOrEmpty(_Remote_Address) Then
                                                        RaiseEvent _evChanged(iKey, oNow)
                                                    Else
                                                        bResend = True
                                                    End If
                                                End If
                                            Catch

                                            End Try
                                    End Select
                                End If
                        End Select
                    End If
                Next

                ' Queued refreshes recompute from the products, so with a remote address the
                ' published result comes from RefreshKeys, not from the downgraded stored states.
                If bResend Then
                    _state._pendingRefresh = True
                End If
            Catch

            End Try
            Versione_Applicativa = Nothing
            sVersione = Nothing
        End Sub

        ''' <summary>
        ''' Records whether a seat was granted and the remote licence that came with it;
        ''' SelectProduct uses its Remote name to restrict eligible products.
        ''' </summary>
        Private Sub Remote_Added(sender As Object, bExist As Boolean, oKey As S_Key, sUser As String)
            _state._remoteActive = bExist
            _state._remoteKey = oKey
        End Sub

        ''' <summary>
        ''' Same rule as HwKey_Changed: refresh at once without a remote address, otherwise queue it
        ''' for the timer.
        ''' </summary>
        Private Sub Remote_Changed(sender As Object, oKey As S_Key, sUsername As String)
            If String.IsNullOrEmpty(_Remote_Address) Then
                RefreshKeys()
            Else
                _state._pendingRefresh = True
            End If
        End Sub

        ''' <summary>
        ''' Forwards the remote client's log text to listeners of _evLog.
        ''' </summary>
        Private Sub Remote_Log(sender As Object, Value As String)
            RaiseEvent _evLog(Value)
        End Sub
    End Class
End Namespace
