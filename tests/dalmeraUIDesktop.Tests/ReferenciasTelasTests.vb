Imports System.IO
Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports Xunit

' The screens that read database/'s defaults and seed rows, opened from their menu item: what they read back
' is what is stored, and what they save keeps it.
Partial Public Class EventosTelasTests

    <Collection("Programa")>
    Public Class ReferenciasPeloMenu
        Private ReadOnly p As Programa

        Public Sub New(p As Programa)
            Me.p = p
        End Sub

        Private Shared Function Linhas(sql As String) As String
            Return String.Join(";", repositorioBase.ConsultarTabela(sql).Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray)))
        End Function

        Private Shared Iterator Function Nos(lista As TreeNodeCollection) As IEnumerable(Of TreeNode)
            For Each n As TreeNode In lista
                Yield n
                For Each filho In Nos(n.Nodes)
                    Yield filho
                Next
            Next
        End Function

        ' Caderno de Leitura opened on route 0938, its dates confirmed.
        Private Function Caderno() As Form
            p.Menu("mnuLeiturasFaturamento_GrupoB_CadernoLeitura")
            Dim tela = p.Tela("frmLeituraManual")
            p.Ui(Sub()
                     Dim rota = Item(Of ComboBox)(tela, "cmbRota")
                     rota.SelectedIndex = rota.FindStringExact("0938")
                     Clicar(tela, "cmdBusca")
                 End Sub)
            Return tela
        End Function

        ' A route's reading typed and saved by the Caderno (a new row, its other columns at their defaults) comes back
        ' when the route is opened again.
        <Fact>
        Public Sub CadernoLeitura_RotaGravadaReabreComALeitura()
            Const limpa As String = "DELETE FROM `leitmensal` WHERE `unid_id` = 990038; DELETE FROM `uc_faturamento` WHERE `id` = 990038"
            repositorioBase.Executar(limpa)
            repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `ta`, `clas`, `nome`, `rota`, `sequencia`, `situacao`, `diavenc`, `const`, `ultleit`) " &
                                     "VALUES (990038, 990038, 710001, '938', '01', '000001', 'B', '01B100', '9100', 'LEITURA TESTE', '0938', '010', 'L', 10, 1, 2000)")
            p.Caixas.Resposta = DialogResult.Yes
            Try
                Dim tela = Caderno()
                p.Ui(Sub()
                         Item(Of AxMSFlexGridLib.AxMSFlexGrid)(tela, "mfgLeitura").set_TextMatrix(1, 9, "2300")
                         Clicar(tela, "cmdGravar")
                         tela.Close()
                     End Sub)
                tela = Caderno()
                Dim linha = p.Ui(Function()
                                     Using tela
                                         Dim grade = Item(Of AxMSFlexGridLib.AxMSFlexGrid)(tela, "mfgLeitura")
                                         Return Enumerable.Range(1, 9).Select(Function(c) grade.get_TextMatrix(1, c)).ToArray()
                                     End Using
                                 End Function)
                Assert.Equal({"938", "01", "000001", "LEITURA TESTE", "2000", "2300"}, linha.Take(4).Concat(linha.Skip(7)))
            Finally
                p.Caixas.Resposta = DialogResult.None
                p.Fechar()
                repositorioBase.Executar(limpa)
            End Try
        End Sub

        ' Caderno de Leitura: the reading date moved to the 15th of its month, a route read and its reading saved; the
        ' saved reading's previous date is the 15th of the month before.
        <Fact>
        Public Sub CadernoLeitura_DataMudadaGravaALeituraAnteriorNoMesAnterior()
            Const limpa As String = "DELETE FROM `leitmensal` WHERE `unid_id` = 990041; DELETE FROM `uc_faturamento` WHERE `id` = 990041"
            repositorioBase.Executar(limpa)
            repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `ta`, `clas`, `nome`, `rota`, `sequencia`, `situacao`, `diavenc`, `const`, `ultleit`) " &
                                     "VALUES (990041, 990041, 710001, '941', '01', '000041', 'B', '01B100', '9100', 'LEITURA DATA', '0941', '010', 'L', 10, 1, 2000)")
            p.Caixas.Resposta = DialogResult.Yes
            Try
                p.Menu("mnuLeiturasFaturamento_GrupoB_CadernoLeitura")
                Dim tela = p.Tela("frmLeituraManual")
                Dim leitura = p.Ui(Function()
                                       Using tela
                                           Dim data = Item(Of DateTimePicker)(tela, "dtpLeitura")
                                           data.Value = New Date(data.Value.Year, data.Value.Month, 15)
                                           Dim rota = Item(Of ComboBox)(tela, "cmbRota")
                                           rota.SelectedIndex = rota.FindStringExact("0941")
                                           Clicar(tela, "cmdBusca")
                                           Item(Of AxMSFlexGridLib.AxMSFlexGrid)(tela, "mfgLeitura").set_TextMatrix(1, 9, "2300")
                                           Clicar(tela, "cmdGravar")
                                           Return data.Value.Date
                                       End Using
                                   End Function)
                Dim gravada = repositorioBase.ConsultarTabela("SELECT `dt_leit`, `dt_leitant` FROM `leitmensal` WHERE `unid_id` = 990041").Rows(0)
                Assert.Equal({leitura, leitura.AddMonths(-1)}, {CDate(gravada(0)).Date, CDate(gravada(1)).Date})
            Finally
                p.Caixas.Resposta = DialogResult.None
                repositorioBase.Executar(limpa)
            End Try
        End Sub

        ' Permissões: operador's profile, loaded, shows every menu item as its row stores it.
        <Fact>
        Public Sub Permissoes_PerfilDoOperadorMostradoComoGuardado()
            Dim guardado = String.Join(";", repositorioBase.ConsultarTabela("SELECT CONCAT(`name`, '|', `habilitado` <> 0) FROM `permissao_menu_det` WHERE `id_permissao` = 1 AND `id_sistema` = 1").
                                            Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).OrderBy(Function(n) n, StringComparer.Ordinal))
            p.Menu("mnuFerramentas_Controle_Permissoes")
            Dim tela = p.Tela("frmCadastroPermissaoMenu")
            Dim mostrado = p.Ui(Function()
                                    Using tela
                                        Dim codigo = Item(Of TextBox)(tela, "txtCodigo")
                                        codigo.Text = "1"
                                        Disparar(codigo, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                        Return String.Join(";", Nos(Item(Of TreeView)(tela, "tvPermissoes").Nodes).Select(Function(n) n.Name.ToUpper() & "|" & If(n.Checked, 1, 0)).
                                                                OrderBy(Function(n) n, StringComparer.Ordinal))
                                    End Using
                                End Function)
            Assert.Equal(guardado, mostrado)
        End Sub

        ' Tabela de Metas: 2027 is made from the shipped targets of 2026 and found again as typed.
        <Fact>
        Public Sub TabelaMetas_AnoNovoFeitoDoAnterior()
            Const limpa As String = "DELETE FROM `ic_referencia` WHERE `ano` = 2027"
            repositorioBase.Executar(limpa)
            Try
                p.Menu("mnuCadastros_IndicadoresContinuidade_TabelaMetasDICFICDMIC")
                Dim tela = p.Tela("frmCadastroMetasIndicadores")
                Dim caixas = {"txtDecAnual", "txtFecAnual", "txtDecTri", "txtDecMes", "txtFecTri", "txtFecMes"}
                Dim lidas = p.Ui(Function()
                                     Using tela
                                         Item(Of TextBox)(tela, "txtAno").Text = "2027"
                                         For Each c In caixas.Zip({"13", "9", "3,5", "1,2", "2,5", "0,8"}, Function(caixa, valor) New With {caixa, valor})
                                             Item(Of TextBox)(tela, c.caixa).Text = c.valor
                                         Next
                                         Clicar(tela, "cmdSalvar")
                                         Clicar(tela, "cmdNovo")
                                         Clicar(tela, "cmdBusca")
                                         Return caixas.Select(Function(c) Item(Of TextBox)(tela, c).Text).ToArray()
                                     End Using
                                 End Function)
                Assert.Equal({"13,00", "9,00", "3,50", "1,20", "2,50", "0,80"}, lidas)
            Finally
                repositorioBase.Executar(limpa)
            End Try
        End Sub

        ' The targets of 2021 (no screen makes them): those of 2026 copied.
        Private Const Metas2021 As String = "INSERT INTO `ic_referencia` (`ano`, `id_tensao`, `id_regiao`, `id_dec`, `id_fec`, `dec_trimestral`, `fec_trimestral`, `dec_mensal`, `fec_mensal`, `id_ic_dicficdmic`) " &
                                            "SELECT 2021, `id_tensao`, `id_regiao`, `id_dec`, `id_fec`, `dec_trimestral`, `fec_trimestral`, `dec_mensal`, `fec_mensal`, `id_ic_dicficdmic` FROM `ic_referencia` WHERE `ano` = 2026"

        ' Importar Indicadores opened from its menu: the file, DEC 1,5, FEC 1,2, the month and the group's box (GrupoA or
        ' GrupoB), Processar clicked, then what depois does on the screen before it is closed.
        Private Sub ImportarIndicadores(arquivo As String, mesAno As String, grupo As String, Optional depois As Action(Of Form) = Nothing)
            p.Menu("mnuCadastros_IndicadoresContinuidade_ImportarIndicadores")
            Dim tela = p.Tela("frmIndicadorContinuidade")
            p.Ui(Sub()
                     Using tela
                         Item(Of TextBox)(tela, "txtArq").Text = arquivo
                         Item(Of TextBox)(tela, "txtDec").Text = "1,5"
                         Item(Of TextBox)(tela, "txtFec").Text = "1,2"
                         Item(Of TextBox)(tela, "txtMesAnoInd").Text = mesAno
                         Item(Of CheckBox)(tela, "chk" & grupo).Checked = True
                         Clicar(tela, "cmdProcessar")
                         If depois IsNot Nothing Then depois(tela)
                     End Using
                 End Sub)
        End Sub

        ' Importar Indicadores: a line of the import's layout for a unit of 127 V in the urban region is stored with the
        ' limits of its voltage and region (table 2 at the shipped 2026 targets DEC 12 and FEC 8); the file (a rural unit
        ' after it) imported again for the same month leaves one row a unit.
        <Fact>
        Public Sub ImportarIndicadores_GravaComOsLimitesDaTensaoERegiao()
            Const limpa As String = "DELETE FROM `indicador` WHERE `zona` = '001' AND `livro` = '93' AND `conta` IN ('000038', '000039'); DELETE FROM `uc_faturamento` WHERE `id` IN (990039, 990040)"
            repositorioBase.Executar(limpa)
            repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `nome`, `situacao`, `tensao`, `regiao`) " &
                                     "VALUES (990039, 990039, 710001, '001', '93', '000038', 'B', 'INDICADOR TESTE', 'L', '127', 'U'), (990040, 990040, 710001, '001', '93', '000039', 'B', 'INDICADOR TESTE R', 'L', '127', 'R')")
            Dim arquivo = Path.Combine(Path.GetTempPath(), "indicadores_teste.csv")
            File.WriteAllText(arquivo, "ID;ENTIDADE;DIC;FIC;DMIC;LOCALIZACAO;GRUPO;TENSAO;MES_REF;RESULTADO" & vbCrLf & "1;930038;7,5;3;4,2;U;B;;11/2026;NORMAL" & vbCrLf & "2;930039;7,5;3;4,2;R;B;;11/2026;NORMAL" & vbCrLf)
            Try
                ImportarIndicadores(arquivo, "11/2026", "GrupoB", Sub(tela) Clicar(tela, "cmdProcessar"))
                Dim linha = repositorioBase.ConsultarTabela("SELECT `tensao`, `regiao`, `mdic`, `mfic`, `mdmic`, `rfic` FROM `indicador` WHERE `zona` = '001' AND `livro` = '93' AND `conta` = '000038'").Rows(0)
                Assert.Equal("000038|1;000039|1", Linhas("SELECT `conta`, COUNT(*) FROM `indicador` WHERE `zona` = '001' AND `livro` = '93' GROUP BY `conta` ORDER BY `conta`"))
                Assert.Equal({"BT", "U"}, {linha(0), linha(1)})
                Assert.Equal({11.3333D, 4.6667D, 6.8D, 3D}, linha.ItemArray.Skip(2).Select(Function(v) CDec(v)))
            Finally
                repositorioBase.Executar(limpa)
                File.Delete(arquivo)
            End Try
        End Sub

        ' Importar Indicadores: a file in the layout with ENTIDADE as its first column is imported, not refused as out of
        ' the layout.
        <Fact>
        Public Sub ImportarIndicadores_EntidadeNaPrimeiraColuna()
            Const limpa As String = "DELETE FROM `indicador` WHERE `zona` = '001' AND `livro` = '93' AND `conta` = '000041'; DELETE FROM `uc_faturamento` WHERE `id` = 990041"
            repositorioBase.Executar(limpa)
            repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `nome`, `situacao`, `tensao`, `regiao`) " &
                                     "VALUES (990041, 990041, 710001, '001', '93', '000041', 'B', 'INDICADOR PRIMEIRA', 'L', '127', 'U')")
            Dim arquivo = Path.Combine(Path.GetTempPath(), "indicadores_entidade.csv")
            File.WriteAllText(arquivo, "ENTIDADE;DIC;FIC;DMIC;LOCALIZACAO;GRUPO;TENSAO;MES_REF;RESULTADO" & vbCrLf & "930041;7,5;3;4,2;U;B;;11/2026;NORMAL" & vbCrLf)
            Try
                ImportarIndicadores(arquivo, "11/2026", "GrupoB")
                Assert.Equal("7.5000|3.0000|4.2000", Linhas("SELECT `rdic`, `rfic`, `rdmic` FROM `indicador` WHERE `zona` = '001' AND `livro` = '93' AND `conta` = '000041'").Replace(",", "."))
            Finally
                repositorioBase.Executar(limpa)
                File.Delete(arquivo)
            End Try
        End Sub

        ' Importar Indicadores, a month before 2022 (the older import): the typed DEC and FEC and the limits keep their
        ' decimals (1,5 is stored 1.5, not 15). The targets of 2021 and the older limits table, which no screen writes
        ' whole, are the shipped 2026 rows copied.
        <Fact>
        Public Sub ImportarIndicadores_MesAntesDe2022GuardaOsDecimais()
            Const limpa As String = "DELETE FROM `indicador` WHERE `zona` = '001' AND `livro` = '93' AND `conta` = '000042'; DELETE FROM `uc_faturamento` WHERE `id` = 990042; " &
                                    "DELETE FROM `ic_referencia` WHERE `ano` = 2021; DELETE FROM `ic_dicficdmic`"
            repositorioBase.Executar(limpa)
            repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `nome`, `situacao`, `tensao`, `regiao`) " &
                                     "VALUES (990042, 990042, 710001, '001', '93', '000042', 'B', 'INDICADOR 2021', 'L', '127', 'U'); " &
                                     Metas2021 & "; " &
                                     "INSERT INTO `ic_dicficdmic` SELECT `id`, `id_codigo`, `dic_anual`, `dic_trimestral`, `dic_mensal`, `fic_anual`, `fic_trimestral`, `fic_mensal`, `dmic_mensal` FROM `ic_dicficdmic2`")
            Dim arquivo = Path.Combine(Path.GetTempPath(), "indicadores_2021.csv")
            File.WriteAllText(arquivo, "ID;ENTIDADE;DIC;FIC;DMIC;LOCALIZACAO;GRUPO;TENSAO;MES_REF;RESULTADO" & vbCrLf & "1;930042;7,5;3;4,2;U;B;;11/2021;NORMAL" & vbCrLf)
            Try
                ImportarIndicadores(arquivo, "11/2021", "GrupoB")
                Assert.Equal("1.5000|1.2000|0.6700|11.3333|7.5000", Linhas("SELECT `rdec`, `rfec`, `mfec`, `mdic`, `rdic` FROM `indicador` WHERE `zona` = '001' AND `livro` = '93' AND `conta` = '000042'").Replace(",", "."))
            Finally
                repositorioBase.Executar(limpa)
                File.Delete(arquivo)
            End Try
        End Sub

        ' Importar Indicadores: a file with a typing mistake in a number shows the error and leaves the screen usable; the
        ' corrected file is then imported from the same screen.
        <Fact>
        Public Sub ImportarIndicadores_ErroNoArquivoDevolveATela()
            Const limpa As String = "DELETE FROM `indicador` WHERE `zona` = '001' AND `livro` = '93' AND `conta` = '000043'; DELETE FROM `uc_faturamento` WHERE `id` = 990043"
            repositorioBase.Executar(limpa)
            repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `nome`, `situacao`, `tensao`, `regiao`) " &
                                     "VALUES (990043, 990043, 710001, '001', '93', '000043', 'B', 'INDICADOR ERRO', 'L', '127', 'U')")
            Dim arquivo = Path.Combine(Path.GetTempPath(), "indicadores_erro.csv")
            Const cabecalho As String = "ID;ENTIDADE;DIC;FIC;DMIC;LOCALIZACAO;GRUPO;TENSAO;MES_REF;RESULTADO" & vbCrLf
            File.WriteAllText(arquivo, cabecalho & "1;930043;7,x;3;4,2;U;B;;11/2026;NORMAL" & vbCrLf)
            Try
                ImportarIndicadores(arquivo, "11/2026", "GrupoB",
                                    Sub(tela)
                                        Assert.True(Item(Of Button)(tela, "cmdProcessar").Enabled)
                                        File.WriteAllText(arquivo, cabecalho & "1;930043;7,5;3;4,2;U;B;;11/2026;NORMAL" & vbCrLf)
                                        Clicar(tela, "cmdProcessar")
                                    End Sub)
                Assert.Equal("7.5000", Linhas("SELECT `rdic` FROM `indicador` WHERE `zona` = '001' AND `livro` = '93' AND `conta` = '000043'").Replace(",", "."))
            Finally
                repositorioBase.Executar(limpa)
                File.Delete(arquivo)
            End Try
        End Sub
        ' Importar Indicadores of a December before 2022 (the older import): the year's record of a 13,8 kV urban unit keeps
        ' the annual limits of its table (table 4 at DEC 12 and FEC 8: DIC 27,2 and FIC 11,2) under the comma-decimal culture.
        ' The targets of 2021 and the older limit table are rows no screen writes.
        <Fact>
        Public Sub ImportarIndicadores_DezembroAntigoGravaOsLimitesAnuais()
            Const limpa As String = "DELETE FROM `indicador` WHERE `zona` = '001' AND `livro` = '93' AND `conta` = '000041'; DELETE FROM `uc_faturamento` WHERE `id` = 990041; " &
                                    "DELETE FROM `ic_referencia` WHERE `ano` = 2021; DELETE FROM `ic_dicficdmic` WHERE `id` = 4 AND `id_codigo` IN (8, 12)"
            repositorioBase.Executar(limpa)
            repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `ta`, `nome`, `situacao`, `tensao`, `regiao`) " &
                                     "VALUES (990041, 990041, 710001, '001', '93', '000041', 'A', '01A400', 'INDICADOR ANUAL TESTE', 'L', '13800', 'U')")
            repositorioBase.Executar(Metas2021 & "; " &
                                     "INSERT INTO `ic_dicficdmic` (`id`, `id_codigo`, `dic_anual`, `fic_anual`) VALUES (4, 12, 27.2, 0), (4, 8, 0, 11.2)")
            Dim arquivo = Path.Combine(Path.GetTempPath(), "indicadores_anual_teste.csv")
            File.WriteAllText(arquivo, "ID;ENTIDADE;DIC;FIC;DMIC;LOCALIZACAO;GRUPO;TENSAO;MES_REF;RESULTADO" & vbCrLf & "1;930041;7,5;3;4,2;U;A;A4;12/2021;NORMAL" & vbCrLf)
            Try
                ImportarIndicadores(arquivo, "12/2021", "GrupoA")
                Dim anual = repositorioBase.ConsultarTabela("SELECT `mdec`, `mfec`, `mdic`, `mfic` FROM `indicador` WHERE `zona` = '001' AND `livro` = '93' AND `conta` = '000041' AND `tipo` = 'A'").Rows(0)
                Assert.Equal({12D, 8D, 27.2D, 11.2D}, anual.ItemArray.Select(Function(v) CDec(v)))
            Finally
                repositorioBase.Executar(limpa)
                File.Delete(arquivo)
            End Try
        End Sub

        ' Importar Indicadores of a month before 2022 with the refund setting on: the unit's DIC of 7,5, the largest of its
        ' indicators, is stored as its surcharge and read back by billing as 7,5.
        <Fact>
        Public Sub ImportarIndicadores_AntesDe2022GravaASobretaxaComOValorDoArquivo()
            Const limpa As String = "DELETE FROM `indicador` WHERE `zona` = '001' AND `livro` = '93' AND `conta` = '000073'; DELETE FROM `sobretaxa` WHERE `zona` = '001' AND `livro` = '93' AND `conta` = '000073'; " &
                                    "DELETE FROM `uc_faturamento` WHERE `id` = 990073; DELETE FROM `ic_referencia` WHERE `ano` = 2021"
            Dim ressarcimento = repositorioBase.ConsultarTabela("SELECT `valor` FROM `configuracoes` WHERE `nome` = 'calcula.ressarcimento.decfec'").Rows(0)(0)
            repositorioBase.Executar(limpa)
            repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `nome`, `situacao`, `tensao`, `regiao`) " &
                                     "VALUES (990073, 990073, 710001, '001', '93', '000073', 'B', 'INDICADOR SOBRETAXA', 'L', '127', 'U')")
            ' The targets of 2021, a year Tabela de Metas cannot make (it makes the year after the last): those of 2026.
            repositorioBase.Executar(Metas2021 & "; " &
                                     "UPDATE `configuracoes` SET `valor` = 'S' WHERE `nome` = 'calcula.ressarcimento.decfec'")
            Dim arquivo = Path.Combine(Path.GetTempPath(), "indicadores_2021_teste.csv")
            File.WriteAllText(arquivo, "ID;ENTIDADE;DIC;FIC;DMIC;LOCALIZACAO;GRUPO;TENSAO;MES_REF;RESULTADO" & vbCrLf & "1;930073;7,5;3;4,2;U;B;;11/2021;NORMAL" & vbCrLf)
            Try
                ImportarIndicadores(arquivo, "11/2021", "GrupoB")
                Dim sobretaxa = repositorioBase.ConsultarTabela("SELECT `codigo`, `valor` FROM `sobretaxa` WHERE `zona` = '001' AND `livro` = '93' AND `conta` = '000073'").Rows(0)
                Assert.Equal("9070000031", sobretaxa(0))
                Assert.Equal(7.5, CDbl(sobretaxa(1)))
            Finally
                repositorioBase.Executar(limpa & "; UPDATE `configuracoes` SET `valor` = @ressarcimento WHERE `nome` = 'calcula.ressarcimento.decfec'", New With {ressarcimento})
                File.Delete(arquivo)
            End Try
        End Sub

        ' Importar Indicadores of 2026 (the Kei import) with the refund setting on: a residential unit 001.93.000074 of
        ' 127 V, urban, with a DIC of 400 in the file, and a public-lighting unit 001.93.000075 (class 6401); their
        ' invoices of the month (10 and 1000 kWh) and the energy tariffs of their classes (800 and 500 R$/MWh) are rows
        ' no screen writes here. The file's next line is 001.93.000076, a unit that is not registered. Returns the
        ' units' indicators (rdic, vdic, vcm) and surcharges.
        Private Function ImportarComCobranca() As String()
            Const limpa As String = "DELETE FROM `indicador` WHERE `zona` = '001' AND `livro` = '93' AND `conta` IN ('000074', '000075', '000076'); DELETE FROM `sobretaxa` WHERE `zona` = '001' AND `livro` = '93' AND `conta` IN ('000074', '000075', '000076'); " &
                                    "DELETE FROM `uc_faturamento` WHERE `id` IN (990074, 990075); DELETE FROM `nf` WHERE `numnf` IN (990074, 990075); DELETE FROM `tarifa` WHERE `num` IN ('01B10112', '01B40112')"
            Dim ressarcimento = repositorioBase.ConsultarTabela("SELECT `valor` FROM `configuracoes` WHERE `nome` = 'calcula.ressarcimento.decfec'").Rows(0)(0)
            repositorioBase.Executar(limpa)
            repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `clas`, `nome`, `situacao`, `tensao`, `regiao`) " &
                                     "VALUES (990074, 990074, 710001, '001', '93', '000074', 'B', '9101', 'INDICADOR COBRANCA', 'L', '127', 'U'), (990075, 990075, 710001, '001', '93', '000075', 'B', '6401', 'INDICADOR IP', 'L', '220', 'U'); " &
                                     "INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `unid_id`, `grupo`, `ta`, `codclas`, `itensserv`, `dataleit`, `dataleitant`) " &
                                     "VALUES (990074, '11/2026', 202611, 990074, 'B', '01B100', '9101', '030201009?10$;', '2026-11-20', '2026-10-21'), (990075, '11/2026', 202611, 990075, 'B', '01B400', '6401', '030201009?1000$;', '2026-11-20', '2026-10-21'); " &
                                     "INSERT INTO `tarifa` (`num`, `referencia`, `limitkwh`, `valor`, `datanova`) VALUES ('01B10112', '2026-01-01', '999999', 800, '01/01/2026'), ('01B40112', '2026-01-01', '999999', 500, '01/01/2026'); " &
                                     "UPDATE `configuracoes` SET `valor` = 'S' WHERE `nome` = 'calcula.ressarcimento.decfec'")
            Dim arquivo = Path.Combine(Path.GetTempPath(), "indicadores_cobranca.csv")
            File.WriteAllText(arquivo, "ENTIDADE;DIC;FIC;DMIC;LOCALIZACAO;GRUPO;TENSAO;MES_REF;RESULTADO" & vbCrLf & "930074;400;6;10;U;B;;11/2026;NORMAL" & vbCrLf & "930076;400;6;10;R;B;;11/2026;NORMAL" & vbCrLf)
            Try
                ImportarIndicadores(arquivo, "11/2026", "GrupoB")
                Return (Linhas("SELECT `conta`, `rdic`, `vdic`, `vcm` FROM `indicador` WHERE `zona` = '001' AND `livro` = '93' AND `conta` IN ('000074', '000075', '000076')") & ";" &
                        Linhas("SELECT `conta`, `codigo`, `valor` FROM `sobretaxa` WHERE `zona` = '001' AND `livro` = '93' AND `conta` IN ('000074', '000075', '000076')")).Replace(",", ".").Split(";"c)
            Finally
                repositorioBase.Executar(limpa & "; UPDATE `configuracoes` SET `valor` = @ressarcimento WHERE `nome` = 'calcula.ressarcimento.decfec'", New With {ressarcimento})
                File.Delete(arquivo)
            End Try
        End Function

        ' The unit's DIC over its limit is compensated at its month's charge (10 kWh at 0,80: 8,00), stored as VCM:
        ' 400 × 8,00 / 730 × 15 (its voltage's factor) = 65,75, the largest, also its surcharge.
        <Fact>
        Public Sub ImportarIndicadores_CompensaPelaCobrancaDoMes()
            Dim linhas = ImportarComCobranca()
            Assert.Contains("000074|400.0000|65.7500|8.0000", linhas)
            Assert.Contains("000074|9070000031|65.75", linhas)
        End Sub

        ' A line of a unit that is not registered takes no charge nor ids of the unit before it: nothing to compensate.
        <Fact>
        Public Sub ImportarIndicadores_UnidadeSemCadastroNaoTomaADaLinhaAnterior()
            Dim linhas = ImportarComCobranca()
            Assert.Contains("000076|400.0000|0.0000|0.0000", linhas)
            Assert.DoesNotContain(linhas, Function(l) l.StartsWith("000076|9070"))
        End Sub

        ' The public-lighting unit is stored under its own account, with the urban units' DIC (400 over the charge 8,00:
        ' 50) compensated at its own month's charge (1000 kWh at 0,50: 500,00, stored as VCM): 50 × 500,00 / 730 × 15 =
        ' 513,70.
        <Fact>
        Public Sub ImportarIndicadores_IluminacaoPublicaNaSuaContaPelaCobrancaDoMes()
            Assert.Contains("000075|50.0000|513.7000|500.0000", ImportarComCobranca())
        End Sub

        ' Iluminação Pública: a band saved, then opened again and saved with only its value changed.
        <Fact>
        Public Sub IluminacaoPublica_FaixaAlteradaSoNoValor()
            Const limpa As String = "DELETE FROM `cip` WHERE `cidade` = 9938; DELETE FROM `munic` WHERE `codnum` = 9938"
            repositorioBase.Executar(limpa)
            repositorioBase.Executar("INSERT INTO `munic` (`cod`, `codnum`, `coduf`, `nome`, `zona`) VALUES ('359938', 9938, 35, 'CIDADE LUZ TESTE', '938')")
            Try
                p.Menu("mnuCadastros_Auxiliares_IluminacaoPublica")
                Dim tela = p.Tela("frmCadastroIluminacaoPublica")
                p.Ui(Sub()
                         Using tela
                             Dim cidade = Item(Of ComboBox)(tela, "cMunicip")
                             cidade.SelectedIndex = cidade.FindStringExact("CIDADE LUZ TESTE")
                             Item(Of ComboBox)(tela, "cData").Text = "01/05/2027"
                             Clicar(tela, "BtNovo")
                             Item(Of ComboBox)(tela, "cClasse").SelectedIndex = 3
                             Item(Of TextBox)(tela, "tFaixaIni").Text = "0"
                             Item(Of TextBox)(tela, "tFaixaFim").Text = "100"
                             Item(Of TextBox)(tela, "tValor").Text = "5,50"
                             Clicar(tela, "cmdSalvar")
                             Item(Of ComboBox)(tela, "cData").Text = "01/05/2027"
                             Clicar(tela, "BtBusca")
                             Disparar(Item(Of ListView)(tela, "lvwIluminacaoPublicas"), "OnDoubleClick", EventArgs.Empty)
                             Item(Of TextBox)(tela, "tValor").Text = "6,00"
                             Clicar(tela, "cmdSalvar")
                         End Using
                     End Sub)
                Assert.Equal("0|100|6.000000", Linhas("SELECT `faixa_ini`, `faixa_fim`, `valor` FROM `cip` WHERE `cidade` = 9938").Replace(",", "."))
            Finally
                repositorioBase.Executar(limpa)
            End Try
        End Sub

        ' Tarifas (new screen): the shipped date found shows B1's total (TUSD + TE); saved again with B1's TE changed, it
        ' asks first, and answered No keeps its rows; saved as shown and answered Yes, it keeps them too.
        <Fact>
        Public Sub Tarifas_DataGuardadaSalvaDeNovoMantemAsTarifas()
            Const tarifasB1 As String = "SELECT `num`, `descri`, `limitkwh`, `valor`, `valor_base_economica` FROM `tarifa` WHERE `num` LIKE '01B101%' AND `referencia` = '2026-01-01' ORDER BY `num`"
            Dim antes = Linhas(tarifasB1)
            p.Menu("mnuCadastros_Auxiliares_NovaTarifas")
            Dim tela = p.Tela("frmCadastroNovaTarifas")
            p.Caixas.Resposta = DialogResult.No
            Try
                Dim total = p.Ui(Function()
                                     Using tela
                                         Item(Of ComboBox)(tela, "cmbData").Text = "01/01/2026"
                                         Clicar(tela, "cmdLocalizar")
                                         Dim grade = Item(Of AxMSFlexGridLib.AxMSFlexGrid)(tela, "mfgGrupoBCN")
                                         Dim mostrado = grade.get_TextMatrix(3, 3)
                                         grade.set_TextMatrix(3, 6, "520,00")
                                         Clicar(tela, "cmdSalvar")
                                         Dim recusado = Linhas(tarifasB1)
                                         p.Caixas.Resposta = DialogResult.Yes
                                         grade.set_TextMatrix(3, 6, "500,00")
                                         Clicar(tela, "cmdSalvar")
                                         Return {mostrado, recusado}
                                     End Using
                                 End Function)
                Assert.Equal({"800,00", antes}, total)
                Assert.Contains("Já existe tarifas cadastrada em 01/01/2026! Deseja continuar mesmo assim?", p.Caixas.Textos)
                Assert.Equal(antes, Linhas(tarifasB1))
            Finally
                p.Caixas.Resposta = DialogResult.None
            End Try
        End Sub
    End Class
End Class
