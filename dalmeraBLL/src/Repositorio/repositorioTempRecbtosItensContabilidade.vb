Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' A work table of the collection reports (its name, or a statement, in TABLE; see repositorioTabelaTrabalho).
    ''' </summary>
    Public Class repositorioTempRecbtosItensContabilidade
        Inherits repositorioTabelaTrabalho(Of entidadeTempRecbtosItensContabilidade)

        ''' <summary>Creates the accounting items table named in TABLE: the ledger line of each item (account, date, lot,
        ''' cost centre, history, debit, credit, "R") with its bank, class and unit, in the INSERT's order.</summary>
        Public Sub Execute(obj As entidadeTempRecbtosItensContabilidade)
            CriarNaOrdem(obj, "TIPO VARCHAR(20)", "CODIGO VARCHAR(20)", "CONTA_CONTABIL VARCHAR(30)", "DATA DATE", "LOTE VARCHAR(100)", "CCUSTO VARCHAR(30)",
                         "HISTORICO VARCHAR(255)", "DEBITO DECIMAL(18,4)", "CREDITO DECIMAL(18,4)", "REGSOC VARCHAR(5)", "IDBANCO VARCHAR(20)",
                         "CLASSE VARCHAR(20)", "GRUPO VARCHAR(20)", "ZONA VARCHAR(20)", "LIVRO VARCHAR(20)", "CONTA VARCHAR(20)", "TA VARCHAR(20)")
        End Sub
    End Class
End Namespace
