''' <summary>
''' A row of `tarifa`: the value of a tariff code (NUM, DESCRI) from the date REFERENCIA (DATANOVA the same date as
''' "dd/MM/yyyy" text), with its consumption band LIMITKWH and the flag and subsidy values. REFERENCIA and DATANOVA
''' are Object: the screens set them as dates or as text. Some selects take SQL text or a prefix in NUM, NUM_OITO and
''' LIMITKWH (see repositorioTarifa); the register screens send "NULL" for an empty LIMITKWH, UN or FLGCASC.
''' </summary>
Public Class entidadeTarifa
    Public Property NUM As String
    Public Property REFERENCIA As Object
    Public Property LIMITKWH As String
    Public Property DESCRI As String
    Public Property VALOR As Decimal?
    Public Property DATANOVA As Object
    Public Property VALOR_BASE_ECONOMICA As Decimal?
    Public Property VALOR_SEM_SUBSIDIO As Decimal?
    Public Property VALOR_AMARELA As Decimal?
    Public Property VALOR_TUSD_FIO_B As Decimal?
    Public Property VALOR_VERMELHA As Decimal?
    Public Property UN As String
    Public Property NUM_OITO As String
    Public Property FLGCASC As String
End Class
