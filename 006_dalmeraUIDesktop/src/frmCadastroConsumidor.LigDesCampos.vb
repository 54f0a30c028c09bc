Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.Domain

Partial Friend Class frmCadastroConsumidor
	Inherits System.Windows.Forms.Form

	''*******************************************************************************
	''* Função.....: LigDesGrupos
	''* Objetivo...: Ligar ou Desligar os objetos de acordo com o grupo Tarifário
	''* Parâmetros.: <NenhumParametro>
	''* Retorno....: 
	''*-----------------------------------------------------------------------------
	''* Alterações.: Data      Descrição
	''*-----------------------------------------------------------------------------
	''* 10/10/2005 Aba Leituras Grupo B - Habilitar campo Potência Demandada EM ATENDIMENTO ao ContratoValor da Contratada  
	''*******************************************************************************
	Private Sub LigDesGrupos()

		' Group A controls are enabled only while opbGrupoA is checked, and group B controls only
		' while opbGrupoB is checked. If neither option is checked, every control here ends up
		' disabled.
		Try

			chkPeriodoTeste.Enabled = opbGrupoA.Checked
			' Inside each block BackColor reads .Enabled, so it must be set after Enabled.
			' Otherwise the colour reflects the previous group. An enabled box gets the Window
			' colour and a disabled one the Control colour.
			With txtDDDFoneU
				.Enabled = opbGrupoA.Checked
				'UPGRADE_WARNING: Dar uma configuração a .BackColor faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
				.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
			End With
			With txtFoneU
				.Enabled = opbGrupoA.Checked
				'UPGRADE_WARNING: Dar uma configuração a .BackColor faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
				.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
			End With
			' This field is also hidden outside group A, not just greyed out.
			With txtMedkWhU
				.Enabled = opbGrupoA.Checked
				.Visible = opbGrupoA.Checked
				'UPGRADE_WARNING: Dar uma configuração a .BackColor faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
				.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
			End With
			With txtMedkWU
				.Enabled = opbGrupoA.Checked
				'UPGRADE_WARNING: Dar uma configuração a .BackColor faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
				.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
			End With
			With txtDemandaContrPU
				.Enabled = opbGrupoA.Checked
				'UPGRADE_WARNING: Dar uma configuração a .BackColor faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
				.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
			End With
			With txtDemandaContrFPU
				.Enabled = opbGrupoA.Checked
				'UPGRADE_WARNING: Dar uma configuração a .BackColor faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
				.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
			End With
			With txtDemandaAnteriorContrPU
				.Enabled = opbGrupoA.Checked
				'UPGRADE_WARNING: Dar uma configuração a .BackColor faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
				.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
			End With
			With txtDemandaAnteriorContrFPU
				.Enabled = opbGrupoA.Checked
				'UPGRADE_WARNING: Dar uma configuração a .BackColor faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
				.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
			End With
			With txtDtDemandaContrU
				.Enabled = opbGrupoA.Checked
				'UPGRADE_WARNING: Dar uma configuração a .BackColor faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
				.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
			End With
			' From here on the rule is reversed: these controls follow opbGrupoB.
			cmdImpContrato.Enabled = opbGrupoB.Checked
			cmbFaseLigU.Enabled = opbGrupoB.Checked
			With txtFpFixoU
				.Enabled = opbGrupoB.Checked
				'UPGRADE_WARNING: Dar uma configuração a .BackColor faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
				.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
			End With
			With txtTransfU
				.Enabled = opbGrupoB.Checked
				'UPGRADE_WARNING: Dar uma configuração a .BackColor faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
				.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
			End With
			With txtDisjuntorU
				.Enabled = opbGrupoB.Checked
				'UPGRADE_WARNING: Dar uma configuração a .BackColor faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
				.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
			End With
			With txtAreaU
				.Enabled = opbGrupoB.Checked
				'UPGRADE_WARNING: Dar uma configuração a .BackColor faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
				.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
			End With
			'Estava bloqueado, agora desbloqueou. 1.0.0.63
			With txtNumU
				' Like txtMedkWhU for group A, this field is hidden as well as disabled when group
				' B is not selected.
				.Enabled = opbGrupoB.Checked
				.Visible = opbGrupoB.Checked
				'UPGRADE_WARNING: Dar uma configuração a .BackColor faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
				.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
			End With
		Catch ex As Exception
			' The error is only shown, never rethrown, so the caller carries on with whatever
			' controls were already switched before the failure.
			MessageBox.Show("Ocorreu o Erro: " & Information.Err.Description & " - Rotina: LigDesGrupos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

	'============================================================================
	' Função: LigDesTabLeit
	' Objetivo: Ligar ou Desligar os objetos de acordo com o grupo Tarifário
	'============================================================================
	Private Sub LigDesTabLeit()

		Try

			Dim lstrGrupTarif As String

			' The tariff prefix is the first two characters of the selected item in the combo of
			' whichever group is checked. With neither group checked, lstrGrupTarif stays
			' unassigned.
			If opbGrupoA.Checked Then
				lstrGrupTarif = Strings.Left(Compatibility.VB6.GetItemString(cmbTarifaGrAU, cmbTarifaGrAU.SelectedIndex), 2)
			ElseIf opbGrupoB.Checked Then
				lstrGrupTarif = Strings.Left(Compatibility.VB6.GetItemString(cmbTarifaGrBU, cmbTarifaGrBU.SelectedIndex), 2)
			End If

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Information.Err.Description & " - Rotina: LigDesTabLeit", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

	'============================================================================
	' Função: LigDesBotoes
	' Objetivo: Ligar ou Desligar os botões de acordo com o status
	'============================================================================
	Private Function LigDesBotoes(ByRef astrTipo As String) As Object

		Try

			' The rights flags decide New, Save and Delete. Any value of astrTipo not matched
			' below falls into the Else branch.
			If astrTipo = "NovoC" Then

				cmdNovoC.Enabled = vUsuarioConsumidorCriarNovo
				cmdSalvarC.Enabled = vUsuarioConsumidorSalvar
				cmdNovoU.Enabled = False
				cmdSalvarU.Enabled = True
				cmdExcluirU.Enabled = False

			ElseIf astrTipo = "NovoU" Then

				' While a new unit is being entered, every consumer button and unit New and Delete
				' are off. Only unit Save stays, and only if the user has that right.
				cmdNovoC.Enabled = False
				cmdSalvarC.Enabled = False
				cmdNovoU.Enabled = False
				cmdSalvarU.Enabled = vUsuarioUnidadeConsumidoraSalvar
				cmdExcluirU.Enabled = False

			ElseIf astrTipo = "SalvarC" Or astrTipo = "SalvarU" Then

				'Habilitar Novo e Salvar
				cmdNovoC.Enabled = vUsuarioConsumidorCriarNovo
				cmdSalvarC.Enabled = vUsuarioConsumidorSalvar
				cmdNovoU.Enabled = vUsuarioUnidadeConsumidoraCriarNovo
				cmdSalvarU.Enabled = vUsuarioUnidadeConsumidoraSalvar
				cmdExcluirU.Enabled = vUsuarioUnidadeConsumidoraExcluir
				' The search buttons are switched on only in this branch and in Else. The NovoC
				' and NovoU modes leave them as they were.
				cmdPesquisaConsumidor.Enabled = True
				cmdPesquisaUnidade.Enabled = True

			Else

				'Habilita os Botões de Consumidor. 1.0.0.8
				cmdNovoC.Enabled = vUsuarioConsumidorCriarNovo
				' Default state: consumer Save is off and only consumer New follows the user's
				' right.
				cmdSalvarC.Enabled = False
				'Habilita os Botões de Unidade. 1.0.0.8
				cmdNovoU.Enabled = False
				cmdSalvarU.Enabled = True
				cmdExcluirU.Enabled = False
				cmdPesquisaConsumidor.Enabled = True
				cmdPesquisaUnidade.Enabled = True

			End If

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Information.Err.Description & " - Rotina: LigDesBotoes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Function

	'============================================================================
	' Função: SelecionaBancoPrincipal
	' Objetivo: Seleciona o banco principal ao adicionar um novo titular
	' 1.0.0.84
	'============================================================================
	Private Sub SelecionaBancoPrincipal()

		Dim liBanco As Integer

		Try

			' The setting is created with a blank value, which Val reads as 0.
			liBanco = Val(GetConfig("cod.banco.principal", 0, Nothing, ""))
			If liBanco = 0 Then
				moduleGlobal.SetConfig("cod.banco.principal", "Numero Real", " ", " ", "Código do banco que sempre irá aparacer como default nos cadastros do consumidor", 0)
			Else
				' The setting holds the bank's code, the list's item data, not its position.
				For liIndice As Integer = 0 To cmbBancoU.Items.Count - 1
					If Compatibility.VB6.GetItemData(cmbBancoU, liIndice) = liBanco Then cmbBancoU.SelectedIndex = liIndice
				Next
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Information.Err.Description & " - Rotina: SelecionaBancoPrincipal", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

	''*****************************************************************************
	''* Função.....: ProtegeCampos
	''* Objetivo...: Proteger Campos
	''* Parâmetros.: 
	''* Retorno....:
	''*-----------------------------------------------------------------------------
	''* Alterações.:   Data    Descrição
	''*-----------------------------------------------------------------------------
	''* 05/10/2005 Criação
	''*****************************************************************************
	Private Sub ProtegeCampos(ByVal ablnModo As Boolean, ByVal ablnLock As Boolean)

		' ablnModo drives Enabled and ablnLock drives ReadOnly on the same ten address fields,
		' consumer (C) and unit (U). A disabled box cannot be edited whatever ReadOnly says.
		' ReadOnly only matters while the box is enabled.
		Try

			'UPGRADE_WARNING: Dar uma configuração a .Enabled faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
			txtUfC.Enabled = ablnModo
			'UPGRADE_WARNING: Dar uma configuração a .Enabled faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
			txtCidadeC.Enabled = ablnModo
			'UPGRADE_WARNING: Dar uma configuração a .Enabled faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
			txtDistritoC.Enabled = ablnModo
			'UPGRADE_WARNING: Dar uma configuração a .Enabled faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
			txtEndC.Enabled = ablnModo
			'UPGRADE_WARNING: Dar uma configuração a .Enabled faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
			txtBairroC.Enabled = ablnModo
			'UPGRADE_WARNING: Dar uma configuração a .Enabled faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
			txtUfU.Enabled = ablnModo
			'UPGRADE_WARNING: Dar uma configuração a .Enabled faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
			txtCidadeU.Enabled = ablnModo
			'UPGRADE_WARNING: Dar uma configuração a .Enabled faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
			txtDistritoU.Enabled = ablnModo
			'UPGRADE_WARNING: Dar uma configuração a .Enabled faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
			txtEndU.Enabled = ablnModo
			'UPGRADE_WARNING: Dar uma configuração a .Enabled faz com que a cor de fundo seja alterada para corresponder à cor selecionada do Windows.
			txtBairroU.Enabled = ablnModo
			txtUfC.ReadOnly = ablnLock
			txtCidadeC.ReadOnly = ablnLock
			txtDistritoC.ReadOnly = ablnLock
			txtEndC.ReadOnly = ablnLock
			txtBairroC.ReadOnly = ablnLock
			txtUfU.ReadOnly = ablnLock
			txtCidadeU.ReadOnly = ablnLock
			txtDistritoU.ReadOnly = ablnLock
			txtEndU.ReadOnly = ablnLock
			txtBairroU.ReadOnly = ablnLock
			' cmbf600 follows the lock flag, not the mode flag, so it is enabled exactly when the
			' address boxes are read-only.
			cmbf600.Enabled = ablnLock

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Information.Err.Description & " - Rotina: ProtegeCampos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

	''*****************************************************************************
	''* Função.....: DefineCamposParametros
	''* Objetivo...: Definir campos
	''* Parâmetros.: 
	''* Retorno....:
	''*-----------------------------------------------------------------------------
	''* Alterações.:   Data    Descrição
	''*-----------------------------------------------------------------------------
	''* 06/10/2005 Criação
	''*****************************************************************************
	Private Sub DefineCamposParametros()

		Try

			Dim llngCampo As Short
			Dim lvarCampos() As String
			Dim lstrCampos As String

			' Each entry is "name|type;". Its position in this list is its index in the
			' vCamposParametros arrays, so inserting an entry shifts every later index.
			lstrCampos = ""
			lstrCampos = lstrCampos & "ap_saude|Texto;"
			lstrCampos = lstrCampos & "estufa|Texto;"
			lstrCampos = lstrCampos & "alta_tensao|Texto;"
			lstrCampos = lstrCampos & "vectoproxmes|Texto;"
			lstrCampos = lstrCampos & "flg_aviso_debito|Texto;"
			lstrCampos = lstrCampos & "pagto_duvidoso|Inteiro;"
			lstrCampos = lstrCampos & "pagto_governo|Texto;"
			lstrCampos = lstrCampos & "luz_todos|Texto;"
			lstrCampos = lstrCampos & "isentoreativo|Texto;"
			lstrCampos = lstrCampos & "leitreativo|Inteiro;"
			lstrCampos = lstrCampos & "leitdema|Inteiro;"
			lstrCampos = lstrCampos & "isento|Texto;"
			lstrCampos = lstrCampos & "icms_isento_demanda|Texto;"
			lstrCampos = lstrCampos & "icms_demanda_lida|Texto;"
			lstrCampos = lstrCampos & "icms_diferido|Texto;"
			lstrCampos = lstrCampos & "flg_aliquotadif|Texto;"
			lstrCampos = lstrCampos & "isento_icms_tusd|Inteiro;"
			lstrCampos = lstrCampos & "envio_cob_judicial|Inteiro;"
			lstrCampos = lstrCampos & "ilum|Texto;"
			lstrCampos = lstrCampos & "qh|Texto;"
			lstrCampos = lstrCampos & "encargo|Texto;"
			lstrCampos = lstrCampos & "vip_comercial|Texto;"
			lstrCampos = lstrCampos & "vip_tecnico|Texto;"
			lstrCampos = lstrCampos & "bloquea_seg_via_fat|Inteiro;"
			lstrCampos = lstrCampos & "bloquea_religacao|Inteiro;"
			lstrCampos = lstrCampos & "tarifa_branca|Inteiro;"
			lstrCampos = lstrCampos & "micro_geracao|Inteiro;"
			lstrCampos = lstrCampos & "irrigacao_aquicultura|Inteiro;"
			lstrCampos = lstrCampos & "livre_leitura_consumo|Inteiro;"
			lstrCampos = lstrCampos & "livre_verde|Inteiro;"
			lstrCampos = lstrCampos & "parcialmente_cativo|Inteiro;"
			lstrCampos = lstrCampos & "livreespecial|Inteiro;"
			lstrCampos = lstrCampos & "conjuge_fatura|Inteiro;" '1.0.0.78 - 06/02/2017
			lstrCampos = lstrCampos & "GDI|Inteiro;" '1.0.0.78 - 06/02/2017
			lstrCampos = lstrCampos & "GDII|Inteiro;" '1.0.0.78 - 06/02/2017
			lstrCampos = lstrCampos & "GDIII|Inteiro;" '1.0.0.78 - 06/02/2017
			lstrCampos = lstrCampos & "isento_taxa_correio|Inteiro;" '1.0.0.78 - 06/02/2017

			' Every entry ends with ";", so Split leaves one empty element at the end. UBound - 1
			' is therefore the last real entry. With 37 entries Split gives 38 elements, UBound is
			' 37, and the arrays run 0 to 36.
			lvarCampos = Split(lstrCampos, ";")
			' ReDim without Preserve discards any earlier contents, including VALOR, every time
			' this routine runs.
			ReDim vCamposParametros.NOMECAMPO(UBound(lvarCampos) - 1)
			ReDim vCamposParametros.TIPO(UBound(lvarCampos) - 1)
			ReDim vCamposParametros.VALOR(UBound(lvarCampos) - 1)

			For llngCampo = 0 To UBound(lvarCampos) - 1
				' The name is everything before "|" and the type everything after it. For
				' "ap_saude|Texto", InStr gives 9, the name is Mid(1, 8) = "ap_saude" and the type
				' is Mid from 10 = "Texto". An entry without "|" makes InStr return 0 and Mid
				' fail, which lands in the Catch.
				vCamposParametros.NOMECAMPO(llngCampo) = Mid(lvarCampos(llngCampo), 1, InStr(lvarCampos(llngCampo), "|") - 1)
				vCamposParametros.TIPO(llngCampo) = Mid(lvarCampos(llngCampo), InStr(lvarCampos(llngCampo), "|") + 1)
			Next

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Information.Err.Description & " - Rotina: DefineCamposParametros", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

	''*****************************************************************************
	''* Função.....: DefineCamposLeiturasGrupoB
	''* Objetivo...: Definir campos
	''* Parâmetros.: 
	''* Retorno....:
	''*-----------------------------------------------------------------------------
	''* Alterações.:   Data    Descrição
	''*-----------------------------------------------------------------------------
	''* 10/10/2005 Criação
	''* 05/01/2004 1.0.0.62 Alterção de layout 2.0
	''*****************************************************************************
	Private Sub DefineCamposLeiturasGrupoB()

		Dim llngCampo As Short
		Dim lstrCampos As String
		Dim lvarCampos() As String

		Try

			' lstrCampos is not set first. Concatenating a Nothing string with & treats it as
			' empty, so the list still starts with the first entry.
			lstrCampos = lstrCampos & "ult_leit_kwh_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_kwh_i|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_kwh_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "kwh_res_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "kwh_res_i|Decimal*5$1;"
			lstrCampos = lstrCampos & "kwh_res_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "const_kwh_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "const_kwh_i|Decimal*5$1;"
			lstrCampos = lstrCampos & "const_kwh_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_cons_kwh_p|Decimal*5$0;"
			lstrCampos = lstrCampos & "ult_cons_kwh_i|Decimal*5$0;"
			lstrCampos = lstrCampos & "ult_cons_kwh_fp|Decimal*5$0;"
			lstrCampos = lstrCampos & "ult_leit_kvarh_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_kvarh_i|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_kvarh_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "const_kvarh_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "const_kvarh_i|Decimal*5$1;"
			lstrCampos = lstrCampos & "const_kvarh_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_cons_kvarh_p|Decimal*5$0;"
			lstrCampos = lstrCampos & "ult_cons_kvarh_i|Decimal*5$0;"
			lstrCampos = lstrCampos & "ult_cons_kvarh_fp|Decimal*5$0;"
			lstrCampos = lstrCampos & "ultleit_reverso_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "ultleit_reverso_i|Decimal*5$1;"
			lstrCampos = lstrCampos & "ultleit_reverso_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "kwh_reverso_res_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "kwh_reverso_res_i|Decimal*5$1;"
			lstrCampos = lstrCampos & "kwh_reverso_res_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_irrigante_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_irrigante_i|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_irrigante_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "kwh_irrigante_res_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "kwh_irrigante_res_i|Decimal*5$1;"
			lstrCampos = lstrCampos & "kwh_irrigante_res_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_desligamento_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_desligamento_i|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_desligamento_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_corte_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_corte_i|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_corte_fp|Decimal*5$1;"

			' Entries here are "name|type*precision$enabled;". The trailing ";" again leaves one
			' empty element after Split, hence UBound - 1 below.
			lvarCampos = Split(lstrCampos, ";")
			ReDim vCamposLeiturasGrupoB.NOMECAMPO(UBound(lvarCampos) - 1)
			ReDim vCamposLeiturasGrupoB.TIPO(UBound(lvarCampos) - 1)
			ReDim vCamposLeiturasGrupoB.PRECISAO(UBound(lvarCampos) - 1)
			ReDim vCamposLeiturasGrupoB.HABILITADO(UBound(lvarCampos) - 1)
			' VALOR is recreated empty together with the layout arrays. Any values held from a
			' previous call are lost.
			ReDim vCamposLeiturasGrupoB.VALOR(UBound(lvarCampos) - 1)

			For llngCampo = 0 To UBound(lvarCampos) - 1
				vCamposLeiturasGrupoB.NOMECAMPO(llngCampo) = Mid(lvarCampos(llngCampo), 1, InStr(lvarCampos(llngCampo), "|") - 1)
				' The type is the text between "|" and "*". For "ult_leit_kwh_p|Decimal*5$1", "|"
				' is at 15 and "*" at 23, so the type is Mid(16, 7) = "Decimal".
				vCamposLeiturasGrupoB.TIPO(llngCampo) = Mid(lvarCampos(llngCampo), CShort(InStr(lvarCampos(llngCampo), "|")) + 1, _
					CShort(InStr(lvarCampos(llngCampo), "*")) - (CShort(InStr(lvarCampos(llngCampo), "|")) + 1))
				' The precision length is the position before "$" minus the name and type lengths
				' plus 2 for "|" and "*". For the same entry that is 24 - (14 + 7 + 2) = 1, giving
				' "5". This holds only while "|", "*" and "$" each appear once and in that order.
				vCamposLeiturasGrupoB.PRECISAO(llngCampo) = Mid(lvarCampos(llngCampo), CShort(InStr(lvarCampos(llngCampo), "*")) + 1, _
					CShort(InStr(lvarCampos(llngCampo), "$") - 1) - (Len(vCamposLeiturasGrupoB.NOMECAMPO(llngCampo)) + Len(vCamposLeiturasGrupoB.TIPO(llngCampo)) + 2))
				' HABILITADO is True only when the text after "$" is exactly "1". The ult_cons
				' entries carry "$0" and so come out disabled.
				vCamposLeiturasGrupoB.HABILITADO(llngCampo) = IIf(Mid(lvarCampos(llngCampo), CShort(InStr(lvarCampos(llngCampo), "$")) + 1) = "1", True, False)
			Next

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Information.Err.Description & " - Rotina: DefineCamposLeiturasGrupoB", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

	''*****************************************************************************
	''* Função.....: DefineCamposLeiturasGrupoA
	''* Objetivo...: Definir campos
	''* Parâmetros.: 
	''* Retorno....:
	''*-----------------------------------------------------------------------------
	''* Alterações.:   Data    Descrição
	''*-----------------------------------------------------------------------------
	''* 10/10/2005 Criação
	''* 05/01/2014 1.0.0.62 - Alterção de layout 2.0
	''*****************************************************************************
	Private Sub DefineCamposLeiturasGrupoA()

		Dim llngCampo As Short
		Dim lstrCampos As String
		Dim lvarCampos() As String

		Try

			' Same layout as group B, but only the _p and _fp variants, with no _i. Demand
			' readings (kw) are added here, which group B does not have. Indexes differ between
			' the two lists, so an index taken from one does not fit the other.
			lstrCampos = lstrCampos & "ult_leit_kwh_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_kwh_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "kwh_res_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "kwh_res_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "const_kwh_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "const_kwh_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_cons_kwh_p|Decimal*5$0;"
			lstrCampos = lstrCampos & "ult_cons_kwh_fp|Decimal*5$0;"
			lstrCampos = lstrCampos & "ult_leit_kw_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_kw_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "const_kw_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "const_kw_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_cons_kw_p|Decimal*5$0;"
			lstrCampos = lstrCampos & "ult_cons_kw_fp|Decimal*5$0;"
			lstrCampos = lstrCampos & "ult_leit_kvarh_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_kvarh_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "const_kvarh_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "const_kvarh_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_cons_kvarh_p|Decimal*5$0;"
			lstrCampos = lstrCampos & "ult_cons_kvarh_fp|Decimal*5$0;"
			lstrCampos = lstrCampos & "ultleit_reverso_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "ultleit_reverso_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "kwh_reverso_res_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "kwh_reverso_res_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_irrigante_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_irrigante_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "kwh_irrigante_res_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "kwh_irrigante_res_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_desligamento_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_desligamento_fp|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_corte_p|Decimal*5$1;"
			lstrCampos = lstrCampos & "ult_leit_corte_fp|Decimal*5$1;"

			lvarCampos = Split(lstrCampos, ";")
			ReDim vCamposLeiturasGrupoA.NOMECAMPO(UBound(lvarCampos) - 1)
			ReDim vCamposLeiturasGrupoA.TIPO(UBound(lvarCampos) - 1)
			ReDim vCamposLeiturasGrupoA.PRECISAO(UBound(lvarCampos) - 1)
			ReDim vCamposLeiturasGrupoA.HABILITADO(UBound(lvarCampos) - 1)
			ReDim vCamposLeiturasGrupoA.VALOR(UBound(lvarCampos) - 1)

			' The parsing below is identical to DefineCamposLeiturasGrupoB. A change to the entry
			' format has to be made in both places.
			For llngCampo = 0 To UBound(lvarCampos) - 1
				vCamposLeiturasGrupoA.NOMECAMPO(llngCampo) = Mid(lvarCampos(llngCampo), 1, InStr(lvarCampos(llngCampo), "|") - 1)
				vCamposLeiturasGrupoA.TIPO(llngCampo) = Mid(lvarCampos(llngCampo), CShort(InStr(lvarCampos(llngCampo), "|")) + 1, _
					CShort(InStr(lvarCampos(llngCampo), "*")) - (CShort(InStr(lvarCampos(llngCampo), "|")) + 1))
				vCamposLeiturasGrupoA.PRECISAO(llngCampo) = Mid(lvarCampos(llngCampo), CShort(InStr(lvarCampos(llngCampo), "*")) + 1, _
					CShort(InStr(lvarCampos(llngCampo), "$") - 1) - (Len(vCamposLeiturasGrupoA.NOMECAMPO(llngCampo)) + Len(vCamposLeiturasGrupoA.TIPO(llngCampo)) + 2))
				vCamposLeiturasGrupoA.HABILITADO(llngCampo) = IIf(Mid(lvarCampos(llngCampo), CShort(InStr(lvarCampos(llngCampo), "$")) + 1) = "1", True, False)
			Next

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Information.Err.Description & " - Rotina: DefineCamposLeiturasGrupoA", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

End Class
