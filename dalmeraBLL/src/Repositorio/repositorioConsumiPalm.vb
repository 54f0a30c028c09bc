Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `consumipalm`: the readings staged for and returned by the handheld readers.
    ''' </summary>
    Public Class repositorioConsumiPalm
        Inherits repositorioBase

        ''' <summary>The routes staged, once each.</summary>
        Public Function [Select](obj As entidadeConsumiPalm) As List(Of entidadeConsumiPalm)
            Return Consultar(Of entidadeConsumiPalm)("SELECT DISTINCT `rota` FROM `consumipalm` ORDER BY `rota`")
        End Function

        ''' <summary>Every staged reading, by route and sequence.</summary>
        Public Function Select_1(obj As entidadeConsumiPalm) As List(Of entidadeConsumiPalm)
            Return Selecionar(Of entidadeConsumiPalm)("consumipalm", obj, "ORDER BY `rota`, `seq`")
        End Function

        ''' <summary>The same as a table, for the readings report.</summary>
        Public Function Select_2(obj As entidadeConsumiPalm) As DataTable
            Return ConsultarTabela("SELECT * FROM `consumipalm` ORDER BY `rota`, `seq`")
        End Function

        Public Sub Insert(obj As entidadeConsumiPalm)
            Inserir("consumipalm", obj)
        End Sub

        ''' <summary>Deletes the rows that match the set fields (the export passes none: all).</summary>
        Public Sub Delete(obj As entidadeConsumiPalm)
            Excluir("consumipalm", obj)
        End Sub
    End Class
End Namespace
