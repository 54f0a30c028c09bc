' Holds the button handlers for the billing form's re-invoicing and normal-invoicing steps. Most
' handlers create a classAPIAnalizeProcessamentoFaturas or classAPIGerarFaturas helper, hand it
' this form instance, pass along the form fields istrTabela, istrMesAnoFat, idblPercentual and
' idblNumNf, and turn the Boolean result into a success or error message. The invoice print
' handler refuses to run until idblNumNf is above zero, and its message asks the user to calculate
' first. The recalculation handler runs only while it holds a named lock. The consumption-report
' handler reads every row of the working table, joins each row to its history in `consumos`,
' inserts one line per printable row into AUX_CONSUMIDORVARIAVEL and then requests the report.
Partial Public Class frmVerifContaGBNovo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read by the invoice print handler: only the exact text "S" ticks the email option of the
    ''' print form, so "s" or "Sim" leave it unticked.
    ''' </summary>
    Public WithEvents txt_Refaturamento_email As System.Windows.Forms.TextBox

#Region "Refaturamento"

    Private Sub cmdBuscaNfCancelada_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_Refaturamento_Busca_Nota_Fiscal.Click

        Dim bResultado As Boolean

        ' A fresh helper is built on each click, so no analysis state carries over between clicks
        ' except what lives on this form.
        Dim cAPIAnalizeProcessamentoFaturas As New classAPIAnalizeProcessamentoFaturas

        Try
            ' The helper receives this form before the call, because the call is made with "FORM"
            ' and only table name and percentage as data.
            cAPIAnalizeProcessamentoFaturas.frmVerifContaGBNovo = Me
            ' A False result and a thrown exception are reported differently: False shows an
            ' information box, while an exception shows the error text together with this
            ' routine's name.
            bResultado = cAPIAnalizeProcessamentoFaturas.Refaturamento("FORM", "", Me.istrTabela, Me.idblPercentual, 0)

            If bResultado Then
                MessageBox.Show("Analise da Fatura foi realizada com sucesso.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Ocorreu um erro ao realizar a analise da Fatura refaturada.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdBuscaNfCancelada_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdBuscaRotSel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar.Click
        Dim iindice As Integer
        Dim bRotaSel As Boolean

        Dim cAPIAnalizeProcessamentoFaturas As New classAPIAnalizeProcessamentoFaturas

        Try
            ' The helper is given the form before the route check, so when no route is ticked the
            ' helper is never used.
            cAPIAnalizeProcessamentoFaturas.frmVerifContaGBNovo = Me

            bRotaSel = False

            ' The scan does not stop at the first ticked route. One ticked item anywhere in the
            ' list is enough to run the search.
            With lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados
                For iindice = 0 To .Items.Count - 1
                    If .Items(iindice).Checked = True Then
                        bRotaSel = True
                    End If
                Next iindice
            End With
            If bRotaSel Then
                ' BuscaDados returns nothing that is checked here, so no success message follows a
                ' search.
                cAPIAnalizeProcessamentoFaturas.BuscaDados("FORM", False, "", "", False, "", "", "", False, "")
            Else
                ' When no route is ticked, the buttons and fields are reset to the route-selection
                ' state and focus returns to the list so the user can tick a route.
                Call LigDesBotoes(False, False, False, False, True, True, False)
                Call LigDesCampo(True, False)
                MsgBox("Favor selecione ao menos uma rota!", vbExclamation)
                lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdBuscaRotSel_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmdRFImprimrFatura_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_Refaturamento_Imprimr_Fatura.Click
        Dim sNFNumero As String
        Dim frmFaturaImpresso As New frmImpFaturas
        Dim cAPIGerarFaturas As New classAPIGerarFaturas

        Try
            ' idblNumNf stays at zero or below until a calculation has produced a number, and at
            ' that value the click only shows the "calculate first" message.
            If Me.idblNumNf > 0 Then
                ' These three buttons are disabled while the invoice is generated, so it cannot be
                ' started twice or the form closed mid-run. They are enabled again once
                ' GeraFaturaGrupoB has finished, even when it fails.
                Me.btn_Refaturamento_Calcular.Enabled = False
                Me.btn_Refaturamento_Imprimr_Fatura.Enabled = False
                Me.btn_Refaturamento_Fatura_Final_Fechar.Enabled = False

                Try
                ' IIf evaluates both branches, but they are plain constants, so the result only
                ' reflects whether the text equals "S".
                frmFaturaImpresso.chkFaturaEmail.Checked = IIf(Me.txt_Refaturamento_email.Text = "S", True, False)

                ' The account identifier is built as zone.book.account from the final-invoice
                ' fields for type 1 and from the re-invoicing fields for type 2. For example, zone
                ' 001, book 02 and account 000123 give "001.02.000123".
                If Me.iintTipoFaturamento = 1 Then
                    sNFNumero = Me.txt_Fatura_Final_Zona.Text & "." & Me.txt_Fatura_Final_Livro.Text & "." & Me.txt_Fatura_Final_Conta.Text
                ElseIf Me.iintTipoFaturamento = 2 Then
                    sNFNumero = Me.txt_Refaturamento_Zona.Text & "." & Me.txt_Refaturamento_Livro.Text & "." & Me.txt_Refaturamento_Conta.Text
                End If

                ' The generator is handed the print form whose email checkbox was set above, so
                ' that choice reaches GeraFaturaGrupoB.
                cAPIGerarFaturas.frmImpFaturas = frmFaturaImpresso
                ' idblNumNf is passed twice, in two separate argument positions, together with the
                ' month/year and the account identifier built above.
                Call cAPIGerarFaturas.GeraFaturaGrupoB("FORM", "", "", "", 0, Me.istrMesAnoFat, Me.idblNumNf, 0, "nftransicao", sNFNumero, Me.idblNumNf, "", True)

                Finally
                ' Running in Finally means a failure inside GeraFaturaGrupoB still re-enables the
                ' three buttons before the outer Catch shows the error.
                Me.btn_Refaturamento_Calcular.Enabled = True
                Me.btn_Refaturamento_Imprimr_Fatura.Enabled = True
                Me.btn_Refaturamento_Fatura_Final_Fechar.Enabled = True
                End Try
            Else
                MsgBox("É necessário calcular para poder imprimir a fatura.", vbExclamation)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdRFImprimrFatura_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdRFCalcular_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_Refaturamento_Calcular.Click

        Dim bResultado As Boolean

        Dim cAPIAnalizeProcessamentoFaturas As New classAPIAnalizeProcessamentoFaturas

        Try
            ' Using disposes the lock object when the block exits, including the early Exit Sub
            ' and any exception that reaches the Catch.
            Using RegraNegocioLockProcessamentoFaturas As New dalmera.BLL.RegraNegocio.regraNegocioLock
                ' Bloquear returning False under the name "PROCESSAMENTO_FATURAS" means another
                ' run holds that lock, so the click ends with a warning and nothing is
                ' recalculated.
                If Not RegraNegocioLockProcessamentoFaturas.Bloquear("PROCESSAMENTO_FATURAS") Then
                    MessageBox.Show("Já existe um processamento de faturas em andamento.", "Processamento", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                Else
                    cAPIAnalizeProcessamentoFaturas.frmVerifContaGBNovo = Me
                    ' The last argument is False, and the call uses the same month, table and
                    ' percentage fields that the analysis handlers use.
                    bResultado = cAPIAnalizeProcessamentoFaturas.ReCalcularFaturaNormal("FORM", Me.istrMesAnoFat, Me.istrTabela, Me.idblPercentual, False)

                    If bResultado Then
                        ' The success text depends on the billing type: type 2 reports a
                        ' recalculated normal invoice, and any other type reports a calculated
                        ' final invoice.
                        If Me.iintTipoFaturamento = 2 Then
                            MessageBox.Show("Fatura normal recalculada com sucesso.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show("Fatura Final calculada com sucesso.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        MessageBox.Show("Ocorreu um erro ao realizar o recalculo da fatura normal.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdRFCalcular_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdRFFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_Refaturamento_Fatura_Final_Fechar.Click
        Try
            ' The "processamento.fatura" setting is written with an empty value before the form
            ' closes. If SetConfig throws, Close is skipped and the form stays open.
            Call SetConfig("processamento.fatura", "String", "", "", "Processamento de Faturas", 0)
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdRFFechar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    Private Sub cmdAnalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_Faturamento_Normal_Analizar.Click
        Dim bResultado As Boolean
        Dim cAPIAnalizeProcessamentoFaturas As New classAPIAnalizeProcessamentoFaturas

        Try
            cAPIAnalizeProcessamentoFaturas.frmVerifContaGBNovo = Me
            ' Apart from month, table and percentage, every argument is an empty string or False,
            ' matching the pattern the other handlers use for a call made from the form.
            bResultado = cAPIAnalizeProcessamentoFaturas.AnalizarFaturaNormal("FORM", Me.istrMesAnoFat, Me.istrTabela, Me.idblPercentual, False, "", "", False, "", "", "", False, "", False)

            If bResultado Then
                MessageBox.Show("Fatura normal analizada com sucesso.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Ocorreu um erro ao realizar a analize da fatura normal.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdAnalizar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_Faturamento_Normal_Imprimir.Click
        Dim sSql As String
        Dim sZLC As String
        Dim dblMedia As Double
        Dim dblLeiturAnt As Double
        Dim dblLeitAtual As Double
        Dim dblConsumoFat As Double
        Dim dblKvarhAtual As Double
        Dim dblKvarhAnt As Double
        Dim sMedidor As String
        Dim sCliente As String
        Dim sEndereco As String
        Dim sRota As String
        Dim sOcorrencia As String
        Dim sSituacao As String
        Dim dtb1 As DataTable
        Dim dtb2 As DataTable
        Dim dlb1Const As Double
        Dim dwn1 As DataRow
        Dim dblLimitMai As Double
        Dim dblLimitMen As Double
        Dim bRelImpr As Boolean
        Dim sConsumo11 As String
        Dim sConsumo10 As String
        Dim sConsumo9 As String
        Dim sConsumo8 As String
        Dim sConsumo7 As String
        Dim sConsumo6 As String
        Dim sApresCons6 As String
        Dim sApresCons3 As String
        Dim sApresCons9 As String

        Dim objExec As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorio As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dwn2 As DataRow


        Try
            ' The buttons and fields are turned off for the whole run. Finally turns every one of
            ' them back on, whatever state they were in before.
            Me.Cursor = Cursors.WaitCursor

            Call LigDesBotoes(False, False, False, False, False, False, False)
            Call LigDesCampo(False, False)

            ' Value is reset before Maximum is known, and DoEvents lets the form repaint before
            ' the first query runs.
            ProgressBar.Value = 0
            ProgressBar.Minimum = 0
            Application.DoEvents()

            bRelImpr = True

            ' The table name comes from istrTabela and is concatenated into the query directly.
            ' Rows come back ordered by route and then by zone/book/account, so the insert order
            ' follows that order.
            sSql = "SELECT * FROM " & Me.istrTabela & "  ORDER BY rota asc, zlc ASC"

            objExec.QUERY_NAME = sSql
            dtb2 = repositorio.Consultar(objExec)

            ' When the table has no rows, nothing is inserted and the report is not requested, and
            ' the user sees "no record found".
            If dtb2.Rows.Count <> 0 Then
                ProgressBar.Maximum = dtb2.Rows.Count
                For Each dwn1 In dtb2.Rows
                    sZLC = Trim(dwn1.Item("zlc"))
                    sRota = IIf(IsDBNull(dwn1.Item("ROTA")), "", dwn1.Item("ROTA"))
                    ' A null or blank reading becomes 0 before it is passed to Arredondar, so
                    ' empty readings count as zero in the skip test below.
                    dblLeiturAnt = Arredondar(IIf(IsDBNull(dwn1.Item("leitant")) OrElse Len(Trim(dwn1.Item("leitant"))) = 0, 0, dwn1.Item("leitant")), 0)
                    dblLeitAtual = Arredondar(IIf(IsDBNull(dwn1.Item("leitatu")) OrElse Len(Trim(dwn1.Item("leitatu"))) = 0, 0, dwn1.Item("leitatu")), 0)

                    dlb1Const = CDbl(IIf(IsDBNull(dwn1.Item("Const")), "0", dwn1.Item("Const")))
                    sMedidor = IIf(IsDBNull(dwn1.Item("medidor")), "", dwn1.Item("medidor"))
                    ' The customer name is cut to 50 characters and the address to 90 characters
                    ' before they are written.
                    sCliente = Microsoft.VisualBasic.Left(IIf(IsDBNull(dwn1.Item("nome")), "", dwn1.Item("nome")), 50)
                    sEndereco = Microsoft.VisualBasic.Left(IIf(IsDBNull(dwn1.Item("endereco")), "", dwn1.Item("endereco")), 90)
                    dblMedia = CDbl(IIf(IsDBNull(dwn1.Item("media")), 0, dwn1.Item("media")))
                    dblLimitMai = CDbl(IIf(IsDBNull(dwn1.Item("acimam")), 0, dwn1.Item("acimam")))
                    dblLimitMen = CDbl(IIf(IsDBNull(dwn1.Item("abaixom")), 0, dwn1.Item("abaixom")))
                    dblConsumoFat = CDbl(IIf(IsDBNull(dwn1.Item("consumo")), 0, dwn1.Item("consumo")))
                    dblKvarhAtual = CDbl(IIf(IsDBNull(dwn1.Item("KvarhAnt")), 0, dwn1.Item("KvarhAnt")))
                    dblKvarhAnt = CDbl(IIf(IsDBNull(dwn1.Item("KvarhAnt")), 0, dwn1.Item("KvarhAnt")))

                    ' The occurrence is passed through Format with "000", so a numeric value such
                    ' as 7 is written as "007".
                    sOcorrencia = Format(IIf(IsDBNull(dwn1.Item("ocorrenc")), "", dwn1.Item("ocorrenc")), "000")
                    sSituacao = IIf(IsDBNull(dwn1.Item("situacao")), "", dwn1.Item("situacao"))

                    If sSituacao = "C" Or sSituacao = "D" Or sSituacao = "I" Or sSituacao = "N" Then
                        If dblLeitAtual = 0 And dblConsumoFat = 0 Then
                            bRelImpr = False
                        Else
                            bRelImpr = True
                        End If
                    Else
                        bRelImpr = True
                    End If

                    If bRelImpr Then

                        sSql = ""
                        sSql = sSql & "SELECT * "
                        sSql = sSql & "  FROM `consumos` "
                        ' With the dots removed from an 11-character identifier such as
                        ' "12345678901", the zone is the first 3 characters ("123"), the book is
                        ' characters 4 and 5 ("45"), and the account is the last 6 characters
                        ' ("678901").
                        sSql = sSql & " WHERE `zona` = '" & TextoSql(Microsoft.VisualBasic.Left(Replace(sZLC, ".", ""), 3)) & "' "
                        sSql = sSql & "   AND `livro` = '" & TextoSql(Mid(Replace(sZLC, ".", ""), 4, 2)) & "' "
                        sSql = sSql & "   AND `conta` = '" & TextoSql(Microsoft.VisualBasic.Right(Replace(sZLC, ".", ""), 6)) & "' "

                        objExec.QUERY_NAME = sSql
                        dtb1 = repositorio.Consultar(objExec)

                        ' When several history rows match, each pass overwrites the strings, so
                        ' the last row returned is the one used.
                        If dtb1.Rows.Count <> 0 Then
                            For Each dwn2 In dtb1.Rows
                                ' Asterisks are stripped, Val turns the text into a number (blank
                                ' becomes 0), and the result is right-aligned in 8 characters. For
                                ' example, "150*" becomes "     150".
                                sConsumo11 = Microsoft.VisualBasic.Right("        " & Val(Replace(IIf(IsDBNull(dwn2.Item("consumo11")), "", dwn2.Item("consumo11")), "*", "")), 8)
                                sConsumo10 = Microsoft.VisualBasic.Right("        " & Val(Replace(IIf(IsDBNull(dwn2.Item("consumo10")), "", dwn2.Item("consumo10")), "*", "")), 8)
                                sConsumo9 = Microsoft.VisualBasic.Right("        " & Val(Replace(IIf(IsDBNull(dwn2.Item("consumo9")), "", dwn2.Item("consumo9")), "*", "")), 8)
                                sConsumo8 = Microsoft.VisualBasic.Right("        " & Val(Replace(IIf(IsDBNull(dwn2.Item("consumo8")), "", dwn2.Item("consumo8")), "*", "")), 8)
                                sConsumo7 = Microsoft.VisualBasic.Right("        " & Val(Replace(IIf(IsDBNull(dwn2.Item("consumo7")), "", dwn2.Item("consumo7")), "*", "")), 8)
                                sConsumo6 = Microsoft.VisualBasic.Right("        " & Val(Replace(IIf(IsDBNull(dwn2.Item("consumo6")), "", dwn2.Item("consumo6")), "*", "")), 8)
                                ' The six months form three pairs separated by three spaces each,
                                ' and the pairs are joined again with three spaces when the row is
                                ' inserted.
                                sApresCons3 = sConsumo11 & "   " & sConsumo10
                                sApresCons6 = sConsumo9 & "   " & sConsumo8
                                sApresCons9 = sConsumo7 & "   " & sConsumo6

                            Next dwn2
                        Else
                            ' Without history the consumption column is only the two three-space
                            ' separators added in the insert.
                            sApresCons3 = ""
                            sApresCons6 = ""
                            sApresCons9 = ""
                        End If

                        sSql = ""
                        sSql = sSql & "insert into AUX_CONSUMIDORVARIAVEL set "
                        sSql = sSql & "NOME = '" & TextoSql(sCliente) & "',  "
                        sSql = sSql & "ENDERECO = '" & TextoSql(sEndereco) & "',  "
                        ' SEQUENCIA is written as the constant '123' for every row.
                        sSql = sSql & "SEQUENCIA = '123',  "
                        sSql = sSql & "IDENTIFICACAO = '" & TextoSql(sZLC) & "',  "
                        sSql = sSql & "LEITURAATUAL = '" & CStr(dblLeitAtual) & "',  "
                        sSql = sSql & "LEITURAANTERIOR = '" & CStr(dblLeiturAnt) & "',  "
                        sSql = sSql & "CONSUMO = '" & CStr(dblConsumoFat) & "',  "
                        sSql = sSql & "MEDIA = '" & CStr(dblMedia) & "',  "
                        ' Every text value goes through TextoSql before it is placed between
                        ' single quotes. The numeric values are written with CStr.
                        sSql = sSql & "ULTIMO6CONSUMO = '" & TextoSql(sApresCons3 & "   " & sApresCons6 & "   " & sApresCons9) & "',  "
                        sSql = sSql & "LIMITEMAIOR = '" & CStr(dblLimitMai) & "',  "
                        sSql = sSql & "LIMITEMENOR = '" & CStr(dblLimitMen) & "',  "
                        sSql = sSql & "MEDIDORCONST = '" & TextoSql(sMedidor) & "',  "
                        sSql = sSql & "OCORRENCIA = '" & TextoSql(sOcorrencia) & "'  "

                        objExecAtualizaBancoDados.QUERY_NAME = sSql
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    End If

                    ' The bar advances for skipped rows as well, so it reaches Maximum exactly
                    ' when the loop ends.
                    ProgressBar.Value = ProgressBar.Value + 1
                    Application.DoEvents()
                Next

                ' The company details are loaded into the form's variables before the report named
                ' rptRelConsVar is requested.
                Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
                Call lPrint("rptRelConsVar")
            Else
                MessageBox.Show("Não foi encontrado registro!", "Aviso do sistema", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdImprimir_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Call LigDesBotoes(True, True, True, True, True, True, True)
            Call LigDesCampo(True, True)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Backslashes are doubled first and single quotes second, so a value can sit inside a
    ''' single-quoted SQL literal. For example, O'Brien becomes O''Brien, and Nothing becomes an
    ''' empty string.
    ''' </summary>
    Private Shared Function TextoSql(ByVal sValor As String) As String
        If sValor Is Nothing Then Return ""
        Return sValor.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub btn_Faturamento_Normal_Imprimir_Avisos_Click(sender As Object, e As EventArgs) Handles btn_Faturamento_Normal_Imprimir_Avisos.Click
        Try
            ' No data is prepared here: the handler only loads the company details and requests
            ' the report named rpt_Aviso_Anal.
            Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
            Call lPrint("rpt_Aviso_Anal")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "btn_Faturamento_Normal_Imprimir_Avisos_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
