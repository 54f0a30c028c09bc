''' <summary>
''' A row of `bandeiras` (tariff flags): the flag type IDTIPO_BANDEIRA and its VALOR in force from VIGENCIA. CLASSE (consumer class) and APROVACAO only filter the reads; the online table also carries the low-income flag (IDTIPO_BANDEIRA_BX, VALOR_BX).
''' </summary>
Public Class entidadeBandeira
    Public Property ID As Integer?
    Public Property IDTIPO_BANDEIRA As Integer?
    Public Property VIGENCIA As Date?
    Public Property VALOR As Double?
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
    Public Property CLASSE As Integer?
    Public Property APROVACAO As Boolean?
    Public Property IDTIPO_BANDEIRA_BX As Integer?
    Public Property VALOR_BX As Double?
End Class
