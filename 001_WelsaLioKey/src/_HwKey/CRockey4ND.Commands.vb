Namespace _HwKey
    Partial Class CRockey4ND

        ''' <summary>
        ''' Function codes passed to the dongle library's Rockey entry point.
        ''' </summary>
        Private Enum DongleCommand As Short
            FM_FIND = 1
            FM_FIND_NEXT
            FM_OPEN
            FM_CLOSE
            FM_GET_CLIENTID
            FM_READ_DATA
            FM_FINDNEXT_CLIENTID
            FM_WRITE_DATA
        End Enum

    End Class
End Namespace
