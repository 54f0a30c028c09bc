Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `temp_fatura_b_image_pix_barras`: the PIX and bar code images of the group B invoices of a print batch (NOMEMAQUINA).
    ''' </summary>
    Public Class repositorioTempFaturaBImagePixBarras
        Inherits repositorioBase

        Public Sub Insert(obj As entidadeTempFaturaBImagePixBarras)
            Inserir("temp_fatura_b_image_pix_barras", obj)
        End Sub

        ''' <summary>Deletes the rows that match the set fields (the batch NOMEMAQUINA).</summary>
        Public Sub Delete(obj As entidadeTempFaturaBImagePixBarras)
            Excluir("temp_fatura_b_image_pix_barras", obj)
        End Sub
    End Class
End Namespace
