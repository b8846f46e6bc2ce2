Imports System.Management

Friend NotInheritable Class SystemInfoCollector
    Inherits ag

    Private Sub LoadSystemIdentity()
        Using sbQuery As New ManagementObjectSearcher("SELECT * FROM Win32_baseboard")
            For Each mo As ManagementBaseObject In sbQuery.Get
                fk = New SystemIdentity(DirectCast(mo.GetPropertyValue("Manufacturer"), String),
                                        DirectCast(mo.GetPropertyValue("Caption"), String))
                Return
            Next
        End Using
    End Sub

    Private Sub LoadUsbDevices()
        Dim cards As New List(Of NamedItem)

        Using win32Cards As New ManagementObjectSearcher("SELECT * FROM Win32_USBControllerDevice")
            For Each mo As ManagementBaseObject In win32Cards.Get
                Dim DeviceID As String = DirectCast(mo.GetPropertyValue("DeviceID"), String)
                Dim DeviceCaption As String = DirectCast(mo.GetPropertyValue("Caption"), String)
                If DeviceID.Contains("Sandisk", StringComparison.OrdinalIgnoreCase) AndAlso
                    Not String.IsNullOrEmpty(DeviceCaption) Then

                    Dim item As New NamedItem(DeviceID, DeviceCaption)
                    cards.Add(item)
                End If
            Next

            cards.Add(New NamedItem("ISO 14443 Type A", "ISO 14443 Type A"))

            fl = cards.ToArray
        End Using
    End Sub

    Private Function IsAcceptedClass(strValue As String) As Boolean
        Return Not (
            StringComparer.OrdinalIgnoreCase.Equals(strValue, "Sips CRT Driver, full acade suite") OrElse
            StringComparer.OrdinalIgnoreCase.Equals(strValue, "This software contains the SkyKey2000 program V.4") OrElse
            StringComparer.OrdinalIgnoreCase.Equals(strValue, "Copyright(c) GHAADX Inc. 1995 - 2001") OrElse
            StringComparer.OrdinalIgnoreCase.Equals(strValue, StringTable.ee(-470201895))
            )
    End Function

    Private Function IsPhysicalDevice(deviceData As String) As Boolean
        Return Not (
            deviceData.Contains("$ROOT", StringComparison.OrdinalIgnoreCase) OrElse
            deviceData.Contains("{00000000-0000", StringComparison.OrdinalIgnoreCase)
            )
    End Function

    Private Sub LoadAdapters()
        Dim ListFClass As New List(Of DiskInfo)
        Using objSearcher2 As New ManagementObjectSearcher("select * from win32_NetworkAdapter")
            For Each mo2 As ManagementBaseObject In objSearcher2.Get

                If DirectCast(mo2.GetPropertyValue("ConfigManagerErrorCode"), Boolean) Then
                    Dim DeviceID As String = DirectCast(mo2.GetPropertyValue("DeviceID"), String)
                    Dim DeviceClass As String = DirectCast(mo2.GetPropertyValue("PNPClass"), String)
                    If IsAcceptedClass(DeviceClass) AndAlso
                        IsPhysicalDevice(DeviceID) Then

                        Dim mac As String = DirectCast(mo2.GetPropertyValue("MACAddress"), String)
                        mac = mac.Replace(":", String.Empty, StringComparison.OrdinalIgnoreCase)

                        Dim item As New DiskInfo(DeviceID, DeviceClass, mac, True)
                        ListFClass.Add(item)
                    End If
                End If
            Next
            fm = ListFClass.ToArray
        End Using

    End Sub

    Private Sub LoadProcessor()
        Using cpus As New ManagementObjectSearcher("select * from Win32_processor")
            For Each mo As ManagementBaseObject In cpus.Get
                Dim ProcessorId As String = DirectCast(mo.GetPropertyValue("DeviceID"), String)
                Dim Manufacturer As String = DirectCast(mo.GetPropertyValue("Manufacturer"), String)

                fn = New BoardIdentity(Manufacturer, ProcessorId)
                Return
            Next
        End Using
    End Sub

    Protected Overrides Sub Run()
        LoadSystemIdentity()
        LoadUsbDevices()
        LoadAdapters()
        LoadProcessor()
    End Sub
End Class

Friend NotInheritable Class UnimplementedCollector
    Inherits ag
End Class
