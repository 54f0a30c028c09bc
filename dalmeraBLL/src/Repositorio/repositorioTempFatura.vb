Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `temp_fatura`: the group B invoices laid out for print (see repositorioLoteImpressao).
    ''' </summary>
    Public Class repositorioTempFatura
        Inherits repositorioLoteImpressao(Of entidadeTempFatura)

        Public Sub New()
            MyBase.New("temp_fatura")
        End Sub

        ''' <summary>The batch of NOMEMAQUINA for the month MESANO, as a table.</summary>
        Public Function SelectOthersTables_1(obj As entidadeTempFatura) As DataTable
            Return ConsultarTabela("SELECT * FROM `temp_fatura` WHERE `nomemaquina` = @NOMEMAQUINA AND `mesano` = @MESANO ORDER BY `sequencia`, `numnf`", New With {obj.NOMEMAQUINA, obj.MESANO})
        End Function

        Public Sub Update_2(obj As entidadeTempFatura)
            Update(obj)
        End Sub
    End Class
End Namespace
