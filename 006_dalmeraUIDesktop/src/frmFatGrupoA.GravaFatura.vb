' Saves a Group A invoice from the form's current values into the `nftransicao` table and the
' tables that depend on it. Grava_Fatura first makes sure a total exists and saves the readings.
' It then builds the service-items string from the grid, followed by Item_Fatura, which
' CalculaIcmsComercializador appends to. If the unit already has an invoice in collection for the
' month, it stops there. Otherwise it reuses or allocates the invoice number, gets an MD5 hash
' from the database, builds the barcode, and runs one INSERT or UPDATE. After that it regenerates
' components, print items and taxed items, and writes a log entry.
Imports Core = dalmera.Domain.Core.Configuration
Imports Ut = dalmera.Util.Utility
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Imports SC = dalmera.SuiteClient

Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form


#Region "Declaração das variáveis de classe"

#End Region

    ''' <summary>
    ''' Reads the amounts as the grid and labels display them. The form fields it uses (idblUnidId,
    ''' istrCpfCnpj, ilngAnoMes_Fat, the bank fields and so on) must already be filled in by the
    ''' caller.
    ''' </summary>
    Private Sub Grava_Fatura()
        Dim lStrSQL As String
        Dim lStrSQL_Hash As String
        Dim lStrHash As String
        Dim lDate_Now As Date
        ' Despite its prefix, this is the integer grid row index used by the item loop.
        Dim lStrNRegs As Integer
        'Flag que identifica se é alteração ou inserção.
        'Quando for alteração a query monta com update caso contrário é insert.
        Dim lblnAlterar_NF As Boolean
        Dim lStrCodigo_de_Barras As String
        Dim lStrDv_Codigo_de_Barras As String
        Dim lIntQtdDias As Integer
        Dim lStrItemFatura As String
        Dim lStrDados As String
        Dim lStrCodBarraImagem As String

        Dim lDtb_hash As DataTable
        Dim lEntidade_base_config = New ENTIDADE.entidadeAtualizaBancoDados()
        Dim lNEGOCIO_base_config = New BLL.Repositorio.repositorioAtualizaBancoDados()

        Try
            'Limpa variavel
            lblnAlterar_NF = False
            ' Captured once so that `dataem` holds the moment the save started.
            lDate_Now = Date.Now

            'Verifica se é preciso calcular e compõe o total
            If Val(lblTotal.Text) < 1 Then
                ' Val reads only the leading number, so a total shown as "0,85" reads as 0 and
                ' triggers a recalculation before anything is saved.
                cmdCalcular_Click(cmdCalcular, New System.EventArgs())
            End If

            lblStatus.Text = " Gravando leituras..."
            lblStatus.Refresh()
            ' Runs before the collection check, so the readings are saved even when the invoice
            ' itself is then refused.
            Grava_Leitura(False)
            System.Windows.Forms.Application.DoEvents()

            PegaIndContinuidade(txtZona.Text, txtLivro.Text, txtConta.Text, "A", txtMesAno.Text, Item_Fatura)
            lStrItemFatura = ""
            With grid_fatura
                'Junta os itens da grid para gerar a segurança dos itens.
                For lStrNRegs = 1 To .Rows - 1
                    lStrItemFatura = Trim(lStrItemFatura) & Trim(.get_TextMatrix(lStrNRegs, 0))
                    lStrItemFatura = Trim(lStrItemFatura) & "?" & Trim(Replace(Replace(.get_TextMatrix(lStrNRegs, 3), ".", ""), ",", "."))
                    lStrItemFatura = Trim(lStrItemFatura) & "$" & Trim(.get_TextMatrix(lStrNRegs, 4)) & ";"
                Next
            End With
            lStrItemFatura = Trim(lStrItemFatura)

            lblStatus.Text = " Gerando fatura..."
            lblStatus.Refresh()

            'Verificação de arrecadação para não haver reemissões
            lblStatus.Text = " Gerando fatura - Validando se existe na arrecadação"
            lblStatus.Refresh()
            ' When this is true only a message is shown. No header, number, counter or items are
            ' written.
            If VerificaExisteArrecad(idblUnidId) = True Then
                System.Windows.Forms.MessageBox.Show("Já existe fatura em arrecadação para o mês " & txtMesAno.Text & ".", "Informação", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Else

                lblStatus.Text = " Gerando fatura - Gravando cabeçalho da fatura"
                lblStatus.Refresh()

                ' A nonzero number means this unit already has a transition invoice, so the
                ' statement becomes an UPDATE of that row. Zero means a new number is taken from
                ' the configuration counters.
                idblNumNf = BuscaNumeroFaturaTransicao(idblUnidId, idblNsuNr)
                'Gera um número para a nota a partir da tabela de configurações
                If idblNumNf = 0 Then
                    lblnAlterar_NF = False
                    lStrSQL = "INSERT INTO `nftransicao` SET "

                    ' The counter key depends on the company code and its UF. The new number is
                    ' the stored last number plus one.
                    If gstrEmpresa_Sigla.ToUpper = "PRIBENIA" Then

                        idblNumNf = GetConfig("ultimo.nr.fiscal.rj") + 1

                    ElseIf gstrEmpresa_Sigla.ToUpper = "ALNETO" Then

                        If gstrEmpresa_UF.ToUpper = "RJ" Then
                            idblNumNf = GetConfig("ultimo.nr.fiscal.rj") + 1

                        ElseIf gstrEmpresa_UF.ToUpper = "MG" Then
                            idblNumNf = GetConfig("ultimo.nr.fiscal.mg") + 1

                        End If

                    Else

                        idblNumNf = GetConfig("ultimo.nr.fiscal") + 1 'Pega o próximo número.
                    End If

                    ' The NSU counter advances only for UF "SC". Otherwise idblNsuNr is written as
                    ' it already stands.
                    If gstrEmpresa_UF = "SC" Then
                        idblNsuNr = GetConfig("ultimo.nr.nsu") + 1
                    End If

                Else
                    'Marca alteração para fazer update na tabela nftransicao.
                    lblnAlterar_NF = True
                    lStrSQL = "UPDATE `nftransicao` SET "
                End If

                ' Validação pelo hash antes de gravar a fatura.
                lStrDados = ""
                ' The fields go through PreparaCampo with widths 14 (CPF/CNPJ), 9 (number) and 12
                ' (amounts), with "0" as the fill character.
                lStrDados = lStrDados & PreparaCampo(istrCpfCnpj, 0, 14, "0")
                lStrDados = lStrDados & PreparaCampo(idblNumNf, 0, 9, "0")
                'Utiliza o valor bruto (sem descontos) para compor o hash da fatura.
                lStrDados = lStrDados & PreparaCampo(Str(CDbl(Replace(Replace(VB6.Format(CDbl(lblTotal.Text), "#,##0.00"), ",", ""), ".", ""))), 0, 12, "0")

                lStrDados = lStrDados & PreparaCampo(Str(CDbl(Replace(Replace(VB6.Format(BaseICMS, "#,##0.00"), ",", ""), ".", ""))), 0, 12, "0")
                lStrDados = lStrDados & PreparaCampo(Str(CDbl(Replace(Replace(VB6.Format(ICMS, "#,##0.00"), ",", ""), ".", ""))), 0, 12, "0")

                ' The MySQL MD5 function computes the hash, and the result is converted to latin1.
                ' EscapaSQL is applied before the text is embedded.
                lStrSQL_Hash = "SELECT CONVERT(MD5('" & EscapaSQL(lStrDados) & "') USING latin1) `hash`"

                lEntidade_base_config.QUERY_NAME = lStrSQL_Hash
                lDtb_hash = lNEGOCIO_base_config.Consultar(lEntidade_base_config)

                ' Only one row is expected, but the loop would keep the last row. With no rows,
                ' `codhash` is saved as an empty string.
                If lDtb_hash.Rows.Count <> 0 Then
                    For Each row As DataRow In lDtb_hash.Rows
                        lStrHash = Trim(IIf(IsDBNull(row("hash")), "", row("hash")))
                    Next
                Else
                    lStrHash = ""
                End If

                'Monta o código de barras antes de gravar na NF.
                MontaCodBarras(idblNumNf, txtMesAno.Text, Replace(lblTotalLiq.Text, ".", ""), txtZona.Text, txtLivro.Text, txtConta.Text, lStrCodigo_de_Barras, lStrDv_Codigo_de_Barras, txtDt_Vencto.Text, lStrCodBarraImagem, fRetornaBancoImpFat(istrNrBco))

                ' For billing months up to 202011, both ends of the period are counted. A reading
                ' from 01/10 to 31/10 gives 30 + 1 = 31 days, and from 202012 on it gives 30.
                If ilngAnoMes_Fat <= 202011 Then
                    lIntQtdDias = DateDiff(DateInterval.Day, CDate(txtDt_Leit_Anterior.Text), CDate(txtDt_Leit_Atual.Text)) + 1 'Inclui o dia final na contagem do período
                Else
                    lIntQtdDias = DateDiff(DateInterval.Day, CDate(txtDt_Leit_Anterior.Text), CDate(txtDt_Leit_Atual.Text)) 'Quantidade de dias em função da mudança da data de leitura
                End If

                ' The entries from the calculation routines go after the grid items.
                lStrItemFatura = lStrItemFatura & Item_Fatura
                ' This uses MySQL's INSERT ... SET form, so the same column list serves both
                ' INSERT and UPDATE. Only the WHERE clause added below differs.
                lStrSQL = lStrSQL & "`numnf`      =  " & idblNumNf & ", " & vbCrLf
                lStrSQL = lStrSQL & "`nsu`        =  " & idblNsuNr & ", " & vbCrLf
                lStrSQL = lStrSQL & "`codclas`    = '" & EscapaSQL(istrClasse) & "', " & vbCrLf
                lStrSQL = lStrSQL & "`mesano`     = '" & EscapaSQL(txtMesAno.Text) & "', " & vbCrLf
                ' Turns MM/YYYY into YYYYMM, so "03/2021" becomes 202103.
                lStrSQL = lStrSQL & "`mesano_ref` = " & CInt(Microsoft.VisualBasic.Right(txtMesAno.Text, 4) & Microsoft.VisualBasic.Left(txtMesAno.Text, 2)) & ", " & vbCrLf
                lStrSQL = lStrSQL & "`anomes_fat` = " & ilngAnoMes_Fat & ", " & vbCrLf
                ' Replacing the comma keeps the SQL literal valid when the culture uses a decimal
                ' comma.
                lStrSQL = lStrSQL & "`cfop`       = " & Replace(CStr(idblCfop), ",", ".") & ", " & vbCrLf
                lStrSQL = lStrSQL & "`ta`         = '" & EscapaSQL(txtTA.Text) & "', " & vbCrLf
                lStrSQL = lStrSQL & "`grupo`      = 'A', " & vbCrLf
                lStrSQL = lStrSQL & "`flgst`      = '', " & vbCrLf
                ' Expects the label in "1.234,56" form, which becomes 1234.56. A label using a dot
                ' as its decimal separator would lose that dot here.
                lStrSQL = lStrSQL & "`valortot`   = " & Replace(Replace(lblTotal.Text, ".", ""), ",", ".") & ", " & vbCrLf 'Tira o ponto do milhar
                lStrSQL = lStrSQL & "`valorliq`   = " & Replace(Replace(lblTotalLiq.Text, ".", ""), ",", ".") & ", " & vbCrLf 'Tira o ponto do milhar
                lStrSQL = lStrSQL & "`codhash`    = '" & EscapaSQL(UCase(lStrHash)) & "', " & vbCrLf
                lStrSQL = lStrSQL & "`datavenc`     = '" & VB6.Format(txtDt_Vencto.Text, "yyyy-MM-dd") & "', " & vbCrLf
                lStrSQL = lStrSQL & "`dataapr`      = '" & VB6.Format(txtDt_Apresenta.Text, "yyyy-MM-dd") & "', " & vbCrLf
                lStrSQL = lStrSQL & "`dataleit`     = '" & VB6.Format(txtDt_Leit_Atual.Text, "yyyy-MM-dd") & "', " & vbCrLf
                lStrSQL = lStrSQL & "`dataem`       = '" & VB6.Format(lDate_Now, "yyyy-MM-dd") & "', " & vbCrLf
                lStrSQL = lStrSQL & "`dataleitant`  = '" & VB6.Format(txtDt_Leit_Anterior.Text, "yyyy-MM-dd") & "', " & vbCrLf
                lStrSQL = lStrSQL & "`dataproxleit` = '" & VB6.Format(txtDt_Prox_Leit.Text, "yyyy-MM-dd") & "', " & vbCrLf
                lStrSQL = lStrSQL & "`datapag`      = '0000-00-00', " & vbCrLf
                lStrSQL = lStrSQL & "`cpf_cnpj` = '" & EscapaSQL(istrCpfCnpj) & "', " & vbCrLf
                lStrSQL = lStrSQL & "`cons_id`  = " & idblConsId & ", " & vbCrLf
                lStrSQL = lStrSQL & "`unid_id`  = " & idblUnidId & ", " & vbCrLf
                lStrSQL = lStrSQL & "`zona`     = '" & EscapaSQL(txtZona.Text) & "', " & vbCrLf
                lStrSQL = lStrSQL & "`livro`    = '" & EscapaSQL(txtLivro.Text) & "', " & vbCrLf
                lStrSQL = lStrSQL & "`conta`    = '" & EscapaSQL(txtConta.Text) & "', " & vbCrLf
                lStrSQL = lStrSQL & "`rota`     = '" & EscapaSQL(istrcaderno) & "', " & vbCrLf
                'Sequência para impressão dos avisos para não imprimir por leitura
                lStrSQL = lStrSQL & "`caderno`           = '" & EscapaSQL(istrcaderno) & "', " & vbCrLf
                ' An empty istrRota falls back to "0000". For "12345678" the sequence is 5678 and
                ' `rota_quatro` below is "1234".
                lStrSQL = lStrSQL & "`caderno_sequencia` =  " & Microsoft.VisualBasic.Right(IIf(istrRota <> "", istrRota, "0000"), 4) & ", " & vbCrLf
                '4 primeiros dígitos da rota
                lStrSQL = lStrSQL & "`rota_quatro`       = '" & EscapaSQL(Microsoft.VisualBasic.Left(IIf(istrRota <> "", istrRota, "0000"), 4)) & "', " & vbCrLf
                lStrSQL = lStrSQL & "`itensserv` = '" & EscapaSQL(lStrItemFatura) & "', " & vbCrLf
                lStrSQL = lStrSQL & "`dias`   = " & lIntQtdDias & ", " & vbCrLf
                lStrSQL = lStrSQL & "`fase`   = '" & EscapaSQL(istrFase) & "', " & vbCrLf
                lStrSQL = lStrSQL & "`tensao` = '" & EscapaSQL(istrTensao) & "', " & vbCrLf
                ' A non-numeric bank code is stored as 0 in `banarrec`. `banco_fatur` keeps the
                ' code zero-padded to three digits.
                lStrSQL = lStrSQL & "`banarrec`    = " & CInt(IIf(IsNumeric(istrNrBco), istrNrBco, 0)) & ", " & vbCrLf
                lStrSQL = lStrSQL & "`banco_fatur` = '" & EscapaSQL(VB6.Format(istrNrBco, "000")) & "', " & vbCrLf
                lStrSQL = lStrSQL & "`banident`    = '" & EscapaSQL(istrNmBco) & "', " & vbCrLf
                lStrSQL = lStrSQL & "`agencia`           = '" & EscapaSQL(istrAgencia) & "', " & vbCrLf
                lStrSQL = lStrSQL & "`conta_corrente`    = '" & EscapaSQL(istrContaCorrente) & "', " & vbCrLf
                lStrSQL = lStrSQL & "`parcialmente_cativo` = " & IIf(iblnParCativo, 1, 0) & ", " & vbCrLf
                lStrSQL = lStrSQL & "`periodo_teste`       = " & IIf(iblnPeriodoTeste, 1, 0) & ", " & vbCrLf
                lStrSQL = lStrSQL & "`livreespecial`       = " & iintLivreEspecial & ", " & vbCrLf
                lStrSQL = lStrSQL & "`livre_verde`         = " & iintLivreVerde & ", " & vbCrLf
                lStrSQL = lStrSQL & "`micro_geracao`       = " & iintMicroGeracao & ", " & vbCrLf    'Projeto solar
                lStrSQL = lStrSQL & "`micro_geracao_convenio_sefaz`       = " & IIf(iblnMicroGeracaoConvenioSefaz, 1, 0) & ", " & vbCrLf   'Geração Distribuída | Isenção ICMS CONFAZ 26/2014
                lStrSQL = lStrSQL & "`fatura_complementar`=0, "
                lStrSQL = lStrSQL & "`codbarra`   = '" & EscapaSQL(lStrCodigo_de_Barras) & "', " & vbCrLf
                lStrSQL = lStrSQL & "`dvcodbarra` = '" & EscapaSQL(lStrDv_Codigo_de_Barras) & "', " & vbCrLf
                lStrSQL = lStrSQL & "`agrupa` = '" & idblAgrupa & "', " & vbCrLf
                lStrSQL = lStrSQL & "`codbarra_imagem`   = '" & EscapaSQL(lStrCodBarraImagem) & "', " & vbCrLf
                lStrSQL = lStrSQL & "`uf`   = '" & EscapaSQL(iUF) & "', " & vbCrLf
                ' The last column has no trailing comma, so the optional WHERE clause can follow
                ' directly.
                lStrSQL = lStrSQL & "`ibge`   = '" & EscapaSQL(iIBGE) & "' " & vbCrLf

                'Concatena o filtro para fazer update na tabela nftransicao.
                If lblnAlterar_NF = True Then
                    ' The update matches on both the invoice number and the month text.
                    lStrSQL = lStrSQL & "WHERE `numnf`   = " & idblNumNf & " " & vbCrLf
                    lStrSQL = lStrSQL & "  AND `mesano`  = '" & EscapaSQL(txtMesAno.Text) & "' " & vbCrLf
                Else
                    ' The counter is stored before the statement runs in the Consultar call below,
                    ' so a failing INSERT still advances it.
                    If gstrEmpresa_Sigla.ToUpper = "PRIBENIA" Then
                        SetConfig("ultimo.nr.fiscal.rj", "String", Trim(Str(idblNumNf)), Trim(Str(idblNumNf)))
                    ElseIf gstrEmpresa_Sigla.ToUpper = "ALNETO" Then
                        If gstrEmpresa_UF.ToUpper = "RJ" Then
                            SetConfig("ultimo.nr.fiscal.rj", "String", Trim(Str(idblNumNf)), Trim(Str(idblNumNf)))
                        ElseIf gstrEmpresa_UF.ToUpper = "MG" Then
                            SetConfig("ultimo.nr.fiscal.mg", "String", Trim(Str(idblNumNf)), Trim(Str(idblNumNf)))
                        End If
                    Else
                        SetConfig("ultimo.nr.fiscal", "String", Trim(Str(idblNumNf)), Trim(Str(idblNumNf)))

                    End If

                    If gstrEmpresa_UF = "SC" Then
                        SetConfig("ultimo.nr.nsu", "String", Trim(Str(idblNsuNr)), Trim(Str(idblNsuNr)))
                    End If

                End If
                lEntidade_base_config.QUERY_NAME = lStrSQL
                ' Consultar executes the write here, and its returned table is not used.
                lNEGOCIO_base_config.Consultar(lEntidade_base_config)

                lblStatus.Text = " Gerando fatura - Gravando Componentes da Fatura"
                lblStatus.Refresh()
                ' Runs after the header is written, since the following steps key on idblNumNf and
                ' the month.
                ComponentesFatura()

                lblStatus.Text = " Gerando fatura - Criando itens de impressão da fatura"
                lblStatus.Refresh()

                lStrSQL = ""
                ' Three statements are sent in one call: delete this invoice's print items, reset
                ' AUTO_INCREMENT, then rebuild the items through the stored procedure. Repeating a
                ' save therefore replaces the items instead of duplicating them.
                lStrSQL = lStrSQL & "  DELETE FROM `temp_item_fatura` WHERE `numnf` = " & idblNumNf & " AND `mesano` = '" & EscapaSQL(txtMesAno.Text) & "' AND `anomes_fat` = " & ilngAnoMes_Fat & "; "
                lStrSQL = lStrSQL & "  ALTER TABLE `temp_item_fatura`AUTO_INCREMENT = 1; "
                lStrSQL = lStrSQL & "  CALL criaitensfaturatrans2(" & idblNumNf & ",'" & EscapaSQL(txtMesAno.Text) & "'," & ilngAnoMes_Fat & "); "
                lEntidade_base_config.QUERY_NAME = lStrSQL
                lNEGOCIO_base_config.Consultar(lEntidade_base_config)

                'Logo Após Gravar o Cabeçalho da Fatura Chamamos a rotina que Grava Itens das Tributações
                lblStatus.Text = " Gravando itens individuais de tributação."
                lblStatus.Refresh()
                ' The third argument is the same YYYYMM value that was stored in `mesano_ref`.
                Grava_Itens_Tributados(idblNumNf, txtMesAno.Text, CInt(Microsoft.VisualBasic.Right(txtMesAno.Text, 4) & Microsoft.VisualBasic.Left(txtMesAno.Text, 2)), ilngAnoMes_Fat)

                lblStatus.Text = " Gravação concluída da fatura de número: " & idblNumNf & "."
                lblStatus.Refresh()
                'Log
                SetLogNF(gFormularioParaLog, txtZona.Text, txtLivro.Text, txtConta.Text, vUsuario.LOGIN, idblNumNf, lblTotalLiq.Text, ilngAnoMes_Fat, "A", "Calculo Grupo A", "N", Date.Now)

                System.Windows.Forms.MessageBox.Show("Gravação da fatura concluída com sucesso!" & vbNewLine & "Fatura:  " & idblNumNf & ".", "Informação", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

            End If
        Catch ex As Exception
            ' The error is only reported and not rethrown, so anything already written before the
            ' failure stays in the database.
            lblStatus.Text = " Erro ao gravar a fatura."
            lblStatus.Refresh()
            System.Windows.Forms.MessageBox.Show("Erro ao gravar a fatura:" & vbNewLine & ex.Message, "Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

End Class
