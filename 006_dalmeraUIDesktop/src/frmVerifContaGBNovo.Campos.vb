' Handles keyboard and focus events for the form's billing and rebilling input boxes. Digit
' filters on KeyPress, select-all on Enter and number formatting on Leave keep the boxes holding
' values that IsNumeric and CDbl can read. The rebilling Leave handlers do more: each creates a
' classAPIAnalizeProcessamentoFaturas, points its frmVerifContaGBNovo property at this form, and
' gets consumption from CalConsumoN using previous reading, current reading and constant. Most
' then call CalculaRFConsumos("FORM", ""), which works against the form set on that property. A
' route filter string is also built from the checked items of the route list view.
#Region " Imports Definitions "
Imports System.Data.SqlClient
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
#End Region

Partial Public Class frmVerifContaGBNovo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public WithEvents boxes read and written by the rebilling handlers below: txtResiduo
    ''' supplies the residue argument of CalConsumoN when the current reading changes, and
    ''' txtReverso receives the consumption computed from txtLeitAntReverso and txtLeitAtualReverso.
    ''' </summary>
    Public WithEvents txtReverso As System.Windows.Forms.TextBox
    Public WithEvents txtResiduo As System.Windows.Forms.TextBox
    Public WithEvents txtLeitAntReverso As System.Windows.Forms.TextBox
    Public WithEvents txtLeitAtualReverso As System.Windows.Forms.TextBox

#Region " API Faturamento Normal "
    ''' <summary>
    ''' Only backspace (8) and the digits '0' to '9' (48 to 57) get through. Any other key is
    ''' rewritten to character 0 and marked Handled, so the TextBox drops it; typing 'a' leaves the
    ''' text unchanged.
    ''' </summary>
    Private Sub txtFFLivro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_Fatura_Final_Livro.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii <> 8 Then
            If KeyAscii < 48 Or KeyAscii > 57 Then
                KeyAscii = 0
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Pads the book number to at least two digits on leaving the box, so "5" becomes "05" while
    ''' "123" stays "123". Any exception shows the generic error box and leaves the text as it was.
    ''' </summary>
    Private Sub txtFFLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Fatura_Final_Livro.Leave
        Try
            With txt_Fatura_Final_Livro
                .Text = VB6.Format(.Text, "00")
            End With
        Catch exc As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Selects the whole text on entry, so the first key typed replaces the old zone value instead
    ''' of being added to it.
    ''' </summary>
    Private Sub txtFFZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Fatura_Final_Zona.Enter
        With txt_Fatura_Final_Zona
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub
    Private Sub txtFFZona_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_Fatura_Final_Zona.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii <> 8 Then
            If KeyAscii < 48 Or KeyAscii > 57 Then
                KeyAscii = 0
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Pads the zone to at least three digits, so "7" becomes "007"; longer values are not cut.
    ''' </summary>
    Private Sub txtFFZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Fatura_Final_Zona.Leave
        Try
            With txt_Fatura_Final_Zona
                .Text = VB6.Format(.Text, "000")
            End With
        Catch exc As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Same select-all on entry as the other boxes, but without the Try block around it.
    ''' </summary>
    Private Sub txtLeitAtu_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Faturamento_Normal_Individual_Leittura_Atual.Enter
        txt_Faturamento_Normal_Individual_Leittura_Atual.SelectionStart = 0
        txt_Faturamento_Normal_Individual_Leittura_Atual.SelectionLength = Len(txt_Faturamento_Normal_Individual_Leittura_Atual.Text)
    End Sub
    Private Sub txtLeitAtu_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_Faturamento_Normal_Individual_Leittura_Atual.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii <> 8 Then
            If KeyAscii < 48 Or KeyAscii > 57 Then
                KeyAscii = 0
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Faturamento_Normal_Individual_Livro.Enter
        Try
            With txt_Faturamento_Normal_Individual_Livro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch exc As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Same digits-and-backspace filter as the final invoice book box, wrapped in a Try that shows
    ''' the generic error box if anything in the filter throws.
    ''' </summary>
    Private Sub txtLivro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_Faturamento_Normal_Individual_Livro.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch exc As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Pads the book number to two digits, as on the final invoice book box, so "3" becomes "03".
    ''' </summary>
    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Faturamento_Normal_Individual_Livro.Leave
        Try
            With txt_Faturamento_Normal_Individual_Livro
                .Text = VB6.Format(.Text, "00")
            End With
        Catch exc As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the text with its numeric value as a Double, or with 0 when IsNumeric fails, then
    ''' selects it all. Editing therefore starts from a bare number rather than the five-decimal
    ''' text written on Leave.
    ''' </summary>
    Private Sub txtRFConstante_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Refaturamento_Fatura_Final_Constante.Enter
        With txt_Refaturamento_Fatura_Final_Constante
            .Text = CDbl(IIf(IsNumeric(.Text), .Text, 0))
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub
    ''' <summary>
    ''' Allows digits, backspace and a single decimal comma. A '.' (46) is turned into ',' (44)
    ''' before the check, so either key gives the comma. Example: with "1,5" in the box, pressing
    ''' '.' becomes ',', InStr finds a comma already there, and the key is dropped.
    ''' </summary>
    Private Sub txtRFConstante_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_Refaturamento_Fatura_Final_Constante.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii <> 8 Then
            If KeyAscii < 48 Or KeyAscii > 57 Then
                If KeyAscii = 46 Then
                    KeyAscii = 44
                End If
                If KeyAscii <> 44 Then
                    KeyAscii = 0
                Else
                    If InStr(1, txt_Refaturamento_Fatura_Final_Constante.Text, ",") > 0 Then
                        KeyAscii = 0
                    End If
                End If
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Formats the constant to five decimals, then recomputes consumption only when previous
    ''' reading, current reading and constant all pass IsNumeric. The format runs first, so the
    ''' IsNumeric test and CDbl read the formatted text. The residue is 0 here, the eleventh
    ''' argument is left to its default, and the last gets CInt(False), which is 0.
    ''' </summary>
    Private Sub txtRFConstante_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Refaturamento_Fatura_Final_Constante.Leave
        Dim clsAPI As New classAPIAnalizeProcessamentoFaturas

        clsAPI.frmVerifContaGBNovo = Me

        With txt_Refaturamento_Fatura_Final_Constante

            .Text = VB6.Format(.Text, "#,#####0.00000")

        End With

        If IsNumeric(txt_Refaturamento_Fatura_Final_Leitura_Atual.Text) Then

            If IsNumeric(txt_Refaturamento_Fatura_Final_Leitura_Anterior.Text) Then

                If IsNumeric(txt_Refaturamento_Fatura_Final_Constante.Text) Then

                    With txt_Refaturamento_Fatura_Final_Consumo
                        .Text = clsAPI.CalConsumoN(
                                CDbl(txt_Refaturamento_Fatura_Final_Leitura_Anterior.Text),
                                CDbl(txt_Refaturamento_Fatura_Final_Leitura_Atual.Text),
                                CDbl(txt_Refaturamento_Fatura_Final_Constante.Text),
                                CShort(0),
                                "",
                                "",
                                "",
                                CInt(0),
                                CInt(0),
                                CDbl(0),
                                , CInt(False))
                    End With

                    ' Billed consumption gets the result of a call identical to the one above, so
                    ' after this handler Consumo and Faturado show the same value until one is
                    ' edited.
                    With txt_Refaturamento_Fatura_Final_Faturado
                        .Text = clsAPI.CalConsumoN(
                                CDbl(txt_Refaturamento_Fatura_Final_Leitura_Anterior.Text),
                                CDbl(txt_Refaturamento_Fatura_Final_Leitura_Atual.Text),
                                CDbl(txt_Refaturamento_Fatura_Final_Constante.Text),
                                CShort(0),
                                "",
                                "",
                                "",
                                CInt(0),
                                CInt(0),
                                CDbl(0),
                                , CInt(False))
                    End With

                End If

            End If

        End If

    End Sub
    ''' <summary>
    ''' Replaces the text with its Double value, or 0 when not numeric, and selects it all, so the
    ''' consumption is edited without the grouping added on Leave.
    ''' </summary>
    Private Sub txtRFConsumo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Refaturamento_Fatura_Final_Consumo.Enter
        With txt_Refaturamento_Fatura_Final_Consumo
            .Text = CDbl(IIf(IsNumeric(.Text), .Text, 0))
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub
    ''' <summary>
    ''' Formats as a grouped whole number, so a fraction is rounded away. This handler does not call
    ''' CalculaRFConsumos, so a hand-typed consumption takes effect in the totals only when another
    ''' rebilling handler next runs.
    ''' </summary>
    Private Sub txtRFConsumo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Refaturamento_Fatura_Final_Consumo.Leave
        With txt_Refaturamento_Fatura_Final_Consumo
            .Text = VB6.Format(.Text, "###,###0")
        End With
    End Sub
    ''' <summary>
    ''' Runs on every change of the days field, whether typed or set from code, and each run builds
    ''' a new API object tied to this form before recalculating the rebilling consumptions.
    ''' </summary>
    Private Sub txtRFDiasConsumo_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Refaturamento_Fatura_Final_Dias_Consumo.TextChanged
        Dim clsAPI As New classAPIAnalizeProcessamentoFaturas

        clsAPI.frmVerifContaGBNovo = Me

        clsAPI.CalculaRFConsumos("FORM", "")

    End Sub

    ''' <summary>
    ''' Same numeric reset and select-all as the consumption box, here for the billed amount.
    ''' </summary>
    Private Sub txtRFFaturado_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Refaturamento_Fatura_Final_Faturado.Enter
        With txt_Refaturamento_Fatura_Final_Faturado
            .Text = CDbl(IIf(IsNumeric(.Text), .Text, 0))
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub
    ''' <summary>
    ''' Formats the billed amount as a grouped whole number, with fractions rounded, and starts no
    ''' recalculation.
    ''' </summary>
    Private Sub txtRFFaturado_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Refaturamento_Fatura_Final_Faturado.Leave
        With txt_Refaturamento_Fatura_Final_Faturado
            .Text = VB6.Format(.Text, "###,###0")
        End With

    End Sub
    ''' <summary>
    ''' Uses eventSender late-bound instead of the named box, so the same code acts on whatever
    ''' control raised Enter: text becomes its Double value or 0, then all of it is selected.
    ''' </summary>
    Private Sub txtRFLeituraAnterior_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Refaturamento_Fatura_Final_Leitura_Anterior.Enter
        With eventSender
            .Text = CDbl(IIf(IsNumeric(.Text), .Text, 0))
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub
    ''' <summary>
    ''' Same one-comma filter as the constant box, but it checks for an existing comma in the
    ''' sender's own text. A '.' is still mapped to ','.
    ''' </summary>
    Private Sub txtRFLeituraAnterior_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_Refaturamento_Fatura_Final_Leitura_Anterior.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii <> 8 Then
            If KeyAscii < 48 Or KeyAscii > 57 Then
                If KeyAscii = 46 Then
                    KeyAscii = 44
                End If
                If KeyAscii <> 44 Then
                    KeyAscii = 0
                Else
                    If InStr(1, eventSender.Text, ",") > 0 Then
                        KeyAscii = 0
                    End If
                End If
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Formats the sender as a grouped whole number, then branches on its Name. The current-reading
    ''' name recomputes Consumo with txtResiduo as residue. Any other sender, including the
    ''' previous-reading box this handler is bound to, recomputes txtReverso from the two reverse
    ''' readings with residue 0. CalculaRFConsumos runs afterwards whichever branch was taken.
    ''' </summary>
    Private Sub txtRFLeituraAnterior_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Refaturamento_Fatura_Final_Leitura_Anterior.Leave
        Dim clsAPI As New classAPIAnalizeProcessamentoFaturas

        clsAPI.frmVerifContaGBNovo = Me

        With eventSender
            .Text = VB6.Format(.Text, "###,###0")
        End With

        If eventSender.Name = "txt_Refaturamento_Fatura_Final_Leitura_Atual" Then

            ' All three values must pass IsNumeric before any CDbl runs. txtResiduo is not checked
            ' here and goes straight into CDbl.
            If IsNumeric(txt_Refaturamento_Fatura_Final_Leitura_Atual.Text) Then
                If IsNumeric(txt_Refaturamento_Fatura_Final_Leitura_Anterior.Text) Then
                    If IsNumeric(txt_Refaturamento_Fatura_Final_Constante.Text) Then
                        With txt_Refaturamento_Fatura_Final_Consumo
                            .Text = clsAPI.CalConsumoN(
                                    CDbl(txt_Refaturamento_Fatura_Final_Leitura_Anterior.Text),
                                    CDbl(txt_Refaturamento_Fatura_Final_Leitura_Atual.Text),
                                    CDbl(txt_Refaturamento_Fatura_Final_Constante.Text),
                                    CShort(0),
                                    "",
                                    "",
                                    "",
                                    CInt(0),
                                    CInt(0),
                                    CDbl(txtResiduo.Text),
                                    , CInt(False))

                        End With
                    End If
                End If
            End If

        Else

            ' The reverse readings are checked with IsNumeric, but the constant is taken from the
            ' rebilling constant box, so all reverse consumptions share that constant.
            If IsNumeric(txtLeitAtualReverso.Text) Then
                If IsNumeric(txtLeitAntReverso.Text) Then
                    If IsNumeric(txt_Refaturamento_Fatura_Final_Constante.Text) Then
                        With txtReverso
                            .Text = clsAPI.CalConsumoN(
                                    CDbl(txtLeitAntReverso.Text),
                                    CDbl(txtLeitAtualReverso.Text),
                                    CDbl(txt_Refaturamento_Fatura_Final_Constante.Text),
                                    CShort(0),
                                    "",
                                    "",
                                    "",
                                    CInt(0),
                                    CInt(0),
                                    CDbl(0),
                                    , CInt(False))

                        End With
                    End If
                End If
            End If

        End If

        ' Called after the consumption boxes are written, so the recalculation reads the values
        ' this handler has just computed.
        clsAPI.CalculaRFConsumos("FORM", "")

    End Sub
    ''' <summary>
    ''' Resets the current reading to its plain Double value, or 0 when not numeric, and selects it
    ''' for overwriting.
    ''' </summary>
    Private Sub txtRFLeituraAtual_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Refaturamento_Fatura_Final_Leitura_Atual.Enter
        With txt_Refaturamento_Fatura_Final_Leitura_Atual
            .Text = CDbl(IIf(IsNumeric(.Text), .Text, 0))
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub
    ''' <summary>
    ''' Same filter as the other reading boxes: digits, backspace and one comma, with '.' taken as
    ''' ','.
    ''' </summary>
    Private Sub txtRFLeituraAtual_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_Refaturamento_Fatura_Final_Leitura_Atual.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii <> 8 Then
            If KeyAscii < 48 Or KeyAscii > 57 Then
                If KeyAscii = 46 Then
                    KeyAscii = 44
                End If
                If KeyAscii <> 44 Then
                    KeyAscii = 0
                Else
                    If InStr(1, txt_Refaturamento_Fatura_Final_Leitura_Atual.Text, ",") > 0 Then
                        KeyAscii = 0
                    End If
                End If
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Formats the current reading, then recomputes Consumo when the three inputs are numeric.
    ''' Unlike the branch in the previous-reading handler, the residue falls back to 0 when
    ''' txtResiduo is not numeric. The recalculation then runs with the new consumption.
    ''' </summary>
    Private Sub txtRFLeituraAtual_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Refaturamento_Fatura_Final_Leitura_Atual.Leave
        Dim clsAPI As New classAPIAnalizeProcessamentoFaturas

        clsAPI.frmVerifContaGBNovo = Me

        With txt_Refaturamento_Fatura_Final_Leitura_Atual
            .Text = VB6.Format(.Text, "###,###0")
        End With

        If IsNumeric(txt_Refaturamento_Fatura_Final_Leitura_Atual.Text) Then

            If IsNumeric(txt_Refaturamento_Fatura_Final_Leitura_Anterior.Text) Then

                If IsNumeric(txt_Refaturamento_Fatura_Final_Constante.Text) Then

                    With txt_Refaturamento_Fatura_Final_Consumo
                        .Text = clsAPI.CalConsumoN(
                                CDbl(txt_Refaturamento_Fatura_Final_Leitura_Anterior.Text),
                                CDbl(txt_Refaturamento_Fatura_Final_Leitura_Atual.Text),
                                CDbl(txt_Refaturamento_Fatura_Final_Constante.Text),
                                CShort(0),
                                "",
                                "",
                                "",
                                CInt(0),
                                CInt(0),
                                CDbl(IIf(IsNumeric(txtResiduo.Text), txtResiduo.Text, 0)),
                                , CInt(False))
                    End With

                End If

            End If

        End If

        clsAPI.CalculaRFConsumos("FORM", "")

    End Sub

    ''' <summary>
    ''' Selects the zone text on entry; the Try shows the generic error box if selection throws.
    ''' </summary>
    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Faturamento_Normal_Individual_Zona.Enter
        Try
            With txt_Faturamento_Normal_Individual_Zona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch exc As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Digits and backspace only, as on the other book and zone boxes.
    ''' </summary>
    Private Sub txtZona_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_Faturamento_Normal_Individual_Zona.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch exc As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Pads the zone to three digits, so "12" becomes "012"; longer input is left whole.
    ''' </summary>
    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_Faturamento_Normal_Individual_Zona.Leave
        Try
            With txt_Faturamento_Normal_Individual_Zona
                .Text = VB6.Format(.Text, "000")
            End With
        Catch exc As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Treats the item whose text is "Todas as rotas" as a switch for the list. When that item is
    ''' clicked, the state of the item at index 1 is copied to items 1 through the last; index 0 is
    ''' never set by these loops. Unchecking any other item unchecks item 1. Setting Checked here
    ''' can raise ItemCheck again for the items being changed.
    ''' </summary>
    Private Sub lsvRotas_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs)

        Dim Itm As ListViewItem = lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.Items.Item(eventArgs.Index), I As Short

        With lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados
            If Itm.Text = "Todas as rotas" Then
                If .Items(1).Checked = True Then
                    For I = 1 To .Items.Count - 1
                        .Items(I).Checked = True
                    Next
                ElseIf .Items(1).Checked = False Then
                    For I = 1 To .Items.Count - 1
                        .Items(I).Checked = False
                    Next
                End If
            Else
                If Itm.Checked = False Then
                    .Items(1).Checked = False
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Builds a parenthesised, comma-separated list of quoted texts for every checked item, with
    ''' each single quote doubled. Example: checked "01" and "O'X" give " ( '01','O''X') ". The text
    ''' of a checked "Todas as rotas" item is included like any other.
    ''' </summary>
    Public Function BuscaFiltroSelRota() As String
        Dim I As Integer, strFiltro As String = ""
        With lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados
            If .Items.Count > 0 Then
                For I = 0 To .Items.Count - 1
                    If .Items(I).Checked Then
                        strFiltro = strFiltro & "'" & Replace(.Items(I).Text, "'", "''") & "',"
                    End If
                Next
            End If
        End With

        ' The trailing comma left by the loop is cut off with Left(len - 1). When nothing is
        ' checked the result is an empty string, so callers must handle an empty filter.
        If Len(Trim(strFiltro)) > 0 Then
            strFiltro = " ( " & Microsoft.VisualBasic.Left(strFiltro, Len(strFiltro) - 1) & ") "
        Else
            strFiltro = ""
        End If
        Return strFiltro
    End Function
    Public Sub MontaGradeCancDados()
    End Sub
#End Region

End Class
