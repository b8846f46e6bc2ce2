Namespace Global.WelsaLio._Date
    Public Module modDate

        ''' <summary>
        ''' Milliseconds from a UTC time until now.
        ''' </summary>
        Public Function _ElapsedMilliseconds(dStart As Date) As Long
            Return _ElapsedMilliseconds(dStart, Date.UtcNow)
        End Function

        Public Function _ElapsedMilliseconds(dStart As Date, dEnd As Date) As Long
            ' CLng rounds fractional milliseconds to the nearest whole number, halves to even; an
            ' end before the start gives a negative count.
            Return CLng((dEnd - dStart).TotalMilliseconds)
        End Function

    End Module
End Namespace
