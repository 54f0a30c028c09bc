' Builds the options form for several billing and collection reports. On load it fills the city,
' bank and class selectors from database queries and checks every class row. It then calls the two
' filter builders and shows, hides or disables frames according to the report kind held in
' impServ. The option handlers keep that layout consistent as the user clicks: the class list
' toggles the kWh frame, grouping options enable sort options and record the grouping in
' OptAGIdent.Tag, and the period options switch frames. The last two routines build and print the
' agreements/miscellaneous and taxed-services reports.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmImpFat
	Inherits System.Windows.Forms.Form

    'Empresa

    Private Sub frmImpFat_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
            ' Runs before any lookup below, so keep it first if the load steps are reordered.
            sCriaTabelaAuxiliar()
			'Preenche a lista de cidades disponíveis na bad
            Dim strSql As String = "select distinct cidade from `uc_faturamento` "
            ' objAtualizaBancoDados is shared by every query here, so QUERY_NAME must be set right
            ' before each Consultar call or the previous query runs again.
            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancosDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each drow As DataRow In dt.Rows
                    ' Appending an empty string turns the field into a String before it is added
                    ' to the list.
                    cmbCidade.Items.Add(drow.Item("cidade") & "")
                Next
            End If
            dt = Nothing

			' The "all banks" entry goes in first, at index 0, and gets no item data; bank rows
			' start at index 1.
			cmbBancos.Items.Add("XX - Todos os Bancos")
            'Preenche a lista de bancos disponíveis na bad
            strSql = "select distinct nrbco,nmbco,ban_id from `bancos` group by nrbco"
            objAtualizaBancoDados.QUERY_NAME = strSql
            dt1 = repositorioAtualizaBancosDados.Consultar(objAtualizaBancoDados)
            If dt1.Rows.Count > 0 Then
                For Each drow As DataRow In dt1.Rows
                    cmbBancos.Items.Add(drow.Item("Nrbco") & "-" & drow.Item("nmbco") & "")
                    ' Count - 1 is the index of the entry just added, so its ban_id travels with
                    ' it; e.g. the second bank row lands at index 2 and carries that row's ban_id.
                    VB6.SetItemData(cmbBancos, cmbBancos.Items.Count - 1, drow.Item("ban_id"))
                Next
            End If
            dt1 = Nothing

			' Keeps codes starting "01" whose characters 3–4 are not "00" and whose characters
			' 5–10 are all zero. For example, "01A1000000" passes, while "01A1000123" and
			' "0100000000" do not.
			Dim sSql As String = "select num,descri from `codigos` where num like '01%' and mid(num, 3, 2)<>'00' and mid(num, 5, 6)='000000'"
			cmbClasse.Items.Add("XX-Todos Grupos A de UC")
			' The "all groups" entry is both added and selected, so the combo starts on it.
			cmbClasse.Text = "XX-Todos Grupos A de UC"

            objAtualizaBancoDados.QUERY_NAME = sSql
            dt2 = repositorioAtualizaBancosDados.Consultar(objAtualizaBancoDados)

            If dt2.Rows.Count > 0 Then
                For Each drow As DataRow In dt2.Rows
                    ' Only codes whose third character is "A" are listed, shown as characters 3–4
                    ' plus the description; e.g. "01A1000000" becomes "A1-" followed by its
                    ' description.
                    If Mid(drow!Num, 3, 1) = "A" Then
                        cmbClasse.Items.Add(Mid(drow!Num, 3, 2) & "-" & drow!descri & "")
                    End If
                Next
            End If

            dt2 = Nothing

			With Me.LvClasses
				' Column widths are given in twips and converted to pixels for the list view.
				.Columns.Add("", "Cód.", CInt(VB6.TwipsToPixelsX(600)))
				.Columns.Add("", "Classes", CInt(VB6.TwipsToPixelsX(2100)))
			End With
            ' Codes under the "0301" prefix whose last six characters are not all zero, i.e. the
            ' entries below that heading.
            sSql = "select num,descri from `codigos` where num like '0301%' and mid(num,5,6) <> '000000'"

            objAtualizaBancoDados.QUERY_NAME = sSql
            dt3 = repositorioAtualizaBancosDados.Consultar(objAtualizaBancoDados)

            If dt3.Rows.Count > 0 Then
                For Each drow As DataRow In dt3.Rows

                    ' Mid from position 9 keeps the tail of the code; for a ten-character code
                    ' such as "0301000012" the item text is "12".
                    LCItens = LvClasses.Items.Add("" & Mid(drow!Num, 9, 10))
                    ' A new item has only one subitem, itself, so the Else branch normally runs
                    ' and inserts the description as the second column.
                    If LCItens.SubItems.Count > 1 Then
                        LCItens.SubItems(1).Text = drow!descri
                    Else
                        LCItens.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, drow!descri))
                    End If
                Next
            End If

            ' Every class starts checked; each assignment raises ItemCheck, which re-evaluates the
            ' kWh frame.
            For ilngConta = 0 To LvClasses.Items.Count - 1
                LvClasses.Items(ilngConta).Checked = True
            Next


            ' Both filter builders run after the lists are filled and before the layout is chosen.
            MontaFiltro()
            MontaFiltroDT()
            ' impServ decides the layout; "Reserva" and any value not listed leave the controls as
            ' designed.
            Select Case impServ
                Case "Cart11"
                    Me.Text = "Total do faturamento do mês"
                    inibeFrame(FrameVenc.Name, False)
                    inibeFrame(FrameConsum.Name, False)
                    inibeFrame(FrameBan.Name, False)
                    inibeFrame(FrameAGrupa.Name, False)
                    inibeFrame(FrameOrdem.Name, False)
                    inibeFrame(FrameTitulos.Name, False)
                    FrameMesanoBase.Visible = True
                    FrameFatFaixa.Visible = False
                    FrameFatUni.Visible = False
                    FrameMesAno.Visible = False
                    OptPeriodo.Enabled = True
                    OptUniFat.Enabled = False
                    OptVariasFat.Enabled = False
                    txtUCsol.Enabled = False
                    ' The grey system colour marks the box and its search button as unusable while
                    ' they are disabled.
                    txtUCsol.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                    cmdProcZLC.Enabled = False
                    cmdProcZLC.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                    lblIdentUC.Enabled = False
                    OptSin.Enabled = True
                ' Same layout as "Cart11" except that the month/year frame is shown instead of the
                ' base-month frame, and OptSin is left as designed.
                Case "Cart98"
                    'utlizado para rodar recebimento de espécie e Caixinhas somados
                    Me.Text = "Recebimentos no período"
                    inibeFrame(FrameVenc.Name, False)
                    inibeFrame(FrameConsum.Name, False)
                    inibeFrame(FrameBan.Name, False)
                    inibeFrame(FrameAGrupa.Name, False)
                    inibeFrame(FrameOrdem.Name, False)
                    inibeFrame(FrameTitulos.Name, False)
                    FrameMesanoBase.Visible = False
                    FrameFatFaixa.Visible = False
                    FrameFatUni.Visible = False
                    FrameMesAno.Visible = True
                    OptPeriodo.Enabled = True
                    OptUniFat.Enabled = False
                    OptVariasFat.Enabled = False
                    txtUCsol.Enabled = False
                    txtUCsol.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                    cmdProcZLC.Enabled = False
                    cmdProcZLC.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                    lblIdentUC.Enabled = False
                ' Beyond the frames greyed by the cases above, this also greys the class and kWh
                ' frames and chkSimples. Only the month/year frame's visibility is set here.
                Case "Cart65"
                    'utlizado para rodar recebimento de espécie
                    Me.Text = "Arrecadação"
                    inibeFrame(FrameVenc.Name, False)
                    inibeFrame(FrameConsum.Name, False)
                    inibeFrame(FrameBan.Name, False)
                    inibeFrame(FrameAGrupa.Name, False)
                    inibeFrame(FrameOrdem.Name, False)
                    inibeFrame(FrameTitulos.Name, False)
                    inibeFrame(FrameClasse.Name, False)
                    inibeFrame(FrameKWh.Name, False)
                    chkSimples.Enabled = False
                    FrameMesAno.Visible = True
                    OptPeriodo.Enabled = True
                    OptUniFat.Enabled = False
                    OptVariasFat.Enabled = False
                    txtUCsol.Enabled = False
                    txtUCsol.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                    cmdProcZLC.Enabled = False
                    cmdProcZLC.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                    lblIdentUC.Enabled = False
                ' Identical to "Cart65" except that the window title is the mode name itself;
                ' "Serviços Taxados" below follows the same pattern.
                Case "Convênios e Diversos"
                    Me.Text = impServ
                    inibeFrame(FrameVenc.Name, False)
                    inibeFrame(FrameConsum.Name, False)
                    inibeFrame(FrameBan.Name, False)
                    inibeFrame(FrameAGrupa.Name, False)
                    inibeFrame(FrameOrdem.Name, False)
                    inibeFrame(FrameTitulos.Name, False)
                    inibeFrame(FrameClasse.Name, False)
                    inibeFrame(FrameKWh.Name, False)
                    chkSimples.Enabled = False
                    FrameMesAno.Visible = True
                    OptPeriodo.Enabled = True
                    OptUniFat.Enabled = False
                    OptVariasFat.Enabled = False
                    txtUCsol.Enabled = False
                    txtUCsol.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                    cmdProcZLC.Enabled = False
                    cmdProcZLC.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                    lblIdentUC.Enabled = False
                Case "Serviços Taxados"
                    Me.Text = impServ
                    inibeFrame(FrameVenc.Name, False)
                    inibeFrame(FrameConsum.Name, False)
                    inibeFrame(FrameBan.Name, False)
                    inibeFrame(FrameAGrupa.Name, False)
                    inibeFrame(FrameOrdem.Name, False)
                    inibeFrame(FrameTitulos.Name, False)
                    inibeFrame(FrameClasse.Name, False)
                    inibeFrame(FrameKWh.Name, False)
                    chkSimples.Enabled = False
                    FrameMesAno.Visible = True
                    OptPeriodo.Enabled = True
                    OptUniFat.Enabled = False
                    OptVariasFat.Enabled = False
                    txtUCsol.Enabled = False
                    txtUCsol.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                    cmdProcZLC.Enabled = False
                    cmdProcZLC.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
                    lblIdentUC.Enabled = False
                ' Enables the titles frame and greys the days selector. chkSimples is left as
                ' designed here; OptAnal enables it later in this mode only.
                Case "Cart96"
                    'utlizado para rodar titulos vencidos a vencer
                    Me.Text = "Titulos Vencidos e a Vencer"
                        cmbDias.Enabled = False
                        lblDias.Enabled = False
                        OptPeriodo.Enabled = True
                        OptUniFat.Enabled = False
                        OptVariasFat.Enabled = False
                        inibeFrame(FrameTitulos.Name, True)
                        inibeFrame(FrameConsum.Name, False)
                Case "Reserva"

            End Select

        Catch excep As Exception
                    ' Any failure stops the rest of the load, so lists or the layout after the
                    ' failing step stay unset.
                    MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmImpFat_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
	End Sub
	''' <summary>
	''' The kWh frame is usable only while the class at index 7 is checked or is becoming checked.
	''' For example, unchecking index 3 while index 7 is checked keeps it enabled, and checking
	''' index 7 enables it.
	''' </summary>
	Private Sub lvClasses_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles LvClasses.ItemCheck
		Try
			Dim item As ListViewItem
			item = LvClasses.Items.Item(eventArgs.Index)

            ' ItemCheck fires before the check changes: item 7 itself is read by its new state.
            If (eventArgs.Index = 7 And eventArgs.NewValue = CheckState.Checked) Or (eventArgs.Index <> 7 And LvClasses.Items(7).Checked = True) Then
                inibeFrame(FrameKWh.Name, True)
            Else
                inibeFrame(FrameKWh.Name, False)
            End If

		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvClasses_ItemCheck", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

		End Try
	End Sub
	Private Sub optagident_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptAGIdent.CheckedChanged

		Try
			' CheckedChanged fires for the option being cleared as well as the one being set, so
			' only the newly checked option acts.
			If eventSender.Checked Then
				OpOrfat.Enabled = True
				OpOrVenc.Enabled = True
				OpOrpag.Enabled = True
				' The chosen grouping is always stored on OptAGIdent.Tag, whichever option was
				' picked: 1 here, 2 for due date, 3 in optagemis_Click, 4 for payment.
				OptAGIdent.Tag = 1

			End If

		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: optagident_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)


		End Try
	End Sub
	Private Sub optagvenc_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptAGvenc.CheckedChanged

		Try
			If eventSender.Checked Then
				OpOrfat.Enabled = True
				' Grouping by due date rules out sorting by due date, so the sort is moved to the
				' billing option rather than left on a disabled choice.
				OpOrVenc.Enabled = False
				OpOrpag.Enabled = True
				OpOrfat.Checked = True
				OptAGIdent.Tag = 2

			End If

		Catch excep As Exception
					MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: optagvenc_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

		End Try
	End Sub
	''' <summary>
	''' This routine has no Handles clause, so it runs only when called directly; it sets grouping 3
	''' and enables all three sort options.
	''' </summary>
	Private Sub optagemis_Click()
		Try

			OpOrfat.Enabled = True
			OpOrVenc.Enabled = True
			OpOrpag.Enabled = True
			OptAGIdent.Tag = 3


		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: optagemis_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)


		End Try
	End Sub
	Private Sub optagpag_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptAGpag.CheckedChanged

		Try
			If eventSender.Checked Then
				OpOrfat.Enabled = True
				OpOrVenc.Enabled = True
				' Grouping by payment disables sorting by payment; unlike the due-date case, the
				' current sort choice is not changed.
				OpOrpag.Enabled = False
				OptAGIdent.Tag = 4

			End If

		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: optagpag_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)


		End Try
	End Sub
	Private Sub OptAnal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptAnal.CheckedChanged
		If eventSender.Checked Then
			' chkSimples is re-enabled only in "Cart96" mode; the modes that disabled it at load
			' keep it disabled.
			If impServ = "Cart96" Then
				chkSimples.Enabled = True
			End If
		End If
	End Sub
	Private Sub OptPeriodo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptPeriodo.CheckedChanged

		Try
			If eventSender.Checked Then
				' Each period option shows exactly one of the three frames: month/year here, the
				' billing range for OptVariasFat, the single billing for OptUniFat.
				FrameMesAno.Visible = True
				FrameFatFaixa.Visible = False
				FrameFatUni.Visible = False
			End If

		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: OptPeriodo_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)


		End Try
	End Sub
	Private Sub chkTodos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTodos.CheckedChanged

		Dim intIndice As Short
		Try
			' Checking or clearing every class raises ItemCheck for each item, so the kWh frame
			' follows the new state of index 7.
			If chkTodos.Checked = True Then
				For intIndice = 0 To LvClasses.Items.Count - 1
					LvClasses.Items.Item(intIndice).Checked = True
				Next
			ElseIf chkTodos.Checked = False Then
				For intIndice = 0 To LvClasses.Items.Count - 1
					LvClasses.Items.Item(intIndice).Checked = False
				Next
			End If


		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chktodos_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)


		End Try

	End Sub
	Private Sub OptSin_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptSin.CheckedChanged
		' Selecting this option changes nothing on the form.
		If eventSender.Checked Then

		End If
	End Sub
	Private Sub OptUniFat_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptUniFat.CheckedChanged


		Try
			If eventSender.Checked Then
				FrameMesAno.Visible = False
				FrameFatFaixa.Visible = False
				FrameFatUni.Visible = True
            End If

		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chktodos_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)


		End Try

	End Sub
	Private Sub OptVariasFat_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptVariasFat.CheckedChanged
		If eventSender.Checked Then
			FrameMesAno.Visible = False
			FrameFatFaixa.Visible = True
            FrameFatUni.Visible = False
        End If
	End Sub

	''' <summary>
	''' The steps run in order: both filters, then company data, then the two detail sections, then
	''' the print call for the named report.
	''' </summary>
	Private Sub montaConvDiv()
		Try
			CriaFiltro()
			' Both filter routines run before the detail sections that follow them.
			criafiltro2()
			'Empresa
			sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
			'Recebe (convenios)
			detalhaDiversos("DETALHAMENTO DOS CONVÊNIOS", "9030", True)
			'Recebe (Diversos)
			detalhaDiversos("DETALHAMENTO DOS DIVERSOS", "9080", False)
			' Unlike montaServTax, this routine does not re-enable cmdVisual after printing.
			lPrint("rptRelConveniosDiversos")

		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: montaConvDiv", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try


	End Sub
	Private Sub montaServTax()
		Try
			CriaFiltro()
			criafiltro2()
			'Empresa
			sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
			'Servicos taxados
			detalhaDiversos("DETALHAMENTO DOS TAXADOS", "9040", False)
			' Prints with a single taxed-services section, passing False as the flag.
			lPrint("rptRelServicosTaxados")
			' cmdVisual is enabled only after the report has been sent to lPrint without an
			' exception.
			cmdVisual.Enabled = True

		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: montaServTax", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try

	End Sub
End Class
