' Runs cleanup when the form closes, passing the temp table names held in istrTabTemp and
' istrTabTempItens to each repository's Execute_1, then re-enables a menu item on frmPrincipal
' chosen by iblnTotalizado or iblnAnual. Also holds a close wrapper and a helper that checks or
' unchecks every ListView item, each reporting errors in a message box.
Imports dalmera.BLL.Repositorio
Imports dalmera.Domain.Interfaces.Repositorios
Imports dalmera.Domain.Interfaces.Servicos
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Public Class frmRelEFechamento
    Inherits System.Windows.Forms.Form

    Private Sub FrmRelEFechamento_FormClosed(eventSender As Object, eventArgs As FormClosedEventArgs) Handles Me.FormClosed
        Dim lobjEntidadeTempItens As New ENTIDADE.entidadeTempEstatisItens
        Dim lobjRepositorioTempItens As New repositorioTempEstatisItens
        Dim lobjEntidadeTemp As New ENTIDADE.entidadeTempEstatis
        Dim lobjRepositorioTemp As New repositorioTempEstatis

        Try
            ' Each entity only carries its table name to the matching repository's Execute_1 call.
            lobjEntidadeTemp.TABLE = istrTabTemp
            lobjEntidadeTempItens.TABLE = istrTabTempItens

            lobjRepositorioTemp.Execute_1(lobjEntidadeTemp)
            lobjRepositorioTempItens.Execute_1(lobjEntidadeTempItens)

            ' At most one menu item is re-enabled; if both flags are set, iblnTotalizado wins and
            ' the annual item stays as it was.
            If iblnTotalizado Then
                frmPrincipal.mnuRelatorio_ConferenciaFaturamento.Enabled = True
            ElseIf iblnAnual Then
                frmPrincipal.mnuRelatorio_Fechamento_TotalFaturamentoAnual.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmRelEFechamento_FormClosed" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CheckAllListView(ByRef vlist As ListView, ByVal vCheck As Boolean)
        Dim X As Integer
        Try
            ' With an empty list the upper bound is -1, so the loop body never runs.
            For X = 0 To vlist.Items.Count - 1
                vlist.Items(X).Checked = vCheck
            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CheckAllListView" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
