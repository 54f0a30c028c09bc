Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The chart of accounts (`plano_contas` of the accounting database, setting table_ctb).
    ''' </summary>
    Public Class repositorioPlanoContas
        Inherits repositorioBase

        ''' <summary>The account ID (when above 0) or CONTA (when not blank); ATIVO 1: active accounts only.</summary>
        Public Function [Select](obj As entidadePlanoContas) As List(Of entidadePlanoContas)
            Dim onde As String = " WHERE 1 = 1"
            If obj.ID.GetValueOrDefault() > 0 Then onde &= " AND `id` = @ID"
            If Not String.IsNullOrEmpty(obj.CONTA) Then onde &= " AND `conta` = @CONTA"
            If obj.ATIVO.GetValueOrDefault() = 1 Then onde &= " AND `ativo` = 1"
            Return Consultar(Of entidadePlanoContas)("SELECT * FROM " & NomeTabela("ctb", "plano_contas") & onde & " ORDER BY `id`", New With {obj.ID, obj.CONTA})
        End Function
    End Class
End Namespace
