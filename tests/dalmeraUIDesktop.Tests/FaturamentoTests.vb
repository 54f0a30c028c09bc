Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports dalmera.UI.Desktop
Imports Xunit

' Leituras/Faturamento and NF3e from their menu items, on units of the test's own (083.01.000001, route
' 0830, which the route lists offer as 830) and the seeded B1 energy tariff (01B1011101, R$ 800,00 a MWh,
' database/710_utilapi.sql), in the billing month 11/2026.
<Collection("Programa")>
Public Class FaturamentoTests
    Private ReadOnly p As Programa

    Public Sub New(p As Programa)
        Me.p = p
        Limpar()
        repositorioBase.Executar("INSERT INTO `consum` (`consreg`, `nome`, `cpf_cnpj`, `uf`) VALUES (830001, 'TESTE FATURAMENTO', '52998224725', 'SP')")
        repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `ta`, `clas`, `nome`, `cpf_cnpj`, " &
                                 "`uf`, `rota`, `sequencia`, `fase`, `situacao`, `diavenc`, `banco`, `const`, `micro_geracao`, `pessoa`, `data_ligacao`, `codcidade`, `agrupa`) " &
                                 "VALUES (830001, 830001, 830001, '083', '01', '000001', 'B', '01B100', '9101', 'TESTE FATURAMENTO', '52998224725', 'SP', '0830', '010', " &
                                 "'M', 'L', 10, '756', 1, 0, 'F', '2020-01-10', 1, 1)")
    End Sub

    Private Shared Sub Limpar()
        repositorioBase.Executar("DELETE FROM `nf3e_item` WHERE `numnf` IN (SELECT `numnf` FROM `nf` WHERE `unid_id` IN (830001, 830003) UNION SELECT `numnf` FROM `nftransicao` WHERE `unid_id` = 830003)")
        repositorioBase.Executar("DELETE FROM `temp_fatura_nf3e_a` WHERE `zona` = '083' OR `numnf` = 830901")
        repositorioBase.Executar("DELETE FROM `temp_fatura_nf3e_b` WHERE `zona` = '083'")
        For Each tabela In {"nftransicao", "nf", "leitmensal", "uc_faturamento"}
            repositorioBase.Executar("DELETE FROM `" & tabela & "` WHERE `unid_id` IN (830001, 830003)")
        Next
        repositorioBase.Executar("DELETE FROM `leitura` WHERE `id_unid` IN (830001, 830003)")
        repositorioBase.Executar("DELETE FROM `tarifa` WHERE `num` LIKE '01A401%'")
        repositorioBase.Executar("DELETE FROM `consum` WHERE `consreg` = 830001")
    End Sub

    Private Sub Clicar(tela As Form, botao As String)
        p.Ui(Sub() CType(Programa.Controle(tela, botao), Button).PerformClick())
    End Sub

    ' Types into the boxes named, each "name=text".
    Private Sub Preencher(tela As Form, ParamArray campos() As String)
        p.Ui(Sub()
                 For Each campo In campos
                     Programa.Controle(tela, campo.Split("="c)(0)).Text = campo.Split("="c)(1)
                 Next
             End Sub)
    End Sub

    ' Types into a box and leaves it, as the focus does (its Leave handler runs).
    Private Sub Sair(tela As Form, caixa As String, texto As String)
        p.Ui(Sub()
                 Dim c = Programa.Controle(tela, caixa)
                 c.Text = texto
                 c.GetType().GetMethod("OnLeave", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
             End Sub)
    End Sub

    ' The unit's reading of the month, 3000 to 3250 (250 kWh).
    Private Shared Sub Ler()
        repositorioBase.Executar("INSERT INTO `leitmensal` (`zona`, `livro`, `conta`, `rota`, `seq`, `unid_id`, `cons_id`, `leit_ant`, `leit_atual`, `consumo`, " &
                                 "`consumofat`, `dt_leitant`, `dt_leit`, `dt_aprest`, `dt_proxima_leit`, `status`, `sit`, `classe`, `ta`, `fase`, `const`, `diavenc`, " &
                                 "`int_micro_geracao`, `nome`) VALUES ('083', '01', '000001', '0830', '010', 830001, 830001, 3000, 3250, 250, 250, '2026-10-30', " &
                                 "'2026-11-30', '2026-12-01', '2026-12-30', 3, 'L', '9101', '01B100', 'M', 1, 10, 0, 'TESTE FATURAMENTO')")
    End Sub

    ' Processamento de Faturas of the route: the unit's reading of the month, 3000 to 3250 (250 kWh), billed at the
    ' tariff, its other registers set as "registros" says; the invoice is left in nftransicao.
    Private Sub Processar(Optional registros As String = Nothing)
        Ler()
        If registros IsNot Nothing Then repositorioBase.Executar("UPDATE `leitmensal` SET " & registros & " WHERE `unid_id` = 830001")
        p.Menu("mnuLeiturasFaturamento_GrupoB_AnalizeProcessamentoFaturas")
        Dim tela = p.Tela("frmVerifContaGBNovo")
        p.Ui(Sub()
                 Programa.Controle(tela, "cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio").Text = "830"
                 Programa.Controle(tela, "cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino").Text = "830"
             End Sub)
        Clicar(tela, "btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar")
        Clicar(tela, "btn_Faturamento_Normal_Analizar")
        Clicar(tela, "btn_Faturamento_Normal_Processar")
        p.Ui(Sub() tela.Close())
    End Sub

    ' 250 x 0,80 = R$ 200,00.
    <Fact>
    Public Sub ProcessamentoFaturas_FaturaOConsumoLidoPelaTarifa()
        Processar()
        Assert.Contains("Fatura normal calculada com sucesso.", p.Caixas.Textos)
        Dim fatura = repositorioBase.ConsultarTabela("SELECT `valortot`, `itensserv`, `flgmedfat` FROM `nftransicao` WHERE `unid_id` = 830001").Rows(0)
        Assert.Equal(200D, CDec(fatura("valortot")))
        Assert.Contains("0302020090?200$ ( 250 x 0,80000 )", CStr(fatura("itensserv")))
        Assert.Equal("N", fatura("flgmedfat"))
        Limpar()
    End Sub

    ' Processamento de Faturas of the unit on the white tariff (its registers' constants 1), its off-peak and kvarh
    ' registers rolled over from 9950,5 to 30: each meter is read as one of four digits, 9999 + 30 + 1 - 9950,5 = 79,5,
    ' so 80 kWh off-peak and 80 kvarh.
    <Fact>
    Public Sub ProcessamentoFaturas_RegistroQueVirouComLeituraFracionada()
        repositorioBase.Executar("UPDATE `uc_faturamento` SET `tarifa_branca` = 1, `const_kwh_p` = 1, `const_kwh_i` = 1, `const_kwh_fp` = 1, `constfp` = 1 WHERE `unid_id` = 830001")
        Processar("`leitura_ant_fora_ponta` = 9950.5, `leitura_atual_fora_ponta` = 30, `kvarh` = 9950.5, `kvarhatual` = 30")
        Dim leitura = repositorioBase.ConsultarTabela("SELECT `kwh_fora_ponta`, `consumokvarh` FROM `leitmensal` WHERE `unid_id` = 830001").Rows(0)
        Assert.Equal({80D, 80D}, {CDec(leitura(0)), CDec(leitura(1))})
        Limpar()
    End Sub

    ' The next number of ultimo.nr.fiscal already taken in the month by another invoice: the new invoice takes the one after.
    <Fact>
    Public Sub ProcessamentoFaturas_PulaONumeroJaUsadoNoMes()
        Dim usado = CLng(repositorioBase.ConsultarTabela("SELECT `valor` FROM `configuracoes` WHERE `nome` = 'ultimo.nr.fiscal'").Rows(0)(0)) + 1
        repositorioBase.Executar("INSERT INTO `nftransicao` (`numnf`, `mesano`, `mesano_ref`, `unid_id`, `grupo`) VALUES (@usado, '11/2026', 202611, 830003, 'B')", New With {usado})
        Processar()
        Assert.Equal(usado + 1, CLng(repositorioBase.ConsultarTabela("SELECT `numnf` FROM `nftransicao` WHERE `unid_id` = 830001").Rows(0)(0)))
        Limpar()
    End Sub

    ' Fatura Final (its menu item) of unit 083/01/000001, found by zona, livro and conta and calculated.
    Private Sub FaturaFinal()
        p.Menu("FaturaFinalToolStripMenuItem")
        Dim tela = p.Tela("frmVerifContaGBNovo")
        Try
            Preencher(tela, "txt_Fatura_Final_Zona=083", "txt_Fatura_Final_Livro=01", "txt_Fatura_Final_Conta=000001")
            Clicar(tela, "btn_Fatura_Final_Busca_Nota_Fiscal")
            Clicar(tela, "btn_Fatura_Final_Calcular")
        Finally
            p.Ui(Sub() tela.Close())
        End Try
    End Sub

    ' Fatura Final of the unit (its menu item): found by zona, livro and conta, its reading of the month billed at the tariff.
    <Fact>
    Public Sub FaturaFinal_CalculaAFaturaDaLeituraDoMes()
        Ler()
        FaturaFinal()
        Assert.Contains("Fatura Final calculada com sucesso.", p.Caixas.Textos)
        Assert.Equal(200D, CDec(repositorioBase.ConsultarTabela("SELECT `valortot` FROM `nftransicao` WHERE `unid_id` = 830001").Rows(0)(0)))
        Limpar()
    End Sub

    ' Fatura Final of a reading whose multiplier (const) is empty: the invoice is still calculated.
    <Fact>
    Public Sub FaturaFinal_CalculaALeituraSemConstante()
        Ler()
        repositorioBase.Executar("UPDATE `leitmensal` SET `const` = NULL WHERE `unid_id` = 830001")
        Dim avisos = p.Caixas.Textos.Count
        FaturaFinal()
        Assert.Contains("Fatura Final calculada com sucesso.", p.Caixas.Textos.Skip(avisos))
        Assert.Equal(1, repositorioBase.ConsultarTabela("SELECT `valortot` FROM `nftransicao` WHERE `unid_id` = 830001").Rows.Count)
        Limpar()
    End Sub

    ' Refaturamento de Canceladas: the unit's cancelled invoice 830101 of 11/2026 (3000 to 3250) found by number and month,
    ' its current reading retyped as 3230; the new invoice bills the 230 kWh at the tariff and names the cancelled one.
    <Fact>
    Public Sub Refaturamento_RefaturaACanceladaComALeituraDigitada()
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `rota`, `grupo`, `ta`, `codclas`, " &
                                 "`fase`, `uf`, `const_med`, `flgst`, `valortot`, `dataleit`, `dataleitant`, `datavenc`, `dataem`, `itensserv`) VALUES (830101, '11/2026', " &
                                 "202611, '083', '01', '000001', 830001, 830001, '0830', 'B', '01B100', '9101', 'M', 'SP', 1, 'C', 200, '2026-11-30', '2026-10-30', " &
                                 "'2026-12-10', '2026-12-01', '0302010080?250;0302010090?250;0302990039?3250;0302990040?3000;')")
        p.Menu("mnuLeiturasFaturamento_GrupoB_RefaturamentoCanceladas")
        Dim tela = p.Tela("frmVerifContaGBNovo")
        Try
            Preencher(tela, "txt_Refaturamento_Numero_Nota_Fiscal=830101", "txt_Refaturamento_Mes_Ano_Nota_Fiscal=11/2026")
            Clicar(tela, "btn_Refaturamento_Busca_Nota_Fiscal")
            Sair(tela, "txt_Refaturamento_Fatura_Final_Leitura_Atual", "3230")
            Clicar(tela, "btn_Refaturamento_Calcular")
        Finally
            p.Ui(Sub() tela.Close())
        End Try
        Dim fatura = repositorioBase.ConsultarTabela("SELECT `valortot`, `cancelada_numnf`, `flgmedfat` FROM `nftransicao` WHERE `unid_id` = 830001").Rows(0)
        Assert.Equal({184D, 830101D}, {CDec(fatura(0)), CDec(fatura(1))})
        Assert.Equal("S", fatura(2))
        Limpar()
    End Sub

    ' Grupo A Importar Leitura: the meter's file (its number on the first line, consumptions on the fourth, demands on the
    ' fifth, at fixed columns) read into the unit's readings of the month the picker shows, as Grupo A Cálculo reads them.
    <Fact>
    Public Sub ImportarLeituraGrupoA_GravaALeituraDoMes()
        repositorioBase.Executar("UPDATE `uc_faturamento` SET `idmedidor` = 83001 WHERE `id` = 830001")
        Dim arquivo = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(arquivo, {"00083001", "X", "X", "X".PadRight(247) & "000000001500", "X".PadRight(12) & "00090      00110"})
        p.Menu("mnuLeiturasFaturamento_GrupoA_ImportarLeituras")
        Dim tela = p.Tela("FrmImportaLeiturasGrupoA")
        Try
            p.Ui(Sub()
                     CType(Programa.Controle(tela, "dtpPeriodo"), DateTimePicker).Value = #11/1/2026#
                     Programa.Controle(tela, "txtArquivo").Text = arquivo
                 End Sub)
            Clicar(tela, "cmdImporta")
        Finally
            p.Ui(Sub() tela.Close())
            IO.File.Delete(arquivo)
        End Try
        Dim leitura = repositorioBase.ConsultarTabela("SELECT `consumo_p`, `demanda_p`, `demanda_fp` FROM `leitura` WHERE `id_unid` = 830001 AND `mesano` = '11/2026'").Rows(0)
        Assert.Equal({1500D, 90D, 110D}, leitura.ItemArray.Select(Function(v) CDec(v)))
        Limpar()
    End Sub

    ' Grupo A Importar Leitura with no file chosen (the file dialog cancelled): the error is shown and the period, file,
    ' import and close controls come back.
    <Fact>
    Public Sub ImportarLeituraGrupoA_SemArquivoMostraOErroEDevolveOsBotoes()
        p.Menu("mnuLeiturasFaturamento_GrupoA_ImportarLeituras")
        Dim tela = p.Tela("FrmImportaLeiturasGrupoA")
        Try
            Dim antes = p.Ui(Function() p.Caixas.Textos.Count)
            Clicar(tela, "cmdImporta")
            Assert.True(p.Ui(Function() {"dtpPeriodo", "cmdArquivo", "cmdImporta", "cmdFechar"}.All(Function(n) Programa.Controle(tela, n).Enabled)))
            Assert.Contains(p.Ui(Function() p.Caixas.Textos.Skip(antes).ToList()), Function(t) t.EndsWith(" - Rotina: cmdImporta_Click"))
        Finally
            p.Ui(Sub() tela.Close())
        End Try
    End Sub

    ' Fatura Avulsa of the unit, of the seeded units' class 9100, with its readings typed (3000 to 3250), the low-income
    ' setting left empty: the invoice bills the 250 kWh at the tariff its class-9 rule reads (01B1021101, R$ 800,00 a MWh),
    ' and the setting's default is written under the name it is read by.
    <Fact>
    Public Sub FaturaAvulsa_FaturaALeituraDigitada()
        repositorioBase.Executar("UPDATE `uc_faturamento` SET `clas` = '9100' WHERE `id` = 830001")
        repositorioBase.Executar("DELETE FROM `configuracoes` WHERE `nome` = 'calcular.baixarenda'")
        p.Menu("mnuLeiturasFaturamento_GrupoB_FaturaAvulsa")
        Dim tela = p.Tela("frmFaturaAvulsa")
        Try
            Preencher(tela, "txtZona=083", "txtLivro=01", "txtConta=000001", "txtMesano=11/2026", "txtLeitAnt=3000", "txtLeitAtu=3250", "txtConsumo=250")
            Clicar(tela, "cmdProcessar")
        Finally
            p.Ui(Sub() tela.Close())
            repositorioBase.Executar("REPLACE INTO `configuracoes` (`nome`, `tipo`, `valor`, `valor_padrao`, `descricao`, `acesso`) VALUES ('calcular.baixarenda', 'String', 'S', 'S', 'Calcular Baixa Renda (S/N).', 1)")
        End Try
        Dim fatura = repositorioBase.ConsultarTabela("SELECT `valortot`, `itensserv` FROM `nftransicao` WHERE `unid_id` = 830001").Rows(0)
        Assert.Equal(200D, CDec(fatura("valortot")))
        Assert.Contains("0302020090?200$( 250 x 0,80000 ) = 200,00", CStr(fatura("itensserv")))
        Limpar()
    End Sub

    ' Fatura Avulsa of the class-9 unit, the residential limit 0 and an ICMS rate of 12% (40SPB00901): the 250 kWh
    ' (R$ 200,00) with their ICMS make 200 / 0,88 = 227,27, the ICMS (27,27) counted once.
    <Fact>
    Public Sub FaturaAvulsa_CobraOICMSUmaVez()
        repositorioBase.Executar("UPDATE `uc_faturamento` SET `clas` = '9100' WHERE `id` = 830001")
        repositorioBase.Executar("INSERT INTO `codigos` (`num`, `descri`, `valor`, `datanova`, `limitkwh`) VALUES ('40SPB00901', 'ICMS RESIDENCIAL', '12', '2020-01-01', 9999999)")
        p.Menu("mnuLeiturasFaturamento_GrupoB_FaturaAvulsa")
        Dim tela = p.Tela("frmFaturaAvulsa")
        Try
            Preencher(tela, "txtZona=083", "txtLivro=01", "txtConta=000001", "txtMesano=11/2026", "txtLeitAnt=3000", "txtLeitAtu=3250", "txtConsumo=250")
            Clicar(tela, "cmdProcessar")
        Finally
            p.Ui(Sub() tela.Close())
            repositorioBase.Executar("DELETE FROM `codigos` WHERE `num` = '40SPB00901'")
        End Try
        Assert.Equal(227.27D, CDec(repositorioBase.ConsultarTabela("SELECT `valortot` FROM `nftransicao` WHERE `unid_id` = 830001").Rows(0)(0)))
        Limpar()
    End Sub

    ' Fatura Avulsa of an account with two units (a second one, 830003, in 083.01.000001) when the number after the first
    ' one's is already taken in the month by another invoice: the second unit's invoice takes the one after it.
    <Fact>
    Public Sub FaturaAvulsa_SegundaUnidadePulaONumeroJaUsadoNoMes()
        repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `ta`, `clas`, `nome`, `cpf_cnpj`, " &
                                 "`uf`, `rota`, `sequencia`, `fase`, `situacao`, `diavenc`, `banco`, `const`, `micro_geracao`, `pessoa`, `data_ligacao`, `codcidade`, `agrupa`) " &
                                 "VALUES (830003, 830003, 830001, '083', '01', '000001', 'B', '01B100', '9101', 'TESTE FATURAMENTO', '52998224725', 'SP', '0830', '020', " &
                                 "'M', 'L', 10, '756', 1, 0, 'F', '2020-01-10', 1, 1)")
        Dim usado = CLng(repositorioBase.ConsultarTabela("SELECT `valor` FROM `configuracoes` WHERE `nome` = 'ultimo.nr.fiscal'").Rows(0)(0)) + 2
        repositorioBase.Executar("INSERT INTO `nftransicao` (`numnf`, `mesano`, `mesano_ref`, `unid_id`, `grupo`, `zona`) VALUES (@usado, '11/2026', 202611, 830003, 'B', '999')", New With {usado})
        p.Menu("mnuLeiturasFaturamento_GrupoB_FaturaAvulsa")
        Dim tela = p.Tela("frmFaturaAvulsa")
        Try
            Preencher(tela, "txtZona=083", "txtLivro=01", "txtConta=000001", "txtMesano=11/2026", "txtLeitAnt=3000", "txtLeitAtu=3250", "txtConsumo=250")
            Clicar(tela, "cmdProcessar")
        Finally
            p.Ui(Sub() tela.Close())
        End Try
        Assert.Equal(2, CInt(repositorioBase.ConsultarTabela("SELECT COUNT(*) FROM `nftransicao` WHERE `zona` = '083' AND `mesano` = '11/2026'").Rows(0)(0)))
        Assert.Equal(1, CInt(repositorioBase.ConsultarTabela("SELECT COUNT(*) FROM `nftransicao` WHERE `numnf` = @usado AND `mesano` = '11/2026'", New With {usado}).Rows(0)(0)))
        Limpar()
    End Sub

    ' Fatura Avulsa with every field empty finds no unit, which it says; of the unit with no grouping (agrupa NULL) it bills
    ' the readings typed at the tariff.
    <Fact>
    Public Sub FaturaAvulsa_FaturaAUnidadeSemAgrupamento()
        repositorioBase.Executar("UPDATE `uc_faturamento` SET `agrupa` = NULL WHERE `id` = 830001")
        Dim avisos = p.Caixas.Textos.Count
        p.Menu("mnuLeiturasFaturamento_GrupoB_FaturaAvulsa")
        Dim tela = p.Tela("frmFaturaAvulsa")
        Try
            Clicar(tela, "cmdProcessar")
            Preencher(tela, "txtZona=083", "txtLivro=01", "txtConta=000001", "txtMesano=11/2026", "txtLeitAnt=3000", "txtLeitAtu=3250", "txtConsumo=250")
            Clicar(tela, "cmdProcessar")
        Finally
            p.Ui(Sub() tela.Close())
        End Try
        Assert.Contains("Não existe esse consumidor! ", p.Caixas.Textos.Skip(avisos))
        Assert.Equal(200D, CDec(repositorioBase.ConsultarTabela("SELECT `valortot` FROM `nftransicao` WHERE `unid_id` = 830001").Rows(0)(0)))
        Limpar()
    End Sub

    ' Fatura Avulsa when a step of the calculation fails shows the error, not "Fatura Processada com Sucesso!": of the
    ' class-9101 unit whose energy tariff has its band limit empty (the band can't be read), and of a unit of class 9100
    ' under resolution 694 whose history holds a reading that is not a number (its low-income average can't be taken).
    <Fact>
    Public Sub FaturaAvulsa_FaixaIlegivelMostraOErro()
        repositorioBase.Executar("UPDATE `tarifa` SET `limitkwh` = '' WHERE `num` = '01B1011101'")
        Try
            FaturaAvulsaMostraOErro()
        Finally
            repositorioBase.Executar("UPDATE `tarifa` SET `limitkwh` = '999999' WHERE `num` = '01B1011101'")
        End Try
        Limpar()
    End Sub

    <Fact>
    Public Sub FaturaAvulsa_HistoricoIlegivelMostraOErro()
        repositorioBase.Executar("UPDATE `uc_faturamento` SET `clas` = '9100', `res694` = 'S' WHERE `id` = 830001")
        repositorioBase.Executar("INSERT INTO `consumos` (`zona`, `livro`, `conta`, `cons_id`, `unid_id`, `consumo0`, `consumo1`, `consumo2`, `consumo3`) " &
                                 "VALUES ('083', '01', '000001', 830001, 830001, '150', '140', 'N/L', '160')")
        Try
            FaturaAvulsaMostraOErro()
        Finally
            repositorioBase.Executar("DELETE FROM `consumos` WHERE `unid_id` = 830001")
        End Try
        Limpar()
    End Sub

    Private Sub FaturaAvulsaMostraOErro()
        Dim avisos = p.Caixas.Textos.Count
        p.Menu("mnuLeiturasFaturamento_GrupoB_FaturaAvulsa")
        Dim tela = p.Tela("frmFaturaAvulsa")
        Try
            Preencher(tela, "txtZona=083", "txtLivro=01", "txtConta=000001", "txtMesano=11/2026", "txtLeitAnt=3000", "txtLeitAtu=3250", "txtConsumo=250")
            Clicar(tela, "cmdProcessar")
        Finally
            p.Ui(Sub() tela.Close())
        End Try
        Assert.Equal({"Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! "}, p.Caixas.Textos.Skip(avisos))
    End Sub

    ' Cálculo de Nível de Tensão, the unit found through its search: its service order is listed with the dates and
    ' verdict of the order's voltage report.
    <Fact>
    Public Sub NivelTensao_ListaAOrdemComSeuLaudo()
        repositorioBase.Executar("INSERT INTO `os` (`id`, `id_sub`, `sequencia_os`, `status`, `data`, `id_uc`) VALUES (2026, 1, 83001, 'CONCLUIDA', '2026-10-05', 830001)")
        repositorioBase.Executar("INSERT INTO `laudo_tensao` (`sequencia_os`, `data_inicial`, `data_final`, `procedente`) VALUES (83001, '2026-10-05', '2026-10-12', 1)")
        p.Menu("mnuLeiturasFaturamento_CalculoNivelTensao")
        Dim tela = p.Tela("frmCalcNivelTensao")
        Try
            Clicar(tela, "cmdLocalizar")
            Dim busca = p.Tela("frmLocalizaUnidade")
            Preencher(busca, "txtZona=083", "txtLivro=01")
            Sair(busca, "txtConta", "1")
            p.Ui(Sub() CType(Programa.Controle(busca, "lvwLocalizaUnidades"), ListView).Items(0).Focused = True)
            Clicar(busca, "cmdVoltar")
            Dim ordem = p.Ui(Function() CType(Programa.Controle(tela, "lvwNivelTensao"), ListView).Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(c) c.Text).ToArray())
            Assert.Equal({"83001", "05/10/2026 00:00:00", "12/10/2026 00:00:00", "Sim"}, {ordem(2), ordem(7), ordem(8), ordem(9)})
        Finally
            p.Ui(Sub() tela.Close())
            repositorioBase.Executar("DELETE FROM `laudo_tensao` WHERE `sequencia_os` = 83001")
            repositorioBase.Executar("DELETE FROM `os` WHERE `sequencia_os` = 83001")
        End Try
    End Sub

    ' Finalizar De Rota's move of the unit's invoices from nftransicao to nf.
    Private Shared Sub FinalizarRota(unidade As Integer)
        repositorioBase.Executar("INSERT INTO `nf` SELECT * FROM `nftransicao` WHERE `unid_id` = @unidade", New With {unidade})
        repositorioBase.Executar("DELETE FROM `nftransicao` WHERE `unid_id` = @unidade", New With {unidade})
    End Sub

    ' Grupo A Cálculo of a group A unit (083.02.000001, contracted demand 100 kW peak and 120 kW off-peak) with the
    ' month's readings typed: 1500 kWh and 90 kW peak, 4000 kWh and 110 kW off-peak; the A4 tariffs R$ 1.100,00 and
    ' 450,00 a MWh (their energy parts, TE, 400,00 and 300,00), R$ 45,00 and 15,00 a kW. Calculates and saves the
    ' invoice; returns the screen's total.
    Private Function SalvarFaturaGrupoA() As String
        repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `ta`, `clas`, `nome`, `cpf_cnpj`, " &
                                 "`uf`, `rota`, `sequencia`, `fase`, `situacao`, `diavenc`, `banco`, `const`, `micro_geracao`, `pessoa`, `data_ligacao`, `codcidade`, " &
                                 "`agrupa`, `const_kwh_p`, `const_kwh_fp`, `const_kw_p`, `const_kw_fp`, `dem_contr_ponta`, `dem_contr_fp`, `tensao`, `tipo_medicao`, " &
                                 "`complement`, `numero_caixa`) VALUES (830003, 830003, 830001, '083', '02', '000001', 'A', '01A400', '3100', 'TESTE GRUPO A', " &
                                 "'11222333000181', 'SP', '0831', '010', 'T', 'L', 10, '756', 1, 0, 'J', '2020-01-10', 1, 0, 1, 1, 1, 1, 100, 120, '13800', '1', '', '')")
        repositorioBase.Executar("INSERT INTO `tarifa` (`num`, `referencia`, `limitkwh`, `descri`, `valor`, `datanova`, `un`) VALUES " &
                                 "('01A4011105', '2026-01-01', '999999', 'A4 PONTA', 1100, '01/01/2026', 'MWh'), ('01A4011106', '2026-01-01', '999999', 'A4 FORA PONTA', 450, '01/01/2026', 'MWh'), " &
                                 "('01A4011305', '2026-01-01', '999999', 'A4 TE PONTA', 400, '01/01/2026', 'MWh'), ('01A4011306', '2026-01-01', '999999', 'A4 TE FORA PONTA', 300, '01/01/2026', 'MWh'), " &
                                 "('01A4012101', '2026-01-01', '999999', 'A4 DEMANDA PONTA', 45, '01/01/2026', 'kW'), ('01A4012102', '2026-01-01', '999999', 'A4 DEMANDA FORA PONTA', 15, '01/01/2026', 'kW')")
        p.Caixas.Resposta = DialogResult.Yes
        p.Menu("mnuLeiturasFaturamento_GrupoA_Calculo")
        Dim tela = p.Tela("frmFaturamentoGrupoA")
        Sair(tela, "txtZona", "083")
        Sair(tela, "txtLivro", "02")
        Sair(tela, "txtConta", "000001")
        Sair(tela, "txtLeituraAtualP", "1500")
        Sair(tela, "txtLeituraAtualFP", "4000")
        Sair(tela, "txtDemandaAtualP", "90")
        Sair(tela, "txtDemandaAtualFP", "110")
        Clicar(tela, "btnSalvarLeituras")
        Clicar(tela, "btnCalcularFatura")
        Dim total = p.Ui(Function() Programa.Controle(tela, "lblTotal").Text)
        Clicar(tela, "btnSalvarFatura")
        p.Ui(Sub() tela.Close())
        p.Caixas.Resposta = DialogResult.None
        Return total
    End Function

    ' Energy 1500 x 1,10 + 4000 x 0,45; demand 90 x 45 + 110 x 15, and the 10 kW short of each contracted demand.
    <Fact>
    Public Sub FaturamentoGrupoA_CalculaESalvaOsItensDaFatura()
        Assert.Equal("R$ 9.750,00", SalvarFaturaGrupoA())
        Assert.Contains("Fatura Salva com Sucesso!", p.Caixas.Textos)
        Assert.Equal(9750D, CDec(repositorioBase.ConsultarTabela("SELECT `valortot` FROM `nftransicao` WHERE `unid_id` = 830003").Rows(0)(0)))
        Dim itens = repositorioBase.ConsultarTabela("SELECT `prod_x_prod`, `prod_v_prod` FROM `nf3e_item` i JOIN `nftransicao` n ON n.`numnf` = i.`numnf` " &
                                                    "WHERE n.`unid_id` = 830003 AND i.`prod_v_prod` <> 0 ORDER BY i.`n_item`").Rows.Cast(Of DataRow)()
        Assert.Equal({"CONSUMO PONTA 1650", "CONSUMO FORA PONTA 1800", "DEMANDA PONTA 4050", "DIF. DEMANDA CONTRATADA PONTA 450", "DEMANDA FORA PONTA 1650",
                      "DIF. DEMANDA CONTRATADA FORA PONTA 150"}, itens.Select(Function(i) CStr(i(0)).Trim() & " " & CDec(i(1)).ToString("0")))
        Limpar()
    End Sub

    ' The ICMS rate of the unit's class (3100: 40SPA00002) went from 12% (2025) to 18% (2026): the invoice of 11/2026 bills
    ' the 18% in force, 9.150,00 / 0,82 = 11.158,54, plus the 600,00 of the contracted demand shortfall.
    <Fact>
    Public Sub FaturamentoGrupoA_AplicaOICMSEmVigor()
        repositorioBase.Executar("INSERT INTO `codigos` (`num`, `descri`, `valor`, `datanova`) VALUES ('40SPA00002', 'ICMS A', '12', '2025-01-01'), ('40SPA00002', 'ICMS A', '18', '2026-01-01')")
        Try
            Assert.Equal("R$ 11.758,54", SalvarFaturaGrupoA())
        Finally
            repositorioBase.Executar("DELETE FROM `codigos` WHERE `num` = '40SPA00002'")
        End Try
        Limpar()
    End Sub

    ' NF3e Cancelar (its menu item), group A, for the invoice numnf whose files are in pasta.
    Private Sub CancelarNF3e(pasta As String, numnf As String)
        p.Menu("mnuMovimentacaoArquivos_NF3E_Cancelar")
        Dim cancela = p.Tela("frmCancelarNF3E")
        p.Ui(Sub()
                 CType(Programa.Controle(cancela, "opbGrupoA"), RadioButton).Checked = True
                 Programa.Controle(cancela, "txtArquivo").Text = pasta
                 Programa.Controle(cancela, "txtNF3E").Text = numnf
             End Sub)
        Clicar(cancela, "cmdCancelar")
        p.Ui(Sub() cancela.Close())
    End Sub

    ' The group A invoice, its route closed, is sent from NF3e Enviar to the authorization stand-in (started here
    ' unless one runs), which authorizes it; NF3e Cancelar then cancels it there.
    <Fact>
    Public Sub NF3e_FaturaGrupoAAutorizadaECancelada()
        SalvarFaturaGrupoA()
        FinalizarRota(830003)
        Dim numnf = CStr(repositorioBase.ConsultarTabela("SELECT `numnf` FROM `nf` WHERE `unid_id` = 830003").Rows(0)(0))
        Dim pasta = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "nf3e_teste")).FullName
        Dim autorizador = Autorizar(pasta, numnf)
        Try
            p.Caixas.Resposta = DialogResult.Yes
            CancelarNF3e(pasta, numnf)
            p.Caixas.Resposta = DialogResult.None
            Assert.Contains("Arquivo XML Cancelado com sucesso", String.Join("|", p.Caixas.Textos))
            Assert.True(CBool(repositorioBase.ConsultarTabela("SELECT `canceladonf3e` FROM `temp_fatura_nf3e_a` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)(0)))
        Finally
            If autorizador IsNot Nothing Then autorizador.Parar()
        End Try
        Limpar()
    End Sub

    ' The group A invoice, its route closed, with reserved-energy readings in its items (previous 100, current 150),
    ' sent from NF3e Enviar: its NF3e row keeps them as previous and current.
    <Fact>
    Public Sub NF3e_FaturaGrupoAGuardaAsLeiturasDaEnergiaReservada()
        SalvarFaturaGrupoA()
        FinalizarRota(830003)
        repositorioBase.Executar("UPDATE `nf` SET `itensserv` = CONCAT(`itensserv`, '0302040019?100$;0302040020?150$;') WHERE `unid_id` = 830003")
        Dim numnf = CStr(repositorioBase.ConsultarTabela("SELECT `numnf` FROM `nf` WHERE `unid_id` = 830003").Rows(0)(0))
        Dim autorizador = Autorizar(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "nf3e_teste")).FullName, numnf)
        If autorizador IsNot Nothing Then autorizador.Parar()
        Dim leituras = repositorioBase.ConsultarTabela("SELECT `leitant_kwh_res`, `leit_kwh_res` FROM `temp_fatura_nf3e_a` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)
        Assert.Equal({100D, 150D}, {CDec(leituras(0)), CDec(leituras(1))})
        Limpar()
    End Sub

    ' The authorized group A invoice sent to NF3e Cancelar when the authorization stand-in, started again, no longer
    ' knows it: the cancel is refused, and the screen does not tell it cancelled.
    <Fact>
    Public Sub NF3e_CancelamentoRecusadoNaoDizCancelada()
        SalvarFaturaGrupoA()
        FinalizarRota(830003)
        Dim numnf = CStr(repositorioBase.ConsultarTabela("SELECT `numnf` FROM `nf` WHERE `unid_id` = 830003").Rows(0)(0))
        Dim pasta = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "nf3e_teste")).FullName
        Dim autorizador = Autorizar(pasta, numnf)
        If autorizador IsNot Nothing Then autorizador.Parar()
        autorizador = New NF3eAutorizador.Autorizador(Configuration.ConfigurationManager.AppSettings(dalmera.SuiteClient.NSSuite.ChaveUrl))
        autorizador.Iniciar()
        Try
            Dim antes = p.Caixas.Textos.Count
            CancelarNF3e(pasta, numnf)
            Assert.Equal({"Arquivo XML não cancelado."}, p.Caixas.Textos.Skip(antes))
            Assert.False(CBool(repositorioBase.ConsultarTabela("SELECT `canceladonf3e` FROM `temp_fatura_nf3e_a` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)(0)))
        Finally
            autorizador.Parar()
        End Try
        Limpar()
    End Sub

    ' The group B invoice of Processamento, its route closed, with its NF3e item given as input (no code of the program
    ' writes one for group B: Grupo A's saved item copied as the 250 kWh x 0,80), is authorized from NF3e Enviar (Grupo
    ' B), the reply kept in the group B table.
    <Fact>
    Public Sub NF3e_FaturaGrupoBAutorizadaNaTabelaDoGrupo()
        Processar()
        FinalizarRota(830001)
        Dim numnf = CStr(repositorioBase.ConsultarTabela("SELECT `numnf` FROM `nf` WHERE `unid_id` = 830001").Rows(0)(0))
        SalvarFaturaGrupoA()
        repositorioBase.Executar("CREATE TEMPORARY TABLE `t_item_b` SELECT i.* FROM `nf3e_item` i JOIN `nftransicao` n ON n.`numnf` = i.`numnf` WHERE n.`unid_id` = 830003 AND i.`n_item` = 1; " &
                                 "UPDATE `t_item_b` SET `id` = 0, `numnf` = @numnf, `prod_c_prod` = '0302020090', `prod_x_prod` = 'CONSUMO', `prod_q_faturada` = 250, `prod_v_item` = 0.8, " &
                                 "`prod_v_prod` = 200, `valor_item` = 200; INSERT INTO `nf3e_item` SELECT * FROM `t_item_b`; DROP TEMPORARY TABLE `t_item_b`", New With {numnf})
        Dim autorizador = Autorizar(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "nf3e_teste")).FullName, numnf, "B")
        If autorizador IsNot Nothing Then autorizador.Parar()
        Limpar()
    End Sub

    ' NF3e Enviar of the month's invoices of the group (A unless told) to the authorization stand-in (started here unless
    ' one runs, then Nothing): the invoice numnf is authorized, the reply in its group's table.
    Private Function Autorizar(pasta As String, numnf As String, Optional grupo As String = "A") As NF3eAutorizador.Autorizador
        Dim autorizador As New NF3eAutorizador.Autorizador(Configuration.ConfigurationManager.AppSettings(dalmera.SuiteClient.NSSuite.ChaveUrl))
        Try
            autorizador.Iniciar()
        Catch ex As Net.HttpListenerException
            autorizador = Nothing
        End Try
        p.Menu("mnuMovimentacaoArquivos_NF3E_Exportar")
        Dim envio = p.Tela("frmExportaNF3E")
        p.Ui(Sub()
                 Programa.Controle(envio, "txtDiretorio").Text = pasta
                 CType(Programa.Controle(envio, "opbGrupo" & grupo), RadioButton).Checked = True
             End Sub)
        Clicar(envio, "btn_Exportar")
        p.Ui(Sub() envio.Close())
        Dim nf3e = repositorioBase.ConsultarTabela("SELECT `enviadonf3e`, `jsondadossefaz` FROM `temp_fatura_nf3e_" & grupo & "` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)
        Assert.True(CBool(nf3e("enviadonf3e")))
        Assert.Contains("Autorizado", CStr(nf3e("jsondadossefaz")))
        Return autorizador
    End Function

    ' The authorized group A invoice rebilled as 830901 (naming it in cancelada_numnf and cancelada_mesano, with its
    ' items), which Substituir NF3e (the month after) finds from the number typed and sends: the stand-in authorizes the
    ' substitute, and the replaced invoice's row keeps its reply, marked re-sent.
    <Fact>
    Public Sub NF3e_SubstituiAFaturaAutorizada()
        SalvarFaturaGrupoA()
        FinalizarRota(830003)
        Dim numnf = CStr(repositorioBase.ConsultarTabela("SELECT `numnf` FROM `nf` WHERE `unid_id` = 830003").Rows(0)(0))
        Dim pasta = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "nf3e_teste")).FullName
        Dim autorizador = Autorizar(pasta, numnf)
        Try
            repositorioBase.Executar("CREATE TEMPORARY TABLE `t_nf` SELECT * FROM `nf` WHERE `numnf` = @numnf; CREATE TEMPORARY TABLE `t_item` SELECT * FROM `nf3e_item` WHERE `numnf` = @numnf; " &
                                     "UPDATE `t_nf` SET `numnf` = 830901, `cancelada_numnf` = @numnf, `cancelada_mesano` = '11/2026', `flgmedfat` = 'S'; UPDATE `t_item` SET `id` = `id` + 830000, `numnf` = 830901; " &
                                     "INSERT INTO `nf` SELECT * FROM `t_nf`; INSERT INTO `nf3e_item` SELECT * FROM `t_item`", New With {numnf})
            p.Caixas.Resposta = DialogResult.Yes
            p.Menu("mnuMovimentacaoArquivos_NF3E_Substituir")
            Dim tela = p.Tela("frmSubstituirNF3e")
            Try
                p.Ui(Sub()
                         CType(Programa.Controle(tela, "opbGrupoA"), RadioButton).Checked = True
                         CType(Programa.Controle(tela, "dtpMesAno"), DateTimePicker).Value = #12/1/2026#
                         Programa.Controle(tela, "txtNF3e").Text = "830901"
                         Programa.Controle(tela, "txtDiretorio").Text = pasta
                         CType(Programa.Controle(tela, "cboMotivoSubstituicao"), ComboBox).SelectedIndex = 0
                     End Sub)
                Clicar(tela, "btnConsultar")
                Clicar(tela, "btnGerar")
            Finally
                p.Ui(Sub() tela.Close())
                p.Caixas.Resposta = DialogResult.None
            End Try
            Dim substituta = repositorioBase.ConsultarTabela("SELECT `enviadonf3e`, `chavenf3e` FROM `temp_fatura_nf3e_a` WHERE `numnf` = 830901").Rows(0)
            Assert.True(CBool(substituta(0)))
            Dim substituida = repositorioBase.ConsultarTabela("SELECT `reenviadonf3e`, `jsondadossefaz_ori` FROM `temp_fatura_nf3e_a` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)
            Assert.True(CBool(substituida(0)))
            Assert.Contains("""chNF3e"":""" & CStr(substituta(1)) & """", CStr(substituida(1)))
        Finally
            If autorizador IsNot Nothing Then autorizador.Parar()
        End Try
        Limpar()
    End Sub

    ' The invoice of Processamento de Faturas, its route closed, mailed from Fatura por E-mail to the consumer's
    ' address through the SMTP sink (started here on the email.PortaSMTP port), with its PDF.
    <Fact>
    Public Sub FaturaPorEmail_EnviaAFaturaEmPdf()
        Processar()
        FinalizarRota(830001)
        repositorioBase.Executar("UPDATE `consum` SET `email` = 'teste.fatura@cliente.example' WHERE `consreg` = 830001")
        Dim sink As New SmtpSink.ServidorSmtp(CInt(GetConfig("email.PortaSMTP")), IO.Path.Combine(IO.Path.GetTempPath(), "email_teste_" & Date.Now.Ticks))
        sink.Iniciar()
        Try
            p.Menu("mnuLeiturasFaturamento_FaturaEmail")
            Dim tela = p.Tela("frmEnvioFaturaEmail_v2")
            p.Ui(Sub()
                     Programa.Controle(tela, "dtpMesAnoDe").Text = "11/2026"
                     Programa.Controle(tela, "dtpMesAnoAte").Text = "11/2026"
                 End Sub)
            Clicar(tela, "btnConsultar")
            p.Ui(Sub()
                     Dim grade = CType(Programa.Controle(tela, "dgvFaturas"), DataGridView)
                     Dim linha = grade.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Identificador").Value).StartsWith("083"))
                     grade.GetType().GetMethod("OnCellContentClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                         Invoke(grade, {New DataGridViewCellEventArgs(grade.Columns("Selecionar").Index, linha.Index)})
                 End Sub)
            p.Post(Sub() CType(Programa.Controle(tela, "btnEnviarSelecionados"), Button).PerformClick())
            p.Esperar(Function() IO.Directory.GetFiles(sink.Pasta, "*.eml").Length > 0 AndAlso Programa.Aberta("FrmBarraProgressoGenerica") Is Nothing, 120)
            p.Ui(Sub() tela.Close())
        Finally
            sink.Parar()
        End Try
        Dim mensagem = IO.File.ReadAllText(IO.Directory.GetFiles(sink.Pasta, "*.eml").Single())
        Assert.Contains("X-Envelope-To: <teste.fatura@cliente.example>", mensagem)
        Assert.Contains("application/pdf", mensagem)
        Limpar()
    End Sub

    ' Finalizar De Rota, Individual, with only the zone typed (099), the book and account left blank: the screen asks
    ' for all three and finalizes nothing; with the unit's whole account (083.01.000001) it finalizes its invoice.
    <Fact>
    Public Sub FinalizarRota_IndividualPedeZonaLivroEConta()
        Processar()
        p.Menu("mnuLeiturasFaturamento_Finalizar_Rota")
        Dim tela = p.Tela("frmFinalizarRota")
        p.Ui(Sub() CType(Programa.Controle(tela, "opbIndividual"), RadioButton).Checked = True)
        Sair(tela, "txtZona", "099")
        Clicar(tela, "cmbFinalizar")
        Assert.Equal(1, CInt(repositorioBase.ConsultarTabela("SELECT COUNT(*) FROM `nftransicao` WHERE `unid_id` = 830001").Rows(0)(0)))
        Sair(tela, "txtZona", "083")
        Sair(tela, "txtLivro", "01")
        Sair(tela, "txtConta", "1")
        Clicar(tela, "cmbFinalizar")
        p.Ui(Sub() tela.Close())
        Assert.Equal(1, CInt(repositorioBase.ConsultarTabela("SELECT COUNT(*) FROM `nf` WHERE `unid_id` = 830001").Rows(0)(0)))
        Limpar()
    End Sub

    ' Enviar/Receber Dados do Palm, Enviar with route 0830 ticked and Desligados unticked (Desativados starts unticked):
    ' the staging table gets the route's unit that is on, not its disconnected one nor the unit of route 0831.
    <Fact>
    Public Sub Palm_EnviaSoARotaMarcadaSemOsDesligados()
        repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `nome`, `rota`, `sequencia`, `situacao`) VALUES " &
                                 "(830004, 830004, 830001, '083', '01', '000004', 'B', 'TESTE DESLIGADO', '0830', '040', 'D'), " &
                                 "(830005, 830005, 830001, '083', '02', '000005', 'B', 'TESTE OUTRA ROTA', '0831', '050', 'L')")
        Try
            p.Menu("mnuLeiturasFaturamento_GrupoB_EnviarReceberDadosPalm")
            Dim tela = p.Tela("frmPalm")
            p.Ui(Sub()
                     Using tela
                         CType(Programa.Controle(tela, "lsvRotas"), ListView).Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "0830").Checked = True
                         CType(Programa.Controle(tela, "chkDesligados"), CheckBox).Checked = False
                         CType(Programa.Controle(tela, "cmdProcessar"), Button).PerformClick()
                     End Using
                 End Sub)
            Dim contas = repositorioBase.ConsultarTabela("SELECT `conta` FROM `consumipalm` WHERE `zona` = '083' ORDER BY `conta`").Rows
            Assert.Equal({"000001"}, contas.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
        Finally
            repositorioBase.Executar("DELETE FROM `uc_faturamento` WHERE `id` IN (830004, 830005)")
        End Try
    End Sub

    ' Imprimir of Processamento de Faturas after the route's Analisar, the unit read as 0 this month (which the report
    ' lists) and with its consumption history (consumos, months 11 to 6: 110 to 60 kWh): the unit's row of the report
    ' shows that history in its last-months column.
    <Fact>
    Public Sub ProcessamentoFaturas_RelatorioMostraOsUltimosConsumos()
        Ler()
        repositorioBase.Executar("UPDATE `leitmensal` SET `leit_atual` = 0, `consumo` = 0, `consumofat` = 0 WHERE `unid_id` = 830001")
        repositorioBase.Executar("INSERT INTO `consumos` (`zona`, `livro`, `conta`, `cons_id`, `unid_id`, `consumo11`, `consumo10`, `consumo9`, `consumo8`, `consumo7`, `consumo6`) " &
                                 "VALUES ('083', '01', '000001', 830001, 830001, '110', '100', '90', '80', '70', '60')")
        p.Menu("mnuLeiturasFaturamento_GrupoB_AnalizeProcessamentoFaturas")
        Dim tela = p.Tela("frmVerifContaGBNovo")
        Try
            Preencher(tela, "cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio=830", "cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino=830")
            Clicar(tela, "btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar")
            Clicar(tela, "btn_Faturamento_Normal_Analizar")
            Dim linhas = p.Relatorio(p.Ui(Function() CType(Programa.Controle(tela, "btn_Faturamento_Normal_Imprimir"), Button))).First().Rows
            Dim linha = linhas.Cast(Of DataRow)().Single(Function(r) CStr(r("NOME")) = "TESTE FATURAMENTO")
            Assert.Equal({"110", "100", "90", "80", "70", "60"}, CStr(linha("ULTIMO6CONSUMO")).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries))
        Finally
            p.Ui(Sub() tela.Close())
            repositorioBase.Executar("DELETE FROM `consumos` WHERE `unid_id` = 830001")
        End Try
        Limpar()
    End Sub

    ' Refaturamento de Canceladas of the unit's cancelled invoice 830101 (3000 to 3250), its residue box emptied and left
    ' and its reverse-energy boxes (Reverso Medido, Reverso Saldo) empty, as for a unit without reverse energy: leaving
    ' the current reading typed as 3230 gives the consumption and the billed consumption, 230 kWh.
    <Fact>
    Public Sub Refaturamento_ResiduoVazioDaOConsumoDaLeitura()
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `rota`, `grupo`, `ta`, `codclas`, " &
                                 "`fase`, `uf`, `const_med`, `flgst`, `valortot`, `dataleit`, `dataleitant`, `datavenc`, `dataem`, `itensserv`) VALUES (830101, '11/2026', " &
                                 "202611, '083', '01', '000001', 830001, 830001, '0830', 'B', '01B100', '9101', 'M', 'SP', 1, 'C', 200, '2026-11-30', '2026-10-30', " &
                                 "'2026-12-10', '2026-12-01', '0302010080?250;0302010090?250;0302990039?3250;0302990040?3000;')")
        p.Menu("mnuLeiturasFaturamento_GrupoB_RefaturamentoCanceladas")
        Dim tela = p.Tela("frmVerifContaGBNovo")
        Try
            Preencher(tela, "txt_Refaturamento_Numero_Nota_Fiscal=830101", "txt_Refaturamento_Mes_Ano_Nota_Fiscal=11/2026")
            Clicar(tela, "btn_Refaturamento_Busca_Nota_Fiscal")
            Sair(tela, "txtResiduo", "")
            Preencher(tela, "txtReverso=", "txtReversoRes=")
            Sair(tela, "txt_Refaturamento_Fatura_Final_Leitura_Atual", "3230")
            Assert.Equal("230", p.Ui(Function() Programa.Controle(tela, "txt_Refaturamento_Fatura_Final_Consumo").Text))
            Assert.Equal("230", p.Ui(Function() Programa.Controle(tela, "txt_Refaturamento_Fatura_Final_Faturado").Text))
        Finally
            p.Ui(Sub() tela.Close())
        End Try
        Limpar()
    End Sub

    ' Exporta/Imprime Dados de Medição of a meter (83009), exported to a file in a folder that does not exist: the screen
    ' says it failed, and its buttons, Fechar among them, work again.
    <Fact>
    Public Sub DadosMedicao_ExportacaoQueFalhaDevolveOsBotoes()
        repositorioBase.Executar("INSERT INTO `medidores` (`id`, `fabricacao`, `numero`, `const_kwh`, `idsituacao`) VALUES (83009, '2020-01-01', '83009', 1, 7)")
        p.Menu("mnuCadastros_Medicao_ExportaImprimeDadosMedicao")
        Dim tela = p.Tela("frmVisualizaDadosMedicao")
        Try
            Clicar(tela, "cmdLocalizar")
            Preencher(tela, "txtArquivo=" & IO.Path.Combine(IO.Path.GetTempPath(), "medicao_nao_existe", "medicao.csv"))
            Dim avisos = p.Caixas.Textos.Count
            Clicar(tela, "cmdExporta")
            Assert.Contains("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", p.Caixas.Textos.Skip(avisos))
            Assert.True(p.Ui(Function() Programa.Controle(tela, "cmdFechar").Enabled))
        Finally
            p.Ui(Sub() tela.Close())
            repositorioBase.Executar("DELETE FROM `medidores` WHERE `id` = 83009")
        End Try
    End Sub

    ' The public-lighting base of Tanguá sums the values (column 1) of the items of the invoice's grid whose code (column 0,
    ' as AdicionaGridItem writes them) is a white-tariff energy item: 12,34 + 5,66; the rounding item does not count.
    <Fact>
    Public Sub BaseCipTangua_SomaOsValoresDosItensDaTarifaBranca()
        Dim base = p.Ui(Function()
                            Using grade As New AxMSFlexGridLib.AxMSFlexGrid()
                                grade.Cols = 7
                                grade.Rows = 3
                                For Each item In {"0|0302020190|12,34", "1|0302020290|5,66", "2|0302990041|0,99"}.Select(Function(x) x.Split("|"c))
                                    grade.TextMatrix(CInt(item(0)), 0) = item(1)
                                    grade.TextMatrix(CInt(item(0)), 1) = item(2)
                                Next
                                Return GetType(classAPIAnalizeProcessamentoFaturas).GetMethod("Calcular_Base_CIP_Tangua", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                                    Invoke(New classAPIAnalizeProcessamentoFaturas(), {grade})
                            End Using
                        End Function)
        Assert.Equal(18D, CDec(base))
    End Sub
End Class
