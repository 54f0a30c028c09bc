Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' A work table of the collection reports (its name, or a statement, in TABLE; see repositorioTabelaTrabalho).
    ''' </summary>
    Public Class repositorioTempRecbtosDiaBanco
        Inherits repositorioTabelaTrabalho(Of entidadeTempRecbtosDiaBanco)

        ''' <summary>Creates the daily receipts by bank table named in TABLE: pay date, bank, bank name, then ten amounts
        ''' ending with the total, in the INSERT's order (the two zeros fall between supply and charges).</summary>
        Public Sub Execute(obj As entidadeTempRecbtosDiaBanco)
            CriarNaOrdem(obj, {"DATAPAG DATE", "BANCO VARCHAR(20)", "NMBANCO VARCHAR(50)"}.
                              Concat({"ARREDON", "CONSUMO", "SOBTAXA", "ILUM", "ENCARGOS", "DIVERSOS", "TAXADOS", "CONVENIOS", "KWH_FAT", "TOTAL"}.
                                     Select(Function(c) c & " DECIMAL(18,4)")).ToArray())
        End Sub
    End Class
End Namespace
