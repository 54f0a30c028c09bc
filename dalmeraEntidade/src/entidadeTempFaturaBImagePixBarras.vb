''' <summary>
''' A row of `temp_fatura_b_image_pix_barras`: the PIX text and bar code of a group B invoice with their images, for the
''' print of the user NOMEMAQUINA.
''' </summary>
Public Class entidadeTempFaturaBImagePixBarras
    Public Property NOMEMAQUINA As String
    Public Property PIX As String
    Public Property BARRAS As String
    Public Property IMAGEPIX As Byte()
    Public Property GRUPO As String
    Public Property IMAGEBARRAS As Byte()
    Public Property NUMNF As Object
End Class
