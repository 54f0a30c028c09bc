' Lets the user keep the ledger accounts (member and non-member, debit and credit) stored in
' contas_contabil for each service item, and exports a month's billing totals to an Excel sheet
' using those accounts. Picking a type in cmbTipo refills cmbClasse through sCarregaComboTipo.
' Picking an item then fills lblIdTipoServico and lblDescricaoTipoServico, which together are the
' key used to read, delete and insert the contas_contabil row. Export builds a grouped query over
' nf for the chosen month, copies its result into a work table named after the login, fills that
' table's accounts from contas_contabil, reads it back, writes four passes of lines to a worksheet
' and drops the table. The four masked account boxes share the mask read on load, and validation
' compares their lengths with it.
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Excel = Microsoft.Office.Interop.Excel

Public Class frmCadastroContasContabilizacao
    ''' <summary>
    ''' Mask read once on load. It formats all four account boxes, and its trimmed length is the
    ''' character count ValidarCampos requires of each box.
    ''' </summary>
    Dim vMascara As String

    ''' <summary>
    ''' Sets up the screen in order: mask first, then the type list, then focus. Any error is only
    ''' shown in a dialog, and the form stays open.
    ''' </summary>
    Private Sub frmCadastroContasContabilizacao_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' The same configured string drives both input formatting and the length check, so
            ' changing the configuration value changes both together.
            vMascara = GetConfig_2("conta.Mascara", Nothing, Nothing, "")

            ' The member and non-member boxes get the identical mask, so every stored account,
            ' whichever of the four it is, has the same shape.
            mskConta_NA_CREDITO.Mask = vMascara
            mskConta_NA_DEBITO.Mask = vMascara
            mskConta_A_CREDITO.Mask = vMascara
            mskConta_A_DEBITO.Mask = vMascara

            'CARREGA TIPO RECEITA (TP)
            sCarregaComboTipo("TP")

            ' Focus starts on the non-member debit box. From there, Enter in each box and combo
            ' moves on through the tab order.
            mskConta_NA_DEBITO.Focus()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmCadastroContasContabilizacao_Load" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnFechar_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Makes a value fit inside a single-quoted SQL literal by doubling each backslash and each
    ''' single quote. For example, it's becomes it''s and a\b becomes a\\b, and Nothing becomes an
    ''' empty string. The key labels, account texts and login pass through it before being quoted
    ''' into contas_contabil statements.
    ''' </summary>
    Private Function fEscapaSQL(ByVal vTexto As String) As String
        If vTexto Is Nothing Then Return ""
        Return vTexto.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Shows the stored accounts for the picked item. It derives the id from the item text, looks
    ''' up contas_contabil by that id plus the group in lblDescricaoTipoServico, and copies the four
    ''' account columns into the masked boxes.
    ''' </summary>
    Private Sub cmbClasse_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbClasse.SelectedIndexChanged
        Dim Query As String
        Dim dt As DataTable
        Dim dr As DataRow

        Dim ENT As New entidadeAtualizaBancoDados
        Dim BLL As New repositorioAtualizaBancoDados

        Try

            ' Items.Clear and Limpar both end up here with index -1. With nothing selected there
            ' is no key, so nothing is looked up and the boxes are left as they are.
            If cmbClasse.SelectedIndex = -1 Then
                Exit Sub
            End If

            ' Item data is attached by sCarregaCombo when an item is added. The fixed type 01 list
            ' adds its items without SetItemData in this form.
            lblCodigoPrincipal.Text = GetItemData(cmbClasse, cmbClasse.SelectedIndex)

            'id_tipo_servico
            lblIdTipoServico.Text = Trim(IIf(String.IsNullOrEmpty(cmbClasse.Text), " ", cmbClasse.Text)).Split("-")(0).ToString

            ' The id is the item text before its first hyphen, trimmed. '01 - Residencial Bx.
            ' Renda' gives '01', and a convênio item 'X - NAME' gives 'X'. With the group label,
            ' this id is the key btSalvar_Click deletes and inserts under, so the lookup must use
            ' the same two values.
            Query = ""
            Query = Query & "SELECT * FROM contas_contabil "
            Query = Query & "WHERE id_tipo_servico = '" & fEscapaSQL(Trim(lblIdTipoServico.Text)) & "' "
            Query = Query & "AND tabela_tipo_servico = '" & fEscapaSQL(Trim(lblDescricaoTipoServico.Text)) & "'"
            ' The whole statement travels in the entity's QUERY_NAME; BLL.Consultar returns the
            ' matching rows as a DataTable.
            ENT.QUERY_NAME = Query


            'CONSULTA TABELAS DO BANCO DE DADOS
            dt = BLL.Consultar(ENT)

            ' If more than one row matches, each one overwrites the boxes, so the last row read is
            ' what shows.
            If dt.Rows.Count > 0 Then
                For Each dr In dt.Rows
                    ' A null non-member account shows as '0', while a null member account below
                    ' shows as a single space. Either way the box then holds something the mask
                    ' must accept.
                    mskConta_NA_CREDITO.Text = IIf(IsDBNull(dr("conta_Nassociados_credito")), "0", dr("conta_Nassociados_credito"))
                    mskConta_NA_DEBITO.Text = IIf(IsDBNull(dr("conta_Nassociados_debito")), "0", dr("conta_Nassociados_debito"))
                    mskConta_A_CREDITO.Text = IIf(IsDBNull(dr("conta_associados_credito")), " ", dr("conta_associados_credito"))
                    mskConta_A_DEBITO.Text = IIf(IsDBNull(dr("conta_associados_debito")), " ", dr("conta_associados_debito"))
                Next
            Else
                ' With no stored row the boxes are emptied, so accounts from the previously picked
                ' item are neither shown nor saved under the new key.
                mskConta_NA_CREDITO.Text = ""
                mskConta_NA_DEBITO.Text = ""
                mskConta_A_CREDITO.Text = ""
                mskConta_A_DEBITO.Text = ""
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbClasse_SelectedIndexChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the whole screen. Deselecting both combos raises their SelectedIndexChanged handlers,
    ''' which do nothing at index -1. Then the boxes and the id labels are emptied.
    ''' lblDescricaoTipoServico keeps its value.
    ''' </summary>
    Private Sub Limpar()
        cmbClasse.SelectedIndex = -1
        cmbTipo.SelectedIndex = -1
        mskConta_NA_CREDITO.Text = ""
        mskConta_NA_DEBITO.Text = ""
        mskConta_A_CREDITO.Text = ""
        mskConta_A_DEBITO.Text = ""

        lblCodigoPrincipal.Text = ""
        lblIdTipoServico.Text = ""
        lblIdTipoServico.Text = ""

    End Sub

    ''' <summary>
    ''' Empties the boxes and id labels but leaves both combos alone. It is used when the type
    ''' changes and cmbClasse is about to be refilled.
    ''' </summary>
    Private Sub LimparCamposTexto()
        mskConta_NA_CREDITO.Text = ""
        mskConta_NA_DEBITO.Text = ""
        mskConta_A_CREDITO.Text = ""
        mskConta_A_DEBITO.Text = ""

        lblCodigoPrincipal.Text = ""
        lblIdTipoServico.Text = ""
        lblIdTipoServico.Text = ""

    End Sub

    ''' <summary>
    ''' Checks that a class is selected and that each of the four account boxes is filled to the
    ''' length of the mask. Every failure goes into a single message, and the result is True only
    ''' when nothing failed. vTem_Erro records whether a failure was already written: the first one
    ''' is added bare, and each later one gets a comma and a line break in front.
    ''' </summary>
    Private Function ValidarCampos()
        Try
            Dim vMensagemErro As String = String.Empty
            Dim vTem_Erro As Integer = 0
            ' Target length: a box passes only when its text, with hyphens removed, is exactly
            ' this long. With a nine-character mask, a nine-character text passes and a
            ' seven-character one fails.
            Dim nQtdDigitos As Integer = Me.vMascara.Trim.Length

            'CLASSE
            If cmbClasse.SelectedIndex = -1 Then
                If vTem_Erro = 1 Then
                    vMensagemErro = vMensagemErro & ", " & vbNewLine & "Classe"
                Else
                    vMensagemErro = vMensagemErro & "Classe"
                End If
                vTem_Erro = 1
            End If

            'CONTA NAO ASSOCIADO DEBITO
            If mskConta_NA_DEBITO.Text.Replace("-", "").Replace(",", "").Trim = "" Then
                If vTem_Erro = 1 Then
                    vMensagemErro = vMensagemErro & ", " & vbNewLine & "Conta Débito  - Não Associado"
                Else
                    vMensagemErro = vMensagemErro & "Conta Débito  - Não Associado"
                End If
                vTem_Erro = 1
            Else
                ' The length test removes hyphens only; commas and other characters still count
                ' toward the length.
                If Not mskConta_NA_DEBITO.Text.Replace("-", "").Length = nQtdDigitos Then
                    If vTem_Erro = 1 Then
                        vMensagemErro = vMensagemErro & ", " & vbNewLine & "Conta Débito  - Não Associado. Quant. de dígitos incorreta"
                    Else
                        vMensagemErro = vMensagemErro & "Conta Débito  - Não Associado. Quant. de dígitos incorreta"
                    End If
                    vTem_Erro = 1
                End If
            End If

            'CONTA NAO ASSOCIADO CREDITO
            If mskConta_NA_CREDITO.Text.Replace("-", "").Replace(",", "").Trim = "" Then
                If vTem_Erro = 1 Then
                    vMensagemErro = vMensagemErro & ", " & vbNewLine & "Conta Crédito - Não Associado"
                Else
                    vMensagemErro = vMensagemErro & "Conta Crédito - Não Associado"
                End If
                vTem_Erro = 1
            Else
                If Not mskConta_NA_CREDITO.Text.Replace("-", "").Length = nQtdDigitos Then
                    If vTem_Erro = 1 Then
                        vMensagemErro = vMensagemErro & ", " & vbNewLine & "Conta Crédito - Não Associado. Quant. de dígitos incorreta"
                    Else
                        vMensagemErro = vMensagemErro & "Conta Crédito - Não Associado. Quant. de dígitos incorreta"
                    End If
                    vTem_Erro = 1
                End If
            End If

            'CONTA ASSOCIADO DEBITO
            If mskConta_A_DEBITO.Text.Replace("-", "").Replace(",", "").Trim = "" Then
                If vTem_Erro = 1 Then
                    vMensagemErro = vMensagemErro & ", " & vbNewLine & "Conta Débito  - Associado"
                Else
                    vMensagemErro = vMensagemErro & "Conta Débito  - Associado"
                End If
                vTem_Erro = 1
            Else
                If Not mskConta_A_DEBITO.Text.Replace("-", "").Length = nQtdDigitos Then
                    If vTem_Erro = 1 Then
                        vMensagemErro = vMensagemErro & ", " & vbNewLine & "Conta Débito  - Associado. Quant. de dígitos incorreta"
                    Else
                        vMensagemErro = vMensagemErro & "Conta Débito -  Associado. Quant. de dígitos incorreta"
                    End If
                    vTem_Erro = 1
                End If
            End If

            'CONTA ASSOCIADO CREDITO
            If mskConta_A_CREDITO.Text.Replace("-", "").Replace(",", "").Trim = "" Then
                If vTem_Erro = 1 Then
                    vMensagemErro = vMensagemErro & ", " & vbNewLine & "Conta Crédito - Associado"
                Else
                    vMensagemErro = vMensagemErro & "Conta Crédito - Associado"
                End If
                vTem_Erro = 1
            Else
                If Not mskConta_A_CREDITO.Text.Replace("-", "").Length = nQtdDigitos Then
                    If vTem_Erro = 1 Then
                        vMensagemErro = vMensagemErro & ", " & vbNewLine & "Conta Crédito - Associado. Quant. de dígitos incorreta"
                    Else
                        vMensagemErro = vMensagemErro & "Conta Crédito - Associado. Quant. de dígitos incorreta"
                    End If
                    vTem_Erro = 1
                End If
            End If

            ' Any failure shows one dialog listing all of them and returns False, and
            ' btSalvar_Click then stops before any statement runs.
            If vTem_Erro = 1 Then
                MsgBox("Campos abaixo não foram preenchidos/ selecionados, não é possível prosseguir:" & vbNewLine & vbNewLine & vMensagemErro & ".", vbCritical, "Faturamento.Net")
                Me.Cursor = Cursors.Default
                Return (False)
            Else
                Return (True)
            End If

        Catch ex As Exception
            ' An exception while checking also counts as invalid, with no message shown.
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Enter in this box acts like Tab. The key is replaced with Chr(0) so the box does not process
    ''' it, and SendKeys moves focus to the next control in tab order. The other account boxes and
    ''' both combos repeat the same handling.
    ''' </summary>
    Private Sub mskConta_NA_DEBITO_KeyPress(sender As Object, e As KeyPressEventArgs) Handles mskConta_NA_DEBITO.KeyPress
        Try
            If e.KeyChar = Chr(13) Then
                e.KeyChar = Chr(0)
                SendKeys.Send("{TAB}")
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: mskConta_NA_DEBITO_KeyPress" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub mskConta_NA_CREDITO_KeyPress(sender As Object, e As KeyPressEventArgs) Handles mskConta_NA_CREDITO.KeyPress
        Try
            If e.KeyChar = Chr(13) Then
                e.KeyChar = Chr(0)
                SendKeys.Send("{TAB}")
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: mskConta_NA_CREDITO_KeyPress" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mskConta_A_DEBITO_KeyPress(sender As Object, e As KeyPressEventArgs) Handles mskConta_A_DEBITO.KeyPress
        Try
            If e.KeyChar = Chr(13) Then
                e.KeyChar = Chr(0)
                SendKeys.Send("{TAB}")
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: mskConta_A_DEBITO_KeyPress" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mskConta_A_CREDITO_KeyPress(sender As Object, e As KeyPressEventArgs) Handles mskConta_A_CREDITO.KeyPress
        Try
            If e.KeyChar = Chr(13) Then
                e.KeyChar = Chr(0)
                SendKeys.Send("{TAB}")
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: mskConta_A_DEBITO_KeyPress" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbTipo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbTipo.KeyPress
        Try
            If e.KeyChar = Chr(13) Then
                e.KeyChar = Chr(0)
                SendKeys.Send("{TAB}")
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbTipo_KeyPress" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbClasse_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbClasse.KeyPress
        Try
            If e.KeyChar = Chr(13) Then
                e.KeyChar = Chr(0)
                SendKeys.Send("{TAB}")
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbClasse_KeyPress" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Changing the type empties cmbClasse and the boxes before reloading, because sCarregaCombo
    ''' only appends items and would otherwise mix two groups.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        Try
            'Carrega Combo de Classes
            If cmbTipo.SelectedIndex <> -1 Then

                ' Clearing the items drops the selected index to -1, which raises
                ' cmbClasse_SelectedIndexChanged; that handler exits without a lookup.
                cmbClasse.Items.Clear()

                'LIMPA COMPONENTES NA TELA
                Call LimparCamposTexto()

                ' The first two characters of the type text are its code: '05 - Encargos
                ' Financeiros' gives '05'.
                sCarregaComboTipo(Microsoft.VisualBasic.Left(cmbTipo.Text, 2))
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbTipo_SelectedIndexChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills a combo according to a two-character code. 'TP' fills cmbTipo with the ten types.
    ''' Codes '01' to '10' fill cmbClasse, either from a fixed list or from a query, and set
    ''' lblDescricaoTipoServico to the group name stored as tabela_tipo_servico. Any other code
    ''' returns without changing anything.
    ''' </summary>
    Private Sub sCarregaComboTipo(ByVal strTipo As String)
        Dim sSQL As String

        Try
            ' Fixed list. Each text starts with the same two-digit code that RetornaSQLExportacao
            ' produces as cod_classe. That shared code is how the export later matches nf totals
            ' to the accounts saved for these items.
            If strTipo = "01" Then
                cmbClasse.Items.Clear()

                ' The order and codes here must stay in step with the class CASE in
                ' RetornaSQLExportacao; a code added on one side only is never matched on the
                ' other.
                cmbClasse.Items.Add("01 - Residencial Bx. Renda")
                cmbClasse.Items.Add("02 - Residencial Normal")
                cmbClasse.Items.Add("03 - Consumidor Livre")
                cmbClasse.Items.Add("04 - Industrial")
                cmbClasse.Items.Add("05 - Comercial")
                cmbClasse.Items.Add("06 - Rural Irrigacao/Aquicultura")
                cmbClasse.Items.Add("07 - Rural")
                cmbClasse.Items.Add("08 - Poder Público Municipal")
                cmbClasse.Items.Add("09 - Poder Público Estadual")
                cmbClasse.Items.Add("10 - Poder Público Federal")
                cmbClasse.Items.Add("11 - Iluminação Pública")
                cmbClasse.Items.Add("12 - Água, Esgoto e Saneamento")
                cmbClasse.Items.Add("13 - Consumo Próprio")

                ' 'CLASSE' is also the group btSalvar_Click tests before adding codclas to the
                ' insert.
                lblDescricaoTipoServico.Text = "CLASSE"

            ElseIf strTipo = "02" Then
                'CONVENIOS
                sSQL = "Select c.id As codigo, "
                ' Item text is 'convenio - NAME', so the id taken before the hyphen is the
                ' convenio value, while the item data holds the row's id.
                sSQL = sSQL & "Concat(c.convenio, ' - ', Upper(Ltrim(Rtrim(co.nome)))) as descricao "
                sSQL = sSQL & "FROM `convenios` c "
                sSQL = sSQL & "INNER JOIN `consum` co ON c.cons_id = co.consreg "
                sSQL = sSQL & "ORDER BY Upper(Ltrim(Rtrim(co.nome)))"

                ' cmbClasse was already cleared by the caller, so the query's rows become the
                ' entire list.
                sCarregaCombo(sSQL, cmbClasse, False)
                lblDescricaoTipoServico.Text = "CONVENIOS"
            ElseIf strTipo = "03" Then
                'DEVOLUCOES --> "CODIGOS"
                sSQL = "SELECT ROW_NUMBER() OVER (ORDER BY num) AS codigo, "
                ' In the codigos groups the item data is only a row position from ROW_NUMBER,
                ' counted separately in each SELECT of the union. The key that gets saved is the
                ' num before the hyphen in the text. The extra descri column exists for sorting.
                sSQL = sSQL & "Concat(num, ' - ', Upper(Ltrim(Rtrim(descri)))) as descricao, descri "
                sSQL = sSQL & "FROM `codigos` "
                sSQL = sSQL & "WHERE descri Like 'DEV%' "
                ' UNION drops rows that come out identical in both branches. The final ORDER BY
                ' applies to the combined result.
                sSQL = sSQL & "UNION "
                sSQL = sSQL & "SELECT ROW_NUMBER() OVER (ORDER BY num) AS codigo, "
                sSQL = sSQL & "Concat(num, ' - ', Upper(Ltrim(Rtrim(descri)))) as descricao, descri "
                sSQL = sSQL & "FROM `codigos` "
                sSQL = sSQL & "WHERE num in ('9070000076','9070000009','9070000100','9070000082','9070000041') "
                sSQL = sSQL & "ORDER BY descri"

                sCarregaCombo(sSQL, cmbClasse, False)
                ' Devoluções, Diversos, Encargos, Subsidios and Taxados all set the group
                ' 'CODIGOS'. An account saved for a given num under one of them is the same
                ' contas_contabil row under the others.
                lblDescricaoTipoServico.Text = "CODIGOS"

            ElseIf strTipo = "04" Then
                'DIVERSOS--> "CODIGOS"

                sSQL = "SELECT ROW_NUMBER() OVER (ORDER BY num) AS codigo, "
                sSQL = sSQL & "Concat(num, ' - ', Upper(Ltrim(Rtrim(descri)))) as descricao "
                sSQL = sSQL & "FROM `codigos` "
                ' Only the listed num values are offered; each becomes 'num - DESCRIPTION' in the
                ' list.
                sSQL = sSQL & "WHERE num in ('9070000076', '9070000009', '9070000084', '9070000067', '9070000100', '9070000082', '9070000041', '9070000061', '9070000066') "
                sSQL = sSQL & "ORDER BY descri"

                sCarregaCombo(sSQL, cmbClasse, False)
                lblDescricaoTipoServico.Text = "CODIGOS"

            ElseIf strTipo = "05" Then
                'ENCARGOS FINANCEIROS -->"CODIGOS"

                sSQL = "SELECT ROW_NUMBER() OVER (ORDER BY num) AS codigo, "
                sSQL = sSQL & "Concat(num, ' - ', Upper(Ltrim(Rtrim(descri)))) as descricao, descri "
                sSQL = sSQL & "FROM `codigos` "
                ' Three prefix filters on the description are joined, so any code whose
                ' description starts with one of the three prefixes is listed.
                sSQL = sSQL & "WHERE descri Like 'MULTA%' "
                sSQL = sSQL & "UNION "
                sSQL = sSQL & "SELECT ROW_NUMBER() OVER (ORDER BY num) AS codigo, "
                sSQL = sSQL & "Concat(num, ' - ', Upper(Ltrim(Rtrim(descri)))) as descricao, descri "
                sSQL = sSQL & "FROM `codigos` "
                sSQL = sSQL & "WHERE descri Like 'JUROS%' "
                sSQL = sSQL & "UNION "
                sSQL = sSQL & "SELECT ROW_NUMBER() OVER (ORDER BY num) AS codigo, "
                sSQL = sSQL & "Concat(num, ' - ', Upper(Ltrim(Rtrim(descri)))) as descricao, descri "
                sSQL = sSQL & "FROM `codigos` "
                sSQL = sSQL & "WHERE descri Like 'CORRE%' "
                sSQL = sSQL & "ORDER BY descri"

                sCarregaCombo(sSQL, cmbClasse, False)
                lblDescricaoTipoServico.Text = "CODIGOS"
            ElseIf strTipo = "06" Then
                'GD I --> "CLASSES"
                sSQL = "SELECT id AS codigo, "
                ' The id is padded to four digits: id 7 gives '0007 - NAME', so the saved key is
                ' '0007'.
                sSQL = sSQL & "Concat(Right(Concat('0000', id), 4), ' - ', Upper(Ltrim(Rtrim(descricao)))) as descricao, "
                sSQL = sSQL & "descricao as descri "
                sSQL = sSQL & "FROM `classes` "
                sSQL = sSQL & "WHERE situacao = 'Ativo' "
                sSQL = sSQL & "ORDER BY descri"

                sCarregaCombo(sSQL, cmbClasse, False)
                lblDescricaoTipoServico.Text = "CLASSES"
            ElseIf strTipo = "07" Then

                'GD II--> "CLASSES"
                sSQL = "SELECT id AS codigo, "
                ' GD I, GD II and Livre run the same query and set the same group. An item saved
                ' under one of them is therefore the same contas_contabil row under the other two.
                sSQL = sSQL & "Concat(Right(Concat('0000', id), 4), ' - ', Upper(Ltrim(Rtrim(descricao)))) as descricao, "
                sSQL = sSQL & "descricao as descri "
                sSQL = sSQL & "FROM `classes` "
                sSQL = sSQL & "WHERE situacao = 'Ativo' "
                sSQL = sSQL & "ORDER BY descri"

                sCarregaCombo(sSQL, cmbClasse, False)
                lblDescricaoTipoServico.Text = "CLASSES"
            ElseIf strTipo = "08" Then

                'LIVRE--> "CLASSES"
                sSQL = "SELECT id AS codigo, "
                sSQL = sSQL & "Concat(Right(Concat('0000', id), 4), ' - ', Upper(Ltrim(Rtrim(descricao)))) as descricao, "
                sSQL = sSQL & "descricao as descri "
                sSQL = sSQL & "FROM `classes` "
                sSQL = sSQL & "WHERE situacao = 'Ativo' "
                sSQL = sSQL & "ORDER BY descri"

                sCarregaCombo(sSQL, cmbClasse, False)
                lblDescricaoTipoServico.Text = "CLASSES"
            ElseIf strTipo = "09" Then

                'SUBSIDIOS--> "CODIGOS"
                sSQL = "SELECT ROW_NUMBER() OVER (ORDER BY num) AS codigo, "
                sSQL = sSQL & "Concat(num, ' - ', Upper(Ltrim(Rtrim(descri)))) as descricao, descri "
                sSQL = sSQL & "FROM `codigos` "
                ' Fixed num list for this type; the text keeps the num in front so the key can be
                ' cut from it.
                sSQL = sSQL & "WHERE num in ('9070000001','9070000002','9070000008','9070000009','9070000087', '9070000091') "
                sSQL = sSQL & "ORDER BY descri"

                sCarregaCombo(sSQL, cmbClasse, False)
                lblDescricaoTipoServico.Text = "CODIGOS"
            ElseIf strTipo = "10" Then

                'TAXADOS--> "CODIGOS"
                sSQL = "SELECT ROW_NUMBER() OVER (ORDER BY num) AS codigo, "
                sSQL = sSQL & "CONCAT(num, ' - ', Upper(Ltrim(Rtrim(descri)))) as descricao, descri "
                sSQL = sSQL & "FROM `codigos` "
                sSQL = sSQL & "WHERE num in ('9040000011','9040000012','9040000013','9040000013','9040000021','9040000022','9040000023','9040000031','9040000041','9040000042','9040000043','9040000044','9040000061','9040000062','9040000063','9040000064','9040000111','9040000112','9040000113','9040000114','9040000121','9040000122','9040000123','9040000124','9040000161','9040000162','9040000163','9040000164') "
                sSQL = sSQL & "ORDER BY descri"

                sCarregaCombo(sSQL, cmbClasse, False)
                lblDescricaoTipoServico.Text = "CODIGOS"

            ElseIf strTipo = "TP" Then
                ' The type list is rebuilt from scratch, so calling this with 'TP' again does not
                ' duplicate entries.
                cmbTipo.Items.Clear()

                ' Format(1, "00") gives '01', so every type text starts with the two-digit code
                ' that cmbTipo_SelectedIndexChanged cuts off.
                cmbTipo.Items.Add(Format(1, "00") & " - Classes")
                cmbTipo.Items.Add(Format(2, "00") & " - Convênios")
                cmbTipo.Items.Add(Format(3, "00") & " - Devoluções")
                cmbTipo.Items.Add(Format(4, "00") & " - Diversos")
                cmbTipo.Items.Add(Format(5, "00") & " - Encargos Financeiros")
                cmbTipo.Items.Add(Format(6, "00") & " - GD I")
                cmbTipo.Items.Add(Format(7, "00") & " - GD II")
                cmbTipo.Items.Add(Format(8, "00") & " - Livre")
                cmbTipo.Items.Add(Format(9, "00") & " - Subsidios")
                cmbTipo.Items.Add(Format(10, "00") & " - Taxados")

            Else
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCarregaTipoReceita" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the given SELECT and appends one item per row from its Descricao column, attaching its
    ''' Codigo as item data at that item's index. It never clears the combo, so callers clear first.
    ''' The query must return columns named Descricao and Codigo.
    ''' </summary>
    Sub sCarregaCombo(ByVal sSQL As String, ByVal oCombo As ComboBox, Optional ByVal bSelecione As Boolean = False)
        'Rotina que, dada uma SQL e um combo, carrega o item + o registro "Selecione"
        Dim i As Long, sDescricao As String
        Dim vID As Long
        Dim Qry As String

        Dim ENT As New entidadeAtualizaBancoDados
        Dim BLL As New repositorioAtualizaBancoDados
        Dim dt As DataTable

        Dim dr As DataRow
        Dim dc As DataColumn

        Try

            Qry = sSQL
            ENT.QUERY_NAME = Qry
            dt = BLL.Consultar(ENT)

            If dt.Rows.Count > 0 Then
                ' Every call in this form passes False, so no 'Selecione' entry is added here.
                If bSelecione = True Then
                    oCombo.Items.Add("Selecione")
                End If

                For Each dr In dt.Rows
                    ' A null description shows as 'indefinido' and a null code becomes 0.
                    sDescricao = Trim(IIf(IsDBNull(dr("Descricao")), "indefinido", dr("Descricao")))
                    vID = IIf(IsDBNull(dr("Codigo")), 0, dr("Codigo"))

                    oCombo.Items.Add(sDescricao)
                    ' Items.Count - 1 is the index just added, which pairs the code with its own
                    ' text.
                    Call SetItemData(oCombo, oCombo.Items.Count - 1, vID)

                Next
            Else
                ' When there are no rows one item is still added, '000 - indefinido' with data 0.
                ' Picking it gives the key '000'.
                oCombo.Items.Add("000 - indefinido")
                Call SetItemData(oCombo, oCombo.Items.Count - 1, 0)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCarregaComboGeral" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the four accounts for the selected item. It deletes any contas_contabil row with the
    ''' same id and group, then inserts a new one, so saving through this screen leaves one row per
    ''' key.
    ''' </summary>
    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click
        Dim dt As DataTable

        Dim ENT As New entidadeAtualizaBancoDados
        Dim BLL As New repositorioAtualizaBancoDados
        Dim strSQL As String = String.Empty

        Try

            ' Validation runs before the key check, so missing fields are reported first.
            If ValidarCampos() = False Then
                Exit Sub
            End If

            ' Both parts of the key are required. lblIdTipoServico is filled only when a cmbClasse
            ' item is picked, and lblDescricaoTipoServico only when a type list is loaded.
            If lblIdTipoServico.Text = "" Or lblDescricaoTipoServico.Text = "" Then
                MsgBox("Tipo de serviço não localizado, não é possível prosseguir.", vbCritical, "Faturamento.Net")
                Exit Sub
            End If

            strSQL = ""
            ' The delete and the insert are separate Execute calls that use the same key, and they
            ' run in this order.
            strSQL = strSQL & "DELETE FROM contas_contabil " & vbNewLine
            strSQL = strSQL & "WHERE id_tipo_servico = '" & fEscapaSQL(Trim(lblIdTipoServico.Text)) & "' " & vbNewLine
            strSQL = strSQL & "AND tabela_tipo_servico = '" & fEscapaSQL(Trim(lblDescricaoTipoServico.Text)) & "'" & vbNewLine
            ENT.QUERY_NAME = strSQL
            'CONSULTA TABELAS DO BANCO DE DADOS
            BLL.Execute(ENT)

            strSQL = ""
            strSQL = strSQL & "INSERT INTO contas_contabil SET" & vbNewLine
            ' The key values are trimmed exactly as in the lookup, so the row written is the one
            ' cmbClasse_SelectedIndexChanged will find.
            strSQL = strSQL & "  id_tipo_servico = '" & fEscapaSQL(Trim(lblIdTipoServico.Text)) & "'" & vbNewLine
            strSQL = strSQL & ", tabela_tipo_servico = '" & fEscapaSQL(Trim(lblDescricaoTipoServico.Text)) & "'" & vbNewLine
            ' Commas in the account text become dots before storing. An empty box would be turned
            ' into a single space and then trimmed back to an empty string.
            strSQL = strSQL & ", conta_associados_debito = '" & fEscapaSQL(Trim(IIf(String.IsNullOrEmpty(mskConta_A_DEBITO.Text), " ", Replace(mskConta_A_DEBITO.Text, ",", ".")))) & "'" & vbNewLine
            strSQL = strSQL & ", conta_associados_credito = '" & fEscapaSQL(Trim(IIf(String.IsNullOrEmpty(mskConta_A_CREDITO.Text), " ", Replace(mskConta_A_CREDITO.Text, ",", ".")))) & "'" & vbNewLine
            strSQL = strSQL & ", conta_Nassociados_debito = '" & fEscapaSQL(Trim(IIf(String.IsNullOrEmpty(mskConta_NA_DEBITO.Text), " ", Replace(mskConta_NA_DEBITO.Text, ",", ".")))) & "'" & vbNewLine
            strSQL = strSQL & ", conta_Nassociados_credito = '" & fEscapaSQL(Trim(IIf(String.IsNullOrEmpty(mskConta_NA_CREDITO.Text), " ", Replace(mskConta_NA_CREDITO.Text, ",", ".")))) & "'" & vbNewLine
            ' Only the day is stored, written as yyyy-MM-dd.
            strSQL = strSQL & ", data_cadastro = '" & Format(Now(), "yyyy-MM-dd") & "'" & vbNewLine
            ' The login of the current user goes into each saved row through the same quoting as
            ' the other values.
            strSQL = strSQL & ", login = '" & fEscapaSQL(vUsuario.LOGIN) & "' " & vbNewLine

            ' Only the fixed class group gets codclas. The item's two-digit code selects the
            ' value, and each value is one that RetornaSQLExportacao classifies into the same
            ' class. For example, '01' gets '9105', '11' gets '6401' and '05' gets '4'. Any other
            ' code gets 'INDEF'.
            If Trim(lblDescricaoTipoServico.Text) = "CLASSE" Then
                If Microsoft.VisualBasic.Left(cmbClasse.Text, 2) = "01" Then
                    strSQL = strSQL & ", codclas = '9105'" & vbNewLine
                ElseIf Microsoft.VisualBasic.Left(cmbClasse.Text, 2) = "02" Then
                    strSQL = strSQL & ", codclas = '9101'" & vbNewLine
                ElseIf Microsoft.VisualBasic.Left(cmbClasse.Text, 2) = "03" Then
                    strSQL = strSQL & ", codclas = 'AL/A3'" & vbNewLine
                ElseIf Microsoft.VisualBasic.Left(cmbClasse.Text, 2) = "04" Then
                    strSQL = strSQL & ", codclas = '123'" & vbNewLine
                ElseIf Microsoft.VisualBasic.Left(cmbClasse.Text, 2) = "05" Then
                    strSQL = strSQL & ", codclas = '4'" & vbNewLine
                ElseIf Microsoft.VisualBasic.Left(cmbClasse.Text, 2) = "06" Then
                    strSQL = strSQL & ", codclas = '05/06'" & vbNewLine
                ElseIf Microsoft.VisualBasic.Left(cmbClasse.Text, 2) = "07" Then
                    strSQL = strSQL & ", codclas = '05/07'" & vbNewLine
                ElseIf Microsoft.VisualBasic.Left(cmbClasse.Text, 2) = "08" Then
                    strSQL = strSQL & ", codclas = '61'" & vbNewLine
                ElseIf Microsoft.VisualBasic.Left(cmbClasse.Text, 2) = "09" Then
                    strSQL = strSQL & ", codclas = '62'" & vbNewLine
                ElseIf Microsoft.VisualBasic.Left(cmbClasse.Text, 2) = "10" Then
                    strSQL = strSQL & ", codclas = '63'" & vbNewLine
                ElseIf Microsoft.VisualBasic.Left(cmbClasse.Text, 2) = "11" Then
                    strSQL = strSQL & ", codclas = '6401'" & vbNewLine
                ElseIf Microsoft.VisualBasic.Left(cmbClasse.Text, 2) = "12" Then
                    strSQL = strSQL & ", codclas = '7'" & vbNewLine
                ElseIf Microsoft.VisualBasic.Left(cmbClasse.Text, 2) = "13" Then
                    strSQL = strSQL & ", codclas = '8'" & vbNewLine
                Else
                    strSQL = strSQL & ", codclas = 'INDEF' " & vbNewLine
                End If
            End If

            ' The same entity object is reused, so QUERY_NAME now holds the insert instead of the
            ' delete.
            ENT.QUERY_NAME = strSQL
            'CONSULTA TABELAS DO BANCO DE DADOS
            BLL.Execute(ENT)

            MsgBox("Cadastrado com sucesso!", vbInformation, "Mensagem do Sistema")


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btnSalvar_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btLimpar_Click(sender As Object, e As EventArgs) Handles btLimpar.Click
        Call Limpar()
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Chooses the output folder. Cancelling empties txtArquivo, and btExportarExcel_Click then
    ''' refuses to export.
    ''' </summary>
    Private Sub btArquivo_Click(sender As Object, e As EventArgs) Handles btArquivo.Click
        Try
            Dim folderBrowserDialog As New FolderBrowserDialog
            With folderBrowserDialog
                .Description = "Selecione um diretório para realizar a geração"
                ' Browsing starts at the computer level, and the user may create a new folder from
                ' the dialog.
                .RootFolder = Environment.SpecialFolder.MyComputer
                .ShowNewFolderButton = True
            End With

            If folderBrowserDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtArquivo.Text = folderBrowserDialog.SelectedPath
            Else
                txtArquivo.Text = String.Empty
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btArquivo_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btExportarExcel_Click(sender As Object, e As EventArgs) Handles btExportarExcel.Click
        Try
            ' The file name is appended to this path, so a folder must be chosen before export
            ' starts.
            If txtArquivo.Text = "" Then
                MsgBox("É necessário selecionar uma pasta, para exportar o arquivo.", vbCritical, "Faturamento.Net")
                txtArquivo.Focus()
                Exit Sub
            End If

            Call ExportarArquivoExcel()


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btExportarExcel_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the selected month. It builds the grouped query, fills and completes a work table
    ''' for the login, reads it back, and writes a header block plus four passes of lines to a new
    ''' workbook saved in the chosen folder. Then it drops the work table. A failing work-table step
    ''' shows a message and stops, and the Finally block releases the Excel objects on every exit.
    ''' </summary>
    Sub ExportarArquivoExcel()
        Dim Query As String = String.Empty
        Dim strArqCSV As String = String.Empty

        Dim ENT As New entidadeAtualizaBancoDados
        Dim BLL As New repositorioAtualizaBancoDados
        Dim dt As DataTable

        '1- FORMATANDO PARA O EXCEL
        Dim objExcelApplication As Excel.Application = Nothing
        Dim objExcelWorkbook As Excel.Workbook = Nothing
        Dim objExcelWorksheet As Excel.Worksheet = Nothing
        Dim strArquivoNome As String = String.Empty

        ' Missing.Value stands for an omitted optional argument in the COM call that adds the
        ' workbook.
        Dim vMissing_Value As Object = System.Reflection.Missing.Value

        ' nCont is the worksheet row being written and nContLinha is the running line number shown
        ' in column 1. nLinha becomes 1 once a pass has written its heading line.
        Dim nCont As Integer = 1
        Dim nContLinha As Integer = 0
        Dim nLinha As Integer = 0
        Dim blnExcel As Boolean = False
        Dim value As Object

        ' Before the query runs, value is built from the picked month's year and month, with
        ' UltimoDiaMes supplying the day. It fills column 3 as dd/MM/yyyy and the lot 'FATURAM '
        ' plus MMyyyy in column 4. The file name is DADOS_ plus the current time down to the
        ' second.
        Try

            'Formata mes/ano e data na primeira coluna
            value = New DateTime(CInt(Format(dtpMesAno.Value, "yyyy")), CInt(Format(dtpMesAno.Value, "MM")), UltimoDiaMes(CInt(Format(dtpMesAno.Value, "MM")), CInt(Format(dtpMesAno.Value, "yyyy"))))

            'ARQUIVO NOME
            strArquivoNome = "\DADOS_" & Format(Now(), "yyyyMMddHHmmss")

            ' The month is passed as yyyyMM, the form compared with nf.anomes_fat.
            Query = RetornaSQLExportacao(Format(dtpMesAno.Value, "yyyyMM"))

            ' An empty string means RetornaSQLExportacao failed and has already shown its error;
            ' blnExcel then stays False.
            If Query <> String.Empty Then

                ENT.QUERY_NAME = Query
                'CONSULTA TABELAS DO BANCO DE DADOS
                dt = BLL.Consultar(ENT)
                ' This first run only checks that the month has data. Its rows are not written;
                ' the sheet is filled from the work table read later.
                If dt.Rows.Count > 0 Then

                    lblInfo.Text = "Populando a planilha com os dados...Aguarde !"
                    ' The total given is four times the row count plus four, matching four passes
                    ' over the rows and up to four heading lines. For example, 3 rows give 16.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, (dt.Rows.Count * 4) + 4, "")
                    'Processo para criação da tabela temporária para controle de exportação
                    If ExisteTabela("tabExportarContabilizacaoTemp_" & vUsuario.LOGIN) Then
                        ' The work table is named after the login, so each user has their own. A
                        ' leftover one is dropped and rebuilt, so the insert below starts from an
                        ' empty table with the expected columns.
                        If ExcluirTabela("tabExportarContabilizacaoTemp_" & vUsuario.LOGIN) = True Then
                            If CriarTabelaTemporaria("tabExportarContabilizacaoTemp_" & vUsuario.LOGIN) = False Then
                                MsgBox("Erro na criação da tabela temporária. Não é possível prosseguir.", vbCritical, "Faturamento.Net")
                                Exit Sub
                            End If
                        Else
                            MsgBox("Erro na exclusão da tabela temporária. Não é possível prosseguir.", vbCritical, "Faturamento.Net")
                            Exit Sub
                        End If
                    Else
                        ' No table exists yet, so it is only created.
                        If CriarTabelaTemporaria("tabExportarContabilizacaoTemp_" & vUsuario.LOGIN) = False Then
                            MsgBox("Erro na criação da tabela temporária. Não é possível prosseguir.", vbCritical, "Faturamento.Net")
                            Exit Sub
                        End If
                    End If

                    'POPULA TABELA TEMPORARIA
                    If PopularTabelaTemporaria("tabExportarContabilizacaoTemp_" & vUsuario.LOGIN, Query) = False Then
                        MsgBox("Erro de inserção na tabela temporária. Não é possível prosseguir.", vbCritical, "Faturamento.Net")
                        Exit Sub
                    End If

                    ' The update must follow the insert, since it fills the account columns of
                    ' rows already copied in. Rows whose code has no contas_contabil match keep
                    ' the empty strings from the insert, and the export passes then skip them.
                    If AtualizarTabelaTemporaria("tabExportarContabilizacaoTemp_" & vUsuario.LOGIN) = False Then
                        MsgBox("Erro de atualização na tabela temporária. Não é possível prosseguir.", vbCritical, "Faturamento.Net")
                        Exit Sub
                    End If

                    ' Only the SQL text comes back; it is run next to fetch the rows to write.
                    strArqCSV = RetornaDadosTabelaTemp("tabExportarContabilizacaoTemp_" & vUsuario.LOGIN)

                    'exporta dados para EXCEL

                    If strArqCSV <> String.Empty Then
                        ENT.QUERY_NAME = strArqCSV
                        'CONSULTA TABELAS DO BANCO DE DADOS
                        dt = BLL.Consultar(ENT)

                        ' When the read-back is empty, nothing is opened in Excel and the
                        ' not-found message follows.
                        If dt.Rows.Count > 0 Then

                            'ABRE ARQUIVO EXCEL
                            objExcelApplication = New Excel.Application
                            ' A new Excel instance with a fresh workbook. A sheet named DADOS is
                            ' added to it and made active, and the cells below are written to it.
                            objExcelWorkbook = objExcelApplication.Workbooks.Add(vMissing_Value)
                            objExcelWorksheet = objExcelWorkbook.Worksheets.Add()
                            objExcelWorksheet.Name = "DADOS"
                            objExcelWorksheet.Activate()

                            'TITULO FICHA DE LANÇAMENTO
                            objExcelWorksheet.Cells(nCont, 1).value = "FICHA DE LANÇAMENTO"
                            ' Fonts and colours are set cell by cell; A holds the labels in grey
                            ' and B the values in yellow.
                            With objExcelWorksheet.Range("A1:A1")
                                .Interior.Color = System.Drawing.Color.White
                                With .Font
                                    .Color = System.Drawing.Color.Black
                                    .Size = 11
                                    .Name = "Calibri"
                                    .Bold = True
                                End With
                            End With
                            ' Rows 1 to 3 hold the title, the login in upper case and today's
                            ' date. Skipping two rows leaves row 4 blank and puts the column
                            ' titles in row 5.
                            nCont += 1
                            objExcelWorksheet.Cells(nCont, 1).value = "IMPORTADO POR:"
                            objExcelWorksheet.Cells(nCont, 2).value = vUsuario.LOGIN.Trim.ToUpper
                            With objExcelWorksheet.Range("A" & nCont)
                                .Interior.Color = System.Drawing.Color.Gray
                                With .Font
                                    .Color = System.Drawing.Color.Black
                                    .Size = 11
                                    .Name = "Calibri"
                                    .Bold = True
                                End With
                            End With
                            With objExcelWorksheet.Range("B" & nCont)
                                .Interior.Color = System.Drawing.Color.Yellow
                                With .Font
                                    .Color = System.Drawing.Color.Black
                                    .Size = 11
                                    .Name = "Calibri"
                                    .Bold = False
                                End With
                            End With

                            nCont += 1
                            objExcelWorksheet.Cells(nCont, 1).value = "DATA:"
                            objExcelWorksheet.Cells(nCont, 2).value = Format(Now(), "dd/MM/yyyy")
                            With objExcelWorksheet.Range("A" & nCont)
                                .Interior.Color = System.Drawing.Color.Gray
                                With .Font
                                    .Color = System.Drawing.Color.Black
                                    .Size = 11
                                    .Name = "Calibri"
                                    .Bold = True
                                End With
                            End With
                            With objExcelWorksheet.Range("B" & nCont)
                                .Interior.Color = System.Drawing.Color.Yellow
                                With .Font
                                    .Color = System.Drawing.Color.Black
                                    .Size = 11
                                    .Name = "Calibri"
                                    .Bold = False
                                End With
                            End With

                            'ADD 2 LINHAS EM BRANCO
                            nCont += 2

                            'TITULO CABECARIO
                            objExcelWorksheet.Cells(nCont, 1).value = "LINHA"
                            ' Nine columns, A to I; every data line below fills all nine so the
                            ' bordered block stays rectangular.
                            objExcelWorksheet.Cells(nCont, 2).value = "CLASSIFICAÇÃO CONTÁBIL"
                            objExcelWorksheet.Cells(nCont, 3).value = "DATA"
                            objExcelWorksheet.Cells(nCont, 4).value = "LOTE"
                            objExcelWorksheet.Cells(nCont, 5).value = "C.CUSTO"
                            objExcelWorksheet.Cells(nCont, 6).value = "HISTÓRICO"
                            objExcelWorksheet.Cells(nCont, 7).value = "DEBITO"
                            objExcelWorksheet.Cells(nCont, 8).value = "CREDITO"
                            objExcelWorksheet.Cells(nCont, 9).value = "REG/SOC"
                            ' The grey bold heading covers exactly the nine title cells.
                            With objExcelWorksheet.Range("A" & nCont & ":I" & nCont)
                                .Interior.Color = System.Drawing.Color.Gray
                                With .Font
                                    .Color = System.Drawing.Color.Black
                                    .Size = 11
                                    .Name = "Calibri"
                                    .Bold = True
                                End With
                            End With

                            'OUTROS CAMPOS

                            'CONTA ASSOCIADO DEBITO
                            nLinha = 0
                            ' Four passes run over the same rows in a fixed order: member debit,
                            ' member credit, non-member debit, non-member credit. A row appears
                            ' only in the passes matching its ASSOCIADO value whose account is
                            ' set, and column 9 shows which it is.
                            For Each dr As DataRow In dt.Rows

                                ' ASSOCIADO here is 'S' or 'R', because RetornaDadosTabelaTemp
                                ' maps 'N' and null to 'R'. An account stored as an empty string
                                ' fails the test just as a null one does.
                                If dr("ASSOCIADO").ToString = "S" AndAlso IIf(IsDBNull(dr("CONTA_A_DEBITO")), "", dr("CONTA_A_DEBITO")) <> "" Then

                                    If nLinha = 0 Then

                                        nCont = nCont + 1
                                        nContLinha = nContLinha + 1
                                        nLinha = nLinha + 1

                                        objExcelWorksheet.Cells(nCont, 1).value = nContLinha                       'Numero da linha
                                        objExcelWorksheet.Cells(nCont, 2).value = ""
                                        objExcelWorksheet.Cells(nCont, 3).value = Format(value, "dd/MM/yyyy")      'Data
                                        objExcelWorksheet.Cells(nCont, 4).value = "FATURAM " & Format(value, "MMyyyy")      'Lote
                                        objExcelWorksheet.Cells(nCont, 5).value = ""                               'Centro de custo
                                        objExcelWorksheet.Cells(nCont, 6).value = "CONTA ASSOCIADO DEBITO"                               'Historico
                                        objExcelWorksheet.Cells(nCont, 7).value = ""                               'Debito
                                        objExcelWorksheet.Cells(nCont, 8).value = ""                               'Credito
                                        objExcelWorksheet.Cells(nCont, 9).value = ""                               'Regime ou social - original código 
                                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                                    End If

                                    nCont = nCont + 1
                                    nContLinha = nContLinha + 1

                                    objExcelWorksheet.Cells(nCont, 1).value = nContLinha                       'Numero da linha
                                    ' Column 2 carries the account that the pass is about, taken
                                    ' from the work table.
                                    objExcelWorksheet.Cells(nCont, 2).value = IIf(IsDBNull(dr("CONTA_A_DEBITO")), "", dr("CONTA_A_DEBITO"))                               'Classificação
                                    objExcelWorksheet.Cells(nCont, 3).value = Format(value, "dd/MM/yyyy")      'Data
                                    objExcelWorksheet.Cells(nCont, 4).value = "FATURAM " & Format(value, "MMyyyy")      'Lote
                                    objExcelWorksheet.Cells(nCont, 5).value = ""                               'Centro de custo
                                    ' Column 6 shows the class text. A null class prints '14 -
                                    ' Indefinido', the same text the query gives to unknown
                                    ' classes.
                                    objExcelWorksheet.Cells(nCont, 6).value = IIf(IsDBNull(dr("CLASSE")), "14 - Indefinido", dr("CLASSE"))                               'Historico
                                    ' Debit pass: the total goes in column 7 and column 8 stays
                                    ' empty. The credit passes swap the two.
                                    objExcelWorksheet.Cells(nCont, 7).value = IIf(IsDBNull(dr("VLR_TOTAL")), "0", dr("VLR_TOTAL"))                               'Debito
                                    objExcelWorksheet.Cells(nCont, 8).value = ""                               'Credito
                                    ' Column 9 repeats the member flag, so every line shows
                                    ' whether it came from a member or non-member group.
                                    objExcelWorksheet.Cells(nCont, 9).value = IIf(IsDBNull(dr("ASSOCIADO")), "R", dr("ASSOCIADO"))                               'Regime ou social - original código

                                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                                End If

                            Next

                            'CONTA ASSOCIADO CREDITO
                            nLinha = 0
                            For Each dr As DataRow In dt.Rows

                                ' The member credit pass tests the credit account; a row can
                                ' appear in both member passes if both accounts are set.
                                If dr("ASSOCIADO").ToString = "S" AndAlso IIf(IsDBNull(dr("CONTA_A_CREDITO")), "", dr("CONTA_A_CREDITO")) <> "" Then
                                    If nLinha = 0 Then

                                        nCont = nCont + 1
                                        nContLinha = nContLinha + 1
                                        nLinha = nLinha + 1

                                        objExcelWorksheet.Cells(nCont, 1).value = nContLinha                       'Numero da linha
                                        objExcelWorksheet.Cells(nCont, 2).value = ""
                                        objExcelWorksheet.Cells(nCont, 3).value = Format(value, "dd/MM/yyyy")      'Data
                                        objExcelWorksheet.Cells(nCont, 4).value = "FATURAM " & Format(value, "MMyyyy")      'Lote
                                        objExcelWorksheet.Cells(nCont, 5).value = ""                               'Centro de custo
                                        objExcelWorksheet.Cells(nCont, 6).value = "CONTA ASSOCIADO CREDITO"                               'Historico
                                        objExcelWorksheet.Cells(nCont, 7).value = ""                               'Debito
                                        objExcelWorksheet.Cells(nCont, 8).value = ""                               'Credito
                                        objExcelWorksheet.Cells(nCont, 9).value = ""                               'Regime ou social - original código 

                                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                                    End If

                                    nCont = nCont + 1
                                    nContLinha = nContLinha + 1

                                    objExcelWorksheet.Cells(nCont, 1).value = nContLinha                                           'Numero da linha
                                    objExcelWorksheet.Cells(nCont, 2).value = IIf(IsDBNull(dr("CONTA_A_CREDITO")), "", dr("CONTA_A_CREDITO"))    'Classificação
                                    objExcelWorksheet.Cells(nCont, 3).value = Format(value, "dd/MM/yyyy")      'Data
                                    objExcelWorksheet.Cells(nCont, 4).value = "FATURAM " & Format(value, "MMyyyy")      'Lote
                                    objExcelWorksheet.Cells(nCont, 5).value = ""                               'Centro de custo
                                    objExcelWorksheet.Cells(nCont, 6).value = IIf(IsDBNull(dr("CLASSE")), "14 - Indefinido", dr("CLASSE"))                               'Historico
                                    objExcelWorksheet.Cells(nCont, 7).value = ""                               'Debito
                                    ' Credit pass: the total moves to column 8, and a null total
                                    ' prints '0'.
                                    objExcelWorksheet.Cells(nCont, 8).value = If(IsDBNull(dr("VLR_TOTAL")), "0", dr("VLR_TOTAL"))                               'Credito
                                    objExcelWorksheet.Cells(nCont, 9).value = IIf(IsDBNull(dr("ASSOCIADO")), "R", dr("ASSOCIADO"))                               'Regime ou social - original código

                                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                                End If
                            Next

                            'CONTA NAO ASSOCIADO DEBITO
                            nLinha = 0
                            For Each dr As DataRow In dt.Rows

                                ' The non-member passes take every row whose flag is not 'S',
                                ' which after the read-back means 'R'.
                                If dr("ASSOCIADO").ToString <> "S" AndAlso IIf(IsDBNull(dr("CONTA_NA_DEBITO")), "", dr("CONTA_NA_DEBITO")) <> "" Then
                                    If nLinha = 0 Then

                                        nCont = nCont + 1
                                        nContLinha = nContLinha + 1
                                        nLinha = nLinha + 1

                                        objExcelWorksheet.Cells(nCont, 1).value = nContLinha                       'Numero da linha
                                        objExcelWorksheet.Cells(nCont, 2).value = ""
                                        objExcelWorksheet.Cells(nCont, 3).value = Format(value, "dd/MM/yyyy")      'Data
                                        objExcelWorksheet.Cells(nCont, 4).value = "FATURAM " & Format(value, "MMyyyy")      'Lote
                                        objExcelWorksheet.Cells(nCont, 5).value = ""                               'Centro de custo
                                        objExcelWorksheet.Cells(nCont, 6).value = "CONTA NAO ASSOCIADO DEBITO"                               'Historico
                                        objExcelWorksheet.Cells(nCont, 7).value = ""                               'Debito
                                        objExcelWorksheet.Cells(nCont, 8).value = ""                               'Credito
                                        objExcelWorksheet.Cells(nCont, 9).value = ""                               'Regime ou social - original código 

                                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                                    End If

                                    nCont = nCont + 1
                                    nContLinha = nContLinha + 1

                                    objExcelWorksheet.Cells(nCont, 1).value = nContLinha                                           'Numero da linha
                                    ' The non-member debit account from contas_contabil goes to
                                    ' column 2 for these lines.
                                    objExcelWorksheet.Cells(nCont, 2).value = IIf(IsDBNull(dr("CONTA_NA_DEBITO")), "", dr("CONTA_NA_DEBITO"))    'Classificação
                                    objExcelWorksheet.Cells(nCont, 3).value = Format(value, "dd/MM/yyyy")      'Data
                                    objExcelWorksheet.Cells(nCont, 4).value = "FATURAM " & Format(value, "MMyyyy")      'Lote
                                    objExcelWorksheet.Cells(nCont, 5).value = ""                               'Centro de custo
                                    objExcelWorksheet.Cells(nCont, 6).value = IIf(IsDBNull(dr("CLASSE")), "14 - Indefinido", dr("CLASSE"))                               'Historico
                                    objExcelWorksheet.Cells(nCont, 7).value = If(IsDBNull(dr("VLR_TOTAL")), "0", dr("VLR_TOTAL"))                               'Debito
                                    objExcelWorksheet.Cells(nCont, 8).value = ""                               'Credito
                                    objExcelWorksheet.Cells(nCont, 9).value = IIf(IsDBNull(dr("ASSOCIADO")), "R", dr("ASSOCIADO"))                               'Regime ou social - original código

                                End If

                                BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                            Next

                            'CONTA NAO ASSOCIADO CREDITO
                            nLinha = 0
                            For Each dr As DataRow In dt.Rows

                                ' Last pass: non-member rows that have a credit account.
                                If dr("ASSOCIADO").ToString <> "S" AndAlso IIf(IsDBNull(dr("CONTA_NA_CREDITO")), "", dr("CONTA_NA_CREDITO")) <> "" Then
                                    If nLinha = 0 Then

                                        nCont = nCont + 1
                                        nContLinha = nContLinha + 1
                                        nLinha = nLinha + 1

                                        objExcelWorksheet.Cells(nCont, 1).value = nContLinha                       'Numero da linha
                                        objExcelWorksheet.Cells(nCont, 2).value = ""
                                        objExcelWorksheet.Cells(nCont, 3).value = Format(value, "dd/MM/yyyy")      'Data
                                        objExcelWorksheet.Cells(nCont, 4).value = "FATURAM " & Format(value, "MMyyyy")      'Lote
                                        objExcelWorksheet.Cells(nCont, 5).value = ""                               'Centro de custo
                                        objExcelWorksheet.Cells(nCont, 6).value = "CONTA NAO ASSOCIADO CREDITO"                               'Historico
                                        objExcelWorksheet.Cells(nCont, 7).value = ""                               'Debito
                                        objExcelWorksheet.Cells(nCont, 8).value = ""                               'Credito
                                        objExcelWorksheet.Cells(nCont, 9).value = ""                               'Regime ou social - original código 

                                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                                    End If

                                    nCont = nCont + 1
                                    nContLinha = nContLinha + 1

                                    objExcelWorksheet.Cells(nCont, 1).value = nContLinha                                           'Numero da linha
                                    objExcelWorksheet.Cells(nCont, 2).value = IIf(IsDBNull(dr("CONTA_NA_CREDITO")), "", dr("CONTA_NA_CREDITO"))    'Classificação
                                    objExcelWorksheet.Cells(nCont, 3).value = Format(value, "dd/MM/yyyy")      'Data
                                    objExcelWorksheet.Cells(nCont, 4).value = "FATURAM " & Format(value, "MMyyyy")      'Lote
                                    objExcelWorksheet.Cells(nCont, 5).value = ""                               'Centro de custo
                                    objExcelWorksheet.Cells(nCont, 6).value = IIf(IsDBNull(dr("CLASSE")), "14 - Indefinido", dr("CLASSE"))                               'Historico
                                    objExcelWorksheet.Cells(nCont, 7).value = ""                               'Debito
                                    ' A null total prints '0' in the credit column.
                                    objExcelWorksheet.Cells(nCont, 8).value = If(IsDBNull(dr("VLR_TOTAL")), "0", dr("VLR_TOTAL"))                               'Credito
                                    objExcelWorksheet.Cells(nCont, 9).value = IIf(IsDBNull(dr("ASSOCIADO")), "R", dr("ASSOCIADO"))                               'Regime ou social - original código

                                End If

                                BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                            Next

                            'Change the style of all the cells
                            With objExcelWorksheet.Range("A1:I" & nCont)
                                'Change border
                                With .Borders(Excel.XlBordersIndex.xlEdgeLeft)
                                    .LineStyle = Excel.XlLineStyle.xlContinuous
                                    .ColorIndex = 0
                                    .TintAndShade = 0
                                    .Weight = Excel.XlBorderWeight.xlThin
                                End With
                                With .Borders(Excel.XlBordersIndex.xlEdgeTop)
                                    .LineStyle = Excel.XlLineStyle.xlContinuous
                                    .ColorIndex = 0
                                    .TintAndShade = 0
                                    .Weight = Excel.XlBorderWeight.xlThin
                                End With
                                With .Borders(Excel.XlBordersIndex.xlEdgeBottom)
                                    .LineStyle = Excel.XlLineStyle.xlContinuous
                                    .ColorIndex = 0
                                    .TintAndShade = 0
                                    .Weight = Excel.XlBorderWeight.xlThin
                                End With
                                With .Borders(Excel.XlBordersIndex.xlEdgeRight)
                                    .LineStyle = Excel.XlLineStyle.xlContinuous
                                    .ColorIndex = 0
                                    .TintAndShade = 0
                                    .Weight = Excel.XlBorderWeight.xlThin

                                End With
                                With .Borders(Excel.XlBordersIndex.xlInsideVertical)
                                    .LineStyle = Excel.XlLineStyle.xlContinuous
                                    .ColorIndex = 0
                                    .TintAndShade = 0
                                    .Weight = Excel.XlBorderWeight.xlThin
                                End With
                                With .Borders(Excel.XlBordersIndex.xlInsideHorizontal)
                                    .LineStyle = Excel.XlLineStyle.xlContinuous
                                    .ColorIndex = 0
                                    .TintAndShade = 0
                                    .Weight = Excel.XlBorderWeight.xlThin
                                End With
                            End With

                            ' Widths are fitted after every value is written, so the longest texts
                            ' decide them.
                            objExcelWorksheet.Columns("A:I").EntireColumn.AutoFit()

                            'Salvar arquivo
                            objExcelWorksheet.SaveAs(txtArquivo.Text & strArquivoNome & ".XLS")

                            'Fecha a o aquivo Excel
                            objExcelWorkbook.Close()
                            ' Closing the workbook and then quitting ends the Excel instance
                            ' started above; the references are released in Finally.
                            objExcelApplication.Quit()

                            ' blnExcel becomes True only after a successful save. Every other path
                            ' leaves it False and ends with the 'Dados não localizados' message.
                            blnExcel = True

                        Else
                            blnExcel = False
                        End If
                    Else
                        blnExcel = False
                    End If

                    'processo para exvcluir tabela temporária no sql
                    If ExisteTabela("tabExportarContabilizacaoTemp_" & vUsuario.LOGIN) Then
                        ' The work table is dropped after writing, whether or not any lines were
                        ' exported.
                        If ExcluirTabela("tabExportarContabilizacaoTemp_" & vUsuario.LOGIN) = False Then
                            MsgBox("Erro na exclusão da tabela temporária. Não é possível prosseguir.", vbCritical, "Faturamento.Net")
                            Exit Sub
                        End If
                    End If
                Else
                    ' The month query returned no rows, so no work table was built and nothing
                    ' needs dropping.
                    blnExcel = False
                End If
            End If

            If blnExcel = False Then
                MsgBox("Dados não localizados!", vbInformation, "Faturamento.Net")
                ' Focus goes back to the month picker so another month can be chosen and exported.
                dtpMesAno.Focus()
                Return
            Else
                MsgBox("Dados exportados para Excel!", vbInformation, "Faturamento.Net")
                dtpMesAno.Focus()
            End If


        Catch ex As Exception
            ' On any error the workbook is closed without saving, Excel is quit and the work table
            ' is dropped. The two Excel steps are each wrapped so that their own failure is
            ' ignored.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ExportarArquivoExcel" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Try
                If objExcelWorkbook IsNot Nothing Then objExcelWorkbook.Close(False)
            Catch
            End Try
            Try
                If objExcelApplication IsNot Nothing Then objExcelApplication.Quit()
            Catch
            End Try
            ' Dropping is only tried when the table exists, since DROP fails on a missing table.
            If ExisteTabela("tabExportarContabilizacaoTemp_" & vUsuario.LOGIN) Then
                ExcluirTabela("tabExportarContabilizacaoTemp_" & vUsuario.LOGIN)
            End If
        Finally
            ' Runs on every exit, including the early exits after work-table errors, when the
            ' objects are still Nothing. The worksheet, workbook and application are released in
            ' that order.
            If objExcelWorksheet IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(objExcelWorksheet) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objExcelWorksheet)
            If objExcelWorkbook IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(objExcelWorkbook) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objExcelWorkbook)
            If objExcelApplication IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(objExcelApplication) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objExcelApplication)
        End Try
    End Sub

    ''' <summary>
    ''' Builds, without running, the SELECT that groups the month's nf rows by registration and
    ''' class and sums their values. Its eight output columns follow the column order of the work
    ''' table from CriarTabelaTemporaria, because PopularTabelaTemporaria inserts it without a
    ''' column list. The four account columns come out as empty strings for
    ''' AtualizarTabelaTemporaria to fill.
    ''' </summary>
    Private Function RetornaSQLExportacao(ByVal strMesAno As String) As String
        Dim sql As String = String.Empty
        Dim strRetorno As String

        Dim ENT As New entidadeAtualizaBancoDados
        Dim BLL As New repositorioAtualizaBancoDados

        Try

            'monta a qry de associados com loop para inserir na  tabela
            sql = ""
            sql += "SELECT " & vbNewLine

            ' A missing or zero matricula marks the group as non-member 'N'; otherwise it is 'S'.
            sql += "IF(IFNULL(nf.`matricula`, 0) = 0, 'N', 'S') AS `associado`, " & vbNewLine

            ' The class is decided in order. A ta whose characters 3 and 4 are 'AL' or 'A3' is
            ' class 03 whatever codclas holds; otherwise the first matching codclas test wins. For
            ' example, '4100' gives 05, '6401' gives 11, '6210' gives 09, '9105' gives 01, and
            ' '9200' falls through to 14.
            sql += "CASE WHEN MID(nf.`ta`, 3, 2) = 'AL' OR MID(nf.`ta`, 3, 2) = 'A3' THEN '03 - Consumidor Livre' " & vbNewLine
            ' The comparison with '4' is on text, so any first character that sorts below '4'
            ' gives Industrial.
            sql += " ELSE CONCAT(CASE WHEN LEFT(nf.`codclas`, 1) < '4' THEN '04 - Industrial' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 1) = '4' THEN '05 - Comercial' " & vbNewLine
            ' For codclas starting with '5', irrigacao_aquicultura = 1 gives 06 and anything else
            ' gives 07.
            sql += "             WHEN LEFT(nf.`codclas`, 1) = '5' THEN CASE WHEN `irrigacao_aquicultura` = 1 THEN '06 - Rural Irrigacao/Aquicultura' " & vbNewLine
            sql += "                                                     ELSE '07 - Rural' " & vbNewLine
            sql += "                                                 END " & vbNewLine
            sql += "             WHEN nf.`codclas` = '6401' THEN '11 - Iluminação Pública' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 2) = '61' THEN '08 - Poder Público Municipal' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 2) = '62' THEN '09 - Poder Público Estadual' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 2) = '63' THEN '10 - Poder Público Federal' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 1) = '7' THEN '12 - Água, Esgoto e Saneamento' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 1) = '8' THEN '13 - Consumo Próprio' " & vbNewLine
            sql += "             WHEN nf.`codclas` = '9101' THEN '02 - Residencial Normal' " & vbNewLine
            sql += "             WHEN nf.`codclas` = '9105' THEN '01 - Residencial Bx. Renda' " & vbNewLine
            sql += "             ELSE '14 - Indefinido' " & vbNewLine
            sql += "             END) " & vbNewLine
            sql += "END AS `classe`, " & vbNewLine

            ' cod_classe repeats the same tests but returns only the two-digit code. It must stay
            ' in step with the text version above, since the code is what matches
            ' contas_contabil.id_tipo_servico.
            sql += "CASE WHEN MID(nf.`ta`, 3, 2) = 'AL' OR MID(nf.`ta`, 3, 2) = 'A3' THEN '03' " & vbNewLine
            sql += " ELSE CONCAT(CASE WHEN LEFT(nf.`codclas`, 1) < '4' THEN '04' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 1) = '4' THEN '05' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 1) = '5' THEN CASE WHEN `irrigacao_aquicultura` = 1 THEN '06' " & vbNewLine
            sql += "                                                     ELSE '07' " & vbNewLine
            sql += "                                                 END " & vbNewLine
            sql += "             WHEN nf.`codclas` = '6401' THEN '11' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 2) = '61' THEN '08' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 2) = '62' THEN '09' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 2) = '63' THEN '10' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 1) = '7' THEN '12' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 1) = '8' THEN '13' " & vbNewLine
            sql += "             WHEN nf.`codclas` = '9101' THEN '02' " & vbNewLine
            sql += "             WHEN nf.`codclas` = '9105' THEN '01' " & vbNewLine
            sql += "             ELSE '14' " & vbNewLine
            sql += "             END) " & vbNewLine
            sql += "END AS `cod_classe`, " & vbNewLine

            ' Null values count as zero in the sum.
            sql += "SUM(IFNULL(nf.`valortot`,0)) AS valor_total, " & vbNewLine

            ' Placeholders that keep the column count and order equal to the work table's; they
            ' are overwritten by the update when a match exists.
            sql += "'' AS `conta_associados_debito`, " & vbNewLine
            sql += "'' AS `conta_associados_credito`, " & vbNewLine
            sql += "'' AS `conta_Nassociados_debito`, " & vbNewLine
            sql += "'' AS `conta_Nassociados_credito` " & vbNewLine

            sql += "FROM `nf` nf " & vbNewLine
            ' strMesAno goes into the literal as given, in the yyyyMM form ExportarArquivoExcel
            ' passes.
            sql += "WHERE nf.`anomes_fat` = '" & strMesAno & "' "
            ' Grouping by matricula and both class expressions gives one row per registration per
            ' class. Rows with a null matricula share one group per class, and those with zero
            ' form another.
            sql += "GROUP BY " & vbNewLine

            sql += "nf.`matricula`," & vbNewLine

            sql += "CASE WHEN MID(nf.`ta`, 3, 2) = 'AL' OR MID(nf.`ta`, 3, 2) = 'A3' THEN '03 - Consumidor Livre' " & vbNewLine
            sql += " ELSE CONCAT(CASE WHEN LEFT(nf.`codclas`, 1) < '4' THEN '04 - Industrial' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 1) = '4' THEN '05 - Comercial' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 1) = '5' THEN CASE WHEN `irrigacao_aquicultura` = 1 THEN '06 - Rural Irrigacao/Aquicultura' " & vbNewLine
            sql += "                                                     ELSE '07 - Rural' " & vbNewLine
            sql += "                                                 END " & vbNewLine
            sql += "             WHEN nf.`codclas` = '6401' THEN '11 - Iluminação Pública' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 2) = '61' THEN '08 - Poder Público Municipal' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 2) = '62' THEN '09 - Poder Público Estadual' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 2) = '63' THEN '10 - Poder Público Federal' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 1) = '7' THEN '12 - Água, Esgoto e Saneamento' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 1) = '8' THEN '13 - Consumo Próprio' " & vbNewLine
            sql += "             WHEN nf.`codclas` = '9101' THEN '02 - Residencial Normal' " & vbNewLine
            sql += "             WHEN nf.`codclas` = '9105' THEN '01 - Residencial Bx. Renda' " & vbNewLine
            sql += "             ELSE '14 - Indefinido' " & vbNewLine
            sql += "             END) " & vbNewLine
            sql += "END, " & vbNewLine

            sql += "CASE WHEN MID(nf.`ta`, 3, 2) = 'AL' OR MID(nf.`ta`, 3, 2) = 'A3' THEN '03' " & vbNewLine
            sql += " ELSE CONCAT(CASE WHEN LEFT(nf.`codclas`, 1) < '4' THEN '04' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 1) = '4' THEN '05' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 1) = '5' THEN CASE WHEN `irrigacao_aquicultura` = 1 THEN '06' " & vbNewLine
            sql += "                                                     ELSE '07' " & vbNewLine
            sql += "                                                 END " & vbNewLine
            sql += "             WHEN nf.`codclas` = '6401' THEN '11' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 2) = '61' THEN '08' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 2) = '62' THEN '09' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 2) = '63' THEN '10' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 1) = '7' THEN '12' " & vbNewLine
            sql += "             WHEN LEFT(nf.`codclas`, 1) = '8' THEN '13' " & vbNewLine
            sql += "             WHEN nf.`codclas` = '9101' THEN '02' " & vbNewLine
            sql += "             WHEN nf.`codclas` = '9105' THEN '01' " & vbNewLine
            sql += "             ELSE '14' " & vbNewLine
            sql += "             END) " & vbNewLine
            sql += "END " & vbNewLine
            ' Sorted by the two-digit code. The read-back query sorts again by the class text,
            ' which starts with the same code.
            sql += "ORDER BY cod_classe "

            strRetorno = sql

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RetornaSQLExportacao" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On failure an empty string is returned, which the caller treats as no data.
            strRetorno = ""
        End Try
        Return strRetorno
    End Function

    ''' <summary>
    ''' Looks the name up in information_schema.tables for the current database. It returns True
    ''' when at least one row is found and False when none is found or the query throws.
    ''' </summary>
    Public Function ExisteTabela(varNomeTabela) As Boolean
        Dim ENT As New entidadeAtualizaBancoDados
        Dim BLL As New repositorioAtualizaBancoDados
        Dim dt As New DataTable
        Dim Qry

        Try

            Qry = "Select * "
            Qry = Qry + "From information_schema.tables "
            ' The table name goes into the literal exactly as passed.
            Qry = Qry + ("Where table_name = '" & varNomeTabela & "' And table_schema = DATABASE()")

            ENT.QUERY_NAME = Qry

            dt = BLL.Consultar(ENT)

            If dt.Rows.Count <= 0 Then
                'NAO ACHOU TABELA - RETORNA FALSE
                Return (False)
            Else
                'TABELA EXISTENTE
                Return (True)
            End If

        Catch ex As Exception
            Return (False)
        End Try

    End Function

    ''' <summary>
    ''' Drops the named table. It returns True unless Execute throws, which is why callers check
    ''' ExisteTabela first.
    ''' </summary>
    Public Function ExcluirTabela(varNomeTabela)
        Dim BLL As New repositorioAtualizaBancoDados
        Dim ENT As New entidadeAtualizaBancoDados
        Dim dt As New DataTable

        Dim Qry

        Try
            Qry = "Drop table " & varNomeTabela

            ENT.QUERY_NAME = Qry
            BLL.Execute(ENT)

            Return (True)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Creates the work table with its columns in the order RetornaSQLExportacao selects them. It
    ''' returns True unless Execute throws.
    ''' </summary>
    Public Function CriarTabelaTemporaria(varNomeTabela)
        Dim BLL As New repositorioAtualizaBancoDados
        Dim ENT As New entidadeAtualizaBancoDados
        Dim dt As New DataTable

        Dim Qry
        Try

            Qry = "CREATE TABLE " & varNomeTabela & " "
            Qry = Qry + "("
            ' ASSOCIADO holds the one-character flag; COD_CLASSE holds two characters, the size of
            ' cod_classe.
            Qry = Qry + "ASSOCIADO Varchar(1), "
            Qry = Qry + "CLASSE Varchar(100), "
            Qry = Qry + "COD_CLASSE Varchar(2), "
            ' VLR_TOTAL receives the summed nf values, and the account columns receive the values
            ' copied from contas_contabil.
            Qry = Qry + "VLR_TOTAL Double, "
            Qry = Qry + "CONTA_A_DEBITO Varchar(50), "
            Qry = Qry + "CONTA_A_CREDITO Varchar(50), "
            Qry = Qry + "CONTA_NA_DEBITO Varchar(50), "
            Qry = Qry + "CONTA_NA_CREDITO Varchar(50)"
            Qry = Qry + ")"

            ENT.QUERY_NAME = Qry
            BLL.Execute(ENT)

            Return (True)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Prefixes the given SELECT with INSERT INTO and the table name, giving INSERT INTO
    ''' tabExportarContabilizacaoTemp_login SELECT ..., so the rows are copied by the database in
    ''' one statement. Columns are matched by position. It returns True unless Execute throws.
    ''' </summary>
    Public Function PopularTabelaTemporaria(varNomeTabela As String, strSQLQry As String)
        Dim BLL As New repositorioAtualizaBancoDados
        Dim ENT As New entidadeAtualizaBancoDados
        Dim dt As New DataTable
        Dim strSQL As String = String.Empty

        Try
            strSQL = ""
            strSQL += "INSERT INTO " & vbNewLine
            strSQL += varNomeTabela & " " & vbNewLine
            strSQL += strSQLQry

            ENT.QUERY_NAME = strSQL
            BLL.Execute(ENT)

            Return (True)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Joins each work row to contas_contabil where cod_classe equals id_tipo_servico and copies
    ''' the four account columns; only id_tipo_servico takes part in the join. It returns True
    ''' unless Execute throws.
    ''' </summary>
    Public Function AtualizarTabelaTemporaria(varNomeTabela As String)
        Dim BLL As New repositorioAtualizaBancoDados
        Dim ENT As New entidadeAtualizaBancoDados
        Dim dt As New DataTable
        Dim strSQL As String = String.Empty

        Try
            strSQL = ""
            strSQL += "UPDATE " & vbNewLine
            strSQL += varNomeTabela & " temp " & vbNewLine
            strSQL += "INNER JOIN contas_contabil cc ON temp.cod_classe = cc.id_tipo_servico " & vbNewLine
            strSQL += "SET " & vbNewLine
            ' The unprefixed names on the right resolve to contas_contabil, since the work table's
            ' columns are named differently.
            strSQL += "temp.CONTA_A_DEBITO = conta_associados_debito, " & vbNewLine
            strSQL += "temp.CONTA_A_CREDITO = conta_associados_credito, " & vbNewLine
            strSQL += "temp.CONTA_NA_DEBITO = conta_Nassociados_debito, " & vbNewLine
            strSQL += "temp.CONTA_NA_CREDITO = conta_Nassociados_credito "

            ENT.QUERY_NAME = strSQL
            BLL.Execute(ENT)

            Return (True)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Returns the SELECT that reads the work table back for the worksheet. It only builds text;
    ''' the caller runs it.
    ''' </summary>
    Private Function RetornaDadosTabelaTemp(varNomeTabela As String) As String
        Dim sql As String = String.Empty
        Dim strRetorno As String

        Dim ENT As New entidadeAtualizaBancoDados
        Dim BLL As New repositorioAtualizaBancoDados

        Try

            sql = ""
            sql += "SELECT " & vbNewLine

            ' 'N' or null becomes 'R' and anything else 'S', so column 9 of the sheet shows S or
            ' R.
            sql += "IF(IFNULL(ASSOCIADO, 'N') = 'N', 'R', 'S') AS ASSOCIADO, " & vbNewLine
            sql += "CLASSE, " & vbNewLine

            sql += "COD_CLASSE, " & vbNewLine
            sql += "VLR_TOTAL, " & vbNewLine
            sql += "CONTA_A_DEBITO, " & vbNewLine
            sql += "CONTA_A_CREDITO, " & vbNewLine
            sql += "CONTA_NA_DEBITO, " & vbNewLine
            sql += "CONTA_NA_CREDITO " & vbNewLine

            sql += "FROM " & varNomeTabela & " " & vbNewLine
            ' Sorting by class text groups the lines of each class together within every pass.
            sql += "ORDER BY CLASSE "

            strRetorno = sql

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RetornaSQLExportacao" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            strRetorno = ""
        End Try
        Return strRetorno
    End Function
End Class
