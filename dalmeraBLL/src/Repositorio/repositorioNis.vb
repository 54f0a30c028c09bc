Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The low-income benefit numbers (`nis`).
    ''' </summary>
    Public Class repositorioNis
        Inherits repositorioBase

        ''' <summary>The benefit numbers of the account.</summary>
        Public Function [Select](obj As entidadeNis) As List(Of entidadeNis)
            Return Selecionar(Of entidadeNis)("nis", New With {obj.ZONA, obj.LIVRO, obj.CONTA}, "ORDER BY `id`")
        End Function

        ''' <summary>The unit's numbers of the CPF that are filled (NIS given as "" is the blank one) and not in EVENTO (given "D": deactivated).</summary>
        Public Function Select_1(obj As entidadeNis) As DataTable
            Return ConsultarTabela("SELECT * FROM `nis` WHERE `cpf` = @CPF AND `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND `unid_id` = @UNID_ID" &
                                   " AND IFNULL(`nis`, '') <> @NIS AND IFNULL(`evento`, '') <> @EVENTO", New With {obj.CPF, obj.ZONA, obj.LIVRO, obj.CONTA, obj.UNID_ID, obj.NIS, obj.EVENTO})
        End Function
    End Class
End Namespace
