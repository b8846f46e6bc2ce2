Friend Structure BoardIdentity
    Public ReadOnly Serial As String
    Public ReadOnly Name As String
    Public Sub New(serial As String, name As String)
        Me.Serial = serial
        Me.Name = name
    End Sub
End Structure
