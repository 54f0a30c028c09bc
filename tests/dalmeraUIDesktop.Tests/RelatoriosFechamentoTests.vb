' Opens closing and conference reports and export screens of the running program from their menu
' items, after seeding rows straight into the database through repositorioBase. Each test then
' sets the screen's controls and checks either the data tables passed to the report or the file
' the screen wrote. Every test owns its own invoice numbers, routes and city codes, deletes them
' before seeding and again in Finally, so rows left by a failed run cannot change the next one.
' Preenche and RendaNaoFaturada fill screens for several tests. Samp seeds invoices, prints one
' report and waits for the screen; the outraEstacao field lets one test run a statement from
' another session meanwhile.
Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports Xunit

' Relatórios > Conferência do Faturamento opened from its menu item in the running program, reading what the report
' was handed.
<Collection("Programa")>
Public Class RelatoriosFechamentoTests
    Private ReadOnly p As Programa

    Public Sub New(p As Programa)
        Me.p = p
    End Sub

    ' The billing month (mes.ano.faturamento) is the one the conference is for: its invoices in transition are totalled.
    <Fact>
    Public Sub ConferenciaDoFaturamento_TotalizaOMesEmFaturamento()
        ' The billing month is stored as mm/yyyy; the conference is filled for that month, so the
        ' seeded invoices must carry the same value.
        Dim mesAno = CStr(repositorioBase.ConsultarTabela("SELECT `valor` FROM `configuracoes` WHERE `nome` = 'mes.ano.faturamento'").Rows(0)(0))
        ' Turns mm/yyyy into yyyymm for the numeric month columns: "03/2031" gives "2031" & "03" =
        ' "203103".
        Dim anoMes = mesAno.Substring(3) & mesAno.Substring(0, 2)
        ' Route 9128 and city 912800 belong to this test only, so the cleanup cannot touch other
        ' data; it runs before seeding and in Finally.
        Const limpa As String = "DELETE FROM `nftransicao` WHERE `rota` = '9128'; DELETE FROM `nf` WHERE `rota` = '9128'; DELETE FROM `munic` WHERE `cod` = '912800'"
        repositorioBase.Executar(limpa)
        ' Two residential (9101) invoices in transition for the billing month on route 9128, with
        ' 150 and 200 kWh in item 030201009; the class row expected below counts them as 2 units
        ' and 150 + 200 = 350 kWh.
        repositorioBase.Executar("INSERT INTO `munic` (`cod`, `nome`, `zona`) VALUES ('912800', 'CONFERENCIA', '912'); " &
            "INSERT INTO `nf` (`numnf`, `mesano`, `rota`) VALUES (912800, '01/2031', '9128'); " &
            "INSERT INTO `nftransicao` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `rota`, `grupo`, `ta`, `codclas`, `flgst`, `fase`, `valortot`, `itensserv`) VALUES " &
            $"(912801, '{mesAno}', {anoMes}, {anoMes}, '912', '01', '000001', 912801, 912801, '9128', 'B', '01B100', '9101', '', 'M', 120, '030201009?150$;030202009?120.00$;'), " &
            $"(912802, '{mesAno}', {anoMes}, {anoMes}, '912', '01', '000002', 912802, 912802, '9128', 'B', '01B100', '9101', '', 'M', 160, '030201009?200$;030202009?160.00$;')")
        Try
            p.Menu("mnuRelatorio_ConferenciaFaturamento")
            Dim tela = p.Tela("frmRelEFechamento")
            Dim imprimir = p.Ui(Function()
                                    ' Month combos get the mm part and route combos get 9128.
                                    ' FindStringExact gives -1 when the text is absent, which
                                    ' leaves the combo with no selection.
                                    For Each combo In {"cmbMesIni", "cmbMesFim", "cmbRotaIni", "cmbRotaFim"}
                                        Dim c = CType(Programa.Controle(tela, combo), ComboBox)
                                        c.SelectedIndex = c.FindStringExact(If(combo.StartsWith("cmbMes"), mesAno.Substring(0, 2), "9128"))
                                    Next
                                    ' The year is typed, not picked: the yyyy part of the billing
                                    ' month.
                                    Programa.Controle(tela, "txtAno").Text = mesAno.Substring(3)
                                    ' Every city is ticked, so the seeded city 912800 is included
                                    ' whatever else is listed.
                                    For Each cidade As ListViewItem In CType(Programa.Controle(tela, "lvsCidades"), ListView).Items
                                        cidade.Checked = True
                                    Next
                                    ' The button is returned, not clicked, and handed to
                                    ' p.Relatorio, whose tables the assertions read.
                                    Return CType(Programa.Controle(tela, "cmdImprimir"), Button)
                                End Function)
            Dim tabelas = p.Relatorio(imprimir)
            ' Group B, class by class: the two residential units, 350 kWh billed.
            Assert.Contains(tabelas(0).Rows.Cast(Of DataRow)(), Function(r) $"{r("GRUPO102")} {r("GRUPO106")}" = "2 350,00")
            ' The second table's header names the month as "mm de yyyy"; for 03/2031 it starts
            ' "NÃO OFICIAL - SIMPLES CONFERÊNCIA 03 de 2031".
            Assert.StartsWith($"NÃO OFICIAL - SIMPLES CONFERÊNCIA {mesAno.Substring(0, 2)} de {mesAno.Substring(3)}", CStr(tabelas(1).Rows(0)("CABECALHO01")))
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Closing Faturas Pagas - Bancos runs the reminders of the overdue invoices (frmReaviso, unattended): its wait
    ' window goes with the run.
    <Fact>
    Public Sub FaturasPagas_AoFecharOReavisoFechaSuaEspera()
        ' Highest concorte record before the run, or 0 when the table is empty thanks to IFNULL;
        ' Finally deletes every record above it, which removes what the reminder run added.
        Dim ultimo = repositorioBase.ConsultarTabela("SELECT IFNULL(MAX(`regnum`), 0) FROM `concorte`").Rows(0)(0)
        Try
            p.Menu("FaturasPagasBancosToolStripMenuItem")
            Dim tela = p.Tela("frmRelFaturasPagas")
            p.Ui(Sub() tela.Close())
            ' Waits until the closed screen is gone before checking, so the wait window is looked
            ' for after the reminder run.
            p.Esperar(Function() Programa.Aberta("frmRelFaturasPagas") Is Nothing)
            Assert.Null(p.Ui(Function() Programa.Aberta("frmAguarde")))
        Finally
            ' Closes any wait window still open, so a failure here does not leave one for the
            ' tests that follow.
            p.Ui(Sub() Programa.Abertas().Where(Function(f) f.GetType().Name = "frmAguarde").ToList().ForEach(Sub(f) f.Close()))
            repositorioBase.Executar("DELETE FROM `concorte` WHERE `regnum` > @ultimo", New With {ultimo})
        End Try
    End Sub

    ' Exporta Relatórios de Fechamento, Parcelamento "Pago" with Grupo A: the paid installments of group A only.
    <Fact>
    Public Sub ExportaParcelamentoPago_SoDoGrupoEscolhido()
        ' Units, invoices and installments 913001 and 913002 belong only to this test.
        Const limpa As String = "DELETE FROM `parcelamento` WHERE `unid_id` IN (913001, 913002); DELETE FROM `nf` WHERE `numnf` IN (913001, 913002); " &
                                "DELETE FROM `uc_faturamento` WHERE `id` IN (913001, 913002)"
        repositorioBase.Executar(limpa)
        ' Two units, one of group A and one of group B, each with one installment and a paid ('P')
        ' invoice of 01/2031; only the group A name may reach the file.
        repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `grupo`, `nome`) VALUES (913001, 'A', 'PARCELA A'), (913002, 'B', 'PARCELA B'); " &
            "INSERT INTO `parcelamento` (`codigo`, `unid_id`, `numero_parcela`, `valor`, `anomes_fat`) VALUES ('913001', 913001, 1, 10, '203101'), ('913002', 913002, 1, 20, '203101'); " &
            "INSERT INTO `nf` (`numnf`, `mesano`, `unid_id`, `anomes_fat`, `flgst`) VALUES (913001, '01/2031', 913001, 203101, 'P'), (913002, '01/2031', 913002, 203101, 'P')")
        ' The temp file is deleted before the export, so the lines read afterwards were written by
        ' this run.
        Dim arquivo = IO.Path.Combine(IO.Path.GetTempPath(), "parcelamento_pago_913.csv")
        Try
            IO.File.Delete(arquivo)
            p.Menu("mnuMovimentacaoArquivos_ExportaRelatorios")
            Dim tela = p.Tela("frmExportaRelatorios")
            p.Ui(Sub()
                     CType(Programa.Controle(tela, "optParcelamento"), RadioButton).Checked = True
                     CType(Programa.Controle(tela, "optNaoPAgo"), RadioButton).Checked = True
                     ' Group A is picked, which should leave PARCELA B out of the file.
                     CType(Programa.Controle(tela, "opbgrupoA"), RadioButton).Checked = True
                     Programa.Controle(tela, "txtArquivo").Text = arquivo
                     CType(Programa.Controle(tela, "cmd_exportar"), Button).PerformClick()
                 End Sub)
            Dim linhas = IO.File.ReadAllLines(arquivo)
            ' Names are matched anywhere in a line, so the layout of the exported columns does not
            ' matter here.
            Assert.Contains(linhas, Function(l) l.Contains("PARCELA A"))
            Assert.DoesNotContain(linhas, Function(l) l.Contains("PARCELA B"))
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Exporta Relatórios de Fechamento, Diversos 911 for 03/2031: an invoice of 01/2031 cancelled in March is taken
    ' off (its item negative), one of March cancelled in May still counts.
    <Fact>
    Public Sub ExportaDiversos911_CanceladaNoMesSubtrai()
        ' Invoices 939001 and 939002 are this test's own.
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` IN (939001, 939002)"
        repositorioBase.Executar(limpa)
        ' 939001 is of 01/2031 and cancelled ('C') on 2031-03-10; 939002 is of 03/2031 and
        ' cancelled on 2031-05-02. Each carries one item 9040000001, of 50,00 and 30,00.
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `grupo`, `ta`, `codclas`, `flgst`, `datast`, `itensserv`) VALUES " &
            "(939001, '01/2031', 203101, 203101, '939', '01', '000001', 'B', '01B100', '9100', 'C', '2031-03-10', '9040000001?50,00$01/2031;'), " &
            "(939002, '03/2031', 203103, 203103, '939', '01', '000002', 'B', '01B100', '9100', 'C', '2031-05-02', '9040000001?30,00$03/2031;')")
        Dim arquivo = IO.Path.Combine(IO.Path.GetTempPath(), "diversos911_939.csv")
        Try
            IO.File.Delete(arquivo)
            p.Menu("mnuMovimentacaoArquivos_ExportaRelatorios")
            Dim tela = p.Tela("frmExportaRelatorios")
            p.Ui(Sub()
                     CType(Programa.Controle(tela, "optDiversos911"), RadioButton).Checked = True
                     ' The same mm/yyyy goes to both ends of the period, so only March 2031 is
                     ' exported.
                     Programa.Controle(tela, "dtpMesAnoDe").Text = "03/2031"
                     Programa.Controle(tela, "dtpMesAnoAte").Text = "03/2031"
                     Programa.Controle(tela, "txtArquivo").Text = arquivo
                     CType(Programa.Controle(tela, "cmd_exportar"), Button).PerformClick()
                 End Sub)
            Dim linhas = IO.File.ReadAllLines(arquivo)
            ' The January invoice cancelled in March comes out under its own account with its item
            ' negative: 50,00 becomes -50,0000.
            Assert.Contains(linhas, Function(l) l.Contains(";9040000001;-50,0000;") AndAlso l.Contains(";939;01;000001;"))
            ' The March invoice, cancelled only in May, keeps its positive 30,0000 in March.
            Assert.Contains(linhas, Function(l) l.Contains(";9040000001;30,0000;") AndAlso l.Contains(";939;01;000002;"))
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Icms/Speed Fiscal: an invoice at 17 % with a deferred amount counts once, its deferral once, whatever the six
    ' types it is repeated for.
    <Fact>
    Public Sub IcmsSpeedFiscal_ANotaContaUmaVez()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 9081"
        repositorioBase.Executar(limpa)
        ' One residential invoice of 05/2032 with rate 17, a base of 100.00, ICMS 17.00 and a
        ' deferred 50.00 among its items.
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `grupo`, `ta`, `codclas`, `fase`, `cfop`, `itensserv`) VALUES " &
            "(9081, '05/2032', 203205, 203205, 'B', '01B100', '9101', 'M', '5258', '0302030002?17$;0302030001?100.00$;0302030009?17.00$;0302030003?50.00$;')")
        Try
            p.Menu("mnuRelatorio_Fechamento_IcmsSpeedFiscal")
            Dim tela = p.Tela("frmRelIcmsPisCofins_v2")
            Dim imprimir = p.Ui(Function()
                                    Programa.Controle(tela, "dtpReferencia").Text = "05/2032"
                                    Return CType(Programa.Controle(tela, "btnImprimir"), Button)
                                End Function)
            ' Single fails unless exactly one table is handed over; all rows of class "10 -
            ' Residencial Normal" are kept, whatever their type.
            Dim linhas = p.Relatorio(imprimir).Single().Rows.Cast(Of DataRow)().Where(Function(r) CStr(r("classe")) = "10 - Residencial Normal").ToList()
            ' Summing over every row of the class catches the invoice being counted once per type:
            ' one invoice and 50 deferred must give "1 50", not six times as much.
            Assert.Equal("1 50", $"{linhas.Sum(Function(r) CDbl(r("consumidores")))} {linhas.Sum(Function(r) CDbl(r("diferido")))}")
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Receita Bandeiras: a processed month with no group A invoice exports its CBT file.
    <Fact>
    Public Sub ReceitaBandeiras_ExportaOXmlDeUmMesSemGrupoA()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 9091"
        repositorioBase.Executar(limpa)
        ' A processed ('P') group B invoice of 09/2032 with items of 160 and 3.20, and no group A
        ' invoice in that month.
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `flgst`, `grupo`, `ta`, `codclas`, `fase`, `itensserv`) VALUES " &
            "(9091, '09/2032', 203209, 203209, 'P', 'B', '01B100', '9101', 'M', '030211009?160$;030212009?3.20$;')")
        Dim arquivo = IO.Path.Combine(IO.Path.GetTempPath(), "cbt_9091.xml")
        Try
            IO.File.Delete(arquivo)
            p.Menu("mnuRelatorio_Fechamento_ReceitaBandeiras")
            Dim tela = p.Tela("frmRelReceitaBandeira")
            p.Ui(Sub()
                     ' VB date literals are month/day/year, so this is 1 September 2032.
                     CType(Programa.Controle(tela, "dtpMesAno"), DateTimePicker).Value = #9/1/2032#
                     ' Processar runs before the export, with the month already set; the XML path
                     ' is filled only afterwards.
                     CType(Programa.Controle(tela, "cmdProcessar"), Button).PerformClick()
                     Programa.Controle(tela, "txtArquivoXML").Text = arquivo
                     CType(Programa.Controle(tela, "cmdExportaXML"), Button).PerformClick()
                 End Sub)
            ' The group B value 3.20 is written with a decimal comma inside the B1 element.
            Assert.Contains("<B1>3,20</B1>", IO.File.ReadAllText(arquivo))
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Conferência do Faturamento: a low-income and a residential unit with no kWh billed count in their class totals,
    ' beside the ones that billed some.
    <Fact>
    Public Sub ConferenciaDoFaturamento_ConsumoZeroContaNosTotais()
        ' Same billing-month read and yyyymm conversion as the first conference test; route 9138
        ' and city 913800 are this test's own.
        Dim mesAno = CStr(repositorioBase.ConsultarTabela("SELECT `valor` FROM `configuracoes` WHERE `nome` = 'mes.ano.faturamento'").Rows(0)(0))
        Dim anoMes = mesAno.Substring(3) & mesAno.Substring(0, 2)
        Const limpa As String = "DELETE FROM `nftransicao` WHERE `rota` = '9138'; DELETE FROM `nf` WHERE `rota` = '9138'; DELETE FROM `munic` WHERE `cod` = '913800'"
        repositorioBase.Executar(limpa)
        ' Builds one value tuple per invoice; n is used as invoice number, account, unit and
        ' consumer, and each invoice is worth 10.00. fatura(913801, "9102", 50) gives a low-income
        ' invoice of 50 kWh.
        Dim fatura = Function(n As Integer, classe As String, kwh As Integer) $"({n}, '{mesAno}', {anoMes}, {anoMes}, '913', '01', '{n}', {n}, {n}, '9138', 'B', '01B100', '{classe}', '', 'M', 10, '030201009?{kwh}$;030202009?10.00$;')"
        ' Four invoices: low income (9102) with 50 and 0 kWh, residential (9101) with 120 and 0
        ' kWh.
        repositorioBase.Executar("INSERT INTO `munic` (`cod`, `nome`, `zona`) VALUES ('913800', 'CONSUMO ZERO', '913'); " &
            "INSERT INTO `nf` (`numnf`, `mesano`, `rota`) VALUES (913800, '01/2031', '9138'); " &
            "INSERT INTO `nftransicao` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `rota`, `grupo`, `ta`, `codclas`, `flgst`, `fase`, `valortot`, `itensserv`) VALUES " &
            String.Join(", ", fatura(913801, "9102", 50), fatura(913802, "9102", 0), fatura(913803, "9101", 120), fatura(913804, "9101", 0)))
        Try
            p.Menu("mnuRelatorio_ConferenciaFaturamento")
            Dim tela = p.Tela("frmRelEFechamento")
            ' An empty city name ticks every city in Preenche; each row becomes "TIPO: GRUPO102".
            Dim linhas = p.Relatorio(Preenche(tela, mesAno, "9138", ""))(0).Rows.Cast(Of DataRow)().Select(Function(r) $"{r("TIPO")}: {r("GRUPO102")}").ToList()
            ' Both class totals count 2 units, so the zero-kWh invoices are counted next to those
            ' that billed kWh.
            Assert.Contains("TOTAL RESIDENCIAL BX. RENDA : 2", linhas)
            Assert.Contains("TOTAL RESIDENCIAL NORMAL (9101) : 2", linhas)
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Faturamento Vw of a month takes, besides that month's invoices, an invoice of the month before whose status
    ' date falls in it.
    <Fact>
    Public Sub FaturamentoVw_TomaAFaturaDeOutroMesComDataNoPeriodo()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` IN (914001, 914002); DELETE FROM `munic` WHERE `cod` = '914000'"
        repositorioBase.Executar(limpa)
        ' 914001 is of 01/2031 with status date 2031-01-05; 914002 is of 12/2030 but its status
        ' date 2031-01-20 falls in January 2031.
        repositorioBase.Executar("INSERT INTO `munic` (`cod`, `nome`, `zona`) VALUES ('914000', 'FATURA TARDIA', '914'); " &
            "INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `rota`, `caderno`, `grupo`, `ta`, `codclas`, `flgst`, `fase`, `valortot`, `itensserv`, `datast`) VALUES " &
            "(914001, '01/2031', '203101', '203101', '914', '01', '914001', 914001, 914001, '9140', '9140', 'B', '01B100', '9101', '', 'M', 10, '030202009?10.00$;', '2031-01-05'), " &
            "(914002, '12/2030', '203012', '203012', '914', '01', '914002', 914002, 914002, '9140', '9140', 'B', '01B100', '9101', '', 'M', 20, '030202009?20.00$;', '2031-01-20')")
        Try
            p.Menu("mnuRelatorio_Fechamento_TotalFaturamentoMesVw")
            Dim tela = p.Tela("frmRelEFechamentoVw")
            ' First fails when no row's TIPO starts "TOTAL GERAL".
            Dim total = p.Relatorio(Preenche(tela, "01/2031", "9140", "FATURA TARDIA"))(0).Rows.Cast(Of DataRow)().First(Function(r) CStr(r("TIPO")).StartsWith("TOTAL GERAL"))
            ' A count of 2 means the December invoice was taken along with January's.
            Assert.Equal("2", CStr(total("GRUPO102")))
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Fills a closing report's month (mm/yyyy), its first and last route and its cities (only the one named, or all
    ' when none is), and returns its Imprimir button.
    Private Function Preenche(tela As Form, mesAno As String, rota As String, cidade As String) As Button
        ' mesAno must be mm/yyyy: the first two characters pick the months, the rest fills the
        ' year.
        Return p.Ui(Function()
                        For Each combo In {"cmbMesIni", "cmbMesFim", "cmbRotaIni", "cmbRotaFim"}
                            Dim c = CType(Programa.Controle(tela, combo), ComboBox)
                            ' Both month combos get the same month and both route combos the same
                            ' route, so the report covers one month and one route.
                            c.SelectedIndex = c.FindStringExact(If(combo.StartsWith("cmbMes"), mesAno.Substring(0, 2), rota))
                        Next
                        Programa.Controle(tela, "txtAno").Text = mesAno.Substring(3)
                        For Each item As ListViewItem In CType(Programa.Controle(tela, "lvsCidades"), ListView).Items
                            ' The second = compares: with cidade "" every city is ticked;
                            ' otherwise only an exact text match is, and every other city is
                            ' unticked.
                            item.Checked = cidade = "" OrElse item.Text = cidade
                        Next
                        Return CType(Programa.Controle(tela, "cmdImprimir"), Button)
                    End Function)
    End Function

    ' Fechamento > Renda Não Faturada opened for May 2031 and the non-associates, with the classes that marca picks
    ' ticked, to the spreadsheet arquivo when one is given (else Processar prints): the screen.
    Private Function RendaNaoFaturada(marca As Func(Of String, Boolean), Optional arquivo As String = Nothing) As Form
        p.Menu("mnuRelatorio_Fechamento_RendaNaoFaturada")
        Dim tela = p.Tela("frmRelRendaNaoFaturadaNovo")
        p.Ui(Sub()
                 For Each classe As ListViewItem In CType(Programa.Controle(tela, "lsvClasses"), ListView).Items
                     ' marca gets each class's displayed text, so "Baixa Renda" must match the
                     ' list text exactly.
                     classe.Checked = marca(classe.Text)
                 Next
                 CType(Programa.Controle(tela, "optNaoAssociado"), RadioButton).Checked = True
                 ' May 2031 (month/day/year literal), the month of the seeded invoices.
                 CType(Programa.Controle(tela, "dtpMesAno"), DateTimePicker).Value = #5/1/2031#
                 ' The spreadsheet box follows arquivo: ticked with a path, unticked without one,
                 ' in which case Processar prints instead.
                 CType(Programa.Controle(tela, "chkPlanilha"), CheckBox).Checked = arquivo IsNot Nothing
                 Programa.Controle(tela, "txtArquivo").Text = arquivo
             End Sub)
        Return tela
    End Function

    ' Fechamento > Renda Não Faturada to a spreadsheet: the month's unbilled revenue is booked on its last day and
    ' reversed on the first day of the next month.
    <Fact>
    Public Sub RendaNaoFaturada_PlanilhaEstornaNoMesSeguinte()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 9071; DELETE FROM `consum` WHERE `consreg` = 9071"
        repositorioBase.Executar(limpa)
        ' A consumer and one processed residential invoice of 05/2031, read between 2031-04-20 and
        ' 2031-05-20, with 100 kWh and 80.50.
        repositorioBase.Executar("INSERT INTO `consum` (`consreg`, `matricula`, `nome`) VALUES (9071, 0, 'RENDA 9071'); " &
            "INSERT INTO `nf` (`numnf`, `mesano`, `flgst`, `grupo`, `zona`, `livro`, `conta`, `cons_id`, `unid_id`, `codclas`, `ta`, `itensserv`, `dataleit`, `dataleitant`) VALUES " &
            "(9071, '05/2031', 'P', 'B', '071', '01', '000071', 9071, 0, '9101', '01B100', '030201009?100$;030202009?80.50$;', '2031-05-20', '2031-04-20')")
        Dim arquivo = IO.Path.Combine(IO.Path.GetTempPath(), "renda_nao_faturada_9071.xlsx")
        Try
            ' The spreadsheet is deleted first, so the workbook opened below is the one this run
            ' wrote.
            IO.File.Delete(arquivo)
            Dim tela = RendaNaoFaturada(Function(classe) True, arquivo)
            p.Ui(Sub() CType(Programa.Controle(tela, "cmdProcessar"), Button).PerformClick())
            ' ClosedXML opens the written workbook; the booked lines are on sheet Plan2.
            Using planilha As New ClosedXML.Excel.XLWorkbook(arquivo)
                ' Date and lot of each booked line: month end twice (debit, credit), then the reversal twice.
                Dim datas = planilha.Worksheet("Plan2").RowsUsed().Where(Function(r) r.Cell(3).GetString().StartsWith("RNF")).
                            Select(Function(r) r.Cell(2).GetString() & " " & r.Cell(3).GetString())
                ' Booked on the last day of May (31), twice for debit and credit, then reversed on
                ' 1 June under the next month's lot.
                Assert.Equal({"2031-05-31 RNF 05/2031", "2031-05-31 RNF 05/2031", "2031-06-01 RNF REV 06/2031", "2031-06-01 RNF REV 06/2031"}, datas)
            End Using
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
            IO.File.Delete(arquivo)
        End Try
    End Sub

    ' Renda Não Faturada with only Baixa Renda ticked: the month's table takes the low-income invoice, not the
    ' residential one.
    <Fact>
    Public Sub RendaNaoFaturada_SoAClasseMarcada()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` IN (9072, 9073); DELETE FROM `consum` WHERE `consreg` IN (9072, 9073)"
        repositorioBase.Executar(limpa)
        ' Two invoices of 05/2031, one low income (9102) and one residential (9101), equal except
        ' for class and value.
        repositorioBase.Executar("INSERT INTO `consum` (`consreg`, `matricula`, `nome`) VALUES (9072, 0, 'RENDA 9072'), (9073, 0, 'RENDA 9073'); " &
            "INSERT INTO `nf` (`numnf`, `mesano`, `flgst`, `grupo`, `zona`, `livro`, `conta`, `cons_id`, `unid_id`, `codclas`, `ta`, `itensserv`, `dataleit`, `dataleitant`) VALUES " &
            "(9072, '05/2031', 'P', 'B', '072', '01', '000072', 9072, 0, '9102', '01B100', '030201009?100$;030202009?40.50$;', '2031-05-20', '2031-04-20'), " &
            "(9073, '05/2031', 'P', 'B', '073', '01', '000073', 9073, 0, '9101', '01B100', '030201009?100$;030202009?80.50$;', '2031-05-20', '2031-04-20')")
        Dim arquivo = IO.Path.Combine(IO.Path.GetTempPath(), "renda_nao_faturada_9072.xlsx")
        Try
            ' Only the class listed as "Baixa Renda" is ticked.
            Dim tela = RendaNaoFaturada(Function(classe) classe = "Baixa Renda", arquivo)
            Dim notas = p.Ui(Function()
                                 CType(Programa.Controle(tela, "cmdProcessar"), Button).PerformClick()
                                 ' The work table is read in the same lambda right after the
                                 ' click, and only for May 2031 and these two invoices.
                                 Return repositorioBase.ConsultarTabela("SELECT `numnf` FROM `temp_relrendnaofaturnovo` WHERE `anomes` = 203105 AND `numnf` IN (9072, 9073)").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray()
                             End Function)
            ' Only the low-income invoice 9072 is in the work table.
            Assert.Equal({"9072"}, notas)
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
            IO.File.Delete(arquivo)
        End Try
    End Sub

    ' Renda Não Faturada processed and printed, then another workstation's session empties the month in the work table
    ' (its own Processar; a session that has none is refused): printed again, the invoice is still listed.
    <Fact>
    Public Sub RendaNaoFaturada_OutraEstacaoNaoEsvaziaOMes()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 9074; DELETE FROM `consum` WHERE `consreg` = 9074"
        repositorioBase.Executar(limpa)
        repositorioBase.Executar("INSERT INTO `consum` (`consreg`, `matricula`, `nome`) VALUES (9074, 0, 'RENDA 9074'); " &
            "INSERT INTO `nf` (`numnf`, `mesano`, `flgst`, `grupo`, `zona`, `livro`, `conta`, `cons_id`, `unid_id`, `codclas`, `ta`, `itensserv`, `dataleit`, `dataleitant`) VALUES " &
            "(9074, '05/2031', 'P', 'B', '074', '01', '000074', 9074, 0, '9101', '01B100', '030201009?100$;030202009?80.50$;', '2031-05-20', '2031-04-20')")
        Try
            ' No file is passed, so Processar prints.
            Dim tela = RendaNaoFaturada(Function(classe) True)
            p.Relatorio(CType(Programa.Controle(tela, "cmdProcessar"), Button))
            ' The other session deletes the month from the work table after Processar and before
            ' Imprimir.
            Programa.OutraEstacao("DELETE FROM `temp_relrendnaofaturnovo` WHERE `anomes` = 203105")
            ' Printed again, the report must still list 9074 despite the delete made between the
            ' two clicks.
            Dim notas = p.Relatorio(CType(Programa.Controle(tela, "cmdImprimir"), Button))(0).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("NUMNF")))
            Assert.Contains("9074", notas)
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' What another workstation's session runs once the Samp screen is open (Nothing: none).
    Private outraEstacao As String

    ' Samp of 01/2031, one report checked: its data, for a residential unit (class 10) and the invoices given.
    Private Function Samp(relatorio As String, ParamArray faturas As String()) As DataTable
        ' The cleanup covers invoices 914000 to 914099 and both Samp export tables for 01/2031; it
        ' runs before seeding and in Finally.
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` BETWEEN 914000 AND 914099; " &
                                "DELETE FROM `samp_exportacao` WHERE `ano_mes` = 203101; DELETE FROM `samp_exportacao_be` WHERE `ano_mes` = 203101"
        repositorioBase.Executar(limpa)
        ' Each invoice is a value tuple in the column order listed here, joined into one INSERT.
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `unid_id`, `grupo`, `ta`, `codclas`, `flgst`, `fase`, `micro_geracao`, `itensserv`) VALUES " &
                                 String.Join(", ", faturas))
        Try
            p.Menu("mnuRelatorio_Fechamento_Samp945")
            Dim tela = p.Tela("frmRelSampNovo")
            ' The other session's statement runs once the screen is open and before anything is
            ' filled or printed.
            If outraEstacao IsNot Nothing Then Programa.OutraEstacao(outraEstacao)
            Dim imprimir = p.Ui(Function()
                                    CType(Programa.Controle(tela, "dtpMesAno"), DateTimePicker).Value = #1/1/2031#
                                    ' Energia Injetada must be a number; 0 keeps it from affecting
                                    ' the report.
                                    Programa.Controle(tela, "txt_Energ_Inj_Enel").Text = "0"
                                    ' All nine report boxes are set, and only the one named by
                                    ' relatorio stays ticked, so a single report is printed.
                                    For Each chk In {"chkGrupoBx", "chkGrupoB", "chkMicroGeracao", "chkIrrigante", "chkTarifaBranca", "chkUsina", "chkGrupoAConvencional", "chkGrupoAHorosazonal", "chkGrupoALivre"}
                                        CType(Programa.Controle(tela, chk), CheckBox).Checked = (chk = relatorio)
                                    Next
                                    Return CType(Programa.Controle(tela, "cmdImprimir"), Button)
                                End Function)
            Dim tabelas = p.Relatorio(imprimir)
            ' The click goes on (the export of the month) until it gives the screen back.
            p.Esperar(Function() Programa.Controle(tela, "cmdFechar").Enabled)
            p.Ui(Sub() tela.Close())
            ' Only the first table handed to the report is returned.
            Return tabelas(0)
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Function

    ' Samp, Grupo B: the first class past the residential ones (Comercial) keeps its own row after the two subtotals.
    <Fact>
    Public Sub SampGrupoB_ClasseDepoisDosSubtotais()
        ' A residential invoice of 150 kWh and a commercial (4101) invoice of 200 kWh.
        Dim tabela = Samp("chkGrupoB",
            "(914001, '01/2031', 203101, 203101, 914001, 'B', '01B100', '9101', '', 'M', 0, '030201009?150$;030202009?120.00$;')",
            "(914002, '01/2031', 203101, 203101, 914002, 'B', '01B300', '4101', '', 'M', 0, '030201009?200$;030202009?160.00$;')")
        ' Row order: the residential class, the low-income and residential subtotals, then
        ' Comercial in a row of its own.
        Assert.Equal({"Residencial Normal", "Total Bx.Renda", "Total Residencial", "Comercial"}, tabela.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("CLASSE"))))
        ' Row 3 is Comercial, and its 200 kWh come from invoice 914002.
        Assert.Equal("200", CStr(tabela.Rows(3)("KWH")))
    End Sub

    ' Samp, Grupo B: the report's class rows carry the company's logo (IMAGEM).
    <Fact>
    Public Sub SampGrupoB_LinhasLevamOLogotipo()
        Dim tabela = Samp("chkGrupoB", "(914041, '01/2031', 203101, 203101, 914041, 'B', '01B100', '9101', '', 'M', 0, '030201009?150$;030202009?120.00$;')")
        ' The cast fails unless IMAGEM holds bytes, and NotEmpty fails on an empty logo.
        Assert.NotEmpty(CType(tabela.Rows(0)("IMAGEM"), Byte()))
    End Sub

    ' Samp, Grupo B, after another workstation's session closed its own Samp screen (dropping its work tables): this
    ' screen's report still has its class row.
    <Fact>
    Public Sub SampGrupoB_OutraEstacaoNaoApagaAsTabelas()
        ' Dropped by the other session once this screen is open, before its Imprimir.
        outraEstacao = "DROP TABLE IF EXISTS AUX_SAMP_NOVO_IMPRESSAOB"
        Dim tabela = Samp("chkGrupoB", "(914051, '01/2031', 203101, 203101, 914051, 'B', '01B100', '9101', '', 'M', 0, '030201009?150$;030202009?120.00$;')")
        ' The class row still comes out with the invoice's 150 kWh.
        Assert.Equal("Residencial Normal 150", $"{tabela.Rows(0)("CLASSE")} {tabela.Rows(0)("KWH")}")
    End Sub

    ' Samp, Grupo A Livre: the reactive consumption and demand values, peak and off-peak, fill the four ENCARGO columns.
    <Fact>
    Public Sub SampGrupoALivre_EncargosReativos()
        ' Items 0302020013, 0302020014, 0302020027 and 0302020028 carry 11, 22, 33 and 44; item
        ' 0302020026 (5) is not one of the four asserted.
        Dim linha = Samp("chkGrupoALivre", "(914061, '01/2031', 203101, 203101, 914061, 'A', '01AL00', '4101', '', 'T', 0, " &
                                           "'0302020013?11$;0302020014?22$;0302020027?33$;0302020028?44$;0302020026?5$;')").Rows(0)
        ' Each value lands in its own column: 11 ENCARGOPONTA, 22 ENCARGOFORAP, 33 ENCARGORSPONTA,
        ' 44 ENCARGORSFORAP.
        Assert.Equal("Livre 11 22 33 44", $"{linha("CLASSE")} {linha("ENCARGOPONTA")} {linha("ENCARGOFORAP")} {linha("ENCARGORSPONTA")} {linha("ENCARGORSFORAP")}")
    End Sub

    ' Samp, Micro Geração: a class's row has its read kWh, billed kWh, value and revenue in their own columns.
    <Fact>
    Public Sub SampMicroGeracao_ColunasDaClasse()
        ' A micro-generation invoice (micro_geracao 1) with 300 kWh read (030201008), 150 kWh
        ' billed (030201009) and 120.00.
        Dim tabela = Samp("chkMicroGeracao",
            "(914011, '01/2031', 203101, 203101, 914011, 'B', '01B100', '9101', '', 'M', 1, '030201008?300$;030201009?150$;030202009?120.00$;')")
        Dim linha = tabela.Rows(0)
        ' KWHLIDO, KWHFAT and KWHRS must hold 300, 150 and 120, so no value lands in another
        ' value's column.
        Assert.Equal("Residencial Normal 300 150 120", $"{linha("CLASSE")} {linha("KWHLIDO")} {linha("KWHFAT")} {linha("KWHRS")}")
    End Sub

    ' Samp with an Energia Injetada that is no number: the box names it and the screen is given back (Fechar works).
    <Fact>
    Public Sub SampEnergiaInjetadaInvalida_DevolveATela()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 914021; DELETE FROM `samp_exportacao_be` WHERE `ano_mes` = 203101"
        repositorioBase.Executar(limpa)
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `grupo`, `ta`, `codclas`, `flgst`, `itensserv`) " &
                                 "VALUES (914021, '01/2031', 203101, 203101, 'B', '01B100', '9101', '', '030201009?150$;')")
        Try
            p.Menu("mnuRelatorio_Fechamento_Samp945")
            Dim tela = p.Tela("frmRelSampNovo")
            p.Ui(Sub()
                     CType(Programa.Controle(tela, "dtpMesAno"), DateTimePicker).Value = #1/1/2031#
                     ' Text that is not a number, given before Imprimir is clicked.
                     Programa.Controle(tela, "txt_Energ_Inj_Enel").Text = "5000 kWh"
                     CType(Programa.Controle(tela, "cmdImprimir"), Button).PerformClick()
                 End Sub)
            ' The error box quotes the typed text, quotes included.
            Assert.Contains(p.Caixas.Textos, Function(t) t.Contains("""5000 kWh"""))
            ' Fechar enabled again means the screen was handed back after the error.
            Assert.True(p.Ui(Function() Programa.Controle(tela, "cmdFechar").Enabled))
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Samp, Baixa Renda: a 150 kWh invoice and its cancellation within the month leave no band row or amount of their
    ' own; only the 50 kWh invoice's band is listed, with its own kWh and ICMS.
    <Fact>
    Public Sub SampBaixaRenda_CancelamentoNoMesAnulaAFatura()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 914100"
        ' Items of a 150 kWh low-income invoice, 30 + 70 + 50 kWh, with ICMS 5.50; the same string
        ' is used for the invoice and its cancellation.
        Const itens150 As String = "0302010090?30$;0302010091?70$;0302010092?50$;0302030009?5.50$;"
        repositorioBase.Executar(limpa)
        ' The cancellation 914100 is cancelled ('C') on 15 January 2031, inside the month; it is
        ' outside Samp's cleanup range, so only this test's Finally removes it.
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `unid_id`, `grupo`, `ta`, `codclas`, `flgst`, `datast`, `fase`, `itensserv`) " &
                                 "VALUES (914100, '01/2031', 203012, 203101, 914031, 'B', '01B100', '9102', 'C', @datast, 'M', @itens)", New With {.datast = #1/15/2031#, .itens = itens150})
        Try
            Dim tabela = Samp("chkGrupoBx",
                $"(914031, '01/2031', 203101, 203101, 914031, 'B', '01B100', '9102', '', 'M', 0, '{itens150}')",
                "(914032, '01/2031', 203101, 203101, 914032, 'B', '01B100', '9102', '', 'M', 0, '0302010090?30$;0302010091?20$;0302030009?2.00$;')")
            ' Only 914032's row is left: 30 + 20 = 50 kWh puts it in band 31 até 100, with 1 unit,
            ' its 20 kWh item and ICMS 2.00; the 150 kWh invoice and its cancellation leave
            ' nothing.
            Assert.Equal({"Bx.Renda 31 até 100 1 20 2"}, tabela.Rows.Cast(Of DataRow)().Select(Function(r) $"{r("CLASSE")} {r("NCONS")} {r("KWH")} {r("ICMS")}"))
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub
End Class
