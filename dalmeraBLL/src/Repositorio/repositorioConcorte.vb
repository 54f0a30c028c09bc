Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `concorte`: overdue-invoice notices and cuts. Callers reuse one entity across rows, so each method reads only its own key fields.
    ''' </summary>
    Public Class repositorioConcorte
        Inherits repositorioBase

        ''' <summary>The notices that the invoice FAT_NUMNF of FAT_ANOMES_FAT carries for the account.</summary>
        Public Function [Select](obj As entidadeConcorte) As List(Of entidadeConcorte)
            Return Selecionar(Of entidadeConcorte)("concorte", New With {obj.CONS_ID, obj.UNID_ID, obj.ZONA, obj.LIVRO, obj.CONTA, obj.FAT_NUMNF, obj.FAT_ANOMES_FAT}, "ORDER BY `mesano`, `numnf`")
        End Function

        ''' <summary>The notices of the overdue invoice NUMNF of the account (the bank return settles them).</summary>
        Public Function Select_1(obj As entidadeConcorte) As List(Of entidadeConcorte)
            Return Selecionar(Of entidadeConcorte)("concorte", New With {obj.CONS_ID, obj.UNID_ID, obj.ZONA, obj.LIVRO, obj.CONTA, obj.NUMNF})
        End Function

        ''' <summary>The notice of the overdue invoice NUMNF of MESANO of the account.</summary>
        Public Function Select_Alternativo(obj As entidadeConcorte) As List(Of entidadeConcorte)
            Return Selecionar(Of entidadeConcorte)("concorte", New With {obj.CONS_ID, obj.UNID_ID, obj.ZONA, obj.LIVRO, obj.CONTA, obj.NUMNF, obj.MESANO})
        End Function

        ''' <summary>One row, one column: how many notices the invoice FAT_NUMNF of FAT_ANOMES_FAT carries for the account.</summary>
        Public Function SelectCount(obj As entidadeConcorte) As DataTable
            Return Contar("concorte", New With {obj.CONS_ID, obj.UNID_ID, obj.ZONA, obj.LIVRO, obj.CONTA, obj.FAT_NUMNF, obj.FAT_ANOMES_FAT})
        End Function

        ''' <summary>Writes the other set fields (deadline, state) over the notice of the invoice NUMNF of MESANO (of the account, where set).</summary>
        Public Sub Update(obj As entidadeConcorte)
            AtualizarPor(obj, "NUMNF", "MESANO", "CONS_ID", "UNID_ID", "ZONA", "LIVRO", "CONTA")
        End Sub

        ''' <summary>Marks the notices that the invoice FAT_NUMNF of FAT_ANOMES_FAT carries for the account (SIT, IMPRESSAO, and DATAVENC where set).</summary>
        Public Sub Update_2(obj As entidadeConcorte)
            AtualizarPor(obj, "FAT_NUMNF", "FAT_ANOMES_FAT", "CONS_ID", "UNID_ID", "ZONA", "LIVRO", "CONTA")
        End Sub

        ''' <summary>Settles a notice read by Select_1 (DATAPAG, SIT) : the same as Update.</summary>
        Public Sub Update_3(obj As entidadeConcorte)
            Update(obj)
        End Sub

        ''' <summary>UPDATE concorte SET the set fields that are no key WHERE each of the keys that is set.</summary>
        Private Shared Sub AtualizarPor(obj As entidadeConcorte, ParamArray chaves() As String)
            Dim definidos = CamposDefinidos(obj).Select(Function(c) c.Key).ToList()
            Atualizar("concorte", obj, chaves.Where(Function(c) definidos.Contains(c)).ToArray())
        End Sub
    End Class
End Namespace
