' Event handlers and helper routines for the invoice printing form. Option buttons choose the
' selection mode through LigDesPorFatura, and the group buttons record the tariff group in
' istrGrupo. cmdOK_Click hands this form and a new frmEnvioFaturaEmail_v2 to a
' classAPIGerarFaturas object, then runs either Group A or Group B generation. When chkajuste is
' checked, it instead runs sAjustaFaturasSemCodBarra, which rewrites the barcode columns of NF
' rows one at a time. The remaining helpers set up the list views and the address filter combo.
' Most handlers catch every exception and show a generic error box, so a failure never propagates
' past the handler.
#Region "Options"
Option Strict Off
Option Explicit On
#End Region

Imports System.ComponentModel
Imports BarcodeLib
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports System.Security.Cryptography.X509Certificates
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmImpFaturas
    Inherits System.Windows.Forms.Form

#Region "Eventos CheckedChanged"

    ''' <summary>
    ''' Checked is read late-bound from the Object sender, which works because Option Strict is Off.
    ''' CheckedChanged also fires for the button being unchecked, so the test makes only the newly
    ''' checked button call LigDesPorFatura, once per switch.
    ''' </summary>
    Private Sub opbFaixa_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles opbFaixa.CheckedChanged
        Try
            If eventSender.Checked Then
                LigDesPorFatura()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as opbFaixa: only the newly checked button reconfigures the form through
    ''' LigDesPorFatura.
    ''' </summary>
    Private Sub opbFatura_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles opbFatura.CheckedChanged
        Try
            If eventSender.Checked Then
                LigDesPorFatura()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Records the group in the form field istrGrupo. cmdOK_Click, however, chooses between
    ''' GeraFaturaGrupoA and GeraFaturaGrupoB from opbGrupoA.Checked, not from this field.
    ''' </summary>
    Private Sub opbGrupoA_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles opbGrupoA.CheckedChanged
        Try
            If eventSender.Checked Then
                istrGrupo = "A"
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unchecking never clears istrGrupo, so the field always holds the group of the last button
    ''' that was checked.
    ''' </summary>
    Private Sub opbGrupoB_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles opbGrupoB.CheckedChanged
        Try
            If eventSender.Checked Then
                istrGrupo = "B"
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Besides switching the mode, this handler ties chkFaturaMobile to selection mode. The box is
    ''' enabled only while this button is checked, and it is reset to unchecked in both directions,
    ''' so a mobile choice never carries over into another mode.
    ''' </summary>
    Private Sub opbSelecao_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles opbSelecao.CheckedChanged
        Try
            If eventSender.Checked Then
                LigDesPorFatura()
            End If
            Me.chkFaturaMobile.Enabled = eventSender.Checked
            Me.chkFaturaMobile.Checked = False
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the other mode buttons: reconfigure only when this button becomes checked.
    ''' </summary>
    Private Sub opbZLC_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles opbZLC.CheckedChanged
        Try
            If eventSender.Checked Then
                LigDesPorFatura()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " Eventos txt Enter "

    ''' <summary>
    ''' Selecting the whole text on focus lets the user overwrite the number by typing; with empty
    ''' text, Len gives 0 and nothing is selected.
    ''' </summary>
    Private Sub txtNumNfFim_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumNfFim.Enter
        Try
            With Me.txtNumNfFim
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same select-all-on-enter behaviour as txtNumNfFim.
    ''' </summary>
    Private Sub txtNumNfIni_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumNfIni.Enter
        Try
            With Me.txtNumNfIni
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same select-all-on-enter behaviour for the single invoice number box.
    ''' </summary>
    Private Sub txtNumNf_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtNumNf.Enter
        Try
            With txtNumNf
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Eventos Check State Changed"

    ''' <summary>
    ''' All three controls are enabled only when the state is exactly Checked, so Indeterminate
    ''' counts as off. IIf returns Object, and it is converted to Boolean late-bound.
    ''' </summary>
    Private Sub chkOpcional_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOpcional.CheckStateChanged
        Try
            With chkOpcional
                dtpAnoMesIni.Enabled = IIf(.CheckState = CheckState.Checked, True, False)
                dtpAnoMesFim.Enabled = IIf(.CheckState = CheckState.Checked, True, False)
                chkVerificaCriaTempItemFatura.Enabled =
IIf(.CheckState = CheckState.Checked, True, False)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Wired to the event but empty, so changing this box has no immediate effect on the form.
    ''' </summary>
    Private Sub chkSomenteMGDistribuida_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles chkSomenteMGDistribuida.CheckStateChanged


    End Sub

    ''' <summary>
    ''' Also empty; the box's state takes effect only where other code reads it.
    ''' </summary>
    Private Sub chkSomenteMicroGeracao_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles chkSomenteMicroGeracao.CheckStateChanged

    End Sub

#End Region

#Region "Eventos click"

    ''' <summary>
    ''' Closing goes through lClose, which clears temporary data only if Close throws.
    ''' </summary>
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Either generates invoices for the chosen group or, when chkajuste is checked, runs the
    ''' barcode adjustment instead. The cursor is reset on every exit path: normal end, early Exit
    ''' Sub and the Catch block.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' A new API object and a new email form are created on every click. The email form is
        ' given to the API along with this form, so each run starts from fresh state.
        Dim oAPI As New classAPIGerarFaturas()
        Dim fForm As New frmEnvioFaturaEmail_v2()
        Dim strUF As String
        Try
            Me.Cursor = Cursors.WaitCursor

            If Not chkajuste.Checked Then

                ' Debt settlement is switched off on the email form before it is handed to the
                ' API.
                fForm.chkQuitacaoDebito.Checked = False
                oAPI.frmEnvioFaturaEmail_v2 = fForm
                oAPI.frmImpFaturas = Me

                ' The message check applies only to reference months at or after the threshold in
                ' this comparison. Earlier months skip straight to generation.
                If Format(dtpMesAno.Value, "MM/yyyy") >= CDate("01/2025") Then

                    ' An empty result from fRetornaMensagem means no print message is registered
                    ' for that month. The user is told and generation is aborted; the cursor must
                    ' be reset here because Exit Sub skips the reset further down.
                    If fRetornaMensagem(Format(Me.dtpMesAno.Value, "MM/yyyy")) = "" Then
                        MsgBox("Favor cadastrar a mensagem que será impressa na fatura conforme o Mês \ Ano informado!", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "Aviso")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If

                End If
                If opbGrupoA.Checked Then
                    ' Runs in "FORM" mode with blank and zero values for every other argument.
                    ' GeraFaturaGrupoB takes 13 arguments against the 15 passed here.
                    Call oAPI.GeraFaturaGrupoA("FORM", String.Empty, String.Empty, String.Empty, 0, String.Empty, 0, 0, "", 0, "", "", "", "", False)
                Else
                    Call oAPI.GeraFaturaGrupoB("FORM", String.Empty, String.Empty, String.Empty, 0, String.Empty, 0, 0, "", "", "", "", False)
                End If
                Me.Cursor = Cursors.Default
            Else  'Função adicionada para arrumar os arquivitos inconsistentes
                ' Adjustment path: no generation runs, only the barcode rewrite of the NF rows
                ' picked by sAjustaFaturasSemCodBarra.
                sAjustaFaturasSemCodBarra()
                Me.Cursor = Cursors.Default
            End If

        Catch ex As Exception
            ' Restores the cursor before the message so the form is not left showing the wait
            ' cursor after a failure.
            Me.Cursor = Cursors.Default
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the lists through CarregaListas, clears the status label, and then pumps messages so
    ''' the cleared label repaints at once.
    ''' </summary>
    Private Sub cmdSelecionar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelecionar.Click
        Try
            CarregaListas()
            lblInfo.Text = String.Empty
            Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' frmMsgFaturas receives this form through SetaMsgFaturas before it is shown. Style 0 in
    ''' VB6.ShowForm opens it modeless, so this handler returns at once.
    ''' </summary>
    Private Sub cmdMensagem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMensagem.Click
        Try
            Call frmMsgFaturas.SetaMsgFaturas(Me)
            Call VB6.ShowForm(frmMsgFaturas, 0, Nothing)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Eventos KeyPress"

    ''' <summary>
    ''' Enter is passed to TabEnter together with KeyAscii, and Esc closes the form directly rather
    ''' than through lClose. KeyChar is then rebuilt from KeyAscii, so if it has been set to 0 the
    ''' keystroke is marked handled and swallowed.
    ''' </summary>
    Private Sub frmImpFaturas_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            Select Case KeyAscii
                Case 13 : TabEnter(KeyAscii, eventArgs) 'Enter
                Case 27 : Me.Close()
            End Select
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Selects NF rows with an empty or null flgst and a due date inside the fixed range in the
    ''' query, ordered by due date and invoice number. For each row it rebuilds the barcode through
    ''' MontaCodBarras and updates that row. The update writes whatever strCodBarra, intDigCodbarra
    ''' and strCodBarra_imagem hold after the call, together with the bank code.
    ''' </summary>
    Sub sAjustaFaturasSemCodBarra()

        Dim strSQL As String
        Dim dtb As DataTable
        Dim dblNumNota As Double
        Dim strMesAno As String
        Dim dblValorTotal As Double
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim strCodBarra As String
        Dim intDigCodbarra As Integer
        Dim strCodBarra_imagem As String
        Dim dtDATAVENC As Date
        Dim TotalLinhas As Integer
        Dim strNomeBanco As String
        ' Every processed row gets this same bank code, both for the bank name lookup and for
        ' banco_fatur in the update.
        Dim strBanco As String = "109"

        Dim strValorTotal As String

        Dim ent As New entidadeAtualizaBancoDados
        Dim rpo As New repositorioAtualizaBancoDados
        Dim ent2 As New entidadeAtualizaBancoDados
        Dim rpo2 As New repositorioAtualizaBancoDados

        ' The query text is built up piece by piece and sent as QUERY_NAME on the entity object.
        strSQL = ""
        strSQL = strSQL & "  SELECT * "
        strSQL = strSQL & "  FROM NF "
        strSQL = strSQL & "  WHERE (flgst = '' OR flgst IS NULL)"
        strSQL = strSQL & "  AND datavenc BETWEEN '2022-12-01' AND '2023-06-30'"
        strSQL = strSQL & "  ORDER BY datavenc, numnf "

        Try
            ent.QUERY_NAME = strSQL
            dtb = rpo.Consultar(ent)

            ' With zero rows the routine ends quietly: no progress bar and no message.
            TotalLinhas = dtb.Rows.Count()

            If TotalLinhas > 0 Then

                'Atualiza a ProgressBar
                Call BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, dtb.Rows.Count, "")

                ' The progress bar was initialised with the total row count above and advances by
                ' one after each row's update.
                For Each item As DataRow In dtb.Rows

                    ' Each null column falls back to a default, 0 for numbers and "" for text, so
                    ' MontaCodBarras never receives DBNull.
                    dblNumNota = IIf(IsDBNull(item("numnf")), 0, item("numnf"))
                    strMesAno = IIf(IsDBNull(item("mesano")), "", item("mesano"))
                    dblValorTotal = IIf(IsDBNull(item("valortot")), 0, item("valortot"))
                    strZona = IIf(IsDBNull(item("zona")), "", item("zona"))
                    strLivro = IIf(IsDBNull(item("livro")), "", item("livro"))
                    strConta = IIf(IsDBNull(item("conta")), "", item("conta"))
                    strCodBarra = IIf(IsDBNull(item("codbarra")), "", item("codbarra"))
                    intDigCodbarra = IIf(IsDBNull(item("dvcodbarra")), 0, item("dvcodbarra"))
                    ' A null due date is replaced by a fixed sentinel, parsed from a string
                    ' because Option Strict is Off.
                    dtDATAVENC = IIf(IsDBNull(item("DATAVENC")), "1900-01-01", item("DATAVENC"))
                    ' A null image value defaults to the number 0, which ends up as the string "0"
                    ' in strCodBarra_imagem.
                    strCodBarra_imagem = IIf(IsDBNull(item("codbarra_imagem")), 0, item("codbarra_imagem"))
                    strBanco = strBanco

                    'Pegar o banco da entidade
                    strNomeBanco = fRetornaBancoImpFat(IIf(strBanco = "", 0, CLng(strBanco)))

                    'Montar o código de barras
                    Call MontaCodBarras(dblNumNota,
                                        strMesAno,
                                        dblValorTotal,
                                        strZona,
                                        strLivro,
                                        strConta, strCodBarra,
                                        intDigCodbarra, dtDATAVENC, strCodBarra_imagem, strNomeBanco)

                    'gravar a digito do código de barra
                    strValorTotal = intDigCodbarra

                    strSQL = ""
                    ' The new values are concatenated straight into the UPDATE text. The row is
                    ' matched by numnf, converted from Double with CStr, so every row sharing that
                    ' number is updated.
                    strSQL = strSQL & " Update nf SET codbarra = '" & strCodBarra & "', dvcodbarra = '" & strValorTotal & "', codbarra_imagem = '" & strCodBarra_imagem & "', banco_fatur = '" & strBanco & "' WHERE numnf = " & CStr(dblNumNota) & " "

                    ent2.QUERY_NAME = strSQL
                    ' One statement is executed per row, so an exception midway leaves earlier
                    ' rows already updated and stops the loop at the failing row.
                    rpo2.Execute(ent2)

                    'Atualiza a ProgressBar
                    Call BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, "")

                Next

            End If


        Catch ex As Exception
            ' Err.Description reflects the caught exception, so the message names the failure and
            ' this routine.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sAjustaFaturasSemCodBarra" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

#Region "Rotina de Fechamento do Formulário"

    ''' <summary>
    ''' On a normal close nothing else happens here. Only if Close throws are the temporary records
    ''' of strUsuarioGeradorFatura deleted before the error is shown.
    ''' </summary>
    Private Sub lClose()

        Dim oAPI As New classAPIGerarFaturas()

        Try
            Me.Close()
        Catch Exc As System.Exception
            oAPI.lDeleteTempAll(strUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Seleciona Faturas Por Rota"

    ''' <summary>
    ''' Clearing first means repeated calls leave exactly the six fixed entries, in the same order
    ''' each time.
    ''' </summary>
    Private Sub PreencherComboBox()

        Dim oAPI As New classAPIGerarFaturas()

        Try
            ''' Preenche a ComboBox ou qualquer outro controle necessário

            cmbFilterEndereco.Items.Clear()
            cmbFilterEndereco.Items.Add("Ambos")
            cmbFilterEndereco.Items.Add("Endereço Entrega")
            cmbFilterEndereco.Items.Add("Endereço UC")
            cmbFilterEndereco.Items.Add("Correio")
            cmbFilterEndereco.Items.Add("Empresa")
            cmbFilterEndereco.Items.Add("Prefeitura/Outros")

        Catch Exc As System.Exception
            ' On failure, this helper also removes the current user's temporary data before
            ' reporting the error.
            oAPI.lDeleteTempAll(strUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherComboBox" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Inicia Listas de Visão"

    ''' <summary>
    ''' Each list is emptied of items and columns. Because Columns.Count is then 0, the Count check
    ''' always passes and exactly one column is added.
    ''' </summary>
    Private Sub IniciaListaVisao()

        Dim oAPI As New classAPIGerarFaturas()

        Try
            'Seleção do GROUPBOX ROTA '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            With lvsRota
                .Items.Clear()
                .Columns.Clear()
                If .Columns.Count <= 1 Then
                    ' TwipsToPixelsX converts the 3100-twip width to pixels for the current
                    ' display.
                    .Columns.Add(String.Empty, "Rotas", CInt(TwipsToPixelsX(3100)))
                End If
            End With

            'Seleção do GROUPBOX VENCIMENTO '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            With lvsVenc
                .Items.Clear()
                .Columns.Clear()
                If .Columns.Count <= 1 Then
                    .Columns.Add(String.Empty, "Vencimentos", CInt(TwipsToPixelsX(3100)))
                End If
            End With

            'Seleção do GROUPBOX GRUPOS DE TARIFAS E OUTROS '''''''''''''''''''''''''''''''''''''''''
            With lvsTarifas
                .Items.Clear()
                .Columns.Clear()
                If .Columns.Count <= 1 Then
                    .Columns.Add(String.Empty, "Grupos", CInt(TwipsToPixelsX(3100)))
                End If
            End With


        Catch Exc As System.Exception
            oAPI.lDeleteTempAll(strUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: IniciaListaVisao" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Carrega Classes"

    ''' <summary>
    ''' Fills lsvClasses with twelve consumer classes. Each has a zero-width second column holding a
    ''' SQL condition fragment that starts with an operator, so it can follow a column name. For
    ''' example, "Comercial" carries " BETWEEN '4000' AND '4999'".
    ''' </summary>
    Private Sub CarregaClasses(ByRef alsvAuxiliar As ListView)

        Dim strUF As String
        Dim uaa As String

        Dim oAPI As New classAPIGerarFaturas()

        Try
            'Seleção do GROUPBOX CLASSE '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            With lsvClasses
                ' Items are cleared but columns are not. The Count check keeps a second call from
                ' adding duplicate columns, and the cleared items keep the indexes 0 to 11 below
                ' in step with the items just added.
                .Items.Clear()
                If .Columns.Count <= 1 Then
                    .Columns.Add(String.Empty, "Descrição", CInt(TwipsToPixelsX(3100)))
                    .Columns.Add(String.Empty, "Condição1", CInt(TwipsToPixelsX(0)))
                End If

                ' "Marcar Todas" covers the full '0000' to '9999' range, so it includes every
                ' other class range listed here.
                .Items.Add("Marcar Todas")
                .Items.Item(0).SubItems.Add(" BETWEEN '0000' AND '9999'")

                .Items.Add("Residencial")
                .Items.Item(1).SubItems.Add(" = '9101'")

                .Items.Add("Baixa Renda")
                .Items.Item(2).SubItems.Add(" BETWEEN '9102' AND '9106'")

                .Items.Add("Industrial")
                .Items.Item(3).SubItems.Add(" BETWEEN '0000' AND '3999'")

                .Items.Add("Comercial")
                .Items.Item(4).SubItems.Add(" BETWEEN '4000' AND '4999'")

                .Items.Add("Rural")
                .Items.Item(5).SubItems.Add(" BETWEEN '5000' AND '5999'")

                .Items.Add("Poder Público Municipal")
                .Items.Item(6).SubItems.Add(" BETWEEN '6100' AND '6199'")

                .Items.Add("Poder Público Estadual")
                .Items.Item(7).SubItems.Add(" BETWEEN '6200' AND '6299'")

                .Items.Add("Poder Público Federal")
                .Items.Item(8).SubItems.Add(" BETWEEN '6300' AND '6399'")

                .Items.Add("Iluminação Pública")
                .Items.Item(9).SubItems.Add(" BETWEEN '6400' AND '6499'")

                .Items.Add("Serviço Púplico")
                .Items.Item(10).SubItems.Add(" BETWEEN '7000' AND '7999'")

                .Items.Add("Consumo Próprio")
                .Items.Item(11).SubItems.Add(" BETWEEN '8000' AND '8999'")

                ' Every class starts checked.
                CheckAllListView(lsvClasses, True)
            End With

            ' Lets the refilled list repaint before control returns.
            Application.DoEvents()

        Catch Exc As System.Exception
            oAPI.lDeleteTempAll(strUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaClasses" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
