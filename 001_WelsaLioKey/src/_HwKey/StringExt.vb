Namespace _HwKey
    Public Module StringExt
        ''' <summary>
        ''' True when Double.TryParse accepts the text under the current culture; Nothing gives
        ''' False.
        ''' </summary>
        <Runtime.CompilerServices.Extension>
        Public Function IsNumeric(ByVal text As String) As Boolean
            Dim result As Double
            Return Double.TryParse(text, result)
        End Function
    End Module
End Namespace
