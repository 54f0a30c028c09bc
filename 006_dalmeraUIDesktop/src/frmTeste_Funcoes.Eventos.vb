Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Public Class frmTeste_Funcoes
    Inherits System.Windows.Forms.Form

    ''' <summary>Brings the social-tariff beneficiaries from the MelreLia database, the step the month's import runs.</summary>
    Private Sub btnTarifaSocial_Click(sender As Object, e As EventArgs) Handles btnTarifaSocial.Click
        Try
            Dim importador As New clsImportadorMelreLia
            importador.Insert_Update("tarifa social")
            MessageBox.Show("Tarifa Social importada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btnTarifaSocial_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The due dates of the unit (zona, livro and conta, 3 + 2 + 6 digits) for the presentation
    ''' date: normal, public bodies, and the unit's own from its due day, based on the public one
    ''' for classes 6 and 7 as the billing does.
    ''' </summary>
    Private Sub btnCalcularVencimento_Click(sender As Object, e As EventArgs) Handles btnCalcularVencimento.Click
        Try
            Dim zlc As String = txtIdentificacaoConsumidor.Text.Trim()
            Dim dt As DataTable = repositorioBase.ConsultarTabela("SELECT `id`, `diavenc`, `clas` FROM `uc_faturamento` WHERE `zona` = @zona AND `livro` = @livro AND `conta` = @conta",
                                                                 New With {.zona = Mid(zlc, 1, 3), .livro = Mid(zlc, 4, 2), .conta = Mid(zlc, 6)})
            If dt.Rows.Count = 0 Then
                MessageBox.Show("Unidade Consumidora não localizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim mBll As New classAPIAnalizeProcessamentoFaturas()
            Dim unidade As DataRow = dt.Rows(0)
            dtpDataVencimentoNormal.Value = mBll.BuscaDtVcto(dtpDataApresentacao.Value, 0)
            dtpDataVencimentoPP.Value = mBll.BuscaDtVcto(dtpDataApresentacao.Value, 6)
            Dim strClasse As String = Convert.ToString(unidade("clas"))
            Dim blnPoderPublico As Boolean = strClasse.StartsWith("6") OrElse strClasse.StartsWith("7")
            dtpVencimentoReal.Value = mBll.CalculaVencimento_Novo(If(IsDBNull(unidade("diavenc")), 0, unidade("diavenc")),
                                                                If(blnPoderPublico, dtpDataVencimentoPP.Value, dtpDataVencimentoNormal.Value), unidade("id"))
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btnCalcularVencimento_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAtualizarBoleto_Click(sender As Object, e As EventArgs) Handles btnAtualizarBoleto.Click
        AtualizarBoleto(1198569, 202509)
    End Sub

    Private Sub btnAtualizarCodigoBarras_Click(sender As Object, e As EventArgs) Handles btnAtualizarCodigoBarras.Click
        AtualizarCodigoBarras(1198569, 202509)
    End Sub

    ''' <summary>
    ''' The slip of the invoice NUMNF of ANOMES_FAT (nf) registered again at Sicoob with its value and due date as they
    ''' are now: the slip it has (nfpix) is written off as Cancelar writes it off, then frmEnviarBcosPix registers the
    ''' new one (classAPIBoletoHibrido), which records it in nfpix and the invoice's bar code and line.
    ''' </summary>
    Private Sub AtualizarBoleto(NUMNF As String, ANOMES_FAT As String)
        Dim typeScope As String = "boletoHibrido"
        Dim repositorioNfPix As New repositorioNfPix
        Dim naoGerados As New DataTable
        Try
            naoGerados.Columns.AddRange({New DataColumn("ZONA"), New DataColumn("LIVRO"), New DataColumn("CONTA"), New DataColumn("NUMNF"),
                                         New DataColumn("MESANO"), New DataColumn("GRUPO"), New DataColumn("MENSAGEM")})
            For Each fatura As entidadeNf In FaturasDoMes(NUMNF, ANOMES_FAT)
                Dim entidadeNfPix As New entidadeNfPix With {.NUMNF = fatura.NUMNF, .MESANO = fatura.MESANO, .GRUPO = "B"}
                For Each boleto As entidadeNfPix In repositorioNfPix.Select(entidadeNfPix)
                    BaixaBoletoHibrido(boleto, fatura, typeScope)
                Next
                Dim entidadeBanco As New entidadeBanco With {.BAN_ID = Convert.ToInt32(fatura.BANCO_FATUR)}
                entidadeBanco = CarregaDadosBanco(entidadeBanco)
                ' A slip the bank did not write off stays; no second one is registered beside it.
                If entidadeBanco.NRBCO = "756" And repositorioNfPix.Select(entidadeNfPix).Count = 0 Then
                    Using envio As New frmEnviarBcosPix
                        envio.GerarBoletoHibrido(fatura, "SICOOB", entidadeBanco, "B", naoGerados, typeScope)
                    End Using
                End If
            Next
            For Each naoGerado As DataRow In naoGerados.Rows
                MessageBox.Show(naoGerado("MENSAGEM"), "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AtualizarBoleto", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>The bar code, its check digits and line of the invoice NUMNF of ANOMES_FAT (nf) made again by MontaCodBarras and stored.</summary>
    Private Sub AtualizarCodigoBarras(NUMNF As String, ANOMES_FAT As String)
        Dim repositorioNf As New repositorioNf
        Try
            For Each fatura As entidadeNf In FaturasDoMes(NUMNF, ANOMES_FAT)
                MontaCodBarras(fatura.NUMNF, fatura.MESANO, fatura.VALORLIQ, fatura.ZONA, fatura.LIVRO, fatura.CONTA, fatura.CODBARRA, fatura.DVCODBARRA,
                               CStr(fatura.DATAVENC), fatura.CODBARRA_IMAGEM, fRetornaBancoImpFat(fatura.BANCO_FATUR))
                repositorioNf.Update_CodBarras(fatura)
            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AtualizarCodigoBarras", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>The invoices (nf) of that number and billing month, with their unit and consumer, as AtualizarPix reads them.</summary>
    Private Function FaturasDoMes(NUMNF As String, ANOMES_FAT As String) As List(Of entidadeNf)
        Dim entidadeNf As New entidadeNf
        entidadeNf.TA = String.Format(" AND FATURAS.NUMNF = {0} AND FATURAS.ANOMES_FAT = {1}", NUMNF, ANOMES_FAT)
        Return New repositorioNf().SelectOthersTables_8(entidadeNf)
    End Function

End Class
