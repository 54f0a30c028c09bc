Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `temp_fatura_a`: the group A invoices laid out for print, one batch a user or machine (NOMEMAQUINA).
    ''' An invoice row of a batch is NUMNF with NOMEMAQUINA.
    ''' </summary>
    Public Class repositorioTempFaturaA
        Inherits repositorioBase

        ''' <summary>The batch of NOMEMAQUINA, as the report's table.</summary>
        Public Function SelectOthersTables(obj As entidadeTempFaturaA) As DataTable
            Return ConsultarTabela("SELECT * FROM `temp_fatura_a` WHERE `nomemaquina` = @NOMEMAQUINA ORDER BY `sequencia`, `numnf`", New With {obj.NOMEMAQUINA})
        End Function

        ''' <summary>The batch of NOMEMAQUINA, as a table (the e-mail screens).</summary>
        Public Function [Select](obj As entidadeTempFaturaA) As DataTable
            Return SelectOthersTables(obj)
        End Function

        Public Sub Insert(obj As entidadeTempFaturaA)
            Inserir("temp_fatura", obj)
        End Sub

        ''' <summary>Writes the set fields over the invoice NUMNF of the batch NOMEMAQUINA.</summary>
        Public Sub Update(obj As entidadeTempFaturaA)
            Atualizar("temp_fatura", obj, "NUMNF", "NOMEMAQUINA")
        End Sub

        Public Sub Update_1(obj As entidadeTempFaturaA)
            Update(obj)
        End Sub

        ''' <summary>Deletes the rows that match the set fields (the screens set NOMEMAQUINA: the whole batch).</summary>
        Public Sub Delete(obj As entidadeTempFaturaA)
            Excluir("temp_fatura", obj)
        End Sub
    End Class
End Namespace
