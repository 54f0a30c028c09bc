Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmRecMan
    Inherits System.Windows.Forms.Form

    Private Sub cmdReceber_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdReceber.Click
        Try

            Dim strSQL As String

            Dim lngNumNf As Double
            Dim strMesAno As String

            Dim strZona As String
            Dim strLivro As String
            Dim strConta As String
            Dim strTa As String

            '*********** campos da consulta

            Dim datapag As String

            '************

            Dim datavenc As Date
            Dim datast As Date
            Dim lngConsId As Integer
            Dim lngUnidId As Integer
            Dim lngBanco As Integer
            Dim strNome As String
            Dim dblValLiq As Double
            Dim iblnPermiteUnid As Boolean

            If opbCodBarras.Checked = True Then       ' se a opBarra '' for marcada
                '*** verifica se existe o codigo de barras
                If Len(Trim(Me.txtBarra.Text)) < 1 Then
                    MsgBox("Código de barra está em branco!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                    ' Execution continues after this message. lngNumNf stays 0, so the
                    ' invalid-number message below also appears.
                    Me.txtBarra.Focus()
                Else
                    lngNumNf = ChecaCodBar("numnf", Me.txtBarra.Text)
                    strMesAno = ChecaCodBar("mesano", Me.txtBarra.Text)
                End If
            Else
                '*** se for digitado um número de faturas testa se a fatura e mês/ano estão em branco
                If Len(Trim(Me.txtFatura.Text)) < 1 Then
                    MsgBox("O número da fatura está em branco!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    Me.txtFatura.Focus()
                ElseIf Len(Trim(Me.txtMesAno.Text)) < 1 Then
                    MsgBox("O mês e ano está em branco!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    Me.txtMesAno.Focus()
                Else
                    ' The text is converted implicitly. A non-numeric invoice number raises an
                    ' error that ends in the Catch.
                    lngNumNf = Me.txtFatura.Text
                    strMesAno = Me.txtMesAno.Text
                End If
            End If
            ' Cleared before each lookup so a previous invoice's status does not carry over. When
            ' no row matches it stays blank, and the cancelled check below does not fire.
            istrFlgst = ""
            'verifica se o número da fatura ou c.barra é válido
            If (lngNumNf > 0 And Len(Trim(strMesAno)) > 0) Then
                'verifica se a nota é válida, existe e suas características
                strSQL = ""
                strSQL = strSQL & "SELECT `nf`.`zona`,     " & vbNewLine
                strSQL = strSQL & "       `nf`.`livro`,    " & vbNewLine
                strSQL = strSQL & "       `nf`.`conta`,    " & vbNewLine
                strSQL = strSQL & "       `nf`.`ta`,       " & vbNewLine
                strSQL = strSQL & "       `nf`.`flgst`,    " & vbNewLine
                strSQL = strSQL & "       `nf`.`datapag`,  " & vbNewLine
                strSQL = strSQL & "       `nf`.`datast`,   " & vbNewLine
                strSQL = strSQL & "       `nf`.`datavenc`, " & vbNewLine
                strSQL = strSQL & "       `nf`.`cons_id`,  " & vbNewLine
                strSQL = strSQL & "       `nf`.`unid_id`,  " & vbNewLine
                strSQL = strSQL & "       `nf`.`numnf`,    " & vbNewLine
                strSQL = strSQL & "       `nf`.`mesano`,   " & vbNewLine
                strSQL = strSQL & "       `nf`.`banarrec`, " & vbNewLine
                strSQL = strSQL & "       `nf`.`valorliq`, " & vbNewLine
                strSQL = strSQL & "       `nf`.`valortot`  " & vbNewLine
                strSQL = strSQL & "  FROM `nf` " & vbNewLine
                strSQL = strSQL & " WHERE `nf`.`numnf`  = " & lngNumNf & " " & vbNewLine
                strSQL = strSQL & "   AND `nf`.`mesano` = '" & Replace(Replace(strMesAno, "\", "\\"), "'", "''") & "' "

                ' The query goes through the shared objAtualizaBancoDados, and its result replaces
                ' the form-level dt.
                objAtualizaBancoDados.QUERY_NAME = strSQL
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then
                    ' If more than one row matches, the last row's values are the ones left on
                    ' screen.
                    For Each dr As DataRow In dt.Rows

                        strZona = IIf(IsDBNull(dr("zona")), "", dr("zona"))
                        strLivro = IIf(IsDBNull(dr("livro")), "", dr("livro"))
                        strConta = IIf(IsDBNull(dr("conta")), "", dr("conta"))

                        ' Decides whether the reason panel is skipped and the item goes straight
                        ' into the grid.
                        iblnPermiteUnid = VericaPermiteUnidade(strZona, strLivro, strConta)

                        'verifica ta
                        'se ta nulo joga valor 01B
                        strTa = Mid(IIf(IsDBNull(dr("ta")), "01B", dr("ta")), 3, 1)

                        'verifica flgst
                        istrFlgst = UCase(IIf(IsDBNull(dr("flgst")), "", dr("flgst")))
                        'datapag
                        datapag = IIf(IsDBNull(dr("datapag")), "", dr("datapag"))
                        'verifica datast
                        datast = IIf(IsDBNull(dr("datast")), #01/01/1900#, dr("datast"))
                        'verifica datavenc
                        datavenc = IIf(IsDBNull(dr("datavenc")), #01/01/1900#, dr("datavenc"))
                        'verifica cons_id
                        lngConsId = IIf(IsDBNull(dr("cons_id")), 0, dr("cons_id"))
                        'verifica unid_id
                        lngUnidId = IIf(IsDBNull(dr("unid_id")), 0, dr("unid_id"))
                        ' The number and month/year are taken back from the row, so a barcode
                        ' lookup shows the stored values.
                        lngNumNf = IIf(IsDBNull(dr("numnf")), 0, dr("numnf"))
                        strMesAno = IIf(IsDBNull(dr("mesano")), "", dr("mesano"))

                        lngBanco = IIf(IsDBNull(dr("banarrec")), 0, dr("banarrec"))
                        dblValLiq = IIf(IsDBNull(dr("valorliq")), 0, dr("valorliq"))
                        ' A zero or negative net value falls back to the gross total. For example,
                        ' valorliq 0 and valortot 125.40 show 125.40.
                        If dblValLiq <= 0 Then
                            dblValLiq = IIf(IsDBNull(dr("valortot")), 0, dr("valortot"))
                        End If

                        'faz a busca do nome
                        strNome = BuscaNomeUnidade(lngUnidId, lngConsId, strTa)
                        ' An empty unit name falls back to the consumer's name.
                        If Len(strNome) = 0 Then
                            'caso o imovel não mais localizado
                            strNome = BuscaNomeConsumidor(lngConsId)
                        End If

                        'atualiza o text dos controles

                        Me.txtNf.Text = lngNumNf
                        Me.txtMAno.Text = strMesAno
                        Me.txtZLC.Text = strZona & "." & strLivro & "." & strConta
                        Me.txtValor.Text = VB6.Format(dblValLiq, "#,##0.00")
                        ' Under VB6 format rules, mm after dd means month. A null due date shows
                        ' as 01/01/1900.
                        Me.txtVenc.Text = VB6.Format(datavenc, "dd/mm/yyyy")
                        Me.txtNome.Text = strNome
                        Me.txtConsId.Text = lngConsId
                        Me.txtUnidId.Text = lngUnidId


                    Next

                Else
                    MsgBox("Fatura não localizada!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                    Exit Sub
                End If

                If istrFlgst <> "C" Then   'se não foi cancelada
                    'caso a nota foi localizada
                    If Me.txtValor.Text <> "" And Val(Me.txtValor.Text) > 0 Then
                        If istrFlgst = "P" Or (datapag <> "" And datapag <> "01/01/1900" And datapag <> "00:00:00") Then  '// se estiver paga, retorna se ja não está em manual baixa
                            ' This is only a warning. The invoice is still added below, which
                            ' records a second payment for it.
                            MsgBox("Esta fatura já foi paga em " & VB6.Format(datapag, "dd/mm/yyyy") & "!" & vbNewLine & "Se você clicar em baixar será gerado uma duplicidade.", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                        End If
                        '*** caso a nota não exista na tela ****
                        If Not PesqFatura() Then
                            '*** a pessoa deverá digitar o motivo da baixa manual **
                            If Not iblnPermiteUnid Then

                                With Me.fmeMotivo             '// frame do motivo da baixa manual
                                    ' The position is given in twips. At 96 DPI (15 twips per
                                    ' pixel), 3300 twips is 220 pixels.
                                    .Left = VB6.TwipsToPixelsX(3300)      '// posição na tela
                                    .Top = VB6.TwipsToPixelsY(2200)
                                    .Visible = True
                                    .Enabled = True
                                    ' .Enabled was just set to True, so the other frames are
                                    ' switched with False while the reason is typed.
                                    LigDesFrames(Not .Enabled)
                                    Me.txtMotivo.Focus()
                                End With
                            Else
                                '*** coloca itens na grid
                                AdicionaItensGrid(Me.mfgDados, "BAIXA MANUAL NORMAL", Me.txtMAno.Text, Me.txtNf.Text, Me.txtValor.Text, Me.txtVenc.Text, Me.dtpPagamento.Value, Me.txtZLC.Text, istrFlgst, "S", IIf(IsNumeric(Me.txtConsId.Text), Me.txtConsId.Text, 0), IIf(IsNumeric(Me.txtUnidId.Text), Me.txtUnidId.Text, 0))
                            End If
                        Else
                            MsgBox("Esta fatura já foi inserida e está na lista!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                        End If

                    End If
                Else
                    MsgBox("Esta fatura foi cancelada!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                End If
            Else
                MsgBox("Número da fatura ou do código de barras é inválido!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
            End If
        Catch Exp As Exception

            ' Err.Description holds the caught exception's message here. Every handler shows the
            ' error and swallows it, so callers continue as though the step succeeded.
            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: cmdReceber_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' The number, value and dates arrive as screen text and are converted to Double and Date at
    ''' the call. Text that does not convert fails in the caller, before this body runs, so this
    ''' Catch never sees it.
    ''' </summary>
    Private Sub AdicionaItensGrid(ByRef amfgAux As AxMSFlexGridLib.AxMSFlexGrid, ByVal astrMotivo As String, ByVal astrMesAno As String, ByVal adblNumNf As Double, ByVal adblValor As Double, ByVal adteVenc As Date, ByVal adtePgto As Date, ByVal astrZLC As String, ByVal astrFlg As String, ByVal astrTipo As String, ByVal alngConsId As Integer, ByVal alngUnidId As Integer)
        Try
            ' ****
            ' ****  Rotina de adição dos itens na grid para que possa ser dada baixa nas contas
            ' *** NÃO MEXER NA ORDEM DAS COLUNAS POIS O CÓDIGO DO XYZB DEPENDE DESTA ORDEM
            ' ****

            'e importante que a coluna 0 seja a MesAno
            'e importante que a coluna 1 seja a Fatura
            'e importante que a coluna 2 seja o Valor
            'e importante que a coluna 3 seja o Vencimento
            'e importante que a coluna 4 seja a Data de pagamento
            'e importante que a coluna 5 seja o ZLC
            'e importante que a coluna 6 seja o Flgst
            'e importante que a coluna 7 seja o Motivo
            'e importante que a coluna 8 seja o Consumidor
            'e importante que a coluna 9 seja o Unidade

            With amfgAux
                ' Row 0 is the fixed header, so the new item is always the last row and the item
                ' count is Rows - 1.
                .Rows = .Rows + 1
                .set_TextMatrix(.Rows - 1, 0, astrMesAno)
                .set_TextMatrix(.Rows - 1, 1, adblNumNf)
                .set_TextMatrix(.Rows - 1, 2, VB6.Format(adblValor, "#,##0.00"))
                .set_TextMatrix(.Rows - 1, 3, VB6.Format(adteVenc, "dd/mm/yyyy"))
                .set_TextMatrix(.Rows - 1, 4, VB6.Format(adtePgto, "dd/mm/yyyy"))
                .set_TextMatrix(.Rows - 1, 5, astrZLC)
                .set_TextMatrix(.Rows - 1, 6, astrFlg)
                .set_TextMatrix(.Rows - 1, 7, astrMotivo)
                .set_TextMatrix(.Rows - 1, 8, alngConsId)
                .set_TextMatrix(.Rows - 1, 9, alngUnidId)
            End With
            ' Only type "S" updates the count, the total, the bank lock and the focus. Other types
            ' just append the row.
            If astrTipo = "S" Then
                'se for baixa normal
                txtTotReg.Text = amfgAux.Rows - 1
                'soma o valor das contas da grade ao valor total
                Me.txtValTot.Text = VB6.Format((CDbl(IIf(IsNumeric(txtValTot.Text) = True, txtValTot.Text, 0)) + CDbl(IIf(IsNumeric(txtValor.Text) = True, txtValor.Text, 0))), "#,##0.00")
                'atualiza os valores para evitar bug
                Me.txtValTot.Refresh()
                Me.txtTotReg.Refresh()
                VerificaGrade(amfgAux)
                If Me.opbCodBarras.Checked = True Then
                    If Me.txtBarra.Enabled Then Me.txtBarra.Focus()
                ElseIf Me.opbFaturas.Checked = True Then
                    Me.txtFatura.Focus()
                End If

            End If

        Catch Exp As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: AdicionaItensGrid" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    Private Function PesqFatura() As Boolean
        Dim lngTam As Integer
        Dim intLin As Integer
        Try
            PesqFatura = False
            With Me.mfgDados
                lngTam = .Rows
                For intLin = 1 To lngTam
                    ' The match compares the displayed text of columns 1 and 0. txtNf and column 1
                    ' are both filled from a Double, so they render the number the same way. Row
                    ' 0, the header, is scanned too.
                    If .get_TextMatrix(intLin - 1, 1) = Me.txtNf.Text And .get_TextMatrix(intLin - 1, 0) = Me.txtMAno.Text Then
                        PesqFatura = True
                        ' Setting the loop variable to .Rows makes Next step past lngTam, so the
                        ' scan stops at the first match.
                        intLin = .Rows
                    End If
                Next
            End With
        Catch Exp As Exception

            ' On error the function returns False, so the invoice is treated as not yet in the
            ' list.
            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: PesqFatura" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function
    Private Sub VerificaGrade(ByRef amfgAux As AxMSFlexGridLib.AxMSFlexGrid)
        Try
            ' ****
            ' ****  Rotina de verificação se a grade possui itens ou não, caso possua, certos itens não poderão
            ' ****  mudar de tela, não poderão fechar ou alterar o login do usuário, evitando erros.
            ' ****

            With amfgAux
                'caso a grade tenha itens bloqueia o banco, caso contrário desbloqueia
                Me.cmbBancos.Enabled = .Rows <= 1
                ' Both values have the high bit set, which FromOle reads as Windows system-color
                ' indexes. The locked combo therefore follows the system colors instead of a fixed
                ' grey.
                Me.cmbBancos.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Rows > 1, &H8000000F, &H80000005))
            End With
            SetaCamposRecMan()
        Catch Exp As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: VerificaGrade" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cmdDel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdDel.Click
        Try

            With Me.mfgDados
                ' Row 0 is the fixed header, so a selection there deletes nothing.
                If .RowSel > 0 Then
                    ' With only one item left, the grid is cut back to the header row and the
                    ' total is set to exactly 0. RemoveItem cannot remove the last non-fixed row.
                    If .Rows > 2 Then
                        '  remove o item da lista
                        txtValTot.Text = CDbl(txtValTot.Text) - CDbl(.get_TextMatrix(.RowSel, 2))
                        ' Column 2 holds the "#,##0.00" text, and CDbl parses it in the current
                        ' culture. The result is written back unformatted; for example 125.50 -
                        ' 25.50 gives "100".
                        .RemoveItem(.RowSel)
                    Else
                        Me.txtValTot.Text = 0
                        .Rows = 1
                    End If
                End If
                ' The count is recomputed from the grid in every case, including when nothing was
                ' selected.
                Me.txtTotReg.Text = .Rows - 1
            End With
            VerificaGrade(Me.mfgDados)

            If Me.opbCodBarras.Checked = True Then
                If Me.txtBarra.Enabled Then Me.txtBarra.Focus()
            ElseIf Me.opbFaturas.Checked = True Then
                Me.txtFatura.Focus()
            End If
        Catch Exp As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: cmdDel_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cmdImp_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdImp.Click
        ' ****
        ' ****
        ' ****  Rotina de impressão dos dados do grid na tela
        ' ****

        Try
            ' ***
            ' *** Rotina para baixar todos os dados da grid e imprimir o Relatório de Pagamentos Diversos
            ' *** só pode ser implementada se todas as contas forem baixadas, caso contrário o sistema apresentará erro
            ' ***

            iblnReImp = False
            ' Printing requires every listed item to pass ValidaBaixa; otherwise nothing is
            ' printed.
            If ValidaBaixa(Me.mfgDados) = True Then
                'faz a geração de relatório
                Imprime(Me.mfgDados, Me.txtTotReg.Text, Me.txtValTot.Text)
            Else
                MsgBox("Não foi possivel Imprimir o relatório pois existem faturas não baixadas na tela!" & vbNewLine & "Para imprimir o relatório é necessário que todas as notas sejam baixadas.", MsgBoxStyle.Information, "Mensagem do Sistema")
            End If
        Catch Exp As Exception

            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: cmdImp_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

End Class
