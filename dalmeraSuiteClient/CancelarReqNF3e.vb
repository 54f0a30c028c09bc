''' <summary>The cancel event of an authorized NF3e (key, its authorization protocol, time and reason).</summary>
Public Class CancelarReqNF3e
    Public Property chNF3e As String
    Public Property tpAmb As String
    Public Property dhEvento As String
    Public Property nProt As String
    Public Property xJust As String
End Class
