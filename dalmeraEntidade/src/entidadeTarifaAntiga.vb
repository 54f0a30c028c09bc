''' <summary>
''' A row of `tarifa_antiga`: a tariff value of the earlier table (code NUM from the date REFERENCIA, DATANOVA when the
''' new value began), read by the proportional tariff of a reading period that crosses a change.
''' </summary>
Public Class entidadeTarifaAntiga
    Public Property NUM As String
    Public Property REFERENCIA As Date?
    Public Property DATANOVA As Date?
    Public Property VALOR As Decimal?
    Public Property VALOR_BASE_ECONOMICA As Decimal?
    Public Property VALOR_SEM_SUBSIDIO As Decimal?
End Class
