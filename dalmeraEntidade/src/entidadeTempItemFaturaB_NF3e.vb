''' <summary>
''' A row of the invoice items laid out for print (`temp_item_fatura_b_nf3e`): the items of the invoice NUMNF of MESANO (ANOMES_FAT).
''' </summary>
Public Class entidadeTempItemFaturaB_NF3e
    Public Property ANOMES_FAT As Object
    Public Property MESANO As String
    Public Property NUMNF As Object
End Class
