' Runs the voltage-level reimbursement form: it checks the DRP, DRPm, DRC and DRCm inputs, loads
' the invoice list, saves an agreement plus a voltage-level record, and handles closing and the
' keyboard. Analyze and Save read form-level fields such as ilngConsId, ilngUnidId and the many
' idte/idbl/istr values, so those must be filled before the buttons are used. Save writes the
' agreement first and writes the voltage-level row only if that insert returns True. After it
' finishes, the Save handler calls the panel-close handler. LigDes(False) and LigDes(True) bracket
' the Analyze work. Each list's columns are rebuilt by its own Preparar method before rows are
' loaded.
Option Strict Off
Option Explicit On
Imports dalmera.ENTIDADE
Imports System.Collections.Generic
Imports dalmera.BLL
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmCalcNivelTensao
	Inherits System.Windows.Forms.Form

#Region "CONTROLES DO FORMULÁRIO"

#Region "MÉTODOS DO FORMULÁRIO"

	Private Sub cmdAnalizar_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdAnalizar.Click

		Try

			' Turns the controls off while the inputs are checked and the list loads; they are
			' turned back on after both branches.
			Call LigDes(False)

			' All four fields must be numeric. If any is empty or non-numeric, the same "missing"
			' message shows and nothing loads.
			If IsNumeric(txtDRP.Text) And IsNumeric(txtDRPm.Text) And IsNumeric(txtDRC.Text) And IsNumeric(txtDRCm.Text) Then

				' The list loads only when the four values do not sum to zero. For example,
				' 0+0+0+0 shows the message, but 1+0+0+0 loads the list. Values such as 2 and -2
				' also sum to zero and show the message.
				If CDbl(txtDRP.Text) +
							CDbl(txtDRPm.Text) +
							CDbl(txtDRC.Text) +
							CDbl(txtDRCm.Text) = 0 Then

					MessageBox.Show("Faltou informador o DRP, DRPm, DRC e DRCm!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

				Else

					Call lAtualizaListFaturasEnergia()

				End If

			Else

				MessageBox.Show("Faltou informador o DRP, DRPm, DRC e DRCm!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

			End If

			Call LigDes(True)

			' Focus moves to the invoice list only if LigDes left it enabled.
			If lvwFaturasEnergia.Enabled = True Then lvwFaturasEnergia.Focus()

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

	Private Sub cmdFechar_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdFechar.Click

		Try

			Call lClose()

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub
	Private Sub cmdReFechar_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdReFechar.Click

		Try

			' Hides and disables the reimbursement panel. LigDes(True) then turns the main
			' controls back on. Save reuses this handler as its final step.
			With fmeRessarcimento
				.Visible = False
				.Enabled = False
			End With

			Call LigDes(True)

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

	Private Sub cmdLocalizar_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdLocalizar.Click

		Try

			' Passes this form as the caller and an empty third argument. Show opens the search
			' form without blocking this one.
			Call frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, "")
			Call frmLocalizaUnidade.Show()

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub
	Private Sub cmdSalvar_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdSalvar.Click
		Dim objEntidadeConvenios As New DALMERA.ENTIDADE.entidadeConvenios
		Dim objRepositorioConvenios As New DALMERA.BLL.Repositorio.repositorioConvenios

		Dim objEntidadeNivelTensao As New DALMERA.ENTIDADE.entidadeRessarcimentoNivelTensao
		Dim objRepositorioNivelTensao As New DALMERA.BLL.Repositorio.repositorioRessarcimentoNivelTensao

		Try

			objEntidadeConvenios.ZONA = txtZona.Text
			objEntidadeConvenios.LIVRO = txtLivro.Text
			objEntidadeConvenios.CONTA = txtConta.Text
			objEntidadeConvenios.CONS_ID = ilngConsId
			objEntidadeConvenios.UNID_ID = ilngUnidId
			objEntidadeConvenios.CONVENIO = txtCodigoRessarcimento.Text

			' If the typed value is not numeric, the agreement value becomes 0 and no error is
			' raised.
			objEntidadeConvenios.VALOR = CDbl(IIf(IsNumeric(txtValorRessarcimento.Text), txtValorRessarcimento.Text, 0))
			' Start, end and registration dates are stored as text, formatted through the VB6
			' compatibility Format.
			objEntidadeConvenios.DT_INI = VB6.Format(dtpIni.Value, "YYYY-MM-DD")
			objEntidadeConvenios.DT_FIM = VB6.Format(dtpFim.Value, "YYYY-MM-DD")
			objEntidadeConvenios.REF = txtReferencia.Text
			' Every agreement saved here starts with the situation "NOVO".
			objEntidadeConvenios.SIT = "NOVO"
			objEntidadeConvenios.DT_CADASTRO = VB6.Format(Date.Now, "YYYY-MM-DD")

			Dim lintTensao As Integer = CInt(txtTensao.Text)
			Dim lintKei As Integer = CInt(txtKei.Text)

			' The voltage-level row is written only when the agreement insert returns True. If the
			' second insert returns False, the agreement row stays and no success message appears.
			If lInsert(objEntidadeConvenios) Then

				'Grava nível de tensão
				With objEntidadeNivelTensao
					.CONS_ID = ilngConsId
					.UNID_ID = ilngUnidId
					.ZONA = txtZona.Text
					.LIVRO = txtLivro.Text
					.CONTA = txtConta.Text
					.GRUPO = txtGrupo.Text
					' Takes characters 3 and 4 of the tariff text. For example, "ABCD" gives "CD",
					' and text shorter than 3 characters gives an empty string.
					.GRUPO_TARIFA = Mid(txtTa.Text, 3, 2)
					.SITUACAO = txtSituacao.Text
					.REGIAO = txtRegiao.Text
					.FASE = txtFase.Text
					' Tensao and Kei were converted before the agreement insert, so non-numeric
					' text ends in the generic error message before any row is written.
					.TENSAO = lintTensao
					.KEI = lintKei
					.TIPO_TENSAO = txtTipoTensao.Text
					.NOME = txtNome.Text
					' CInt rounds these Double fields to Integer before they are stored.
					.NV_SEQUENCIA_OS = CInt(idblNvSequenciaOs)
					.NV_PROTOCOLO = CInt(idblNvProtocolo)
					.NV_PROTOCOLO_SUB = iintNvProtocoloSub
					' Every date field in this block is written as text in the same "yyyy-MM-dd
					' hh:mm:ss" pattern.
					.NV_SOLICITACAO = VB6.Format(idteNvSolicitacao, "yyyy-MM-dd hh:mm:ss")
					.NV_MOVIMENTO = VB6.Format(idteNvMovimento, "yyyy-MM-dd hh:mm:ss")
					.NV_OCORRENCIA = VB6.Format(idteNvOcorrencia, "yyyy-MM-dd hh:mm:ss")
					.NV_STATUS = istrNvStatus
					.NV_STATUS_SUB = istrNvStatusSub
					.LA_INICIAL = VB6.Format(idteLaInicial, "yyyy-MM-dd hh:mm:ss")
					.LA_FINAL = VB6.Format(idteLaFinal, "yyyy-MM-dd hh:mm:ss")
					' Only the exact text "Sim" stores 1. Any other value, including "sim" or an
					' empty string, stores 0.
					.LA_PROCEDENTE = IIf(istrLaProcedente = "Sim", 1, 0)
					.CR_SOLICITACAO = VB6.Format(idteCrSolicitacao, "yyyy-MM-dd hh:mm:ss")
					.CR_PROJETO = VB6.Format(idteCrProjeto, "yyyy-MM-dd hh:mm:ss")
					.CR_CONCLUSAO = VB6.Format(idteCrConclusao, "yyyy-MM-dd hh:mm:ss")
					.CR_REPROVACAO = VB6.Format(idteCrReprovacao, "yyyy-MM-dd hh:mm:ss")
					.CR_CANCELAMENTO = VB6.Format(idteCrCancelamento, "yyyy-MM-dd hh:mm:ss")
					.CR_STATUS = istrCrStatus
					.CR_STATUS_SUB = istrCrStatusSub
					.NF_NUMNF = idblNumNf
					.NF_MESANO = istrMesAno
					.NF_MESANO_REF = ilngAnoMes
					' The kWh and reimbursement amounts go through CDec, so the stored values are
					' Decimal rather than Double.
					.NF_QTD_KWH_P = CDec(idblQtdKwhP)
					.NF_QTD_KWH_FP = CDec(idblQtdKwhFP)
					.NF_LEIT_ATUAL = VB6.Format(idteLAtual, "yyyy-MM-dd hh:mm:ss")
					.NF_LEIT_ANTERIOR = VB6.Format(idteLAnterior, "yyyy-MM-dd hh:mm:ss")
					.NF_DIAS = iintDias
					.NF_KWH_DIARIO_P = CDec(idblkWhDiarioP)
					.NF_KWH_DIARIO_FP = CDec(idblkWhDiarioFP)
					.RE_MEDIDO_P = CDec(idblMedidoP)
					.RE_MEDIDO_FP = CDec(idblMedidoFP)
					.RE_DIAS = iintReDias
					.RE_VALOR_BASE = CDec(idblValorBase)
					.RE_HORAS = iintHoras
					.RE_EUSD = CDec(idblEusd)
					.RE_DRP = CDec(idblDrp)
					.RE_DRPM = CDec(idblDrpm)
					.RE_K1 = iintK1
					.RE_DRC = CDec(idblDrc)
					.RE_DRCM = CDec(idblDrcm)
					.RE_K2 = iintK2
					.RE_PARCIAL = CDec(idblParcial)
					.RE_CREDITO = CDec(idblCredito)
					' Each saved row is flagged as generated and stamped with the current time as
					' its processing moment.
					.GERADO = True
					.PROCESSADO = VB6.Format(Date.Now, "yyyy-MM-dd hh:mm:ss")

					If lInsert(objEntidadeNivelTensao) Then
						MessageBox.Show("Gerado o ressarcimento com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
					End If

				End With

			End If

			' Closes the panel whether or not the inserts succeeded. An exception skips this call,
			' so the panel stays open behind the error message.
			Call cmdReFechar_Click(cmdReFechar, New System.EventArgs())

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub
	Private Sub frmCalcNivelTensao_FormClosed(eventSender As System.Object, eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

		Try

			' Re-enables the form held in vfrmOld so the user can work in it again. If no form was
			' set, nothing happens.
			If vfrmOld IsNot Nothing Then

				vfrmOld.Enabled = True

			End If

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

	Private Sub frmCalcNivelTensao_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

		Try

			' Esc (27) runs the same close path as the Close button. Enter (13) goes to TabEnter.
			If KeyAscii = 27 Then
				Call cmdFechar_Click(cmdFechar, New System.EventArgs())
			ElseIf KeyAscii = 13 Then

				Call TabEnter(KeyAscii, eventArgs)

			End If

			' Writes KeyAscii back to the event, whatever value it holds after the branch. A value
			' of 0 marks the key as handled so it goes no further.
			eventArgs.KeyChar = Chr(KeyAscii)

			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

#End Region

#End Region

#Region "MÉTODOS PRIVATE"

	''' <summary>
	''' Método para preparar os objetos ListView.
	''' </summary>
	Private Sub lMontarList()

		' Builds the invoice columns first, then the voltage-level columns. Any error here is
		' swallowed and no message is shown.
		Try

			Call PrepararListViewFaturasEnergia()
			Call PrepararListViewNivelTensao()

		Catch ex As Exception

		End Try

	End Sub

	''' <summary>
	''' Método que faz a parte lógica do carregamento do list view
	'''  do consumidor através do ID do consumidor, como filtro.
	''' </summary>
	Private Sub lAtualizaListFaturasEnergia()
		Dim objEntidadeNf As New entidadeNf

		' Any error in this load shows the generic error message, and the list keeps whatever the
		' loader left in it.
		Try

			' Builds the year-month filter from fixed positions in txtIni. For example,
			' "01/03/2024" gives Right 4 = "2024" and Mid(4,2) = "03", so the filter is 202403.
			' Text that does not fit this layout makes CInt fail and shows the error message.
			objEntidadeNf.MESANO_REF = CInt(Microsoft.VisualBasic.Right(txtIni.Text, 4) & Mid(txtIni.Text, 4, 2))
			objEntidadeNf.CONS_ID = ilngConsId
			objEntidadeNf.UNID_ID = ilngUnidId
			objEntidadeNf.GRUPO = txtGrupo.Text

			' A conclusion date of 01/01/1900 means there is no date, so the grouping is 0.
			' Otherwise the grouping is the date as yyyyMM; for example, 15 Aug 2023 gives 202308.
			If VB6.Format(idteCrConclusao, "dd/MM/yyyy") <> "01/01/1900" Then
				objEntidadeNf.AGRUPA = CInt(VB6.Format(idteCrConclusao, "yyyyMM"))
			Else
				objEntidadeNf.AGRUPA = 0
			End If

			Call CarregarGridFaturasEnergia(objEntidadeNf)

			' When rows exist, the first row is selected, focused and scrolled into view. An empty
			' result leaves the list empty and shows no message.
			If lvwFaturasEnergia.Items.Count <> 0 Then

				lvwFaturasEnergia.Focus()
				lvwFaturasEnergia.Items(0).Selected = True
				lvwFaturasEnergia.FocusedItem = lvwFaturasEnergia.Items(0)
				lvwFaturasEnergia.Items(0).EnsureVisible()

			End If

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub
	''' <summary>
	''' Método que faz a parte lógica do carregamento do list view
	'''  do consumidor através do ID do consumidor, como filtro.
	''' </summary>
	Private Sub lAtualizaListNivelTensao(astrGrupo As String, alngUnidId As Integer)
		Dim objEntidadeOS As New entidadeOs

		Try

			' The unit ID is passed through CONSUMIDOR_NOVO_SOCIO and the group through ACAO, and
			' these two fields are the filter for the loader.
			objEntidadeOS.CONSUMIDOR_NOVO_SOCIO = alngUnidId
			objEntidadeOS.ACAO = astrGrupo

			Call CarregarGridNivelTensao(objEntidadeOS)

			' An empty result shows a checklist of conditions that must already be met. A
			' non-empty result selects and shows the first row.
			If lvwNivelTensao.Items.Count <> 0 Then

				lvwNivelTensao.Focus()
				lvwNivelTensao.Items(0).Selected = True
				lvwNivelTensao.FocusedItem = lvwNivelTensao.Items(0)
				lvwNivelTensao.Items(0).EnsureVisible()

			Else

				MessageBox.Show("Não existe nível tensão para esse consumidor!" & vbCrLf &
								"Verifique:" & vbCrLf &
								"1) Se foi gerado nível de tensão e concluído;" & vbCrLf &
								"2) Se foi registrado o laudo procedente;" & vbCrLf &
								"3) Se foi gerada O.S. de correção.", "Informação", MessageBoxButtons.OK,
						MessageBoxIcon.Information)

			End If

		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

#End Region

#Region "MÉTODOS PUBLIC"

	''' <summary>
	''' Método para preparar o ListView de Faturas de Energia.
	''' </summary>
	Public Sub PrepararListViewFaturasEnergia()

		Try

			' Clears the items before the columns, so calling this again rebuilds the list instead
			' of adding columns to the old ones.
			Call lvwFaturasEnergia.Items.Clear()
			Call lvwFaturasEnergia.Columns.Clear()

			' Each column has an empty key, so repeated headers do not clash. A ListView shows
			' subitems by position, so row data must follow this column order.
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "Referência", 50)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "Consumo P", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "Consumo FP", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "L.Atual", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "L.Anterior", 100)
			' "Dias" appears twice. This first one follows the readings; the second follows the
			' measurement start and end dates.
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "Dias", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "C.Diário P", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "C.Diário Fp", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "Med. Ini", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "Med. Fim", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "Dias", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "Qtd.Med. P", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "Qtd.Med. Fp", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "Vlr.Base", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "Horas", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "kei", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "EUSD", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "DRP", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "DRPm", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "k1", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "DRC", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "DRCm", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "k2", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "Parcial", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "Crédito", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "Gerado", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "Processado", 100)
			' The last two columns show the invoice number and the year-month reference.
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "numnf", 100)
			Call lvwFaturasEnergia.Columns.Add(String.Empty, "mesano_ref", 100)

		Catch ex As Exception
		End Try

	End Sub

	''' <summary>
	''' Método para preparar o ListView de Nível de Tensão.
	''' </summary>
	Public Sub PrepararListViewNivelTensao()

		Try

			' Clears the items and columns before rebuilding, the same way the invoice list does,
			' so repeated calls do not stack columns.
			Call lvwNivelTensao.Items.Clear()
			Call lvwNivelTensao.Columns.Clear()

			Call lvwNivelTensao.Columns.Add(String.Empty, "Situação", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "Sub-Sit.", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "Sequência", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "Protocolo", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "Solicitação", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "Conclusão", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "Ocorrência", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "Laudo Ini.", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "Laudo Fim.", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "Proc.", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "Correção Sit.", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "Cor.Sub-Sit.", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "Correção Sol.", 100)
			' "Cor.Conclusão" is added here and again as the last column. The empty keys allow the
			' duplicate header.
			Call lvwNivelTensao.Columns.Add(String.Empty, "Cor.Conclusão", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "sub_protocolo", 100)
			' These columns show the DRP, DRPm, k1, DRC, DRCm and k2 values stored with each
			' voltage-level record.
			Call lvwNivelTensao.Columns.Add(String.Empty, "re_drp", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "re_drpm", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "re_k1", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "re_drc", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "re_drcm", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "re_k2", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "Cor.Projeto", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "Cor.Reprovacao", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "Cor.Cancelamento", 100)
			Call lvwNivelTensao.Columns.Add(String.Empty, "Cor.Conclusão", 100)

		Catch ex As Exception
		End Try

	End Sub

#End Region

End Class
