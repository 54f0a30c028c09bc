Partial Public Class frmExportaContabilidade

    ''' <summary>
    ''' Posts one line of sFiltraTabTemporaria_Classes: the row's value (valorFinal where the block sums one
    ''' column, else the class total) goes into ltNaoExportado and the totals by account, as a debit to
    ''' astrContaDebito and a credit to astrContaCredito. astrTipoLancto "" or "B" posts both, "D" only the
    ''' debit, "C" only the credit. The history is astrHistorico when given, else the line's title.
    ''' </summary>
    Private Sub Imprime(ByRef row As DataRow, tit As String, astrGrupo As String, astrFase As String, astrTipo As String, astrGrpImp As String, astrCabecTitulo As String, astrCabecGrupo As String, astrTipoLancto As String, astrHistorico As String, astrContaDebito As String, astrContaCredito As String)
        Dim ldblValor As Double
        Dim lstrHistorico As String

        If row.Table.Columns.Contains("valorFinal") Then
            ldblValor = IIf(IsDBNull(row("valorFinal")), 0, row("valorFinal"))
        Else
            ldblValor = IIf(IsDBNull(row("total")), 0, row("total"))
        End If

        lstrHistorico = IIf(astrHistorico = "", Trim(tit), astrHistorico)

        If astrTipoLancto <> "C" And astrContaDebito <> "" Then
            InsereListNaoExportado(ltNaoExportado.Items.Count + 1, astrGrupo, dt1.Value, lstrHistorico, ldblValor, astrContaDebito, "D", 0)
            AddLancto(astrContaDebito, ldblValor, "D")
        End If

        If astrTipoLancto <> "D" And astrContaCredito <> "" Then
            InsereListNaoExportado(ltNaoExportado.Items.Count + 1, astrGrupo, dt1.Value, lstrHistorico, ldblValor, astrContaCredito, "C", 0)
            AddLancto(astrContaCredito, ldblValor, "C")
        End If

        cmdProcessar.Enabled = (ltNaoExportado.Items.Count > 0)
    End Sub

End Class
