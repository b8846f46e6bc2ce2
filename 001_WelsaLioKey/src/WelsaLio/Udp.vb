Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Namespace Global.WelsaLio._Udp
    ''' <summary>
    ''' A UDP socket that raises _evReceived for each text datagram it receives (UTF-8).
    ''' </summary>
    Public MustInherit Class CUdpSocket
        Implements IDisposable

        Private _client As UdpClient

        Public Structure S_ReceiveData
            Public Sender As IPEndPoint
            Public Value As String
        End Structure

        Public Event _evReceived(source As String, data As S_ReceiveData)

        Public ReadOnly Property _IsConnected As Boolean
            Get
                Return _client IsNot Nothing
            End Get
        End Property

        Public Structure S_EndPoint
            Public Address As String
            Public Port As Integer
        End Structure

        ''' <summary>
        ''' The local address (as text) and port; empty when not connected.
        ''' </summary>
        Public ReadOnly Property _Local As S_EndPoint
            Get
                Dim local As IPEndPoint = CType(_client?.Client.LocalEndPoint, IPEndPoint)
                If local Is Nothing Then Return New S_EndPoint
                Return New S_EndPoint With {.Address = local.Address.ToString(), .Port = local.Port}
            End Get
        End Property

        Protected ReadOnly Property Client As UdpClient
            Get
                Return _client
            End Get
        End Property

        Protected Sub Open(client As UdpClient)
            _Disconnect()
            _client = client
            ReceiveLoop(client)
        End Sub

        Private Async Sub ReceiveLoop(client As UdpClient)
            Do While _client Is client
                Try
                    Dim result As UdpReceiveResult = Await client.ReceiveAsync()
                    RaiseEvent _evReceived(result.RemoteEndPoint.ToString(), New S_ReceiveData With {.Sender = result.RemoteEndPoint, .Value = Encoding.UTF8.GetString(result.Buffer)})
                Catch
                    ' A refused earlier datagram is reported here; a closed socket ends the loop.
                End Try
            Loop
        End Sub

        Public Sub _Disconnect()
            Dim client As UdpClient = _client
            _client = Nothing
            client?.Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _Disconnect()
        End Sub

    End Class

    ''' <summary>
    ''' Sends text datagrams to one host and port; the replies to its own port raise _evReceived.
    ''' </summary>
    Public Class CSend
        Inherits CUdpSocket

        Public Sub _Connect(host As String, port As Integer, broadcast As Boolean)
            Dim client As New UdpClient With {.EnableBroadcast = broadcast}
            Try
                client.Connect(host, port)
            Catch
                client.Dispose()
                Throw
            End Try
            Open(client)
        End Sub

        Public Sub _Send(text As String)
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(text)
            Client.Send(bytes, bytes.Length)
        End Sub

    End Class

    ''' <summary>
    ''' Listens on a UDP port of this machine; each datagram raises _evReceived.
    ''' </summary>
    Public Class CReceive
        Inherits CUdpSocket

        Public Sub _Connect(port As Integer)
            Open(New UdpClient(New IPEndPoint(IPAddress.Any, port)))
        End Sub

    End Class
End Namespace
