Imports System.Net.NetworkInformation

Namespace Global.WelsaLio._Misc
    Public Module modMiscellaneous

        ''' <summary>
        ''' The largest value of an enumeration.
        ''' </summary>
        Public Function _Enum_GetMax(enumType As Type) As Integer
            Return [Enum].GetValues(enumType).Cast(Of Object).Max(Function(v) Convert.ToInt32(v))
        End Function

        ''' <summary>
        ''' The MAC address (hex digits, no separators) of the first running network card that has
        ''' one; empty if there is none.
        ''' </summary>
        Public Function _MACAddress_Get() As String
            For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                If nic.OperationalStatus = OperationalStatus.Up AndAlso nic.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then
                    Dim mac As String = nic.GetPhysicalAddress().ToString()
                    If mac.Length > 0 Then Return mac
                End If
            Next
            Return String.Empty
        End Function

        Public Function _Guid_Get() As String
            Return Guid.NewGuid().ToString()
        End Function

    End Module
End Namespace
