Imports System.Reflection
Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports dalmera.UI.Desktop
Imports Xunit

' The events the screens join driven as a user does: a click, a check, a key, leaving a box. The
' controls and handlers are Friend or Private, so they are reached by name; leaving a box raises its Leave the way
' the focus does (OnLeave). Caixas answers and keeps the message boxes.
Public Class EventosTelasTests
    Private Const Membros As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        vUsuario.LOGIN = "suporte"
    End Sub

    ' A control (a WithEvents field is a property) or a plain field of the screen.
    Private Shared Function Item(Of T)(tela As Object, nome As String) As T
        Dim propriedade = tela.GetType().GetProperty(nome, Membros)
        Return CType(If(propriedade IsNot Nothing, propriedade.GetValue(tela), tela.GetType().GetField(nome, Membros).GetValue(tela)), T)
    End Function

    Private Shared Sub Definir(tela As Object, campo As String, valor As Object)
        tela.GetType().GetField(campo, Membros).SetValue(tela, valor)
    End Sub

    ' What the user's action raises on the control (OnLeave, OnKeyPress, ...).
    Private Shared Sub Disparar(controle As Control, metodo As String, args As EventArgs)
        controle.GetType().GetMethod(metodo, Membros).Invoke(controle, New Object() {args})
        Application.DoEvents()
    End Sub

    Private Shared Sub Sair(tela As Object, caixa As String, Optional texto As String = Nothing)
        Dim controle = Item(Of Control)(tela, caixa)
        If texto IsNot Nothing Then controle.Text = texto
        Disparar(controle, "OnLeave", EventArgs.Empty)
    End Sub

    Private Shared Sub Clicar(tela As Object, botao As String)
        Item(Of Button)(tela, botao).PerformClick()
        Application.DoEvents()
    End Sub

    Private Shared Function Abrir(Of T As Form)(tela As T) As T
        tela.Show()
        Application.DoEvents()
        Return tela
    End Function

    ' A screen the program keeps Friend, built by its name.
    Private Shared Function Criar(nome As String) As Form
        Return CType(Activator.CreateInstance(GetType(frmPrincipal).Assembly.GetType("dalmera.UI.Desktop." & nome), True), Form)
    End Function

    Private Shared Sub Chamar(tela As Object, metodo As String, ParamArray args() As Object)
        tela.GetType().GetMethod(metodo, Membros).Invoke(tela, args)
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub FaturamentoGrupoA_LeituraDigitadaCalculaOConsumo()
        Using caixas As New Caixas, tela = Abrir(New frmFaturamentoGrupoA())
            Item(Of TextBox)(tela, "txtPerdas").Text = "0,00"
            Item(Of TextBox)(tela, "txtResiduoP").Text = "0,00"
            Item(Of TextBox)(tela, "txtConstantekWhP").Text = "2,00000"
            Item(Of TextBox)(tela, "txtLeituraAnteriorP").Text = "9.850,00"
            ' Only digits and one comma go in; a dot is taken as the comma.
            Dim atual = Item(Of TextBox)(tela, "txtLeituraAtualP")
            Dim letra As New KeyPressEventArgs("a"c)
            Disparar(atual, "OnKeyPress", letra)
            Assert.True(letra.Handled)
            Dim ponto As New KeyPressEventArgs("."c)
            Disparar(atual, "OnKeyPress", ponto)
            Assert.Equal(","c, ponto.KeyChar)
            Assert.False(ponto.Handled)

            ' The meter turned over: 9999 + 1 + 120 - 9850 = 270, times the constant 2.
            Sair(tela, "txtLeituraAtualP", "120")
            Assert.Equal("120,00", atual.Text)
            Assert.Equal("540,00000", Item(Of TextBox)(tela, "txtConsumoP").Text)
            ' The residue is added after the constant.
            Sair(tela, "txtResiduoP", "10")
            Assert.Equal("550,00000", Item(Of TextBox)(tela, "txtConsumoP").Text)
            ' Injected energy subtracts the losses.
            Item(Of TextBox)(tela, "txtPerdas").Text = "0,10"
            Item(Of TextBox)(tela, "txtInjetadoAnteriorP").Text = "0"
            Item(Of TextBox)(tela, "txtResiduoInjetadoP").Text = "0"
            Sair(tela, "txtInjetadoAtualP", "100")
            Assert.Equal("180,00000", Item(Of TextBox)(tela, "txtInjetadoP").Text)

            Sair(tela, "txtZona", "7")
            Assert.Equal("007", Item(Of TextBox)(tela, "txtZona").Text)
            Sair(tela, "txtLivro", "x")
            Assert.Equal("", Item(Of TextBox)(tela, "txtLivro").Text)
            Assert.DoesNotContain(caixas.Textos, Function(t) t.StartsWith("Erro"))
        End Using
    End Sub

    <Fact>
    Public Sub EnviarBcos_PorRotaLiberaABuscaDasRotas()
        Using caixas As New Caixas, tela = Criar("FrmEnviarBcos")
            Definir(tela, "sRemessaBoleto", "B")
            Abrir(tela)
            Dim processar = Item(Of Button)(tela, "cbProcessar")
            Dim rotas = Item(Of ListView)(tela, "lvRota")
            Assert.False(processar.Enabled)
            Dim porRota = Item(Of CheckBox)(tela, "chkRota")
            ' A click toggles the box (under Mono only the click raises CheckStateChanged).
            Disparar(porRota, "OnClick", EventArgs.Empty)
            Assert.True(porRota.Checked)
            Assert.True(processar.Enabled)
            rotas.Items.Add("12")
            rotas.Enabled = True
            ' Unchecked, no route filter is left behind: every route goes to the file.
            Disparar(porRota, "OnClick", EventArgs.Empty)
            Assert.False(processar.Enabled)
            Assert.Empty(rotas.Items)
            Assert.False(rotas.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub RelEFechamentoVw_TodasMarcaAsDatasEExportacaoPedeOArquivo()
        Using caixas As New Caixas, tela = Abrir(New frmRelEFechamentoVw())
            Dim datas = Item(Of ListView)(tela, "lsvDtLeit")
            datas.Items.Clear()
            datas.Items.Add("01/11/2026")
            datas.Items.Add("15/11/2026")
            Item(Of CheckBox)(tela, "chktodas").Checked = True
            Assert.All(datas.Items.Cast(Of ListViewItem)(), Sub(i) Assert.True(i.Checked))
            Item(Of CheckBox)(tela, "chktodas").Checked = False
            Assert.All(datas.Items.Cast(Of ListViewItem)(), Sub(i) Assert.False(i.Checked))

            Item(Of CheckBox)(tela, "chk_exportacaoDiversos").Checked = True
            Assert.True(Item(Of TextBox)(tela, "txtArq").Enabled)
            Assert.True(Item(Of Button)(tela, "cmdPasta").Enabled)
            Assert.False(Item(Of CheckBox)(tela, "chkPlanilha").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Convenios_SalvarGravaOItemNovoEExcluirTiraONaoGravado()
        repositorioBase.Executar("DELETE FROM `convenios` WHERE `zona` = '991'")
        Using caixas As New Caixas, tela = Abrir(Criar("frmConvenios"))
            Item(Of TextBox)(tela, "txtZona").Text = "991"
            Item(Of TextBox)(tela, "txtLivro").Text = "01"
            Item(Of TextBox)(tela, "txtConta").Text = "000001"
            Definir(tela, "ilngConsId", 5)
            Definir(tela, "ilngUnidId", 6)
            ' The grids as the unit's search lays them out, then two agreements typed in.
            Chamar(tela, "MontaGridConV")
            Chamar(tela, "MontaGridDiv")
            Chamar(tela, "MontaGridTax")
            Dim grade = Item(Of AxMSFlexGridLib.AxMSFlexGrid)(tela, "msfConv")
            grade.Rows = 3
            For Each linha In {1, 2}
                grade.set_TextMatrix(linha, 1, "903000000" & linha)
                grade.set_TextMatrix(linha, 3, "10,50")
                grade.set_TextMatrix(linha, 4, "01/11/2026")
                grade.set_TextMatrix(linha, 5, "30/11/2026")
                grade.set_TextMatrix(linha, 6, "Novo")
                grade.set_TextMatrix(linha, 7, "PARCELA " & linha)
                grade.set_TextMatrix(linha, 8, "0")
            Next
            ' The second row, never saved, leaves the grid.
            Item(Of TabControl)(tela, "sstConvDivTaxas").SelectedIndex = 0
            grade.RowSel = 2
            Clicar(tela, "cmdDel")
            Assert.Equal(2, grade.Rows)

            Item(Of Button)(tela, "cmdSalvar").Enabled = True
            Clicar(tela, "cmdSalvar")
            Assert.Contains("Dados gravados com sucesso!", caixas.Textos)
        End Using
        Dim linhas = repositorioBase.ConsultarTabela("SELECT `convenio`, `valor`, `sit`, `ref`, `cons_id`, `unid_id`, `usuario_cadastro` FROM `convenios` WHERE `zona` = '991'")
        Assert.Equal(1, linhas.Rows.Count)
        Assert.Equal("9030000001|10.50|Novo|PARCELA 1|5|6|suporte", String.Join("|", linhas.Rows(0).ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))))
        repositorioBase.Executar("DELETE FROM `convenios` WHERE `zona` = '991'")
    End Sub

    ' A value typed with a point as its decimal mark is the value with the comma, in the box left, the row and the total.
    <Fact>
    Public Sub Convenios_ValorComPontoDecimal()
        Using caixas As New Caixas, tela = Abrir(Criar("frmConvenios"))
            Definir(tela, "ilngConsId", 5)
            Definir(tela, "ilngUnidId", 6)
            Chamar(tela, "MontaGridConV")
            Item(Of TabControl)(tela, "sstConvDivTaxas").SelectedIndex = 0
            Sair(tela, "_txtValor_0", "150.50")
            Clicar(tela, "cmdIns")
            Assert.Equal({"150,50", "150,50"}, {Item(Of AxMSFlexGridLib.AxMSFlexGrid)(tela, "msfConv").get_TextMatrix(1, 3), Item(Of TextBox)(tela, "txtVlrTotalConv").Text})
        End Using
    End Sub

    ' A stored agreement removed on the screen: closing asks to save it, and Yes stores the removal.
    <Fact>
    Public Sub Convenios_FecharComLinhaGravadaRemovidaPerguntaESalva()
        repositorioBase.Executar("DELETE FROM `convenios` WHERE `zona` = '991'")
        repositorioBase.Executar("INSERT INTO `convenios` (`zona`, `livro`, `conta`, `cons_id`, `unid_id`, `convenio`, `valor`, `dt_ini`, `dt_fim`, `sit`) " &
                                 "VALUES ('991', '01', '000001', 5, 6, '9030000001', 10.5, '2026-11-01', '2026-11-30', 'Novo')")
        Using caixas As New Caixas With {.Resposta = DialogResult.Yes}, tela = Abrir(Criar("frmConvenios"))
            Item(Of TextBox)(tela, "txtZona").Text = "991"
            Item(Of TextBox)(tela, "txtLivro").Text = "01"
            Item(Of TextBox)(tela, "txtConta").Text = "000001"
            Definir(tela, "ilngConsId", 5)
            Definir(tela, "ilngUnidId", 6)
            Chamar(tela, "BuscaDados")
            Item(Of AxMSFlexGridLib.AxMSFlexGrid)(tela, "msfConv").RowSel = 1
            Clicar(tela, "cmdDel")
            Clicar(tela, "cmdFechar")
            Assert.Contains(caixas.Textos, Function(t) t.StartsWith("Existem alterações que não foram salvas."))
        End Using
        Assert.Equal("Removido", CStr(repositorioBase.ConsultarTabela("SELECT `sit` FROM `convenios` WHERE `zona` = '991'").Rows(0)(0)))
        repositorioBase.Executar("DELETE FROM `convenios` WHERE `zona` = '991'")
    End Sub

    ' Two units of a route of their own (990001 and 990002), due day 18; route 0001 comes first in route order.
    Private Shared Sub Unidades(Optional criar As Boolean = True)
        repositorioBase.Executar("DELETE FROM `uc_faturamento` WHERE `id` IN (990001, 990002)")
        If criar Then
            repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `zona`, `livro`, `conta`, `rota`, `sequencia`, `grupo`, `cons_id`, `diavenc`, `clas`) VALUES " &
                                     "(990001, '991', '01', '000001', '0001', 1, 'B', 5, 18, '1'), (990002, '991', '01', '000002', '0001', 2, 'B', 6, 18, '1')")
        End If
    End Sub

    <Fact>
    Public Sub TesteFuncoes_VencimentosDaUnidade()
        Unidades()
        Try
            Using caixas As New Caixas, tela = Abrir(Criar("frmTeste_Funcoes"))
                Item(Of TextBox)(tela, "txtIdentificacaoConsumidor").Text = "99101000001"
                ' Presented on Monday 09/11/2026: five business days later, and the unit's due day 18 after that.
                Item(Of DateTimePicker)(tela, "dtpDataApresentacao").Value = New Date(2026, 11, 9)
                Clicar(tela, "btnCalcularVencimento")
                Assert.Equal(New Date(2026, 11, 16), Item(Of DateTimePicker)(tela, "dtpDataVencimentoNormal").Value.Date)
                Assert.True(Item(Of DateTimePicker)(tela, "dtpDataVencimentoPP").Value.Date > New Date(2026, 11, 20))
                Assert.Equal(New Date(2026, 11, 18), Item(Of DateTimePicker)(tela, "dtpVencimentoReal").Value.Date)

                Item(Of TextBox)(tela, "txtIdentificacaoConsumidor").Text = "99901000009"
                Clicar(tela, "btnCalcularVencimento")
                Assert.Contains("Unidade Consumidora não localizada!", caixas.Textos)
            End Using
        Finally
            Unidades(False)
        End Try
    End Sub

    ' Importar MelreLia's meter moves (stage 007) for the work orders typed "30, 31," (a comma left at the end): the
    ' Link Center's unit with order 30 is read (one on the progress bar).
    <Fact>
    Public Sub ImportaMelreLia_MovimentacaoLeAsOrdensDigitadas()
        gstrBDCMelreLia = "solvilio_pritavex"
        Const apagar As String = "DELETE FROM `solvilio_pritavex`.`os` WHERE `id` = 990001; DELETE FROM `solvilio_pritavex`.`uc` WHERE `id` = 990001"
        repositorioBase.Executar(apagar & "; INSERT INTO `solvilio_pritavex`.`uc` (`id`, `unid_id_fatwin`, `situacao`) VALUES (990001, 99990001, 'I'); " &
                                 "INSERT INTO `solvilio_pritavex`.`os` (`id`, `id_uc`, `sequencia_os`) VALUES (990001, 990001, 30)")
        Try
            Using caixas As New Caixas, tela = Criar("frmImportaMelreLia")
                Item(Of TextBox)(tela, "txtSequenciasOs").Text = "30, 31,"
                Chamar(tela, "Etapa007")
                Assert.Equal(1, Item(Of ProgressBar)(tela, "ProgressBar").Maximum)
            End Using
        Finally
            repositorioBase.Executar(apagar)
        End Try
    End Sub

    ' Fatura por Email's RefazConsumos rebuilding the history of unit 990001 from its one bill, whose occurrence item was
    ' written with a one-digit code (904100007, not 9041000007): the bill can't be placed, the error is shown and the
    ' stored history stays as it was.
    <Fact>
    Public Sub FaturaporEmail_RefazConsumosComErroMantemOHistorico()
        Const apagar As String = "DELETE FROM `consumos` WHERE `unid_id` = 990001; DELETE FROM `nf` WHERE `numnf` = 990101"
        repositorioBase.Executar(apagar & "; INSERT INTO `consumos` (`zona`, `livro`, `conta`, `cons_id`, `unid_id`, `consumo11`, `mesano11`) VALUES " &
                                 "('991', '01', '000001', 5, 990001, '150', '03/2026'); INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, " &
                                 "`zona`, `livro`, `conta`, `unid_id`, `cons_id`, `itensserv`, `valortot`, `flgst`, `datavenc`) VALUES (990101, '04/2026', " &
                                 "202604, 202604, '991', '01', '000001', 990001, 5, '030201008?160$0;904100007?1$0;', 56.78, '', '2026-04-20')")
        Try
            Using caixas As New Caixas, tela = Criar("frmFaturaporEmail")
                Chamar(tela, "RefazConsumos", 5, 990001, "991", "01", "000001", "04/2026")
                Assert.Contains(caixas.Textos, Function(t) t.EndsWith(" - rotina: RefazConsumos"))
            End Using
            Dim historico = repositorioBase.ConsultarTabela("SELECT `consumo11`, `mesano11` FROM `consumos` WHERE `unid_id` = 990001")
            Assert.Equal({"150", "03/2026"}, historico.Rows.Cast(Of DataRow)().SelectMany(Function(r) {r(0).ToString(), r(1).ToString()}))
        Finally
            repositorioBase.Executar(apagar)
        End Try
    End Sub

    ' Screens opened from their menu item in the running program (Programa), as a user opens them.
    <Collection("Programa")>
    Public Class PeloMenu
        Private ReadOnly p As Programa

        Public Sub New(p As Programa)
            Me.p = p
        End Sub

        ' NF3e Enviar, with no folder, asks for one; with one, after sending what is left of the month (nothing here: both
        ' invoices of January 2031 are authorized), it lists the month's invoices of the group by unit with the reply. A
        ' click picks the rows to send, a column click sorts, a double click shows an invoice's reply.
        <Fact>
        Public Sub ExportaNF3E_ListaAsNotasDoMesEAEscolha()
            Const apagar As String = "DELETE FROM `temp_fatura_nf3e_a` WHERE `anomes_fat` = '203101'"
            repositorioBase.Executar(apagar)
            repositorioBase.Executar("INSERT INTO `temp_fatura_nf3e_a` (`numnf`, `anomes_fat`, `zona`, `livro`, `conta`, `nomecons`, `valortot`, `enviadonf3e`, `jsondadossefaz`) " &
                                     "VALUES (990020, '203101', '991', '01', '000001', 'PRIMEIRA', 120, 1, 'Autorizado o uso 1'), (990010, '203101', '991', '01', '000002', 'SEGUNDA', 80, 1, 'Autorizado o uso 2')")
            Try
                p.Menu("mnuMovimentacaoArquivos_NF3E_Exportar")
                Dim tela = p.Tela("frmExportaNF3E")
                p.Ui(Sub()
                         Using tela
                             Clicar(tela, "btn_Exportar")
                             Assert.Contains("Favor escolha o local do arquivo!", p.Caixas.Textos)
                             Item(Of DateTimePicker)(tela, "dtpMesAno").Value = #1/1/2031#
                             Item(Of RadioButton)(tela, "opbGrupoA").Checked = True
                             Item(Of TextBox)(tela, "txtDiretorio").Text = IO.Path.GetTempPath()
                             Clicar(tela, "btn_Exportar")
                             Dim lista = Item(Of ListView)(tela, "lvwEnviarNF3e")
                             Assert.Equal({"990020|203101|99101000001|PRIMEIRA|120|Autorizada|Autorizado o uso 1", "990010|203101|99101000002|SEGUNDA|80|Autorizada|Autorizado o uso 2"},
                                          lista.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(c) c.Text))))

                             lista.Items(1).Selected = True
                             Disparar(lista, "OnClick", EventArgs.Empty)
                             Assert.Equal("990010", Item(Of String)(tela, "listNF3eSelecionada"))
                             Disparar(lista, "OnColumnClick", New ColumnClickEventArgs(0))
                             Assert.Equal("990010", lista.Items(0).Text)
                             lista.FocusedItem = lista.Items(1)
                             Disparar(lista, "OnDoubleClick", EventArgs.Empty)
                             Assert.Equal({"990020", "Autorizado o uso 1"}, {Item(Of TextBox)(tela, "txtNF").Text, Item(Of RichTextBox)(tela, "txtMensagem").Text})
                         End Using
                     End Sub)
            Finally
                p.Fechar()
                repositorioBase.Executar(apagar)
            End Try
        End Sub

        ' Convênios' search button opens the unit search (the screen waits); the unit found by zone, book and account
        ' goes back to Convênios, which shows it.
        <Fact>
        Public Sub Convenios_ABuscaDevolveAUnidadeEscolhida()
            Try
                p.Menu("mnuFerramentas_Faturamento_ConveniosDiversosTaxas")
                Dim tela = p.Tela("frmConvenios")
                p.Ui(Sub() Clicar(tela, "cmdProc"))
                Dim busca = p.Tela("frmLocalizaUnidade")
                p.Ui(Sub()
                         Using tela
                             Assert.False(tela.Enabled)
                             Item(Of TextBox)(busca, "txtZona").Text = "071"
                             Item(Of TextBox)(busca, "txtLivro").Text = "01"
                             Sair(busca, "txtConta", "1")
                             Item(Of ListView)(busca, "lvwLocalizaUnidades").Items(0).Focused = True
                             Clicar(busca, "cmdVoltar")
                             Assert.True(tela.Enabled)
                             Assert.Equal({"000001", "MARIA DAS DORES"}, {Item(Of TextBox)(tela, "txtConta").Text, Item(Of Label)(tela, "lblNomeUC").Text.Trim()})
                         End Using
                     End Sub)
            Finally
                p.Fechar()
            End Try
        End Sub

        ' Processamento de Faturas, Individual: with no unit it asks for one; the seeded unit has its connected units and
        ' readings of the month counted.
        <Fact>
        Public Sub ProcessamentoFaturas_BuscaIndividualContaAUnidade()
            p.Menu("mnuLeiturasFaturamento_GrupoB_AnalizeProcessamentoFaturas")
            Dim tela = p.Tela("frmVerifContaGBNovo")
            p.Ui(Sub()
                     Using tela
                         Item(Of RadioButton)(tela, "rbt_Faturamento_Normal_Individual").Checked = True
                         Clicar(tela, "btn_Faturamento_Normal_Individual_Buscar")
                         Assert.Contains("Favor informe a unidade consumidora!", p.Caixas.Textos)
                         Item(Of TextBox)(tela, "txt_Faturamento_Normal_Individual_Zona").Text = "071"
                         Item(Of TextBox)(tela, "txt_Faturamento_Normal_Individual_Livro").Text = "01"
                         Item(Of TextBox)(tela, "txt_Faturamento_Normal_Individual_Conta").Text = "000001"
                         Clicar(tela, "btn_Faturamento_Normal_Individual_Buscar")
                         Assert.Equal({"1", "1"}, {Item(Of TextBox)(tela, "txt_Faturamento_Normal_Total_Consumidores_Ligados").Text,
                                                   Item(Of TextBox)(tela, "txt_Faturamento_Normal_Total_Leituras_Ligados").Text})
                     End Using
                 End Sub)
        End Sub

        ' Fatura Final: the seeded unit, with no final invoice yet, is shown with its reading of the billing month.
        <Fact>
        Public Sub FaturaFinal_BuscaAUnidadeEASuaLeitura()
            p.Menu("FaturaFinalToolStripMenuItem")
            Dim tela = p.Tela("frmVerifContaGBNovo")
            p.Ui(Sub()
                     Using tela
                         Item(Of TextBox)(tela, "txt_Fatura_Final_Zona").Text = "071"
                         Item(Of TextBox)(tela, "txt_Fatura_Final_Livro").Text = "01"
                         Item(Of TextBox)(tela, "txt_Fatura_Final_Conta").Text = "000001"
                         Clicar(tela, "btn_Fatura_Final_Busca_Nota_Fiscal")
                         Assert.Equal({"MARIA DAS DORES", "LIGADO", "1.000", "30/11/2026"},
                                      {"Nome_Unidade_Consumidora", "Situacao_Unidade_Consumidora", "Leitura_Anterior", "Data_Leitura_Atual"}.Select(Function(c) Item(Of TextBox)(tela, "txt_Fatura_Final_" & c).Text))
                     End Using
                 End Sub)
        End Sub

        ' Faturamentos (frmArrec) steps through the units in route order, from the first: 990001 and 990002 of route 0001.
        <Fact>
        Public Sub Arrec_ProximoEAnteriorSeguemARota()
            Unidades()
            Try
                p.Menu("mnuAtendimentoComercialUC_Faturamentos")
                Dim tela = p.Tela("frmArrec")
                Dim mostradas = p.Ui(Function() {"cmdProximo", "cmdProximo", "cmdAnterior"}.Select(Function(b)
                                                                                                         Clicar(tela, b)
                                                                                                         Return Item(Of TextBox)(tela, "txtIdent").Text
                                                                                                     End Function).ToArray())
                Assert.Equal({"991.01.000001", "991.01.000002", "991.01.000001"}, mostradas)
            Finally
                p.Fechar()
                Unidades(False)
            End Try
        End Sub

        Private Shared Sub LimparGrupoA()
            For Each tabela In {"uc_faturamento` WHERE `id", "nf` WHERE `unid_id", "leitura` WHERE `id_unid", "precomediolivre` WHERE `unid_id", "descontoprovisorio` WHERE `unid_id"}
                repositorioBase.Executar("DELETE FROM `" & tabela & "` = 990003")
            Next
        End Sub

        ' A free-market group A unit (992.01.000001, TA 01AL00) with its October invoice (1000 + 3000 kWh, ICMS 18%),
        ' opened in Grupo A Cálculo (it has no average price nor discount yet).
        Private Function GrupoALivre() As Form
            LimparGrupoA()
            repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `rota`, `sequencia`, `grupo`, `ta`, `clas`, `nome`, `diavenc`) " &
                                     "VALUES (990003, 990003, 710001, '992', '01', '000001', '0992', 1, 'A', '01AL00', '3100', 'LIVRE TESTE', 10)")
            repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `grupo`, `ta`, `codclas`, `itensserv`) " &
                                     "VALUES (990003, '10/2026', 202610, 202610, '992', '01', '000001', 990003, 710001, 'A', '01AL00', '3100', '0302010010?1000$10/2026;0302010011?3000$10/2026;0302030002?18$10/2026;')")
            p.Menu("mnuLeiturasFaturamento_GrupoA_Calculo")
            Dim tela = p.Tela("frmFaturamentoGrupoA")
            p.Ui(Sub()
                     Sair(tela, "txtZona", "992")
                     Sair(tela, "txtLivro", "01")
                     Sair(tela, "txtConta", "000001")
                 End Sub)
            Return tela
        End Function

        <Fact>
        Public Sub FaturamentoGrupoA_SalvarLeiturasGravaAsDoMes()
            Try
                Dim tela = GrupoALivre()
                p.Ui(Sub()
                         Sair(tela, "txtLeituraAtualP", "1500")
                         Sair(tela, "txtLeituraAtualFP", "4000")
                         Clicar(tela, "btnSalvarLeituras")
                     End Sub)
                Dim leitura = repositorioBase.ConsultarTabela("SELECT `mesano`, `zlc`, `leitura_atual_ponta`, `consumo_ponta`, `leitura_atual_fora_ponta` FROM `leitura` WHERE `id_unid` = 990003").Rows(0)
                Assert.Equal("11/2026|99201000001|1500|1500|4000", String.Join("|", leitura.ItemArray.Select(Function(v) If(TypeOf v Is Decimal, CDec(v).ToString("0"), v))))
            Finally
                p.Fechar()
                LimparGrupoA()
            End Try
        End Sub

        ' Its free-market registers, opened from their buttons for the unit, list October's average price (R$ 250,00 a
        ' MWh) and November's provisional energy discount; once they close (and the click's handler has ended: the modal
        ' loop runs what is queued before it returns), the screen has the price, its purchase on October's 4000 kWh
        ' (R$ 1.000,00) with the ICMS on top (18%: R$ 219,51), and the discount.
        <Fact>
        Public Sub FaturamentoGrupoA_CadastrosDoLivreTrazemPrecoMedioEDesconto()
            Try
                Dim tela = GrupoALivre()
                repositorioBase.Executar("INSERT INTO `precomediolivre` (`referencia`, `cons_id`, `unid_id`, `preco_medio_mwh`) VALUES (202610, 710001, 990003, 250)")
                repositorioBase.Executar("INSERT INTO `descontoprovisorio` (`cons_id`, `unid_id`, `codigo`, `valor`, `mesano`, `referencia`) VALUES (710001, 990003, '0302010055', 12.5, 202611, 202611)")
                For Each cadastro In {"btnPrecoMedio frmCadastroPrecoMedioLivre", "btnCadastroPercentualConsumidorLivres frmCadastroPercentualDescontoLivre"}.Select(Function(c) c.Split(" "c))
                    Dim feito As Boolean = False
                    p.Post(Sub()
                               Item(Of Button)(tela, cadastro(0)).PerformClick()
                               feito = True
                           End Sub)
                    Dim registro = p.Tela(cadastro(1))
                    Assert.Equal(1, p.Ui(Function()
                                             Dim linhas = Item(Of DataGridView)(registro, "dgvDados").Rows.Count
                                             registro.Close()
                                             Return linhas
                                         End Function))
                    p.Esperar(Function() feito, 10)
                Next
                Dim valores = p.Ui(Function() {"txtPrecoMedio", "txtEnergiaComprada", "txtValorICMSAuxiliar", "txtDescontoProvisorioEnergia"}.Select(Function(c) Item(Of TextBox)(tela, c).Text).ToArray())
                Assert.Equal({"0,25000", "1.000,00000", "219,51", "12,50000%"}, valores)
            Finally
                p.Fechar()
                LimparGrupoA()
            End Try
        End Sub

        ' Manutenção > Testes, Tarifa Social: the Link Center's beneficiary of the seeded consumer comes into nis, and the
        ' Link Center keeps the id it has there.
        <Fact>
        Public Sub TesteFuncoes_TarifaSocialTrazOBeneficiario()
            Const apagar As String = "DELETE FROM `nis` WHERE `nome_nis` = 'BENEFICIARIO TESTE'; DELETE FROM `solvilio_pritavex`.`tarifa_social` WHERE `nome_beneficiario` = 'BENEFICIARIO TESTE'"
            repositorioBase.Executar(apagar)
            repositorioBase.Executar("INSERT INTO `solvilio_pritavex`.`tarifa_social` (`id_consumidor`, `nome_beneficiario`, `tipo_beneficio`, `codigo_familiar`) " &
                                     "SELECT `id`, 'BENEFICIARIO TESTE', 'BPC', 4242 FROM `solvilio_pritavex`.`consumidor` WHERE `consreg_fatwin` = 710001")
            Try
                p.Menu("TestesToolStripMenuItem")
                Dim tela = p.Tela("frmTeste_Funcoes")
                p.Ui(Sub() Clicar(tela, "btnTarifaSocial"))
                Dim beneficiario = repositorioBase.ConsultarTabela("SELECT `nis`.`cons_id`, `nis`.`bpc`, `nis`.`cod_familiar_fam`, `ts`.`id_fatwin` = `nis`.`id` FROM `nis` " &
                                                                   "JOIN `solvilio_pritavex`.`tarifa_social` `ts` ON `ts`.`nome_beneficiario` = `nis`.`nome_nis` WHERE `nis`.`nome_nis` = 'BENEFICIARIO TESTE'").Rows(0)
                Assert.Equal("710001|S|4242|1", String.Join("|", beneficiario.ItemArray))
            Finally
                p.Fechar()
                repositorioBase.Executar(apagar)
            End Try
        End Sub

        <Fact>
        Public Sub CadastroConsumidor_SalvarGravaONovoConsumidor()
            Const nome As String = "CONSUMIDOR DE TESTE"
            repositorioBase.Executar("DELETE FROM `consum` WHERE `nome` = @nome", New With {nome})
            p.Menu("mnuCadastros_UnidadesConsumidoras")
            Dim tela = p.Tela("frmCadastroConsumidor")
            ' Its Load reads the unselected tariff combo's item -1 (VB6's List(-1): ""), no error box.
            Assert.DoesNotContain(p.Caixas.Textos, Function(t) t.Contains("LigDesTabLeit"))
            p.Ui(Sub()
                     Using tela
                         Item(Of RadioButton)(tela, "opbFisicaC").Checked = True
                         Item(Of TextBox)(tela, "txtNomeC").Text = nome
                         Item(Of TextBox)(tela, "txtCpfC").Text = "529.982.247-25"
                         Item(Of TextBox)(tela, "txtMatriculaC").Text = "4321"
                         Item(Of TextBox)(tela, "txtDtNasctoC").Text = "10/05/1980"
                         Item(Of ComboBox)(tela, "cmbEstCivilC").SelectedIndex = 1
                         Item(Of Button)(tela, "cmdSalvarC").Enabled = True
                         Clicar(tela, "cmdSalvarC")
                     End Using
                 End Sub)
            Assert.Contains("Consumidor criado com sucesso!", p.Caixas.Textos)
            ' Found again as the search by name finds it: the registration number and birth date typed as text.
            Dim achado = New repositorioConsum().SelectOthersTables_1(New dalmera.ENTIDADE.entidadeConsum With {.NOME = nome}).Single()
            Assert.Equal(4321, CInt(achado.MATRICULA))
            Assert.Equal(New Date(1980, 5, 10), CDate(achado.DT_NASCTO))
            Assert.Equal("52998224725", achado.CGC)
            repositorioBase.Executar("DELETE FROM `consum` WHERE `nome` = @nome", New With {nome})
        End Sub

        <Fact>
        Public Sub CadastroConsumidor_PessoaFisicaSemCpfNaoEGravada()
            Const nome As String = "CONSUMIDOR SEM CPF"
            repositorioBase.Executar("DELETE FROM `consum` WHERE `nome` = @nome", New With {nome})
            p.Menu("mnuCadastros_UnidadesConsumidoras")
            Dim tela = p.Tela("frmCadastroConsumidor")
            p.Ui(Sub()
                     Using tela
                         Item(Of RadioButton)(tela, "opbFisicaC").Checked = True
                         Item(Of TextBox)(tela, "txtNomeC").Text = nome
                         Item(Of Button)(tela, "cmdSalvarC").Enabled = True
                         Clicar(tela, "cmdSalvarC")
                     End Using
                 End Sub)
            Assert.Contains("Faltou informar o cpf do consumidor!", p.Caixas.Textos)
            Dim gravados = repositorioBase.ConsultarTabela("SELECT COUNT(*) FROM `consum` WHERE `nome` = @nome", New With {nome}).Rows(0)(0)
            repositorioBase.Executar("DELETE FROM `consum` WHERE `nome` = @nome", New With {nome})
            Assert.Equal(0L, CLng(gravados))
        End Sub

        ' Caderno de Leitura lists the seeded route: the reading period read back from its pickers' text (Custom
        ' format) and the reading grid written past its first columns (its 112 columns from the form's OcxState).
        <Fact>
        Public Sub CadernoLeitura_ListaARota()
            p.Menu("mnuLeiturasFaturamento_GrupoB_CadernoLeitura")
            Dim tela = p.Tela("frmLeituraManual")
            Dim linha = p.Ui(Function()
                                 Using tela
                                     Dim rota = Item(Of ComboBox)(tela, "cmbRota")
                                     rota.SelectedIndex = rota.FindStringExact("0710")
                                     Clicar(tela, "cmdBusca")
                                     Dim grade = Item(Of AxMSFlexGridLib.AxMSFlexGrid)(tela, "mfgLeitura")
                                     Return Enumerable.Range(1, 11).Select(Function(c) grade.get_TextMatrix(1, c)).ToArray()
                                 End Using
                             End Function)
            ' Zone, book, account, name; the reading's consumption in column 11.
            Assert.Equal({"071", "01", "000001", "MARIA DAS DORES"}, linha.Take(4))
            Assert.Equal("150", linha(10))
        End Sub

        ' Caderno de Leitura, the seeded reading changed and saved: the change is logged under the user's login as it
        ' is, an apostrophe included, with the reading period saved (the row of 710001 is put back afterwards).
        <Fact>
        Public Sub CadernoLeitura_GravaOLogDaLeituraAlterada()
            Dim login = vUsuario.LOGIN
            repositorioBase.Executar("CREATE TEMPORARY TABLE `t_leitura` AS SELECT * FROM `leitmensal` WHERE `unid_id` = 710001")
            Try
                vUsuario.LOGIN = "JOANA.D'AVILA"
                p.Caixas.Resposta = DialogResult.Yes
                p.Menu("mnuLeiturasFaturamento_GrupoB_CadernoLeitura")
                Dim tela = p.Tela("frmLeituraManual")
                p.Ui(Sub()
                         Using tela
                             Dim rota = Item(Of ComboBox)(tela, "cmbRota")
                             rota.SelectedIndex = rota.FindStringExact("0710")
                             Item(Of DateTimePicker)(tela, "dtpLeituraAnt").Value = #10/31/2026#
                             Item(Of DateTimePicker)(tela, "dtpLeitura").Value = #11/30/2026#
                             Clicar(tela, "cmdBusca")
                             Item(Of AxMSFlexGridLib.AxMSFlexGrid)(tela, "mfgLeitura").set_TextMatrix(1, 9, "1180")
                             Clicar(tela, "cmdGravar")
                         End Using
                     End Sub)
                Dim log = repositorioBase.ConsultarTabela("SELECT `usuario_alteracao`, `leit_atual_antigo`, `leit_atual_novo`, `dt_leitant_novo`, `dt_leit_novo` FROM `log_leitmensal` WHERE `unid_id` = 710001")
                Assert.Equal(1, log.Rows.Count)
                Assert.Equal("JOANA.D'AVILA", CStr(log.Rows(0)("usuario_alteracao")))
                Assert.Equal({1150D, 1180D}, {CDec(log.Rows(0)("leit_atual_antigo")), CDec(log.Rows(0)("leit_atual_novo"))})
                Assert.Equal({#10/31/2026#, #11/30/2026#}, {CDate(log.Rows(0)("dt_leitant_novo")), CDate(log.Rows(0)("dt_leit_novo"))})
            Finally
                p.Caixas.Resposta = DialogResult.None
                vUsuario.LOGIN = login
                repositorioBase.Executar("DELETE FROM `log_leitmensal` WHERE `unid_id` = 710001; DELETE FROM `leitmensal` WHERE `unid_id` = 710001; " &
                                         "INSERT INTO `leitmensal` SELECT * FROM `t_leitura`; DROP TEMPORARY TABLE `t_leitura`")
            End Try
        End Sub
    End Class

End Class
