Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The runs of the background jobs (`servicos`): bank returns and write-offs log theirs here.
    ''' </summary>
    Public Class repositorioServicos
        Inherits repositorioBase

        Public Sub Insert(obj As entidadeServicos)
            Inserir("servicos", obj)
        End Sub

        ''' <summary>One row, first column the id of the run just inserted (the last with this IDSERVICO and NOME).</summary>
        Public Function Select_1(obj As entidadeServicos) As DataTable
            Return ConsultarTabela("SELECT `id` FROM `servicos` WHERE `idservico` = @IDSERVICO AND `nome` = @NOME ORDER BY `id` DESC LIMIT 1", New With {obj.IDSERVICO, obj.NOME})
        End Function

        ''' <summary>The runs that match the set fields (the list sets none: all), newest first.</summary>
        Public Function Select_2(obj As entidadeServicos) As List(Of entidadeServicos)
            Return Selecionar(Of entidadeServicos)("servicos", obj, "ORDER BY `data` DESC, `id` DESC")
        End Function

        ''' <summary>The runs of the days inicial to final, newest first.</summary>
        Public Function Select_3(inicial As Date, final As Date) As List(Of entidadeServicos)
            Return Consultar(Of entidadeServicos)("SELECT * FROM `servicos` WHERE DATE(`data`) BETWEEN DATE(@INICIAL) AND DATE(@FINAL) ORDER BY `data` DESC, `id` DESC",
                                                  New With {.INICIAL = inicial, .FINAL = final})
        End Function

        ''' <summary>The runs of the job IDSERVICO on the day of DATA that ended in error.</summary>
        Public Function Select_Verifica_Erro(obj As entidadeServicos) As List(Of entidadeServicos)
            Return Consultar(Of entidadeServicos)("SELECT * FROM `servicos` WHERE `idservico` = @IDSERVICO AND DATE(`data`) = DATE(@DATA) AND `erro` = 1", New With {obj.IDSERVICO, obj.DATA})
        End Function

        ''' <summary>The date of the run ID and whether it ended (its start and its end set DATA and EXECUTADO); the counts stay as Update_1 and Update_2 wrote them.</summary>
        Public Sub Update(obj As entidadeServicos)
            Executar("UPDATE `servicos` SET `data` = @DATA, `executado` = @EXECUTADO WHERE `id` = @ID", New With {obj.DATA, obj.EXECUTADO, obj.ID})
        End Sub

        ''' <summary>How many items the run ID found.</summary>
        Public Sub Update_1(obj As entidadeServicos)
            Executar("UPDATE `servicos` SET `qtdtotal` = @QTDTOTAL WHERE `id` = @ID", New With {obj.QTDTOTAL, obj.ID})
        End Sub

        ''' <summary>How many items the run ID processed.</summary>
        Public Sub Update_2(obj As entidadeServicos)
            Executar("UPDATE `servicos` SET `qtdexecutado` = @QTDEXECUTADO WHERE `id` = @ID", New With {obj.QTDEXECUTADO, obj.ID})
        End Sub

        ''' <summary>The run ID ended in error.</summary>
        Public Sub Update_Erro(obj As entidadeServicos)
            Executar("UPDATE `servicos` SET `erro` = 1 WHERE `id` = @ID", New With {obj.ID})
        End Sub
    End Class
End Namespace
