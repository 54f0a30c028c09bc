''' <summary>
''' A PIX charge: txid, status (CONCLUIDA when paid), its calendar, value and the payments received.
''' </summary>
Public Class entidadeConsultarPixPorDataSicoobCob
    Public Property txid As String
    Public Property status As String
    Public Property calendario As entidadeConsultarPixPorDataSicoobCalendario
    Public Property valor As entidadeConsultarPixPorDataSicoobValor
    Public Property pix As List(Of entidadeConsultarPixPorDataSicoobPix)
End Class
