''' <summary>
''' A payment received for a PIX charge: its time (UTC).
''' </summary>
Public Class entidadeConsultarPixPorDataSicoobPix
    Public Property horario As Date
End Class
