Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `multajuros`: fines, interest and correction on late invoices, charged on a later one.
    ''' </summary>
    Public Class repositorioMultaJuros
        Inherits repositorioBase

        Private Shared Function Filtro(obj As entidadeMultaJuros) As Object
            Return New With {obj.CODIGO, obj.ZONA, obj.LIVRO, obj.CONTA, obj.NUMNF, obj.MESANO, obj.ISENTO, obj.CONS_ID, obj.UNID_ID, obj.COBRADO, obj.MESANO_FATUR}
        End Function

        ''' <summary>The unit's charges whose COBRADO is in the quoted list the caller gives ('N').</summary>
        Public Function [Select](obj As entidadeMultaJuros) As List(Of entidadeMultaJuros)
            Return Consultar(Of entidadeMultaJuros)("SELECT * FROM `multajuros` WHERE `zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA AND `cobrado` IN (" & obj.COBRADO & ") ORDER BY `mesano`",
                                                    New With {obj.ZONA, obj.LIVRO, obj.CONTA})
        End Function

        ''' <summary>The charges that match the fields set (unit, situation, billing month).</summary>
        Public Function Select_1(obj As entidadeMultaJuros) As List(Of entidadeMultaJuros)
            Return Selecionar(Of entidadeMultaJuros)("multajuros", Filtro(obj), "ORDER BY `mesano`")
        End Function

        ''' <summary>One row, one column: how many charges the invoice NUMNF of MESANO has.</summary>
        Public Function SelectCount(obj As entidadeMultaJuros) As DataTable
            Return Contar("multajuros", Filtro(obj))
        End Function

        ''' <summary>The charges of the invoice (the fields set), as rows.</summary>
        Public Function SelectCount_1(obj As entidadeMultaJuros) As DataTable
            Dim campos = CamposDefinidos(Filtro(obj))
            Return ConsultarTabela("SELECT * FROM `multajuros` WHERE " & String.Join(" AND ", campos.Select(Function(c) "`" & c.Key & "` = @" & c.Key)), campos)
        End Function

        ''' <summary>Writes the set fields over the charge CODIGO (or, without one, the charge of the invoice NUMNF of MESANO).</summary>
        Public Sub Update(obj As entidadeMultaJuros)
            If obj.CODIGO.HasValue Then
                Atualizar("multajuros", obj, "CODIGO")
            Else
                Atualizar("multajuros", obj, "ZONA", "LIVRO", "CONTA", "NUMNF", "MESANO")
            End If
        End Sub

        Public Sub Delete(obj As entidadeMultaJuros)
            Excluir("multajuros", Filtro(obj))
        End Sub

        Public Sub Delete_1(obj As entidadeMultaJuros)
            Excluir("multajuros", Filtro(obj))
        End Sub
    End Class
End Namespace
