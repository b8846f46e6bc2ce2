Friend Structure NamedItem

    Public ReadOnly Label As String
    Public ReadOnly Value As String

    Public Sub New(label As String, value As String)
        Me.Label = label
        Me.Value = value
    End Sub

End Structure
