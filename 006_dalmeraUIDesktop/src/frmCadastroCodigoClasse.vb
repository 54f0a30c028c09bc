' Maintains the links between entries of the `codigos` table and accounting accounts, stored as
' rows of `codigo_conta`, each tied to a class, a municipality or a typed ("digitável") account.
' On load, the form applies the configured account mask, fills the class and municipality combos
' and lays out the grid. A code reaches the form by Enter in `txtCodigo` (through
' `LocalizarCodigos`) or through `frmPesquisaSimples`, and `SetaCodigo` then shows its description
' and its stored links. Picking a class or municipality fills the matching account field through
' `sRetornaConta`. `cmdatualizar_Click` checks for duplicates and inserts a row,
' `cmdExcluir_Click` deletes the selected row by its hidden id, and both end by calling
' `SetaCodigo` to rebuild the grid.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Microsoft.VisualBasic.Compatibility

Public Class frmCadastroCodigoClasse

    'var de banco de dados
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados

    Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' Shared result table: `SetaCodigo`, `cmdatualizar_Click`, `sRetornaConta` and `fValida` each
    ''' overwrite it with their latest query result.
    ''' </summary>
    Dim dt As DataTable
    Dim dt_1 As DataTable
    Dim dt_2 As DataTable
    Dim dt_3 As DataTable
    Dim dtinterno As DataTable

    ''' <summary>
    ''' These flags record which lookup (debit, credit or code) was opened last; the lookup handlers
    ''' set them just before showing the search form.
    ''' </summary>
    Dim vresultDebito As Boolean
    Dim vresultCredito As Boolean
    Dim vresultCodigo As Boolean

    Dim vCodigo As String
    ''' <summary>
    ''' Holds the mask read from configuration at load; it is applied alike to the debit, credit and
    ''' typed account fields.
    ''' </summary>
    Dim vMascaraContaDebito As String
    Dim vMascaraCep As String, vResp As Short

    Dim vNew As Boolean

#Region "--------------------------------- CONTA DEBITO ---------------------------------"

    ''' <summary>
    ''' Opens the shared search form on `PLANO_CONTAS`, passing this form as the owner and the
    ''' filter `GRAU = 7 AND TIPO = 'A'`, newest IDs first.
    ''' </summary>
    Private Sub cmdLocdeb_Click(sender As Object, e As EventArgs)

        'chama a tela de pesquisa para localizar a conta desejada
        Try

            vresultDebito = True
            vresultCredito = False
            vresultCodigo = False

            frmPesquisaSimples.SetParametros("PLANO_CONTAS",
                                               "Plano Conta",
                                               Me,
                                               String.Empty,
                                               "GRAU = 7 AND TIPO = 'A'",
                                               "ID DESC",
                                               String.Empty)

            frmPesquisaSimples.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdLocdeb_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

    Private Sub cmdFechar_Click(sender As Object, ByVal e As System.EventArgs) Handles cmdFechar.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Sets up the form before first use: masks, control states, combo contents and the empty grid.
    ''' </summary>
    Private Sub frmCadastroCodigoClasse_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim sSQL As String
        Dim uf As String
        Dim vbanco_contab As String

        ' This read sits before the Try, so an error from `GetConfig` here is not handled by the
        ' catch below.
        vbanco_contab = GetConfig("integracao.bd.contab")

        Try

            vMascaraContaDebito = GetConfig("conta.Mascara")

            mskContaDebito.Mask = vMascaraContaDebito
            mskContaCredito.Mask = vMascaraContaDebito
            mskDigitavel.Mask = vMascaraContaDebito
            ' The starting mode is the class mode: the municipality combo, the typed account field
            ' and the class link controls start disabled or hidden, and the option handlers change
            ' them.
            cmbMunicipio.Enabled = False

            mskDigitavel.Enabled = False

            chkAtrelarClasse.Visible = False
            cmbClasseDigitavel.Visible = False


            ' Only these eight class codes are offered, ordered by description; the same query
            ' also fills `cmbClasseDigitavel` below.
            sSQL = "SELECT codigo, descricao  FROM `classe` WHERE codigo IN('0100','9100','0000','4000','5000','6100','6400','7100') ORDER BY descricao"
            Call sCarregaComboGeral(sSQL, cmbClasse, False)

            ' Only municipalities that have a `conta_faturamento` are listed, so `sRetornaConta`
            ' normally finds an account for any choice.
            sSQL = "SELECT cod as codigo , Nome as descricao   FROM `munic` WHERE conta_faturamento is not null"
            Call sCarregaComboGeral(sSQL, cmbMunicipio, False)

            sSQL = "SELECT codigo, descricao  FROM `classe` WHERE codigo IN('0100','9100','0000','4000','5000','6100','6400','7100') ORDER BY descricao"
            Call sCarregaComboGeral(sSQL, cmbClasseDigitavel, False)

            ' Builds the header row so the grid is ready before any code is shown.
            Call MontaGrade()


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "frmCadastroCodigoClasse_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Receives the key of the chosen code (the existing comment ties it to the search form) and
    ''' refreshes the screen. Only `alngId_A` is read. It first loads the description from
    ''' `codigos`, then rebuilds the grid from every `codigo_conta` row of that code.
    ''' </summary>
    Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As String, Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)

        Try

            ' Incluído para apresentar o código e a descrição do dado selecionado
            ' pelo pesquisador de dados.
            txtCodigo.Text = alngId_A

            Dim dr As DataRow
            Dim sSQL As String

            sSQL = "SELECT descri FROM codigos WHERE num = '" & alngId_A & "'"


            objAtualizaBancoDados.QUERY_NAME = sSQL

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                ' If more than one row matched, the last row's description is the one that stays
                ' in the box.
                For Each dr In dt.Rows

                    txtdesricao.Text = Trim(IIf(IsDBNull(dr("descri")) = True, "", dr("descri")))

                Next

            End If

            ' Resets the grid to its header row first, so the rows appended below replace any
            ' earlier listing rather than adding to it.
            Call MontaGrade()

            sSQL = "SELECT * FROM codigo_conta WHERE codigo = '" & alngId_A & "'"

            'Exibir os dados ja cadastrados
            objAtualizaBancoDados.QUERY_NAME = sSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                For Each dr In dt.Rows

                    ' Each record grows the grid by one row and writes into that new last row;
                    ' column 4 takes the id that `cmdExcluir_Click` later reads.
                    mfgDados.Rows = mfgDados.Rows + 1
                    mfgDados.TextMatrix(mfgDados.Rows - 1, 0) = Trim(IIf(IsDBNull(dr("codigo")) = True, "", dr("codigo")))
                    mfgDados.TextMatrix(mfgDados.Rows - 1, 1) = Trim(IIf(IsDBNull(dr("tipo")) = True, "", dr("tipo")))
                    mfgDados.TextMatrix(mfgDados.Rows - 1, 2) = Trim(IIf(IsDBNull(dr("descricao")) = True, "", dr("descricao")))
                    mfgDados.TextMatrix(mfgDados.Rows - 1, 3) = Trim(IIf(IsDBNull(dr("conta")) = True, "", dr("conta")))
                    mfgDados.TextMatrix(mfgDados.Rows - 1, 4) = Trim(IIf(IsDBNull(dr("id")) = True, "", dr("id")))

                Next

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "SetaCodigo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Adds one account link for the current code. The steps run in order: at least one account
    ''' must be filled, the code must exist in `codigos`, and the same code-and-account pair must
    ''' not already be stored. Only then is the row inserted and the grid reloaded.
    ''' </summary>
    Private Sub cmdatualizar_Click(sender As Object, e As EventArgs) Handles cmdatualizar.Click

        Dim sSQL As String
        Dim iClasse As Integer

        Try

            ' Commas are stripped before the test, so a field holding only comma separators counts
            ' as empty; the typed account counts only when its option is selected.
            If Replace(mskContaCredito.Text, ",", "") <> "" Or Replace(mskContaDebito.Text, ",", "") <> "" Or (opbDigitavel.Checked = True And Replace(mskDigitavel.Text, ",", "") <> "") Then

                ' With an empty code nothing happens and no message is shown.
                If txtCodigo.Text <> "" Then
                    'verifica se o codigo ja esta cadastrado
                    sSQL = "SELECT * FROM codigos WHERE num = '" & SetStringMySql(txtCodigo.Text) & "'"
                    objAtualizaBancoDados.QUERY_NAME = sSQL
                    dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    If dt.Rows.Count <= 0 Then
                        MsgBox("O código informado inexistente", vbInformation, "Aviso")
                        Exit Sub
                    End If

                    sSQL = ""
                    ' The duplicate check looks at the account that will be saved. For a typed
                    ' account linked to a class, it also matches `cod_item`. Otherwise it uses the
                    ' debit field in class mode and the credit field in any other mode. Commas
                    ' become dots here, as in the insert.
                    If opbDigitavel.Checked = True Then

                        If chkAtrelarClasse.Checked = True Then
                            sSQL &= "SELECT * FROM Codigo_Conta WHERE codigo = '" & SetStringMySql(txtCodigo.Text) &
                                               "' AND conta = '" & Replace(mskDigitavel.Text, ",", ".") &
                                               "' AND cod_item = '" & VB6.GetItemData(cmbClasseDigitavel, cmbClasseDigitavel.SelectedIndex) & "'"
                        Else
                            sSQL &= "SELECT * FROM Codigo_Conta WHERE codigo = '" & SetStringMySql(txtCodigo.Text) &
                                              "' AND conta = '" & Replace(mskDigitavel.Text, ",", ".") & "'"
                        End If
                    Else

                        sSQL = sSQL & "SELECT * FROM Codigo_Conta WHERE codigo = '" & SetStringMySql(txtCodigo.Text) &
                                           "' AND conta = '" &
                                           IIf(opbClasse.Checked = True, Replace(mskContaDebito.Text, ",", "."), Replace(mskContaCredito.Text, ",", ".")) & "'"

                    End If
                    'verifica se o codigo para esse item ja foi cadastrado
                    objAtualizaBancoDados.QUERY_NAME = sSQL
                    dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    If dt.Rows.Count > 0 Then
                        MsgBox("Conta ja cadastrada para esse código !", vbInformation, "Aviso")
                        Exit Sub
                    End If

                    ' The value for `cod_item` comes from the selected combo entry's item data. It
                    ' stays 0 when the class or municipality combo is empty, or when a typed
                    ' account is not linked to a class.
                    If opbClasse.Checked = True Then
                        If cmbClasse.Text <> "" Then iClasse = VB6.GetItemData(cmbClasse, cmbClasse.SelectedIndex)

                    ElseIf opbMunic.Checked = True Then
                        If cmbMunicipio.Text <> "" Then iClasse = VB6.GetItemData(cmbMunicipio, cmbMunicipio.SelectedIndex)
                    Else
                        If chkAtrelarClasse.Checked = True Then

                            iClasse = VB6.GetItemData(cmbClasseDigitavel, cmbClasseDigitavel.SelectedIndex)
                        Else
                            iClasse = 0
                        End If

                    End If

                    sSQL = ""
                    sSQL = sSQL & "insert into Codigo_Conta(codigo,tipo,descricao,conta,cod_item)" & "values ( "
                    sSQL = sSQL & " '" & SetStringMySql(txtCodigo.Text) & "', "
                    ' The type is chosen in this order: class, then municipality, then typed. A
                    ' linked typed account gets the class number glued on with no space, e.g.
                    ' iClasse 4000 gives "Digitavel atrelado a4000".
                    sSQL = sSQL & " '" & IIf(opbClasse.Checked = True, "Classe", IIf(opbMunic.Checked = True, "Munic", IIf(chkAtrelarClasse.Checked = True, "Digitavel atrelado a" & iClasse, "Digitavel"))) & "', "

                    ' The description is the combo text for class or municipality, with commas
                    ' replaced by dots; for a typed account it is the code's own description from
                    ' `txtdesricao`.
                    sSQL = sSQL & " '" & SetStringMySql(IIf(opbClasse.Checked = True,
                                              Replace(cmbClasse.Text, ",", "."), IIf(opbMunic.Checked = True,
                                                                                     Replace(cmbMunicipio.Text, ",", "."), txtdesricao.Text))) & "', "
                    sSQL = sSQL & " '" & IIf(opbClasse.Checked = True,
                                              Replace(mskContaDebito.Text, ",", "."), IIf(opbMunic.Checked = True,
                                                                                          Replace(mskContaCredito.Text, ",", "."), Replace(mskDigitavel.Text, ",", "."))) & "' , "

                    ' `cod_item` is written as a bare number, unlike the quoted text columns
                    ' before it.
                    sSQL &= " " & iClasse & " ) "

                    objExecAtualizaBancoDados.QUERY_NAME = sSQL

                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


                    ' Reloads description and grid so the new row shows at once.
                    Call SetaCodigo("", Trim(txtCodigo.Text), 0, 0, 0)


                End If

            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdatualizar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

#Region "--------------------------------- CÓDIGO ---------------------------------"

    ''' <summary>
    ''' Opens the search form on `CODIGOS` sorted by `num` ascending; the F3 key in `txtCodigo`
    ''' opens the same search sorted by ID descending.
    ''' </summary>
    Private Sub cmdLocCod_Click(sender As Object, e As EventArgs) Handles cmdLocCod.Click
        'chama a tela de pesquisa para localizar o codigo desejado

        Try

            vresultDebito = False
            vresultCredito = False
            vresultCodigo = True

            frmPesquisaSimples.SetParametros("CODIGOS",
                                              "Codigos",
                                              Me,
                                              String.Empty,
                                              "",
                                              "num ASC",
                                              String.Empty)

            frmPesquisaSimples.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdLocCod_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtCodigo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCodigo.KeyDown

        Try

            ' Key code 13 is Enter, and it searches only when the box is not blank.
            If e.KeyCode = 13 And Trim(txtCodigo.Text) <> String.Empty Then
                'chama a rotina que localiza o codigo digitado
                LocalizarCodigos(txtCodigo.Text)
            ElseIf e.KeyCode = Keys.F3 Then
                'chama a tela de pesquisa para localizar o codigo desejado
                frmPesquisaSimples.SetParametros("CODIGOS",
                              "Códigos",
                              Me,
                              String.Empty,
                              "",
                              "ID DESC",
                              String.Empty)

                frmPesquisaSimples.Show()
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "txtCodigo_KeyDown", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region


#Region "--------------------------------- CONTA CREDITO ---------------------------------"

    ''' <summary>
    ''' Same search as the debit lookup, but it marks the credit flag; the code flag is left as it
    ''' was.
    ''' </summary>
    Private Sub cmdLocCred_Click(sender As Object, e As EventArgs)
        'chama a tela de pesquisa para localizar a conta desejada

        Try

            vresultDebito = False
            vresultCredito = True

            frmPesquisaSimples.SetParametros("PLANO_CONTAS",
                              "Plano Conta",
                              Me,
                              String.Empty,
                              "GRAU = 7 AND TIPO = 'A'",
                              "ID DESC",
                              String.Empty)

            frmPesquisaSimples.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdLocCred_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region


    ''' <summary>
    ''' Looks up `id` through `repositorioCodigo.Select_1`. If anything is found, it shows the code
    ''' through `SetaCodigo`; otherwise it clears both boxes and warns. `Resultado` is late-bound,
    ''' so `Count` and the loop are resolved at run time.
    ''' </summary>
    Public Sub LocalizarCodigos(ByVal id As String)

        Dim objentidadeCodigo As New entidadeCodigo
        Dim repositorioCodigo As New repositorioCodigo

        Dim Resultado
        Dim uf As String
        'Verifica se o codigo já esta cadastrado
        Try

            objentidadeCodigo.NUM = String.Empty
            objentidadeCodigo.NUM = id

            Resultado = repositorioCodigo.Select_1(objentidadeCodigo)

            If Resultado.Count > 0 Then

                'preenche os dados
                For Each entCodigo As entidadeCodigo In Resultado

                    'chama a rotina que seta o codigo
                    SetaCodigo("", Trim(txtCodigo.Text), 0, 0, 0)

                Next

            Else
                txtCodigo.Text = ""
                txtdesricao.Text = ""

                MessageBox.Show("Código não cadastrado !", "Aviso do Sistema", MessageBoxButtons.OK)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "LocalizarCodigos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Class mode: it clears the municipality choice and the credit account, and hides the typed
    ''' account controls. Setting the index to -1 does not call `sRetornaConta`, because of the
    ''' guard in the combo handler.
    ''' </summary>
    Private Sub opbClasse_Click(sender As Object, e As EventArgs) Handles opbClasse.Click
        'habilita os mesmos objetos
        If opbClasse.Checked = True Then
            cmbClasse.Enabled = True
            cmbMunicipio.SelectedIndex = -1
            mskContaCredito.Text = ""
            cmbMunicipio.Enabled = False

            mskDigitavel.Enabled = False

            chkAtrelarClasse.Visible = False
            cmbClasseDigitavel.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Municipality mode mirrors class mode: it clears the class choice and the debit account, and
    ''' disables the class combo.
    ''' </summary>
    Private Sub opbMunic_Click(sender As Object, e As EventArgs) Handles opbMunic.Click
        'habilita os mesmos objetos
        If opbMunic.Checked = True Then
            cmbMunicipio.Enabled = True
            cmbClasse.SelectedIndex = -1
            mskContaDebito.Text = ""
            cmbClasse.Enabled = False

            mskDigitavel.Enabled = False

            chkAtrelarClasse.Visible = False
            cmbClasseDigitavel.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The guard skips the -1 index set when the selection is cleared, so no lookup runs without a
    ''' chosen class.
    ''' </summary>
    Private Sub cmbClasse_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbClasse.SelectedIndexChanged
        If cmbClasse.SelectedIndex > -1 Then
            Call sRetornaConta()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected grid row using the id in hidden column 4, then reloads. `Rows &gt; 1`
    ''' means at least one data row exists below the header.
    ''' </summary>
    Private Sub cmdExcluir_Click(sender As Object, e As EventArgs) Handles cmdExcluir.Click

        Dim sSQL As String

        If mfgDados.Rows > 1 Then

            sSQL = "DELETE FROM codigo_conta WHERE id = " & mfgDados.TextMatrix(mfgDados.RowSel, 4)

            objExecAtualizaBancoDados.QUERY_NAME = sSQL

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            Call SetaCodigo("", Trim(txtCodigo.Text), 0, 0, 0)

        End If

    End Sub

    ''' <summary>
    ''' Typed mode only enables the typed field and shows the link checkbox; the class and
    ''' municipality combos keep the state they had.
    ''' </summary>
    Private Sub opbDigitavel_Click(sender As Object, e As EventArgs) Handles opbDigitavel.Click
        If opbDigitavel.Checked = True Then

            mskDigitavel.Enabled = True
            chkAtrelarClasse.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Lets only digits 0–9 (ASCII 48–57) and Backspace (8) through. Any other key is turned into 0
    ''' and marked handled, so it never reaches the box. For example, 'A' is 65, which is above 57,
    ''' so it is dropped.
    ''' </summary>
    Private Sub txtCodigo_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtCodigo.KeyPress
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

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Only a local reference is set to Nothing; the text box and its contents are not changed.
    ''' </summary>
    Private Sub txtCodigo_Leave(sender As Object, e As EventArgs) Handles txtCodigo.Leave
        Try
            Dim C As System.Windows.Forms.TextBox = txtCodigo

            C = Nothing

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The class combo for typed accounts is shown only while the link box is checked, and
    ''' `cmdatualizar_Click` reads it only in that state.
    ''' </summary>
    Private Sub chkAtrelarClasse_CheckedChanged(sender As Object, e As EventArgs) Handles chkAtrelarClasse.CheckedChanged
        If chkAtrelarClasse.Checked = True Then
            cmbClasseDigitavel.Visible = True

        Else
            cmbClasseDigitavel.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same guard as the class combo; `sRetornaConta` picks its branch from the selected option,
    ''' not from which combo fired.
    ''' </summary>
    Private Sub cmbMunicipio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMunicipio.SelectedIndexChanged
        If cmbMunicipio.SelectedIndex > -1 Then
            Call sRetornaConta()
        End If
    End Sub

    ''' <summary>
    ''' Returns True and warns when `codigo_conta_classe` already holds a row for this class and
    ''' code number; otherwise it returns False. Both values are put into the SQL unquoted, so they
    ''' are expected to be numeric. If an error is caught, the function ends without a Return and
    ''' yields the Boolean default, False.
    ''' </summary>
    Private Function fValida(ByVal sClasse As String, ByVal sCodigo As String) As Boolean

        Try

            Dim sSQL As String

            sSQL = "SELECT * FROM codigo_conta_classe where codclasse = " & sClasse & " and numcod = " & sCodigo & " order by numcod "
            objAtualizaBancoDados.QUERY_NAME = sSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


            If dt.Rows.Count > 0 Then
                MessageBox.Show("Já existe conta cadastrada para esse código e classe", "Aviso de Sistema", MessageBoxButtons.OK)
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "fValida", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Fills the account field that matches the selected entry. In class mode it writes the class
    ''' billing account to `mskContaDebito`; otherwise it writes the municipality billing account to
    ''' `mskContaCredito`. The last returned row wins.
    ''' </summary>
    Private Sub sRetornaConta()

        Try

            Dim sSQL As String
            Dim dr As DataRow
            Dim dr_Conta As DataRow

            If opbClasse.Checked = True Then

                ' When the installment box is checked, the class's `conta_faturamento_parc` is
                ' used instead of its `conta_faturamento`; both are aliased to `conta` so the read
                ' below stays the same.
                If chkParcelamento.Checked = True Then
                    sSQL = "SELECT conta_faturamento_parc as conta " &
               "FROM classe WHERE codigo = " & VB6.GetItemData(cmbClasse, cmbClasse.SelectedIndex)
                Else
                    sSQL = "SELECT conta_faturamento as conta " &
                         "FROM classe WHERE codigo = " & VB6.GetItemData(cmbClasse, cmbClasse.SelectedIndex)
                End If

                objAtualizaBancoDados.QUERY_NAME = sSQL
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then

                    For Each dr In dt.Rows

                        mskContaDebito.Text = Trim(IIf(IsDBNull(dr("conta")) = True, "", dr("conta")))
                    Next

                End If
            Else

                sSQL = "SELECT conta_faturamento " &
                        "FROM munic WHERE cod = " & VB6.GetItemData(cmbMunicipio, cmbMunicipio.SelectedIndex)

                objAtualizaBancoDados.QUERY_NAME = sSQL
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then

                    For Each dr_Conta In dt.Rows

                        mskContaCredito.Text = Trim(IIf(IsDBNull(dr_Conta("conta_faturamento")) = True, "", dr_Conta("conta_faturamento")))
                    Next

                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdExcluir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the grid down to its header row and sets five columns. Column 4 has width 0, so it
    ''' holds each row's database id out of sight; `cmdExcluir_Click` reads the id from there.
    ''' </summary>
    Private Sub MontaGrade()

        Try

            With mfgDados
                .Clear()
                .Rows = 1
                .ColAlignment(0) = 1
                .ColAlignment(1) = 1
                .ColAlignment(2) = 1
                .ColAlignment(3) = 1
                .ColAlignment(4) = 1
                .ColWidth(0) = 1200
                .ColWidth(1) = 3000
                .ColWidth(2) = 3000
                .ColWidth(3) = 2200
                .ColWidth(4) = 0
                .TextMatrix(0, 0) = "Código"
                .TextMatrix(0, 1) = "Tipo"
                .TextMatrix(0, 2) = "Descrição"
                .TextMatrix(0, 3) = "Conta"
                .TextMatrix(0, 4) = "id"
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "MontaGrade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
