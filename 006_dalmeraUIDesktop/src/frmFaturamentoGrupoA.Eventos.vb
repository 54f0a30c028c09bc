' The screen's event handlers: Load builds the shared state every other handler reads (the data
' objects, the billing month, the first dates, the formatos and camposConsumo dictionaries, the
' grid's image columns) and then calls HabilitaCampos. Numeric boxes select their text on entry,
' move on with Enter, filter keys as they are typed and, on Leave, are formatted and run the
' consumption calculation stored for their name. Leaving the account box runs CarregaConsumidor,
' and its DefineFaturaDoMes sets strNumNF and strAnomesFat, which the agreement query reads to
' keep items already paid on this invoice. The buttons then read the readings, calculate the
' invoice into entidadeCalculada and save it.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Public Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form

#Region "Eventos da tela"

    ''' <summary>
    ''' Prepares what the other pieces read: the data objects, the billing month (faturamento_atual,
    ''' which HabilitaCampos compares), first dates for the date boxes, the format of each reading
    ''' box and the CalculaConsumo that leaving a reading recalculates, and the generation grid's
    ''' buttons (AjustaGrid).
    ''' </summary>
    Private Sub frmFaturamentoGrupoA_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Any exception below skips every later step, including the two dictionaries and
        ' HabilitaCampos, and only shows the message.
        Try
            objDB = New entidadeAtualizaBancoDados
            repDB = New repositorioAtualizaBancoDados
            classeImpressao = New clsImpressaoFaturas_v2

            faturamento_atual = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            faturamento_aberto = faturamento_atual
            txtMesAno.Text = faturamento_atual

            ' dtmMes is the first day of the month, so subtracting one day gives the last day of
            ' the month before.
            Dim dtmMes As Date = Date.ParseExact(faturamento_atual, "MM/yyyy", Nothing)
            dtEmissao = Date.Today
            dtApresentacao = Date.Today
            txtDataEmissao.Text = dtEmissao.ToShortDateString
            txtDataApresentacao.Text = dtApresentacao.ToShortDateString
            ' For month 03 the three boxes get the last day of February, of March and of April:
            ' each is "add months, then go back one day".
            txtDataLeituraAnterior.Text = dtmMes.AddDays(-1).ToShortDateString
            txtDataLeituraAtual.Text = dtmMes.AddMonths(1).AddDays(-1).ToShortDateString
            txtDataProximaLeitura.Text = dtmMes.AddMonths(2).AddDays(-1).ToShortDateString

            ' Both dictionaries are keyed by the TextBox Name, so renaming a box breaks its format
            ' and its recalculation.
            formatos = New Dictionary(Of String, String)
            camposConsumo = New Dictionary(Of String, Action)
            CamposDeConsumo(txtLeituraAnteriorP, txtLeituraAtualP, txtResiduoP, txtConstantekWhP, txtConsumoP)
            CamposDeConsumo(txtLeituraAnteriorFP, txtLeituraAtualFP, txtResiduoFP, txtConstantekWhFP, txtConsumoFP)
            ' The injected measures share the kWh constant boxes of consumption and pass reverso
            ' True; the reactive demand rows also share the kVArh constant boxes with reactive
            ' consumption.
            CamposDeConsumo(txtInjetadoAnteriorP, txtInjetadoAtualP, txtResiduoInjetadoP, txtConstantekWhP, txtInjetadoP, True)
            CamposDeConsumo(txtInjetadoAnteriorFP, txtInjetadoAtualFP, txtResiduoInjetadoFP, txtConstantekWhFP, txtInjetadoFP, True)
            CamposDeConsumo(txtDemandaAnteriorP, txtDemandaAtualP, txtResiduoDemandaP, txtConstantekWP, txtDemandaP)
            CamposDeConsumo(txtDemandaAnteriorFP, txtDemandaAtualFP, txtResiduoDemandaFP, txtConstantekWFP, txtDemandaFP)
            CamposDeConsumo(txtConsumoReativoAnteriorP, txtConsumoReativoAtualP, txtResiduoConsumoReativoP, txtConstanteKVArhP, txtConsumoReativoP)
            CamposDeConsumo(txtConsumoReativoAnteriorFP, txtConsumoReativoAtualFP, txtResiduoConsumoReativoFP, txtConstanteKVArhFP, txtConsumoReativoFP)
            CamposDeConsumo(txtDemandaReativaAnteriorP, txtDemandaReativaAtualP, txtResiduoDemandaReativaP, txtConstanteKVArhP, txtDemandaReativaP)
            CamposDeConsumo(txtDemandaReativaAnteriorFP, txtDemandaReativaAtualFP, txtResiduoDemandaReativaFP, txtConstanteKVArhFP, txtDemandaReativaFP)

            image_editar_d = My.Resources.note_edit_mini
            image_editar_e = My.Resources.note_edit_mini
            image_excluir_d = My.Resources.remove_min
            image_excluir_e = My.Resources.remove_min
            ' The edit and delete columns each start with their "d" image; both images of a pair
            ' are the same resource here.
            column_Image_Editar = New DataGridViewImageColumn With {.HeaderText = "Editar", .Name = "Editar", .Image = image_editar_d}
            column_Image_Excluir = New DataGridViewImageColumn With {.HeaderText = "Excluir", .Name = "Excluir", .Image = image_excluir_d}

            HabilitaCampos()
        Catch ex As Exception
            MessageBox.Show("Erro ao abrir a tela de faturamento do Grupo A!", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the previous or current reading or the residue of a measure recalculates its
    ''' consumption box, which shows five decimals.
    ''' </summary>
    Private Sub CamposDeConsumo(anterior As TextBox, atual As TextBox, residuo As TextBox, constante As TextBox, consumo As TextBox, Optional reverso As Boolean = False)
        ' One lambda captures the five boxes and is shared by the three input keys, so each later
        ' assignment to the same name replaces the earlier action.
        Dim calculo As Action = Sub() CalculaConsumo(anterior, atual, residuo, constante, consumo, reverso)
        camposConsumo(anterior.Name) = calculo
        camposConsumo(atual.Name) = calculo
        camposConsumo(residuo.Name) = calculo
        ' Only the consumption box gets the five-decimal format; its inputs fall back to the
        ' two-decimal default in CampoNumerico_Leave.
        formatos(consumo.Name) = "#,##0.00000"
    End Sub

    ''' <summary>The unit of zona, livro and conta, and the invoice of the month it already has.</summary>
    Private Sub CarregaConsumidor()
        ' This call sits outside the Try, so its exceptions reach the caller instead of the month
        ' message.
        BuscarDadosConsumidor(True)
        Try
            ' faturamento_aberto follows the month on the screen, while faturamento_atual keeps
            ' the configured billing month.
            faturamento_aberto = txtMesAno.Text
            DefineFaturaDoMes()
            ' Generation readings from other units are loaded only for a self-producer.
            If blnAutoProdutor Then BuscaConsumosOutras(True)
        Catch ex As Exception
            MessageBox.Show("Mês e Ano inválido!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' The month of the screen (MM/yyyy and yyyyMM) and the number of the unit's Grupo A invoice
    ''' of that month that is not complementary, if there is one.
    ''' </summary>
    Private Sub DefineFaturaDoMes()
        Me.strMesAno = txtMesAno.Text
        ' ParseExact throws on text that is not "MM/yyyy", which CarregaConsumidor reports as an
        ' invalid month; the result is the same month written as yyyyMM.
        Me.strMesAnoRef = Date.ParseExact(txtMesAno.Text, "MM/yyyy", Nothing).ToString("yyyyMM")
        ' The billing month and the reference month are always the same yyyyMM value here.
        Me.strAnomesFat = Me.strMesAnoRef
        ' strNumNF and strAnomesFat feed the agreement query, which also keeps items marked paid
        ' on this invoice number and month, so recalculating the same invoice does not lose them.
        Me.strNumNF = GetValorTabela("nf", "numnf", String.Format(" `mesano` = '{0}' AND `mesano_ref` = '{1}' AND " &
                                                                  "`anomes_fat` = '{2}' AND `cons_id` = '{3}' AND " &
                                                                  "`unid_id` = '{4}' AND `grupo` = 'A' AND `fatura_complementar` = 0",
                                                                  Me.strMesAno, Me.strMesAnoRef, Me.strAnomesFat, Me.lngConsId, Me.lngUnidId), 0, "", "")
    End Sub

    ''' <summary>
    ''' Selecting the whole text on entry lets a typed value replace the old one instead of being
    ''' appended.
    ''' </summary>
    Private Sub Campo_Enter(sender As Object, e As EventArgs) Handles txtConsumoFP.Enter, txtConsumoP.Enter, txtConsumoReativoAnteriorFP.Enter, txtConsumoReativoAnteriorP.Enter, _
            txtConsumoReativoAtualFP.Enter, txtConsumoReativoAtualP.Enter, txtConsumoReativoFP.Enter, txtConsumoReativoP.Enter, _
            txtConta.Enter, txtDataApresentacao.Enter, txtDataEmissao.Enter, txtDataVencimento.Enter, _
            txtDemandaAnteriorFP.Enter, txtDemandaAnteriorP.Enter, txtDemandaAtualFP.Enter, txtDemandaAtualP.Enter, _
            txtDemandaFP.Enter, txtDemandaP.Enter, txtDemandaReativaAnteriorFP.Enter, txtDemandaReativaAnteriorP.Enter, _
            txtDemandaReativaAtualFP.Enter, txtDemandaReativaAtualP.Enter, txtDemandaReativaFP.Enter, txtDemandaReativaP.Enter, _
            txtInjetadoAnteriorFP.Enter, txtInjetadoAnteriorP.Enter, txtInjetadoAtualFP.Enter, txtInjetadoAtualP.Enter, _
            txtInjetadoFP.Enter, txtInjetadoP.Enter, txtLeituraAnteriorFP.Enter, txtLeituraAnteriorP.Enter, _
            txtLeituraAtualFP.Enter, txtLeituraAtualP.Enter, txtLivro.Enter, txtMWhHoras.Enter, _
            txtMWhMedio.Enter, txtMesAno.Enter, txtQtdGeracao.Enter, txtReferenciaAutoprodutor.Enter, _
            txtResiduoConsumoReativoFP.Enter, txtResiduoConsumoReativoP.Enter, txtResiduoDemandaFP.Enter, txtResiduoDemandaP.Enter, _
            txtResiduoDemandaReativaFP.Enter, txtResiduoDemandaReativaP.Enter, txtResiduoFP.Enter, txtResiduoInjetadoFP.Enter, _
            txtResiduoInjetadoP.Enter, txtResiduoP.Enter, txtZona.Enter
        ' Senders that are not text boxes are ignored.
        If TypeOf sender Is TextBoxBase Then CType(sender, TextBoxBase).SelectAll()
    End Sub

    ''' <summary>Enter moves to the next box, as Tab does.</summary>
    Private Sub Campo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtConsumoFP.KeyDown, txtConsumoP.KeyDown, txtConsumoReativoAnteriorFP.KeyDown, txtConsumoReativoAnteriorP.KeyDown, _
            txtConsumoReativoAtualFP.KeyDown, txtConsumoReativoAtualP.KeyDown, txtConsumoReativoFP.KeyDown, txtConsumoReativoP.KeyDown, _
            txtConta.KeyDown, txtDataApresentacao.KeyDown, txtDataEmissao.KeyDown, txtDataVencimento.KeyDown, _
            txtDemandaAnteriorFP.KeyDown, txtDemandaAnteriorP.KeyDown, txtDemandaAtualFP.KeyDown, txtDemandaAtualP.KeyDown, _
            txtDemandaFP.KeyDown, txtDemandaP.KeyDown, txtDemandaReativaAnteriorFP.KeyDown, txtDemandaReativaAnteriorP.KeyDown, _
            txtDemandaReativaAtualFP.KeyDown, txtDemandaReativaAtualP.KeyDown, txtDemandaReativaFP.KeyDown, txtDemandaReativaP.KeyDown, _
            txtInjetadoAnteriorFP.KeyDown, txtInjetadoAnteriorP.KeyDown, txtInjetadoAtualFP.KeyDown, txtInjetadoAtualP.KeyDown, _
            txtInjetadoFP.KeyDown, txtInjetadoP.KeyDown, txtLeituraAnteriorFP.KeyDown, txtLeituraAnteriorP.KeyDown, _
            txtLeituraAtualFP.KeyDown, txtLeituraAtualP.KeyDown, txtLivro.KeyDown, txtMWhHoras.KeyDown, _
            txtMWhMedio.KeyDown, txtQtdGeracao.KeyDown, txtResiduoConsumoReativoFP.KeyDown, txtResiduoConsumoReativoP.KeyDown, _
            txtResiduoDemandaFP.KeyDown, txtResiduoDemandaP.KeyDown, txtResiduoDemandaReativaFP.KeyDown, txtResiduoDemandaReativaP.KeyDown, _
            txtResiduoFP.KeyDown, txtResiduoInjetadoFP.KeyDown, txtResiduoInjetadoP.KeyDown, txtResiduoP.KeyDown, _
            txtZona.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops the Enter from reaching the box itself.
            e.SuppressKeyPress = True
            ' Moves forward through tab stops, into nested containers, and wraps from the last box
            ' back to the first.
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>Digits, backspace and one decimal comma (a dot is taken as the comma).</summary>
    Private Sub CampoNumerico_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtConsumoFP.KeyPress, txtConsumoP.KeyPress, txtConsumoReativoAnteriorFP.KeyPress, txtConsumoReativoAnteriorP.KeyPress, _
            txtConsumoReativoAtualFP.KeyPress, txtConsumoReativoAtualP.KeyPress, txtConsumoReativoFP.KeyPress, txtConsumoReativoP.KeyPress, _
            txtDemandaAnteriorFP.KeyPress, txtDemandaAnteriorP.KeyPress, txtDemandaAtualFP.KeyPress, txtDemandaAtualP.KeyPress, _
            txtDemandaFP.KeyPress, txtDemandaP.KeyPress, txtDemandaReativaAnteriorFP.KeyPress, txtDemandaReativaAnteriorP.KeyPress, _
            txtDemandaReativaAtualFP.KeyPress, txtDemandaReativaAtualP.KeyPress, txtDemandaReativaFP.KeyPress, txtDemandaReativaP.KeyPress, _
            txtInjetadoAnteriorFP.KeyPress, txtInjetadoAnteriorP.KeyPress, txtInjetadoAtualFP.KeyPress, txtInjetadoAtualP.KeyPress, _
            txtInjetadoFP.KeyPress, txtInjetadoP.KeyPress, txtLeituraAnteriorFP.KeyPress, txtLeituraAnteriorP.KeyPress, _
            txtLeituraAtualFP.KeyPress, txtLeituraAtualP.KeyPress, txtMWhHoras.KeyPress, txtMWhMedio.KeyPress, _
            txtQtdGeracao.KeyPress, txtResiduoConsumoReativoFP.KeyPress, txtResiduoConsumoReativoP.KeyPress, txtResiduoDemandaFP.KeyPress, _
            txtResiduoDemandaP.KeyPress, txtResiduoDemandaReativaFP.KeyPress, txtResiduoDemandaReativaP.KeyPress, txtResiduoFP.KeyPress, _
            txtResiduoInjetadoFP.KeyPress, txtResiduoInjetadoP.KeyPress, txtResiduoP.KeyPress
        ' Digits and backspace always pass; every other key goes on to the comma check.
        If Char.IsDigit(e.KeyChar) OrElse e.KeyChar = ControlChars.Back Then Exit Sub
        ' The dot is rewritten before the check, so it counts as the one comma.
        If e.KeyChar = "."c Then e.KeyChar = ","c
        ' Handled True rejects the key: with "12,5" already typed, a dot becomes a comma and is
        ' refused, and so is any letter or minus sign; pasted text does not pass through here and
        ' is only checked by CDbl on Leave.
        e.Handled = Not (e.KeyChar = ","c AndAlso Not CType(sender, TextBox).Text.Contains(","))
    End Sub

    ''' <summary>
    ''' Shows the value in its format (two decimals, five for consumptions) and recalculates the
    ''' consumption the box takes part in.
    ''' </summary>
    Private Sub CampoNumerico_Leave(sender As Object, e As EventArgs) Handles txtConsumoFP.Leave, txtConsumoP.Leave, txtConsumoReativoAnteriorFP.Leave, txtConsumoReativoAnteriorP.Leave, _
            txtConsumoReativoAtualFP.Leave, txtConsumoReativoAtualP.Leave, txtConsumoReativoFP.Leave, txtConsumoReativoP.Leave, _
            txtDemandaAnteriorFP.Leave, txtDemandaAnteriorP.Leave, txtDemandaAtualFP.Leave, txtDemandaAtualP.Leave, _
            txtDemandaFP.Leave, txtDemandaP.Leave, txtDemandaReativaAnteriorFP.Leave, txtDemandaReativaAnteriorP.Leave, _
            txtDemandaReativaAtualFP.Leave, txtDemandaReativaAtualP.Leave, txtDemandaReativaFP.Leave, txtDemandaReativaP.Leave, _
            txtInjetadoAnteriorFP.Leave, txtInjetadoAnteriorP.Leave, txtInjetadoAtualFP.Leave, txtInjetadoAtualP.Leave, _
            txtInjetadoFP.Leave, txtInjetadoP.Leave, txtLeituraAnteriorFP.Leave, txtLeituraAnteriorP.Leave, _
            txtLeituraAtualFP.Leave, txtLeituraAtualP.Leave, txtMWhHoras.Leave, txtMWhMedio.Leave, _
            txtResiduoConsumoReativoFP.Leave, txtResiduoConsumoReativoP.Leave, txtResiduoDemandaFP.Leave, txtResiduoDemandaP.Leave, _
            txtResiduoDemandaReativaFP.Leave, txtResiduoDemandaReativaP.Leave, txtResiduoFP.Leave, txtResiduoInjetadoFP.Leave, _
            txtResiduoInjetadoP.Leave, txtResiduoP.Leave
        ' Only TextBox controls are wired to this handler, so the cast holds.
        Dim campo As TextBox = CType(sender, TextBox)
        Try
            ' An empty box becomes 0; CDbl and ToString follow the current culture, so with a
            ' comma culture "1234,5" in a two-decimal box shows as "1.234,50".
            campo.Text = CDbl(If(campo.Text.Trim() = "", "0", campo.Text)).ToString(If(formatos.ContainsKey(campo.Name), formatos(campo.Name), "#,##0.00"))
            ' The calculation runs after formatting, so it reads the formatted text of this box.
            If camposConsumo.ContainsKey(campo.Name) Then camposConsumo(campo.Name).Invoke()
        Catch ex As Exception
            MessageBox.Show("Valor inválido!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Focus goes back to the box so the value can be corrected before moving on.
            campo.Focus()
        End Try
    End Sub

    ''' <summary>Zona, livro and conta take 3, 2 and 6 digits; leaving the account loads the unit.</summary>
    Private Sub Zlc_Leave(sender As Object, e As EventArgs) Handles txtZona.Leave, txtLivro.Leave, txtConta.Leave
        Dim campo As TextBox = CType(sender, TextBox)
        Dim valor As Long
        ' An empty box is left as it is; a non-numeric entry is cleared.
        If campo.Text.Trim() <> "" Then
            ' Pads with zeros to the width of each part: zona "7" becomes "007", livro "5" becomes
            ' "05", conta "123" becomes "000123".
            campo.Text = If(Long.TryParse(campo.Text.Trim(), valor), valor.ToString(New String("0"c, If(campo Is txtZona, 3, If(campo Is txtLivro, 2, 6)))), "")
        End If
        ' Every exit from the account box reloads the unit, even when the text did not change or
        ' was cleared.
        If campo Is txtConta Then CarregaConsumidor()
    End Sub

    ''' <summary>A date box takes dd/MM/yyyy; a new presentation date recalculates the due date.</summary>
    Private Sub Data_Leave(sender As Object, e As EventArgs) Handles txtDataApresentacao.Leave, txtDataEmissao.Leave
        Dim campo As TextBox = CType(sender, TextBox)
        ' On an invalid date focus returns to the box and nothing is recalculated.
        If Not IsDate(campo.Text) Then
            MessageBox.Show("Data inválida!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            campo.Focus()
            Exit Sub
        End If
        campo.Text = CDate(campo.Text).ToShortDateString
        ' Only the presentation date, and only with a unit loaded, recalculates the due date; the
        ' emission date is just reformatted.
        If campo Is txtDataApresentacao AndAlso lngUnidId <> 0 Then Vencimento()
    End Sub

    ''' <summary>
    ''' Another month reloads the unit's readings of that month; HabilitaCampos opens the boxes
    ''' only in the billing month.
    ''' </summary>
    Private Sub txtMesAno_Leave(sender As Object, e As EventArgs) Handles txtMesAno.Leave
        ' strMesAno holds the month loaded last by DefineFaturaDoMes, so only a change of month
        ' with a unit loaded reloads it.
        If lngUnidId <> 0 And txtMesAno.Text <> strMesAno Then
            CarregaConsumidor()
        Else
            ' With no unit, or with the same month, only the enabled state of the boxes is
            ' refreshed.
            HabilitaCampos()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the reference box loads the generation readings of that reference for a loaded unit;
    ''' any error is reported as an invalid reference and focus returns to the box.
    ''' </summary>
    Private Sub txtReferenciaAutoprodutor_Leave(sender As Object, e As EventArgs) Handles txtReferenciaAutoprodutor.Leave
        Try
            If lngUnidId <> 0 Then BuscaConsumosReferencia(True)
        Catch ex As Exception
            MessageBox.Show("Referência inválida!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtReferenciaAutoprodutor.Focus()
        End Try
    End Sub

    Private Sub btnSalvarLeituras_Click(sender As Object, e As EventArgs) Handles btnSalvarLeituras.Click
        SalvarLeituras()
    End Sub

    ''' <summary>
    ''' Calculates the invoice of the readings on the screen into entidadeCalculada, which
    ''' btnSalvarFatura stores: the items with their NF3e codes (CalcularFatura_ItensV3), which the
    ''' save writes into nf3e_item.
    ''' </summary>
    Private Sub btnCalcularFatura_Click(sender As Object, e As EventArgs) Handles btnCalcularFatura.Click
        Try
            ' OrElse means the unit's data is validated only when a unit is loaded.
            If lngUnidId = 0 OrElse Not ValidaDadosUnidadeConsumidora() Then Exit Sub
            ' A fresh entity replaces any earlier calculation before the items are computed; if
            ' the calculation throws, entidadeCalculada keeps this new, partly filled entity.
            entidadeCalculada = New entidadeFaturaNova
            CalcularFatura_ItensV3(entidadeCalculada)
        Catch ex As Exception
            MessageBox.Show("Erro ao calcular a fatura!", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSalvarFatura_Click(sender As Object, e As EventArgs) Handles btnSalvarFatura.Click
        SalvarFatura()
    End Sub

    ''' <summary>
    ''' The free consumer's registers (discount percentages, average prices) for zona, livro and
    ''' conta; what they hold is read again when they close.
    ''' </summary>
    Private Sub btnCadastrosLivre_Click(sender As Object, e As EventArgs) Handles btnCadastroPercentualConsumidorLivres.Click, btnPrecoMedio.Click
        Dim blnPrecoMedio As Boolean = sender Is btnPrecoMedio
        ' The cast gives both branches of If the common type Form; Using disposes the dialog after
        ' it closes.
        Using frm As Form = If(blnPrecoMedio, New frmCadastroPrecoMedioLivre(txtZona.Text, txtLivro.Text, txtConta.Text), CType(New frmCadastroPercentualDescontoLivre(txtZona.Text, txtLivro.Text, txtConta.Text), Form))
            frm.ShowDialog(Me)
        End Using
        ' Without a loaded unit there is nothing to reload.
        If lngUnidId = 0 Then Exit Sub
        ' Only the register that was opened is read again.
        If blnPrecoMedio Then BuscaDadosPrecoMedio(False) Else BuscaDadosDesconto(False)
    End Sub

#End Region

End Class
