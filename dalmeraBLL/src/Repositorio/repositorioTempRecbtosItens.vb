Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' A work table of the collection reports (its name, or a statement, in TABLE; see repositorioTabelaTrabalho).
    ''' </summary>
    Public Class repositorioTempRecbtosItens
        Inherits repositorioTabelaTrabalho(Of entidadeTempRecbtosItens)

        ''' <summary>Creates the items table named in TABLE in the order of its report's INSERT: the receipts report's one row an
        ''' invoice item with its unit; the provisions report's (temp_pdd_*) type, date, code and value only.</summary>
        Public Sub Execute(obj As entidadeTempRecbtosItens)
            If Texto(obj).StartsWith("temp_pdd", StringComparison.OrdinalIgnoreCase) Then
                CriarNaOrdem(obj, "TIPO VARCHAR(20)", "DATAAUX DATE", "CODIGO VARCHAR(20)", "VALOR DECIMAL(18,4)")
            Else
                CriarNaOrdem(obj, "TIPO VARCHAR(20)", "DATAPAG DATE", "CODIGO VARCHAR(20)", "VALOR DECIMAL(18,4)", "ID_BANCO VARCHAR(20)", "TA VARCHAR(20)",
                             "ZONA VARCHAR(20)", "LIVRO VARCHAR(20)", "CONTA VARCHAR(20)", "CLASSE VARCHAR(20)", "NOME VARCHAR(255)", "MESANO VARCHAR(20)", "MATRICULA VARCHAR(50)")
            End If
        End Sub
    End Class
End Namespace
