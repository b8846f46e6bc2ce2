Friend Structure SystemIdentity
    Public ReadOnly Manufacturer As String
    Public ReadOnly Product As String
    Public Sub New(manufacturer As String, product As String)
        Me.Manufacturer = manufacturer
        Me.Product = product
    End Sub
End Structure
