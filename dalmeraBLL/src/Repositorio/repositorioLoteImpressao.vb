Namespace Repositorio
    ''' <summary>
    ''' The invoices laid out for print (temp_fatura, temp_fatura_a), one batch a user or machine (NOMEMAQUINA); an invoice
    ''' row of a batch is NUMNF with NOMEMAQUINA.
    ''' </summary>
    Public MustInherit Class repositorioLoteImpressao(Of T)
        Inherits repositorioBase

        Protected ReadOnly tabela As String

        Protected Sub New(tabela As String)
            Me.tabela = tabela
        End Sub

        ''' <summary>The batch of NOMEMAQUINA, as the report's table.</summary>
        Public Function SelectOthersTables(obj As T) As DataTable
            Return ConsultarTabela("SELECT * FROM `" & tabela & "` WHERE `nomemaquina` = @NOMEMAQUINA ORDER BY `sequencia`, `numnf`",
                                   New With {.NOMEMAQUINA = CallByName(obj, "NOMEMAQUINA", CallType.Get)})
        End Function

        Public Sub Insert(obj As T)
            Inserir(tabela, obj)
        End Sub

        ''' <summary>Writes the set fields over the invoice NUMNF of the batch NOMEMAQUINA.</summary>
        Public Sub Update(obj As T)
            Atualizar(tabela, obj, "NUMNF", "NOMEMAQUINA")
        End Sub

        Public Sub Update_1(obj As T)
            Update(obj)
        End Sub

        ''' <summary>Deletes the rows that match the set fields (the screens set NOMEMAQUINA: the whole batch).</summary>
        Public Sub Delete(obj As T)
            Excluir(tabela, obj)
        End Sub
    End Class
End Namespace
