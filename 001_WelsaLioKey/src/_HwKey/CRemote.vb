Imports WelsaLio._String.modString
Imports WelsaLio._Misc.modMiscellaneous
Imports WelsaLio._Date.modDate

Namespace _HwKey
  Partial Public Class CRemote
    '//- Inicio - Creacion de Threads
    Private Structure WorkerState
      ''' <summary>
      ''' Set True by CreateWorker before the thread starts and cleared by StopWorker. The worker's
      ''' Do...Loop checks it after each pass, and _Start returns early while it is True, so only
      ''' one worker thread exists at a time.
      ''' </summary>
      Dim _isRunning As Boolean
      ''' <summary>
      ''' Built, but not started, by CreateWorker. _Start starts it, and StopWorker joins it and
      ''' then sets it to Nothing, so every restart builds a new thread.
      ''' </summary>
      Dim _thread As Threading.Thread
    End Structure
    ''' <summary>
    ''' WorkerState is a structure held in a field, so its members are changed in place through
    ''' _worker, including inside the With block of CreateWorker.
    ''' </summary>
    Private _worker As WorkerState
    '//- Fin - Creacion de Threads

#Region "Events, Enumerators and Structures"
    ''' <summary>
    ''' Raised with True once per (re)connect of the send socket, as soon as at least one remote is
    ''' known. Raised with False when _TimeoutSend ms pass after the first sync with no remote
    ''' known. A subscriber can therefore see False first and True later.
    ''' </summary>
    Public Event _evExist(ByVal sender As Object, ByVal bValue As Boolean)
    ''' <summary>
    ''' Raised with False and an empty key when a cycle over the remotes ends without acceptance, or
    ''' when the accepted remote expires. Raised from a "value" reply with the acceptance flag, the
    ''' parsed key and the raw reply text.
    ''' </summary>
    Public Event _evAdded(ByVal sender As Object, ByVal bValue As Boolean, ByVal Value As CCheckKey.S_Key, ByVal ValueAux As String)
    ''' <summary>
    ''' Raised only by "uptodate" replies, and only when the parsed key differs from the key stored
    ''' for that remote.
    ''' </summary>
    Public Event _evChanged(ByVal sender As Object, ByVal Value As CCheckKey.S_Key, ByVal ValueAux As String)

    Public Event _evLog(ByVal sender As Object, ByVal Value As String)

    ''' <summary>
    ''' State shared between the worker thread, the public _Add/_Remove calls and the UDP receive
    ''' handlers; none of it is locked.
    ''' </summary>
    Private Structure MonitorState
      ''' <summary>
      ''' _Start sets Running, and the loop's next pass moves it to Connected, where it stays while
      ''' the worker runs.
      ''' </summary>
      Dim _phase As WorkerPhase
      ''' <summary>
      ''' Time of the last periodic SendSync or of the last request SendNext sent. The worker
      ''' resyncs only after 5000 ms have passed since then.
      ''' </summary>
      Dim _lastCheck As Date
      ''' <summary>
      ''' Cursor into _remoteEntries for the remote currently asked to take the product; -1 means
      ''' none. SendNext increments it before use, so -1 leads to entry 0.
      ''' </summary>
      Dim _currentIndex As Integer
      ''' <summary>
      ''' Machine name of the remote that answered the last "value" reply. The sweep compares it
      ''' case-insensitively with expiring entries to detect loss of that remote.
      ''' </summary>
      Dim _currentUser As String
      ''' <summary>
      ''' The add request as built by _Add, without port or value lines. SendNext replays it to each
      ''' following remote and appends those lines per send.
      ''' </summary>
      Dim _lastMessage As String
      ''' <summary>
      ''' Product from the last _Add, cleared by _Remove. While it is empty, SendValueRequest sends
      ''' nothing.
      ''' </summary>
      Dim _productName As String
    End Structure

    ''' <summary>
    ''' One remote found through an "exist" reply. It is a structure, so every update copies the
    ''' entry out of the list, changes the copy and writes it back at the same index.
    ''' </summary>
    Friend Structure RemoteEntry
      ''' <summary>
      ''' Renewed by every "exist", "value", "uptodate" or "writedone" reply whose code matches
      ''' _address. The sweep removes the entry once 15000 ms pass without one.
      ''' </summary>
      Dim _lastSeen As Date
      ''' <summary>
      ''' Last time the sweep sent SendKeyRequest for this entry. It starts at the default date, so
      ''' a new entry gets a key request on the first sweep.
      ''' </summary>
      Dim _lastRefresh As Date
      ''' <summary>
      ''' Last time the sweep sent SendValueRequest. It is checked only when the key request is not
      ''' due, so at most one of the two goes out per entry per sweep.
      ''' </summary>
      Dim _lastKeepAlive As Date
      ''' <summary>
      ''' The "code" argument of the remote's reply. It is the lookup key for FindIndex (exact,
      ''' case-sensitive match) and is sent back as "value=" to address that remote.
      ''' </summary>
      Dim _address As String
      ''' <summary>
      ''' Filled from the "product" argument of the "exist" reply. It becomes Remote in keys
      ''' reported for this entry and is matched against _currentUser.
      ''' </summary>
      Dim _machineName As String
      ''' <summary>
      ''' Stored by a "value" reply and compared by "uptodate" replies. It is set to Nothing when
      ''' the add cycle times out while the cursor sits on this entry.
      ''' </summary>
      Dim _keyInfo As CCheckKey.S_Key
      ''' <summary>
      ''' Nothing until a "writedone" reply rebuilds it. Read by _MaxKey and _Product.
      ''' </summary>
      Dim _products() As CCheckKey.S_Product
    End Structure

#End Region   'Events, Enumerators and Structures

#Region "Variables"
    ''' <summary>
    ''' The send socket connects to this address on port 29008. The worker compares it each pass and
    ''' reconnects when it changes.
    ''' </summary>
    Private _serverAddress As String = String.Empty
    ''' <summary>
    ''' Milliseconds to wait for a reply before the add cycle moves on. It is also the delay before
    ''' _evExist(False).
    ''' </summary>
    Private _sendTimeout As Long = 3000
    ''' <summary>
    ''' Sent as "Sync" plus this value in every request. Replies whose id argument differs are
    ''' ignored. _Add and _Remove generate it from the product and a GUID when empty.
    ''' </summary>
    Private _clientIdentifier As String = String.Empty
    ''' <summary>
    ''' Expected as four dot-separated parts, of which IsUpgradeValid uses only the second and
    ''' third.
    ''' </summary>
    Private _appVersion As String = String.Empty

    ''' <summary>
    ''' Restarted by every SendNext and reset by a "value" reply or at the end of a cycle. The
    ''' worker treats an elapsed time of at least _TimeoutSend as "no answer, try the next remote".
    ''' </summary>
    Private _sendTimer As New Stopwatch

    Private _monitor As MonitorState

    ''' <summary>
    ''' Created by _Init and connected by the worker to _Address:29008. Replies arriving on it also
    ''' go to ProcessReceived.
    ''' </summary>
    Private WithEvents _udpSend As _Udp.CSend
    ''' <summary>
    ''' Local listener bound by the worker to a port from 29100 to 29500. Its port goes into the
    ''' "port=" line of every request.
    ''' </summary>
    Private WithEvents _udpReceive As _Udp.CReceive

    ''' <summary>
    ''' Written by the worker thread and by the receive handlers; indexes held in
    ''' _monitor._currentIndex must be adjusted whenever entries are removed.
    ''' </summary>
    Friend _remoteEntries As New List(Of RemoteEntry)

#End Region   'Variables

#Region "Account"
    ''' <summary>
    ''' A change is seen by the worker on its next pass (about 30 ms), which reconnects the send
    ''' socket and sends a new sync.
    ''' </summary>
    Public Property _Address() As String
      Get
        Return _serverAddress
      End Get
      Set(ByVal value As String)
        _serverAddress = value
      End Set
    End Property
    ''' <summary>
    ''' Milliseconds; used both for the per-remote reply wait and for the _evExist(False) delay.
    ''' </summary>
    Public Property _TimeoutSend() As Long
      Get
        Return _sendTimeout
      End Get
      Set(ByVal value As Long)
        _sendTimeout = value
      End Set
    End Property
    ''' <summary>
    ''' Set it before _Add or _Remove to keep a fixed identity; otherwise the first of those calls
    ''' creates one.
    ''' </summary>
    Public Property ClientId() As String
      Get
        Return _clientIdentifier
      End Get
      Set(ByVal value As String)
        _clientIdentifier = value
      End Set
    End Property
    ''' <summary>
    ''' Only read by IsUpgradeValid; when empty, every upgrade counts as valid.
    ''' </summary>
    Public Property _Application_Version() As String
      Get
        Return _appVersion
      End Get
      Set(ByVal value As String)
        _appVersion = value
      End Set
    End Property
    ''' <summary>
    ''' Valid iRemote arguments for _MaxKey and _Product run from 0 to this count minus one.
    ''' </summary>
    Public ReadOnly Property _MaxRemote() As Integer
      Get
        Dim f_i_Res As Integer = 0
        f_i_Res = _remoteEntries.Count
        Return f_i_Res
      End Get
    End Property
    ''' <summary>
    ''' Starts at -1 and keeps the largest iKey among the remote's products, so a remote with no
    ''' "writedone" data yields -1. Example: iKey values 0, 2, 1 give 2. An iRemote outside the list
    ''' throws from the List indexer.
    ''' </summary>
    Public ReadOnly Property _MaxKey(ByVal iRemote As Integer) As Integer
      Get
        Dim f_i_Res As Integer = 0
        f_i_Res = -1
        If _remoteEntries(iRemote)._products IsNot Nothing Then
          For f_i As Integer = 0 To _remoteEntries(iRemote)._products.Length - 1
            f_i_Res = Math.Max(f_i_Res, _remoteEntries(iRemote)._products(f_i).iKey)
          Next
        End If
        Return f_i_Res
      End Get
    End Property
    ''' <summary>
    ''' Returns the first product whose iKey and product key both match, or Nothing when none does.
    ''' An exception inside, such as an out-of-range iRemote, is caught and also yields Nothing.
    ''' </summary>
    Public ReadOnly Property _Product(ByVal iRemote As Integer, ByVal iKey As Integer, ByVal iProduct As CHwKey.EnumKeyProducts) As CCheckKey.S_Product
      Get
        Dim f_Product As CCheckKey.S_Product = Nothing
        f_Product = Nothing
        Try
          If _remoteEntries(iRemote)._products IsNot Nothing Then
            For f_i As Integer = 0 To _remoteEntries(iRemote)._products.Length - 1
              If _remoteEntries(iRemote)._products(f_i).iKey = iKey AndAlso _remoteEntries(iRemote)._products(f_i).oProduct.Key = iProduct Then
                f_Product = _remoteEntries(iRemote)._products(f_i)
                Exit For
              End If
            Next
          End If
        Catch
        End Try
        Return f_Product
      End Get
    End Property
#End Region   'Account

#Region "Members of _Remote Class"
    ''' <summary>
    ''' Creates each socket only when missing, so repeated calls from _Start keep existing sockets
    ''' and their event wiring.
    ''' </summary>
    Public Sub _Init()
      If _udpSend Is Nothing Then _udpSend = New _Udp.CSend
      If _udpReceive Is Nothing Then _udpReceive = New _Udp.CReceive
    End Sub
    ''' <summary>
    ''' Each socket is disconnected and disposed in its own Try, so a failure on the listener still
    ''' lets the send socket close. Afterwards the sockets are Nothing until _Init runs again.
    ''' </summary>
    Public Sub _DeInit()
      Try
        _udpReceive._Disconnect()
        _udpReceive.Dispose()
        _udpReceive = Nothing
      Catch
      End Try
      Try
        _udpSend._Disconnect()
        _udpSend.Dispose()
        _udpSend = Nothing
      Catch
      End Try
    End Sub
    ''' <summary>
    ''' Stops the thread before tearing down the sockets, so the loop is no longer using them when
    ''' they are set to Nothing.
    ''' </summary>
    Public Sub _Dispose()
      Try
        Me._Stop()
        Me._DeInit()
      Catch
      End Try
    End Sub
    ''' <summary>
    ''' Order matters: sockets exist before the thread can touch them, and the phase is set to
    ''' Running before Start so the first pass resets the remembered address and forces a fresh
    ''' connect.
    ''' </summary>
    Public Sub _Start()
      '//- Verificamos si se esta ejecutando el modulo.
      If _worker._isRunning = True Then Return
      Me._Init()
      '//- Verificamos si se configuro el puerto.
      If Me.CreateWorker() = False Then Return
      '//- Creamos thread.
      If _worker._thread.IsAlive = False Then
        ' Running makes the first pass clear the remembered address, so the Connected branch
        ' always reconnects and resends the sync.
        _monitor._phase = WorkerPhase.Running
        _worker._thread.Start()
      End If
    End Sub
    ''' <summary>
    ''' Blocks until the worker finishes its current pass and 30 ms sleep, except when called on the
    ''' worker thread itself.
    ''' </summary>
    Public Sub _Stop()
      Me.StopWorker()
    End Sub

    ''' <summary>
    ''' Builds the thread without starting it. Returns True also when a worker is already running,
    ''' and False only when building the thread throws.
    ''' </summary>
    Private Function CreateWorker() _
            As Boolean
      Dim functionReturnValue As Boolean = False
      Dim f_b_Res As Boolean = False

      Try

        '//- Entramos al thread solo si esta apagado.
        If _worker._isRunning = False Then
          With _worker
            ' Each pass of this loop runs one step of a small state machine. Running only moves to
            ' Connected. Connected keeps both sockets up, drives discovery and the add cycle over
            ' _remoteEntries, and every 2500 ms sweeps entries for expiry and refresh requests.
            ._thread = New Threading.Thread(Sub()

                                              '//- Declaramos variables del thread.
                                              Dim f_i_Port As Int32 = 0
                                              Dim f_i As Int32

                                              Dim f_Account As RemoteEntry

                                              '//- Variable que controla el encendido o apagado del server.
                                              Dim f_b_Value As String = String.Empty
                                              ' Set on each reconnect so that the first pass with
                                              ' both sockets connected sends a sync and starts the
                                              ' exist timer.
                                              Dim f_b_Connect As Boolean = False
                                              ' Pending _evExist(True), cleared once it is raised,
                                              ' so it fires at most once per reconnect.
                                              Dim f_b_Exist As Boolean = False

                                              ' Lets the add cycle start once after a reconnect
                                              ' even though _sendTimer is idle; cleared after that
                                              ' first check.
                                              Dim f_b_ReadQuery As Boolean = False

                                              Dim f_s_User As String = String.Empty

                                              Dim f_tmr_Send As New Stopwatch   'Controla el tiempo de espera al enviar el mensaje

                                              ' Paces the expiry and refresh sweep to once per
                                              ' 2500 ms. It is not running on the first pass, so
                                              ' the first sweep happens at once.
                                              Dim f_tmr_Rebuilt As New Stopwatch

                                              Do
                                                Select Case _monitor._phase
                                                  Case WorkerPhase.Running

                                                    '//- Seteamos se inicio el server.
                                                    _monitor._phase = WorkerPhase.Connected
                                                    ' Clearing this makes the next pass reconnect even
                                                    ' when the send socket still reports connected.
                                                    f_b_Value = String.Empty

                                                  Case WorkerPhase.Connected

                                                    '//- Conectamos el server.
                                                    If _udpSend._IsConnected = False OrElse f_b_Value <> _Address Then

                                                      ' Disconnect errors are ignored because the socket
                                                      ' may never have been opened.
                                                      Try
                                                        _udpSend._Disconnect()
                                                      Catch
                                                      End Try

                                                      '//- Pasamos el valor del server.
                                                      f_b_Value = _Address

                                                      '//- Start Server.
                                                      Try
                                                        ' A failed connect is caught and retried on the next
                                                        ' pass, since _IsConnected stays False.
                                                        _udpSend._Connect(_Address, 29008, False)
                                                      Catch
                                                      End Try

                                                      ' Every connect attempt re-arms the initial sync,
                                                      ' the exist event, the cursor and the one-time
                                                      ' add-cycle start.
                                                      f_b_Connect = True
                                                      f_b_Exist = True
                                                      _monitor._currentIndex = -1
                                                      f_b_ReadQuery = True

                                                    End If

                                                    '//- Verificamos si no esta conectado el server.
                                                    If _udpReceive._IsConnected = False Then

                                                      '//- Verificamos si esta fuera de rango el puerto.
                                                      If f_i_Port < 29100 OrElse f_i_Port >= 29500 Then
                                                        '//- Asignamos el puerto por defecto ( 29100 ).
                                                        f_i_Port = 29100
                                                      Else
                                                        '//- Incrementamos el puerto para aumentar la conexion de host.
                                                        f_i_Port += 1
                                                      End If

                                                      '//- Start Server.
                                                      Try
                                                        ' A failed bind is caught; the next pass moves to
                                                        ' the next port in the range.
                                                        _udpReceive._Connect(f_i_Port)
                                                      Catch
                                                      End Try

                                                    End If

                                                    ' Requests are sent only with both sockets
                                                    ' connected, because each carries the listener's
                                                    ' port and the send socket's local address.
                                                    If _udpSend._IsConnected = True AndAlso _udpReceive._IsConnected Then
                                                      If f_b_Connect Then
                                                        f_b_Connect = False
                                                        ' Discovery request; remotes answer with "exist"
                                                        ' replies that fill _remoteEntries.
                                                        Me.SendSync()
                                                        f_tmr_Send.Restart()
                                                      End If
                                                      ' After _TimeoutSend ms with no remote known,
                                                      ' _evExist(False) is raised. Reset also stops the
                                                      ' stopwatch, so its elapsed time stays 0 and this
                                                      ' fires once per reconnect.
                                                      If f_tmr_Send.ElapsedMilliseconds >= _TimeoutSend Then
                                                        f_tmr_Send.Reset()
                                                        If _remoteEntries.Count = 0 Then RaiseEvent _evExist(Me, False)
                                                      End If

                                                      '//- Exist
                                                      If f_b_Exist AndAlso _remoteEntries.Count > 0 Then
                                                        f_b_Exist = False
                                                        RaiseEvent _evExist(Me, True)
                                                      End If

                                                      '//- Start Sending
                                                      If (f_b_ReadQuery AndAlso _sendTimer.IsRunning = False) OrElse _sendTimer.ElapsedMilliseconds >= _TimeoutSend Then

                                                        '//- Si estamos en un "next" lo quitamos de la lista, para que no reenvie.
                                                        If _monitor._currentIndex >= 0 AndAlso _monitor._currentIndex < _remoteEntries.Count Then
                                                          f_Account = _remoteEntries(_monitor._currentIndex)
                                                          f_Account._keyInfo = Nothing
                                                          _remoteEntries(_monitor._currentIndex) = f_Account
                                                        End If

                                                        '//- Add, Remove, Values.
                                                        If (f_b_ReadQuery AndAlso _monitor._currentIndex = -1) OrElse _monitor._currentIndex >= 0 Then

                                                          ' Moves on while a later remote exists. Example with
                                                          ' 3 entries: cursor 1 gives 1 < 2, so SendNext
                                                          ' targets entry 2; cursor 2 ends the cycle; with 0
                                                          ' entries and cursor -1, -1 < -1 is false and the
                                                          ' cycle ends at once.
                                                          If _monitor._currentIndex < _remoteEntries.Count - 1 Then

                                                            f_s_User = _monitor._lastMessage
                                                            Me.SendNext(f_s_User)

                                                          Else
                                                            ' End of a cycle without acceptance: subscribers get
                                                            ' False, and the timer is reset so the timeout
                                                            ' branch stays quiet until the next SendNext.
                                                            _monitor._currentIndex = -1
                                                            _monitor._currentUser = String.Empty
                                                            RaiseEvent _evAdded(Me, False, Nothing, String.Empty)
                                                            _sendTimer.Reset()
                                                          End If
                                                        Else
                                                          _monitor._currentIndex = -1
                                                          _monitor._currentUser = String.Empty
                                                          RaiseEvent _evAdded(Me, False, Nothing, String.Empty)
                                                          _sendTimer.Reset()
                                                        End If
                                                        ' After this only SendNext timeouts or a new _Add
                                                        ' drive the cycle, until the next reconnect.
                                                        f_b_ReadQuery = False
                                                      End If

                                                      ' Resync every 5000 ms while remotes are known, so
                                                      ' their "exist" replies keep _lastSeen fresh.
                                                      ' SendNext also moves _lastCheck, which postpones
                                                      ' this during an add cycle.
                                                      If _remoteEntries.Count > 0 AndAlso _ElapsedMilliseconds(_monitor._lastCheck, Date.UtcNow) >= 5000 Then
                                                        _monitor._lastCheck = Date.UtcNow
                                                        Me.SendSync()
                                                      End If

                                                    End If

                                                    If f_tmr_Rebuilt.IsRunning = False OrElse f_tmr_Rebuilt.ElapsedMilliseconds >= 2500 Then

                                                      Try
                                                        ' Walks backwards so RemoveAt does not shift entries
                                                        ' not yet visited.
                                                        For f_i = _remoteEntries.Count - 1 To 0 Step -1

                                                          '//- Verificamos el tiempo de vida.
                                                          If _ElapsedMilliseconds(_remoteEntries(f_i)._lastSeen, Date.UtcNow) >= 15000 Then

                                                            '//- Verificamos si esta en el current.
                                                            If String.Compare(_monitor._currentUser, _remoteEntries(f_i)._machineName, StringComparison.OrdinalIgnoreCase) = 0 Then
                                                              _monitor._currentIndex = -1
                                                              _monitor._currentUser = String.Empty
                                                              RaiseEvent _evAdded(Me, False, Nothing, String.Empty)
                                                            End If

                                                            '//- Verificamos el cursor.
                                                            If f_i < _monitor._currentIndex Then
                                                              _monitor._currentIndex -= 1
                                                            End If

                                                            _remoteEntries.RemoveAt(f_i)

                                                          Else
                                                            '//- Verificamos el reenvio de ID.
                                                            If _ElapsedMilliseconds(_remoteEntries(f_i)._lastRefresh, Date.UtcNow) >= 5000 Then
                                                              f_Account = _remoteEntries(f_i)
                                                              ' SendKeyRequest gets a copy; the new timestamp is
                                                              ' kept only because the copy is written back.
                                                              Me.SendKeyRequest(f_Account)
                                                              f_Account._lastRefresh = Date.UtcNow
                                                              _remoteEntries(f_i) = f_Account

                                                            Else
                                                              '//- Verificamos el reenvio de VALUE.
                                                              If _ElapsedMilliseconds(_remoteEntries(f_i)._lastKeepAlive, Date.UtcNow) >= 5000 Then
                                                                f_Account = _remoteEntries(f_i)
                                                                ' The timestamp advances even when SendValueRequest
                                                                ' sends nothing for lack of a product.
                                                                Me.SendValueRequest(f_Account)
                                                                f_Account._lastKeepAlive = Date.UtcNow
                                                                _remoteEntries(f_i) = f_Account

                                                              End If

                                                            End If
                                                          End If

                                                        Next
                                                      Catch
                                                      End Try

                                                      ' Restarted even if the sweep threw, so the next
                                                      ' sweep is at least 2500 ms away.
                                                      f_tmr_Rebuilt.Restart()

                                                    End If

                                                End Select

                                                ' Paces the loop and bounds how long StopWorker's
                                                ' Join waits after the flag is cleared.
                                                Threading.Thread.Sleep(30)

                                              Loop While _worker._isRunning

                                            End Sub)
            '//- Verificamos si el thread es background
            ._thread.IsBackground = True
            ' The loop condition is checked only after a pass, so this must be True before the
            ' thread starts or it would stop after one pass.
            ._isRunning = True
          End With

        End If

        '//- Retornamos el valor true en esta funcion.
        f_b_Res = True

      Catch
      End Try

      functionReturnValue = f_b_Res

      Return functionReturnValue
    End Function
    ''' <summary>
    ''' Clearing the flag ends the loop after its current pass. Join is skipped on the worker
    ''' thread, for example when a handler of an event raised by the loop calls _Stop, because a
    ''' thread cannot wait for itself. _thread is cleared so the next _Start builds a new one.
    ''' </summary>
    Private Sub StopWorker()
      Try
        If _worker._isRunning = True Then
          _worker._isRunning = False
          If _worker._thread IsNot Threading.Thread.CurrentThread Then _worker._thread.Join()
        End If
      Catch
      End Try
      _worker._thread = Nothing
    End Sub
    ''' <summary>
    ''' Carries the same per-pass steps as the lambda built in CreateWorker, with the same timers,
    ''' port range and 30 ms sleep; its Do...Loop has no condition of its own.
    ''' </summary>
    Private Sub MonitorLoop()

      '//- Declaramos variables del thread.
      Dim f_i_Port As Int32 = 0
      Dim f_i As Int32

      Dim f_Account As RemoteEntry

      '//- Variable que controla el encendido o apagado del server.
      Dim f_b_Value As String = String.Empty
      Dim f_b_Connect As Boolean = False
      Dim f_b_Exist As Boolean = False

      Dim f_b_ReadQuery As Boolean = False

      Dim f_s_User As String = String.Empty

      Dim f_tmr_Send As New Stopwatch   'Controla el tiempo de espera al enviar el mensaje

      Dim f_tmr_Rebuilt As New Stopwatch

      Do
        ' Running moves straight to Connected; all network work happens in the Connected case.
        Select Case _monitor._phase
          Case WorkerPhase.Running

            '//- Seteamos se inicio el server.
            _monitor._phase = WorkerPhase.Connected
            f_b_Value = String.Empty

          Case WorkerPhase.Connected

            '//- Conectamos el server.
            If _udpSend._IsConnected = False OrElse f_b_Value <> _Address Then

              Try
                _udpSend._Disconnect()
              Catch
              End Try

              '//- Pasamos el valor del server.
              f_b_Value = _Address

              '//- Start Server.
              Try
                ' Same fixed remote port 29008 as the worker lambda; failure leaves _IsConnected
                ' False for a retry next pass.
                _udpSend._Connect(_Address, 29008, False)
              Catch
              End Try

              f_b_Connect = True
              f_b_Exist = True
              _monitor._currentIndex = -1
              f_b_ReadQuery = True

            End If

            '//- Verificamos si no esta conectado el server.
            If _udpReceive._IsConnected = False Then

              '//- Verificamos si esta fuera de rango el puerto.
              If f_i_Port < 29100 OrElse f_i_Port >= 29500 Then
                '//- Asignamos el puerto por defecto ( 29100 ).
                f_i_Port = 29100
              Else
                '//- Incrementamos el puerto para aumentar la conexion de host.
                f_i_Port += 1
              End If

              '//- Start Server.
              Try
                _udpReceive._Connect(f_i_Port)
              Catch
              End Try

            End If

            If _udpSend._IsConnected = True AndAlso _udpReceive._IsConnected Then
              If f_b_Connect Then
                f_b_Connect = False
                Me.SendSync()
                f_tmr_Send.Restart()
              End If
              If f_tmr_Send.ElapsedMilliseconds >= _TimeoutSend Then
                f_tmr_Send.Reset()
                If _remoteEntries.Count = 0 Then RaiseEvent _evExist(Me, False)
              End If

              '//- Exist
              If f_b_Exist AndAlso _remoteEntries.Count > 0 Then
                f_b_Exist = False
                RaiseEvent _evExist(Me, True)
              End If

              '//- Start Sending
              If (f_b_ReadQuery AndAlso _sendTimer.IsRunning = False) OrElse _sendTimer.ElapsedMilliseconds >= _TimeoutSend Then

                '//- Si estamos en un "next" lo quitamos de la lista, para que no reenvie.
                If _monitor._currentIndex >= 0 AndAlso _monitor._currentIndex < _remoteEntries.Count Then
                  f_Account = _remoteEntries(_monitor._currentIndex)
                  f_Account._keyInfo = Nothing
                  _remoteEntries(_monitor._currentIndex) = f_Account
                End If

                '//- Add, Remove, Values.
                If (f_b_ReadQuery AndAlso _monitor._currentIndex = -1) OrElse _monitor._currentIndex >= 0 Then

                  If _monitor._currentIndex < _remoteEntries.Count - 1 Then

                    f_s_User = _monitor._lastMessage
                    Me.SendNext(f_s_User)

                  Else
                    _monitor._currentIndex = -1
                    _monitor._currentUser = String.Empty
                    RaiseEvent _evAdded(Me, False, Nothing, String.Empty)
                    _sendTimer.Reset()
                  End If
                Else
                  _monitor._currentIndex = -1
                  _monitor._currentUser = String.Empty
                  RaiseEvent _evAdded(Me, False, Nothing, String.Empty)
                  _sendTimer.Reset()
                End If
                f_b_ReadQuery = False
              End If

              If _remoteEntries.Count > 0 AndAlso _ElapsedMilliseconds(_monitor._lastCheck, Date.UtcNow) >= 5000 Then
                _monitor._lastCheck = Date.UtcNow
                Me.SendSync()
              End If

            End If

            If f_tmr_Rebuilt.IsRunning = False OrElse f_tmr_Rebuilt.ElapsedMilliseconds >= 2500 Then

              Try
                ' Backward walk so RemoveAt keeps unvisited indexes stable.
                For f_i = _remoteEntries.Count - 1 To 0 Step -1

                  '//- Verificamos el tiempo de vida.
                  If _ElapsedMilliseconds(_remoteEntries(f_i)._lastSeen, Date.UtcNow) >= 15000 Then

                    '//- Verificamos si esta en el current.
                    If String.Compare(_monitor._currentUser, _remoteEntries(f_i)._machineName, StringComparison.OrdinalIgnoreCase) = 0 Then
                      _monitor._currentIndex = -1
                      _monitor._currentUser = String.Empty
                      RaiseEvent _evAdded(Me, False, Nothing, String.Empty)
                    End If

                    '//- Verificamos el cursor.
                    If f_i < _monitor._currentIndex Then
                      _monitor._currentIndex -= 1
                    End If

                    _remoteEntries.RemoveAt(f_i)

                  Else
                    '//- Verificamos el reenvio de ID.
                    If _ElapsedMilliseconds(_remoteEntries(f_i)._lastRefresh, Date.UtcNow) >= 5000 Then
                      f_Account = _remoteEntries(f_i)
                      Me.SendKeyRequest(f_Account)
                      f_Account._lastRefresh = Date.UtcNow
                      _remoteEntries(f_i) = f_Account

                    Else
                      '//- Verificamos el reenvio de VALUE.
                      If _ElapsedMilliseconds(_remoteEntries(f_i)._lastKeepAlive, Date.UtcNow) >= 5000 Then
                        f_Account = _remoteEntries(f_i)
                        Me.SendValueRequest(f_Account)
                        f_Account._lastKeepAlive = Date.UtcNow
                        _remoteEntries(f_i) = f_Account

                      End If

                    End If
                  End If

                Next
              Catch
              End Try

              f_tmr_Rebuilt.Restart()

            End If

        End Select

        ' Same 30 ms pacing as the worker lambda.
        Threading.Thread.Sleep(30)
      Loop

    End Sub

    ''' <summary>
    ''' Discovery request carrying the client id and this machine's name. Remotes that match the id
    ''' answer with "exist" replies handled by ProcessReceived.
    ''' </summary>
    Private Sub SendSync()
      Dim f_s_Bytes As String = "<Request Id=""code"">" & _DoubleQuoteEnclose("Sync" & ClientId) &
        vbCrLf & _DoubleQuoteEnclose("code=" & Environment.MachineName)

      ' The port line pairs the listener port and the send socket's local address, joined by a
      ' quote character. It is added only while the listener is bound, since replies to it need
      ' that port.
      If _udpReceive._IsConnected Then
        f_s_Bytes &= vbCrLf & _DoubleQuoteEnclose("port=" & _udpReceive._Local.Port & """" & _udpSend._Local.Address)
      End If

      '//- Enviamos los datos.
      _udpSend._Send(f_s_Bytes)

    End Sub
    ''' <summary>
    ''' Same as the sync request but with "value=" set to the entry's code; the sweep calls it every
    ''' 5000 ms per entry.
    ''' </summary>
    Private Sub SendKeyRequest(ByVal entry As RemoteEntry)
      Dim f_s_Bytes As String = "<Request Id=""code"">" & _DoubleQuoteEnclose("Sync" & ClientId) &
        vbCrLf & _DoubleQuoteEnclose("value=" & entry._address) &
        vbCrLf & _DoubleQuoteEnclose("code=" & Environment.MachineName)

      If _udpReceive._IsConnected Then
        f_s_Bytes &= vbCrLf & _DoubleQuoteEnclose("port=" & _udpReceive._Local.Port & """" & _udpSend._Local.Address)
      End If

      '//- Enviamos los datos.
      _udpSend._Send(f_s_Bytes)

    End Sub
    ''' <summary>
    ''' Adds the product from the last _Add; sends nothing before _Add or after _Remove has cleared
    ''' the product.
    ''' </summary>
    Private Sub SendValueRequest(ByVal entry As RemoteEntry)
      If String.IsNullOrEmpty(_monitor._productName) Then Exit Sub

      Dim f_s_Bytes As String = "<Request Id=""value"">" & _DoubleQuoteEnclose("Sync" & ClientId) &
        vbCrLf & _DoubleQuoteEnclose("value=" & entry._address) &
        vbCrLf & _DoubleQuoteEnclose("code=" & Environment.MachineName)

      f_s_Bytes &= vbCrLf & _DoubleQuoteEnclose("product=" & _monitor._productName)

      If _udpReceive._IsConnected Then
        f_s_Bytes &= vbCrLf & _DoubleQuoteEnclose("port=" & _udpReceive._Local.Port & """" & _udpSend._Local.Address)
      End If

      '//- Enviamos los datos.
      _udpSend._Send(f_s_Bytes)

    End Sub

    Public Sub _Add(ByVal ProductStr As String)
      Me._Add(ProductStr, String.Empty)
    End Sub
    ''' <summary>
    ''' Builds the add request, keeps it as _lastMessage for replay to each remote in turn, and
    ''' resets the cursor so SendNext starts at entry 0. A missing ClientId becomes the product, a
    ''' dash and a GUID from _Guid_Get.
    ''' </summary>
    Public Sub _Add(ByVal ProductStr As String, ByVal User As String)
      Dim f_s_Bytes As String = String.Empty

      '//- Asignamos el ID si esta vacio.
      If String.IsNullOrEmpty(Me.ClientId) Then Me.ClientId = ProductStr & "-" & _Guid_Get()

      f_s_Bytes = "<Request Id=""add"">" & _DoubleQuoteEnclose("Sync" & ClientId) &
        vbCrLf & _DoubleQuoteEnclose("code=" & Environment.MachineName)

      f_s_Bytes &= vbCrLf & _DoubleQuoteEnclose("product=" & ProductStr)

      ' The user line is included only for a non-empty User, which the one-argument overload never
      ' passes.
      If String.IsNullOrEmpty(User) = False Then
        f_s_Bytes &= vbCrLf & _DoubleQuoteEnclose("user=" & User)
      End If

      _monitor._lastMessage = f_s_Bytes
      ' Setting the product also enables the sweep's value requests.
      _monitor._productName = ProductStr
      _monitor._currentIndex = -1
      ' With no remote known or a socket down, nothing goes out, but _sendTimer still restarts.
      ' The worker's timeout path then ends the cycle with _evAdded(False).
      Me.SendNext(f_s_Bytes)

    End Sub
    ''' <summary>
    ''' Advances the cursor, appends the port line and "value=" for that remote's code, and sends.
    ''' Past the last entry it sends nothing and sets the cursor back to -1.
    ''' </summary>
    Private Sub SendNext(ByVal message As String)

      Try

        If _udpSend._IsConnected AndAlso _udpReceive._IsConnected Then

          Dim f_s_Bytes As String = message
          ' Stored before the per-send lines are appended, so each replay starts from the bare
          ' request.
          _monitor._lastMessage = f_s_Bytes

          If _udpReceive._IsConnected Then
            f_s_Bytes &= vbCrLf & _DoubleQuoteEnclose("port=" & _udpReceive._Local.Port & """" & _udpSend._Local.Address)
          End If

          ' Example with 3 entries: -1 becomes 0 and the first remote is asked; from 2 it becomes
          ' 3, out of range, so the cursor returns to -1.
          _monitor._currentIndex += 1
          If _monitor._currentIndex >= 0 AndAlso _monitor._currentIndex < _remoteEntries.Count Then
            f_s_Bytes &= vbCrLf & _DoubleQuoteEnclose("value=" & _remoteEntries(_monitor._currentIndex)._address)
            ' Postpones the worker's periodic SendSync by 5000 ms while a remote is being asked.
            _monitor._lastCheck = Date.UtcNow
            _udpSend._Send(f_s_Bytes)
          Else
            _monitor._currentIndex = -1
          End If

        End If

        ' Restarted even when nothing was sent, so a timeout still follows and ends the cycle.
        _sendTimer.Restart()
      Catch
      End Try

    End Sub
    ''' <summary>
    ''' The remove request carries no product line and goes out only while the send socket is
    ''' connected. _productName is cleared in every case, which stops value requests. _udpSend must
    ''' already exist (after _Init or _Start).
    ''' </summary>
    Public Sub _Remove(ByVal ProductStr As String)

      '//- Asignamos el ID si esta vacio.
      If String.IsNullOrEmpty(Me.ClientId) Then Me.ClientId = ProductStr & "-" & _Guid_Get()

      If _udpSend._IsConnected Then
        Dim f_s_Bytes As String = "<Request Id=""remove"">" & _DoubleQuoteEnclose("Sync" & ClientId) &
          vbCrLf & _DoubleQuoteEnclose("code=" & Environment.MachineName)

        '//- Enviamos los datos.
        _udpSend._Send(f_s_Bytes)
      End If

      _monitor._productName = String.Empty

    End Sub

    ''' <summary>
    ''' Replies on the send socket take the same path as those on the listener.
    ''' </summary>
    Private Sub OnSendDataReceived(ByVal source As String, ByVal data As _Udp.CSend.S_ReceiveData) Handles _udpSend._evReceived
      Me.ProcessReceived(data)
    End Sub
    ''' <summary>
    ''' Copies Sender and Value into CSend's data type so ProcessReceived handles a single type.
    ''' </summary>
    Private Sub OnReceiveDataReceived(ByVal source As String, ByVal data As _Udp.CReceive.S_ReceiveData) Handles _udpReceive._evReceived
      Dim f_s_Receive As _Udp.CSend.S_ReceiveData = Nothing
      f_s_Receive.Sender = data.Sender
      f_s_Receive.Value = data.Value
      '//- Procesamos los datos recibidos.
      Me.ProcessReceived(f_s_Receive)
    End Sub
    ''' <summary>
    ''' Dispatches on the "on" argument of the reply. Each case ignores replies whose "id" differs
    ''' from ClientId and matches the remote by its "code" argument. Unknown "on" values do nothing.
    ''' </summary>
    Private Sub ProcessReceived(ByVal data As _Udp.CSend.S_ReceiveData)

      Dim f_s_Code As String = String.Empty
      Dim f_Account As RemoteEntry = Nothing
      Dim f_Pos As Int32
      Dim f_Index As Int32
      Dim f_S_Key As CCheckKey.S_Key = Nothing
      Dim f_s_Date As String
      Dim f_Uptodate As Boolean

      '//- Datos del servidor.
      Dim f_s_Id As String
      Dim f_s_On As String

      Dim f_s_Value_tmp() As String = {}
      Dim f_Number As Int32

      Dim f_s_Value As String = data.Value

      f_s_On = _ExtractArg(f_s_Value, "on", """") 'Response
      f_s_Id = _ExtractArg(f_s_Value, "id", """") 'ID

      Select Case f_s_On
        ' Registers a new remote, keyed by its code, and sends it a key request at once; for a
        ' known remote it only renews _lastSeen.
        Case "exist"

          If f_s_Id <> ClientId Then Exit Sub

          '//- Enviamos los valores para ver si es un _Existe.
          f_Account._address = _ExtractArg(f_s_Value, "code", """") 'code
          f_Account._machineName = _ExtractArg(f_s_Value, "product", """") 'product

          '//- Buscamos el ID.
          f_Pos = _remoteEntries.FindIndex(Function(x) x._address = f_Account._address)
          If f_Pos < 0 Then

            ' A new entry has only _lastSeen set. _lastRefresh and _lastKeepAlive stay at their
            ' default date, so the sweep sends a key request and, on the next sweep, a value
            ' request.
            f_Account._lastSeen = Date.UtcNow

            _remoteEntries.Add(f_Account)

            Me.SendKeyRequest(f_Account)

          Else
            f_Account = _remoteEntries(f_Pos)
            f_Account._lastSeen = Date.UtcNow
            _remoteEntries(f_Pos) = f_Account

          End If

        Case "value"

          If f_s_Id <> ClientId Then Exit Sub

          ' A "value" reply stops the add-cycle timeout, so the worker does not move on by itself.
          _sendTimer.Reset()

          f_s_Code = _ExtractArg(f_s_Value, "product", """") 'Product

          '//- Datos del servidor.
          f_s_Code = _ExtractArg(f_s_Value, "code", """") 'Code

          '//- Buscamos el ID.
          f_Index = _remoteEntries.FindIndex(Function(x) x._address = f_s_Code)
          If f_Index >= 0 Then

            f_Account = _remoteEntries(f_Index)
            f_Account._lastSeen = Date.UtcNow
            _remoteEntries(f_Index) = f_Account

          End If

          ' The key counts as accepted only when the "update" argument is exactly "uptodate".
          f_Uptodate = (_ExtractArg(f_s_Value, "update", """") = "uptodate")
          Me.ParseKey(f_s_Value, f_S_Key)

          ' The key is stored on the matching entry, and Remote names that entry's machine. A
          ' reply from an unknown remote leaves Remote empty.
          If f_Index >= 0 Then
            f_Account = _remoteEntries(f_Index)
            f_Account._keyInfo = f_S_Key
            _remoteEntries(f_Index) = f_Account
            f_S_Key.Remote = f_Account._machineName
          Else
            f_S_Key.Remote = String.Empty
          End If

          ' An accepted key whose upgrade expiry does not cover the application version is turned
          ' into a rejection with mode Demo_ExpireUpgrade. A remove request then goes out, and
          ' _Remove also clears the product.
          If f_Uptodate = True Then
            If Me.IsUpgradeValid(f_S_Key) = False Then
              f_Uptodate = False
              f_S_Key.Mode = CCheckKey.EnumMessage.Demo_ExpireUpgrade
              If f_Index >= 0 Then _remoteEntries(f_Index) = f_Account

              '//- No lo enviamos al sever
              _Remove(_monitor._productName)

            End If
          End If

          ' On rejection the next remote is tried if one follows the cursor, otherwise the cycle
          ' ends. Example with 2 entries: cursor 0 gives 0 < 1, so SendNext asks entry 1.
          If f_Uptodate = False Then
            If _monitor._currentIndex >= 0 AndAlso _monitor._currentIndex < _remoteEntries.Count - 1 Then

              f_s_Code = _monitor._lastMessage
              Me.SendNext(f_s_Code)

            Else
              _monitor._currentIndex = -1
              _monitor._currentUser = f_S_Key.Remote
              RaiseEvent _evAdded(Me, f_Uptodate, f_S_Key, f_s_Value)
            End If
          Else
            ' On acceptance the cursor is kept, and _currentUser lets the sweep detect this remote
            ' expiring.
            _monitor._currentUser = f_S_Key.Remote
            RaiseEvent _evAdded(Me, f_Uptodate, f_S_Key, f_s_Value)
          End If

        ' Periodic key state from a known remote; unknown codes are ignored. A Normal key with an
        ' invalid upgrade is reported as Demo_ExpireUpgrade.
        Case "uptodate"

          If f_s_Id <> ClientId Then Exit Sub

          f_s_Code = _ExtractArg(f_s_Value, "product", """") 'Product

          '//- Datos del servidor.
          f_s_Code = _ExtractArg(f_s_Value, "code", """") 'Code

          '//- Buscamos el ID.
          f_Index = _remoteEntries.FindIndex(Function(x) x._address = f_s_Code)
          If f_Index < 0 Then Exit Sub
          f_Account = _remoteEntries(f_Index)
          f_Account._lastSeen = Date.UtcNow

          Me.ParseKey(f_s_Value, f_S_Key)

          If f_S_Key.Mode = CCheckKey.EnumMessage.Normal AndAlso Me.IsUpgradeValid(f_S_Key) = False Then
            f_S_Key.Mode = CCheckKey.EnumMessage.Demo_ExpireUpgrade
          End If

          ' _evChanged fires only on a difference from the stored key. The entry, with its renewed
          ' _lastSeen, is written back either way.
          If Not f_Account._keyInfo.Equals(f_S_Key) Then
            f_Account._keyInfo = f_S_Key

            RaiseEvent _evChanged(Me, f_S_Key, f_s_Value)

          End If

          _remoteEntries(f_Index) = f_Account

        ' Rebuilds the remote's product list from "number" and the arguments key1 to keyN. Each
        ' keyN value is itself parsed with _ExtractArg.
        Case "writedone"

          If f_s_Id <> ClientId Then Exit Sub

          f_s_Code = _ExtractArg(f_s_Value, "product", """") 'Product

          '//- Datos del servidor.
          f_s_Code = _ExtractArg(f_s_Value, "code", """") 'Code

          '//- Buscamos el ID.
          f_Index = _remoteEntries.FindIndex(Function(x) x._address = f_s_Code)
          If f_Index < 0 Then Exit Sub
          f_Account = _remoteEntries(f_Index)
          f_Account._lastSeen = Date.UtcNow

          ' Implicit string-to-integer conversion; a non-numeric value throws. Example: number 2
          ' sizes the array to indexes 0 and 1, filled from key1 and key2.
          f_Number = _ExtractArg(f_s_Value, "number", """")
          ReDim Preserve f_Account._products(f_Number - 1)
          For f_Pos = 1 To f_Number
            f_s_Code = _ExtractArg(f_s_Value, "key" & f_Pos, """")
            f_Account._products(f_Pos - 1).ID = _ExtractArg(f_s_Code, "id", """")
            f_Account._products(f_Pos - 1).iKey = _ExtractArg(f_s_Code, "ikey", """")
            f_Account._products(f_Pos - 1).Type = Convert.ToInt32(_ExtractArg(f_s_Code, "type", """"))
            f_s_Date = _ExtractArg(f_s_Code, "expire_product", """")
            ' Dates use the ddMMyyyy format with the invariant culture. A value that does not
            ' parse leaves DateTime.MinValue, because TryParseExact sets its result to that on
            ' failure.
            Date.TryParseExact(f_s_Date, "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, f_Account._products(f_Pos - 1).oProduct.ExpireProduct)
            f_s_Date = _ExtractArg(f_s_Code, "expire_upgrade", """")
            Date.TryParseExact(f_s_Date, "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, f_Account._products(f_Pos - 1).oProduct.ExpireUpgrade)
            f_s_Date = _ExtractArg(f_s_Code, "write", """")
            Date.TryParseExact(f_s_Date, "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, f_Account._products(f_Pos - 1).oProduct.dWrite)
            f_Account._products(f_Pos - 1).oProduct.Key = Convert.ToInt32(_ExtractArg(f_s_Code, "product_key", """"))
            f_Account._products(f_Pos - 1).oProduct.MaxValue = _ExtractArg(f_s_Code, "max_value", """")
            f_Account._products(f_Pos - 1).oProduct.MaxChannels = _ExtractArg(f_s_Code, "max_channels", """")
            f_s_Date = _ExtractArg(f_s_Code, "user", """")
            ' "user" holds two space-separated values. With fewer than two parts, the fields keep
            ' what ReDim Preserve kept from earlier data.
            f_s_Value_tmp = f_s_Date.Split(" "c)
            If f_s_Value_tmp.Length >= 2 Then
              f_Account._products(f_Pos - 1).oProduct.MaxUserI = f_s_Value_tmp(0)
              f_Account._products(f_Pos - 1).oProduct.MaxUserM = f_s_Value_tmp(1)
            End If
            ' Written back inside the loop, so an exception on a later key still leaves the
            ' earlier products stored.
            _remoteEntries(f_Index) = f_Account
          Next
      End Select


    End Sub

    Private Function IsUpgradeValid(ByVal keyInfo As CCheckKey.S_Key) _
        As Boolean
      Dim f_b_Res As Boolean = False

      Dim f_i_Version As String = String.Empty
      Dim f_b_Exe As Boolean
      Dim f_s_Value_tmmp() As String = {}

      f_b_Res = True
      If String.IsNullOrEmpty(_Application_Version) = False Then
        f_b_Exe = True
        f_s_Value_tmmp = _Application_Version.Split("."c)
        If f_s_Value_tmmp.Length = 4 Then
          f_i_Version = f_s_Value_tmmp(1) & f_s_Value_tmmp(2).PadLeft(4, "0"c)
        End If
        If f_b_Exe = True Then
          ' Both values are compared as strings, not as dates or numbers, so the outcome follows
          ' character order. A non-numeric version string also returns False.
          If keyInfo.dExpireUpgrade.ToString("ddMMyyyy").CompareTo(f_i_Version) = -1 OrElse Not StringExt.IsNumeric(f_i_Version) Then
            '//- Que no es parte del Upgrade.
            f_b_Res = False
          End If
        End If
      End If

      Return f_b_Res

    End Function
    ''' <summary>
    ''' Fills the caller's key in place through ByRef; value is only read. product_key and mode use
    ''' Convert.ToInt32, so a non-numeric value throws FormatException, which no handler in this
    ''' class catches.
    ''' </summary>
    Private Sub ParseKey(ByRef value As String, ByRef key As CCheckKey.S_Key)

      Dim f_s_Date As String = String.Empty
      Dim f_s_value_tmp() As String = {}

      key.ProductKey = Convert.ToInt32(_ExtractArg(value, "product_key", """"))
      key.ProductType = _ExtractArg(value, "product_type", """")
      key.Number = _ExtractArg(value, "number", """")

      key.Mode = Convert.ToInt32(_ExtractArg(value, "mode", """")) 'INT

      f_s_Date = _ExtractArg(value, "expire_product", """")
      ' A date that does not parse leaves DateTime.MinValue in the key field.
      Date.TryParseExact(f_s_Date, "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, key.dExpireProduct)
      f_s_Date = _ExtractArg(value, "expire_upgrade", """")
      Date.TryParseExact(f_s_Date, "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, key.dExpireUpgrade)
      f_s_Date = _ExtractArg(value, "write", """")
      Date.TryParseExact(f_s_Date, "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, key.dWrite)

      key.MaxValue = _ExtractArg(value, "max_value", """") 'INT
      key.MaxChannels = _ExtractArg(value, "max_channels", """") 'INT
      ' "max_user" and "user" are each two space-separated values. With fewer than two parts, the
      ' matching key fields keep their previous values.
      f_s_Date = _ExtractArg(value, "max_user", """")
      f_s_value_tmp = f_s_Date.Split(" "c)
      If f_s_value_tmp.Length >= 2 Then
        key.MaxUserI = f_s_value_tmp(0) 'INT
        key.MaxUserM = f_s_value_tmp(1) 'INT
      End If
      f_s_value_tmp = Nothing

      f_s_value_tmp = {}
      f_s_Date = _ExtractArg(value, "user", """")
      f_s_value_tmp = f_s_Date.Split(" "c)
      If f_s_value_tmp.Length >= 2 Then
        key.UserI = f_s_value_tmp(0) 'INT
        key.UserM = f_s_value_tmp(1) 'INT
      End If

      f_s_value_tmp = Nothing

    End Sub

#End Region   'Members of _RemoteApp Class

  End Class
End Namespace
