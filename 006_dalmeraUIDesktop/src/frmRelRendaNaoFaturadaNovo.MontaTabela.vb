Partial Friend Class frmRelRendaNaoFaturadaNovo

    ''' <summary>
    ''' The unbilled revenue of the month of dtpMesAno into istrTabela: the rows MontaTabela_Reverso builds
    ''' (the same columns), run for that month and table.
    ''' </summary>
    Private Function MontaTabela(ByVal astrTabela As String) As Boolean
        Dim lstrTabelaReverso As String = istrTabela_REVERSO
        Dim ldteMesReverso As Date = dtpMesAnoReverso.Value
        Try
            istrTabela_REVERSO = istrTabela
            dtpMesAnoReverso.Value = dtpMesAno.Value
            Return MontaTabela_Reverso(astrTabela)
        Finally
            istrTabela_REVERSO = lstrTabelaReverso
            dtpMesAnoReverso.Value = ldteMesReverso
        End Try
    End Function

End Class
