Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The reading occurrences (`ocorrencia`).
    ''' </summary>
    Public Class repositorioOcorrencia
        Inherits repositorioBase

        ''' <summary>Every occurrence by code (the combo's placeholder, COD 0 " Selecione", is no filter).</summary>
        Public Function [Select](obj As entidadeOcorrencia) As List(Of entidadeOcorrencia)
            Return Selecionar(Of entidadeOcorrencia)("ocorrencia", Nothing, "ORDER BY `cod`")
        End Function

        ''' <summary>The occurrence COD.</summary>
        Public Function Select_1(obj As entidadeOcorrencia) As List(Of entidadeOcorrencia)
            Return Selecionar(Of entidadeOcorrencia)("ocorrencia", New With {obj.COD})
        End Function

        ''' <summary>The occurrence COD (its MEDIA).</summary>
        Public Function Select_2(obj As entidadeOcorrencia) As List(Of entidadeOcorrencia)
            Return Select_1(obj)
        End Function

        ''' <summary>The occurrences other than the codes in COD (SQL text: "'00'"), by code.</summary>
        Public Function Select_3(obj As entidadeOcorrencia) As List(Of entidadeOcorrencia)
            Return Consultar(Of entidadeOcorrencia)("SELECT * FROM `ocorrencia` WHERE `cod` NOT IN (" & obj.COD & ") ORDER BY `cod`")
        End Function

        ''' <summary>One row, one column: how many occurrences have the code COD.</summary>
        Public Function SelectCount(obj As entidadeOcorrencia) As DataTable
            Return Contar("ocorrencia", New With {obj.COD})
        End Function

        ''' <summary>One row: the highest code in COD (NULL when there is none).</summary>
        Public Function SelectMax(obj As entidadeOcorrencia) As List(Of entidadeOcorrencia)
            Return Consultar(Of entidadeOcorrencia)("SELECT MAX(`cod`) AS `COD` FROM `ocorrencia`")
        End Function

        Public Sub Insert(obj As entidadeOcorrencia)
            Inserir("ocorrencia", New With {obj.COD, obj.DESCRICAO, obj.MEDIA})
        End Sub

        ''' <summary>The occurrence COD_OLD takes COD, DESCRICAO and MEDIA.</summary>
        Public Sub Update(obj As entidadeOcorrencia)
            Executar("UPDATE `ocorrencia` SET `cod` = @COD, `descricao` = @DESCRICAO, `media` = @MEDIA WHERE `cod` = @COD_OLD", obj)
        End Sub

        Public Sub Delete(obj As entidadeOcorrencia)
            Excluir("ocorrencia", New With {obj.COD})
        End Sub
    End Class
End Namespace
