''' <summary>
''' Which event XML to fetch after it was registered: the key, the event (CANC for cancel, or its numeric code),
''' its sequence, and tpDown (X saves the XML).
''' </summary>
Public Class DownloadEventoReqNF3e
    Public Property chNF3e As String
    Public Property tpAmb As String
    Public Property tpDown As String
    Public Property tpEvento As String
    Public Property nSeqEvento As String
End Class
