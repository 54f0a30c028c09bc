Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' A work table of the collection reports (its name, or a statement, in TABLE; see repositorioTabelaTrabalho).
    ''' </summary>
    Public Class repositorioTempRecbtos
        Inherits repositorioTabelaTrabalho(Of entidadeTempRecbtos)

        ''' <summary>Creates the table named in TABLE with the columns, in order, that its report's INSERT gives by position
        ''' and that the summaries read: bank, class, tariff type, then the amounts and SOMATORIA (the note's total).
        ''' The receipts report (temp_recbtos_*) adds the irrigation flag; the provisions report (temp_pdd_*) does not.</summary>
        Public Sub Execute(obj As entidadeTempRecbtos)
            Dim colunas = {"TIPO VARCHAR(20)", "DATAPAG DATE", "CLASSE VARCHAR(20)", "TA VARCHAR(20)", "BANCO VARCHAR(20)", "NMBANCO VARCHAR(50)"}.
                          Concat({"KWH_FAT", "CONSUMO", "BANDEIRA", "ICMS", "REATIVO", "TIP", "DIF_ELTRBR", "ECE", "ICMS_ECE", "MULTA_ECE", "PIS", "COFINS",
                                  "ICMSPISCOF", "TAXADOS", "DIVERSOS", "CONVENIOS", "RETENCAO", "VKWH_DEV_P", "VKWH_DEV_FP", "VKWH_UTR_P", "VKWH_UTR_FP",
                                  "ICMS_ST", "PIS_ST", "COFINS_ST", "REVERSO", "REVERSOIMPORTE", "TOTAL", "SOMATORIA"}.Select(Function(c) c & " DECIMAL(18,4)"))
            If Not Texto(obj).StartsWith("temp_pdd", StringComparison.OrdinalIgnoreCase) Then colunas = colunas.Concat({"IRRIGACAO INT"})
            CriarNaOrdem(obj, colunas.ToArray())
        End Sub
    End Class
End Namespace
