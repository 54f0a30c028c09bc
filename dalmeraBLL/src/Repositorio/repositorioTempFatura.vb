Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `temp_fatura`: the group B invoices laid out for print, one batch a user or machine (NOMEMAQUINA).
    ''' An invoice row of a batch is NUMNF with NOMEMAQUINA.
    ''' </summary>
    Public Class repositorioTempFatura
        Inherits repositorioBase

        ''' <summary>The batch of NOMEMAQUINA, as the report's table.</summary>
        Public Function SelectOthersTables(obj As entidadeTempFatura) As DataTable
            Return ConsultarTabela("SELECT * FROM `temp_fatura` WHERE `nomemaquina` = @NOMEMAQUINA ORDER BY `sequencia`, `numnf`", New With {obj.NOMEMAQUINA})
        End Function

        ''' <summary>The batch of NOMEMAQUINA for the month MESANO, as a table.</summary>
        Public Function SelectOthersTables_1(obj As entidadeTempFatura) As DataTable
            Return ConsultarTabela("SELECT * FROM `temp_fatura` WHERE `nomemaquina` = @NOMEMAQUINA AND `mesano` = @MESANO ORDER BY `sequencia`, `numnf`", New With {obj.NOMEMAQUINA, obj.MESANO})
        End Function

        Public Sub Insert(obj As entidadeTempFatura)
            Inserir("temp_fatura", obj)
        End Sub

        ''' <summary>Writes the set fields over the invoice NUMNF of the batch NOMEMAQUINA.</summary>
        Public Sub Update(obj As entidadeTempFatura)
            Atualizar("temp_fatura", obj, "NUMNF", "NOMEMAQUINA")
        End Sub

        Public Sub Update_1(obj As entidadeTempFatura)
            Update(obj)
        End Sub

        Public Sub Update_2(obj As entidadeTempFatura)
            Update(obj)
        End Sub

        ''' <summary>Deletes the rows that match the set fields (the screens set NOMEMAQUINA: the whole batch).</summary>
        Public Sub Delete(obj As entidadeTempFatura)
            Excluir("temp_fatura", obj)
        End Sub
    End Class
End Namespace
