' Drives report screens of the running desktop program end to end. Each test seeds rows with
' repositorioBase, opens a screen through its menu item, fills its controls and presses a button,
' then checks one of four things: the data table the report was handed, a grid, a message box
' text, or an exported file. p.Ui hands back whatever its lambda returns, so a button is usually
' fetched in the same lambda that fills the filters, and is then pressed through p.Relatorio.
' Tests that seed rows delete them before inserting, so leftovers of an aborted run cannot double
' a figure, and again in Finally. The seeded keys (invoice numbers, zones and far-off months) keep
' the assertions apart from whatever else the shared database holds.
Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports dalmera.UI.Desktop
Imports Xunit

' Relatórios > Outros (and one of Arrecadação) opened from their menu items in the running program, reading what a report was handed:
' the Crystal stand-in keeps a copy of its data source (the viewer's rpt).
<Collection("Programa")>
Public Class RelatoriosOutrosTests
    ''' <summary>
    ''' Holds the Programa given to the constructor; every screen, control, message and report below
    ''' is reached through it.
    ''' </summary>
    Private ReadOnly p As Programa

    ''' <summary>
    ''' xUnit supplies this instance, and the class sits in the "Programa" collection. Tests of one
    ''' xUnit collection do not run in parallel, so no other test of that collection drives the same
    ''' windows at the same time.
    ''' </summary>
    Public Sub New(p As Programa)
        Me.p = p
    End Sub

    ''' <summary>
    ''' For screens that hand their report exactly one table. Single throws on zero tables or on
    ''' several, so tests of screens that hand more than one table call p.Relatorio themselves and
    ''' pick a table by TableName.
    ''' </summary>
    Private Function Relatorio(botao As Button) As DataTable
        Return p.Relatorio(botao).Single()
    End Function

    <Fact>
    Public Sub Mercado_TotaisPorMunicipioEPorZona()
        ' Clears the month first, so rows left by an interrupted run cannot add to the sums
        ' asserted below.
        repositorioBase.Executar("DELETE FROM `nf` WHERE `mesano` = '07/2031'")
        ' Three invoices of one month. Class 9 (codclas 9100) is in zones 091 and 092, and class 4
        ' (4100) only in 092. The assertions read each invoice's first item amount back as KWH_FAT
        ' and its second as TOTAL.
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `zona`, `codclas`, `itensserv`) VALUES " &
            "(9031, '07/2031', '091', '9100', '0302010009?100$;0302020009?80.00$;'), (9032, '07/2031', '092', '9100', '0302010009?50$;0302020009?40.00$;'), " &
            "(9033, '07/2031', '092', '4100', '0302010009?300$;0302020009?240.00$;')")
        Try
            p.Menu("mnuRelatorio_Outros_Mercado")
            Dim tela = p.Tela("frmRelMercado")
            ' The month is typed and the button fetched in one call, so the button is pressed only
            ' after the filter is in place.
            Dim emitir = p.Ui(Function()
                                  Programa.Controle(tela, "tMesAno").Text = "07/2031"
                                  Return CType(Programa.Controle(tela, "Command1"), Button)
                              End Function)
            ' By municipality: every zone of a class added, in the company's municipality.
            Dim linhas = Relatorio(emitir).Rows.Cast(Of DataRow)().Select(Function(r) $"{r("CLASSE")} {r("NMCIDADE")} {r("KWH_FAT")} {r("TOTAL")} {r("NCONS")}")
            ' Class 9 adds both zones: 100 + 50 = 150 kWh and 80 + 40 = 120,00 over 2 units. Class
            ' 4 is the single 300 / 240,00 invoice. Class 4 must come first, and TOTAL prints with
            ' a decimal comma.
            Assert.Equal({"4 PRITAVEX 300 240,00 1", "9 PRITAVEX 150 120,00 2"}, linhas)
            ' By zone: a line a zone and class.
            p.Ui(Sub() CType(Programa.Controle(tela, "cTipo"), ComboBox).SelectedIndex = 1)
            ' The same Command1 is pressed again on the same window after the layout change, so
            ' this also shows that the second emission does not reuse the first one's grouping.
            linhas = Relatorio(emitir).Rows.Cast(Of DataRow)().Select(Function(r) $"{r("ZONA")} {r("CLASSE")} {r("KWH_FAT")} {r("TOTAL")} {r("NCONS")}")
            ' Per zone nothing is added: 091/9 holds 100 and 80,00, 092/4 holds 300 and 240,00,
            ' and 092/9 holds 50 and 40,00, each with one unit and ordered by zone, then class.
            Assert.Equal({"091 9 100 80,00 1", "092 4 300 240,00 1", "092 9 50 40,00 1"}, linhas)
            p.Ui(Sub() tela.Close())
        Finally
            ' Runs even when an assertion fails, so the month 07/2031 never stays in `nf` for
            ' other tests.
            repositorioBase.Executar("DELETE FROM `nf` WHERE `mesano` = '07/2031'")
        End Try
    End Sub

    ' The class 99 alone: its paid invoice; with 98 ticked too, both classes' and, for both, the report's own condition
    ' (none flagged X).
    <Fact>
    Public Sub ServicosTaxados_SoAClasseMarcada()
        ' One statement list clears both tables. It runs before the insert, to drop leftovers, and
        ' again in Finally.
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` IN (9041, 9042, 9043); DELETE FROM `codigos` WHERE `num` IN ('0301000098', '0301000099', '9040000098')"
        repositorioBase.Executar(limpa)
        ' The code row gives the description VISTORIA. 9041 is type 98 with 25.00, and 9042 is
        ' type 99 with 40.00. 9043 is also type 99 but flagged X with 70.00, so it must stay out
        ' of both prints.
        repositorioBase.Executar("INSERT INTO `codigos` (`num`, `descri`) VALUES ('0301000098', 'CLASSE A'), ('0301000099', 'CLASSE B'), ('9040000098', 'VISTORIA'); " &
            "INSERT INTO `nf` (`numnf`, `mesano`, `flgst`, `datapag`, `tipouc`, `codclas`, `ta`, `itensserv`) VALUES " &
            "(9041, '07/2031', 'P', '2031-07-10', '98', '9100', '01B100', '9040000098?25.00$;'), (9042, '07/2031', 'P', '2031-07-11', '99', '9100', '01B100', '9040000098?40.00$;'), " &
            "(9043, '07/2031', 'X', '2031-07-12', '99', '9100', '01B100', '9040000098?70.00$;')")
        Try
            p.Menu("mnuRelatorio_Servicos_ServicosTaxados")
            Dim tela = p.Tela("frmImpFat")
            Dim visualizar = p.Ui(Function()
                                      Programa.Controle(tela, "txtPeriodoIni").Text = "01/07/2031"
                                      Programa.Controle(tela, "txtPeriodoFin").Text = "31/07/2031"
                                      ' The first class stands for all: unchecked, only the class 99 checked.
                                      For Each classe As ListViewItem In CType(Programa.Controle(tela, "LvClasses"), ListView).Items
                                          ' Each item's check is set from its own text, so every
                                          ' other class, the first one included, ends up
                                          ' unchecked.
                                          classe.Checked = classe.Text = "99"
                                      Next
                                      Return CType(Programa.Controle(tela, "cmdVisual"), Button)
                                  End Function)
            ' Single requires exactly one service row; a second code or a split by invoice would
            ' fail here.
            Dim linha = Relatorio(visualizar).Rows.Cast(Of DataRow)().Single()
            ' Only 9042 qualifies: type 99 and not flagged X, giving 40. Were 9043 counted, the
            ' value would be 110.
            Assert.Equal("9040000098 VISTORIA 40", $"{linha("CODIGO")} {linha("DESCRICAO")} {linha("VALOR")}")
            ' Ticking 98 on the same window and pressing Visualizar again must pick up the new
            ' selection.
            p.Ui(Sub() CType(Programa.Controle(tela, "LvClasses"), ListView).Items.Cast(Of ListViewItem)().First(Function(c) c.Text = "98").Checked = True)
            linha = Relatorio(visualizar).Rows.Cast(Of DataRow)().Single()
            ' 9041 now joins: 40 + 25 = 65, still on one row. 9043's 70 stays out, or the value
            ' would be 135.
            Assert.Equal("9040000098 VISTORIA 65", $"{linha("CODIGO")} {linha("DESCRICAO")} {linha("VALOR")}")
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Serviços Taxados: unchecking the residential class (the eighth) turns its kWh band frame off, checking it turns it on.
    <Fact>
    Public Sub ServicosTaxados_FaixasDeKWhSeguemAClasseResidencial()
        p.Menu("mnuRelatorio_Servicos_ServicosTaxados")
        Dim tela = p.Tela("frmImpFat")
        ' Items(7) is the zero-based eighth item. Its reference is kept so later calls can toggle
        ' that same item.
        Dim residencial = p.Ui(Function() CType(Programa.Controle(tela, "LvClasses"), ListView).Items(7))
        ' The frame is fetched once; its Enabled state is read again through p.Ui after each
        ' toggle.
        Dim faixas = p.Ui(Function() Programa.Controle(tela, "FrameKWh"))
        ' Setting Checked from code raises the ListView's check events just as a click does, so
        ' the frame is expected to follow without any user input.
        p.Ui(Sub() residencial.Checked = False)
        ' Unchecked first, so the frame is known to be off before it is switched back on.
        Assert.False(p.Ui(Function() faixas.Enabled))
        p.Ui(Sub() residencial.Checked = True)
        Assert.True(p.Ui(Function() faixas.Enabled))
        p.Ui(Sub() tela.Close())
    End Sub

    ' The same report screen for the service Reserva, which has no query yet: Visualizar tells it is under analysis, runs
    ' nothing and can be pressed again.
    <Fact>
    Public Sub ImpFat_ReservaEmAnalise()
        ' Counts the message texts already recorded, so only those raised by this click are
        ' compared below.
        Dim caixas = p.Caixas.Textos.Count
        p.Post(Sub()
                   ' Builds the form by reflection. The type is looked up by full name in the
                   ' assembly that holds frmLogin, and nonPublic = True lets Activator use a
                   ' constructor that is not public.
                   Dim tela = CType(Activator.CreateInstance(GetType(frmLogin).Assembly.GetType("dalmera.UI.Desktop.frmImpFat"), True), Form)
                   ' impServ is a public instance field, found by GetField's default lookup. It is
                   ' set before Show so the form's load already sees the service Reserva.
                   tela.GetType().GetField("impServ").SetValue(tela, "Reserva")
                   tela.Show()
               End Sub)
        ' From here the form is found by name as any other screen, although it was not opened from
        ' a menu.
        Dim reserva = p.Tela("frmImpFat")
        Dim visualizar = p.Ui(Function() CType(Programa.Controle(reserva, "cmdVisual"), Button))
        p.Ui(Sub() visualizar.PerformClick())
        ' Waits until at least one new message has been recorded, so the assertion does not race
        ' the click.
        p.Esperar(Function() p.Caixas.Textos.Count > caixas)
        ' Exactly one new text, "Em análise", is allowed. A query failure would add a different
        ' text or a second one.
        Assert.Equal({"Em análise"}, p.Caixas.Textos.Skip(caixas))
        ' The button must still be enabled, so a disabled Visualizar left behind after the message
        ' would fail here.
        Assert.True(p.Ui(Function() visualizar.Enabled))
        p.Ui(Sub() reserva.Close())
    End Sub

    ' Outros > G.T.F. printed after Processar shows its own report, the month's residential line in it.
    <Fact>
    Public Sub Gtf_ImprimeORelatorioGtf()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 940401"
        repositorioBase.Executar(limpa)
        ' One paid invoice of 07/2031, class 9101, with 150 in its first item and read on 5 July.
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `flgst`, `zona`, `livro`, `conta`, `grupo`, `ta`, `codclas`, `itensserv`, `dataleit`) VALUES " &
            "(940401, '07/2031', 203107, 'P', '940', '01', '000401', 'B', '01B100', '9101', '0302010090?150$;0302020090?120.00$;', '2031-07-05')")
        Try
            p.Menu("mnuRelatorio_Outros_Gtf")
            Dim tela = p.Tela("frmRelGtf")
            Dim imprimir = p.Ui(Function()
                                    ' Both pickers are on 1 July. The invoice still appears, so
                                    ' the period is matched to the reference 07/2031 rather than
                                    ' to the reading date of the 5th.
                                    CType(Programa.Controle(tela, "dtpInicio"), DateTimePicker).Value = #7/1/2031#
                                    CType(Programa.Controle(tela, "dtpFim"), DateTimePicker).Value = #7/1/2031#
                                    ' Processar is pressed inside the same call, before Imprimir
                                    ' is fetched, because printing uses what Processar produced.
                                    CType(Programa.Controle(tela, "cmdProcessar"), Button).PerformClick()
                                    Return CType(Programa.Controle(tela, "cmdImprimir"), Button)
                                End Function)
            ' The click is posted instead of run through p.Ui, and the viewer it opens is then
            ' looked up by name.
            p.Post(AddressOf imprimir.PerformClick)
            Dim visor = p.Tela("frmViewRelatorios")
            ' The viewer's rpt field is read by reflection. It must hold an rptRelGTF, not the
            ' report object of another screen.
            Assert.IsType(Of rptRelGTF)(p.Ui(Function() visor.GetType().GetField("rpt").GetValue(visor)))
            ' Picks the REL_GTFB table among those handed over; Single fails if the month's
            ' residential line appears zero times or twice.
            Dim linha = p.ProximoRelatorio().Single(Function(t) t.TableName = "REL_GTFB").Rows.Cast(Of DataRow)().Single()
            ' MWH is the 150 kWh divided by 1000, printed as 0,150. The subclass text is what code
            ' 9101 maps to.
            Assert.Equal("07/2031 0,150 Residencial Normal(200)", $"{linha("REF")} {linha("MWH")} {linha("SUBCLASSE")}")
        Finally
            ' p.Fechar comes first in Finally, so it still runs before the rows are deleted when
            ' an assertion fails above.
            p.Fechar()
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Arrecadação > Recebimentos por Dia/Banco/Classe printed twice from one window counts each payment once.
    <Fact>
    Public Sub RecebimentosDiaBancoClasse_ImprimirDeNovoNaoSomaDuasVezes()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` IN (9051, 9052)"
        repositorioBase.Executar(limpa)
        ' Two paid invoices with the same payment day, bank 756 and class, of 100 and 50. Their
        ' reference is 06/2031 but they were paid in July.
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `flgst`, `datapag`, `banarrec`, `codclas`, `grupo`, `valortot`, `itensserv`) VALUES " &
            "(9051, '06/2031', 'P', '2031-07-10', 756, '9100', 'B', 100, ''), (9052, '06/2031', 'P', '2031-07-10', 756, '9100', 'B', 50, '')")
        Try
            p.Menu("mnuRelatorio_Arrecadacao_RecebimentosDiaBancoClasse")
            Dim tela = p.Tela("FrmRelRecebDiaBancoClasse")
            Dim imprimir = p.Ui(Function()
                                    ' The July range contains the payment date of the 10th, not
                                    ' the June reference, so the invoices are selected by payment
                                    ' date.
                                    CType(Programa.Controle(tela, "dtpIni"), DateTimePicker).Value = #7/1/2031#
                                    CType(Programa.Controle(tela, "dtpFim"), DateTimePicker).Value = #7/31/2031#
                                    Return CType(Programa.Controle(tela, "cmdImprimir"), Button)
                                End Function)
            ' The same button is pressed twice on one window. Each print must show NCONS 2 and
            ' TOTAL 150; a second print that added to the first would give 4 and 300.
            For vez As Integer = 1 To 2
                Dim linha = p.Relatorio(imprimir).Single(Function(t) t.TableName = "REL_RECEBIMENTO_DIA_BANCO_CLASSE").Rows.Cast(Of DataRow)().Single()
                Assert.Equal("2 150", $"{linha("NCONS")} {linha("TOTAL")}")
            Next
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Atendimento Comercial > Reaviso/Corte > Relatório de Controle de Reavisos printed twice from one window lists each notice once.
    <Fact>
    Public Sub ControleReavisos_ImprimirDeNovoListaUmaVez()
        Const limpa As String = "DELETE FROM `concorte` WHERE `numnf` = 9061"
        repositorioBase.Executar(limpa)
        ' One notice in situation R, reissued on 10 July, with a value of 10.
        repositorioBase.Executar("INSERT INTO `concorte` (`zona`, `livro`, `conta`, `numnf`, `mesano`, `valor`, `datavenc`, `datareav`, `sit`, `ta`) VALUES " &
            "('931', '01', '000931', 9061, '06/2031', 10, '2031-07-05', '2031-07-10', 'R', '01B100')")
        Try
            p.Menu("mnuAtendimentoComercial_ReavisoCorte_RelatorioControleReavisos")
            Dim tela = p.Tela("frmRelReavisos")
            Dim imprimir = p.Ui(Function()
                                    ' The final date of 31 July covers the datareav of the 10th.
                                    CType(Programa.Controle(tela, "opbReaviso"), RadioButton).Checked = True
                                    CType(Programa.Controle(tela, "dtpFinal"), DateTimePicker).Value = #7/31/2031#
                                    Return CType(Programa.Controle(tela, "cmdImprimir"), Button)
                                End Function)
            For vez As Integer = 1 To 2
                ' Only rows of invoice 9061 are counted, because other notices in the database can
                ' share the table. Assert.Single fails on 0 as well as on 2.
                Dim linhas = p.Relatorio(imprimir).Single(Function(t) t.TableName = "REL_REAVISO_CORTADOS").Rows.Cast(Of DataRow)()
                Assert.Single(linhas.Where(Function(r) $"{r("FATURA")}" = "9061"))
            Next
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Relatório Reavisos Estatístico: the value of a notice with no delivery date is added to the not-delivered values.
    <Fact>
    Public Sub ReavisosEstatistico_ValorDoReavisoNaoEntregue()
        Const limpa As String = "DELETE FROM `concorte` WHERE `numnf` IN (9071, 9072)"
        repositorioBase.Executar(limpa)
        ' Two notices of the same unit. 9071 was delivered on 3 July with 10, and 9072 has no
        ' delivery date and is worth 25.5.
        repositorioBase.Executar("INSERT INTO `concorte` (`unid_id`, `zona`, `livro`, `conta`, `numnf`, `mesano`, `valor`, `dataentrega`, `sit`, `ta`) VALUES " &
            "(710001, '071', '01', '000001', 9071, '06/2031', 10, '2031-07-03', 'E', '01B100'), (710001, '071', '01', '000001', 9072, '06/2031', 25.5, NULL, 'R', '01B100')")
        Try
            p.Menu("mnuAtendimentoComercial_ReavisoCorte_RelatorioReavisosEstatistico")
            Dim tela = p.Tela("frmRelReavisosEstatistico")
            Dim imprimir = p.Ui(Function()
                                    ' The picker's month, June 2031, matches the notices' mesano
                                    ' 06/2031.
                                    CType(Programa.Controle(tela, "dtpMesAno"), DateTimePicker).Value = #6/1/2031#
                                    Return CType(Programa.Controle(tela, "cmdImprimir"), Button)
                                End Function)
            ' This call's result is discarded. The row is read from the next report taken with
            ' p.ProximoRelatorio, and one more is taken after it.
            p.Relatorio(imprimir)
            Dim linha = p.ProximoRelatorio().Single().Rows.Cast(Of DataRow)().Single()
            p.ProximoRelatorio()
            ' The total is 10 + 25,50 = 35,50, delivered is the 10,00 of 9071, and not delivered
            ' is the 25,50 of 9072, whose date is NULL.
            Assert.Equal("35,50 10,00 25,50", $"{linha("REAVISO")} {linha("ENTREGUES")} {linha("NENTREGUES")}")
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Relatório Reavisos Estatístico, reference 06/2031: the base date, the 10th of the next month, is a holiday, so it is
    ' the 11th (the program keeps answering).
    <Fact>
    Public Sub ReavisosEstatistico_DataBaseEmFeriadoPassaAoDiaSeguinte()
        Const limpa As String = "DELETE FROM `feriados` WHERE `descricao` = 'Teste reavisos estatistico'"
        repositorioBase.Executar(limpa)
        ' A holiday of type F on 10 July 2031, which is the base date that reference 06/2031 leads
        ' to.
        repositorioBase.Executar("INSERT INTO `feriados` (`tipo`, `data`, `descricao`) VALUES ('F', '2031-07-10', 'Teste reavisos estatistico')")
        ' Starts as Nothing, so Finally can tell whether the screen was ever found.
        Dim tela As Form = Nothing
        Try
            p.Menu("mnuAtendimentoComercial_ReavisoCorte_RelatorioReavisosEstatistico")
            tela = p.Tela("frmRelReavisosEstatistico")
            ' The month change is posted, and the base date is then read inside a task waited on
            ' for 20 seconds. If the program stops answering, the assertion fails with its message
            ' instead of hanging the whole run.
            p.Post(Sub() CType(Programa.Controle(tela, "dtpMesAno"), DateTimePicker).Value = #6/1/2031#)
            Dim base = Threading.Tasks.Task.Run(Function() p.Ui(Function() CType(Programa.Controle(tela, "dtpBase"), DateTimePicker).Value.Date))
            Assert.True(base.Wait(20000), "the program did not answer after 06/2031 was chosen")
            ' 06/2031 gives 10/07/2031; since that day is a holiday, the base moves to 11/07/2031.
            Assert.Equal(#7/11/2031#, base.Result)
        Finally
            ' In a session of its own: a program's thread still looping holds the shared one nearly all the time.
            Programa.OutraEstacao(limpa)
            ' Closed only when the screen was found, so a failure in p.Tela is not hidden by a
            ' second exception.
            If tela IsNot Nothing Then p.Ui(Sub() tela.Close())
        End Try
    End Sub

    ' Outros > Medidores lists only the meters of the chosen routes and groups.
    <Fact>
    Public Sub Medidores_SoAsRotasEOsGruposEscolhidos()
        Const limpa As String = "DELETE FROM `uc_faturamento` WHERE `zona` = '961'"
        repositorioBase.Executar(limpa)
        ' Three units in zone 961. 000001 has route 01030001 and group B; 000002 has route
        ' 01050002 and group B; 000003 has route 01030003 and group A.
        repositorioBase.Executar("INSERT INTO `uc_faturamento` (`zona`, `livro`, `conta`, `rota`, `num`, `grupo`, `situacao`, `clas`, `data_ligacao`, `data_entrada`) VALUES " &
            "('961', '01', '000001', '01030001', 'M1', 'B', 'L', '9101', '2020-01-01', '2020-01-01'), ('961', '01', '000002', '01050002', 'M2', 'B', 'L', '9101', '2020-01-01', '2020-01-01'), " &
            "('961', '01', '000003', '01030003', 'M3', 'A', 'L', '4100', '2020-01-01', '2020-01-01')")
        Try
            p.Menu("mnuRelatorio_Outros_Medidores")
            Dim tela = p.Tela("frmRelMedidores")
            Dim emitir = p.Ui(Function()
                                  ' Both route combos take the same index, so the range is one
                                  ' route. 000002 shares 000001's group and can only drop out by
                                  ' its route.
                                  CType(Programa.Controle(tela, "cmbRotaIni"), ComboBox).SelectedIndex = 3
                                  CType(Programa.Controle(tela, "cmbRotaFim"), ComboBox).SelectedIndex = 3
                                  ' Unchecking group A is what has to exclude 000003.
                                  CType(Programa.Controle(tela, "chkGrupoA"), CheckBox).Checked = False
                                  CType(Programa.Controle(tela, "opbAnalitico"), RadioButton).Checked = True
                                  Return CType(Programa.Controle(tela, "cmdEmitir"), Button)
                              End Function)
            ' Only zone 961 is kept, so meters of other units in the database do not enter the
            ' comparison.
            Dim contas = p.Relatorio(emitir).Single(Function(t) t.TableName = "REL_MEDIDORES").Rows.Cast(Of DataRow)().Where(Function(r) $"{r("ZONA")}" = "961").Select(Function(r) $"{r("CONTA")}")
            ' A single "000001" shows that both the route filter and the group filter were
            ' applied.
            Assert.Equal({"000001"}, contas)
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Cadastros > Medição > Imprime Ficha UC BT prints the units of the transformers chosen while a type list is empty.
    <Fact>
    Public Sub FichaLevantamento_ImprimeComListaDeTiposVazia()
        Const limpa As String = "DELETE FROM `uc_faturamento` WHERE `zona` = '962'"
        repositorioBase.Executar(limpa)
        ' A unit whose instal and insc are both 9621, with every other column left at its default.
        repositorioBase.Executar("INSERT INTO `uc_faturamento` (`zona`, `livro`, `conta`, `instal`, `insc`) VALUES ('962', '01', '000001', '9621', '9621')")
        Try
            p.Menu("mnuCadastros_Medicao_ImprimeFichaUCBT")
            Dim tela = p.Tela("frmRelatorioMedidoresLevantamento")
            Dim imprimir = p.Ui(Function()
                                    ' The same id goes in both transformer boxes, so the range is
                                    ' one transformer; the type list is left as the screen fills
                                    ' it.
                                    Programa.Controle(tela, "_txtIdTransformador_0").Text = "9621"
                                    Programa.Controle(tela, "_txtIdTransformador_1").Text = "9621"
                                    Return CType(Programa.Controle(tela, "cmdImprimir"), Button)
                                End Function)
            ' REL_MEDIDORES_LEVANTAMENTO must hold exactly this unit's row; Single fails if the
            ' empty type list filtered it out or doubled it.
            Dim linha = p.Relatorio(imprimir).Single(Function(t) t.TableName = "REL_MEDIDORES_LEVANTAMENTO").Rows.Cast(Of DataRow)().Single()
            Assert.Equal("962 000001", $"{linha("ZONA")} {linha("CONTA")}")
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Outros > PEE Período with only Residencial Bx.Renda checked lists only the low-income units.
    <Fact>
    Public Sub PeePeriodo_SoABaixaRendaMarcada()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` IN (9081, 9082); DELETE FROM `uc_faturamento` WHERE `id` IN (980001, 980002)"
        repositorioBase.Executar(limpa)
        ' Two units of zone 981, class 9102 and class 4100, each with one July invoice in group B.
        repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `zona`, `livro`, `conta`, `clas`, `situacao`) VALUES (980001, '981', '01', '000001', '9102', 'L'), (980002, '981', '01', '000002', '4100', 'L'); " &
            "INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `unid_id`, `zona`, `livro`, `conta`, `grupo`, `codclas`, `itensserv`) VALUES " &
            "(9081, '07/2031', 203107, 980001, '981', '01', '000001', 'B', '9102', ''), (9082, '07/2031', 203107, 980002, '981', '01', '000002', 'B', '4100', '')")
        Try
            p.Menu("mnuRelatorio_Outros_PEE_Periodo")
            Dim tela = p.Tela("frmRelPeePeriodo")
            Dim contas = p.Ui(Function()
                                  CType(Programa.Controle(tela, "dtpIni"), DateTimePicker).Value = #7/1/2031#
                                  CType(Programa.Controle(tela, "dtpFim"), DateTimePicker).Value = #7/31/2031#
                                  Dim classes = CType(Programa.Controle(tela, "lsvClasses"), ListView)
                                  For Each classe As ListViewItem In classes.Items
                                      ' Each item is checked only when its text matches, leaving
                                      ' the other classes unchecked.
                                      classe.Checked = classe.Text = "Residencial Bx.Renda"
                                  Next
                                  CType(Programa.Controle(tela, "cmdProcessar"), Button).PerformClick()
                                  ' The grid is held As Object, so Rows and get_TextMatrix are
                                  ' resolved at run time. Row 0 is the header, hence Range(1, Rows
                                  ' - 1).
                                  Dim grade As Object = Programa.Controle(tela, "mfgDados")
                                  ' Accounts are filtered to zone 981, so units of other zones in
                                  ' the database are ignored.
                                  Return Enumerable.Range(1, grade.Rows - 1).Select(Function(r) CStr(grade.get_TextMatrix(r, 1))).Where(Function(c) c.StartsWith("981.")).ToList()
                              End Function)
            ' Only 981.01.000001, the class 9102 unit, remains; the 4100 unit must be left out.
            Assert.Equal({"981.01.000001"}, contas)
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Em Abertos > Consumidores por Vencimento with a bank that has no movement type: the banks load and the
    ' report lists that bank's units.
    <Fact>
    Public Sub ConsumidoresVencimento_BancoSemTipoDeMovimento()
        Const limpa As String = "DELETE FROM `bancos` WHERE `ban_id` = 993; DELETE FROM `uc_faturamento` WHERE `id` = 993002"
        repositorioBase.Executar(limpa)
        ' Bank 993 has a NULL tpmovto, and one active unit with due day 10 is tied to it.
        repositorioBase.Executar("INSERT INTO `bancos` (`ban_id`, `nrbco`, `nmbco`, `tpmovto`) VALUES (993, '993', 'BANCO SEM TIPO', NULL); " &
            "INSERT INTO `uc_faturamento` (`id`, `zona`, `livro`, `conta`, `nome`, `banco`, `diavenc`, `situacao`) VALUES (993002, '093', '01', '000002', 'UNIDADE DO BANCO 993', 993, 10, 'L')")
        Try
            p.Menu("mnuRelatorio_EmAbertos_ConsumidoresVencimento")
            Dim tela = p.Tela("frmRelConsumVencto")
            Dim emitir = p.Ui(Function()
                                  Programa.Controle(tela, "txtMesAno").Text = "07/2031"
                                  Return CType(Programa.Controle(tela, "cmdEmitir"), Button)
                              End Function)
            ' The unit is found by its name among all the report's rows; Single fails if it is
            ' missing or listed twice.
            Dim linha = Relatorio(emitir).Rows.Cast(Of DataRow)().Single(Function(r) r("NOME").ToString() = "UNIDADE DO BANCO 993")
            ' The bank column joins nrbco and nmbco with " - ", even for a bank with no movement
            ' type.
            Assert.Equal("993 - BANCO SEM TIPO", linha("NM_BANCO"))
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Serviços > Convênios, Diversos e Taxas by route: the route keeps its leading zero, so the checked route's
    ' agreements are listed.
    <Fact>
    Public Sub ConveniosDiversosTaxas_RotaComZeroAEsquerda()
        Const limpa As String = "DELETE FROM `convenios` WHERE `cons_id` = 993001; DELETE FROM `uc_faturamento` WHERE `id` = 993001; DELETE FROM `consum` WHERE `consreg` = 993001"
        repositorioBase.Executar(limpa)
        ' A consumer, a unit with rotagrupo 0930 and route 09300010, and one agreement of 15 valid
        ' for all of July.
        repositorioBase.Executar("INSERT INTO `consum` (`consreg`, `nome`) VALUES (993001, 'CONSUMIDOR DA ROTA 0930'); " &
            "INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `clas`, `fase`, `rota`, `rotagrupo`) VALUES (993001, 993001, 993001, '093', '01', '000001', 'B', '9100', 'M', '09300010', '0930'); " &
            "INSERT INTO `convenios` (`zona`, `livro`, `conta`, `cons_id`, `unid_id`, `convenio`, `valor`, `ref`, `sit`, `dt_ini`, `dt_fim`) VALUES ('093', '01', '000001', 993001, 993001, '9030000093', 15, '07/2031', 'NOVO', '2031-07-01', '2031-07-31')")
        Try
            p.Menu("mnuRelatorio_Servicos_ConveniosDiversos")
            Dim tela = p.Tela("frmRelDivConvTax")
            Dim gerar = p.Ui(Function()
                                 CType(Programa.Controle(tela, "dtpIni"), DateTimePicker).Value = #7/1/2031#
                                 CType(Programa.Controle(tela, "dtpFim"), DateTimePicker).Value = #7/31/2031#
                                 CType(Programa.Controle(tela, "cmbTipo"), ComboBox).SelectedIndex = 1
                                 CType(Programa.Controle(tela, "chkporrota"), CheckBox).CheckState = CheckState.Checked
                                 ' Single throws unless exactly one route item reads "0930", so a
                                 ' list that showed the route as 930 fails here.
                                 CType(Programa.Controle(tela, "LVRota"), ListView).Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "0930").Checked = True
                                 Return CType(Programa.Controle(tela, "cmdGerar"), Button)
                             End Function)
            ' One row, because only this unit's agreement belongs to the checked route.
            Dim linha = Relatorio(gerar).Rows.Cast(Of DataRow)().Single()
            ' The account prints as zona.livro.conta joined by dots, and the value as 15,00.
            Assert.Equal("093.01.000001 15,00", $"{linha("ZLC")} {linha("VALOR")}")
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Outros > Diversos exports an item of 12,50 as 12,50 (its work table keeps the amount as 12.5).
    <Fact>
    Public Sub Diversos_ExportaValorComCentavos()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 9061; DELETE FROM `codigos` WHERE `num` = '9080000093'"
        ' The export goes to a temp file, which Finally deletes.
        Dim arquivo = IO.Path.Combine(IO.Path.GetTempPath(), "diversos_9061.csv")
        repositorioBase.Executar(limpa)
        repositorioBase.Executar("INSERT INTO `codigos` (`num`, `descri`) VALUES ('9080000093', 'DEBITO DE TESTE'); " &
            "INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `zona`, `livro`, `conta`, `codclas`, `flgst`, `itensserv`) VALUES (9061, '07/2031', 203107, '093', '01', '000001', '9100', '', '9080000093?12.50$;')")
        Try
            p.Menu("mnuRelatorio_Outros_Diversos")
            Dim tela = p.Tela("frmRelDiversos")
            p.Ui(Sub()
                     Dim diversos = CType(Programa.Controle(tela, "cmbDiversos"), ComboBox)
                     ' FindString gives the index of the first item that starts with the code;
                     ' with no match it gives -1, which leaves nothing selected.
                     diversos.SelectedIndex = diversos.FindString("9080000093")
                     CType(Programa.Controle(tela, "opbFaturado"), RadioButton).Checked = True
                     CType(Programa.Controle(tela, "dtpInicial"), DateTimePicker).Value = #7/1/2031#
                     CType(Programa.Controle(tela, "dtpFinal"), DateTimePicker).Value = #7/31/2031#
                     CType(Programa.Controle(tela, "cmdProcessar"), Button).PerformClick()
                     ' The path is set after Processar and before Exporta, so the export writes
                     ' what was just processed.
                     Programa.Controle(tela, "txtArq").Text = arquivo
                     CType(Programa.Controle(tela, "cmdExporta"), Button).PerformClick()
                 End Sub)
            ' Trim drops the line ending. The line holds the account, an empty field, the month
            ' and 12,50 with two decimals and a decimal comma.
            Assert.Equal("093.01.000001;;07/2031;12,50;", IO.File.ReadAllText(arquivo).Trim())
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
            ' File.Delete does not throw when the file is missing, so this is harmless if the
            ' export never wrote it.
            IO.File.Delete(arquivo)
        End Try
    End Sub

    ' Estatística de Operação by issue date: the invoices issued in the chosen months.
    <Fact>
    Public Sub EstatisticaOperacao_PorDataDeEmissao()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` IN (9061, 9062)"
        repositorioBase.Executar(limpa)
        ' Both invoices have reference 05/2032. 9061 was issued on 15 June and 9062 on 1 August.
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `anomes_fat`, `grupo`, `codclas`, `dataem`, `itensserv`) VALUES " &
            "(9061, '05/2032', 203205, 'B', '9101', '2032-06-15', ''), (9062, '05/2032', 203205, 'B', '9101', '2032-08-01', '')")
        Try
            p.Menu("mnuRelatorio_Outros_EstatisticaOperacao")
            Dim tela = p.Tela("frmRelEstatisticaOperacao_Novo")
            Dim imprimir = p.Ui(Function()
                                    CType(Programa.Controle(tela, "cmbData"), ComboBox).SelectedIndex = 1
                                    ' A June 2032 range. Neither reference month falls in June, so
                                    ' any listed invoice shows that the issue date was used.
                                    CType(Programa.Controle(tela, "dtpPeriodo"), DateTimePicker).Value = #6/1/2032#
                                    CType(Programa.Controle(tela, "dtpPeriodoAte"), DateTimePicker).Value = #6/30/2032#
                                    Return CType(Programa.Controle(tela, "btnImprimir"), Button)
                                End Function)
            Dim notas = Relatorio(imprimir).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("numeronota")))
            ' Only 9061 was issued in June; 9062's August date falls outside the range.
            Assert.Equal({"9061"}, notas)
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Relatório de Ocorrências with only the first occurrence code checked: only that code's invoices.
    <Fact>
    Public Sub Ocorrencias_SoOPrimeiroCodigoMarcado()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` IN (9071, 9072)"
        repositorioBase.Executar(limpa)
        ' Two invoices of the same zone and day, carrying the occurrence items 9041000001 and
        ' 9041000002 with zero amounts.
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `zona`, `livro`, `conta`, `rota`, `dataleit`, `itensserv`) VALUES " &
            "(9071, '07/2032', 203207, '907', '01', '000001', '90710001', '2032-07-10', '9041000001?0$;'), " &
            "(9072, '07/2032', 203207, '907', '01', '000002', '90710002', '2032-07-10', '9041000002?0$;')")
        Try
            p.Menu("mnuLeiturasFaturamento_GrupoB_RelatorioOcorrencias")
            Dim tela = p.Tela("frmRelOcorrencias")
            Dim imprimir = p.Ui(Function()
                                    CType(Programa.Controle(tela, "opbArrec"), RadioButton).Checked = True
                                    CType(Programa.Controle(tela, "dtpIni"), DateTimePicker).Value = #7/1/2032#
                                    CType(Programa.Controle(tela, "dtpFim"), DateTimePicker).Value = #7/31/2032#
                                    Dim codigos = CType(Programa.Controle(tela, "lsvOcorrencias"), ListView).Items
                                    For Each codigo As ListViewItem In codigos
                                        ' Every code is unchecked first, so only the one checked
                                        ' next is selected.
                                        codigo.Checked = False
                                    Next
                                    codigos(3).Checked = True
                                    ' Guards the list order: item 3 must be code 01, so a
                                    ' reordered list fails here rather than in the row check.
                                    Assert.Equal("01", codigos(3).SubItems(1).Text)
                                    ' Processar runs before Imprimir is fetched, because printing
                                    ' uses the processed list.
                                    CType(Programa.Controle(tela, "cmdProcessar"), Button).PerformClick()
                                    Return CType(Programa.Controle(tela, "cmdImprimir"), Button)
                                End Function)
            Dim linhas = Relatorio(imprimir).Rows.Cast(Of DataRow)().Select(Function(r) $"{r("conta")} {r("codocor")}")
            ' Only 000001 with code 01 is listed; 000002, which carries the second code, must be
            ' absent.
            Assert.Equal({"000001 01"}, linhas)
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Outros > Média TUSD of July 2031 processed, then another workstation's session empties the report's print table
    ' (its own Processar; a session that has none is refused): the print still has this one's class row.
    <Fact>
    Public Sub MediaTusd_OutraEstacaoNaoEsvaziaAImpressao()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 9091"
        repositorioBase.Executar(limpa)
        ' One paid July invoice of class 9100 with 100 in its first item and 80 in its second,
        ' read between 15 June and 15 July.
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `grupo`, `ta`, `codclas`, `flgst`, `dataleitant`, `dataleit`, `itensserv`) VALUES " &
            "(9091, '07/2031', 'B', '01B100', '9100', 'P', '2031-06-15', '2031-07-15', '030201009?100$;030202009?80$;')")
        Try
            p.Menu("mnuRelatorio_Outros_MediaTusd")
            Dim tela = p.Tela("frmRelMediaTusd")
            Dim imprimir = p.Ui(Function()
                                    Programa.Controle(tela, "txtAno").Text = "2031"
                                    ' Both month combos take index 6, July when January is index
                                    ' 0, so the period is one month.
                                    CType(Programa.Controle(tela, "cmbMesIni"), ComboBox).SelectedIndex = 6
                                    CType(Programa.Controle(tela, "cmbMesFim"), ComboBox).SelectedIndex = 6
                                    CType(Programa.Controle(tela, "cmdProcessar"), Button).PerformClick()
                                    Return CType(Programa.Controle(tela, "cmdImprimir"), Button)
                                End Function)
            ' Between Processar and Imprimir, another workstation's session empties the whole
            ' AUX_MEDIA_TUSD table.
            Programa.OutraEstacao("DELETE FROM AUX_MEDIA_TUSD")
            ' Rows(0) must still be this session's line, so the print cannot depend on the rows
            ' that were just deleted.
            Dim linha = Relatorio(imprimir).Rows(0)
            Assert.Equal("Residencial Normal 100", $"{linha("CLASSE")} {linha("KWH")}")
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Outros > Média de Consumos over a period that crosses the year divides by its months (November to February: 4).
    <Fact>
    Public Sub MediaConsumos_PeriodoQuePassaDoAno()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` BETWEEN 9061 AND 9064"
        repositorioBase.Executar(limpa)
        ' Four invoices of book 61, from November 2030 to February 2031, with 100, 200, 300 and
        ' 400 in their first item.
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano_ref`, `livro`, `grupo`, `codclas`, `flgst`, `itensserv`) VALUES " &
            "(9061, 203011, '61', 'B', '9100', 'P', '030201009?100$;'), (9062, 203012, '61', 'B', '9100', 'P', '030201009?200$;'), " &
            "(9063, 203101, '61', 'B', '9100', 'P', '030201009?300$;'), (9064, 203102, '61', 'B', '9100', 'P', '030201009?400$;')")
        Try
            p.Menu("mnuRelatorio_Outros_MediaConsumos")
            Dim tela = p.Tela("frmRelMediaConsumo")
            p.Ui(Sub()
                     ' Counted inclusively across the year change: (2031 - 2030) × 12 + 2 - 11 + 1
                     ' = 4 months.
                     CType(Programa.Controle(tela, "dtpInicial"), DateTimePicker).Value = #11/1/2030#
                     CType(Programa.Controle(tela, "dtpFinal"), DateTimePicker).Value = #2/28/2031#
                     Programa.Controle(tela, "txtLivro").Text = "61"
                     CType(Programa.Controle(tela, "cmdProcessar"), Button).PerformClick()
                     ' Residencial, group B: 1000 kWh in 4 months, one invoice in the last.
                     Dim grade As Object = Programa.Controle(tela, "mfgDados")
                     ' The months box shows 4 and the average is 1000 / 4 = 250, printed with five
                     ' decimals.
                     Assert.Equal("4 250,00000 1", $"{Programa.Controle(tela, "txtQtdeMeses").Text} {grade.get_TextMatrix(1, 3)} {grade.get_TextMatrix(1, 4)}")
                     ' Closed inside the same call, once the grid has been read.
                     tela.Close()
                 End Sub)
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Outros > Transferência Tusd (Novo) of the associates only (no total rows 'T'): the totals under the grid add its
    ' rows, and the TUSD share shows as the percentage it holds.
    <Fact>
    Public Sub TransferenciaTusd_SoAssociados_TotaisDasLinhas()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 9071"
        repositorioBase.Executar(limpa)
        ' mesano is written 072031 with no slash; the month is given by anomes_fat 203107. The
        ' items are 100 and 80.
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `anomes_fat`, `unid_id`, `cons_id`, `grupo`, `ta`, `codclas`, `flgst`, `matricula`, `dataleitant`, `dataleit`, `itensserv`) VALUES " &
            "(9071, '072031', 203107, 710001, 710001, 'B', '01B100', '9100', 'P', '123', '2026-10-16', '2026-11-15', '030201009?100$;030202009?80$;')")
        Try
            p.Menu("mnuRelatorio_Outros_MediaTusdNovo")
            Dim tela = p.Tela("frmRelTransferenciaTusd")
            p.Ui(Sub()
                     ' The month is typed as text into the picker, and rdbAssociados excludes the
                     ' total rows.
                     Programa.Controle(tela, "dtpMesAnoDe").Text = "07/2031"
                     CType(Programa.Controle(tela, "rdbAssociados"), RadioButton).Checked = True
                 End Sub)
            ' Processar is posted. The wait then lasts until the progress form has closed and
            ' Imprimir is enabled, which means processing has finished.
            p.Post(Sub() CType(Programa.Controle(tela, "btnProcessarDados"), Button).PerformClick())
            p.Esperar(Function() Programa.Aberta("FrmBarraProgressoGenerica") Is Nothing AndAlso CType(Programa.Controle(tela, "btnImprimir"), Button).Enabled)
            p.Ui(Sub()
                     Dim linha = CType(Programa.Controle(tela, "dgvDados"), DataGridView).Rows(0)
                     ' The two totals show as currency, R$ 100,00 and R$ 80,00, and the first
                     ' row's perc_tusd shows as its percentage, 37,50.
                     Assert.Equal("R$ 100,00 R$ 80,00 37,50", $"{Programa.Controle(tela, "lblValorTotalkWh").Text} {Programa.Controle(tela, "lblValorConsumo").Text} {linha.Cells("perc_tusd").FormattedValue}")
                     tela.Close()
                 End Sub)
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Em Abertos > por Período, Industrial ticked and Livre not: the Livre class 0100 stays out, and an open invoice
    ' with no due date is listed with an empty date.
    <Fact>
    Public Sub AbertosPeriodo_SemLivreESemVencimento()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` IN (9061, 9062, 9063)"
        repositorioBase.Executar(limpa)
        ' Three open invoices of June. 9061 has class 0100, which is Livre. 9062 has class 1100
        ' with due date 10 June. 9063 has class 1100 with no due date.
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `flgst`, `grupo`, `codclas`, `datavenc`, `valortot`, `valorliq`) VALUES " &
            "(9061, '06/2031', 203106, 203106, '', 'A', '0100', '2031-06-10', 100, 100), (9062, '06/2031', 203106, 203106, '', 'A', '1100', '2031-06-10', 50, 50), " &
            "(9063, '06/2031', 203106, 203106, '', 'A', '1100', NULL, 30, 30)")
        Try
            p.Menu("mnuRelatorio_EmAbertos_ConsumidoresAbertoPeriodo")
            Dim tela = p.Tela("frmRelAbertos")
            Dim emitir = p.Ui(Function()
                                  CType(Programa.Controle(tela, "opbAbertos"), RadioButton).Checked = True
                                  CType(Programa.Controle(tela, "dtpFinal"), DateTimePicker).Value = #6/30/2031#
                                  For Each classe As ListViewItem In CType(Programa.Controle(tela, "lvsClasses"), ListView).Items
                                      ' Every class except Livre is checked.
                                      classe.Checked = classe.Text <> "Livre"
                                  Next
                                  Return CType(Programa.Controle(tela, "cmdEmitir"), Button)
                              End Function)
            ' Only 06/2031 rows are kept, so other open invoices in the database are left out of
            ' the comparison.
            Dim linhas = p.Relatorio(emitir).Single(Function(t) t.TableName = "REL_ABERTOS").Rows.Cast(Of DataRow)().
                Where(Function(r) r("mesano").ToString() = "06/2031").Select(Function(r) $"{r("numnf")} {r("datavenc")}")
            ' A NULL due date arrives as DBNull, which interpolates to an empty string, hence
            ' "9063 " with a trailing space. 9061 must not appear.
            Assert.Equal({"9062 10/06/2031", "9063 "}, linhas)
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Outros > Reserva Sintético: the substitution taxes of an open invoice add up ICMS, PIS and COFINS ST once each.
    <Fact>
    Public Sub ReservaSintetico_SubstituicaoTributariaSomaOPis()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 9081"
        repositorioBase.Executar(limpa)
        ' The three taxes in the items are 2.50 + 1.25 + 0.40 = 4.15. valortot 104.15 is the 100
        ' item plus that 4.15.
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `flgst`, `grupo`, `codclas`, `ta`, `datavenc`, `valortot`, `valorliq`, `itensserv`) VALUES " &
            "(9081, '01/2031', 203101, 203101, '071', '01', '000001', 710001, 710001, '', 'B', '9100', '01B100', '2031-01-10', 104.15, 104.15, '0302010009?150$;9902010010?100$01/2031;0602020001?2.50$;0602020002?1.25$;0602020003?0.40$;')")
        Try
            p.Menu("mnuRelatorio_Outros_ReservaSintetico")
            Dim tela = p.Tela("frmRelNovoPDD")
            Dim imprimir = p.Ui(Function()
                                    ' A base date of 31 July, long after the 10 January due date,
                                    ' so the invoice counts as overdue.
                                    CType(Programa.Controle(tela, "dtpBase"), DateTimePicker).Value = #7/31/2031#
                                    Return CType(Programa.Controle(tela, "cmdImprimir"), Button)
                                End Function)
            Dim residencial = p.Relatorio(imprimir).Single(Function(t) t.TableName = "REL_PDD_SINTETICO").Rows.Cast(Of DataRow)().Single(Function(r) r("CLASSE").ToString() = "Residencial")
            ' The comma is swapped for a dot before an invariant parse, and the comparison is to
            ' two decimals. Any tax counted twice would push SUBTRIB above 4.15.
            Assert.Equal(4.15, Double.Parse(residencial("SUBTRIB").ToString().Replace(",", "."), Globalization.CultureInfo.InvariantCulture), 2)
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Arrecadação > Duplicidade de Pagamento: a manual refund added twice with the date the picker holds (today, with its
    ' time of day) is refused the second time.
    <Fact>
    Public Sub DuplicidadePagamento_MesmaDevolucaoManualEntraUmaVez()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 9061"
        repositorioBase.Executar(limpa)
        ' One paid invoice of 06/2031 worth 100.
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `flgst`, `grupo`, `zona`, `livro`, `conta`, `valorliq`) VALUES (9061, '06/2031', 'P', 'B', '071', '01', '000061', 100)")
        Try
            p.Menu("mnuRelatorio_Arrecadacao_DuplicidadePagamento")
            Dim tela = p.Tela("frmRelDuplicidadePagto")
            Dim linhas = p.Ui(Function()
                                  ' The reference is located before the manual payment fields are
                                  ' used.
                                  CType(Programa.Controle(tela, "cmdLocalizaReferencia"), Button).PerformClick()
                                  Programa.Controle(tela, "txtPagtoManualFatura").Text = "9061"
                                  Programa.Controle(tela, "txtPagtoManualMesAno").Text = "06/2031"
                                  CType(Programa.Controle(tela, "cmdPagtoManualBusca"), Button).PerformClick()
                                  Programa.Controle(tela, "txtPagtoManualDevolvido").Text = "10,00"
                                  CType(Programa.Controle(tela, "cmdPagtoManualNovo"), Button).PerformClick()
                                  ' Novo is pressed a second time with the same invoice, amount
                                  ' and picker date.
                                  CType(Programa.Controle(tela, "cmdPagtoManualNovo"), Button).PerformClick()
                                  Dim grade As Object = Programa.Controle(tela, "mfgPagtoManualDados")
                                  ' Counts the grid rows whose first column is 9061, skipping
                                  ' header row 0.
                                  Return Enumerable.Range(1, grade.Rows - 1).Count(Function(l) grade.get_TextMatrix(l, 0) = "9061")
                              End Function)
            ' Exactly one row, because the second Novo has to be refused.
            Assert.Equal(1, linhas)
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Arrecadação > Duplicidade de Pagamento: a manual refund added and saved twice is stored once (the second save
    ' updates the row the first inserted).
    <Fact>
    Public Sub DuplicidadePagamento_DevolucaoManualGravadaDuasVezesFicaUma()
        Const limpa As String = "DELETE FROM `nf` WHERE `numnf` = 9062; DELETE FROM `devolucao_manual` WHERE `numnf` = 9062"
        repositorioBase.Executar(limpa)
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `flgst`, `grupo`, `zona`, `livro`, `conta`, `valorliq`) VALUES (9062, '06/2031', 'P', 'B', '071', '01', '000062', 100)")
        Try
            p.Menu("mnuRelatorio_Arrecadacao_DuplicidadePagamento")
            Dim tela = p.Tela("frmRelDuplicidadePagto")
            p.Ui(Sub()
                     CType(Programa.Controle(tela, "cmdLocalizaReferencia"), Button).PerformClick()
                     Programa.Controle(tela, "txtPagtoManualFatura").Text = "9062"
                     Programa.Controle(tela, "txtPagtoManualMesAno").Text = "06/2031"
                     CType(Programa.Controle(tela, "cmdPagtoManualBusca"), Button).PerformClick()
                     Programa.Controle(tela, "txtPagtoManualDevolvido").Text = "10,00"
                     CType(Programa.Controle(tela, "cmdPagtoManualNovo"), Button).PerformClick()
                     ' Grava is pressed twice after one Novo, and the window is closed inside the
                     ' same call.
                     CType(Programa.Controle(tela, "cmdPagtoManualGrava"), Button).PerformClick()
                     CType(Programa.Controle(tela, "cmdPagtoManualGrava"), Button).PerformClick()
                     tela.Close()
                 End Sub)
            ' The count comes straight from `devolucao_manual`, so the two saves must have left
            ' one stored row, not two.
            Assert.Equal(1, CInt(repositorioBase.ConsultarTabela("SELECT COUNT(*) FROM `devolucao_manual` WHERE `numnf` = 9062").Rows(0)(0)))
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' Reserva PDD: each overdue invoice goes to its class by the first digit of its code, as the other screens read
    ' the codes (6101 municipal public power, 6401 public lighting, 7100 public service, 9101 residential, 5100 rural,
    ' 4100 commercial).
    <Fact>
    Public Sub ReservaPDD_ClassePeloPrimeiroDigitoDoCodigo()
        Const Minhas As String = "DELETE FROM `nf` WHERE `numnf` BETWEEN 996101 AND 996106"
        ' Each code is paired by position with invoice 996101 + i, so code 6101 goes to 996101 and
        ' 4100 to 996106.
        Dim codigos = {"6101", "6401", "7100", "9101", "5100", "4100"}
        repositorioBase.Executar(Minhas)
        For i = 0 To codigos.Length - 1
            ' Named parameters come from an anonymous object. Each invoice is unpaid (datapag
            ' 0000-00-00) and was due on 10 January 2025.
            repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `grupo`, `ta`, `codclas`, `flgst`, `datavenc`, `datapag`, `valortot`) " &
                                     "VALUES (@numnf, '01/2025', '071', '01', '000001', 710001, 710001, 'B', '01B300', @codclas, '', '2025-01-10', '0000-00-00', 10)",
                                     New With {.numnf = 996101 + i, .codclas = codigos(i)})
        Next
        Try
            p.Menu("mnuRelatorio_Outros_ReservaPDD")
            Dim tela = p.Tela("FrmPDD")
            Dim classes = p.Ui(Function()
                                   ' The button's click as the user's (the modal screen's button cannot take the focus under Mono).
                                   Dim analisar = Programa.Controle(tela, "cmdAnalisar")
                                   ' OnClick is protected, so it is found with Instance |
                                   ' NonPublic and invoked by reflection; it raises Click as a
                                   ' real press would.
                                   analisar.GetType().GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(analisar, {EventArgs.Empty})
                                   Dim grade As Object = Programa.Controle(tela, "mfgDados")
                                   ' Column 3 the invoice, column 2 its class.
                                   Return codigos.Select(Function(c, i) Enumerable.Range(1, grade.Rows - 1).Where(Function(l) grade.get_TextMatrix(l, 3) = CStr(996101 + i)).
                                                             Select(Function(l) CStr(grade.get_TextMatrix(l, 2))).Single()).ToArray()
                               End Function)
            ' Modal: disposed once closed.
            p.Fechar()
            ' Disposed after p.Fechar; the class names were already copied out with ToArray.
            p.Ui(Sub() tela.Dispose())
            ' Expected in the order of codigos, one class per code.
            Assert.Equal({"P. Púb. Municipal", "Iluminação Púb.", "Serviço Público", "Residencial", "Rural", "Comercial"}, classes)
        Finally
            repositorioBase.Executar(Minhas)
        End Try
    End Sub

    ' Reserva PDD: a database error while Analisar reads (here the reserve table missing) is shown, and the buttons, the
    ' cursor and the grid's repainting come back.
    <Fact>
    Public Sub ReservaPDD_ErroNaAnaliseDevolveBotoesCursorEGrade()
        Const Minha As String = "DELETE FROM `nf` WHERE `numnf` = 996107"
        repositorioBase.Executar(Minha)
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `grupo`, `ta`, `codclas`, `flgst`, `datavenc`, `datapag`, `valortot`) " &
                                 "VALUES (996107, '01/2025', '071', '01', '000001', 710001, 710001, 'B', '01B300', '9101', '', '2025-01-10', '0000-00-00', 10)")
        ' Renames the reserve table away so that Analisar hits a database error; Finally renames
        ' it back.
        repositorioBase.Executar("RENAME TABLE `reserva` TO `reserva_fora`")
        Try
            p.Menu("mnuRelatorio_Outros_ReservaPDD")
            Dim tela = p.Tela("FrmPDD")
            Dim estado = p.Ui(Function()
                                  Dim analisar = Programa.Controle(tela, "cmdAnalisar")
                                  analisar.GetType().GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(analisar, {EventArgs.Empty})
                                  Dim grade As Object = Programa.Controle(tela, "mfgDados")
                                  ' Four flags are read right after the click: Analisar enabled,
                                  ' Fechar enabled, the default cursor and the grid's Redraw.
                                  Return {analisar.Enabled, Programa.Controle(tela, "cmdFechar").Enabled, tela.Cursor Is Cursors.Default, CBool(grade.Redraw)}
                              End Function)
            p.Fechar()
            p.Ui(Sub() tela.Dispose())
            Assert.Equal({True, True, True, True}, estado)
            ' The message texts are copied inside p.Ui. One must name the table reserva and end
            ' with the routine suffix.
            Assert.Contains(p.Ui(Function() p.Caixas.Textos.ToList()), Function(t) t.Contains("reserva") AndAlso t.EndsWith(" - Rotina: cmdAnalisar_Click"))
        Finally
            ' Renamed back first, so the table is restored for later tests even if the delete
            ' below fails.
            repositorioBase.Executar("RENAME TABLE `reserva_fora` TO `reserva`")
            repositorioBase.Executar(Minha)
        End Try
    End Sub
End Class

' Transferência Tusd (Novo) adds its DECIMAL columns through SafeDecimal for the totals under the grid.
Public Class SafeDecimalTests
    <Fact>
    Public Sub UmDecimalValeOQueE()
        ' The thread's culture is saved here and restored in Finally, so the following tests on
        ' the thread keep their culture.
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Try
            ' Under pt-BR, where the decimal separator is a comma, a Decimal passed in must come
            ' back as 320.5, not scaled or misread.
            Assert.Equal(320.5D, dalmera.UI.Desktop.moduleGlobal.SafeDecimal(320.5D))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub
End Class
