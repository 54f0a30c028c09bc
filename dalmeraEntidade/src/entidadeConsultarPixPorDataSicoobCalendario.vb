''' <summary>
''' The calendar of a PIX charge: created at (UTC) and valid for expiracao seconds.
''' </summary>
Public Class entidadeConsultarPixPorDataSicoobCalendario
    Public Property criacao As Date
    Public Property expiracao As Integer
End Class
