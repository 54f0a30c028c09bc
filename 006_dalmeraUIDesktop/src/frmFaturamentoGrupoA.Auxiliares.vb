' Helpers for the group A billing form. GerarItensServ, IndicadoresContinuidade and
' AdicionarDevolucao fill in the bill entity or its item list. Aliquota_ICMS picks an ICMS rate
' from the `codigos` table by state, consumer class, consumption and reading date. Vencimento
' computes the due date and updates the due-date box. The grid handlers swap row icons and edit or
' delete generation records, then reload the grid. AjustarBaseImposto shrinks a negative tax base
' and value to fit what is available. The code shares form state such as strMesAno, strCodClasse,
' lngDiaVencimento, lngUnidId, dtVencimento, linhaSelecionadaAnterior and objDB/repDB.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Text
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports MetroFramework
Imports Microsoft.VisualBasic.CompilerServices
Imports PdfSharp
Imports CrystalDecisions.CrystalReports.Engine
Imports dalmera.Util
Imports Newtonsoft.Json
Imports MailKit
Imports dalmera.SuiteClient
Imports GemBox.Spreadsheet

Partial Public Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a string of "code?value[$text];" entries and overwrites entidade.ItensServ with it,
    ''' leaving it empty if every item is skipped. For example, ("123", 1.5, "X", False) gives
    ''' "123?1.5$X;".
    ''' </summary>
    Private Sub GerarItensServ(ByVal itens As List(Of (String, Double, String, Boolean)), ByRef entidade As entidadeFaturaNova)
        Dim sb As New StringBuilder()

        For Each c In itens
            ' Zero-value items are dropped, except the two listed codes, which are always emitted
            ' even at 0.
            If (c.Item2 = 0 AndAlso (Not c.Item1 = "0601010004" And Not c.Item1 = "0302080099")) Then
                Continue For
            End If
            ' Commas from the culture's decimal separator become dots. The "$" marker is added
            ' when Item3 is non-empty or Item4 is True, so a True flag with empty text yields
            ' "code?value$;".
            sb.Append($"{c.Item1}?{c.Item2.ToString().Replace(",", ".")}{If(Not c.Item3 = "" Or c.Item4, "$", "")}{c.Item3};")
        Next

        entidade.ItensServ = sb.ToString()
    End Sub
    ''' <summary>
    ''' lngLimitKwh ends up holding a row's valor, the chosen rate, not a kWh limit.
    ''' </summary>
    Private Function Aliquota_ICMS(ByRef astrUf As String, ByRef adblConsumo As Double, ByRef astrClasse As String) As Double
        Dim lngLimitKwh As Double
        Dim strCodigo As String
        Dim dblLimitKwh As Double
        Dim dblValor As Double
        Dim strResultado As String
        Dim lngPadrao As Object = 0
        Dim objTabela As DataTable
        Dim objDb_Aliquota As New entidadeAtualizaBancoDados()
        Dim objRep_Aliquota As New repositorioAtualizaBancoDados()
        Try
            strResultado = ""

            strResultado &= "  SELECT `codigos`.`num`, "
            strResultado &= "         `codigos`.`limitkwh`, "
            strResultado &= "         `codigos`.`valor` "
            strResultado &= "    FROM `codigos` "
            ' CDate throws on a non-date reading date, and the Catch rethrows it to the caller.
            strResultado &= $"   WHERE `codigos`.`datanova` <= '{CDate(txtDataLeituraAtual.Text).ToString("yyyy-MM-dd")}' "
            ' The state code is escaped for backslashes and quotes before it is put into the SQL.
            ' The prefix is compared on five characters, so only a two-character state can match.
            strResultado &= $"     AND LEFT(`codigos`.`num`, 5) = '40{Replace(Replace(astrUf, "\", "\\"), "'", "''")}A'"
            ' Rows come oldest first. Every matching row below overwrites the result, so the
            ' last matching row in this order decides the rate.
            strResultado &= "ORDER BY `codigos`.`datanova` ASC, `codigos`.`num` ASC"

            objDb_Aliquota.QUERY_NAME = strResultado

            objTabela = objRep_Aliquota.Consultar(objDb_Aliquota)

            ' Returns 0 when no row matches the class. Errors are passed on to the caller by
            ' the Catch below.
            If Not objTabela.Rows.Count = 0 Then
                For Each objRegistro As DataRow In objTabela.Rows
                    ' A null num becomes "" and matches no branch. A null limitkwh becomes
                    ' 9999999, so the consumption checks pass.
                    strCodigo = IIf(IsDBNull(objRegistro("num")), "", objRegistro("num"))
                    dblLimitKwh = IIf(IsDBNull(objRegistro("limitkwh")), 9999999, objRegistro("limitkwh"))
                    ' Val reads the number after the comma is turned into a dot: "18,5" gives
                    ' 18.5. It stops at the first invalid character and gives 0 for text that does
                    ' not start with a number.
                    dblValor = Val(Replace(IIf(IsDBNull(objRegistro("valor")), 0, objRegistro("valor")), ",", "."))

                    ' Codes A00001 and A00012 apply to classes starting with "5". RS ignores the
                    ' consumption limit. Elsewhere, consumption must not exceed limitkwh. Example:
                    ' SP, class "5", consumption 150, and a row with limit 200 and valor 12 gives
                    ' 12; a later row with limit 100 is skipped.
                    If strCodigo = "40" & astrUf & "A00001" Or strCodigo = "40" & astrUf & "A00012" Then
                        If Mid(Trim(astrClasse), 1, 1) = "5" Then
                            If astrUf = "RS" Then
                                lngLimitKwh = dblValor
                            Else
                                If adblConsumo <= dblLimitKwh Then
                                    lngLimitKwh = dblValor
                                End If
                            End If
                        End If
                    ElseIf strCodigo = "40" & astrUf & "A00009" Then
                        If Mid(Trim(astrClasse), 1, 1) = "5" Then
                            ' lngPadrao stays 0, and Trim(0) is "0" with length 1. So this branch
                            ' applies to every class-5 A00009 row, and the A00010 branch below
                            ' never does.
                            If Len(Trim(lngPadrao)) > 0 Then
                                lngLimitKwh = dblValor
                            End If
                        End If
                    ElseIf strCodigo = "40" & astrUf & "A00010" Then
                        If Mid(Trim(astrClasse), 1, 1) = "5" Then
                            If Len(Trim(lngPadrao)) < 1 Then
                                lngLimitKwh = dblValor
                            End If
                        End If
                    ElseIf strCodigo = "40" & astrUf & "A00002" Then
                        ' Val of a non-digit or empty first character is 0, so those classes also
                        ' fall under A00002. Class "7" matches both A00002 and A00011; on the same
                        ' date the A00011 row sorts later and wins.
                        If Val(Mid(Trim(astrClasse), 1, 1)) < 4 Or Mid(Trim(astrClasse), 1, 1) = "8" Or Mid(Trim(astrClasse), 1, 1) = "7" Then
                            lngLimitKwh = dblValor
                        End If
                    ElseIf strCodigo = "40" & astrUf & "A00003" Then
                        If Mid(Trim(astrClasse), 1, 1) = "4" Or Mid(Trim(astrClasse), 1, 2) = "61" Or Mid(Trim(astrClasse), 1, 2) = "63" Then
                            lngLimitKwh = dblValor
                        End If
                    ElseIf strCodigo = "40" & astrUf & "A00004" Then
                        If Mid(Trim(astrClasse), 1, 2) = "62" Then
                            lngLimitKwh = dblValor
                        End If
                    ElseIf strCodigo = "40" & astrUf & "A00007" Then
                        If Mid(Trim(astrClasse), 1, 2) = "64" Then
                            lngLimitKwh = dblValor
                        End If
                    ElseIf strCodigo = "40" & astrUf & "A00005" Or strCodigo = "40" & astrUf & "A00006" Or strCodigo = "40" & astrUf & "A00008" Then
                        ' Codes A00005, A00006 and A00008 apply only to class "9", and each row's
                        ' limitkwh gates it.
                        If Mid(Trim(astrClasse), 1, 1) = "9" Then
                            If adblConsumo <= dblLimitKwh Then
                                lngLimitKwh = dblValor
                            End If
                        End If
                    ElseIf strCodigo = "40" & astrUf & "A00011" Then
                        If Mid(Trim(astrClasse), 1, 1) = "7" Then
                            lngLimitKwh = dblValor
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Throw
        End Try
        ' Stays 0 when no row matched the class.
        Return lngLimitKwh
    End Function
    ''' <summary>
    ''' Loads group A monthly continuity indicators for the account's zone, book, account and
    ''' strMesAno. Null fields become 0. If several records come back, the last one's values remain.
    ''' An empty result leaves the entity unchanged.
    ''' </summary>
    Private Sub IndicadoresContinuidade(ByRef entidade As entidadeFaturaNova)
        Dim ent As New entidadeIndicador()
        Dim rep As New repositorioIndicador()
        ent.ZONA = entidade.zona
        ent.LIVRO = entidade.livro
        ent.CONTA = entidade.conta
        ent.GRUPO = "A"
        ent.MESANO = strMesAno
        ent.TIPO = "M"

        Dim list = rep.Select_2(ent)
        If Not list.Count = 0 Then
            For Each reg As entidadeIndicador In list
                entidade.meta_dec = CDbl(IIf(IsDBNull(reg.MDEC), 0, reg.MDEC))
                entidade.meta_fec = CDbl(IIf(IsDBNull(reg.MFEC), 0, reg.MFEC))
                entidade.meta_dic = CDbl(IIf(IsDBNull(reg.MDIC), 0, reg.MDIC))
                entidade.meta_fic = CDbl(IIf(IsDBNull(reg.MFIC), 0, reg.MFIC))
                entidade.meta_dmic = CDbl(IIf(IsDBNull(reg.MDMIC), 0, reg.MDMIC))

                entidade.realizado_dec = CDbl(IIf(IsDBNull(reg.RDEC), 0, reg.RDEC))
                entidade.realizado_fec = CDbl(IIf(IsDBNull(reg.RFEC), 0, reg.RFEC))
                entidade.realizado_dic = CDbl(IIf(IsDBNull(reg.RDIC), 0, reg.RDIC))
                entidade.realizado_fic = CDbl(IIf(IsDBNull(reg.RFIC), 0, reg.RFIC))
                entidade.realizado_dmic = CDbl(IIf(IsDBNull(reg.RDMIC), 0, reg.RDMIC))
                ' With no reference month, the current strMesAno is used.
                entidade.indicador_referencia = Trim(IIf(IsDBNull(reg.MESANOREF), strMesAno, reg.MESANOREF))
                entidade.indicador_vlr_ressarcimento_cm = CDbl(IIf(IsDBNull(reg.VCM), 0, reg.VCM))
            Next
        End If

    End Sub
    ''' <summary>
    ''' Classes starting with "6" or "7" use the base date from BuscaDtVcto with argument 6 instead
    ''' of 0. Both lookups run either way. An empty strCodClasse makes Substring throw.
    ''' </summary>
    Private Sub Vencimento()
        Dim blnIsencao As Boolean
        blnIsencao = (strCodClasse.Substring(0, 1) = "6" OrElse strCodClasse.Substring(0, 1) = "7")

        Dim mBll As New classAPIAnalizeProcessamentoFaturas()
        Dim Datavenc As Date

        Datavenc = mBll.BuscaDtVcto(CDate(txtDataApresentacao.Text).ToString("yyyy-MM-dd"), 0)
        Dim dtVctoLimNovaRes = mBll.BuscaDtVcto(CDate(txtDataApresentacao.Text).ToString("yyyy-MM-dd"), 6)

        dtVencimento = mBll.CalculaVencimento_Novo(lngDiaVencimento, If(blnIsencao, dtVctoLimNovaRes, Datavenc), lngUnidId)

        ' A typed due date is kept only when it is not earlier than the computed one; otherwise,
        ' or when the box is empty, the computed date replaces it.
        If Not txtDataVencimento.Text = "" Then
            If CDate(txtDataVencimento.Text) < dtVencimento Then
                txtDataVencimento.Text = dtVencimento.ToShortDateString()
            End If
        Else
            txtDataVencimento.Text = dtVencimento.ToShortDateString()
        End If
    End Sub
    ''' <summary>
    ''' Gives the previously highlighted row the "_d" icons and the newly selected row the "_e"
    ''' icons, then remembers its index. Any error, such as a stale index after the grid reloads, is
    ''' swallowed and the icons stay as they were.
    ''' </summary>
    Private Sub dgvGeracao_SelectionChanged(sender As Object, e As EventArgs) Handles dgvGeracao.SelectionChanged
        Try
            If dgvGeracao.Columns.Contains("Editar") AndAlso dgvGeracao.Columns.Contains("Excluir") Then
                If dgvGeracao.SelectedRows.Count > 0 Then
                    dgvGeracao.Rows(linhaSelecionadaAnterior).Cells("Editar").Value = image_editar_d
                    dgvGeracao.Rows(linhaSelecionadaAnterior).Cells("Excluir").Value = image_excluir_d
                    With dgvGeracao.SelectedRows(0)
                        .Cells("Editar").Value = image_editar_e
                        .Cells("Excluir").Value = image_excluir_e
                    End With
                    linhaSelecionadaAnterior = dgvGeracao.SelectedRows(0).Index
                End If
            End If
        Catch ex As Exception : End Try
    End Sub
    ''' <summary>
    ''' Also wired to CellDoubleClick, so a double-click on an action cell acts like a click. Clicks
    ''' on other columns leave resposta at None, so nothing is reloaded.
    ''' </summary>
    Private Sub dgvGeracao_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvGeracao.CellContentClick, dgvGeracao.CellDoubleClick
        If e.RowIndex >= 0 Then
            Dim coluna_selecionada As String = Me.dgvGeracao.Columns(e.ColumnIndex).Name
            Dim resposta As DialogResult

            Select Case coluna_selecionada
                Case "Editar"
                    Dim frm_det As New frmCadastroGeracaoOutrasDetalhes(Me.dgvGeracao.Rows(e.RowIndex))
                    resposta = frm_det.ShowDialog(Me)
                Case "Excluir"
                    resposta = MessageBox.Show("Deseja realmente excluir o cadastro da geração selecionada?", "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If resposta = DialogResult.Yes Then
                        ' Val reduces the id cell to a number, so only digits reach the SQL. An
                        ' empty or non-numeric id becomes 0.
                        Dim strSql As String = "DELETE FROM `leitura_autoproducao_outras` WHERE `id` = " & Val(Convert.ToString(dgvGeracao.Rows(e.RowIndex).Cells("id").Value)) & ";"

                        objDB.QUERY_NAME = strSql
                        repDB.Execute2(objDB)

                        MessageBox.Show("Registro excluído com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
            End Select

            ' Edit dialogs returning OK, and confirmed deletions, reload the grid.
            If resposta = DialogResult.Yes Or resposta = DialogResult.OK Then
                BuscaConsumosOutras(False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds a credit item to lista and returns the value it used, or 0 when nothing is added. Its
    ''' IBS/CBS amounts are negative and sized so they never exceed the totals already in lista.
    ''' </summary>
    Private Function AdicionarDevolucao(lista As List(Of entidadeItensFatura), descricao As String, quantidade As Decimal, tarifa As Decimal, cProd As String, cClass As String, indOrigemQtd As String, uMed As String, cst_pis As String, aliquota_pis As Decimal, cst_cofins As String, aliquota_cofins As Decimal, cst_icms As String, aliquota_icms As Decimal, cst_ibscbs As String, cclass_trib_ibscbs As String, aliquota_ibs_uf As Decimal, aliquota_ibs_mun As Decimal, aliquota_cbs As Decimal, item_isento_icms As Boolean, retencao_pp As Boolean, icms_diferido As Boolean, subvencao As Boolean, aliquota_ret_pis As Decimal, aliquota_ret_cofins As Decimal, aliquota_ret_csll As Decimal, aliquota_ret_irrf As Decimal, tarifa_tusd As Decimal, tarifa_te As Decimal, Optional referencia As String = "", Optional valorMaximo As Decimal? = Nothing) As Decimal

        If quantidade = 0 Then Return 0

        ' The gross value is always positive, whatever the sign of the tariff.
        Dim valorBruto = Math.Abs(Math.Round(quantidade * tarifa, 2, MidpointRounding.AwayFromZero))
        Dim valorRateado = valorBruto
        Dim tarifaRateada = tarifa
        ' Caps the value at valorMaximo and re-derives the tariff, keeping its sign. Example:
        ' quantity 100, tariff -0.5, gross 50, cap 30 gives tarifaRateada -0.3 and returns 30. A
        ' cap of zero or less adds no item.
        If valorMaximo.HasValue Then
            Dim limite = Math.Max(0D, Math.Round(valorMaximo.Value, 2))
            valorRateado = Math.Min(valorBruto, limite)

            If valorRateado <= 0D Then Return 0

            tarifaRateada = valorRateado / quantidade
            If tarifa < 0 Then tarifaRateada *= -1
        End If

        Dim itemFaturado As entidadeItensFatura = entidadeItensFatura.itemFaturadoV3(descricao, quantidade, tarifaRateada, cProd, cClass, uMed, indOrigemQtd, cst_pis, aliquota_pis, cst_cofins, aliquota_cofins, cst_icms, aliquota_icms, cst_ibscbs, cclass_trib_ibscbs, aliquota_ibs_uf, aliquota_ibs_mun, aliquota_cbs, item_isento_icms, retencao_pp, icms_diferido, subvencao, aliquota_ret_pis, aliquota_ret_cofins, aliquota_ret_csll, aliquota_ret_irrf, tarifa_tusd, tarifa_te, "", "", referencia, "", "", Nothing)

        ' These sums, clamped at zero, are the base and tax amounts the credit may not exceed.
        Dim baseBcIbsCbsTotal As Decimal = Math.Max(0D, Math.Round(lista.Sum(Function(x) x.base_ibscbs), 2))
        Dim baseIbsUfTotal As Decimal = Math.Max(0D, Math.Round(lista.Sum(Function(x) x.ibs_uf), 2))
        Dim baseIbsMunTotal As Decimal = Math.Max(0D, Math.Round(lista.Sum(Function(x) x.ibs_mun), 2))
        Dim baseCbsTotal As Decimal = Math.Max(0D, Math.Round(lista.Sum(Function(x) x.cbs), 2))

        Dim percentualAlvo As Decimal = Math.Min(Math.Abs(itemFaturado.base_ibscbs), baseBcIbsCbsTotal)

        Dim limiteSuperior As Long = 0
        ' Binary search over cents from 0 to the target; limiteSuperior is the low bound and
        ' limiteInferior the high bound. It finds the largest base whose rounded taxes each fit
        ' their total. Example: target 10.00, IBS-UF rate 10%, total 0.50. A base of 5.04 gives
        ' 0.50 and fits; 5.05 gives 0.505, which rounds to 0.51 and does not.
        Dim limiteInferior As Long = Convert.ToInt64(Math.Floor(percentualAlvo * 100D))
        Dim percentualSelecionado As Decimal = 0D

        While limiteSuperior <= limiteInferior
            Dim percentualTeste As Long = limiteSuperior + (limiteInferior - limiteSuperior) \ 2L
            Dim percentual As Decimal = CDec(percentualTeste) / 100D

            Dim valoresTeste As (Decimal, Decimal, Decimal) = (Math.Round(percentual * Math.Abs(aliquota_ibs_uf) / 100D, 2, MidpointRounding.AwayFromZero), Math.Round(percentual * Math.Abs(aliquota_ibs_mun) / 100D, 2, MidpointRounding.AwayFromZero), Math.Round(percentual * Math.Abs(aliquota_cbs) / 100D, 2, MidpointRounding.AwayFromZero))

            Dim podeSerAplicado As Boolean = (valoresTeste.Item1 <= baseIbsUfTotal) AndAlso (valoresTeste.Item2 <= baseIbsMunTotal) AndAlso (valoresTeste.Item3 <= baseCbsTotal)

            If podeSerAplicado Then
                percentualSelecionado = percentual
                limiteSuperior = percentualTeste + 1
            Else
                limiteInferior = percentualTeste - 1
            End If
        End While

        ' The base and taxes are stored negated so the item reduces the bill's totals. ibs is the
        ' sum of the state and municipal parts.
        itemFaturado.base_ibscbs = -percentualSelecionado
        itemFaturado.ibs_uf = -Math.Round(percentualSelecionado * Math.Abs(aliquota_ibs_uf) / 100D, 2, MidpointRounding.AwayFromZero)
        itemFaturado.ibs_mun = -Math.Round(percentualSelecionado * Math.Abs(aliquota_ibs_mun) / 100D, 2, MidpointRounding.AwayFromZero)
        itemFaturado.ibs = itemFaturado.ibs_uf + itemFaturado.ibs_mun
        itemFaturado.cbs = -Math.Round(percentualSelecionado * Math.Abs(aliquota_cbs) / 100D, 2, MidpointRounding.AwayFromZero)
        lista.Add(itemFaturado)

        Return valorRateado
    End Function

    ''' <summary>
    ''' Only negative (credit) amounts are adjusted. Positive base and value are left unchanged.
    ''' </summary>
    Private Sub AjustarBaseImposto(ByRef baseImposto As Decimal, ByRef valorImposto As Decimal, baseDisponivel As Decimal, impostoDisponivel As Decimal)
        If baseImposto >= 0 AndAlso valorImposto >= 0 Then Exit Sub

        Dim baseAtual = Math.Abs(baseImposto)
        Dim valorAtual = Math.Abs(valorImposto)

        ' With no base available, the whole credit is zeroed.
        If baseDisponivel <= 0 Then
            baseImposto = 0D
            valorImposto = 0D
            Exit Sub
        End If

        Dim novaBase = Math.Min(baseAtual, baseDisponivel)
        ' If there is no tax to scale, only the base is capped and the value becomes 0.
        If valorAtual <= 0D OrElse baseAtual <= 0D Then
            baseImposto = -novaBase
            valorImposto = 0D
            Exit Sub
        End If

        ' Keeps the current value/base ratio as the rate.
        Dim aliquotaImposto = valorAtual / baseAtual
        Dim novoValor = Math.Round(novaBase * aliquotaImposto, 2)

        ' Lowers the base one cent at a time until the value fits, one iteration per cent.
        ' Example: base 100 and value 18 give rate 0.18. With 17.99 available, 99.98 still rounds
        ' to 18.00, so it stops at 99.97, which rounds to 17.99. Math.Round here uses banker's
        ' rounding.
        While novaBase > 0D AndAlso novoValor > impostoDisponivel
            novaBase -= 0.01D
            If novaBase < 0D Then novaBase = 0D
            novoValor = Math.Round(novaBase * aliquotaImposto, 2)
        End While

        baseImposto = -novaBase
        ' The result is written back negated, with the value clamped to impostoDisponivel.
        valorImposto = -Math.Min(novoValor, impostoDisponivel)
    End Sub

End Class
