Imports dalmera.ENTIDADE

Partial Public Class frmFaturamentoGrupoA

    ''' <summary>
    ''' A month of self-production allocated in dgvGeracao (referencia, quantidade), split into peak and off-peak
    ''' by the shares of the invoice's consumption; its tariffs are priced afterwards.
    ''' </summary>
    Private Function GetAutoProducaoGrid(ByVal row As DataRow, ByVal adblPercPonta As Double, ByVal adblPercForaPonta As Double) As OutroMesApe
        Dim ldblQuantidade As Double = If(IsDBNull(row("quantidade")), 0, CDbl(row("quantidade")))
        Dim item As New OutroMesApe
        item.Referencia = Convert.ToString(row("referencia"))
        item.QtdPonta = ldblQuantidade * adblPercPonta
        item.QtdForaPonta = ldblQuantidade * adblPercForaPonta
        Return item
    End Function

End Class
