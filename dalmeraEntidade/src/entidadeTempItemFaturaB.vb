''' <summary>
''' A row of the invoice items laid out for print (`temp_item_fatura_b`): the items of the invoice NUMNF of MESANO (ANOMES_FAT).
''' </summary>
Public Class entidadeTempItemFaturaB
    Public Property MESANO As Object
    Public Property NUMNF As Object
    Public Property ANOMES_FAT As Object
End Class
