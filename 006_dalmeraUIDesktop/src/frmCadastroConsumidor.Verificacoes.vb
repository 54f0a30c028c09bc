' Validates the consumer and consumer-unit pages of the registration form before saving, and fills
' the form when a locate screen hands back a selected record. VerifCons and VerifUnid return True
' only when every check passes. Each failed check shows a message box, usually switches TabConsum
' (and often TabUnidCons) to the page holding the field, and focuses the field if it is enabled.
' VerifUnid calls VerificaZLC to look up zone/book/account duplicates through
' repositorioUCFaturamento, while SetaCodigo uses the form-level vLocaliza mode to pick which load
' routines run and calls PegaConsReg to find the consumer tied to a unit. Every routine catches
' its own exceptions and shows the error text with its routine name; a function then returns its
' type's default value.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.Util
Imports dalmera.Facade

Partial Friend Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the consumer page in priority order and stops at the first problem, so at most one
    ''' message appears per call. The name needs at least 4 non-blank characters: "Ana" fails, while
    ''' " Jose " passes because it is trimmed to 4. CPF is demanded only when the individual option
    ''' is checked and CNPJ only when the company option is; neither number's format is checked
    ''' here.
    ''' </summary>
    Private Function VerifCons() As Boolean
        Dim lblnOK As Boolean

        Try
            ' Starts as valid; only a failing branch clears it.
            lblnOK = True

            'VERIFICA SE FALTOU INFORMAR O NOME DO CONSUMIDOR
            If Len(Trim(txtNomeC.Text)) < 4 Then
                ' Unlike the document checks below, a short name does not switch TabConsum, so the
                ' field is focused on whatever page is showing.
                MessageBox.Show("Faltou informar o nome do consumidor!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                If txtNomeC.Enabled Then
                    txtNomeC.Focus()
                End If
                lblnOK = False
                'VERIFICA SE FALTOU INFORMAR O CPF DO CONSUMIDOR
            ElseIf opbFisicaC.Checked And Len(Trim(txtCpfC.Text)) < 1 Then
                MessageBox.Show("Faltou informar o cpf do consumidor!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Page 0 of TabConsum holds the consumer's document fields, so it is brought
                ' forward before focusing.
                TabConsum.SelectedIndex = 0
                If txtCpfC.Enabled Then
                    txtCpfC.Focus()
                End If
                lblnOK = False

                'VERIFICA SE FALTOU INFORMAR O CNPJ DO CONSUMIDOR
            ElseIf opbJuridicaC.Checked And Len(Trim(txtCgcC.Text)) < 1 Then
                MessageBox.Show("Faltou informar o cnpj do consumidor!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 0
                If txtCgcC.Enabled Then
                    txtCgcC.Focus()
                End If
                lblnOK = False
            End If

            ' Reached only when no exception occurred; after an error the function falls back to
            ' False.
            VerifCons = lblnOK

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerifCons" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Called after a locate screen picks a record. alngCodigo is a unit id for modes "U" and "A"
    ''' and a consumer id for "C". The parameter order here (code, zone, book, account, group)
    ''' differs from the order CarregaDadosUnidade and PegaConsReg take (code, group, zone, book,
    ''' account), so both the callers and the forwarding calls below must keep the two orders apart.
    ''' </summary>
    Public Sub SetaCodigo(ByVal alngCodigo As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String)
        Try

            ' In unit mode the unit is loaded first, then its consumer id is resolved by
            ' PegaConsReg; when no row matches, 0 is passed on to CarregaDadosConsumidor.
            If vLocaliza = "U" Then 'SE FOI CHAMADA PELA TELA DE LOCALIZAÇÃO DA UNIDADE
                'LOCALIZA DADOS DA UNIDADE
                CarregaDadosUnidade(alngCodigo, astrGrupo, astrZona, astrLivro, astrConta)

                'LOCALIZA DADOS DO CONSUMIDOR
                CarregaDadosConsumidor(PegaConsReg(alngCodigo, astrGrupo, astrZona, astrLivro, astrConta))


            ElseIf vLocaliza = "C" Then 'SE FOI CHAMADA PELA TELA DE LOCALIZAÇÃO DO CONSUMIDOR
                'LOCALIZA DADOS DO CONSUMIDOR NO BANCO DE DADOS
                CarregaDadosConsumidor(alngCodigo)

                'LOCALIZA TODAS AS UNIDADES DE CONSUMO DO CONSUMIDOR
                listaUnidades(alngCodigo)

                ' vUnidade is tested only after listaUnidades has filled gridUnid. When it is
                ' True, the unit on the grid's current row is loaded, with columns 3, 4, 0, 1 and
                ' 2 supplying code, group, zone, book and account in CarregaDadosUnidade's order.
                If vUnidade Then
                    CarregaDadosUnidade(gridUnid.TextMatrix(gridUnid.Row, 3), gridUnid.TextMatrix(gridUnid.Row, 4), gridUnid.TextMatrix(gridUnid.Row, 0), gridUnid.TextMatrix(gridUnid.Row, 1), gridUnid.TextMatrix(gridUnid.Row, 2))
                Else 'SE A UNIDADE EXISTE MAS NÃO TEM NENHUM CONSUMIDOR ASSOCIADO NOS CLIENTES UNIDADES RELACIONADAS, APAGA O GRID DE UNIDADES
                    ' Empties the unit grid, the status label and the unit fields so nothing from
                    ' a previously shown unit stays on screen.
                    gridUnid.Rows = 0
                    labelStatus.Text = ""

                    lClear("U")
                End If

            ElseIf vLocaliza = "A" Then 'SE FOI CHAMADA PELA TELA DE LOCALIZAÇÃO DAS UNIDADES EXISTENTES EM ABERTO
                'LOCALIZA DADOS DA UNIDADE
                CarregaDadosUnidade(alngCodigo, astrGrupo, astrZona, astrLivro, astrConta)
            End If

            ' Runs for every mode, including a vLocaliza value that matches none of the three
            ' branches, in which case nothing is loaded but the buttons are still reset.
            Call LigDesBotoes("SalvarU")


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCodigo" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the unit page in three stages. Independent checks (the four mandatory
    ''' zone/book/account/route fields and the meter numbers) can each show a message. Then one
    ''' ElseIf chain reports only its first failing rule. A final consumo-próprio check runs
    ''' regardless. lblnOK only ever moves from True to False, so a later stage never undoes an
    ''' earlier failure.
    ''' </summary>
    Private Function VerifUnid() As Boolean
        Dim lblnOK As Boolean
        ' ldblVal1 and ldblVal2 are reused for the current and then the previous contract demands,
        ' and keep their earlier value when a later field is not numeric.
        Dim ldblVal1, ldblVal2 As Double
        Dim grupo As String

        Try
            lblnOK = True

            'VERIFICA E MOSTRA AS MENSAGENS DE ERRO CASO ALGUM DADO SEJA INVALIDO
            'VERIFICA SE NÃO FOI INFORMADA A ZONA
            If Trim(txtZonaU.Text = "") Then
                ' These four checks are not chained, so a form missing both zone and book shows
                ' two messages and leaves focus on the last failing field.
                MessageBox.Show("Não foi informada a Zona !", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                If txtZonaU.Enabled Then
                    txtZonaU.Focus()
                End If
                lblnOK = False
            End If

            'VERIFICA SE NÃO FOI INFORMADA O LIVRO
            If Trim(txtLivroU.Text = "") Then
                MessageBox.Show("Não foi informado o Livro !", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                If txtLivroU.Enabled Then
                    txtLivroU.Focus()
                End If
                lblnOK = False
            End If

            'VERIFICA SE NÃO FOI INFORMADA A CONTA
            If Trim(txtContaU.Text = "") Then
                MessageBox.Show("Não foi informada a Conta !", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                If txtContaU.Enabled Then
                    txtContaU.Focus()
                End If
                lblnOK = False
            End If

            'VERIFICA SE NÃO FOI INFORMADA A ROTA
            If Trim(txtRotaU.Text = "") Then
                MessageBox.Show("Não foi informada a Rota !", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                If txtRotaU.Enabled Then
                    txtRotaU.Focus()
                End If
                lblnOK = False
            End If

            'VERIFICA SE O MEDIDOR FOI CANCELADO
            If txtNumU.Enabled And Len(Trim(txtNumU.Text)) > 0 Then
                ' Each enabled, filled meter field is passed to VerificaMedidor with a type code:
                ' "C" for the number and kWh fields, "D" for kW and "R" for kVArh. A True result
                ' fails validation, and no message is shown from this method for it.
                lblnOK = lblnOK And Not (VerificaMedidor(IIf(IsDBNull(txtNumU.Text), "", txtNumU.Text), "C"))
            End If

            If txtMedkWhU.Enabled And Len(Trim(txtMedkWhU.Text)) > 0 Then
                lblnOK = lblnOK And Not (VerificaMedidor(IIf(IsDBNull(txtMedkWhU.Text), "", txtMedkWhU.Text), "C"))
            End If

            If txtMedkWU.Enabled And Len(Trim(txtMedkWU.Text)) > 0 Then
                lblnOK = lblnOK And Not (VerificaMedidor(IIf(IsDBNull(txtMedkWU.Text), "", txtMedkWU.Text), "D"))
            End If

            If txtMedkVArhU.Enabled And Len(Trim(txtMedkVArhU.Text)) > 0 Then
                lblnOK = lblnOK And Not (VerificaMedidor(IIf(IsDBNull(txtMedkVArhU.Text), "", txtMedkVArhU.Text), "R"))
            End If

            ' VerificaZLC shows its own duplicate message, so this branch only moves to the zone
            ' field. Because it heads the chain, a duplicate hides every later error on the page.
            If VerificaZLC() Then
                TabConsum.SelectedIndex = 1
                If txtZonaU.Enabled Then
                    txtZonaU.Focus()
                End If
                lblnOK = False
                'VERIFICA SE FALTOU INFORMAR A ZONA DA UNIDADE CONSUMIDORA
            ElseIf txtZonaU.Enabled And Len(Trim(txtZonaU.Text)) < 1 Then
                MessageBox.Show("Faltou informar a zona da unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                If txtZonaU.Enabled Then
                    txtZonaU.Focus()
                End If
                lblnOK = False
                'VERIFICA SE O NUMERO DA ZONA É VÁLIDO
            ElseIf Trim(txtZonaU.Text) <> "" And txtZonaU.Text <> "999" AndAlso Not (ValidaZona(txtZonaU.Text)) Then
                MessageBox.Show("A zona informada não pertence ao(s) município(s)!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                lblnOK = False
                'VERIFICA SE FALTOU INFORMAR O LIVRO DA UNIDADE CONSUMIDORA
            ElseIf txtLivroU.Enabled And Len(Trim(txtLivroU.Text)) < 1 Then
                MessageBox.Show("Faltou informar o livro da unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                If txtLivroU.Enabled Then
                    txtLivroU.Focus()
                End If
                lblnOK = False
                'VERIFICA SE FALTOU INFORMAR A CONTA DA UNIDADE CONSUMIDORA
            ElseIf txtContaU.Enabled And Len(Trim(txtContaU.Text)) < 1 Then
                MessageBox.Show("Faltou informar a conta da unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                If txtContaU.Enabled Then
                    txtContaU.Focus()
                End If
                lblnOK = False
                'VERIFICA SE FALTOU INFORMAR O NOME DA UNIDADE CONSUMIDORA
            ElseIf txtNomeU.Enabled And Len(Trim(txtNomeU.Text)) < 1 Then
                MessageBox.Show("Faltou informar o nome da unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                If txtNomeU.Enabled Then
                    txtNomeU.Focus()
                End If
                lblnOK = False

                'VERIFICA SE FALTOU INFORMAR A CLASSE DA UNIDADE CONSUMIDORA
            ElseIf cmbClasseU.Enabled And cmbClasseU.SelectedIndex < 0 Then
                MessageBox.Show("Faltou selecionar a classe da unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                TabUnidCons.SelectedIndex = 0
                If cmbClasseU.Enabled Then
                    cmbClasseU.Focus()
                End If
                lblnOK = False

                'VERIFICA SE FALTOU INFORMAR A TENSÃO DA UNIDADE CONSUMIDORA
            ElseIf cmbTensao.Enabled And cmbTensao.SelectedIndex < 0 Then
                MessageBox.Show("Faltou selecionar a tensão da unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                TabUnidCons.SelectedIndex = 0
                If cmbTensao.Enabled Then
                    cmbTensao.Focus()
                End If
                lblnOK = False
                'VERIFICA SE FALTOU INFORMAR O DIA DO VENCIMENTO DA UNIDADE CONSUMIDORA
            ElseIf cmbDiaVencU.Enabled And cmbDiaVencU.SelectedIndex < 0 Then
                MessageBox.Show("Faltou selecionar o dia do vencimento da unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                TabUnidCons.SelectedIndex = 0
                If cmbDiaVencU.Enabled Then
                    cmbDiaVencU.Focus()
                End If
                lblnOK = False
                'VERIFICA SE FALTOU INFORMAR A FASE DA UNIDADE CONSUMIDORA
            ElseIf cmbFaseU.Enabled And cmbFaseU.SelectedIndex < 0 Then
                MessageBox.Show("Faltou selecionar a fase da unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                TabUnidCons.SelectedIndex = 0
                If cmbFaseU.Enabled Then
                    cmbFaseU.Focus()
                End If
                lblnOK = False
                'VERIFICA SE FALTOU INFORMAR A FASE DE LIGACAO DA UNIDADE CONSUMIDORA
            ElseIf cmbFaseLigU.Enabled And cmbFaseLigU.SelectedIndex < 0 Then
                MessageBox.Show("Faltou selecionar a fase de ligação da unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                TabUnidCons.SelectedIndex = 0
                If cmbFaseLigU.Enabled Then
                    cmbFaseLigU.Focus()
                End If
                lblnOK = False
                'VERIFICA SE FALTOU INFORMAR A REGIAO DA UNIDADE CONSUMIDORA
            ElseIf cmbRegiao.Enabled And cmbRegiao.SelectedIndex < 0 Then
                MessageBox.Show("Faltou selecionar a região da unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                TabUnidCons.SelectedIndex = 0
                If cmbRegiao.Enabled Then
                    cmbRegiao.Focus()
                End If
                lblnOK = False
                'VERIFICA SE FALTOU INFORMAR O TIPO DE LIGACAO DA UNIDADE CONSUMIDORA
            ElseIf cmbTipoLigacaoU.Enabled And cmbTipoLigacaoU.SelectedIndex < 0 Then
                MessageBox.Show("Faltou selecionar o tipo de ligação da unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                TabUnidCons.SelectedIndex = 0
                If cmbTipoLigacaoU.Enabled Then
                    cmbTipoLigacaoU.Focus()
                End If
                lblnOK = False
                'VERIFICA SE FALTOU INFORMAR A BANCO DA UNIDADE CONSUMIDORA
            ElseIf cmbBancoU.Enabled And cmbBancoU.SelectedIndex < 0 Then
                ' Bank and address live on TabUnidCons page 1, while the other unit fields in this
                ' chain are on page 0.
                MessageBox.Show("Faltou selecionar a banco da unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                TabUnidCons.SelectedIndex = 1
                If cmbBancoU.Enabled Then
                    cmbBancoU.Focus()
                End If
                lblnOK = False
                'VERIFICA SE FALTOU INFORMAR O ENDEREÇO DA UNIDADE CONSUMIDORA
            ElseIf vEndCodUC = "" Then
                MessageBox.Show("Faltou informar o endereço da unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                TabUnidCons.SelectedIndex = 1
                If cmdBuscaEndUnid.Enabled Then
                    cmdBuscaEndUnid.Focus()
                End If
                lblnOK = False
                'VERIFICA SE FALTOU INFORMAR A ROTA DA UNIDADE CONSUMIDORA
            ElseIf Trim(txtRotaU.Text) = "" Then
                MessageBox.Show("Faltou informar a rota da unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                TabUnidCons.SelectedIndex = 0
                If txtRotaU.Enabled Then
                    txtRotaU.Focus()
                End If
                lblnOK = False
                'VERIFICA SE FALTOU INFORMAR O CONJUNTO DA UNIDADE CONSUMIDORA
            ElseIf cmbConjuntoU.SelectedIndex < 0 Then
                MessageBox.Show("Faltou selecionar o conjunto elétrico da unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabConsum.SelectedIndex = 1
                TabUnidCons.SelectedIndex = 0
                If cmbConjuntoU.Enabled Then
                    cmbConjuntoU.Focus()
                End If
                lblnOK = False
                'VERIFICA SE FALTOU INFORMAR A DATA DA LIGACAO DA UNIDADE CONSUMIDORA
            ElseIf Len(Trim(txtDataLigacaoU.Text)) = 0 Then
                MessageBox.Show("Faltou informar a data da ligação da unidade consumidora!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TabUnidCons.SelectedIndex = 0
                If txtDataLigacaoU.Enabled Then
                    txtDataLigacaoU.Focus()
                End If
                lblnOK = False
                'VERIFICA SE FALTOU INFORMAR A TARIFA DE CONSUMO DA UNIDADE CONSUMIDORA
            ElseIf (opbGrupoA.Checked And cmbTarifaGrAU.SelectedIndex < 0) Or (opbGrupoB.Checked And cmbTarifaGrBU.SelectedIndex < 0) Then
                If opbGrupoA.Checked Then
                    If cmbTarifaGrAU.SelectedIndex < 0 Then
                        MessageBox.Show("Faltou selecionar a tarifa da unidade consumidora", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        TabConsum.SelectedIndex = 1
                        TabUnidCons.SelectedIndex = 0
                        If cmbTarifaGrAU.Enabled Then
                            cmbTarifaGrAU.Focus()
                        End If
                        lblnOK = False
                    End If
                ElseIf opbGrupoB.Checked Then
                    If cmbTarifaGrBU.SelectedIndex < 0 Then
                        MessageBox.Show("Faltou selecionar a tarifa da unidade consumidora", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        TabConsum.SelectedIndex = 1
                        TabUnidCons.SelectedIndex = 0
                        If cmbTarifaGrBU.Enabled Then
                            cmbTarifaGrBU.Focus()
                        End If
                        lblnOK = False
                    End If
                End If
                'VERIFICA SE FOI INFORMADA DEMANDA CONTRATADA DA PONTA O VALOR E AFERIDO PELA ANEEL
            ElseIf opbGrupoA.Checked Then
                ' Takes the first two characters of the selected tariff's text, e.g. an item
                ' starting "AL" gives "AL".
                grupo = Strings.Left(VB6.GetItemString(cmbTarifaGrAU, cmbTarifaGrAU.SelectedIndex), 2)

                If grupo = "AL" Then
                    If IsNumeric(txtDemandaContrPU.Text) Then
                        ldblVal1 = txtDemandaContrPU.Text
                    End If

                    If IsNumeric(txtDemandaContrFPU.Text) Then
                        ldblVal2 = txtDemandaContrFPU.Text
                    End If

                    ' A zero or non-numeric demand is skipped, while any positive value must be at
                    ' least 500. With a peak of 600 and an off-peak of 300, the peak passes and
                    ' the off-peak turns lblnOK False.
                    If ldblVal1 > 0 Then
                        lblnOK = lblnOK And (ldblVal1 >= 500)
                    End If

                    If lblnOK Then
                        If ldblVal2 > 0 Then
                            lblnOK = (ldblVal2 >= 500)
                        End If
                    End If

                    'PEGA OS VALORES DO CONTRATO ANTERIORES
                    If IsNumeric(txtDemandaAnteriorContrPU.Text) Then
                        ' If the previous-contract boxes are not numeric, ldblVal1/ldblVal2 still
                        ' hold the current values, so the current values are checked a second
                        ' time.
                        ldblVal1 = txtDemandaAnteriorContrPU.Text
                    End If

                    If IsNumeric(txtDemandaAnteriorContrFPU.Text) Then
                        ldblVal2 = txtDemandaAnteriorContrFPU.Text
                    End If

                    If lblnOK Then
                        If ldblVal1 > 0 Then
                            lblnOK = (ldblVal1 >= 500)
                        End If
                    End If

                    If lblnOK Then
                        If ldblVal2 > 0 Then
                            lblnOK = (ldblVal2 >= 500)
                        End If
                    End If

                    ' One message covers all four demand values, and no field is focused.
                    If lblnOK = False Then
                        MessageBox.Show("O contrato para consumidor Livre não pode ser inferior a 500kW", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        TabConsum.SelectedIndex = 1
                        TabUnidCons.SelectedIndex = 0
                    End If
                End If
            End If

            'VERIFICA SE O TIPO DO CONSUMIDOR FOI CADASTRADO COMO CONSUMO PRÓPRIO
            If cmbClasseU.Enabled And cmbClasseU.SelectedIndex >= 0 Then
                ' With Option Strict Off, the first character of the class item data is compared
                ' to 8 numerically, so item data beginning with "8" matches.
                If Strings.Left(Trim(VB6.GetItemData(cmbClasseU, cmbClasseU.SelectedIndex)), 1) = 8 Then 'SE FOI CADASTRADO COMO 8 (CONSUMO PROPRIO)
                    ' Both CNPJs are stripped of the listed punctuation and spaces before
                    ' comparing, so a masked and an unmasked form of the same number compare
                    ' equal.
                    If Str_Retira(gstrEmpresa_CNPJ, "./-+_= ") <> Str_Retira(txtCnpjU.Text, "./-+_= ") Then
                        MessageBox.Show("Você não pode cadastrar a classe de consumo próprio para unidade consumidora que não é da empresa " & gstrEmpresa_Sigla & "!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        TabConsum.SelectedIndex = 1
                        TabUnidCons.SelectedIndex = 0
                        If cmbClasseU.Enabled Then
                            cmbClasseU.Focus()
                        End If
                        lblnOK = False
                    End If
                End If
            End If

            ' Any exception skips this assignment, so the function then returns False.
            VerifUnid = lblnOK

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerifUnid" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Looks up rows matching unit id, zone, book and account and returns their CONS_ID, giving 0
    ''' when nothing matches or the value is DBNull. If several rows match, each loop pass
    ''' overwrites the result, so the last row returned wins.
    ''' </summary>
    Private Function PegaConsReg(ByVal alngUnidId As Integer, ByVal astrGrupo As String, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String) As Integer
        Dim llngConsId As Integer
        Dim ds As Object
        Dim entidadeUC As New entidadeUCFaturamento
        Dim repositorioUC As New repositorioUCFaturamento

        Try
            'BUSCA POR ID, ZONA, LIVRO E CONTA
            entidadeUC.ID = alngUnidId
            entidadeUC.ZONA = astrZona
            entidadeUC.LIVRO = astrLivro
            entidadeUC.CONTA = astrConta

            ' ds is a late-bound Object under Option Strict Off, so Count and the For Each below
            ' are resolved at run time against whatever Select returns.
            ds = repositorioUC.Select(entidadeUC)

            If ds.Count > 0 Then
                For Each item As entidadeUCFaturamento In ds
                    llngConsId = IIf(IsDBNull(item.CONS_ID), 0, item.CONS_ID)
                Next
            Else
                llngConsId = 0
            End If

            PegaConsReg = llngConsId
        Catch ex As Exception
            ' After an error the function returns 0, the same value as "not found", so callers
            ' cannot tell the two apart.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PegaConsReg" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when Select_2 yields any row for an entity built from the unit page's zone,
    ''' book, account, consumer id and unit id, and names each matching unit in a message.
    ''' </summary>
    Private Function VerificaZLC() As Boolean
        Dim lblnExist As Boolean
        Dim ds As Object
        Dim entidadeUC As New entidadeUCFaturamento
        Dim repositorioUC As New repositorioUCFaturamento

        Try
            ' Sentinel or blank zone/book/account values skip the query and leave the result
            ' False.
            lblnExist = False

            'VERIFICA SE EXISTE ALGUMA UNIDADE CONSUMIDORA CADASTRADA COM A ZONA ,LIVRO E CONTA CADASTRADOS PARA ESTA
            If txtZonaU.Text <> "999" And txtLivroU.Text <> "99" And txtContaU.Text <> "999999" _
                And txtZonaU.Text <> "" And txtLivroU.Text <> "" And txtContaU.Text <> "" Then

                ' All six conditions must hold. The query runs when the zone, book and account
                ' differ from "999", "99" and "999999" respectively, and when all three are
                ' non-empty.
                entidadeUC.ZONA = txtZonaU.Text
                entidadeUC.LIVRO = txtLivroU.Text
                entidadeUC.CONTA = txtContaU.Text
                ' A non-numeric consumer or unit id becomes 0; for example, an empty unit id box
                ' sends ID 0.
                entidadeUC.CONS_ID = IIf(IsNumeric(txtConsRegC.Text), txtConsRegC.Text, 0)
                entidadeUC.ID = CInt(IIf(IsNumeric(txtUnidIDU.Text), txtUnidIDU.Text, 0))

                ds = repositorioUC.Select_2(entidadeUC) 'ZONA E LIVRO E CONTA

                If ds.Count > 0 Then
                    For Each item As entidadeUCFaturamento In ds
                        ' Shows one box per returned row, and any row makes the result True.
                        MessageBox.Show("A ZLC (" & txtZonaU.Text & "." & txtLivroU.Text & "." & txtContaU.Text & "), já esta cadastrada para outra unidade com o nome(" & IIf(IsDBNull(item.NOME), "", item.NOME) & ")", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        lblnExist = True
                    Next
                End If
            End If

            VerificaZLC = lblnExist


        Catch ex As Exception
            ' After an error the function returns False, so VerifUnid goes on as if no duplicate
            ' existed.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaZLC" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
