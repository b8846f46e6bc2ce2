''' <summary>
''' Common contract for license sources: _Init then _Open locate the source, _Read loads each key's
''' data and client ID, _Write stores them, and _Close releases it.
''' </summary>
Friend Interface ILicenseProvider
    ReadOnly Property __MaxKey() As Short
    Sub _GetError(ByRef Description As String)
    Sub _Init()
    Function _Open() As Boolean
    Sub _Close()
    Function _Read(ByRef bChanged As Boolean) As Boolean
    Function _Write(iKey As Integer, ClientID As String, sValue As String) As Boolean
    Function GetData(iKey As Short) As String
    Function GetClientId(iKey As Short) As String
    Function GetHID(iKey As Short) As Long
End Interface
