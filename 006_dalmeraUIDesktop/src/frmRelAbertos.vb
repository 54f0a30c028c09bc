' Builds a report of open, overdue or collected invoices for a chosen period and shows it in a
' Crystal Reports viewer. On load the form creates a MySQL temporary table aux_abertos. The Emitir
' button empties that table and selects invoices from nf, joined to uc_faturamento and consum,
' using filters taken from the option buttons, check boxes, value box and class list. It then
' inserts one formatted row for each kept invoice. lPrint reads the table back, filtered by the
' four status boxes, and binds it with a title and subtitle to rptAbertos. Closing the form drops
' the table, so Emitir only works between Load and FormClosed.
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Friend Class frmRelAbertos
	Inherits System.Windows.Forms.Form

#Region "EXECUTA CONSULTA/DML VIA QUERY"
	''' <summary>
	''' The first entity/repository pair carries SELECT text for Consultar2 and Consultar, and the
	''' second pair carries statements run through Execute. Each pair is reused by setting
	''' QUERY_NAME before each call.
	''' </summary>
	Private objAtualizaBancoDados As New entidadeAtualizaBancoDados
	Private repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
	Private objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
	Private repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados
#End Region

	''' <summary>
	''' Holds the rows chosen by cmdEmitir_Click, which are read once and copied into aux_abertos.
	''' </summary>
	Dim dt As DataTable
	Dim dt1 As DataTable
	Dim dt2 As DataTable
	Dim dt3 As DataTable
	Dim dt4 As DataTable
	Dim LImagem() As Byte
	Dim sNomeEmpresa As String
	Dim sEnderecoEmpresa As String
	Dim sCepEmpresa As String
	Dim sCidadeEmpresa As String
	Dim sUFempresa As String
	Dim sBairroEmpresa As String
	Dim sFoneEmpresa As String
	Dim sWebEmpresa As String

	''' <summary>
	''' The four status boxes share one guard: if this change leaves all four unchecked, the box
	''' that was just cleared is checked again. At least one situation therefore stays selected, and
	''' the IN list built in lPrint is never empty.
	''' </summary>
	Private Sub chkCortados_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkCortados.CheckStateChanged
		Try
			If chkLigados.CheckState = System.Windows.Forms.CheckState.Unchecked And chkDesligados.CheckState = System.Windows.Forms.CheckState.Unchecked And chkCortados.CheckState = System.Windows.Forms.CheckState.Unchecked And chkDesativados.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				chkCortados.CheckState = System.Windows.Forms.CheckState.Checked
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkCortados_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Same at-least-one guard as the other status boxes; this handler re-checks Desativados.
	''' </summary>
	Private Sub chkDesativados_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkDesativados.CheckStateChanged
		Try
			If chkLigados.CheckState = System.Windows.Forms.CheckState.Unchecked And chkDesligados.CheckState = System.Windows.Forms.CheckState.Unchecked And chkCortados.CheckState = System.Windows.Forms.CheckState.Unchecked And chkDesativados.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				chkDesativados.CheckState = System.Windows.Forms.CheckState.Checked
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkDesativados_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Same at-least-one guard; this handler re-checks Desligados.
	''' </summary>
	Private Sub chkDesligados_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkDesligados.CheckStateChanged
		Try
			If chkLigados.CheckState = System.Windows.Forms.CheckState.Unchecked And chkDesligados.CheckState = System.Windows.Forms.CheckState.Unchecked And chkCortados.CheckState = System.Windows.Forms.CheckState.Unchecked And chkDesativados.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				chkDesligados.CheckState = System.Windows.Forms.CheckState.Checked
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkDesligados_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Unchecking group A checks group B, and the B handler does the reverse. At least one group is
	''' therefore always checked, so the grupo IN(...) list in cmdEmitir_Click always has a value.
	''' </summary>
	Private Sub chkGrupoA_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkGrupoA.CheckStateChanged
		Try
			If chkGrupoA.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkGrupoA_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub chkGrupoB_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkGrupoB.CheckStateChanged
		Try
			If chkGrupoB.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkGrupoB_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Same at-least-one guard; this handler re-checks Ligados.
	''' </summary>
	Private Sub chkLigados_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkLigados.CheckStateChanged
		Try
			If chkLigados.CheckState = System.Windows.Forms.CheckState.Unchecked And chkDesligados.CheckState = System.Windows.Forms.CheckState.Unchecked And chkCortados.CheckState = System.Windows.Forms.CheckState.Unchecked And chkDesativados.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				chkLigados.CheckState = System.Windows.Forms.CheckState.Checked
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkLigados_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Choosing only title transfers forces chkTransfTit on and locks it. The write test in
	''' cmdEmitir_Click relies on this: with both boxes on, only rows whose cons_id differs from the
	''' unit's cons_id are kept.
	''' </summary>
	Private Sub chkSomenteTranTit_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkSomenteTranTit.CheckStateChanged
		Try
			If chkSomenteTranTit.CheckState = System.Windows.Forms.CheckState.Checked Then
				chkTransfTit.CheckState = System.Windows.Forms.CheckState.Checked
				chkTransfTit.Enabled = False
			Else
				chkTransfTit.CheckState = System.Windows.Forms.CheckState.Unchecked
				chkTransfTit.Enabled = True
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkSomenteTranTit_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Makes a value fit inside a single-quoted MySQL literal by doubling backslashes and single
	''' quotes. For example, O'Neil becomes O''Neil and a\b becomes a\\b.
	''' </summary>
	Private Function fSqlTexto(ByVal sValor As String) As String
		Return Replace(Replace(sValor, "\", "\\"), "'", "''")
	End Function

	''' <summary>
	''' Locks the inputs, refills aux_abertos from nf and then calls lPrint. The controls and cursor
	''' are restored both after lPrint returns and in the Catch block, so a failure does not leave
	''' the form disabled.
	''' </summary>
	Private Sub cmdEmitir_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdEmitir.Click
		Try
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			Dim bTrans As Boolean = False
			Dim bGravar As Boolean

			fmeAux(0).Enabled = False
			cmdEmitir.Enabled = False
			cmdFechar.Enabled = False

			Dim sQuery As String

			'-- LIMPA O AUXILIAR
			sQuery = ""
			' Clears rows left by an earlier emission so that the report only shows this run's
			' selection. The table itself is created by sCriaAuxiliar during Load.
			sQuery += " DELETE FROM AUX_ABERTOS; "

			objExecAtualizaBancoDados.QUERY_NAME = sQuery

			repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
			'-- LIMPA O AUXILIAR

			lblInfo.Text = "Selecionando as faturas, aguarde....!"
			lblInfo.Refresh()

			sQuery = ""
			sQuery += " SELECT `nf`.`zona`, " & vbNewLine
			sQuery += "        `nf`.`livro`, " & vbNewLine
			sQuery += "        `nf`.`conta`, " & vbNewLine
			sQuery += "        `nf`.`cons_id`, " & vbNewLine
			sQuery += "        `nf`.`unid_id`, " & vbNewLine
			sQuery += "        `nf`.`rota`, " & vbNewLine
			sQuery += "        `nf`.`codclas`, " & vbNewLine
			sQuery += "        `nf`.`fase`, " & vbNewLine
			sQuery += "        `nf`.`numnf`, " & vbNewLine
			' anomes_fat is stored as year followed by month; STR_TO_DATE parses it, and
			' DATE_FORMAT turns it into mm/yyyy text for the report.
			sQuery += "        DATE_FORMAT(STR_TO_DATE(`nf`.`anomes_fat`, '%Y%m'), '%m/%Y') AS `mesano`, " & vbNewLine
			sQuery += "        `nf`.`mesano_ref`, " & vbNewLine
			sQuery += "        `nf`.`valortot`, " & vbNewLine
			sQuery += "        `nf`.`valorliq`, " & vbNewLine
			sQuery += "        `nf`.`ta`, " & vbNewLine
			sQuery += "        `nf`.`datavenc`, " & vbNewLine
			sQuery += "        `nf`.`flgst`, " & vbNewLine

			' cons_idd is the consumer currently linked to the unit. The write test later compares
			' it with nf.cons_id to spot invoices issued to a previous holder.
			sQuery += "        `uc_faturamento`.`cons_id` AS `cons_idd`, " & vbNewLine
			sQuery += "        `consum`.`nome`, " & vbNewLine
			' When the invoice's consumer is still the unit's consumer, the address comes from
			' uc_faturamento. Otherwise it comes from consum, the situation is forced to 'D' and
			' the meter column reads TRANS.TIT. This means transferred rows only appear in lPrint
			' when Desligados is checked.
			sQuery += "        IF(`nf`.`cons_id` = `uc_faturamento`.`cons_id`, `uc_faturamento`.`end`        , `consum`.`end`        ) AS `logradouro`, " & vbNewLine
			sQuery += "        IF(`nf`.`cons_id` = `uc_faturamento`.`cons_id`, `uc_faturamento`.`numero`     , `consum`.`numero`    ) AS `numero`, " & vbNewLine
			sQuery += "        IF(`nf`.`cons_id` = `uc_faturamento`.`cons_id`, `uc_faturamento`.`bairro`     , `consum`.`bairro`    ) AS `bairro`, " & vbNewLine
			sQuery += "        IF(`nf`.`cons_id` = `uc_faturamento`.`cons_id`, `uc_faturamento`.`quadra`     , `consum`.`quadra`    ) AS `quadra`, " & vbNewLine
			sQuery += "        IF(`nf`.`cons_id` = `uc_faturamento`.`cons_id`, `uc_faturamento`.`lote`       , `consum`.`lote`      ) AS `lote`, " & vbNewLine
			sQuery += "        IF(`nf`.`cons_id` = `uc_faturamento`.`cons_id`, `uc_faturamento`.`complement` , `consum`.`complement`) AS `complemento`, " & vbNewLine
			sQuery += "        IF(`nf`.`cons_id` = `uc_faturamento`.`cons_id`, `uc_faturamento`.`cidade`     , `consum`.`cidade`    ) AS `cidade`, " & vbNewLine
			sQuery += "        IF(`nf`.`cons_id` = `uc_faturamento`.`cons_id`, `uc_faturamento`.`distrito`   , `consum`.`distrito`  ) AS `distrito`, " & vbNewLine
			sQuery += "        IF(`nf`.`cons_id` = `uc_faturamento`.`cons_id`, `uc_faturamento`.`cep`        , `consum`.`cep`       ) AS `cep`, " & vbNewLine
			sQuery += "        IF(`nf`.`cons_id` = `uc_faturamento`.`cons_id`, `uc_faturamento`.`uf`         , `consum`.`uf`        ) AS `uf`, " & vbNewLine
			sQuery += "        IF(`nf`.`cons_id` = `uc_faturamento`.`cons_id`, `uc_faturamento`.`situacao`   , 'D'                  ) AS `situacao`, " & vbNewLine
			sQuery += "        IF(`nf`.`cons_id` = `uc_faturamento`.`cons_id`, `uc_faturamento`.`num`        , 'TRANS.TIT.'         ) AS `medidor` " & vbNewLine
			sQuery += " FROM `nf` " & vbNewLine
			sQuery += " LEFT JOIN `uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbNewLine
			sQuery += " LEFT JOIN `consum` ON `nf`.`cons_id` = `consum`.`consreg` " & vbNewLine

			' Overdue mode: the due date is in the range and the invoice was not cancelled ('C')
			' on or before the final date. With chkTipo on, only flgst values of blank, plus J
			' and/or R when those boxes are checked, are kept. With chkTipo off, the invoice must
			' be unpaid as of the final date, where a zero date counts as unpaid.
			If opbVencidos.Checked = True Then
				sQuery += " WHERE `nf`.`datavenc` BETWEEN '" & VB6.Format(dtpInicio.Value, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "' " & vbNewLine
				sQuery += "   AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "')) "

				If chkTipo.CheckState = System.Windows.Forms.CheckState.Checked Then
					sQuery += "   AND `nf`.`flgst` IN(''"
					If chkJudice.CheckState = System.Windows.Forms.CheckState.Checked Then
						sQuery += ",'J'"
					End If
					If chkReserva.CheckState = System.Windows.Forms.CheckState.Checked Then
						sQuery += ",'R'"
					End If
					sQuery += ") " & vbNewLine
				Else
					sQuery = sQuery & " AND (`nf`.`datapag` > '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "' OR `nf`.`datapag` = '0000-00-00') " & vbNewLine
				End If
			ElseIf opbArrecadados.Checked = True Then
				sQuery = sQuery & " WHERE (`nf`.`datapag` BETWEEN '" & VB6.Format(dtpInicio.Value, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "') " & vbNewLine
				sQuery += "   AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "')) "
				sQuery += "   AND `nf`.`flgst` IN('P') " & vbNewLine
				If chkMesAno.CheckState = System.Windows.Forms.CheckState.Checked Then
					sQuery = sQuery & "   AND `nf`.`mesano_ref` = " & CInt(VB6.Format(dtpMesAno.Value, "yyyymm")) & " " & vbNewLine
				End If
			ElseIf opbAbertos.Checked = True Then
				sQuery = sQuery & " WHERE mesano_ref <= " & CInt(VB6.Format(dtpFinal.Value, "yyyymm")) & " " & vbNewLine
				sQuery += "   AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "')) "
				sQuery += "   AND NOT EXISTS(SELECT * FROM `reserva` "
				sQuery += "                   WHERE `reserva`.`numnf`    = `nf`.`numnf` "
				sQuery += "                     AND `reserva`.`mesano`   = `nf`.`mesano` "
				sQuery += "                     AND `reserva`.`zona`     = `nf`.`zona` "
				sQuery += "                     AND `reserva`.`livro`    = `nf`.`livro` "
				sQuery += "                     AND `reserva`.`conta`    = `nf`.`conta` "
				sQuery += "                     AND `reserva`.`datares` <= '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "')"
				sQuery = sQuery & " AND (`nf`.`datapag` > '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "' OR `nf`.`datapag` = '0000-00-00') " & vbNewLine
				If chkMesAno.CheckState = System.Windows.Forms.CheckState.Checked Then
					sQuery = sQuery & "   AND `nf`.`mesano_ref` <> " & CInt(VB6.Format(dtpMesAno.Value, "yyyymm")) & " " & vbNewLine
				End If
			End If

			' Builds IN('A'), IN('B') or IN('A','B'); the comma is only added when both boxes are
			' checked.
			If chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked Or chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked Then
				sQuery += "   AND `nf`.`grupo` IN("
				If chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked Then
					sQuery += "'A'"
				End If
				If chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked And chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked Then
					sQuery += ","
				End If
				If chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked Then
					sQuery += "'B'"
				End If
				sQuery += ") " & vbNewLine
			End If

			' The exclusion is only added when both boxes are off, and then it is always NOT
			' IN('J','R'). If either box is checked, no flgst exclusion is added here.
			If chkJudice.CheckState = System.Windows.Forms.CheckState.Unchecked And chkReserva.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				sQuery += "   AND `nf`.`flgst` NOT IN("
				If chkJudice.CheckState = System.Windows.Forms.CheckState.Unchecked Then
					sQuery += "'J'"
				End If
				If chkJudice.CheckState = System.Windows.Forms.CheckState.Unchecked And chkReserva.CheckState = System.Windows.Forms.CheckState.Unchecked Then
					sQuery += ","
				End If
				If chkReserva.CheckState = System.Windows.Forms.CheckState.Unchecked Then
					sQuery += "'R'"
				End If
				sQuery += ") " & vbNewLine
			End If

			' txtValor_KeyPress only lets a comma act as the decimal mark. Here it is turned into
			' a dot for SQL, so 12,50 becomes valorliq >= 12.50. A non-numeric text adds no limit.
			If IsNumeric(txtValor.Text) Then
				sQuery = sQuery & " and nf.valorliq >= " & Replace(txtValor.Text, ",", ".")
			End If

			Dim strClasses As String
			Dim sAuxicondi As String
			Dim vAux As Short
			' Builds an OR group with one term per checked class. Each term compares a leading
			' slice of codclas with the class condition. The slice length comes from the condition
			' text after Str_Retira and Trim.
			With lvsClasses
				strClasses = "   AND ("
				sAuxicondi = "    "
				For vAux = 0 To .Items.Count - 1

					If .Items.Item(vAux).Checked = True Then
						strClasses = strClasses & " LEFT(`nf`.`codclas`," & Len(Trim(Str_Retira(.Items.Item(vAux).SubItems(1).Text, "<=", ""))) & ")" & .Items.Item(vAux).SubItems(1).Text & " OR "
						' Item 2 is positional: it is whichever entry CarregaClasses adds third,
						' so reordering that list changes this test.
						If Trim(.Items.Item(vAux).Text) = "Industrial" And .Items.Item(2).Checked = False Then
							sAuxicondi = " AND `nf`.`codclas` <> ""0100"" AND"
						End If
					End If
				Next vAux
				' If no class is checked, the group is dropped and sAuxicondi goes back to four
				' spaces. This keeps the four-character trim below correct.
				If strClasses = "   AND (" Then
					strClasses = ""
					sAuxicondi = "    "
				Else
					' Removes the trailing "OR " and closes the group. For example, "   AND (
					' LEFT(`nf`.`codclas`,1) = 9 OR " becomes "... = 9 ) ".
					strClasses = Microsoft.VisualBasic.Left(strClasses, Len(strClasses) - 3) & ") "
				End If
			End With

			sQuery = sQuery & strClasses & sAuxicondi
			' Removes exactly four characters from the end: either the four spaces of sAuxicondi,
			' or the trailing " AND" of the Industrial exclusion. That leaves " AND `nf`.`codclas`
			' <> "0100"" as the last condition.
			sQuery = Strings.Left(sQuery, Len(sQuery) - 4)

			objAtualizaBancoDados.QUERY_NAME = sQuery

			dt = repositorioAtualizaBancoDados.Consultar2(objAtualizaBancoDados)

			' Lets the form repaint after the query before the row loop starts.
			System.Windows.Forms.Application.DoEvents()

			If dt.Rows.Count > 0 Then

				Dim sZona As String
				Dim sLivro As String
				Dim sConta As String
				Dim bCons_Id As Integer
				Dim bUnidade_Id As Integer
				Dim sRota As String
				Dim sCod_Classe As String
				Dim sFase As String
				Dim lNumNF As Double
				Dim vMesAno As String
				Dim vTipo As String
				Dim vValorTotal As Double
				Dim vValorLiq As Double
				Dim vGrupo As String
				Dim vVenc As Date
				Dim vSitua As String
				Dim bCons_Id1 As Integer
				Dim vNome As String
				Dim vLogradouro As String
				Dim vNumero As String
				Dim vBairro As String
				Dim vQuadra As String
				Dim vLote As String
				Dim vComplem As String
				Dim vCidade As String
				Dim vDistrito As String
				Dim vCep As String
				Dim vUF As String
				Dim vSituacao As String
				Dim sMedidor As String
				Dim vClasse As String

				' BarraProgresso is called with 0 and the row count before the loop, then with 1
				' and 0 after each row.
				BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

				' Each column is read through IIf, which replaces DBNull with an empty string, 0
				' or Date.MinValue. Date.MinValue is later written as an empty due date.
				For Each row As DataRow In dt.Rows
					sZona = Trim(iif(isdbnull(row("zona")), "", row("zona")))
					sLivro = Trim(iif(isdbnull(row("livro")), "", row("livro")))
					sConta = Trim(iif(isdbnull(row("conta")), "", row("conta")))
					bCons_Id = iif(isdbnull(row("cons_id")), 0, row("cons_id"))
					bUnidade_Id = iif(isdbnull(row("unid_id")), 0, row("unid_id"))
					sRota = Trim(iif(isdbnull(row("rota")), "", row("rota")))
					sCod_Classe = Trim(iif(isdbnull(row("codclas")), "", row("codclas")))
					sFase = Trim(iif(isdbnull(row("fase")), "", row("fase")))
					lNumNF = iif(isdbnull(row("numnf")), 0, row("numnf"))
					vMesAno = Trim(iif(isdbnull(row("mesano")), "", row("mesano")))
					vValorTotal = iif(isdbnull(row("valortot")), 0, row("valortot"))
					vValorLiq = iif(isdbnull(row("valorliq")), 0, row("valorliq"))
					vTipo = Trim(iif(isdbnull(row("ta")), "", row("ta")))
					vVenc = iif(isdbnull(row("datavenc")), Date.MinValue, row("datavenc"))
					vSitua = Trim(iif(isdbnull(row("flgst")), "", row("flgst")))

					bCons_Id1 = iif(isdbnull(row("cons_idd")), 0, row("cons_idd"))
					vNome = Trim(iif(isdbnull(row("nome")), "", row("nome")))

					vNome = RemoverCaracterRelatorios(vNome, True)

					vLogradouro = Trim(iif(isdbnull(row("logradouro")), "", row("logradouro")))

					vLogradouro = RemoverCaracterRelatorios(vLogradouro, True)

					vNumero = Trim(iif(isdbnull(row("numero")), "", row("numero")))
					vBairro = Trim(iif(isdbnull(row("bairro")), "", row("bairro")))
					vQuadra = Trim(iif(isdbnull(row("quadra")), "", row("quadra")))
					vLote = Trim(iif(isdbnull(row("lote")), "", row("lote")))
					vComplem = Trim(iif(isdbnull(row("complemento")), "", row("complemento")))

					vComplem = RemoverCaracterRelatorios(vComplem, True)

					vCidade = Trim(iif(isdbnull(row("cidade")), "", row("cidade")))

					vCidade = RemoverCaracterRelatorios(vCidade, True)

					vDistrito = Trim(iif(isdbnull(row("distrito")), "", row("distrito")))

					vDistrito = RemoverCaracterRelatorios(vDistrito, True)

					vCep = Trim(iif(isdbnull(row("cep")), "", row("cep")))
					vUF = Trim(IIf(IsDBNull(row("uf")), "", row("uf")))
					vSituacao = Trim(IIf(IsDBNull(row("situacao")), "", row("situacao")))
					sMedidor = Trim(IIf(IsDBNull(row("medidor")), "", row("medidor")))

					' Splits the route into its first and last four characters, so 12345678
					' becomes 1234.5678. A shorter route repeats characters; for example, 123
					' becomes 123.123.
					If Len(sRota) > 0 Then
						sRota = Microsoft.VisualBasic.Left(sRota, 4) & "." & Microsoft.VisualBasic.Right(sRota, 4)
					End If

					' Keeps characters 3 and 4 of ta as the group code; ABCD becomes CD, and a
					' value shorter than three characters becomes empty.
					If Len(vTipo) > 0 Then
						vTipo = Mid(vTipo, 3, 2)
					End If

					' The first digit of codclas picks the report class label, and the first Case
					' below 4 catches digits 0 to 3. For example, 6401 has first digit 6 and first
					' two digits 64, so it becomes 07 - Ilum. Pública; 9101 ends in 1, so it
					' becomes 02 - Res. Normal.
					Select Case Microsoft.VisualBasic.Left(sCod_Classe, 1)
						Case Is < 4
							vClasse = "04 - Industrial"
						Case Is = 4
							vClasse = "03 - Comercial"
						Case Is = 5
							vClasse = "05 - Rural"
						Case Is = 6
							If CDbl(Microsoft.VisualBasic.Left(sCod_Classe, 2)) = 64 Then
								vClasse = "07 - Ilum. Pública"
							Else
								vClasse = "06 - Poder Público"
							End If
						Case Is = 7
							vClasse = "08 - Serviço Público"
						Case Is = 8
							vClasse = "09 - Consumo Próprio"
						Case Is = 9
							If Microsoft.VisualBasic.Right(sCod_Classe, 1) = 1 Then 'Res. Normal
								vClasse = "02 - Res. Normal"
							Else
								vClasse = "01 - Res. Bx.Renda"
							End If
					End Select
					' Decides whether to write the row. With only-transfers on, rows whose
					' consumer matches the unit's consumer are skipped. For any row whose consumer
					' differs, the next block makes chkTransfTit decide. For example, cons_id 10
					' with cons_idd 0 (no unit match) is written only when chkTransfTit is
					' checked.
					With chkSomenteTranTit
						If .CheckState = System.Windows.Forms.CheckState.Checked Then
							If Not bCons_Id = bCons_Id1 Then
								bGravar = True
							Else
								bGravar = False
							End If
						Else
							bGravar = True
						End If
					End With
					
					If Not bCons_Id = bCons_Id1 Then
						With chkTransfTit
							If .CheckState = System.Windows.Forms.CheckState.Checked Then
								bGravar = True
							Else
								bGravar = False
							End If
						End With
					End If
					
					If bGravar = True Then
						
						'-- GRAVA NO AUXILIAR
						sQuery = ""
						' Uses MySQL's INSERT ... SET form. Text values go through fSqlTexto.
						' vClasse comes only from the fixed labels above. The numbers are turned
						' into text with the current culture, and any comma decimal mark is
						' replaced by a dot, so 1234,5 is written as 1234.5.
						sQuery += " INSERT INTO AUX_ABERTOS " & vbNewLine
						sQuery += string.Format(" SET `classe`        = '{0}', ", vClasse) & vbNewLine
						sQuery += string.Format("     `identificacao` = '{0}', ", fSqlTexto(sZona & "." & sLivro & "." & sConta)) & vbNewLine
						sQuery += string.Format("     `numnf`         = '{0}', ", lNumNF) & vbNewLine
						sQuery += string.Format("     `mesano`        = '{0}', ", fSqlTexto(vMesAno)) & vbNewLine
						' The due date is stored as dd/MM/yyyy text in the VARCHAR(10) column, or
						' as an empty string when the source was null.
						sQuery += string.Format("     `datavenc`      = '{0}', ", IIf(vVenc = Date.MinValue, "", vVenc.ToString("dd/MM/yyyy"))) & vbNewLine
						sQuery += string.Format("     `grupo`         = '{0}', ", fSqlTexto(vTipo)) & vbNewLine
						sQuery += string.Format("     `valorliq`      = '{0}', ", Replace(vValorLiq, ",", ".")) & vbNewLine
						sQuery += string.Format("     `valortot`      = '{0}', ", Replace(vValorTotal, ",", ".")) & vbNewLine
						sQuery += string.Format("     `nome`          = '{0}', ", fSqlTexto(vNome)) & vbNewLine
						sQuery += string.Format("     `situacao`      = '{0}', ", fSqlTexto(vSituacao)) & vbNewLine
						sQuery += string.Format("     `medidor`       = '{0}', ", fSqlTexto(sMedidor)) & vbNewLine
						sQuery += string.Format("     `fase`          = '{0}', ", fSqlTexto(sFase)) & vbNewLine
						sQuery += string.Format("     `logradouro`    = '{0}', ", fSqlTexto(vLogradouro)) & vbNewLine
						sQuery += string.Format("     `numero`        = '{0}', ", fSqlTexto(vNumero)) & vbNewLine
						sQuery += string.Format("     `bairro`        = '{0}', ", fSqlTexto(vBairro)) & vbNewLine
						sQuery += string.Format("     `quadra`        = '{0} ', ", fSqlTexto(vQuadra)) & vbNewLine
						sQuery += string.Format("     `lote`          = '{0} ', ", fSqlTexto(vLote)) & vbNewLine
						sQuery += string.Format("     `complemento`   = '{0} ', ", fSqlTexto(vComplem)) & vbNewLine
						sQuery += string.Format("     `cidade`        = '{0} ', ", fSqlTexto(vCidade)) & vbNewLine
						sQuery += string.Format("     `distrito`      = '{0} ', ", fSqlTexto(vDistrito)) & vbNewLine
						sQuery += string.Format("     `cep`           = '{0} ', ", fSqlTexto(vCep)) & vbNewLine
						sQuery += string.Format("     `uf`            = '{0}', ", fSqlTexto(vUF)) & vbNewLine
						sQuery += string.Format("     `rota`          = '{0}'; ", fSqlTexto(sRota)) & vbNewLine

						objExecAtualizaBancoDados.QUERY_NAME = sQuery

						repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
						'-- GRAVA NO AUXILIAR
					End If

					BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

					System.Windows.Forms.Application.DoEvents()

				Next
			End If

			' Runs even when nothing was selected; lPrint then finds aux_abertos empty and shows
			' the no-records message.
			lPrint("rptAbertos")

			cmdEmitir.Enabled = True
			cmdFechar.Enabled = True
			fmeAux(0).Enabled = True
			Me.Cursor = System.Windows.Forms.Cursors.Default
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdEmitir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			cmdEmitir.Enabled = True
			cmdFechar.Enabled = True
			fmeAux(0).Enabled = True
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try
	End Sub
	''' <summary>
	''' Fills the class list used by the WHERE builder. Each item's Text is the label and
	''' SubItems(1) is the SQL condition. The second column is 0 pixels wide, so the condition is
	''' not visible. Every item starts checked. The order matters: index 2 (Livre) is tested by
	''' position in cmdEmitir_Click.
	''' </summary>
	Private Sub CarregaClasses(ByRef alsvAuxiliar As System.Windows.Forms.ListView)
		Try
			Dim itmX As System.Windows.Forms.ListViewItem
			Dim cmcX As System.Windows.Forms.ColumnHeader
			Dim uf, uaa As String
			Dim uab As Integer

			alsvAuxiliar.Items.Clear()
			' Adds both columns when the list has at most two, so on an empty list the label sits
			' in column 0 and the condition in column 1.
			If (alsvAuxiliar.Columns.Count - 1) <= 1 Then
				cmcX = alsvAuxiliar.Columns.Add("", "Classe", CInt(VB6.TwipsToPixelsX(2600)))
				cmcX = alsvAuxiliar.Columns.Add("", "Condição", CInt(VB6.TwipsToPixelsX(0)))
			End If

			itmX = alsvAuxiliar.Items.Add("Residencial")
			' A new item has a single subitem (its own text), so the Insert branch runs and places
			' the condition at index 1.
			If (itmX.SubItems.Count - 1) > 1 Then
				itmX.SubItems(1).Text = " = 9"
			Else
				itmX.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 9"))
			End If
			alsvAuxiliar.Items(alsvAuxiliar.Items.Count - 1).Checked = True

			itmX = alsvAuxiliar.Items.Add("Industrial")
			If (itmX.SubItems.Count - 1) > 1 Then
				itmX.SubItems(1).Text = " < 4"
			Else
				itmX.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " < 4"))
			End If
			alsvAuxiliar.Items(alsvAuxiliar.Items.Count - 1).Checked = True

			itmX = alsvAuxiliar.Items.Add("Livre")
			If (itmX.SubItems.Count - 1) > 1 Then
				itmX.SubItems(1).Text = " = 0100"
			Else
				itmX.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 0100"))
			End If
			alsvAuxiliar.Items(alsvAuxiliar.Items.Count - 1).Checked = True

			itmX = alsvAuxiliar.Items.Add("Comercial")
			If (itmX.SubItems.Count - 1) > 1 Then
				itmX.SubItems(1).Text = " = 4"
			Else
				itmX.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 4"))
			End If
			alsvAuxiliar.Items(alsvAuxiliar.Items.Count - 1).Checked = True

			itmX = alsvAuxiliar.Items.Add("Rural")
			If (itmX.SubItems.Count - 1) > 1 Then
				itmX.SubItems(1).Text = " = 5"
			Else
				itmX.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 5"))
			End If
			alsvAuxiliar.Items(alsvAuxiliar.Items.Count - 1).Checked = True

			itmX = alsvAuxiliar.Items.Add("Poder Público Municipal")
			If (itmX.SubItems.Count - 1) > 1 Then
				itmX.SubItems(1).Text = " = 61"
			Else
				itmX.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 61"))
			End If
			alsvAuxiliar.Items(alsvAuxiliar.Items.Count - 1).Checked = True

			itmX = alsvAuxiliar.Items.Add("Poder Público Estadual")
			If (itmX.SubItems.Count - 1) > 1 Then
				itmX.SubItems(1).Text = " = 62"
			Else
				itmX.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 62"))
			End If
			alsvAuxiliar.Items(alsvAuxiliar.Items.Count - 1).Checked = True

			itmX = alsvAuxiliar.Items.Add("Poder Público Federal")
			If (itmX.SubItems.Count - 1) > 1 Then
				itmX.SubItems(1).Text = " = 63"
			Else
				itmX.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 63"))
			End If
			alsvAuxiliar.Items(alsvAuxiliar.Items.Count - 1).Checked = True

			itmX = alsvAuxiliar.Items.Add("Iluminação Pública")
			If (itmX.SubItems.Count - 1) > 1 Then
				itmX.SubItems(1).Text = " = 64"
			Else
				itmX.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 64"))
			End If
			alsvAuxiliar.Items(alsvAuxiliar.Items.Count - 1).Checked = True

			itmX = alsvAuxiliar.Items.Add("Serviço Púplico")
			If (itmX.SubItems.Count - 1) > 1 Then
				itmX.SubItems(1).Text = " = 7"
			Else
				itmX.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 7"))
			End If
			alsvAuxiliar.Items(alsvAuxiliar.Items.Count - 1).Checked = True

			itmX = alsvAuxiliar.Items.Add("Consumo Próprio")
			If (itmX.SubItems.Count - 1) > 1 Then
				itmX.SubItems(1).Text = " = 8"
			Else
				itmX.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 8"))
			End If
			alsvAuxiliar.Items(alsvAuxiliar.Items.Count - 1).Checked = True
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaClasses", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmdFechar_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdFechar.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Setting dtpInicio may raise its ValueChanged handler, which moves dtpFinal to the month's
	''' end. The next line then sets dtpFinal back to the same date, so both pickers start on
	''' gDtBcoDados. sCriaAuxiliar must run here, before any emission uses aux_abertos.
	''' </summary>
	Private Sub frmRelAbertos_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
		Try
			dtpInicio.Value = gDtBcoDados
			dtpFinal.Value = dtpInicio.Value
			dtpMesAno.Value = dtpFinal.Value
			CarregaClasses(lvsClasses)
			chkMesAno.Enabled = False
			dtpMesAno.Enabled = chkMesAno.Enabled
			sCriaAuxiliar()
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelAbertos_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Open mode only uses the final date, so the start picker is disabled. The caption matches the
	''' query, where chkMesAno excludes a billing month.
	''' </summary>
	Private Sub opbAbertos_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles opbAbertos.CheckedChanged
		Try
			If CBool(eventSender.Checked) = True Then
				dtpInicio.Enabled = False
				dtpFinal.Enabled = True
				chkMesAno.Enabled = True
				chkTipo.Enabled = False
				dtpMesAno.Enabled = chkMesAno.Enabled
				chkMesAno.Text = "Desconsiderar somente faturamento:"
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbAbertos_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Collected mode uses both dates. Here chkMesAno restricts the query to one billing month, so
	''' the caption says Considerar.
	''' </summary>
	Private Sub opbArrecadados_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles opbArrecadados.CheckedChanged
		Try
			If CBool(eventSender.Checked) = True Then
				dtpInicio.Enabled = True
				dtpFinal.Enabled = True
				chkMesAno.Enabled = True
				chkTipo.Enabled = False
				dtpMesAno.Enabled = chkMesAno.Enabled
				chkMesAno.Text = "Considerar somente faturamento:"
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbArrecadados_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Overdue mode does not read chkMesAno, so it is disabled; chkTipo is only used in this mode.
	''' </summary>
	Private Sub opbVencidos_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles opbVencidos.CheckedChanged
		Try
			If CBool(eventSender.Checked) = True Then
				dtpInicio.Enabled = True
				dtpFinal.Enabled = True
				chkMesAno.Enabled = False
				chkTipo.Enabled = True
				dtpMesAno.Enabled = chkMesAno.Enabled
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbVencidos_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Selects the whole text on entry, so typing replaces the previous minimum value.
	''' </summary>
	Private Sub txtValor_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtValor.Enter
		Try
			With txtValor
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtValor_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Moves the final date to the last day of the start month, using a day/month/year string
	''' parsed by CDate under the current culture. The billing month is set to the first of that
	''' month. Setting dtpFinal also raises dtpFinal_ValueChanged.
	''' </summary>
	Private Sub dtpInicio_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpInicio.ValueChanged
		dtpFinal.Value = CDate(UltimoDiaMes(DateAndTime.Month(dtpInicio.Value), DateAndTime.Year(dtpInicio.Value)) & "/" & DateAndTime.Month(dtpInicio.Value) & "/" & DateAndTime.Year(dtpInicio.Value))
		dtpMesAno.Value = CDate("01/" & DateAndTime.Month(dtpFinal.Value) & "/" & DateAndTime.Year(dtpFinal.Value))
	End Sub

	''' <summary>
	''' Keeps the billing-month picker on the first day of the final date's month.
	''' </summary>
	Private Sub dtpFinal_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFinal.ValueChanged
		dtpMesAno.Value = CDate("01/" & DateAndTime.Month(dtpFinal.Value) & "/" & DateAndTime.Year(dtpFinal.Value))
	End Sub
	
	''' <summary>
	''' Removes the auxiliary table created in Load once the form is closed.
	''' </summary>
	Private Sub frmRelAbertos_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Try
			Dim sQuery As String

			sQuery = ""
			sQuery += "DROP TABLE IF EXISTS `aux_abertos`"

			objExecAtualizaBancoDados.QUERY_NAME = sQuery

			repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelAbertos_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Accepts only digits, backspace, Enter and a single comma. A dot (46) is turned into a comma,
	''' so typing 12.5 gives 12,5. Any other key becomes Chr(0) and is marked handled, so it never
	''' reaches the box.
	''' </summary>
	Private Sub txtValor_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			If KeyAscii = 13 Then
			ElseIf KeyAscii <> 8 And (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) Then
				If KeyAscii = 46 Then
					KeyAscii = Asc(",")
				End If
				If KeyAscii <> Asc(",") Then
					KeyAscii = 0
				Else
					If InStr(1, txtValor.Text, ",") > 0 Then
						KeyAscii = 0
					End If
				End If
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtValor_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Copies the state of the all box onto every class item.
	''' </summary>
	Private Sub chktodos_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chktodos.CheckedChanged
		Try
			Dim vI As Short
			If chktodos.Checked = True Then
				For vI = 0 To lvsClasses.Items.Count - 1
					lvsClasses.Items.Item(vI).Checked = True
				Next
			ElseIf chktodos.Checked = False Then
				For vI = 0 To lvsClasses.Items.Count - 1
					lvsClasses.Items.Item(vI).Checked = False
				Next
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chktodos_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Drops any earlier copy and creates aux_abertos as a temporary table. Its columns match the
	''' SET list written by cmdEmitir_Click and the fields read by rptAbertos through lPrint.
	''' </summary>
	Private Sub sCriaAuxiliar()
		Try
			Dim sQuery As String

			sQuery = ""
			sQuery += "DROP TABLE IF EXISTS `aux_abertos` "

			objExecAtualizaBancoDados.QUERY_NAME = sQuery

			repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

			sQuery = ""
			sQuery += " CREATE TEMPORARY TABLE IF NOT EXISTS `aux_abertos` " & vbNewLine
			sQuery += " ( `classe`        VARCHAR(20), " & vbNewLine
			sQuery += "   `identificacao` VARCHAR(50), " & vbNewLine
			sQuery += "   `numnf`         INT(11), " & vbNewLine
			sQuery += "   `mesano`        VARCHAR(10), " & vbNewLine
			sQuery += "   `datavenc`      VARCHAR(10), " & vbNewLine
			sQuery += "   `grupo`         VARCHAR(10), " & vbNewLine
			sQuery += "   `valortot`      DECIMAL(20, 2), " & vbNewLine
			sQuery += "   `valorliq`      DECIMAL(20, 2), " & vbNewLine
			sQuery += "   `nome`          VARCHAR(255), " & vbNewLine
			sQuery += "   `situacao`      VARCHAR(20), " & vbNewLine
			sQuery += "   `medidor`       VARCHAR(20), " & vbNewLine
			sQuery += "   `fase`          VARCHAR(20), " & vbNewLine
			sQuery += "   `logradouro`    VARCHAR(255), " & vbNewLine
			sQuery += "   `numero`        VARCHAR(20), " & vbNewLine
			sQuery += "   `bairro`        VARCHAR(100), " & vbNewLine
			sQuery += "   `quadra`        VARCHAR(50), " & vbNewLine
			sQuery += "   `lote`          VARCHAR(20), " & vbNewLine
			sQuery += "   `complemento`   VARCHAR(255), " & vbNewLine
			sQuery += "   `cidade`        VARCHAR(100), " & vbNewLine
			sQuery += "   `distrito`      VARCHAR(50), " & vbNewLine
			sQuery += "   `cep`           VARCHAR(10), " & vbNewLine
			sQuery += "   `uf`            VARCHAR(10), " & vbNewLine
			sQuery += "   `rota`          VARCHAR(10)); " & vbNewLine

			objExecAtualizaBancoDados.QUERY_NAME = sQuery

			repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Reads aux_abertos filtered by the status boxes and names the table REL_ABERTOS. It then
	''' builds the title and subtitle from the same controls cmdEmitir_Click used, sets the report
	''' parameters and shows the viewer modally.
	''' </summary>
	Private Sub lPrint(ByVal vNomeRPT As String)
		Dim sFIltros As Object
		Dim sFiltroSubtitulo As List(Of String) = New List(Of String)()
		Dim sFiltroSituacao As List(Of String) = New List(Of String)()
		sFIltros = ""

		Dim oRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
		Try
			oRpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument

			Dim sSQL As String
			Dim dRecordSet As DataTable
			Dim oDS As DataSet
			Dim vSubTitulo As String
			Dim vTitulo As String

			Select Case vNomeRPT
				Case "rptAbertos"

					oDS = New DataSet()

					If chkLigados.Checked Then
						sFiltroSituacao.Add("'L'")
					End If
					If chkDesligados.Checked Then
						sFiltroSituacao.Add("'D'")
					End If
					If chkCortados.Checked Then
						sFiltroSituacao.Add("'C'")
					End If
					If chkDesativados.Checked Then
						sFiltroSituacao.Add("'I'")
					End If

					sSQL = ""
					' With Ligados and Cortados checked, this becomes SELECT * FROM `aux_abertos`
					' WHERE `situacao` IN ('L', 'C') ;. An empty list adds no WHERE clause.
					sSQL = $" SELECT * FROM `aux_abertos` {(If(sFiltroSituacao.Count > 0, $"WHERE `situacao` IN ({String.Join(", ", sFiltroSituacao)}) ", ""))};"

					objAtualizaBancoDados.QUERY_NAME = sSQL

					dRecordSet = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

					' ADICIONA O DATATABLE AO DATASET
					oDS.Tables.Add(dRecordSet)
					' DEFINE O NOME DA TABELA TEMPORARIA
					oDS.Tables(0).TableName = "REL_ABERTOS"

					' This Exit Sub skips the cursor reset below, which cmdEmitir_Click then does
					' after lPrint returns.
					If oDS.Tables(0).Rows.Count = 0 Then
						MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit Sub
					End If

					If opbVencidos.Checked = True Then
						vTitulo = $"CONSUMIDORES VENCIDOS DE {dtpInicio.Value.ToString("dd/MM/yyyy")} ATÉ {dtpFinal.Value.ToString("dd/MM/yyyy")}."
					ElseIf opbArrecadados.Checked = True Then
						vTitulo = $"CONSUMIDORES ARRECADADOS DE {dtpInicio.Value.ToString("dd/MM/yyyy")} ATÉ {dtpFinal.Value.ToString("dd/MM/yyyy")}."
					ElseIf opbAbertos.Checked = True Then
						vTitulo = $"CONSUMIDORES EM ABERTOS ATÉ {dtpFinal.Value.ToString("dd/MM/yyyy")}."
					End If

					If chkGrupoA.Checked = True Then
						sFiltroSubtitulo.Add("A")
					End If
					If chkGrupoB.Checked = True Then
						sFiltroSubtitulo.Add("B")
					End If

					' The situation list keeps its SQL quotes, so a subtitle reads, for example,
					' Grupos (A, B) - Situações ('L', 'D'). The month clause appears only in
					' collected or open mode with chkMesAno checked.
					vSubTitulo = $"Grupos ({String.Join(", ", sFiltroSubtitulo)})" &
								 $" - Situações ({String.Join(", ", sFiltroSituacao)})" &
								 If(opbVencidos.Checked, $" - {(If(chkTipo.Checked, "Desconsiderarando", "Considerarando"))} pagas após o perído.", "") &
								 If(opbArrecadados.Checked And chkMesAno.Checked = True, $" - Considerando somente faturamento {dtpMesAno.Value.ToString("MM/yyyy")}.", "") &
								 If(opbAbertos.Checked And chkMesAno.Checked = True, $" - Desconsiderando o faturamento {dtpMesAno.Value.ToString("MM/yyyy")}.", "")

					If chkJudice.Checked = True Then
						vSubTitulo += " - Em Júdice."
					End If

					If chkReserva.Checked = True Then
						vSubTitulo += " - Em Reserva."
					End If

					' Replaces the generic ReportDocument created above with the typed rptAbertos
					' before data and parameters are bound.
					oRpt = New rptAbertos

					oRpt.SetDataSource(oDS)

					oRpt.Subreports("subreport_cabecalho").SetDataSource(Retorna_DataSet(BuscarDadosEmpresa(), "dt_Empresa"))

					oRpt.SetParameterValue("Titulo", vTitulo)
					oRpt.SetParameterValue("Subtitulo", vSubTitulo)
					' RelAnalitico is "0" when the synthetic option is chosen and "1" otherwise.
					' The dates are passed as yyyy-MM-dd text.
					oRpt.SetParameterValue("RelAnalitico", IIf(opbSintetico.Checked, "0", "1"))
					oRpt.SetParameterValue("DataIni", dtpInicio.Value.ToString("yyyy-MM-dd"))
					oRpt.SetParameterValue("DataFim", dtpFinal.Value.ToString("yyyy-MM-dd"))

					' Uses the shared My.Forms instance of the viewer. ShowDialog blocks, so
					' cmdEmitir_Click re-enables its controls only after the viewer is closed.
					My.Forms.frmViewRelatorios.rpt = oRpt
					My.Forms.frmViewRelatorios.CRViewer.Zoom(100)
					My.Forms.frmViewRelatorios.Text = "Relatório Consumidor em Aberto"
					My.Forms.frmViewRelatorios.ShowDialog()
			End Select

			Me.Cursor = System.Windows.Forms.Cursors.Default
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
End Class
