' The print button checks that the injected-energy field is filled, works out the first and last
' day of the chosen month, and exports the energy balance. It then rebuilds a temporary table and,
' if that succeeds, runs a generate-then-print pair for each checked report group before recording
' the export. GeraImpressaoBaixaRenda reads the table named by istrTab945 and totals its rows by
' class, once for refaturado = 0 and once for refaturado = 1. It inserts each total into
' AUX_SAMP_NOVO_BAIXA_RENDA, tagged with that flag. Queries and results pass between routines
' through the form-level dt and query objects.
Option Strict Off
Option Explicit On

Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Imports System.Data.SqlClient
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRelSampNovo
	Inherits System.Windows.Forms.Form

	Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click

		Try

			' An empty field stops the run before any query. The GoTo jumps to a label inside the
			' Try, so the Finally block still restores the cursor and controls.
			If txt_Energ_Inj_Enel.Text = "" Then
				MessageBox.Show(" Antes de gerar o SAMP, é necessário que seja preenchido o campo Energia Injetada Enel, para o calculo do Balanço Energetico!", "Falta de Informações", MessageBoxButtons.OK, MessageBoxIcon.Information)
				txt_Energ_Inj_Enel.Focus()
				GoTo CmdImprimir_Click_Exit
			End If

			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			Call LigDes(False)
			lblInfo.Text = " Buscando Balanço Energetico aguarde..."
			lblInfo.Refresh()

			' The end date is built as text, the month's last day plus "/" plus "MM/yyyy", and
			' CDate parses it by the current culture. The text is day-first, so the culture's date
			' order must be day-first too.
			Dim Data_Fim As Object = CDate(UltimoDiaMes(Month(dtpMesAno.Value), Year(dtpMesAno.Value)) & "/" & VB6.Format(dtpMesAno.Value, "MM/yyyy"))
			' The start date is day 01 of the same month and year as Data_Fim.
			Dim Data_Inicio As Object = CDate("01/" & VB6.Format(Data_Fim, "MM/yyyy"))

			' Exit Sub inside the Try still runs the Finally block, so the cursor and controls
			' come back even when the balance export fails.
			If Exporta_Grava_Balanco_Energetico(Data_Fim, Data_Inicio) = False Then Exit Sub

			'' CRIA NOVA TABELA TEMPORARIA PARA IMPRIMIR
			Call CriaTabelaTemporaria()

			''MONTA TABELA TEMPORARIA
			If MontaTabela() Then

				sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

				Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
				Call LigDes(False)
				Call sDeletaTabelasAuxiliares()

				' Each checked group runs its generator just before printing its report. Unchecked
				' groups are skipped, and several groups can print in one click.
				If chkGrupoBx.CheckState = System.Windows.Forms.CheckState.Checked Then
					Call GeraImpressaoBaixaRenda()
					Call lPrint("rptRelSampNovoBaixaRenda")
				End If

				If chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked Then
					Call GeraImpressaoGrupoB()
					Call lPrint("rptRelSampNovoGrupoB")
				End If

				If chkMicroGeracao.CheckState = System.Windows.Forms.CheckState.Checked Then
					Call GeraImpressaoGrupoBMicroGeracao()
					Call lPrint("rptRelSampNovoGrupoBMicroGeracao")
				End If

				If chkIrrigante.CheckState = System.Windows.Forms.CheckState.Checked Then
					Call GeraImpressaoGrupoBIrrigacaoAquicultura()
					Call lPrint("rptRelSampNovoGrupoBIrrigacaoAquicultura")
				End If

				If chkTarifaBranca.CheckState = System.Windows.Forms.CheckState.Checked Then
					Call GeraImpressaoGrupoBTarifaBranca()
					Call lPrint("rptRelSampNovoGrupoBTarifaBranca")
				End If

				If chkUsina.CheckState = System.Windows.Forms.CheckState.Checked Then
					Call GeraImpressaoUsinas()
					Call lPrint("rptRelSampNovoUsinas")
				End If

				If chkGrupoAConvencional.CheckState = System.Windows.Forms.CheckState.Checked Then
					Call GeraImpressaoGrupoAConvencional()
					Call lPrint("rptRelSampNovoGrupoAConvencional")
				End If
				If chkGrupoAHorosazonal.CheckState = System.Windows.Forms.CheckState.Checked Then
					Call GeraImpressaoGrupoAHorossazonal()
					Call lPrint("rptRelSampNovoGrupoAHorossazonal")
				End If
				If chkGrupoALivre.CheckState = System.Windows.Forms.CheckState.Checked Then
					Call GeraImpressaoGrupoALivre()
					Call lPrint("rptRelSampNovoGrupoALivre")
				End If

				' The export is recorded only when MontaTabela succeeded, after every selected
				' report has printed.
				Call GravaExportacao()

				Call LigDes(True)
				Me.Cursor = System.Windows.Forms.Cursors.Default

			End If
CmdImprimir_Click_Exit:
		Catch ex As Exception
			' Inside a Catch, VB sets the Err object from the caught exception, so Err.Description
			' holds its message.
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: " & "cmdImprimir_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			Call LigDes(True)
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try
	End Sub
	Private Sub GeraImpressaoBaixaRenda()

		Try


			Dim iclasse As Short
			Dim dClasse As String
			Dim nCons As Double
			Dim qkwh_fat As Double
			Dim vkwh_fat As Double
			Dim vkwh_fat_ban As Double
			Dim vreceita As Double
			Dim vreverso As Double
			Dim qreverso As Double
			Dim Licms As Double
			Dim lpis As Double
			Dim lcofins As Double
			Dim ir As Short

			Dim sQuery As String

			' The loop value ir is used twice: as the refaturado filter in the query and as the
			' REFATURAMENTO value stored on each inserted row.
			For ir = 0 To 1

				sQuery = ""
				sQuery = sQuery & "  SELECT `ord_classe`, `ds_classe`, " & vbNewLine
				sQuery = sQuery & "        SUM(`faixa`) `ncons`, " & vbNewLine
				sQuery = sQuery & "        SUM(`consumo`) `qkwh_fat`, " & vbNewLine
				sQuery = sQuery & "        SUM(`valor`) `vkwh_fat`, " & vbNewLine
				sQuery = sQuery & "        SUM(`bandeira`) `vkwh_fat_ban`, " & vbNewLine
				sQuery = sQuery & "        SUM(`receita`) `vreceita`, " & vbNewLine
				sQuery = sQuery & "        SUM(`icms`) `icms`, " & vbNewLine
				sQuery = sQuery & "        SUM(`pis`) `pis`, " & vbNewLine
				sQuery = sQuery & "        SUM(`cofins`) `cofins` " & vbNewLine
				sQuery = sQuery & "    FROM " & istrTab945 & " " & vbNewLine
				sQuery = sQuery & "   WHERE `refaturado` = " & ir & " " & vbNewLine
				sQuery = sQuery & "GROUP BY `ord_classe`, `ds_classe` " & vbNewLine
				sQuery = sQuery & "ORDER BY `ord_classe` ASC, `ds_classe` ASC "


				objAtualizaBancoDados.QUERY_NAME = sQuery
				dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

				If dt.Rows.Count > 0 Then

					For Each dr As DataRow In dt.Rows

						' IIf evaluates both branches and then picks one, so the IsDBNull test is
						' what turns a null total into 0 or "". Option Strict Off lets the Object
						' result convert implicitly.
						iclasse = IIf(IsDBNull(dr("ord_classe")), 0, dr("ord_classe"))
						dClasse = IIf(IsDBNull(dr("ds_classe")), "", dr("ds_classe"))
						nCons = IIf(IsDBNull(dr("ncons")), 0, dr("ncons"))
						qkwh_fat = IIf(IsDBNull(dr("qkwh_fat")), 0, dr("qkwh_fat"))
						vkwh_fat = IIf(IsDBNull(dr("vkwh_fat")), 0, dr("vkwh_fat"))
						vkwh_fat_ban = IIf(IsDBNull(dr("vkwh_fat_ban")), 0, dr("vkwh_fat_ban"))
						vreceita = IIf(IsDBNull(dr("vreceita")), 0, dr("vreceita"))
						Licms = IIf(IsDBNull(dr("icms")), 0, dr("icms"))
						lpis = IIf(IsDBNull(dr("pis")), 0, dr("pis"))
						lcofins = IIf(IsDBNull(dr("cofins")), 0, dr("cofins"))

						' The INSERT ... SET form and the backtick-quoted names are MySQL syntax.
						' Each numeric value is concatenated as text inside quotes.
						sQuery = "INSERT INTO AUX_SAMP_NOVO_BAIXA_RENDA SET "
						' Doubling single quotes keeps a class name with an apostrophe inside the
						' literal; for example, O'X becomes 'O''X'.
						sQuery = sQuery & "CLASSE = '" & Replace(dClasse, "'", "''") & "' ,"
						sQuery = sQuery & "NCONS = '" & nCons & "',"
						sQuery = sQuery & "KWH = '" & qkwh_fat & "',"
						sQuery = sQuery & "KWHRS = '" & vkwh_fat & "',"
						sQuery = sQuery & "BANDEIRARS = '" & vkwh_fat_ban & "',"
						sQuery = sQuery & "RECEITA = '" & vreceita & "',"
						' vreverso and qreverso are never assigned in this routine, so REVERSO and
						' REVRS stay at their default of 0.
						sQuery = sQuery & "REVERSO = '" & vreverso & "',"
						sQuery = sQuery & "REVRS = '" & qreverso & "',"
						sQuery = sQuery & "ICMS = '" & Licms & "',"
						sQuery = sQuery & "PIS = '" & lpis & "',"
						sQuery = sQuery & "COFINS = '" & lcofins & "',"
						sQuery = sQuery & "REFATURAMENTO = '" & ir & "'"
						objExecAtualizaBancoDados.QUERY_NAME = sQuery

						repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
					Next

				End If

			Next ir

			' This drops the shared dt reference after both passes have finished.
			dt = Nothing


		Catch ex As Exception
			' Errors are shown and then swallowed, so cmdImprimir_Click still goes on to lPrint
			' for this group.
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: " & "GeraImpressaoBaixaRenda" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub


End Class
