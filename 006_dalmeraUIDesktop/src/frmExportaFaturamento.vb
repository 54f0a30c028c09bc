' Exports invoice rows from the view vwexporta_faturamento to a semicolon-separated file whose
' name is built from the chosen filter. Load sets default dates, builds the first file name
' through NomeArquivo and only then sets sCarregouForm, which the option and checkbox handlers
' test before they react. Each filter or date change rebuilds the full path in txtArquivo.
' cmdExporta runs Exporta, which reads the same checked option to build a query, fetches a
' DataTable through the repository and writes one header line plus one line per row. LigDes
' disables the controls while the export runs and enables them again afterwards.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmExportaFaturamento
	
	Private istrExtensaoArq As String
	''' <summary>
	''' Base file name without folder or extension. NomeArquivo sets it, and cmdArquivo_Click reuses
	''' it after a folder is picked.
	''' </summary>
	Private istrNmArq As String
	Private istrPath As String
    ''' <summary>
    ''' Becomes True only at the end of Load. The checkbox handlers also drop it to False while they
    ''' set the other box, so that box's own handler skips its body.
    ''' </summary>
    Dim sCarregouForm As Boolean = False
	''' <summary>
	''' Extension placed after a dot in every generated path. Load sets it to CSV.
	''' </summary>
	Dim sExtensao As String
	
	
	' DESCAMENTE DE GRUPO A E B
	Private Sub chkGrupoA_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGrupoA.CheckStateChanged
		Try
			
			' Skips the handler during Load and while chkGrupoB_CheckStateChanged is changing this
			' box.
			If sCarregouForm Then
                ' Cleared before chkGrupoB is assigned, so the chkGrupoB handler raised by that
                ' assignment does nothing; otherwise each handler would set the other box again.
                sCarregouForm = False
                ' An unchecked A sets B to Checked, and any other state of A is copied to B. So
                ' unchecking A checks B, and checking A leaves B Checked too.
                chkGrupoB.CheckState = IIf(chkGrupoA.CheckState = System.Windows.Forms.CheckState.Unchecked, System.Windows.Forms.CheckState.Checked, chkGrupoA.CheckState)
                sCarregouForm = True
                NomeArquivo()
			End If
			
		Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkGrupoA_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub chkGrupoB_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGrupoB.CheckStateChanged
		Try
			If sCarregouForm Then
                sCarregouForm = False
                ' Mirror of the chkGrupoA rule: an unchecked B sets A to Checked, and any other
                ' state of B is copied to A.
                chkGrupoA.CheckState = IIf(chkGrupoB.CheckState = System.Windows.Forms.CheckState.Unchecked, System.Windows.Forms.CheckState.Checked, chkGrupoB.CheckState)
                sCarregouForm = True
                NomeArquivo()

			End If
		Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkGrupoB_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Rebuilds istrNmArq first, so the name matches the current filter, and then joins it to the
	''' folder taken from the dialog.
	''' </summary>
	Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
		Dim strPath As String
		
		Try
			
            'OBTER NOME PADRÃO DO ARQUIVO
            NomeArquivo()
			
			'ABRIR A PÁGINA
            fbdfaturamento.ShowDialog()
			
			' PEGAR O PATH ESCOLHIDO PELO USUÁRIO
			strPath = fbdfaturamento.SelectedPath & "\"
			
            ' The "\" appended above separates the folder from the file name.
            ' The result keeps the whole chosen folder, then adds the file name.
            txtArquivo.Text = strPath & istrNmArq & "." & sExtensao

		Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click
		Exporta()
	End Sub
	
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' KeyAscii is written back to KeyChar after TabEnter, which receives it. A value of 0 at that
	''' point marks the key as handled, so the form does not process it further.
	''' </summary>
	Private Sub frmExportaFaturamento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Try
			Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            ' Keys.Escape (27) and Keys.Enter (13) equal the character codes of those keys, so
            ' they can be compared with Asc of KeyChar.
            If KeyAscii = System.Windows.Forms.Keys.Escape Then
				Me.Close()
			Else
                If KeyAscii = System.Windows.Forms.Keys.Enter Then
					TabEnter(KeyAscii, eventArgs)
				End If
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
			
		Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmExportaFaturamento_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' The order of steps matters here. The dates are set and NomeArquivo runs while sCarregouForm
	''' is still False, so the option and checkbox handlers stay idle, and the flag is set last.
	''' </summary>
	Private Sub frmExportaFaturamento_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			
			
			' INICIALIZAR AS VARIÁVEIS LOCAIS
			' INICIALIZAR OS DADOS
			
			' INICIALIZAR VARIÁVEIS FIXAS
			sExtensao = "CSV"
			
			' INICIALIZAR OS DADOS NOS CAMPOS
            dtpInicio.Value = VB6.Format(Now, "dd/MM/yyyy")
            ' dtpFinal becomes the last day of the start date's month, built as a day/month/year
            ' string. If UltimoDiaMes returns 31 for March 2024, the string is "31/3/2024".
            dtpFinal.Value = UltimoDiaMes(Month(dtpInicio.Value), Year(dtpInicio.Value)) & "/" & Month(dtpInicio.Value) & "/" & Year(dtpInicio.Value)
            ' The month/year picker starts on the same date as dtpInicio.
            dtpMesAno.Value = dtpInicio.Value
            
            NomeArquivo()
			sCarregouForm = True
			
		Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmExportaFaturamento_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub opbEmAbertos_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbEmAbertos.CheckedChanged
		Try
			
			If sCarregouForm Then
				
				' CheckedChanged fires both for the option being cleared and for the one being
				' checked. Only the newly checked option changes the pickers and renames the file.
				If eventSender.Checked Then
					
                    ' Month-based options read only dtpMesAno, in NomeArquivo and in Exporta, so
                    ' the range pickers are disabled.
                    dtpInicio.Enabled = False
                    dtpFinal.Enabled = False
                    dtpMesAno.Enabled = True
                    NomeArquivo()
					
				End If
			End If
			
		Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbEmAbertos_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
	End Sub
	
	Private Sub opbMesAnoFaturamento_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbMesAnoFaturamento.CheckedChanged
		Try
			
			If sCarregouForm Then
				
				' Same guard as opbEmAbertos; this option is also filtered by the single month
				' picker.
				If eventSender.Checked Then
					
                    dtpInicio.Enabled = False
                    dtpFinal.Enabled = False
                    dtpMesAno.Enabled = True
                    NomeArquivo()
					
				End If
			End If
			
		Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbMesAnoFaturamento_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub opbArrecacao_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbArrecacao.CheckedChanged
		Try
			
			If sCarregouForm Then
				
				If eventSender.Checked Then
					
                    ' Range-based options read dtpInicio and dtpFinal, so those are enabled and
                    ' the month picker is disabled.
                    dtpInicio.Enabled = True
                    dtpFinal.Enabled = True
                    dtpMesAno.Enabled = False
                    NomeArquivo()
					
				End If
			End If
			
		Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbArrecacao_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub opbVencimento_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbVencimento.CheckedChanged
		Try
			
			If sCarregouForm Then
				
				If eventSender.Checked Then
					
                    ' Same picker layout as opbArrecacao, because this option also filters by a
                    ' start and end date.
                    dtpInicio.Enabled = True
                    dtpFinal.Enabled = True
                    dtpMesAno.Enabled = False
                    NomeArquivo()
					
				End If
			End If
			
		Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbVencimento_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	' OBTER OS PARÂMETROS E FORMAR A NOMENCLATURA DO ARQUIVO
    Private Sub NomeArquivo()
        Dim strPathAux As String
        Dim strNmTipoCobranca As String
        Dim strNmDtPeriodo As String
        Dim uf As String

        ' Rebuilds txtArquivo from scratch on every call as folder + "Faturas_" + option caption
        ' with spaces turned into underscores + "_" + period + "." + extension. Range options give
        ' a period such as "20240301_20240331". Month options give one such as "202403". A caption
        ' "A B" with March 2024 therefore yields Faturas_A_B_202403.CSV.
        Try

            ' EXIBIR O PATH
            If fbdfaturamento.SelectedPath = "" Then
                ' When no folder has been picked yet, the program's own folder is used.
                txtArquivo.Text = My.Application.Info.DirectoryPath & "\"
            Else
                txtArquivo.Text = fbdfaturamento.SelectedPath & "\"
            End If

            'ver qual é o tipo de cobrança
            If opbArrecacao.Checked Then
                ' Trim removes outer spaces before inner spaces become underscores, so the name
                ' has no leading or trailing underscore from the caption.
                strNmTipoCobranca = Replace(Trim(opbArrecacao.Text), " ", "_")
                'ver se ela vai usar mes ou periodo
                strNmDtPeriodo = VB6.Format(dtpInicio.Value, "yyyyMMdd") & "_" & VB6.Format(dtpFinal.Value, "yyyyMMdd")
            ElseIf opbVencimento.Checked Then
                strNmTipoCobranca = Replace(Trim(opbVencimento.Text), " ", "_")
                strNmDtPeriodo = VB6.Format(dtpInicio.Value, "yyyyMMdd") & "_" & VB6.Format(dtpFinal.Value, "yyyyMMdd")
            ElseIf opbMesAnoFaturamento.Checked Then
                strNmTipoCobranca = Replace(Trim(opbMesAnoFaturamento.Text), " ", "_")
                strNmDtPeriodo = VB6.Format(dtpMesAno.Value, "yyyyMM")
            ElseIf opbEmAbertos.Checked Then
                strNmTipoCobranca = Replace(Trim(opbEmAbertos.Text), " ", "_")
                strNmDtPeriodo = VB6.Format(dtpMesAno.Value, "yyyyMM")
            End If
            ' If no option is checked, both parts stay Nothing and concatenate as empty, giving
            ' "Faturas__".
            istrNmArq = "Faturas_" & strNmTipoCobranca & "_" & strNmDtPeriodo

            strPathAux = txtArquivo.Text
            ' txtArquivo always ends in "\" from the branch above.
            txtArquivo.Text = strPathAux & istrNmArq & "." & sExtensao

            ' Lets the text box repaint before control returns to the caller.
            System.Windows.Forms.Application.DoEvents()
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: NomeArquivo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    ''' <summary>
    ''' Builds a SQL string from the checked option and passes it to
    ''' repositorioAtualizaBancoDados.Consultar through QUERY_NAME. The rows are written to the path
    ''' in txtArquivo. LigDes(False) runs before the query, and LigDes(True) runs on both the normal
    ''' path and the error path.
    ''' </summary>
    Private Sub Exporta()
        Dim entidadeAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
        Dim resultado As DataTable
        Dim strLinha As String
        Dim uf As Integer
        ' Stays 0 until FreeFile assigns a number, which the Catch block uses to decide whether a
        ' file needs closing.
        Dim arquivo As Short
        Dim strQuery As String
        Dim Contador As Integer


        Try

            ' A blank path stops the export before any control or cursor changes.
            If Trim(txtArquivo.Text) = "" Then
                Exit Sub
            End If

            'exibindo informações para o usuário
            lblInfo.Text = " Buscando as faturas, aguarde..."
            lblInfo.Refresh()
            Me.Cursor = Cursors.WaitCursor
            LigDes(False)

            ' MONTAR A QUERY
            strQuery = "SELECT * FROM `vwexporta_faturamento` "
            ' The always-true condition lets every filter below start with AND.
            strQuery = strQuery & " WHERE 1 = 1"

            ' MODO DE FILTRAGEM
            If opbArrecacao.Checked Then
                ' Dates go into the SQL as yyyy-MM-dd text, and BETWEEN includes both ends, so the
                ' whole last day is kept.
                strQuery = strQuery & " AND (`data_pagamento` BETWEEN '" & VB6.Format(dtpInicio.Value, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "') "
            ElseIf opbVencimento.Checked Then
                strQuery = strQuery & " AND (`data_vencimento` BETWEEN '" & VB6.Format(dtpInicio.Value, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "') "

            ElseIf opbMesAnoFaturamento.Checked Then

                ' The reference month is compared as an unquoted number, for example 202403.
                strQuery = strQuery & " AND `mesano_referencia` = " & VB6.Format(dtpMesAno.Value, "yyyyMM") & " "

            ElseIf opbEmAbertos.Checked Then

                '      'condições de fatura em aberto
                '      '1-Estar com a flag de status diferente de CA
                '      '2-Se estiver com status em CA, ver se a data de retirada não é maior que o último dia do mes
                '      '3-Fazer um _select_ na tabela de RESERVA para ver se não existe reserva para este caso
                strQuery = strQuery & "   AND (`flgst` <> 'C' OR " & vbNewLine
                ' The cutoff is the last day of the selected month: UltimoDiaMes's day plus
                ' "/MM/yyyy", parsed by CDate and reformatted, so March 2024 gives "2024-03-31". A
                ' row passes this group if flgst is not 'C', or if it is 'C' with datast after the
                ' cutoff.
                strQuery = strQuery & "        ( (`flgst`='C' AND `datast` > '" & VB6.Format(CDate(UltimoDiaMes(Month(dtpMesAno.Value), Year(dtpMesAno.Value)) & "/" & VB6.Format(dtpMesAno.Value, "MM/yyyy")), "yyyy-MM-dd") & "') " & vbNewLine
                strQuery = strQuery & "         )" & vbNewLine
                ' After this group closes, the next conditions keep reference months up to the
                ' selected one (CInt turns "202403" into 202403). They also keep rows whose
                ' data_pagamento is after the cutoff or equals the zero date '0000-00-00'.
                strQuery = strQuery & "        )" & vbNewLine
                'ver se o mes ano de referencia é menor que o établlico
                strQuery = strQuery & "   AND `mesano_referencia` <= " & CInt(VB6.Format(dtpMesAno.Value, "yyyyMM")) & " " & vbNewLine
                'ver se o pagamento é maior que o último dia do mês que vem sendo avaliado
                strQuery = strQuery & " AND (`data_pagamento` > '" & VB6.Format(CDate(UltimoDiaMes(Month(dtpMesAno.Value), Year(dtpMesAno.Value)) & "/" & VB6.Format(dtpMesAno.Value, "MM/yyyy")), "yyyy-MM-dd") & "' OR `data_pagamento` = '0000-00-00') " & vbNewLine


                ' Drops any invoice with a reserva row that matches on numnf, mesano, zona, livro
                ' and conta and is dated on or before the same cutoff. The column references tie
                ' the subquery to the outer view row.
                strQuery = strQuery & "   AND NOT EXISTS(SELECT * FROM `reserva` "
                strQuery = strQuery & "                   WHERE `reserva`.`numnf`    = `vwexporta_faturamento`.`numero_fatura` "
                strQuery = strQuery & "                     AND `reserva`.`mesano`   = `vwexporta_faturamento`.`mesano_fatura` "
                strQuery = strQuery & "                     AND `reserva`.`zona`     = `vwexporta_faturamento`.`zona` "
                strQuery = strQuery & "                     AND `reserva`.`livro`    = `vwexporta_faturamento`.`livro` "
                strQuery = strQuery & "                     AND `reserva`.`conta`    = `vwexporta_faturamento`.`conta` "
                strQuery = strQuery & "                     AND `reserva`.`datares` <= '" & VB6.Format(CDate(UltimoDiaMes(Month(dtpMesAno.Value), Year(dtpMesAno.Value)) & "/" & VB6.Format(dtpMesAno.Value, "MM/yyyy")), "yyyy-MM-dd") & "')"

            End If

            'SETAR QUERY A SER EXECUTADA
            entidadeAtualizaBancoDados.QUERY_NAME = strQuery
            resultado = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)

            'ver se existe conteudo
            If resultado.Rows.Count > 0 Then
                ' FreeFile returns an unused file number. OpenMode.Output creates the file, or
                ' replaces its contents if it exists.
                arquivo = FreeFile()
                FileOpen(arquivo, txtArquivo.Text, OpenMode.Output)

                'MENSAGEM PARA FAZER PAUSA
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, resultado.Rows.Count, "")

                'EXPORTAR OS CABEÇALHOS  
                strLinha = ""

                'ler todas as colunas
                If resultado.Columns.Count > 0 Then
                    ' Each column name is followed by ";", so every line ends with a separator;
                    ' columns a and b give "a;b;".
                    For Each coluna As DataColumn In resultado.Columns
                        strLinha = strLinha & IIf(IsDBNull(coluna.ColumnName), "", coluna.ColumnName) & ";"
                    Next
                    PrintLine(arquivo, strLinha)

                    'LER LINHA POR LINHA
                    For Each row As DataRow In resultado.Rows
                        ' Contador restarts at 0 for each row, so the values are read in the same
                        ' column order as the header.
                        strLinha = ""
                        Contador = 0
                        'ler linha por linha

                        For Each coluna As DataColumn In resultado.Columns
                            ' A DBNull field becomes an empty field, and any other value is turned
                            ' into text by the concatenation.
                            strLinha = strLinha & IIf(IsDBNull(row.Item(Contador)), "", row.Item(Contador)) & ";"
                            Contador = Contador + 1
                        Next


                        'EXPORTAR ESTA LINHA                           
                        PrintLine(arquivo, strLinha)
                        ' Called once per written row, after the earlier call that passed the
                        ' total row count.
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Next

                    ' Closing the file flushes the written lines to disk.
                    FileClose(arquivo)
                End If
            End If
            ' The controls are enabled again before the message box appears.
            LigDes(True)

            Me.Cursor = Cursors.Default
            ' The message depends only on the row count returned by the query.
            If resultado.Rows.Count > 0 Then
                MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Mensagem do Sistema")
            Else
                MsgBox("Nenhuma fatura encontrada para o filtro informado.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Mensagem do Sistema")
            End If

        Catch excecao As Exception
            ' arquivo is still 0 if the failure happened before FreeFile, and then nothing is
            ' closed.
            If arquivo <> 0 Then FileClose(arquivo)
            Me.Cursor = Cursors.Default
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Exporta", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LigDes(True)
        End Try
    End Sub


    ''' <summary>
    ''' False disables all four options, the pickers, the buttons, both checkboxes and the text box.
    ''' True enables them again and re-checks the option that was checked.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)

        Try

            ' Each branch enables all four options and sets the already-checked one again. If none
            ' is checked, the option group is left as it is.
            If ablnModo Then
                If opbVencimento.Checked Then
                    opbArrecacao.Enabled = ablnModo
                    opbMesAnoFaturamento.Enabled = ablnModo
                    opbEmAbertos.Enabled = ablnModo
                    opbVencimento.Enabled = ablnModo
                    opbVencimento.Checked = True
                ElseIf opbArrecacao.Checked Then
                    opbVencimento.Enabled = ablnModo
                    opbMesAnoFaturamento.Enabled = ablnModo
                    opbEmAbertos.Enabled = ablnModo
                    opbArrecacao.Enabled = ablnModo
                    opbArrecacao.Checked = True
                ElseIf opbMesAnoFaturamento.Checked Then
                    opbVencimento.Enabled = ablnModo
                    opbArrecacao.Enabled = ablnModo
                    opbEmAbertos.Enabled = ablnModo
                    opbMesAnoFaturamento.Enabled = ablnModo
                    opbMesAnoFaturamento.Checked = True
                ElseIf opbEmAbertos.Checked Then
                    opbVencimento.Enabled = ablnModo
                    opbArrecacao.Enabled = ablnModo
                    opbMesAnoFaturamento.Enabled = ablnModo
                    opbEmAbertos.Enabled = ablnModo
                    opbEmAbertos.Checked = True
                End If
            Else
                opbVencimento.Enabled = ablnModo
                opbArrecacao.Enabled = ablnModo
                opbMesAnoFaturamento.Enabled = ablnModo
                opbEmAbertos.Enabled = ablnModo
            End If
            'configurar tela para permitir imput de informações
            dtpMesAno.Enabled = IIf((opbMesAnoFaturamento.Enabled And opbMesAnoFaturamento.Checked) Or (opbEmAbertos.Enabled And opbEmAbertos.Checked), True, False)
            ' The pickers follow the options. With ablnModo False every option is disabled, so all
            ' three pickers end up disabled. With True, the month picker is enabled for the
            ' month-based options and the range pickers for the two date-range options.
            dtpInicio.Enabled = IIf((opbVencimento.Enabled And opbVencimento.Checked) Or (opbArrecacao.Enabled And opbArrecacao.Checked), True, False)
            dtpFinal.Enabled = dtpInicio.Enabled
            cmdExporta.Enabled = ablnModo
            cmdArquivo.Enabled = ablnModo
            cmdFechar.Enabled = ablnModo
            chkGrupoA.Enabled = ablnModo
            chkGrupoB.Enabled = ablnModo
            txtArquivo.Enabled = ablnModo

            ' Repaints the disabled or enabled state before the query or the message box blocks
            ' the form.
            System.Windows.Forms.Application.DoEvents()

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the option handlers, this has no sCarregouForm guard. Any start-date change,
    ''' including the one made in Load, moves dtpFinal to that month's last day: picking 15/03/2024
    ''' sets 31/03/2024. That assignment raises dtpFinal_ValueChanged, which rebuilds the name.
    ''' </summary>
    Private Sub dtpInicio_ValueChanged(sender As Object, e As EventArgs) Handles dtpInicio.ValueChanged
        ' AO MUDAR O VALOR, MUDAR TAMBÉM O FINAL


        dtpFinal.Value = UltimoDiaMes(Month(dtpInicio.Value), Year(dtpInicio.Value)) & "/" & Month(dtpInicio.Value) & "/" & Year(dtpInicio.Value)

        ' The file name is rebuilt again with the start date just chosen.
        NomeArquivo()
    End Sub

    ''' <summary>
    ''' Changing only the end date keeps the start date and just refreshes the range part of the
    ''' file name.
    ''' </summary>
    Private Sub dtpFinal_ValueChanged(sender As Object, e As EventArgs) Handles dtpFinal.ValueChanged
        NomeArquivo()
    End Sub
End Class
