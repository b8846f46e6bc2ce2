Friend Structure DiskInfo
    Public ReadOnly Caption As String
    Public ReadOnly Serial As String
    Public ReadOnly Model As String
    Public ReadOnly IsFixed As Boolean
    Public Sub New(caption As String, serial As String, model As String, isFixed As Boolean)
        Me.Caption = caption
        Me.Serial = serial
        Me.Model = model
        Me.IsFixed = isFixed
    End Sub
End Structure
