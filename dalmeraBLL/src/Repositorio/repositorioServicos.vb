Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `servicos`: the runs of the service jobs and their counts.
    ''' </summary>
    Public Class repositorioServicos
        Inherits repositorioBase

        Public Sub Insert(obj As entidadeServicos)
            Inserir("servicos", obj)
        End Sub

        ''' <summary>The id (first column) of the runs that match the set fields: the run just inserted.</summary>
        Public Function Select_1(obj As entidadeServicos) As DataTable
            Return ConsultarTabela("SELECT `id` FROM `servicos` WHERE `idservico` = @IDSERVICO AND `nome` = @NOME AND `data` = @DATA AND `executado` = @EXECUTADO",
                                   New With {obj.IDSERVICO, obj.NOME, obj.DATA, obj.EXECUTADO})
        End Function

        ''' <summary>The run ID's date and whether it ended.</summary>
        Public Sub Update(obj As entidadeServicos)
            Executar("UPDATE `servicos` SET `data` = @DATA, `executado` = @EXECUTADO WHERE `id` = @ID", New With {obj.DATA, obj.EXECUTADO, obj.ID})
        End Sub

        ''' <summary>The run ID's count of items found.</summary>
        Public Sub Update_1(obj As entidadeServicos)
            Executar("UPDATE `servicos` SET `qtdtotal` = @QTDTOTAL WHERE `id` = @ID", New With {obj.QTDTOTAL, obj.ID})
        End Sub

        ''' <summary>The run ID's count of items settled.</summary>
        Public Sub Update_2(obj As entidadeServicos)
            Executar("UPDATE `servicos` SET `qtdexecutado` = @QTDEXECUTADO WHERE `id` = @ID", New With {obj.QTDEXECUTADO, obj.ID})
        End Sub
    End Class
End Namespace
