''' <summary>
''' A row of `temp_fatura_a_image_pix_barras`: the PIX text and bar code of a group A invoice with their images, for the
''' print of the user NOMEMAQUINA.
''' </summary>
Public Class entidadeTempFaturaAImagePixBarras
    Public Property NOMEMAQUINA As String
    Public Property PIX As String
    Public Property BARRAS As String
    Public Property IMAGEPIX As Byte()
    Public Property GRUPO As String
    Public Property IMAGEBARRAS As Byte()
    Public Property NUMNF As Object
End Class
