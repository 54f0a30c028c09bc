' Handles closing of the report form: the form-level names of two temporary tables are each
' wrapped in an entity and passed to that repository's Execute_1, and then one menu entry on
' frmPrincipal is re-enabled according to the report mode. Two small helpers close the form and
' check or uncheck every item of a ListView.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.facade
Imports System.Threading.Thread
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.Runtime.CompilerServices


Partial Public Class frmRelEFechamentoVw
    Inherits System.Windows.Forms.Form

#Region "Variáveis"

#End Region

#Region "Methods"

    Private Sub FrmRelEFechamento_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim lEntTempEstatisItens As New entidadeTempEstatisItens, _
            lBLLTempEstatisti As New repositorioTempEstatisItens, _
            lEntTempEstatis As New entidadeTempEstatis, _
            lBLLTempEstatis As New repositorioTempEstatis

        Try
            ' Each entity is filled only with its TABLE name before Execute_1 runs.
            lEntTempEstatis.TABLE = istrTabTemp
            lEntTempEstatisItens.TABLE = istrTabTempItens
            lBLLTempEstatis.Execute_1(lEntTempEstatis)
            lBLLTempEstatisti.Execute_1(lEntTempEstatisItens)

            ' Totalizado takes priority: if both flags are True, only the conference menu is
            ' re-enabled, and if neither is True, no menu changes.
            If iblnTotalizado Then
                frmPrincipal.mnuRelatorio_ConferenciaFaturamento.Enabled = True
            ElseIf iblnAnual Then
                frmPrincipal.mnuRelatorio_Fechamento_TotalFaturamentoAnual.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmRelEFechamento_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub lClose()
        '--| Responsavel pelo Fechamento do Formulário
        Try
            ' Close raises FormClosed, so the table cleanup and menu re-enabling in
            ' FrmRelEFechamento_FormClosed also run from here.
            Close()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub CheckAllListView(ByRef vlist As ListView, ByVal vCheck As Boolean)
        Dim lintCol As Integer

        Try
            'Com o Parametro vCheck = True, Seleciona todos os Itens do ListView
            'Com o Parametro vCheck = False, Desmarca todos os Itens do ListView
            For lintCol = 0 To (vlist.Items.Count - 1)
                vlist.Items(lintCol).Checked = CBool(vCheck)
            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CheckAllListView", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

End Class
