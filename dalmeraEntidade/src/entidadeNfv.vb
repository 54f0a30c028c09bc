''' <summary>
''' The close of a billing month (`nfv`): MESANO_REFERENCIA (yyyyMM) and FASE, the date the close began.
''' </summary>
Public Class entidadeNfv
    Public Property MESANO_REFERENCIA As Integer?
    Public Property FASE As String
End Class
