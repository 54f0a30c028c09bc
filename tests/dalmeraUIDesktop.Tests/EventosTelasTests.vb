Imports System.Reflection
Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports dalmera.UI.Desktop
Imports Xunit

' The events the screens join (issue 17) driven as a user does: a click, a check, a key, leaving a box. The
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

    ' A screen that opens the search and takes the unit back through SetaCodigo, as frmConvenios does.
    Public Class Chamador
        Inherits Form
        Public Recebido As String
        Public Sub SetaCodigo(unidade As Integer, zona As String, livro As String, conta As String, grupo As String)
            Recebido = String.Join("|", unidade, zona, livro, conta, grupo)
        End Sub
    End Class

    <Fact>
    Public Sub LocalizaUnidade_VoltarDevolveAUnidadeEscolhida()
        Using caixas As New Caixas, chamador As New Chamador, busca = Criar("frmLocalizaUnidade")
            chamador.Show()
            Abrir(busca)
            Chamar(busca, "SetaLocalizaUnidade", "U", chamador, "")
            Assert.False(chamador.Enabled)
            Dim lista = Item(Of ListView)(busca, "lvwLocalizaUnidades")
            Dim linha = lista.Items.Add("77", "77", "")
            For coluna = 1 To 21
                linha.SubItems.Add(Choose(Math.Min(coluna, 4), "001", "02", "000003", " ").ToString())
            Next
            linha.SubItems(21).Text = "B"
            linha.Focused = True
            Item(Of Button)(busca, "cmdVoltar").Enabled = True
            Clicar(busca, "cmdVoltar")
            Assert.Equal("77|001|02|000003|B", chamador.Recebido)
            Assert.True(chamador.Enabled)
            Assert.True(busca.IsDisposed OrElse Not busca.Visible)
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

    <Fact>
    Public Sub VerifContaGBNovo_AbreNoMesDoFaturamentoEPedeAUnidadeIndividual()
        Using caixas As New Caixas, tela = New frmVerifContaGBNovo()
            tela.SetaParamentros("N")
            Abrir(tela)
            Assert.Equal("11/2026", tela.istrMesAnoFat)
            Assert.StartsWith("temp_fatb33_", Item(Of String)(tela, "istrTabela"))
            Assert.True(Item(Of Button)(tela, "btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar").Enabled)
            Assert.False(Item(Of Button)(tela, "btn_Faturamento_Normal_Analizar").Enabled)

            Item(Of RadioButton)(tela, "rbt_Faturamento_Normal_Individual").Checked = True
            Clicar(tela, "btn_Faturamento_Normal_Individual_Buscar")
            Assert.Contains("Favor informe a unidade consumidora!", caixas.Textos)

            Clicar(tela, "btn_Faturamento_Normal_Fechar")
            Assert.True(tela.IsDisposed OrElse Not tela.Visible)
        End Using
    End Sub

    ' Two units of a route of their own (990001 and 990002), due day 18.
    Private Shared Sub Unidades(Optional criar As Boolean = True)
        repositorioBase.Executar("DELETE FROM `uc_faturamento` WHERE `id` IN (990001, 990002)")
        If criar Then
            repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `zona`, `livro`, `conta`, `rota`, `sequencia`, `grupo`, `cons_id`, `diavenc`, `clas`) VALUES " &
                                     "(990001, '991', '01', '000001', '9998', 1, 'B', 5, 18, '1'), (990002, '991', '01', '000002', '9998', 2, 'B', 6, 18, '1')")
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

    ' Screens opened from their menu item in the running program (Programa), as a user opens them.
    <Collection("Programa")>
    Public Class PeloMenu
        Private ReadOnly p As Programa

        Public Sub New(p As Programa)
            Me.p = p
        End Sub

        <Fact>
        Public Sub ExportaNF3E_DiretorioLimpoEscolhaDaListaEExportarSemPasta()
            p.Menu("mnuMovimentacaoArquivos_NF3E_Exportar")
            Dim tela = p.Tela("frmExportaNF3E")
            p.Ui(Sub()
                     Using tela
                         Item(Of TextBox)(tela, "txtDiretorio").Text = "/tmp"
                         Clicar(tela, "btLimparTipoLogradouro")
                         Assert.Equal("", Item(Of TextBox)(tela, "txtDiretorio").Text)

                         Dim lista = Item(Of ListView)(tela, "lvwEnviarNF3e")
                         lista.Columns.Add("NF")
                         lista.Items.Add("20").Selected = True
                         lista.Items.Add("10").Selected = True
                         Disparar(lista, "OnClick", EventArgs.Empty)
                         Assert.Equal("20,10", Item(Of String)(tela, "listNF3eSelecionada"))
                         Disparar(lista, "OnColumnClick", New ColumnClickEventArgs(0))
                         Assert.Equal("10", lista.Items(0).Text)

                         Clicar(tela, "btn_Exportar")
                         Assert.Contains("Favor escolha o local do arquivo!", p.Caixas.Textos)
                     End Using
                 End Sub)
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

        ' Caderno de Leitura lists the seeded route: the reading period read back from its pickers' text (Custom
        ' format) and the reading grid written past its first columns (its 112 columns from the form's OcxState).
        <Fact>
        Public Sub CadernoLeitura_ListaARota()
            ' The seeded reading's occurrence and photo flags ('' by the columns' default) as the numbers it reads.
            repositorioBase.Executar("UPDATE `leitmensal` SET `ocorrenc` = '0', `foto_evidencia` = '0' WHERE `unid_id` = 710001")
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
    End Class

End Class
