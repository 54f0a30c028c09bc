''' <summary>
''' The answer of NSSuite.emitirNF3eSincrono, returned as JSON. cStat 100 (or 150) means authorized; then xml holds
''' the nf3eProc (the NF3e with its protocol) that was also saved as {chNF3e}-procNF3e.xml. xml stays last, so the
''' fields before it can be read from the stored text up to "xml".
''' </summary>
Public Class EmitirSincronoRetNF3e
    Public Property status As Integer
    Public Property motivo As String
    Public Property chNF3e As String
    Public Property cStat As String
    Public Property xMotivo As String
    Public Property nProt As String
    Public Property dhRecbto As String
    Public Property xml As String
End Class
