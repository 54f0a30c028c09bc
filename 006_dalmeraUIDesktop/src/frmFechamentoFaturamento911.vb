' Builds per-machine MySQL work tables of invoices billed or cancelled in a chosen month range,
' fills filter lists from them and feeds grouped totals into a Crystal report and its subreports.
' btnProcessarDados_Click parses the range into the public filter fields, names the tables after
' the machine and hands ProcessarDados to a progress dialog; PopulaDados and PopulaDadosItens fill
' the header and item tables and append total rows. When the dialog closes, the row count decides
' whether the parameter lists are filled and printing is enabled. GeraRelatorio builds a generic
' aggregate SELECT from column metadata, MontaFiltroImpressao turns checked list items into a
' WHERE clause, and GetGroupedDataSet runs that SELECT at each grouping level.
' btnValidarFaturamento_Click separately recomputes invoice totals and reports mismatches, and
' closing the form drops the work tables.
Imports dalmera.BLL.Repositorio
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmFechamentoFaturamento911

    ''' <summary>
    ''' Every query in the form goes through this pair: the SQL text is placed in objBD.QUERY_NAME
    ''' and repBD runs it. Each method overwrites QUERY_NAME, so the text must be set immediately
    ''' before its own Execute or Consultar call.
    ''' </summary>
    Public objBD As New entidadeAtualizaBancoDados
    Public repBD As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' First day of the months typed as "MM/yyyy" in the From and To pickers; only their year and
    ''' month are used, to derive the first and last day strings below.
    ''' </summary>
    Public dtpDataDe As Date
    Public dtpDataAte As Date

    ''' <summary>
    ''' Filter values shared by the click handlers and the Popula methods. filtro_grupos is
    ''' ready-made SQL list text, the mes fields are "yyyyMM" strings and the dia fields are
    ''' "yyyy-MM-dd" strings.
    ''' </summary>
    Public filtro_grupos As String
    Public filtro_mes_inicio As String
    Public filtro_mes_fim As String
    Public filtro_pri_dia_mes As String
    Public filtro_ult_dia_mes As String

    ''' <summary>
    ''' Syncing stops the two month pickers from re-triggering each other's change handlers.
    ''' SyncingListView makes lst_ItemChecked ignore check changes made by code. filtroImpressao
    ''' holds the WHERE clause that MontaFiltroImpressao builds and the grouped queries append.
    ''' </summary>
    Dim Syncing As Boolean = False
    Dim SyncingListView As Boolean = False
    Dim filtroImpressao As String = ""

    ''' <summary>
    ''' Filled in by btnProcessarDados_Click with the machine name as a suffix, so work tables from
    ''' different machines have different names; they stay empty until the first processing run.
    ''' </summary>
    Dim table_name As String = ""
    Dim table_name_aux As String = ""
    Dim table_name_itens As String = ""
    ''' <summary>
    ''' The validation table is per machine as well. It is dropped when the form closes.
    ''' </summary>
    Dim table_name_validacao As String = $"validacao_911_{Environment.MachineName}"
    ''' <summary>
    ''' Fixed names without a machine suffix. GeraRelatorio uses them only as structural copies
    ''' whose column metadata it reads.
    ''' </summary>
    Dim table_aux1 As String = "rel911"
    Dim table_aux2 As String = "rel911itens"

    ''' <summary>
    ''' The filter checkboxes start unchecked. chkNotTemporary, which keeps the work tables as
    ''' regular tables, is shown only to the listed logins, compared case-insensitively through
    ''' ToUpper.
    ''' </summary>
    Private Sub frmFechamentoFaturamento911_Load(sender As Object, e As EventArgs) Handles Me.Load

        chkFiltrarIdentificacaoUnidadeConsumidora.Checked = False
        chkRota.Checked = False

        chkNotTemporary.Visible = New String() {"DEVTESTE", "ADMIN"}.Contains(vUsuario.LOGIN.ToUpper)

    End Sub

    ''' <summary>
    ''' Copies the value of one picker's NumericUpDown into the other picker. The parent of the
    ''' sender decides the direction, and Syncing stops the target's own change event from copying
    ''' the value back.
    ''' </summary>
    Private Sub dtpMesAno_ValueChanged(sender As Object, e As EventArgs)

        If Syncing Then Exit Sub

        Syncing = True

        Dim source = CType(sender, NumericUpDown)
        ' source.Parent is the dtpAnoMes that owns the spinner, so comparing it with dtpMesAnoDe
        ' shows which picker changed.
        Dim target As dtpAnoMes = If(source.Parent Is dtpMesAnoDe, dtpMesAnoAte, dtpMesAnoDe)

        target.NumericUpDown1.Value = source.Value

        Syncing = False

    End Sub
    ''' <summary>
    ''' The same mirroring as dtpMesAno_ValueChanged, done through the masked text. If the text
    ''' box's parent is not a dtpAnoMes, nothing is copied.
    ''' </summary>
    Private Sub dtpMesAno_TextChanged(sender As Object, e As EventArgs)

        If Syncing Then Exit Sub

        Syncing = True

        Dim source As MaskedTextBox = CType(sender, MaskedTextBox)
        Dim dtpAnoMesSource = TryCast(source.Parent, dtpAnoMes)
        If dtpAnoMesSource IsNot Nothing Then
            Dim target As dtpAnoMes = If(dtpAnoMesSource Is dtpMesAnoDe, dtpMesAnoAte, dtpMesAnoDe)
            target.Text = source.Text
        End If

        Syncing = False

    End Sub

    ''' <summary>
    ''' Selects the whole text when a field gets focus, so typing replaces the value instead of
    ''' adding to it. sender is late-bound, and any error only shows the generic message.
    ''' </summary>
    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtConta.Enter, txtLivro.Enter, txtZona.Enter, txtRota.Enter

        Try

            With sender
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show(
                  "Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ",
                  "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Pads the code fields with zeros to their fixed widths: zona 3, livro 2, conta 6. Typing "7"
    ''' in txtZona becomes "007", which matches the zero-padded values the WHERE clauses compare
    ''' against. Any exception is ignored and the text is left as typed.
    ''' </summary>
    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtConta.Leave, txtLivro.Leave, txtZona.Leave

        Try

            With sender
                If sender.name = "txtZona" Then
                    .Text = .Text.PadLeft(3, "0")
                ElseIf sender.name = "txtLivro" Then
                    .Text = .Text.PadLeft(2, "0")
                ElseIf sender.name = "txtConta" Then
                    .Text = .Text.PadLeft(6, "0")
                End If
            End With

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Enter is turned into Tab so focus moves to the next field. Every other key except backspace
    ''' and the digits is dropped.
    ''' </summary>
    Private Sub txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtConta.KeyPress, txtLivro.KeyPress, txtZona.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        Try

            If e.KeyChar = vbCr Then
                e.Handled = True
                SendKeys.Send("{TAB}")
            End If

            ' 8 is backspace and 48 to 57 are the ASCII digits '0' to '9'. Any other key is
            ' zeroed, and below it is marked as handled so it never reaches the box.
            If Not (KeyAscii = 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
            End If

            e.KeyChar = Chr(KeyAscii)


            If KeyAscii = 0 Then
                e.Handled = True
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Route entry accepts digits and commas, and control keys pass untouched. A comma is refused
    ''' as the first character when nothing is selected, and refused when it would make ",,". For
    ''' example, with "12," and the caret at the end, typing "," gives "12,,", which is rejected.
    ''' </summary>
    Private Sub txtRota_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRota.KeyPress

        If Char.IsControl(e.KeyChar) Then Exit Sub

        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," Then
            e.Handled = True
        Else

            If e.KeyChar = "," Then

                If txtRota.SelectionStart = 0 AndAlso txtRota.SelectionLength = 0 Then
                    e.Handled = True
                    Exit Sub
                End If

                ' Builds the text as it would look after the key replaces the current selection,
                ' so the ",," check sees the result and not the old text.
                Dim newText As String =
                txtRota.Text.Substring(0, txtRota.SelectionStart) &
                e.KeyChar &
                txtRota.Text.Substring(txtRota.SelectionStart + txtRota.SelectionLength)

                If newText.Contains(",,") Then

                    e.Handled = True

                End If

            End If

        End If


    End Sub

    ''' <summary>
    ''' Trailing commas are removed when the field loses focus, so "12,34," becomes "12,34" before
    ''' it is used inside an IN (...) list.
    ''' </summary>
    Private Sub txtRota_Leave(sender As Object, e As EventArgs) Handles txtRota.Leave

        txtRota.Text = txtRota.Text.TrimEnd(","c)


    End Sub

    ''' <summary>
    ''' Zone, book and account can be edited only while the identification filter is checked. The
    ''' Popula and validation methods read those fields only under the same checkbox.
    ''' </summary>
    Private Sub chkFiltrarIdentificacaoUnidadeConsumidora_CheckedChanged(sender As Object, e As EventArgs) Handles chkFiltrarIdentificacaoUnidadeConsumidora.CheckedChanged

        txtZona.Enabled = sender.Checked
        txtLivro.Enabled = sender.Checked
        txtConta.Enabled = sender.Checked

    End Sub

    Private Sub chkRota_CheckedChanged(sender As Object, e As EventArgs) Handles chkRota.CheckedChanged

        txtRota.Enabled = sender.Checked

    End Sub

    ''' <summary>
    ''' Clears the three identification fields but leaves the checkbox as it is.
    ''' </summary>
    Private Sub grpLimpaIdentificacaoUnidadeConsumidora_Click(sender As Object, e As EventArgs) Handles grpLimpaIdentificacaoUnidadeConsumidora.Click

        txtZona.Text = String.Empty
        txtLivro.Text = String.Empty
        txtConta.Text = String.Empty

    End Sub

    Private Sub btnExportarCSV_Click(sender As Object, e As EventArgs) Handles btnExportarCSV.Click

        MessageBox.Show("Em Desenvolvimento!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so the value stays inside a single-quoted SQL literal.
    ''' For example, O'B becomes O''B.
    ''' </summary>
    Private Function EscapaSQL(valor As String) As String
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Keeps only digits and commas, for example "1, 2a" becomes "1,2". The result goes unquoted
    ''' into an IN list of route numbers.
    ''' </summary>
    Private Function FiltraRota(valor As String) As String
        Return New String(valor.Where(Function(c) Char.IsDigit(c) OrElse c = ","c).ToArray())
    End Function

    ''' <summary>
    ''' Builds this machine's table validacao_911_{MachineName} from the same invoice query,
    ''' recomputes each invoice's total from its parts, and lists every invoice whose stored
    ''' valor_liquido differs.
    ''' </summary>
    Private Sub btnValidarFaturamento_Click(sender As Object, e As EventArgs) Handles btnValidarFaturamento.Click

        ' msg stays "Validado" unless the comparison query returns rows.
        Dim msg As String = "Validado"
        Dim query As String = ""
        Dim where As String = ""
        Dim values As String = ""


        ' ParseExact throws when the picker text does not match "MM/yyyy". Nothing here catches
        ' it, so the click fails before any SQL runs.
        dtpDataDe = DateTime.ParseExact(dtpMesAnoDe.Text, "MM/yyyy", Nothing)
        dtpDataAte = DateTime.ParseExact(dtpMesAnoAte.Text, "MM/yyyy", Nothing)

        filtro_grupos = "'A', 'B'"
        filtro_mes_inicio = DateTime.ParseExact(dtpMesAnoDe.Text, "MM/yyyy", Nothing).ToString("yyyyMM")
        filtro_mes_fim = DateTime.ParseExact(dtpMesAnoAte.Text, "MM/yyyy", Nothing).ToString("yyyyMM")
        ' First day of the From month and last day of the To month. DaysInMonth handles month
        ' length, so February of a leap year ends on day 29.
        filtro_pri_dia_mes = New Date(dtpDataDe.Year, dtpDataDe.Month, 1).ToString("yyyy-MM-dd")
        filtro_ult_dia_mes = New Date(dtpDataAte.Year, dtpDataAte.Month, Date.DaysInMonth(dtpDataAte.Year, dtpDataAte.Month)).ToString("yyyy-MM-dd")

        ' DROP and CREATE ... AS prefix handed to RetornaSQLFaturamento together with the WHERE
        ' clause, so the invoice query is stored in this machine's validation table.
        query &= $" DROP TABLE IF EXISTS `{table_name_validacao}`; " & vbCrLf
        query &= $" CREATE TABLE `{table_name_validacao}` AS " & vbCrLf


        where &= " WHERE ((`anomes_fat` BETWEEN '" & filtro_mes_inicio & "' AND '" & filtro_mes_fim & "' " & vbCrLf
        where &= "        AND `grupo` IN (" & filtro_grupos & ")) " & vbCrLf
        where &= "   OR (`flgst` = 'C' " & vbCrLf
        where &= "        AND `mesano_ref` <> DATE_FORMAT(`datast`,'%Y%m') " & vbCrLf

        where &= "        AND `datast` BETWEEN '" & filtro_pri_dia_mes & "' AND '" & filtro_ult_dia_mes & "')) " & vbCrLf


        ' These conditions come after the outer parenthesis closes, so zone, book and account
        ' restrict both the billed and the cancelled branch.
        If chkFiltrarIdentificacaoUnidadeConsumidora.Checked Then
            where &= "        AND `zona` = '" & EscapaSQL(txtZona.Text) & "'" & vbCrLf
            where &= "        AND `livro` = '" & EscapaSQL(txtLivro.Text) & "' " & vbCrLf
            where &= "        AND `conta` = '" & EscapaSQL(txtConta.Text) & "' " & vbCrLf

        End If

        ' Routes are added only when the box is checked and the field is not empty. This avoids an
        ' empty IN () list.
        If chkRota.Checked And txtRota.Text.Length > 0 Then
            where &= String.Format("         AND `rota` IN ({0}) ", FiltraRota(txtRota.Text)) & vbCrLf
        End If

        ' chkEmArrecadacao chooses the source table, "nf" when checked and "nftransicao"
        ' otherwise. The same choice is repeated in PopulaDados and PopulaDadosItens.
        objBD.QUERY_NAME = RetornaSQLFaturamento(If(chkEmArrecadacao.Checked, "nf", "nftransicao"), where, query, False, True, False)
        repBD.Execute2(objBD)

        ' The inner SELECT adds each family of per-period columns into one total per invoice. The
        ' outer SELECT stacks those totals in three steps: receita_companhia (revenue items),
        ' total_1102_1 (plus taxes and subsidies) and total (plus the financial items and
        ' bonus_red). total is then compared with the stored valor_liquido.
        values &= " SELECT `numnf`, " & vbCrLf
        values &= "        `anomes_fat`, " & vbCrLf
        values &= "        `zona`, " & vbCrLf
        values &= "        `livro`, " & vbCrLf
        values &= "        `conta`, " & vbCrLf
        values &= "        `aux_grupo_gd`, " & vbCrLf
        values &= "        `classe`, " & vbCrLf
        values &= "        `subclasse`," & vbCrLf
        values &= "        `vlr_tot_kwh_faturado` + `vlr_tot_inj_faturado` + `vlr_tot_enc_faturado` + `vlr_tot_devolucao_encargo_ape` + `vlr_tot_kw_faturado` + `vlr_tot_dif_kw_faturado` + `vlr_tot_ult_kw_faturado` + `vlr_tot_kvarh_faturado` + `vlr_tot_kvar_faturado` + `receita_energia_compensada` + `vlr_tot_bandeira_faturado` + `encargo_cde_covid` + `encargo_cde_escassez_hidrica` + `eusd` AS `receita_companhia`, " & vbCrLf
        values &= "        `vlr_tot_kwh_faturado` + `vlr_tot_inj_faturado` + `vlr_tot_enc_faturado` + `vlr_tot_devolucao_encargo_ape` + `vlr_tot_kw_faturado` + `vlr_tot_dif_kw_faturado` + `vlr_tot_ult_kw_faturado` + `vlr_tot_kvarh_faturado` + `vlr_tot_kvar_faturado` + `receita_energia_compensada` + `vlr_tot_bandeira_faturado` + `encargo_cde_covid` + `encargo_cde_escassez_hidrica` + `eusd` + `tot_tributos` + `tot_tributos_st` + `tot_subsidios`  AS `total_1102_1`, " & vbCrLf
        values &= "        `valor_liquido` as valor_liquido, " & vbCrLf
        values &= "        `vlr_tot_kwh_faturado` + `vlr_tot_inj_faturado` + `vlr_tot_enc_faturado` + `vlr_tot_devolucao_encargo_ape` + `vlr_tot_kw_faturado` + `vlr_tot_dif_kw_faturado` + `vlr_tot_ult_kw_faturado` + `vlr_tot_kvarh_faturado` + `vlr_tot_kvar_faturado` + `receita_energia_compensada` + `vlr_tot_bandeira_faturado` + `encargo_cde_covid` + `encargo_cde_escassez_hidrica` + `eusd` + `tot_tributos` + `tot_tributos_st` + `tot_subsidios`  + `total_financeiro` + `bonus_red` AS `total` " & vbCrLf
        values &= " FROM ( " & vbCrLf
        values &= "        SELECT `numnf`, " & vbCrLf
        values &= "               `anomes_fat`, " & vbCrLf
        values &= "               `zona`, " & vbCrLf
        values &= "               `livro`, " & vbCrLf
        values &= "               `conta`, " & vbCrLf
        values &= "               `classe`, " & vbCrLf
        values &= "               `subclasse`, " & vbCrLf
        values &= "               `aux_grupo_gd`, " & vbCrLf
        values &= "               `vlr_kwh_faturado_ponta` + `vlr_kwh_faturado_intermediario` + `vlr_kwh_faturado_fora_ponta` + `vlr_kwh_faturado_incentivado` AS `vlr_tot_kwh_faturado`, " & vbCrLf
        values &= "               `vlr_kwh_inj_faturado_ponta` + `vlr_kwh_inj_faturado_intermediario` + `vlr_kwh_inj_faturado_fora_ponta` + `vlr_kwh_inj_faturado_incentivado` AS `vlr_tot_inj_faturado`, " & vbCrLf
        values &= "               `vlr_enc_faturado_ponta` + `vlr_enc_faturado_fora_ponta` AS `vlr_tot_enc_faturado`, " & vbCrLf
        values &= "               `vlr_devolucao_encargo_ape_ponta` + `vlr_devolucao_encargo_ape_fora_ponta` AS `vlr_tot_devolucao_encargo_ape`, " & vbCrLf
        values &= "               `vlr_kw_faturado_ponta` + `vlr_kw_faturado_fora_ponta` AS `vlr_tot_kw_faturado`, " & vbCrLf
        values &= "               `vlr_dif_kw_faturado_ponta` + `vlr_dif_kw_faturado_fora_ponta` AS `vlr_tot_dif_kw_faturado`, " & vbCrLf
        values &= "               `vlr_ult_kw_faturado_ponta` + `vlr_ult_kw_faturado_fora_ponta` AS `vlr_tot_ult_kw_faturado`, " & vbCrLf
        values &= "               `vlr_kvarh_faturado_ponta` + `vlr_kvarh_faturado_fora_ponta` AS `vlr_tot_kvarh_faturado`, " & vbCrLf
        values &= "               `vlr_kvar_faturado_ponta` + `vlr_kvar_faturado_fora_ponta` AS `vlr_tot_kvar_faturado`, " & vbCrLf
        values &= "               `receita_energia_compensada_ponta` + `receita_energia_compensada_intermediario` + `receita_energia_compensada_fora_ponta` + `receita_energia_compensada_incentivado` AS `receita_energia_compensada`, " & vbCrLf
        values &= "               `vlr_ban_faturado_ponta` + `vlr_ban_faturado_intermediario` + `vlr_ban_faturado_fora_ponta` + `vlr_ban_faturado_incentivado` AS `vlr_tot_bandeira_faturado`, " & vbCrLf
        values &= "               `convenios` + `diversos` + `taxados` + `encargo_financeiro` + `iluminacao_publica` + `retencao` + `devolucoes` AS `total_financeiro`, " & vbCrLf
        values &= "               `icms` + `pis` + `cofins` AS `tot_tributos`, " & vbCrLf
        values &= "               `icms_st` + `pis_st` + `cofins_st` AS `tot_tributos_st`, " & vbCrLf
        values &= "               `desc_kwh_livre` + `dev_dif_kwh_livre` + `cob_dif_kwh_livre` AS `desc_livre_kwh`, " & vbCrLf
        values &= "               `desc_kwh_ape` + `dev_dif_kwh_ape` + `cob_dif_kwh_ape` AS `desc_livre_ape`, " & vbCrLf
        values &= "               `desc_kw_livre` + `dev_dif_kw_livre` + `cob_dif_kw_livre` AS `desc_livre_kw`, " & vbCrLf
        ' subsidio_livre repeats the three desc_* sums. tot_subsidios adds the same three sums
        ' again to the named subsidies, so the outer query gets the full subsidy total from one
        ' column.
        values &= "               (`desc_kwh_livre` + `dev_dif_kwh_livre` + `cob_dif_kwh_livre`) + ( `desc_kwh_ape` + `dev_dif_kwh_ape` + `cob_dif_kwh_ape`) + (`desc_kw_livre` + `dev_dif_kw_livre` + `cob_dif_kw_livre`) AS `subsidio_livre`, " & vbCrLf
        values &= "               `subsidio_rural` + `subsidio_sanemaneto` + `subsidio_baixa_renda` + `subsidio_irrigante` + `subsidio_usina` + `subsidio_irrigante_bandeira` + (`desc_kwh_livre` + `dev_dif_kwh_livre` + `cob_dif_kwh_livre`) + (`desc_kwh_ape` + `dev_dif_kwh_ape` + `cob_dif_kwh_ape`) + (`desc_kw_livre` + `dev_dif_kw_livre` + `cob_dif_kw_livre`) AS `tot_subsidios`, " & vbCrLf
        values &= "               `encargo_cde_covid`, " & vbCrLf
        values &= "               `encargo_cde_escassez_hidrica`, " & vbCrLf
        values &= "               `eusd`, " & vbCrLf
        values &= "               `bonus_red`, " & vbCrLf
        values &= "               `valor_total`, " & vbCrLf
        values &= "               `valor_liquido` " & vbCrLf
        values &= $"               FROM `{table_name_validacao}`) `validacao` " & vbCrLf
        ' HAVING is used instead of WHERE because `total` is a select-list alias. MySQL lets
        ' HAVING refer to aliases, and with no GROUP BY it filters each row.
        values &= " HAVING `valor_liquido` <> `total`; " & vbCrLf

        objBD.QUERY_NAME = values
        Dim dt As DataTable = repBD.Consultar(objBD)

        ' One message line per divergent invoice, giving the zone.book.account key, the stored
        ' value and the recomputed 9.11 total.
        If dt.Rows.Count <> 0 Then

            msg = "Identificamos que algumas faturas possam estar com valor divergente do esperado!" & vbCrLf

            where = ""

            For Each rw As DataRow In dt.Rows

                msg &= $" ZLC: {rw("zona")}.{rw("livro")}.{rw("conta")} - VALOR: {rw("valor_liquido")} - 9.11: {rw("total")} " & vbCrLf
                where &= $"'{rw("zona")}{rw("livro")}{rw("conta")}', "

            Next

        End If

        ' The title and icon depend on whether any divergence was found: information when there is
        ' none, warning otherwise.
        MessageBox.Show(msg, If(dt.Rows.Count = 0, "Informação", "Atenção"), MessageBoxButtons.OK, If(dt.Rows.Count = 0, MessageBoxIcon.Information, MessageBoxIcon.Warning))

    End Sub

    Private Sub btnProcessarDados_Click(sender As Object, e As EventArgs) Handles btnProcessarDados.Click

        ' The same parsing as the validation handler; these fields are what PopulaDados and
        ' PopulaDadosItens read later.
        dtpDataDe = DateTime.ParseExact(dtpMesAnoDe.Text, "MM/yyyy", Nothing)
        dtpDataAte = DateTime.ParseExact(dtpMesAnoAte.Text, "MM/yyyy", Nothing)
        filtro_grupos = "'A', 'B'"
        filtro_mes_inicio = DateTime.ParseExact(dtpMesAnoDe.Text, "MM/yyyy", Nothing).ToString("yyyyMM")
        filtro_mes_fim = DateTime.ParseExact(dtpMesAnoAte.Text, "MM/yyyy", Nothing).ToString("yyyyMM")
        filtro_pri_dia_mes = New Date(dtpDataDe.Year, dtpDataDe.Month, 1).ToString("yyyy-MM-dd")
        filtro_ult_dia_mes = New Date(dtpDataAte.Year, dtpDataAte.Month, Date.DaysInMonth(dtpDataAte.Year, dtpDataAte.Month)).ToString("yyyy-MM-dd")

        ' A plain string comparison is enough because "yyyyMM" has a fixed width, so text order
        ' matches date order.
        If filtro_mes_fim < filtro_mes_inicio Then
            MessageBox.Show("O periodo ""De"" não pode ser maior que o periodo ""Até""", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The three work table names get the machine name here. The FormClosed handler,
        ' GeraRelatorio and FormClosing all rely on these values.
        table_name = $"rel_faturamento_911_{Environment.MachineName}"
        table_name_aux = $"rel_faturamento_911_aux_{Environment.MachineName}"
        table_name_itens = $"rel_faturamento_911_itens_{Environment.MachineName}"

        Dim frmRep As New ReportaProgresso
        Dim workAction As New Action(Sub() ProcessarDados())
        ' The work is passed to FrmBarraProgressoGenerica as an Action. The FormClosed handler is
        ' attached before ShowDialog, so the result check runs once the dialog ends.
        Dim frmBP As New FrmBarraProgressoGenerica(workAction)
        frmBP.pMensagem = "Processando os dados do período informado ..."
        frmBP.Label2.Text = "Processando os dados do período informado ..."
        AddHandler frmBP.FormClosed, AddressOf frmBarraProgresso_FormClosed
        frmBP.ShowDialog()

    End Sub

    ''' <summary>
    ''' The header table is filled before the item table. Both read the same filter fields and
    ''' checkboxes.
    ''' </summary>
    Private Sub ProcessarDados()
        PopulaDados()
        PopulaDadosItens()
    End Sub

    ''' <summary>
    ''' Detaches itself so each progress dialog triggers it only once. A non-zero row count enables
    ''' printing and fills the parameter lists; zero clears the lists and tells the user.
    ''' </summary>
    Private Sub frmBarraProgresso_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        RemoveHandler CType(sender, Form).FormClosed, AddressOf frmBarraProgresso_FormClosed

        ' Counts every row, including the total rows added by PopulaDados, so any match in the
        ' range enables printing.
        objBD.QUERY_NAME = $"SELECT COUNT(*) AS `qtd` FROM `{table_name}`;"
        Dim dt = repBD.Consultar2(objBD)

        If Convert.ToInt32(dt.Rows(0)("qtd")) > 0 Then
            btnImprimir.Enabled = True
            grpParametrosImpressao.Enabled = True
            PopulaListas()
        Else
            btnImprimir.Enabled = False
            grpParametrosImpressao.Enabled = False
            LimpaListas()
            MessageBox.Show("Nenhum dado encontrado para os parametros fornecidos!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        GeraRelatorio()
    End Sub

#Region "Gerar Dados"
    ''' <summary>
    ''' Fills table_name with invoices billed in the range, UNION ALL invoices cancelled in the
    ''' range, then appends total rows for each dimension that has more than one value.
    ''' </summary>
    Private Sub PopulaDados()

        Dim SQL As String = ""
        Dim query As String = ""
        Dim where As String = ""
        Dim values As String = ""
        Dim filtro As String = ""
        Dim grupos As Integer = 0
        Dim consumidor As Integer = 0
        Dim anomes As Integer = 0

        query &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_name) & vbCrLf
        ' The table is TEMPORARY unless chkNotTemporary is checked.
        query &= String.Format(" CREATE {0} TABLE `{1}` AS ", If(chkNotTemporary.Checked, "", "TEMPORARY"), table_name) & vbCrLf

        where &= String.Format(" WHERE (`anomes_fat` BETWEEN '{0}' AND '{1}') ", filtro_mes_inicio, filtro_mes_fim) & vbCrLf
        ' where selects by billing month and values by cancellation month. Both are combined with
        ' the same group, identification and route conditions in filtro.
        values &= String.Format(" WHERE (`flgst` = 'C' AND `anomes_cancelamento` BETWEEN '{0}' AND '{1}') ", filtro_mes_inicio, filtro_mes_fim) & vbCrLf
        filtro &= String.Format("        AND `grupo` IN ({0}) ", filtro_grupos) & vbCrLf

        If chkFiltrarIdentificacaoUnidadeConsumidora.Checked Then
            filtro &= String.Format("        AND `zona` = '{0}' ", EscapaSQL(txtZona.Text)) & vbCrLf
            filtro &= String.Format("        AND `livro` = '{0}' ", EscapaSQL(txtLivro.Text)) & vbCrLf
            filtro &= String.Format("        AND `conta` = '{0}' ", EscapaSQL(txtConta.Text)) & vbCrLf
        End If


        If chkRota.Checked And txtRota.Text.Length > 0 Then
            filtro &= String.Format("         AND `rota` IN ({0}) ", FiltraRota(txtRota.Text)) & vbCrLf
        End If

        objBD.QUERY_NAME = ""
        ' Only the first half gets the DROP/CREATE prefix, so the UNION ALL result fills the new
        ' table. The two calls also pass different boolean flags to RetornaSQLFaturamento.
        objBD.QUERY_NAME &= RetornaSQLFaturamento(If(chkEmArrecadacao.Checked, "nf", "nftransicao"), where & filtro, query, False, True, False) & vbCrLf
        'Se Cancelado também, Unimos aos dados emitidos no periodo.
        objBD.QUERY_NAME &= " UNION ALL " & vbCrLf
        objBD.QUERY_NAME &= RetornaSQLFaturamento(If(chkEmArrecadacao.Checked, "nf", "nftransicao"), values & filtro, "", True, False, False) & vbCrLf
        repBD.Execute2(objBD)


        ' The distinct counts are read once, before any totals are added, so rows added by one
        ' pass do not change the decisions of the later passes.
        SQL = String.Format("SELECT COUNT(DISTINCT `grupo`) AS `grupo`, COUNT(DISTINCT `associado`) AS `associado`,  COUNT(DISTINCT `anomes_fat`) AS `anomes_fat` FROM `{0}`;",
                                table_name)

        objBD.QUERY_NAME = SQL
        Dim dt = repBD.Consultar2(objBD)

        If dt.Rows.Count > 0 Then

            grupos = Convert.ToInt32(dt.Rows(0)("grupo"))
            consumidor = Convert.ToInt32(dt.Rows(0)("associado"))
            anomes = Convert.ToInt32(dt.Rows(0)("anomes_fat"))

            ' The group column is widened to VARCHAR(20) so that the '(Livre+A+B)' label fits. A
            ' copy of the whole table is relabelled and appended, giving an all-groups total that
            ' sorts after Livre, A and B.
            If grupos > 1 Then

                SQL = ""
                SQL &= String.Format(" ALTER TABLE `{0}` MODIFY COLUMN `grupo` VARCHAR(20); ", table_name) & vbCrLf
                SQL &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_name_aux) & vbCrLf
                SQL &= String.Format(" CREATE {0} TABLE `{1}` AS SELECT * FROM `{2}`; ", If(chkNotTemporary.Checked, "", "TEMPORARY"), table_name_aux, table_name) & vbCrLf
                SQL &= String.Format(" UPDATE `{0}` SET `grupo` = '(Livre+A+B)'; ", table_name_aux) & vbCrLf
                SQL &= String.Format(" INSERT INTO `{0}` SELECT * FROM `{1}`; ", table_name, table_name_aux) & vbCrLf
                SQL &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_name_aux) & vbCrLf

                objBD.QUERY_NAME = SQL
                repBD.Execute2(objBD)

            End If

            ' Each pass copies the table as it stands, including rows added by earlier passes, so
            ' totals combine. With N rows, two groups, two associado values and three months, the
            ' table grows to 2N, then 4N, then 8N.
            If consumidor > 1 Then

                SQL = ""
                SQL &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_name_aux) & vbCrLf
                SQL &= String.Format(" CREATE {0} TABLE `{1}` AS SELECT * FROM `{2}`; ", If(chkNotTemporary.Checked, "", "TEMPORARY"), table_name_aux, table_name) & vbCrLf
                SQL &= String.Format(" UPDATE `{0}` SET `associado` = 'T'; ", table_name_aux) & vbCrLf
                SQL &= String.Format(" INSERT INTO `{0}` SELECT * FROM `{1}`; ", table_name, table_name_aux) & vbCrLf
                SQL &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_name_aux) & vbCrLf

                objBD.QUERY_NAME = SQL
                repBD.Execute2(objBD)

            End If

            If anomes > 1 Then

                SQL = ""
                SQL &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_name_aux) & vbCrLf
                SQL &= String.Format(" CREATE {0} TABLE `{1}` AS SELECT * FROM `{2}`; ", If(chkNotTemporary.Checked, "", "TEMPORARY"), table_name_aux, table_name) & vbCrLf
                ' '999999' marks the whole-period total. PopulaListas shows it as "Total do
                ' Periodo", and GeraRelatorio leaves it out of the maximum month.
                SQL &= String.Format(" UPDATE `{0}` SET `anomes_fat` = '999999'; ", table_name_aux) & vbCrLf
                SQL &= String.Format(" INSERT INTO `{0}` SELECT * FROM `{1}`; ", table_name, table_name_aux) & vbCrLf
                SQL &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_name_aux) & vbCrLf

                objBD.QUERY_NAME = SQL
                repBD.Execute2(objBD)

            End If

        End If

    End Sub

    ''' <summary>
    ''' The same construction as PopulaDados, applied to the per-item query and stored in
    ''' table_name_itens. It reuses table_name_aux, which each pass drops before and after use.
    ''' </summary>
    Private Sub PopulaDadosItens()

        Dim SQL As String = ""
        Dim query As String = ""
        Dim where As String = ""
        Dim values As String = ""
        Dim filtro As String = ""
        Dim grupos As Integer = 0
        Dim consumidor As Integer = 0
        Dim anomes As Integer = 0

        query &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_name_itens) & vbCrLf
        query &= String.Format(" CREATE {0} TABLE `{1}` AS ", If(chkNotTemporary.Checked, "", "TEMPORARY"), table_name_itens) & vbCrLf

        where &= String.Format(" WHERE (`anomes_fat` BETWEEN '{0}' AND '{1}') ", filtro_mes_inicio, filtro_mes_fim) & vbCrLf
        values &= String.Format(" WHERE (`flgst` = 'C' AND `anomes_cancelamento` BETWEEN '{0}' AND '{1}') ", filtro_mes_inicio, filtro_mes_fim) & vbCrLf
        filtro &= String.Format("        AND `grupo` IN ({0}) ", filtro_grupos) & vbCrLf

        If chkFiltrarIdentificacaoUnidadeConsumidora.Checked Then
            filtro &= String.Format("        AND `zona` = '{0}'", EscapaSQL(txtZona.Text)) & vbCrLf
            filtro &= String.Format("        AND `livro` = '{0}' ", EscapaSQL(txtLivro.Text)) & vbCrLf
            filtro &= String.Format("        AND `conta` = '{0}' ", EscapaSQL(txtConta.Text)) & vbCrLf
        End If

        If chkRota.Checked And txtRota.Text.Length > 0 Then
            filtro &= String.Format("         AND `rota` IN ({0}) ", FiltraRota(txtRota.Text)) & vbCrLf
        End If

        objBD.QUERY_NAME = ""
        ' The item query builder gets the same WHERE text, prefix and flags as the header builder
        ' in PopulaDados.
        objBD.QUERY_NAME &= RetornaSQLFaturamentoItens(If(chkEmArrecadacao.Checked, "nf", "nftransicao"), where & filtro, query, False, True, False) & vbCrLf
        'Se Cancelado também, Unimos aos dados emitidos no periodo.
        objBD.QUERY_NAME &= " UNION ALL " & vbCrLf
        objBD.QUERY_NAME &= RetornaSQLFaturamentoItens(If(chkEmArrecadacao.Checked, "nf", "nftransicao"), values & filtro, "", True, False, False) & vbCrLf
        repBD.Execute2(objBD)

        SQL = String.Format("SELECT COUNT(DISTINCT `grupo`) AS `grupo`, COUNT(DISTINCT `associado`) AS `associado`, COUNT(DISTINCT `anomes_fat`) AS `anomes_fat` FROM `{0}`;",
                                table_name_itens)

        objBD.QUERY_NAME = SQL
        Dim dt = repBD.Consultar2(objBD)

        If dt.Rows.Count > 0 Then

            grupos = Convert.ToInt32(dt.Rows(0)("grupo"))
            consumidor = Convert.ToInt32(dt.Rows(0)("associado"))
            anomes = Convert.ToInt32(dt.Rows(0)("anomes_fat"))

            If grupos > 1 Then

                SQL = ""
                SQL &= String.Format(" ALTER TABLE `{0}` MODIFY COLUMN `grupo` VARCHAR(20); ", table_name_itens) & vbCrLf
                SQL &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_name_aux) & vbCrLf
                SQL &= String.Format(" CREATE {0} TABLE `{1}` AS SELECT * FROM `{2}`; ", If(chkNotTemporary.Checked, "", "TEMPORARY"), table_name_aux, table_name_itens) & vbCrLf
                SQL &= String.Format(" UPDATE `{0}` SET `grupo` = '(Livre+A+B)'; ", table_name_aux) & vbCrLf
                SQL &= String.Format(" INSERT INTO `{0}` SELECT * FROM `{1}`; ", table_name_itens, table_name_aux) & vbCrLf
                SQL &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_name_aux) & vbCrLf

                objBD.QUERY_NAME = SQL
                repBD.Execute2(objBD)

            End If

            If consumidor > 1 Then

                SQL = ""
                SQL &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_name_aux) & vbCrLf
                SQL &= String.Format(" CREATE {0} TABLE `{1}` AS SELECT * FROM `{2}`; ", If(chkNotTemporary.Checked, "", "TEMPORARY"), table_name_aux, table_name_itens) & vbCrLf
                SQL &= String.Format(" UPDATE `{0}` SET `associado` = 'T'; ", table_name_aux) & vbCrLf
                SQL &= String.Format(" INSERT INTO `{0}` SELECT * FROM `{1}`; ", table_name_itens, table_name_aux) & vbCrLf
                SQL &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_name_aux) & vbCrLf

                objBD.QUERY_NAME = SQL
                repBD.Execute2(objBD)

            End If

            If anomes > 1 Then

                SQL = ""
                SQL &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_name_aux) & vbCrLf
                SQL &= String.Format(" CREATE {0} TABLE `{1}` AS SELECT * FROM `{2}`; ", If(chkNotTemporary.Checked, "", "TEMPORARY"), table_name_aux, table_name_itens) & vbCrLf
                SQL &= String.Format(" UPDATE `{0}` SET `anomes_fat` = '999999'; ", table_name_aux) & vbCrLf
                SQL &= String.Format(" INSERT INTO `{0}` SELECT * FROM `{1}`; ", table_name_itens, table_name_aux) & vbCrLf
                SQL &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_name_aux) & vbCrLf

                objBD.QUERY_NAME = SQL
                repBD.Execute2(objBD)

            End If

        End If

    End Sub

#End Region

#Region "Gerar DataSet do Relatório"
    ''' <summary>
    ''' Builds a generic aggregate SELECT for each work table from INFORMATION_SCHEMA.COLUMNS, binds
    ''' grouped result sets to the report and each subreport, sets the month-range parameters and
    ''' shows the viewer. Any error shows its description in a message box.
    ''' </summary>
    Public Sub GeraRelatorio()

        Try

            Dim truncate_query As String = ""
            Dim truncate_query_itens As String = ""
            Dim maxanofat As Integer
            Dim minanofat As Integer
            Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument

            rpt = New rptFechamentoFaturamento911

            ' With regular tables, the column list is read directly from the work tables.
            If chkNotTemporary.Checked Then

                Dim table_schema As String = ""

                ' GROUP_CONCAT joins one expression per column into the text "SELECT ... FROM
                ' `table_name`". Columns past ordinal position 38, and numnf, are wrapped in an
                ' aggregate; every other column is copied as it is. The text ends at FROM, so
                ' GetGroupedDataSet can append WHERE, GROUP BY and ORDER BY.
                truncate_query = GetValorTabela("", "", "", table_schema, "", $" SET SESSION group_concat_max_len = 18446744073709551615; SELECT CONCAT(' SELECT ',GROUP_CONCAT(CASE WHEN ORDINAL_POSITION > 38 OR COLUMN_NAME = 'numnf' THEN CONCAT(if(COLUMN_NAME = 'numnf0', 'COUNT(`', 'SUM(`'), COLUMN_NAME, '`) AS `', COLUMN_NAME, '`') ELSE CONCAT('`', COLUMN_NAME, '`') END ORDER BY ORDINAL_POSITION SEPARATOR ', \r\n        '), ' \r\n FROM `{table_name}`') AS dynamic_query FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = '{table_name}' AND TABLE_SCHEMA = '{gstrDBFatwin}'; ").Replace("RN ", vbCrLf & " ")

                Dim table_schema_itens As String = ""

                ' In the item table only item_valor is summed; every other column is selected as
                ' it is and grouped later.
                truncate_query_itens = GetValorTabela("", "", "", table_schema_itens, "", $" SET SESSION group_concat_max_len = 18446744073709551615; SELECT CONCAT(' SELECT ', GROUP_CONCAT(CASE WHEN COLUMN_NAME = 'item_valor' THEN CONCAT('SUM(`', COLUMN_NAME, '`) AS `', COLUMN_NAME, '`') ELSE CONCAT('`', COLUMN_NAME, '`') END ORDER BY ORDINAL_POSITION SEPARATOR ', \r\n        '), ' \r\n FROM `{table_name_itens}`') AS dynamic_query FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = '{table_name_itens}' AND TABLE_SCHEMA = '{gstrDBFatwin}'; ").Replace("RN ", vbCrLf & " ")

            Else

                Dim table_schema As String = ""

                ' The column list is read from table_aux1, created LIKE the temporary table,
                ' because a TEMPORARY table's columns are not listed in
                ' INFORMATION_SCHEMA.COLUMNS. The generated SELECT still reads FROM table_name, so
                ' the copy only supplies the metadata.
                truncate_query = GetValorTabela("", "", "", table_schema, "", $" SET SESSION group_concat_max_len = 18446744073709551615; DROP TABLE IF EXISTS `{table_aux1}`; CREATE TABLE `{table_aux1}` LIKE `{table_name}`; SELECT CONCAT(' SELECT ',GROUP_CONCAT(CASE WHEN ORDINAL_POSITION > 38 OR COLUMN_NAME = 'numnf' THEN CONCAT(if(COLUMN_NAME = 'numnf0', 'COUNT(`', 'SUM(`'), COLUMN_NAME, '`) AS `', COLUMN_NAME, '`') ELSE CONCAT('`', COLUMN_NAME, '`') END ORDER BY ORDINAL_POSITION SEPARATOR ', \r\n        '), ' \r\n FROM `{table_name}`') AS dynamic_query FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = '{table_aux1}' AND TABLE_SCHEMA = '{gstrDBFatwin}'; ").Replace("RN ", vbCrLf & " ")

                Dim table_schema_itens As String = ""

                truncate_query_itens = GetValorTabela("", "", "", table_schema_itens, "", $" SET SESSION group_concat_max_len = 18446744073709551615; DROP TABLE IF EXISTS `{table_aux2}`; CREATE TABLE `{table_aux2}` LIKE `{table_name_itens}`; SELECT CONCAT(' SELECT ', GROUP_CONCAT(CASE WHEN COLUMN_NAME = 'item_valor' THEN CONCAT('SUM(`', COLUMN_NAME, '`) AS `', COLUMN_NAME, '`') ELSE CONCAT('`', COLUMN_NAME, '`') END ORDER BY ORDINAL_POSITION SEPARATOR ', \r\n        '), ' \r\n FROM `{table_name_itens}`') AS dynamic_query FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = '{table_aux2}' AND TABLE_SCHEMA = '{gstrDBFatwin}'; ").Replace("RN ", vbCrLf & " ")

            End If

            ' Must run before any GetGroupedDataSet call, because it sets filtroImpressao, which
            ' those queries append.
            MontaFiltroImpressao()

            ' The flags choose the GROUP BY levels in the order anomes_fat, associado, grupo,
            ' classe, subclasse, modalidade, descricao. Going down the subreport list, each one
            ' drops the finest remaining level, down to grouping by month only.
            rpt.SetDataSource(GetGroupedDataSet(True, True, True, True, True, True, True, truncate_query))

            rpt.Subreports("subreport_cabecalho").SetDataSource(Retorna_DataSet(BuscarDadosEmpresa(), "dt_Empresa"))
            rpt.Subreports("subreport_nf").SetDataSource(GetGroupedDataSet(True, True, True, True, True, True, True, truncate_query))
            rpt.Subreports("subreport_descricao").SetDataSource(GetGroupedDataSet(True, True, True, True, True, True, True, truncate_query))
            rpt.Subreports("subreport_modalidade").SetDataSource(GetGroupedDataSet(True, True, True, True, True, True, False, truncate_query))
            rpt.Subreports("subreport_subclasse").SetDataSource(GetGroupedDataSet(True, True, True, True, True, False, False, truncate_query))
            rpt.Subreports("subreport_classe").SetDataSource(GetGroupedDataSet(True, True, True, True, False, False, False, truncate_query))
            rpt.Subreports("subreport_grupo").SetDataSource(GetGroupedDataSet(True, True, True, False, False, False, False, truncate_query))
            rpt.Subreports("subreport_itens").SetDataSource(GetGroupedDataSetItens(truncate_query_itens))
            rpt.Subreports("subreport_associado").SetDataSource(GetGroupedDataSet(True, True, False, False, False, False, False, truncate_query))
            rpt.Subreports("subreport_anomes_fat").SetDataSource(GetGroupedDataSet(True, False, False, False, False, False, False, truncate_query))


            truncate_query = ""

            ' Smallest month in the table, and the largest month other than the '999999' total
            ' marker. Both are converted with CInt and passed to the report as the period bounds.
            minanofat = CInt(GetValorTabela("", "", "", truncate_query, "", $" SELECT MIN(`anomes_fat`) FROM `{table_name}`"))

            truncate_query = ""

            maxanofat = CInt(GetValorTabela("", "", "", truncate_query, "", $" SELECT MAX(`anomes_fat`) FROM `{table_name}` WHERE `anomes_fat` <> '999999'"))

            rpt.SetParameterValue("MenorAnoMes", minanofat)
            rpt.SetParameterValue("MaiorAnoMes", maxanofat)
            rpt.SetParameterValue("ImprimirTotGeral", chkTotGeral.Checked)
            rpt.SetParameterValue("ImprimirTotClasseGeral", chkTotClasseGeral.Checked)
            ' These three report parameters are always False on this form.
            rpt.SetParameterValue("Recebimentos98", False)
            rpt.SetParameterValue("EmAbertos96", False)
            rpt.SetParameterValue("PCLD", False)

            ' The report is handed to the shared viewer form, which is shown modally.
            frmViewRelatorios.rpt = rpt
            frmViewRelatorios.CRViewer.Zoom(250)
            frmViewRelatorios.Text = "Relatório Fechamento de Faturamento 9.11"
            frmViewRelatorios.ShowDialog()

            System.GC.Collect()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ImprimirRelatorio",
                    "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Runs the generic SELECT with the print filter, grouped by the flagged columns, and returns
    ''' it in a DataSet. For flags (True, True, True, True, True, False, False), the query groups by
    ''' anomes_fat, associado, grupo, classe, subclasse and keeps only groups with more than one
    ''' distinct modalidade.
    ''' </summary>
    Private Function GetGroupedDataSet(anomes_fat As Boolean, associado As Boolean, grupo As Boolean, classe As Boolean, subclasse As Boolean, modalidade As Boolean, descricao As Boolean, query As String) As DataSet

        Dim dsRetorno As New DataSet
        Dim table As DataTable
        Dim truncate_query As String = ""

        Dim groupByColumns As New List(Of String)
        If anomes_fat Then groupByColumns.Add("`anomes_fat`")
        If associado Then groupByColumns.Add("`associado`")
        If grupo Then groupByColumns.Add("`grupo`")
        If classe Then groupByColumns.Add("`classe`")
        If subclasse Then groupByColumns.Add("`subclasse`")
        If modalidade Then groupByColumns.Add("`modalidade`")
        If descricao Then groupByColumns.Add("`descricao`")

        truncate_query &= query & vbCrLf
        truncate_query &= filtroImpressao & vbCrLf
        truncate_query &= " GROUP BY " & String.Join(", ", groupByColumns) & vbCrLf

        ' At the modalidade level, only groups with more than one descricao are kept; at the
        ' subclasse level, only groups with more than one modalidade. A subtotal row therefore
        ' appears only where it combines several finer lines.
        If Not descricao And modalidade Then
            truncate_query &= " HAVING COUNT( DISTINCT `descricao`) > 1 " & vbCrLf
        ElseIf Not descricao And Not modalidade And subclasse Then
            truncate_query &= " HAVING COUNT( DISTINCT `modalidade`) > 1 " & vbCrLf
        End If

        ' Sort order: month, then associado S, N and then any other value such as 'T', then grupo
        ' Livre, A, B and then any other value such as '(Livre+A+B)', then class, subclass,
        ' characters 3–4 of ta, modality and description.
        truncate_query &= " ORDER BY `anomes_fat`, CASE WHEN `associado` = 'S' THEN 1 WHEN `associado` = 'N' THEN 2 ELSE 3 END, CASE WHEN `grupo` = 'Livre' THEN 1 WHEN `grupo` = 'A' THEN 2 WHEN `grupo` = 'B' THEN 3 ELSE 4 END, `classe` ASC, `subclasse` ASC, MID(`ta`, 3, 2) ASC, `modalidade` ASC, `descricao` ASC "

        objBD.QUERY_NAME = truncate_query
        table = repBD.Consultar2(objBD)
        dsRetorno.Tables.Add(table)

        ' Every data set gets the same table name, whichever grouping produced it.
        dsRetorno.Tables(0).TableName = "rel_fechamento_faturamento_911"

        GC.Collect()
        GC.WaitForPendingFinalizers()

        Return dsRetorno

    End Function

    ''' <summary>
    ''' The same steps as GetGroupedDataSet, with a fixed grouping by month, associado, group and
    ''' item keys, and no HAVING.
    ''' </summary>
    Private Function GetGroupedDataSetItens(query As String) As DataSet

        Dim dsRetorno As New DataSet
        Dim table As DataTable
        Dim truncate_query As String = ""

        truncate_query &= query & vbCrLf
        truncate_query &= filtroImpressao & vbCrLf
        truncate_query &= " GROUP BY `anomes_fat`, `associado`, `grupo`, `item_grupo`, `item_codigo`, `item_descricao` " & vbCrLf
        truncate_query &= " ORDER BY `anomes_fat`, CASE WHEN `associado` = 'S' THEN 1 WHEN `associado` = 'N' THEN 2 ELSE 3 END, CASE WHEN `grupo` = 'Livre' THEN 1 WHEN `grupo` = 'A' THEN 2 WHEN `grupo` = 'B' THEN 3 ELSE 4 END, `item_grupo` ASC, `item_codigo` ASC, `item_descricao` ASC "

        objBD.QUERY_NAME = truncate_query
        table = repBD.Consultar2(objBD)
        dsRetorno.Tables.Add(table)

        dsRetorno.Tables(0).TableName = "rel_fechamento_faturamento_911_itens"

        GC.Collect()
        GC.WaitForPendingFinalizers()

        Return dsRetorno

    End Function
#End Region

#Region "Processamento ListView Parametros"
    ''' <summary>
    ''' Each list gets a code, used in the print filter, and a label that is shown. "yyyyMM" months
    ''' appear as "MM/yyyy", '999999' as "Total do Periodo", and subclasses without their first five
    ''' characters.
    ''' </summary>
    Private Sub PopulaListas()
        PopulaListView(lstParametroMesAno, $"SELECT DISTINCT `anomes_fat` AS `Codigo`, IF(`anomes_fat` = '999999', 'Total do Periodo', CONCAT(SUBSTRING(`anomes_fat`, 5), '/', SUBSTRING(`anomes_fat`, 1, 4))) AS `Descricao` FROM `{table_name}` ORDER BY `anomes_fat`;")
        PopulaListView(lstParametroAssociados, $"SELECT DISTINCT `associado`  AS `Codigo`, CASE WHEN `associado` = 'S' THEN 'Associados' WHEN `associado` = 'N' THEN 'Não Associados' ELSE 'Todos os Consumidores' END AS `Descricao` FROM `{table_name}` ORDER BY CASE WHEN `associado` = 'S' THEN 1 WHEN `associado` = 'N' THEN 2 ELSE 3 END;")
        PopulaListView(lstParametroGrupos, $"SELECT DISTINCT `grupo`      AS `Codigo`, `grupo`  AS `Descricao` FROM `{table_name}` ORDER BY CASE WHEN `grupo` = 'Livre' THEN 1 WHEN `grupo` = 'A' THEN 2 WHEN `grupo` = 'B' THEN 3 ELSE 4 END;")
        PopulaListView(lstParametroClasses, $"SELECT DISTINCT `subclasse`  AS `Codigo`, SUBSTRING(`subclasse`, 6) AS `Descricao` FROM `{table_name}` ORDER BY `subclasse` ASC;")
    End Sub

    Private Sub LimpaListas()
        LimpaLista(lstParametroMesAno)
        LimpaLista(lstParametroAssociados)
        LimpaLista(lstParametroGrupos)
        LimpaLista(lstParametroClasses)
    End Sub

    Private Sub PopulaListView(list As ListView, query As String)
        SyncingListView = True
        With list
            .Items.Clear()
            .Columns.Clear()
            If .Columns.Count <= 1 Then
                .Columns.Add("", "Descrição", 170)
            End If
        End With

        objBD.QUERY_NAME = query
        Dim dt As DataTable = repBD.Consultar(objBD)

        If dt.Rows.Count > 0 Then

            With list
                .Items.Add("Marcar Todos")
                .Items(.Items.Count - 1).SubItems.Add("")
            End With

            For Each rw As DataRow In dt.Rows

                With list
                    .Items.Add(IIf(IsDBNull(rw("Descricao")), "", rw("Descricao")))
                    .Items(.Items.Count - 1).SubItems.Add(IIf(IsDBNull(rw("Codigo")), "", rw("Codigo")))

                End With

            Next

            ' The sync flag is cleared just before item 0 is checked, so lst_ItemChecked passes
            ' that check on to every item and the list starts with everything selected.
            SyncingListView = False
            list.Items(0).Checked = True

        End If

    End Sub

    Private Sub LimpaLista(list As ListView)
        With list
            .Items.Clear()
            .Columns.Clear()
        End With
    End Sub

    Private Sub lst_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lstParametroMesAno.ItemChecked, lstParametroAssociados.ItemChecked, lstParametroGrupos.ItemChecked, lstParametroClasses.ItemChecked
        If SyncingListView Then Exit Sub

        If e.Item.Text = "Marcar Todos" Or e.Item.Text = "Marcar Todas" Then
            SyncingListView = True

            For Each it As ListViewItem In sender.Items
                it.Checked = e.Item.Checked
            Next

            SyncingListView = False
        Else

            SyncingListView = True

            sender.Items(0).Checked = CType(sender, ListView).Items.Cast(Of ListViewItem).Where(Function(item) item.Text <> "Marcar Todos" And item.Text <> "Marcar Todas").All(Function(item) item.Checked)

            SyncingListView = False
        End If
    End Sub

    ''' <summary>
    ''' Builds filtroImpressao from the four lists. A list with no restriction adds nothing, and
    ''' when none restricts, the clause is empty. If only 'S' is checked under associados, the
    ''' result is " WHERE 1 = 1 " followed by "AND associado IN ('S')".
    ''' </summary>
    Private Sub MontaFiltroImpressao()

        Dim p_mes_ano As Object = ""
        Dim p_associados As Object = ""
        Dim p_grupos As Object = ""
        Dim p_classes As Object = ""

        p_mes_ano = MontaFiltroLista(lstParametroMesAno)
        p_associados = MontaFiltroLista(lstParametroAssociados)
        p_grupos = MontaFiltroLista(lstParametroGrupos)
        p_classes = MontaFiltroLista(lstParametroClasses)

        ' The four results are joined into one string only to test whether all of them are empty;
        ' the "1 = 1" start lets each later condition begin with AND.
        If (p_mes_ano & p_associados & p_grupos & p_classes).Length = 0 Then
            filtroImpressao = ""
        Else
            filtroImpressao = " WHERE 1 = 1 "
        End If

        If p_mes_ano <> "" Then
            filtroImpressao &= "    AND anomes_fat IN (" & p_mes_ano & ") " & vbCrLf
        End If

        If p_associados <> "" Then
            filtroImpressao &= "    AND associado IN (" & p_associados & ") " & vbCrLf
        End If

        If p_grupos <> "" Then
            filtroImpressao &= "    AND grupo IN (" & p_grupos & ") " & vbCrLf
        End If

        If p_classes <> "" Then
            filtroImpressao &= "    AND subclasse IN (" & p_classes & ") " & vbCrLf
        End If

    End Sub

    Private Function MontaFiltroLista(lst As ListView) As String
        Dim filtro As String = ""

        With lst
            If .Items.Count > 0 Then
                If lst.Items.Cast(Of ListViewItem).Any(Function(item) item.Checked) Then
                    If Not lst.Items(0).Checked Then
                        For Each item As ListViewItem In lst.Items
                            ' Item 0 is unchecked in this branch, but its label is still skipped
                            ' by name so that its empty code can never be added.
                            If item.Checked And item.Text <> "Marcar Todos" Then
                                filtro &= "'" & EscapaSQL(item.SubItems(1).Text) & "', "
                            End If
                        Next
                        filtro = filtro.Substring(0, filtro.Length - 2)
                    End If
                End If
            End If
        End With

        Return filtro
    End Function
#End Region

    ''' <summary>
    ''' Drops the validation, main, aux and item work tables when the form closes. Errors are
    ''' ignored, so a failed DROP does not stop the form from closing.
    ''' </summary>
    Private Sub frmFechamentoFaturamento911_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim truncate_query As String = ""

        Try

            truncate_query = ""
            truncate_query &= $" DROP TABLE IF EXISTS `{table_name_validacao}`; " & vbCrLf
            truncate_query &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_name) & vbCrLf
            truncate_query &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_name_aux) & vbCrLf
            truncate_query &= String.Format(" DROP TABLE IF EXISTS `{0}`; ", table_name_itens) & vbCrLf

            objBD.QUERY_NAME = truncate_query
            repBD.Execute(objBD)


        Catch ex As Exception
        End Try

    End Sub

End Class
