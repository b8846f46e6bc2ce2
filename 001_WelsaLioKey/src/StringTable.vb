''' <summary>
''' STAND-IN for the table that holds the strings this code hides from a reader. The real table is
''' not part of this repository; nothing here decodes or rebuilds it. ee returns an opaque
''' placeholder made from the index alone ("[index]"), never the real text. So the HWID separator,
''' the key string markers, the product type names, the upgrade date format and the version prefix
''' are placeholders: product types stay empty, and a set application version never passes the
''' upgrade check (the licence check stays in force).
''' </summary>
Friend Module StringTable

    Friend Function ee(index As Integer) As String
        Return "[" & index.ToString(Globalization.CultureInfo.InvariantCulture) & "]"
    End Function

End Module
