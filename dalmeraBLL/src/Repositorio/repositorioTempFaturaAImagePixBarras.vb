Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `temp_fatura_a_image_pix_barras`: the PIX and bar code images of the group A invoices of a print batch (NOMEMAQUINA).
    ''' </summary>
    Public Class repositorioTempFaturaAImagePixBarras
        Inherits repositorioBase

        Public Sub Insert(obj As entidadeTempFaturaAImagePixBarras)
            Inserir("temp_fatura_a_image_pix_barras", obj)
        End Sub

        ''' <summary>Deletes the rows that match the set fields (the batch NOMEMAQUINA).</summary>
        Public Sub Delete(obj As entidadeTempFaturaAImagePixBarras)
            Excluir("temp_fatura_a_image_pix_barras", obj)
        End Sub
    End Class
End Namespace
