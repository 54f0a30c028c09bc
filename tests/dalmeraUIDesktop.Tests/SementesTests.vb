Imports System.IO
Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports Xunit

' Reports and exports from their menu items on the rows database/ seeds: the invoices as billing writes
' them (route, items, the unpaid zero date) and the codes, SIASE fields and delinquency indicators the screens read.
<Collection("Programa")>
Public Class SementesTests
    Implements IDisposable
    Private ReadOnly p As Programa

    Public Sub New(p As Programa)
        Me.p = p
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        p.Fechar()
    End Sub

    Private Shared Function C(Of T As Control)(tela As Form, nome As String) As T
        Return CType(Programa.Controle(tela, nome), T)
    End Function

    Private Shared Function Pasta() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "SementesTests")).FullName
    End Function

    ' Gráfica lists the routes of the month's group B invoices and writes each under its route.
    <Fact>
    Public Sub Grafica_GeraOArquivoDasFaturasSemeadas()
        Dim arquivo = Path.Combine(Pasta(), "grafica_12_2026.txt")
        File.Delete(arquivo)
        p.Menu("mnuMovimentacaoArquivos_Grafica")
        Dim tela = p.Tela("frmEnvioGrafica")
        p.Ui(Sub()
                 Using tela
                     C(Of CheckBox)(tela, "chkNfTrans").Checked = False
                     C(Of DateTimePicker)(tela, "dtpMesAno").Value = #12/1/2026#
                     C(Of Button)(tela, "cmdBuscar").PerformClick()
                     C(Of TextBox)(tela, "txtArquivo").Text = arquivo
                     C(Of Button)(tela, "cmdGerar").PerformClick()
                 End Using
             End Sub)
        Assert.Contains(File.ReadAllLines(arquivo), Function(l) l.StartsWith("0710") AndAlso l.Contains(" 710001 "))
    End Sub

    ' A payment whose items are those of the seeded 710002 is summed by class, its codes being registered.
    <Fact>
    Public Sub Recebimentos98Antigo_SomaOsItensDaFaturaSemeada()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 939001"
        repositorioBase.Executar(limpa)
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `rota`, `grupo`, `ta`, " &
                                 "`codclas`, `itensserv`, `valortot`, `valorliq`, `flgst`, `datavenc`, `datapag`, `banarrec`) " &
                                 "SELECT 939001, '05/2030', 203005, 203005, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `rota`, `grupo`, `ta`, '9100', `itensserv`, " &
                                 "`valortot`, `valorliq`, 'P', '2030-06-10', '2030-06-05', 756 FROM `nf` WHERE `numnf` = 710002")
        Try
            Dim caixas = p.Caixas.Textos.Count
            p.Menu("mnuRelatorio_Arrecadacao_Recebimentos")
            Dim tela = p.Tela("FrmRecebimentos")
            Dim imprimir = p.Ui(Function()
                                    C(Of DateTimePicker)(tela, "dtpIni").Value = #6/1/2030#
                                    C(Of DateTimePicker)(tela, "dtpFim").Value = #6/30/2030#
                                    C(Of RadioButton)(tela, "opbGrupoAB").Checked = True
                                    Return C(Of Button)(tela, "cmdImprimir")
                                End Function)
            Dim tabelas = p.Relatorio(imprimir)
            Assert.DoesNotContain(p.Caixas.Textos.Skip(caixas), Function(t) t.Contains("tabela Codigos"))
            ' One residential payment: 100 kWh billed, R$ 80,00.
            Assert.Contains(tabelas(0).Rows.Cast(Of DataRow)(), Function(r) $"{r("GRUPO101")} {r("GRUPO102")} {r("GRUPO103")} {r("GRUPO120")}" = "Residencial 1 100,00 80,00")
            p.Ui(Sub() tela.Close())
            ' A modal screen is not disposed by its Close (see FormulariosMenuTests' Abrir).
            p.Esperar(Function() Not tela.Visible)
            p.Ui(Sub() tela.Dispose())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Serviços Taxados lists the classes it reads (the eighth: residential, its frame of kWh bands).
    <Fact>
    Public Sub ServicosTaxados_ListaAsClasses()
        Dim caixas = p.Caixas.Textos.Count
        p.Menu("mnuRelatorio_Servicos_ServicosTaxados")
        Dim tela = p.Tela("frmImpFat")
        Assert.Empty(p.Caixas.Textos.Skip(caixas))
        Assert.Equal("08 RESIDENCIAL", p.Ui(Function() C(Of ListView)(tela, "LvClasses").Items(7).Text & " " & C(Of ListView)(tela, "LvClasses").Items(7).SubItems(1).Text))
    End Sub

    ' The month's closing reads the seeded invoices by their route (caderno, as billing writes it) and their items:
    ' 710001 and 710002 of the zone's city, R$ 123,45 + 80,00.
    <Fact>
    Public Sub FaturamentoVw_TotalizaAsFaturasSemeadasDaCidade()
        Const limpa As String = "DELETE FROM `munic` WHERE `cod` = '939071'"
        repositorioBase.Executar(limpa)
        repositorioBase.Executar("INSERT INTO `munic` (`cod`, `nome`, `zona`) VALUES ('939071', 'CIDADE 071', '071')")
        Try
            p.Menu("mnuRelatorio_Fechamento_TotalFaturamentoMesVw")
            Dim tela = p.Tela("frmRelEFechamentoVw")
            Dim imprimir = p.Ui(Function()
                                    For Each combo In {"cmbMesIni", "cmbMesFim"}
                                        C(Of ComboBox)(tela, combo).SelectedIndex = 11
                                    Next
                                    C(Of TextBox)(tela, "txtAno").Text = "2026"
                                    For Each cidade As ListViewItem In C(Of ListView)(tela, "lvsCidades").Items
                                        cidade.Checked = cidade.SubItems(1).Text = "071"
                                    Next
                                    Return C(Of Button)(tela, "cmdImprimir")
                                End Function)
            Dim tabelas = p.Relatorio(imprimir)
            Assert.Contains(tabelas(0).Rows.Cast(Of DataRow)(), Function(r) $"{r("TIPO")}: {r("GRUPO102")} {r("GRUPO422")}".StartsWith("TOTAL GERAL ASSOCIADOS + NÃO ASSOCIADOS: 2 203,45"))
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' SIASE's file starts with the names of its 130 fields; Inadimplência's XML has an indicator a class and month.
    <Fact>
    Public Sub Exportacoes_CabecalhoSiaseEIndicadoresInadimplencia()
        Dim cabecalho = ExportarSiase().First()
        Assert.Equal({130, "TIPO_REGISTRO", "NUMERO_NOTA"}, {cabecalho.Length, cabecalho(0), cabecalho(26)})

        Dim destino = Path.Combine(Pasta(), "inadimplencia")
        If Directory.Exists(destino) Then Directory.Delete(destino, True)
        Directory.CreateDirectory(destino)
        p.Menu("mnuRelatorio_Outros_Inadimplencia")
        Dim tela = p.Tela("frmRelInadimplencia")
        Dim nome = p.Ui(Function()
                            C(Of RadioButton)(tela, "opbXML").Checked = True
                            C(Of TextBox)(tela, "txtDir").Text = destino
                            C(Of Button)(tela, "cmdExporta").PerformClick()
                            Dim arquivoXml = C(Of TextBox)(tela, "txtArquivo").Text
                            tela.Close()
                            Return arquivoXml
                        End Function)
        Assert.Contains("<sigla_indice>INADRES01</sigla_indice>", File.ReadAllText(Path.Combine(destino, nome)))
    End Sub

    ' The seeded open invoice 850001 is unpaid as the program writes it: no "already paid" warning.
    <Fact>
    Public Sub ArrecadacaoManual_FaturaSemeadaEmAberto()
        p.Menu("MenuArrecadacaoManual")
        Dim tela = p.Tela("frmRecMan")
        Dim avisos = p.Caixas.Textos.Count
        p.Ui(Sub()
                 C(Of TextBox)(tela, "txtFatura").Text = "850001"
                 C(Of TextBox)(tela, "txtMesAno").Text = "12/2026"
                 C(Of Button)(tela, "cmdReceber").PerformClick()
             End Sub)
        Assert.DoesNotContain(p.Caixas.Textos.Skip(avisos), Function(t) t.StartsWith("Esta fatura já foi paga"))
        Assert.Equal("4.321,00", p.Ui(Function() C(Of TextBox)(tela, "txtValor").Text))
    End Sub

    ' SIASE of 12/2026 exported from Fechamento SAMP's button: the lines of the file, each split into its fields.
    Private Function ExportarSiase() As IEnumerable(Of String())
        Dim arquivo = Path.Combine(Pasta(), "siase_122026.csv")
        File.Delete(arquivo)
        p.Menu("mnuRelatorio_Fechamento_Samp945")
        Dim samp = p.Tela("frmRelSampNovo")
        p.Ui(Sub() C(Of Button)(samp, "cmdSiase").PerformClick())
        Dim tela = p.Tela("frmGerarDadosSiase")
        p.Ui(Sub()
                 C(Of DateTimePicker)(tela, "dtpMesAno").Value = #12/1/2026#
                 C(Of TextBox)(tela, "txtArquivo").Text = arquivo
                 C(Of Button)(tela, "cmdExporta").PerformClick()
                 tela.Close()
                 samp.Close()
             End Sub)
        Return File.ReadLines(arquivo).Select(Function(l) l.Split(";"c))
    End Function

    ' SIASE of 12/2026: the lines after its header, each by its invoice number (field 27).
    Private Function Siase() As Dictionary(Of String, String())
        Return ExportarSiase().Skip(1).ToDictionary(Function(c) c(26))
    End Function

    ' The seeded 850001 has no CPF/CNPJ on the invoice, its unit or its consumer: its SIASE line carries no document
    ' (fields 20 and 21), not that of the line before it (710002, MARIA DAS DORES' 12345678909).
    <Fact>
    Public Sub Siase_FaturaSemDocumentoNaoLevaODaAnterior()
        Dim linhas = Siase()
        Assert.Equal({"1", "12345678909"}, {linhas("710002")(19), linhas("710002")(20)})
        Assert.Equal({"", ""}, {linhas("850001")(19), linhas("850001")(20)})
    End Sub

    ' A group A irrigation invoice (850001 copied as 850901 with irrigacao_aquicultura) has VALIDAR in fields 44, 45,
    ' 51 and 52: the export writes it and goes on to the end.
    <Fact>
    Public Sub Siase_FaturaIrriganteGrupoANaoInterrompeAExportacao()
        repositorioBase.Executar("CREATE TEMPORARY TABLE `t_irr` SELECT * FROM `nf` WHERE `numnf` = 850001; UPDATE `t_irr` SET `numnf` = 850901, `irrigacao_aquicultura` = 1; " &
                                 "INSERT INTO `nf` SELECT * FROM `t_irr`; DROP TEMPORARY TABLE `t_irr`")
        Try
            Dim antes = p.Caixas.Textos.Count
            Dim linhas = Siase()
            Assert.Equal({"Arquivo gerado com sucesso!"}, p.Caixas.Textos.Skip(antes))
            Assert.Equal({"VALIDAR", "VALIDAR"}, {linhas("850901")(43), linhas("850901")(51)})
        Finally
            repositorioBase.Executar("DELETE FROM `nf` WHERE `numnf` = 850901")
        End Try
    End Sub
End Class
