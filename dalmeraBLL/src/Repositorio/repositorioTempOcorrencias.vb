Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `temp_ocorrencias`: the reading occurrences report of each user (NM_USUARIO).
    ''' </summary>
    Public Class repositorioTempOcorrencias
        Inherits repositorioBase

        ''' <summary>Clears the rows of the user NM_USUARIO from an earlier run.</summary>
        Public Sub Execute(obj As entidadeTempOcorrencias)
            Excluir("temp_ocorrencias", New With {obj.NM_USUARIO})
        End Sub

        Public Function [Select](obj As entidadeTempOcorrencias) As List(Of entidadeTempOcorrencias)
            Return Selecionar(Of entidadeTempOcorrencias)("temp_ocorrencias", obj, "ORDER BY `mesano_ref`, `rota`, `zona`, `livro`, `conta`")
        End Function

        ''' <summary>The report of the user NM_USUARIO, as its table.</summary>
        Public Function Select_2(obj As entidadeTempOcorrencias) As DataTable
            Return ConsultarTabela("SELECT * FROM `temp_ocorrencias` WHERE `nm_usuario` = @NM_USUARIO ORDER BY `mesano_ref`, `rota`, `zona`, `livro`, `conta`", New With {obj.NM_USUARIO})
        End Function

        Public Sub Insert(obj As entidadeTempOcorrencias)
            Inserir("temp_ocorrencias", obj)
        End Sub

        Public Sub Delete(obj As entidadeTempOcorrencias)
            Excluir("temp_ocorrencias", obj)
        End Sub
    End Class
End Namespace
