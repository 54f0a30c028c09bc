' Drives a year-based declaration screen. The user picks a past year in dtpAno and narrows the
' selection with check boxes. cmdProcessar rebuilds the column layouts of lsvDia, lsvFaturas and
' lsvPendentes through MontaGrande, fills them with EncheGrade and then runs
' AjustaDeclaracaoDebito. cmdImprimir calls GravaTemp and then prints the report named
' "rptDeclaracaoDebito" after sDadosEmpresa is called with the company variables. The check-box
' handlers keep the controls consistent: chkLigados, chkCortados and chkDesligados cannot all be
' cleared, chkFaturas locks those three, and chkRota and chkZLC switch their own input controls on
' and off.
Imports dalmera.Facade
Partial Friend Class frmDeclaracaoQuitacao
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' This rule is shared with chkLigados and chkDesligados. Whenever this box changes while the
	''' other two are unchecked, it is forced back to Checked, so the user cannot clear the last of
	''' the three.
	''' </summary>
	Private Sub chkCortados_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCortados.CheckStateChanged
		Try
			' If the user unchecks this box while the other two are off, setting Checked here
			' raises CheckStateChanged again. On that second pass the box is already Checked, so
			' the assignment changes nothing, no further event is raised and the recursion stops.
			If chkLigados.CheckState = CheckState.Unchecked And chkDesligados.CheckState = CheckState.Unchecked Then
				chkCortados.CheckState = CheckState.Checked
			End If
		Catch ex As Exception
			' Inside a Catch block, Err.Description holds the caught exception's message, so the
			' text shown matches ex.Message. The routine name is appended so the message shows
			' which handler failed.
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkCortados_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' This is the chkCortados rule from this box's side: it is re-checked when chkLigados and
	''' chkCortados are both unchecked.
	''' </summary>
	Private	Sub	chkDesligados_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDesligados.CheckStateChanged
		Try
			If chkLigados.CheckState = CheckState.Unchecked And chkCortados.CheckState = CheckState.Unchecked Then
				chkDesligados.CheckState = CheckState.Checked
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkDesligados_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)	
		End Try
	End Sub

	Private	Sub	chkFaturas_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFaturas.CheckStateChanged
		Try
			' Checking chkFaturas disables all three state boxes, and unchecking it re-enables
			' them. Their check states are left untouched, so the previous choice is still there
			' when chkFaturas is cleared.
			chkLigados.Enabled = chkFaturas.CheckState = CheckState.Unchecked
			chkCortados.Enabled = chkFaturas.CheckState = CheckState.Unchecked
			chkDesligados.Enabled = chkFaturas.CheckState = CheckState.Unchecked
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkFaturas_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)	
		End Try
	End Sub

	''' <summary>
	''' This is the same rule for chkLigados, re-checked when chkCortados and chkDesligados are both
	''' off. Together the three handlers ensure that after any user change at least one of the three
	''' boxes is checked.
	''' </summary>
	Private	Sub	chkLigados_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLigados.CheckStateChanged
		Try
			If chkCortados.CheckState = CheckState.Unchecked And chkDesligados.CheckState = CheckState.Unchecked Then
				chkLigados.CheckState = CheckState.Checked
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkLigados_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)	
		End Try
	End Sub
	
	Private Sub chkRota_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRota.CheckStateChanged
		Try
			' Each time chkRota becomes checked, lsvRotas is enabled and CarregaRotas runs again.
			' Unchecking only disables the list and leaves whatever it holds.
			If chkRota.CheckState = CheckState.Checked Then
				lsvRotas.Enabled = True
				CarregaRotas()
			Else
				lsvRotas.Enabled = False
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkRota_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub chkZlc_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkZLC.CheckStateChanged
		Try
			' The four fields txtZona, txtLivro, txtConta and txtConsId are editable only while
			' chkZLC is checked. Their text is kept while they are disabled.
			txtZona.Enabled = chkZLC.CheckState = CheckState.Checked
			txtLivro.Enabled = chkZLC.CheckState = CheckState.Checked
			txtConta.Enabled = chkZLC.CheckState = CheckState.Checked
			txtConsId.Enabled = chkZLC.CheckState = CheckState.Checked
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkZlc_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Me.Close()
	End Sub

	Private	Sub	cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
		Dim uf As String
		Try
            ' GravaTemp runs before the report name is set and before lPrint is called. If it
            ' throws, printing is skipped entirely and the message box is shown instead.
            GravaTemp()
			sNomeRelatorio = "rptDeclaracaoDebito"
			' The eleven company variables are passed to sDadosEmpresa in this fixed order right
			' before lPrint, which itself receives only the report name held in sNomeRelatorio.
			sDadosEmpresa(Limagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, sCpfCnpj, sIE)
			lPrint(sNomeRelatorio)
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
		Try
			Dim sDataAtual As Date = Date.Now
			' Only the year of dtpAno is compared with the year of the clock, so month and day
			' play no part. Any date inside the current year is rejected, and a date in any other
			' year, earlier or later, is accepted.
			If Year(dtpAno.Value) = Year(sDataAtual) Then
                MsgBox("Ano selecionado não pode ser o ano em exercício!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
            Else
                ' Both buttons are disabled before the lists are rebuilt because MontaGrande calls
                ' Application.DoEvents, which lets pending clicks run. With the buttons off, a
                ' second processing run or a print cannot start midway.
                Me.cmdProcessar.Enabled = False
				Me.cmdImprimir.Enabled = False
				' Argument 0 rebuilds lsvDia and lsvFaturas, and argument 1 rebuilds lsvPendentes.
				' Both calls are therefore needed to reset all three lists before EncheGrade fills
				' them.
				Call MontaGrande(0)
				Call MontaGrande(1)
				' The wait cursor is set only after the lists are rebuilt, so it covers EncheGrade
				' and AjustaDeclaracaoDebito. The adjustment runs after the lists have been
				' filled.
				Me.Cursor = Cursors.WaitCursor
				EncheGrade()
                AjustaDeclaracaoDebito()
                Me.Cursor = Cursors.Default
                Me.cmdProcessar.Enabled = True
				Me.cmdImprimir.Enabled = True
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' An argument of 0 rebuilds lsvDia and lsvFaturas. Any other value rebuilds only
	''' lsvPendentes. Each call empties the items, so earlier results are lost.
	''' </summary>
	Private Sub MontaGrande(ByVal aintAux As Short)
		Dim uf As System.Windows.Forms.ListViewItem
		Dim oCabecalho As System.Windows.Forms.ColumnHeader
		Try
			If aintAux = 0 Then
				lsvDia.Items.Clear()
				lsvDia.Columns.Clear()

				' Because lsvDia.Columns was emptied on the line above, Count is 0 here, so the 35
				' headers below are always added.
				If lsvDia.Columns.Count <= 1 Then
					' Widths are given in twips and converted to pixels for the current screen. At
					' 96 DPI there are 15 twips per pixel, so 1900 twips gives about 126.67 and
					' CInt rounds it to 127; 1000 gives 67 and 3200 gives 213. Every column gets
					' an empty key, so code that reads the columns has to go by their position, in
					' the order added here.
					oCabecalho = lsvDia.Columns.Add("", "Seq.", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1900)))
					oCabecalho = lsvDia.Columns.Add("", "Cod.Id.", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(3200)))
					oCabecalho = lsvDia.Columns.Add("", "Zona", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1100)))
					oCabecalho = lsvDia.Columns.Add("", "Lvro", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1200)))
					oCabecalho = lsvDia.Columns.Add("", "Conta", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(2500)))
					oCabecalho = lsvDia.Columns.Add("", "Rota/Seq.", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
                    oCabecalho = lsvDia.Columns.Add("", "Nome", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
                    oCabecalho = lsvDia.Columns.Add("", "uf", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
                    oCabecalho = lsvDia.Columns.Add("", "cep", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1900)))
					oCabecalho = lsvDia.Columns.Add("", "cidade", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(3200)))
					oCabecalho = lsvDia.Columns.Add("", "distrito", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1100)))
					oCabecalho = lsvDia.Columns.Add("", "bairro", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1200)))
					oCabecalho = lsvDia.Columns.Add("", "end", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(2500)))
					oCabecalho = lsvDia.Columns.Add("", "num", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
					oCabecalho = lsvDia.Columns.Add("", "complemento", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
					oCabecalho = lsvDia.Columns.Add("", "quadra", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
					oCabecalho = lsvDia.Columns.Add("", "lote", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
					oCabecalho = lsvDia.Columns.Add("", "uf_ent", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1900)))
					oCabecalho = lsvDia.Columns.Add("", "cep_ent", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(3200)))
					oCabecalho = lsvDia.Columns.Add("", "cid_ent", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1100)))
					oCabecalho = lsvDia.Columns.Add("", "dis_ent", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1200)))
					oCabecalho = lsvDia.Columns.Add("", "bai_ent", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(2500)))
					oCabecalho = lsvDia.Columns.Add("", "end_ent", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
					oCabecalho = lsvDia.Columns.Add("", "num_ent", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
					oCabecalho = lsvDia.Columns.Add("", "cpl_ent", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
					oCabecalho = lsvDia.Columns.Add("", "qua_ent", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
					oCabecalho = lsvDia.Columns.Add("", "lot_ent", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
                    oCabecalho = lsvDia.Columns.Add("", "cpf", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1900)))
                    oCabecalho = lsvDia.Columns.Add("", "rg", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(3200)))
                    oCabecalho = lsvDia.Columns.Add("", "insc", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1100)))
                    oCabecalho = lsvDia.Columns.Add("", "fase", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1200)))
                    oCabecalho = lsvDia.Columns.Add("", "tensao", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(2500)))
                    oCabecalho = lsvDia.Columns.Add("", "medidor", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
                    oCabecalho = lsvDia.Columns.Add("", "agrupa", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
                    oCabecalho = lsvDia.Columns.Add("", "ano", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
                End If
				' On every call with 0, lsvFaturas is cleared and given 10 columns. Unlike lsvDia,
				' it has no column-count check.
				lsvFaturas.Items.Clear()
				lsvFaturas.Columns.Clear()
                oCabecalho = lsvFaturas.Columns.Add("", "MêsAno", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1900)))
                oCabecalho = lsvFaturas.Columns.Add("", "od.Id.", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(3200)))
                oCabecalho = lsvFaturas.Columns.Add("", "Zona", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1100)))
                oCabecalho = lsvFaturas.Columns.Add("", "Livro", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1200)))
                oCabecalho = lsvFaturas.Columns.Add("", "Conta", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(2500)))
                oCabecalho = lsvFaturas.Columns.Add("", "Numnf", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
                oCabecalho = lsvFaturas.Columns.Add("", "Valor", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
                oCabecalho = lsvFaturas.Columns.Add("", "Sit", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
                oCabecalho = lsvFaturas.Columns.Add("", "Venc", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
                oCabecalho = lsvFaturas.Columns.Add("", "Pag", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
			Else
                ' lsvPendentes gets the same 10 headers and widths as lsvFaturas, so both lists
                ' share one column order.
                lsvPendentes.Items.Clear()
                lsvPendentes.Columns.Clear()
                oCabecalho = lsvPendentes.Columns.Add("", "MêsAno", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1900)))
                oCabecalho = lsvPendentes.Columns.Add("", "od.Id.", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(3200)))
                oCabecalho = lsvPendentes.Columns.Add("", "Zona", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1100)))
                oCabecalho = lsvPendentes.Columns.Add("", "Livro", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1200)))
                oCabecalho = lsvPendentes.Columns.Add("", "Conta", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(2500)))
                oCabecalho = lsvPendentes.Columns.Add("", "Numnf", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
                oCabecalho = lsvPendentes.Columns.Add("", "Valor", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
                oCabecalho = lsvPendentes.Columns.Add("", "Sit", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
                oCabecalho = lsvPendentes.Columns.Add("", "Venc", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
                oCabecalho = lsvPendentes.Columns.Add("", "Pag", CInt(Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(1000)))
            End If

			' DoEvents lets the emptied, re-headed lists repaint before the caller starts filling
			' them. It also runs any other queued UI events at this point.
			System.Windows.Forms.Application.DoEvents()
		Catch ex As Exception
			' Because the exception is caught inside MontaGrande, a failure here shows a message
			' and returns normally, and cmdProcessar then goes on to EncheGrade.
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrande" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

End Class
