Namespace Global.WelsaLio._String
    Public Module modString

        ''' <summary>
        ''' Returns the text between the first startTag at or after startIndex and the endTag that
        ''' follows it, and removes everything up to that endTag from data. Empty if either is missing.
        ''' </summary>
        Public Function _Extract(ByRef data As String, startTag As String, endTag As String, Optional startIndex As Integer = 0) As String
            If String.IsNullOrEmpty(data) OrElse startIndex >= data.Length Then Return String.Empty
            Dim iStart As Integer = data.IndexOf(startTag, startIndex, StringComparison.Ordinal)
            If iStart < 0 Then Return String.Empty
            iStart += startTag.Length
            Dim iEnd As Integer = data.IndexOf(endTag, iStart, StringComparison.Ordinal)
            If iEnd < 0 Then Return String.Empty
            Dim value As String = data.Substring(iStart, iEnd - iStart)
            data = data.Substring(iEnd + endTag.Length)
            Return value
        End Function

        Public Function _DoubleQuoteEnclose(text As String) As String
            Return """" & text & """"
        End Function

        ''' <summary>
        ''' The value of name=value in text. A value that starts with the quote runs to the next
        ''' quote; any other runs to the next quote or line break. The name must not follow a letter,
        ''' digit or underscore. Empty if the name is missing.
        ''' </summary>
        Public Function _ExtractArg(text As String, name As String, quote As String) As String
            If String.IsNullOrEmpty(text) Then Return String.Empty
            Dim iPos As Integer = -1
            Do
                iPos = text.IndexOf(name & "=", iPos + 1, StringComparison.Ordinal)
                If iPos < 0 Then Return String.Empty
            Loop While iPos > 0 AndAlso (Char.IsLetterOrDigit(text(iPos - 1)) OrElse text(iPos - 1) = "_"c)
            Dim iStart As Integer = iPos + name.Length + 1
            Dim iEnd As Integer
            If Not String.IsNullOrEmpty(quote) AndAlso String.CompareOrdinal(text, iStart, quote, 0, quote.Length) = 0 Then
                iStart += quote.Length
                iEnd = text.IndexOf(quote, iStart, StringComparison.Ordinal)
            Else
                iEnd = text.IndexOfAny((quote & vbCrLf).ToCharArray(), iStart)
            End If
            If iEnd < 0 Then iEnd = text.Length
            Return text.Substring(iStart, iEnd - iStart)
        End Function

    End Module
End Namespace
