''' <summary>
''' The fields of the NF3e provider's answer that frmCancelarNF3E reads from its JSON text.
''' </summary>
Public Class entidadeRetornoJsonNF3e
    Public Property STATUS As String
    Public Property MOTIVO As String
    Public Property CHNF3E As String
    Public Property CSTAT As String
    Public Property XMOTIVO As String
    Public Property NPROT As String
    Public Property DHRECBTO As String
End Class
