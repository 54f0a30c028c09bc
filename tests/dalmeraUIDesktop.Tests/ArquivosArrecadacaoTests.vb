Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports Xunit

' Movimentação Arquivos, Arrecadação and Atendimento Comercial, each screen from its menu item, on an
' invoice of the seeded unit 071.01.000001 that the test writes (its number above the highest of nf).
<Collection("Programa")>
Public Class ArquivosArrecadacaoTests
    Implements IDisposable
    Private ReadOnly p As Programa
    Private ReadOnly faturas As New List(Of Long)

    ' The rows the screens add besides the invoices (notices, also on the seed's invoices; subsidy and manual write-off
    ' records; the audit of the unit's changes), by their key, and the unit as it was.
    Private Shared ReadOnly Novas As String() = {"concorte regnum", "scs id", "reimpressaobaixamanual id", "auditoria id"}
    Private ReadOnly ultimos As New List(Of Object)
    Private Shared ReadOnly Colunas As String() = {"historico", "situacao", "data_corte", "jul2010", "bx0402", "end", "complement"}
    Private ReadOnly unidade As DataRow

    Public Sub New(p As Programa)
        Me.p = p
        For Each t In Novas.Select(Function(n) n.Split(" "c))
            ultimos.Add(repositorioBase.ConsultarTabela("SELECT IFNULL(MAX(`" & t(1) & "`), 0) FROM `" & t(0) & "`").Rows(0)(0))
        Next
        unidade = repositorioBase.ConsultarTabela("SELECT `" & String.Join("`, `", Colunas) & "` FROM `uc_faturamento` WHERE `id` = 710001").Rows(0)
    End Sub

    ' What a test left open (a failure midway) closes (p.Fechar); the invoices a test wrote go with the rows
    ' it added: the unit's open invoices are what other tests' calls (011's PIX) go through, and its notices what the
    ' notice screens list.
    Public Sub Dispose() Implements IDisposable.Dispose
        p.Caixas.Resposta = DialogResult.None
        p.Fechar()
        repositorioBase.Executar("UPDATE `uc_faturamento` SET " & String.Join(", ", Colunas.Select(Function(c) "`" & c & "` = @" & c)) & " WHERE `id` = 710001",
                                 Colunas.ToDictionary(Function(c) c, Function(c) unidade(c)))
        For i = 0 To Novas.Length - 1
            Dim t = Novas(i).Split(" "c)
            repositorioBase.Executar("DELETE FROM `" & t(0) & "` WHERE `" & t(1) & "` > @ultimo", New With {.ultimo = ultimos(i)})
        Next
        If faturas.Count > 0 Then repositorioBase.Executar("DELETE FROM `nf` WHERE `numnf` IN (" & String.Join(",", faturas) & ")")
    End Sub

    Private Function Fatura(mesano As String, vencimento As Date, valor As Decimal, Optional ta As String = "01B100",
                                   Optional codclas As String = "9100", Optional itens As String = "") As Long
        Dim numnf = CLng(repositorioBase.ConsultarTabela("SELECT IFNULL(MAX(`numnf`), 0) + 1 FROM `nf`").Rows(0)(0))
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, " &
                                 "`rota`, `grupo`, `ta`, `codclas`, `itensserv`, `valortot`, `valorliq`, `flgst`, `datavenc`, `cpf_cnpj`) VALUES " &
                                 "(@numnf, @mesano, @ref, @ref, '071', '01', '000001', 710001, 710001, '0710', MID(@ta, 3, 1), @ta, @codclas, @itens, " &
                                 "@valor, @valor, '', @vencimento, '12345678909')",
                                 New With {numnf, mesano, .ref = CInt(Right(mesano, 4) & Left(mesano, 2)), ta, codclas, itens, valor, vencimento})
        faturas.Add(numnf)
        Return numnf
    End Function

    Private Shared Function C(Of T As Control)(tela As Form, nome As String) As T
        Return CType(Programa.Controle(tela, nome), T)
    End Function

    Private Shared Function Pasta(nome As String) As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ArquivosArrecadacaoTests", nome)).FullName
    End Function

    ' A unit never cut nor disconnected (no cut date) owes its overdue invoice.
    <Fact>
    Public Sub ExportaMaioresDevedores_AUnidadeNuncaCortadaDeve()
        Dim numnf = Fatura("10/2026", #10/15/2026#, 321.09D)
        Dim arquivo = Path.Combine(Pasta("devedores"), numnf & ".csv")
        p.Menu("mnuMovimentacaoArquivos_ExportaMaioresDevedores")
        Dim tela = p.Tela("frmExportaMaioresDevedores")
        p.Ui(Sub()
                 Using tela
                     C(Of DateTimePicker)(tela, "dtpBase").Value = #12/1/2026#
                     C(Of ListView)(tela, "lvsClasses").Items(1).Checked = True
                     C(Of Button)(tela, "cmdProcessar").PerformClick()
                     C(Of TextBox)(tela, "txtArquivo").Text = arquivo
                     C(Of TextBox)(tela, "txtSeqIni").Text = "1"
                     C(Of TextBox)(tela, "txtSeqFim").Text = "999"
                     C(Of Button)(tela, "cmdExporta").PerformClick()
                 End Using
             End Sub)
        ' The unit's row; its invoices are lines of one quoted cell.
        Dim texto = File.ReadAllText(arquivo)
        Assert.Contains(";071;01;000001;""", texto)
        Assert.Contains(numnf.ToString("000000000") & " de 10/2026 - Vencimento: 15/10/2026 - R$ 321,09", texto)
    End Sub

    ' With AS and B1 unticked, only the groups left ticked are listed: the unit's B3 invoice, not its B1 one.
    <Fact>
    Public Sub ExportaMaioresDevedores_SoOsGruposMarcados()
        Dim b1 = Fatura("10/2026", #10/15/2026#, 111.11D)
        Dim b3 = Fatura("10/2026", #10/15/2026#, 222.22D, "01B300")
        Dim texto = MaioresDevedores(Sub(tela)
                                         C(Of ListView)(tela, "lvsGrupoTar").Items(1).Checked = False
                                         C(Of ListView)(tela, "lvsGrupoTar").Items(6).Checked = False
                                     End Sub)
        Assert.Contains(b3.ToString("000000000"), texto)
        Assert.DoesNotContain(b1.ToString("000000000"), texto)
    End Sub

    ' Item 1 ticked (all classes), then Comercial unticked: the tick taken off item 1 brings in the class filter, so the
    ' unit's rural invoice is listed and its commercial one is not.
    <Fact>
    Public Sub ExportaMaioresDevedores_ClasseDesmarcadaFicaDeFora()
        Dim comercial = Fatura("10/2026", #10/15/2026#, 111.11D, "01B300", "4100")
        Dim rural = Fatura("10/2026", #10/15/2026#, 222.22D, "01B200", "5100")
        Dim texto = MaioresDevedores(Sub(tela) C(Of ListView)(tela, "lvsClasses").Items(2).Checked = False)
        Assert.Contains(rural.ToString("000000000"), texto)
        Assert.DoesNotContain(comercial.ToString("000000000"), texto)
    End Sub

    ' Exporta Maiores Devedores of 01/12/2026, item 1 of the classes ticked and then what marcar changes, processed: the
    ' invoices listed (the grid's column 4), a line each.
    Private Function MaioresDevedores(marcar As Action(Of Form)) As String
        p.Menu("mnuMovimentacaoArquivos_ExportaMaioresDevedores")
        Dim tela = p.Tela("frmExportaMaioresDevedores")
        Return p.Ui(Function()
                        Using tela
                            C(Of DateTimePicker)(tela, "dtpBase").Value = #12/1/2026#
                            C(Of ListView)(tela, "lvsClasses").Items(1).Checked = True
                            marcar(tela)
                            C(Of Button)(tela, "cmdProcessar").PerformClick()
                            Dim grade As Object = Programa.Controle(tela, "mfgDados")
                            Return String.Join(vbNewLine, Enumerable.Range(1, grade.Rows - 1).Select(Function(r) CStr(grade.get_TextMatrix(r, 4))))
                        End Using
                    End Function)
    End Function

    ' The file is named with the company's CNPJ as digits, in the folder chosen.
    <Fact>
    Public Sub ExportarDevec_LinhaDoConsumidorLivre()
        Dim numnf = Fatura("08/2026", #8/20/2026#, 9000D, "01AL00", "3100", "0302010010?41000$08/2026;0302010011?7000$08/2026;")
        Dim destino = Pasta("devec" & numnf)
        p.Menu("mnuMovimentacaoArquivos_ExportarDevec")
        Dim tela = p.Tela("frmExportaArquivoDevec")
        p.Ui(Sub()
                 Using tela
                     C(Of DateTimePicker)(tela, "dtpMesAno").Value = #8/1/2026#
                     C(Of TextBox)(tela, "txtPasta").Text = destino
                     C(Of Button)(tela, "btExportar").PerformClick()
                 End Using
             End Sub)
        ' 48 MWh (41.000 + 7.000 kWh), written with the decimals the item sum brings.
        Assert.Matches("00000000000100;202608;12345678909;07101000001;48(,0+)?;\d", File.ReadAllText(Path.Combine(destino, "DEVEC-00000000000100-202608.txt")))
    End Sub

    <Fact>
    Public Sub ExportaFaturas_PorFaturamento()
        Dim numnf = Fatura("09/2026", #9/25/2026#, 87.65D)
        Dim arquivo = Path.Combine(Pasta("faturas"), numnf & ".csv")
        p.Menu("mnuMovimentacaoArquivos_ExportaFaturas")
        Dim tela = p.Tela("frmExportaFaturamento")
        p.Ui(Sub()
                 Using tela
                     C(Of RadioButton)(tela, "opbMesAnoFaturamento").Checked = True
                     C(Of DateTimePicker)(tela, "dtpMesAno").Value = #9/1/2026#
                     C(Of TextBox)(tela, "txtArquivo").Text = arquivo
                     Dim exportar = C(Of Button)(tela, "cmdExporta")
                     Assert.True(exportar.Visible)
                     exportar.PerformClick()
                 End Using
             End Sub)
        Assert.Contains(File.ReadAllLines(arquivo), Function(l) l.StartsWith(numnf & ";09/2026;202609;202609;071;01;000001;MARIA DAS DORES;"))
    End Sub

    ' The folder picked in the folder dialog is the one the file is written in.
    <Fact>
    Public Sub ExportaFaturas_GravaNaPastaEscolhida()
        Dim numnf = Fatura("09/2026", #9/25/2026#, 87.65D)
        Dim destino = Pasta("faturaspasta")
        Array.ForEach(Directory.GetFiles(destino), AddressOf File.Delete)
        p.Menu("mnuMovimentacaoArquivos_ExportaFaturas")
        Dim tela = p.Tela("frmExportaFaturamento")
        p.Ui(Sub()
                 Using tela
                     Dim dialogo = CType(tela.GetType().GetProperty("fbdfaturamento", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(tela), FolderBrowserDialog)
                     dialogo.SelectedPath = destino
                     C(Of DateTimePicker)(tela, "dtpMesAno").Value = #9/1/2026#
                     C(Of RadioButton)(tela, "opbMesAnoFaturamento").Checked = True
                     C(Of Button)(tela, "cmdExporta").PerformClick()
                 End Using
             End Sub)
        Assert.Contains(File.ReadAllLines(Assert.Single(Directory.GetFiles(destino))), Function(l) l.StartsWith(numnf & ";09/2026;"))
    End Sub

    ' Arrecadação Manual with the seed's Sicoob (listed by the screen as a bank of movement type D, by number, agency
    ' and name; as it was, after): the invoice that identificar types in is received on 10/12/2026 with a reason and
    ' saved, which prints the receipt (modal) before the screen can close. Returns the boxes shown before Salvar.
    Private Function BaixaManual(identificar As Action(Of Form)) As List(Of String)
        Dim banco = repositorioBase.ConsultarTabela("SELECT `tpmovto`, `nrag` FROM `bancos` WHERE `ban_id` = 756").Rows(0)
        repositorioBase.Executar("UPDATE `bancos` SET `tpmovto` = 'D', `nrag` = IFNULL(`nrag`, '3069') WHERE `ban_id` = 756")
        Try
            p.Menu("MenuArrecadacaoManual")
            Dim tela = p.Tela("frmRecMan")
            Dim avisos = p.Caixas.Textos.Count
            p.Ui(Sub()
                     Dim bancos = C(Of ComboBox)(tela, "cmbBancos")
                     bancos.SelectedIndex = bancos.Items.Cast(Of Object)().ToList().FindIndex(Function(b) bancos.GetItemText(b).StartsWith("756"))
                     C(Of DateTimePicker)(tela, "dtpPagamento").Value = #12/10/2026#
                     identificar(tela)
                     C(Of Button)(tela, "cmdReceber").PerformClick()
                     Dim motivo = C(Of TextBox)(tela, "txtMotivo")
                     motivo.Text = "pago no caixa"
                     GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(motivo, {New KeyPressEventArgs(ControlChars.Cr)})
                 End Sub)
            Dim antes = p.Caixas.Textos.Skip(avisos).ToList()
            p.Post(Sub() C(Of Button)(tela, "cmdSalvar").PerformClick())
            p.Esperar(Function() Programa.Aberta("frmViewRelatorios") IsNot Nothing)
            p.Ui(Sub() Programa.Aberta("frmViewRelatorios").Close())
            p.Ui(Sub() tela.Close())
            Return antes
        Finally
            repositorioBase.Executar("UPDATE `bancos` SET `tpmovto` = @tpmovto, `nrag` = @nrag WHERE `ban_id` = 756", New With {.tpmovto = banco("tpmovto"), .nrag = banco("nrag")})
        End Try
    End Function

    ' An unpaid invoice (datapag as the table keeps it) is settled with no "already paid" warning.
    <Fact>
    Public Sub ArrecadacaoManual_BaixaAFaturaEmAberto()
        Dim numnf = Fatura("07/2026", #7/20/2026#, 45.67D)
        Dim avisos = BaixaManual(Sub(tela)
                                     C(Of TextBox)(tela, "txtFatura").Text = CStr(numnf)
                                     C(Of TextBox)(tela, "txtMesAno").Text = "07/2026"
                                 End Sub)
        Assert.DoesNotContain(avisos, Function(t) t.StartsWith("Esta fatura já foi paga"))
        Dim paga = repositorioBase.ConsultarTabela("SELECT `flgst`, `datapag`, `banarrec` FROM `nf` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)
        Assert.Equal({"P", "10/12/2026", "756"}, {paga("flgst").ToString(), CDate(paga("datapag")).ToString("dd/MM/yyyy"), paga("banarrec").ToString()})
    End Sub

    ' Read by its bar code (month/year typed nowhere), the invoice is listed and settled under the month/year it has.
    <Fact>
    Public Sub ArrecadacaoManual_PeloCodigoDeBarrasBaixaAFatura()
        Dim numnf = Fatura("07/2026", #7/20/2026#, 45.67D)
        ' PRITAVEX's layout: the invoice number in positions 20-28, month and year in 29-32.
        Dim barra = New String("8"c, 19) & numnf.ToString("000000000") & "0726" & New String("0"c, 12)
        BaixaManual(Sub(tela)
                        C(Of RadioButton)(tela, "opbCodBarras").Checked = True
                        C(Of TextBox)(tela, "txtBarra").Text = barra
                    End Sub)
        Assert.Equal("P", repositorioBase.ConsultarTabela("SELECT `flgst` FROM `nf` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)("flgst").ToString())
    End Sub

    ' The day the accounting closed (the seed's 30/11/2026) is refused for a payment also when picked in the picker,
    ' which keeps the time of day it opened with: no receipt, and the invoice stays open.
    <Fact>
    Public Sub ArrecadacaoManual_RecusaODiaFechado()
        Dim numnf = Fatura("10/2026", #10/20/2026#, 45.67D)
        Dim banco = repositorioBase.ConsultarTabela("SELECT `tpmovto`, `nrag` FROM `bancos` WHERE `ban_id` = 756").Rows(0)
        repositorioBase.Executar("UPDATE `bancos` SET `tpmovto` = 'D', `nrag` = IFNULL(`nrag`, '3069') WHERE `ban_id` = 756")
        Try
            p.Menu("MenuArrecadacaoManual")
            Dim tela = p.Tela("frmRecMan")
            p.Ui(Sub()
                     Dim bancos = C(Of ComboBox)(tela, "cmbBancos")
                     bancos.SelectedIndex = bancos.Items.Cast(Of Object)().ToList().FindIndex(Function(b) bancos.GetItemText(b).StartsWith("756"))
                     C(Of DateTimePicker)(tela, "dtpPagamento").Value = #11/30/2026 10:30:00 AM#
                     C(Of TextBox)(tela, "txtFatura").Text = CStr(numnf)
                     C(Of TextBox)(tela, "txtMesAno").Text = "10/2026"
                     C(Of Button)(tela, "cmdReceber").PerformClick()
                     Dim motivo = C(Of TextBox)(tela, "txtMotivo")
                     motivo.Text = "pago no caixa"
                     GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(motivo, {New KeyPressEventArgs(ControlChars.Cr)})
                 End Sub)
            Dim avisos = p.Caixas.Textos.Count
            p.Post(Sub() C(Of Button)(tela, "cmdSalvar").PerformClick())
            p.Esperar(Function() p.Caixas.Textos.Count > avisos OrElse Programa.Aberta("frmViewRelatorios") IsNot Nothing)
            Assert.Contains("Não é possivel executar baixa, dia ja fechado pela Contabilidade", p.Caixas.Textos.Skip(avisos))
            Assert.Equal("", repositorioBase.ConsultarTabela("SELECT `flgst` FROM `nf` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)("flgst").ToString())
        Finally
            repositorioBase.Executar("UPDATE `bancos` SET `tpmovto` = @tpmovto, `nrag` = @nrag WHERE `ban_id` = 756", New With {.tpmovto = banco("tpmovto"), .nrag = banco("nrag")})
        End Try
    End Sub

    ' Estorno em Lote (Arrecadação Manual) lists the invoices the bank received that day, with their count and total.
    <Fact>
    Public Sub EstornoEmLote_MostraOTotalDasFaturasDoDia()
        Dim numnf = Fatura("03/2026", #3/20/2026#, 45.67D)
        repositorioBase.Executar("UPDATE `nf` SET `flgst` = 'P', `datapag` = '2026-03-16', `banarrec` = 756 WHERE `numnf` = @numnf", New With {numnf})
        Dim banco = repositorioBase.ConsultarTabela("SELECT `tpmovto`, `nrag` FROM `bancos` WHERE `ban_id` = 756").Rows(0)
        repositorioBase.Executar("UPDATE `bancos` SET `tpmovto` = 'D', `nrag` = IFNULL(`nrag`, '3069') WHERE `ban_id` = 756")
        Try
            p.Menu("MenuArrecadacaoManual")
            Dim tela = p.Tela("frmRecMan")
            p.Ui(Sub()
                     Dim bancos = C(Of ComboBox)(tela, "cmbBancos")
                     bancos.SelectedIndex = bancos.Items.Cast(Of Object)().ToList().FindIndex(Function(b) bancos.GetItemText(b).StartsWith("756"))
                     C(Of DateTimePicker)(tela, "dtpPagamento").Value = #3/16/2026#
                     C(Of Button)(tela, "cmdEstornaLote").PerformClick()
                 End Sub)
            Dim estorno = p.Tela("frmEstornaBaixas")
            Dim totais = p.Ui(Function()
                                  Dim lidos = {C(Of TextBox)(estorno, "txtTotReg").Text, C(Of TextBox)(estorno, "txtValTot").Text}
                                  estorno.Close()
                                  tela.Close()
                                  Return lidos
                              End Function)
            Assert.Equal({"1", "45,67"}, totais)
        Finally
            repositorioBase.Executar("UPDATE `bancos` SET `tpmovto` = @tpmovto, `nrag` = @nrag WHERE `ban_id` = 756", New With {.tpmovto = banco("tpmovto"), .nrag = banco("nrag")})
        End Try
    End Sub

    ' A notice with no deadline is written with the date its invoice's empty deadline was read as (01/01/1900, shown
    ' 00/00/0000). Imprimir's viewer shows the notice in its REL_REAVISO tab.
    <Fact>
    Public Sub Reaviso_GravaOReavisoDaFaturaVencida()
        Dim numnf = Fatura("06/2026", #6/15/2026#, 77.7D)
        p.Menu("mnuAtendimentoComercial_ReavisoCorte_Reaviso")
        Dim tela = p.Tela("frmReaviso")
        p.Ui(Sub()
                 C(Of RadioButton)(tela, "opbIndividual").Checked = True
                 C(Of TextBox)(tela, "txtZona").Text = "071"
                 C(Of TextBox)(tela, "txtLivro").Text = "01"
                 C(Of TextBox)(tela, "txtConta").Text = "000001"
                 C(Of DateTimePicker)(tela, "dtpVecto").Value = #6/30/2026#
                 C(Of DateTimePicker)(tela, "dtpReaviso").Value = #7/1/2026#
                 C(Of Button)(tela, "cmdFiltrar").PerformClick()
                 C(Of Button)(tela, "cmdProcessar").PerformClick()
             End Sub)
        p.Post(Sub() C(Of Button)(tela, "cmdImprimir").PerformClick())
        Dim visor = p.Tela("frmViewRelatorios")
        Dim notas = p.Ui(Function()
                             Dim abas = Programa.Controle(visor, "CRViewer").Controls.OfType(Of TabControl)().Single()
                             Dim grade = CType(abas.TabPages.Cast(Of TabPage)().Single(Function(a) a.Text = "REL_REAVISO").Controls(0), DataGridView)
                             Dim numeros = grade.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("NUMNF").Value)).ToList()
                             visor.Close()
                             Return numeros
                         End Function)
        p.Ui(Sub() tela.Close())
        Assert.Contains(CStr(numnf), notas)
        Dim reaviso = repositorioBase.ConsultarTabela("SELECT `sit`, `datareav`, `prazoreav`, `dataprazo` FROM `concorte` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)
        Assert.Equal({"R", "01/07/2026", "16/07/2026", "01/01/1900"}, {reaviso("sit"), CDate(reaviso("datareav")).ToString("dd/MM/yyyy"),
                     CDate(reaviso("prazoreav")).ToString("dd/MM/yyyy"), CDate(reaviso("dataprazo")).ToString("dd/MM/yyyy")})
    End Sub

    ' A unit whose address holds an apostrophe and quotes (Rua D'Ávila, Casa "B") gets the notices of both its overdue
    ' invoices, the address written as it reads.
    <Fact>
    Public Sub Reaviso_GravaOEnderecoComApostrofoEAspas()
        Dim numnf = Fatura("06/2026", #6/15/2026#, 77.7D)
        repositorioBase.Executar("UPDATE `uc_faturamento` SET `end` = 'RUA D''ÁVILA', `complement` = 'CASA ""B""' WHERE `id` = 710001")
        p.Menu("mnuAtendimentoComercial_ReavisoCorte_Reaviso")
        Dim tela = p.Tela("frmReaviso")
        p.Ui(Sub()
                 Using tela
                     C(Of RadioButton)(tela, "opbIndividual").Checked = True
                     C(Of TextBox)(tela, "txtZona").Text = "071"
                     C(Of TextBox)(tela, "txtLivro").Text = "01"
                     C(Of TextBox)(tela, "txtConta").Text = "000001"
                     C(Of DateTimePicker)(tela, "dtpVecto").Value = #6/30/2026#
                     C(Of Button)(tela, "cmdFiltrar").PerformClick()
                     C(Of Button)(tela, "cmdProcessar").PerformClick()
                 End Using
             End Sub)
        Assert.Equal("RUA D'ÁVILA, 71 - CASA ""B"" - CENTRO - PRITAVEX", repositorioBase.ConsultarTabela("SELECT `endereco` FROM `concorte` WHERE `numnf` = @numnf", New With {numnf}).Rows.Cast(Of DataRow)().Single()(0))
    End Sub

    ' Filtrar over every route, Nome Consumidor Provisorio ticked: the consumers' names replace the units'. A unit whose
    ' consumer has no register (seeded: no screen makes one) keeps its own name, not the one of the bill before it.
    <Fact>
    Public Sub Reaviso_SemCadastroDoConsumidorMostraONomeDaUnidade()
        Fatura("05/2026", #5/10/2026#, 55.5D)
        Dim numnf = Fatura("05/2026", #5/11/2026#, 66.6D)
        repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `rota`, `sequencia`, `grupo`, `ta`, `clas`, " &
                                 "`nome`, `situacao`, `diavenc`) VALUES (710091, 710091, 710091, '071', '01', '000091', '0710', '091', 'B', '01B100', '9100', " &
                                 "'UNIDADE SEM CADASTRO', 'L', 10)")
        Try
            repositorioBase.Executar("UPDATE `nf` SET `unid_id` = 710091, `cons_id` = 710091, `conta` = '000091' WHERE `numnf` = @numnf", New With {numnf})
            p.Menu("mnuAtendimentoComercial_ReavisoCorte_Reaviso")
            Dim tela = p.Tela("frmReaviso")
            Dim nome = p.Ui(Function()
                                Using tela
                                    C(Of CheckBox)(tela, "chkGambiarra").Checked = True
                                    C(Of DateTimePicker)(tela, "dtpVecto").Value = #5/31/2026#
                                    C(Of Button)(tela, "cmdFiltrar").PerformClick()
                                    Dim grade As Object = Programa.Controle(tela, "mfgDados")
                                    Return Enumerable.Range(1, grade.Rows - 1).Where(Function(r) CStr(grade.get_TextMatrix(r, 5)) = CStr(numnf)).
                                        Select(Function(r) CStr(grade.get_TextMatrix(r, 3))).Single()
                                End Using
                            End Function)
            Assert.Equal("UNIDADE SEM CADASTRO", nome)
        Finally
            repositorioBase.Executar("DELETE FROM `uc_faturamento` WHERE `id` = 710091")
        End Try
    End Sub

    ' The unit of a low-income invoice is registered as residential.
    <Fact>
    Public Sub ControleSubvencoes_RegistrarUC()
        Fatura("05/2026", #5/20/2026#, 12.34D, "01B105", "9105")
        Dim arquivo = Path.Combine(Pasta("subvencoes"), "registraruc.xml")
        p.Menu("mnuMovimentacaoArquivos_ControleSubvencao")
        Dim tela = p.Tela("frmEmissaoSubvencao")
        p.Ui(Sub()
                 Using tela
                     C(Of DateTimePicker)(tela, "dtpMesAno").Value = #5/1/2026#
                     C(Of TextBox)(tela, "txtArquivo").Text = arquivo
                     C(Of Button)(tela, "cmdGerar").PerformClick()
                 End Using
             End Sub)
        Dim xml = File.ReadAllText(arquivo)
        Assert.Contains("<unidade_consumidora codigo=""07101000001"">", xml)
        Assert.Contains("<classe_consumo>RES</classe_consumo>", xml)
    End Sub
    ' The units of the low-income list of July 2010, one line each, also a lone one (its 07/2010 invoice's class and the
    ' unit's low-income flag give the invoice code 6).
    <Fact>
    Public Sub BxRendaJul2010_GravaAUnicaUnidade()
        Fatura("07/2010", #7/20/2010#, 33.3D, "01B104", "9104")
        repositorioBase.Executar("UPDATE `uc_faturamento` SET `jul2010` = 'S', `bx0402` = 'S' WHERE `id` = 710001")
        Assert.Matches("^[^;]*;jul2010;07101000001;1;6;MARIA DAS DORES;RUA DAS PALMEIRAS, 71.*;PRITAVEX;SP;$", Assert.Single(BxRendaJul2010("BR_414_7_2010.TXT")))
    End Sub

    ' Enviar Baixa Renda Jul/2010 into a file of that name: its lines.
    Private Function BxRendaJul2010(nome As String) As String()
        Dim arquivo = Path.Combine(Pasta("bxrenda"), nome)
        p.Menu("mnuMovimentacaoArquivos_EnviarBxRendaJul2010")
        Dim tela = p.Tela("frmEmissaoBxRJul2010")
        p.Ui(Sub()
                 Using tela
                     C(Of TextBox)(tela, "txtArquivo").Text = arquivo
                     C(Of Button)(tela, "cmdExporta").PerformClick()
                 End Using
             End Sub)
        Return File.ReadAllLines(arquivo)
    End Function

    ' A flagged unit without a 07/2010 invoice, listed after one with it, takes none of its phase, class or name.
    <Fact>
    Public Sub BxRendaJul2010_UnidadeSemFaturaNaoTomaADaAnterior()
        Fatura("07/2010", #7/20/2010#, 33.3D, "01B104", "9104")
        repositorioBase.Executar("UPDATE `uc_faturamento` SET `jul2010` = 'S', `bx0402` = 'S' WHERE `id` IN (710001, 850002)")
        Try
            Assert.Matches("^[^;]*;jul2010;08501000002;1;9;;", BxRendaJul2010("BR_414_7_2010_2.TXT")(1))
        Finally
            repositorioBase.Executar("UPDATE `uc_faturamento` SET `jul2010` = NULL, `bx0402` = NULL WHERE `id` = 850002")
        End Try
    End Sub

    ' Convênio 115, Mestre: each record carries the count of items before its invoice; the first invoice's one item of
    ' the code list counts, so the second record's count is 2.
    <Fact>
    Public Sub Convenio115_MestreContaOItemUnicoDaFatura()
        Fatura("05/2031", #5/20/2031#, 10D, itens:="030202009?10$;")
        Fatura("05/2031", #5/20/2031#, 20D, itens:="030202009?20$;")
        Dim arquivo = Path.Combine(Pasta("conv115"), "mestre.txt")
        repositorioBase.Executar("INSERT INTO `conv115` (`codigovlr`, `codigoqtde`, `descri`, `bxrenda`) VALUES ('030202009', '', 'TESTE', 'S')")
        Try
            p.Menu("mnuMovimentacaoArquivos_Convenio115")
            Dim tela = p.Tela("frmConvenio115SC")
            p.Ui(Sub()
                     Using tela
                         C(Of DateTimePicker)(tela, "dtpMesAno").Value = #5/1/2031#
                         C(Of TextBox)(tela, "txtMestre").Text = arquivo
                         C(Of Button)(tela, "cmdGerarMestre").PerformClick()
                     End Using
                 End Sub)
            ' The count: 9 digits, then 13 blanks and the 32-character hash.
            Assert.Equal({"000000001", "000000002"}, File.ReadAllLines(arquivo).Select(Function(l) l.Substring(l.Length - 54, 9)))
        Finally
            repositorioBase.Executar("DELETE FROM `conv115` WHERE `descri` = 'TESTE'")
        End Try
    End Sub

    ' Registro Entrega as a company other than PRITAVEX opens it (frmEntregaReaviso): the route group ticked, the first
    ' four digits of the notice's route 07100001, lists the notice.
    <Fact>
    Public Sub EntregaReaviso_GrupoDaRotaListaOReaviso()
        Dim numnf = Fatura("11/2026", #11/20/2026#, 45.6D)
        repositorioBase.Executar("INSERT INTO `concorte` (`zona`, `livro`, `conta`, `numnf`, `mesano`, `datareav`, `sit`, `impressao`, `rota`) " &
                                 "VALUES ('071', '01', '000001', @numnf, '11/2026', '2026-12-05', 'R', 1, '07100001')", New With {numnf})
        Dim tela = EntregaReaviso()
        Dim reavisos = p.Ui(Function()
                                Using tela
                                    Return C(Of ListView)(tela, "lvsReaviso").Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(4).Text).ToList()
                                End Using
                            End Function)
        Assert.Contains(CStr(numnf), reavisos)
    End Sub

    ' Registro Entrega opened as a company other than PRITAVEX opens it (frmEntregaReaviso), the route group 710 ticked
    ' and Buscar pressed: the screen.
    Private Function EntregaReaviso() As Form
        Dim sigla = p.Ui(Function() dalmera.UI.Desktop.moduleGlobal.gstrEmpresa_Sigla)
        Dim tela As Form
        Try
            p.Ui(Sub() dalmera.UI.Desktop.moduleGlobal.gstrEmpresa_Sigla = "OUTRA")
            p.Menu("mnuAtendimentoComercial_ReavisoCorte_RegistroEntrega")
            tela = p.Tela("frmEntregaReaviso")
        Finally
            p.Ui(Sub() dalmera.UI.Desktop.moduleGlobal.gstrEmpresa_Sigla = sigla)
        End Try
        p.Ui(Sub()
                 For Each grupo As ListViewItem In C(Of ListView)(tela, "lsvRotas").Items
                     grupo.Checked = grupo.Text = "710"
                 Next
                 C(Of Button)(tela, "cmdBuscar").PerformClick()
             End Sub)
        Return tela
    End Function

    ' Registrar while another workstation holds nf (LOCK TABLES ... WRITE): the linked invoice's presentation date can't
    ' be read within the wait (30 s), the error is shown and the notice stays pending, with no delivery date.
    <Fact>
    Public Sub EntregaReaviso_DataDeApresentacaoNaoLidaDeixaOReavisoPendente()
        Dim numnf = Fatura("11/2026", #11/20/2026#, 45.6D)
        Dim vinculada = Fatura("12/2026", #12/20/2026#, 50D)
        repositorioBase.Executar("UPDATE `nf` SET `dataapr` = '2026-12-03' WHERE `numnf` = @vinculada", New With {vinculada})
        repositorioBase.Executar("INSERT INTO `concorte` (`zona`, `livro`, `conta`, `numnf`, `mesano`, `datareav`, `sit`, `impressao`, `rota`, `fat_numnf`, `fat_anomes_fat`) " &
                                 "VALUES ('071', '01', '000001', @numnf, '11/2026', '2026-12-05', 'R', 1, '07100001', @vinculada, 202612)", New With {numnf, vinculada})
        Dim tela = EntregaReaviso()
        p.Ui(Sub()
                 For Each reaviso As ListViewItem In C(Of ListView)(tela, "lvsReaviso").Items
                     reaviso.Checked = reaviso.SubItems(4).Text = CStr(numnf)
                 Next
             End Sub)
        Dim avisos = p.Caixas.Textos.Count
        ComTabelaPresa("nf", Sub()
                                 p.Caixas.Resposta = DialogResult.Yes
                                 p.Ui(Sub() C(Of Button)(tela, "cmdRegistrar").PerformClick())
                                 p.Caixas.Resposta = DialogResult.None
                                 p.Ui(Sub() tela.Close())
                             End Sub)
        Assert.Contains(p.Caixas.Textos.Skip(avisos), Function(t) t.StartsWith("Ocorreu o Erro: ") AndAlso t.EndsWith(" - Rotina: PegaApresentacaoFatura"))
        Dim reav = repositorioBase.ConsultarTabela("SELECT `sit`, `dataentrega` FROM `concorte` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)
        Assert.Equal("R", reav("sit"))
        Assert.True(IsDBNull(reav("dataentrega")))
    End Sub

    ' Importar Dados Cons. Livres SEF: a file of two customers that consum doesn't know (no customer, no unit) keeps a row
    ' for each CNPJ of the period, the average price half the file's value.
    <Fact>
    Public Sub ImportarDadosLivreSef_DoisCnpjSemCadastroGravamOsDois()
        Const limpa As String = "DELETE FROM `precomediolivre` WHERE `referencia` = 203011"
        repositorioBase.Executar(limpa)
        Dim arquivo = Path.Combine(Pasta("livresef"), "PME.TXT")
        Dim linha = Function(cnpj As String, nome As String, valor As String) cnpj & "123456789" & nome.PadRight(50) & "RUA DOS LIVRES, 1".PadRight(250) & valor
        File.WriteAllLines(arquivo, {linha("99000000000191", "LIVRE UM", "0000000020000"), linha("99000000000272", "LIVRE DOIS", "0000000030000")})
        Try
            p.Menu("mnuMovimentacaoArquivos_ImportarDadosConsLivresSef")
            Dim tela = p.Tela("frmImportarDadosLivreSef")
            p.Ui(Sub()
                     Using tela
                         C(Of DateTimePicker)(tela, "dtpPeriodo").Value = #11/15/2030#
                         C(Of TextBox)(tela, "txtArquivo").Text = arquivo
                         C(Of Button)(tela, "cmdImporta").PerformClick()
                     End Using
                 End Sub)
            Assert.Equal({"99000000000191|LIVRE UM|10000", "99000000000272|LIVRE DOIS|15000"},
                         repositorioBase.ConsultarTabela("SELECT `cnpj`, TRIM(`nome`), ROUND(`preco_medio_mwh`) FROM `precomediolivre` WHERE `referencia` = 203011 ORDER BY `cnpj`").Rows.
                             Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray)))
        Finally
            repositorioBase.Executar(limpa)
        End Try
    End Sub

    ' A utility bill paid at Caixa's counter: the file's G record names the invoice in its bar code (number, month,
    ' zone, book, account); it is settled, the file's items are written (its header numbered as the file) and the file
    ' goes to baixados.
    <Fact>
    Public Sub RetornoContaDeConsumo_BaixaAFaturaDoCodigoDeBarras()
        Dim numnf = Fatura("04/2026", #4/20/2026#, 56.78D)
        Try
            RetornoContaDeConsumo(numnf)
        Finally
            repositorioBase.Executar("DELETE FROM `bxarqbco_arr_itens` WHERE `numnf` = @numnf", New With {numnf})
            repositorioBase.Executar("DELETE FROM `bxarqbco_arr` WHERE `banid` = 104 AND `seqarquivo` = @seq", New With {.seq = numnf Mod 1000000})
        End Try
    End Sub

    ' A counter file registered while another workstation holds the items' table (LOCK TABLES ... WRITE): the items
    ' can't be written within the wait (30 s), the error is shown and the file's header is not kept without them.
    <Fact>
    Public Sub RetornoContaDeConsumo_ItensNaoGravadosNaoDeixamOCabecalho()
        Dim numnf = Fatura("04/2026", #4/20/2026#, 56.78D)
        Dim seq = numnf Mod 1000000
        Try
            Assert.Contains(RetornoComTabelaPresa(numnf, "bxarqbco_arr_itens"), Function(t) t.StartsWith("Ocorreu o Erro: ") AndAlso t.EndsWith(" - Rotina: GravaRegistroArquivo"))
            Assert.Equal(0, CInt(repositorioBase.ConsultarTabela("SELECT COUNT(*) FROM `bxarqbco_arr` WHERE `banid` = 104 AND `seqarquivo` = @seq", New With {seq}).Rows(0)(0)))
        Finally
            repositorioBase.Executar("DELETE FROM `bxarqbco_arr_itens` WHERE `banid` = 104 AND `seqarquivo` = @seq", New With {seq})
            repositorioBase.Executar("DELETE FROM `bxarqbco_arr` WHERE `banid` = 104 AND `seqarquivo` = @seq", New With {seq})
        End Try
    End Sub

    ' The same while the notices' table is held: the notice can't be settled within the wait, the error is shown and
    ' the invoice is not left settled without its notice.
    <Fact>
    Public Sub RetornoContaDeConsumo_AvisoNaoBaixadoNaoDeixaAFaturaPaga()
        Dim numnf = Fatura("04/2026", #4/20/2026#, 56.78D)
        Dim seq = numnf Mod 1000000
        Try
            Assert.Contains(RetornoComTabelaPresa(numnf, "concorte"), Function(t) t.StartsWith("Ocorreu o Erro: ") AndAlso t.EndsWith(" - Rotina: BaixaFatura"))
            Assert.Equal("", repositorioBase.ConsultarTabela("SELECT `flgst` FROM `nf` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)("flgst").ToString())
        Finally
            repositorioBase.Executar("DELETE FROM `bxarqbco_arr_itens` WHERE `banid` = 104 AND `seqarquivo` = @seq", New With {seq})
            repositorioBase.Executar("DELETE FROM `bxarqbco_arr` WHERE `banid` = 104 AND `seqarquivo` = @seq", New With {seq})
        End Try
    End Sub

    ' Runs a counter file that settles the invoice while another session holds the table, and returns the boxes shown.
    Private Function RetornoComTabelaPresa(numnf As Long, tabela As String) As List(Of String)
        Dim destino = Pasta(tabela & numnf)
        Directory.CreateDirectory(Path.Combine(destino, "baixados"))
        Dim arquivo = Path.Combine(destino, "arr104.ret")
        File.WriteAllLines(arquivo, {RegistroA(numnf Mod 1000000), RegistroG(numnf), ("Z000003" & "00000000000005678").PadRight(150)})
        Dim avisos = p.Caixas.Textos.Count
        Try
            ComTabelaPresa(tabela, Sub()
                                       Dim tela = AnalisarRetorno(arquivo)
                                       p.Caixas.Responder = Function(t) If(t.StartsWith("Deseja Imprimir"), DialogResult.No, DialogResult.Yes)
                                       p.Ui(Sub() C(Of Button)(tela, "cmdExec").PerformClick())
                                       p.Caixas.Responder = Nothing
                                       p.Ui(Sub() tela.Close())
                                   End Sub)
        Finally
            p.Caixas.Responder = Nothing
        End Try
        Return p.Caixas.Textos.Skip(avisos).ToList()
    End Function

    ' Runs acao while another workstation's session holds the table (LOCK TABLES ... WRITE), so that what the screen
    ' writes to or reads from it waits out its 30 s.
    Private Shared Sub ComTabelaPresa(tabela As String, acao As Action)
        Using outra As New MySql.Data.MySqlClient.MySqlConnection(repositorioGlobal.StringConexao())
            outra.Open()
            Call New MySql.Data.MySqlClient.MySqlCommand("LOCK TABLES `" & tabela & "` WRITE", outra).ExecuteNonQuery()
            Try
                acao()
            Finally
                Call New MySql.Data.MySqlClient.MySqlCommand("UNLOCK TABLES", outra).ExecuteNonQuery()
            End Try
        End Using
    End Sub

    ' Caixa's (104) counter file: its header A, numbered seq, and a G record of 56,78 paid on 18/04/2026 whose bar code
    ' names the invoice (number, month mmyy, zone 071, book 01, account 1), with its fee field.
    Private Shared Function RegistroA(seq As Long) As String
        Return ("A2" & "112233".PadRight(20) & "PRITAVEX".PadRight(20) & "104" & "CAIXA".PadRight(20) & "20260419" & seq.ToString("000000") & "04CODIGO DE BARRAS").PadRight(150)
    End Function

    Private Shared Function RegistroG(numnf As Long, Optional mmaa As String = "0426", Optional tarifa As String = "0000120") As String
        Return ("G" & "0420".PadRight(20) & "20260418" & "20260419" & "8360" & "00000005678" & "0001" & numnf.ToString("000000000") & mmaa & "071" & "01" & "0000001" &
                "000000005678" & tarifa & "00000001" & "04200001" & "1" & Space(23) & "1").PadRight(150)
    End Function

    ' Recebimentos Direto Arrecadadores opened from its menu, Caixa (104) picked and the file analysed for 04/2026.
    Private Function AnalisarRetorno(arquivo As String) As Form
        p.Menu("mnuRecebimentos_DiretoArrecadadores")
        Dim tela = p.Tela("frmRecArq")
        p.Ui(Sub()
                 Dim bancos = C(Of ComboBox)(tela, "cmbBanco")
                 bancos.SelectedIndex = bancos.Items.Cast(Of Object)().ToList().FindIndex(Function(b) bancos.GetItemText(b).StartsWith("104"))
                 C(Of TextBox)(tela, "txtArq").Text = arquivo
                 C(Of TextBox)(tela, "txtMesAno").Text = "04/2026"
                 C(Of Button)(tela, "cmdAnalis").PerformClick()
             End Sub)
        Return tela
    End Function

    Private Sub RetornoContaDeConsumo(numnf As Long, Optional tarifa As String = "0000120")
        Dim destino = Pasta("retorno" & numnf)
        Directory.CreateDirectory(Path.Combine(destino, "baixados"))
        Dim arquivo = Path.Combine(destino, "arr104.ret")
        File.WriteAllLines(arquivo, {RegistroA(numnf Mod 1000000), RegistroG(numnf, tarifa:=tarifa), ("Z000003" & "00000000000005678").PadRight(150)})
        Dim tela = AnalisarRetorno(arquivo)
        p.Caixas.Resposta = DialogResult.Yes
        p.Post(Sub() C(Of Button)(tela, "cmdExec").PerformClick())
        ' The general listing is shown (modal) before the file is moved.
        p.Esperar(Function() Programa.Aberta("frmViewRelatorios") IsNot Nothing)
        p.Caixas.Resposta = DialogResult.None
        p.Ui(Sub() Programa.Aberta("frmViewRelatorios").Close())
        p.Esperar(Function() File.Exists(Path.Combine(destino, "baixados", "BX" & Date.Now.ToString("ddMMyyyy") & "-arr104.ret")))
        p.Ui(Sub() tela.Close())
        ' Settled on the day the G record says it was paid (not its credit day nor the invoice's due date).
        Dim paga = repositorioBase.ConsultarTabela("SELECT `flgst`, `datapag` FROM `nf` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)
        Assert.Equal({"P", "18/04/2026"}, {paga("flgst").ToString(), CDate(paga("datapag")).ToString("dd/MM/yyyy")})
        Assert.Equal("Baixada", repositorioBase.ConsultarTabela("SELECT `avisos` FROM `bxarqbco_arr_itens` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)(0))
    End Sub

    ' A G record whose fee field is blank (no fee charged) is read as a fee of zero: the file is analysed and the bill
    ' settled as any other.
    <Fact>
    Public Sub RetornoContaDeConsumo_TarifaEmBrancoBaixaAFatura()
        Dim numnf = Fatura("04/2026", #4/20/2026#, 56.78D)
        Try
            RetornoContaDeConsumo(numnf, Space(7))
            Assert.Equal(0D, CDec(repositorioBase.ConsultarTabela("SELECT `tarifa` FROM `bxarqbco_arr_itens` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)(0)))
        Finally
            repositorioBase.Executar("DELETE FROM `bxarqbco_arr_itens` WHERE `numnf` = @numnf", New With {numnf})
            repositorioBase.Executar("DELETE FROM `bxarqbco_arr` WHERE `banid` = 104 AND `seqarquivo` = @seq", New With {.seq = numnf Mod 1000000})
        End Try
    End Sub

    ' The same bill paid three times in one file: the analysis counts the first payment as received and the other two
    ' as duplicates.
    <Fact>
    Public Sub RetornoContaDeConsumo_TresPagamentosDaMesmaFatura()
        Dim numnf = Fatura("04/2026", #4/20/2026#, 56.78D)
        Dim arquivo = Path.Combine(Pasta("triplo" & numnf), "arr104.ret")
        Dim g = RegistroG(numnf)
        File.WriteAllLines(arquivo, {RegistroA(1), g, g, g, ("Z000005" & "00000000000017034").PadRight(150)})
        Dim tela = AnalisarRetorno(arquivo)
        Dim totais = p.Ui(Function()
                              Using tela
                                  Return {"txtEsReceb", "txtDpReg"}.Select(Function(n) C(Of TextBox)(tela, n).Text).ToArray()
                              End Using
                          End Function)
        Assert.Equal({"1", "2"}, totais)
    End Sub

    ' A counter file with a bill still in billing and one not found: the No given to the first warning stops the
    ' registering, whatever the second is answered; nothing is settled.
    <Fact>
    Public Sub RetornoContaDeConsumo_NaoAoAvisoDeFaturamentoNaoBaixa()
        Dim numnf = Fatura("04/2026", #4/20/2026#, 56.78D)
        Dim transicao = numnf + 1
        repositorioBase.Executar("INSERT INTO `nftransicao` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `rota`, " &
                                 "`grupo`, `ta`, `codclas`, `valortot`, `valorliq`, `flgst`, `datavenc`) VALUES (@transicao, '05/2026', 202605, 202605, " &
                                 "'071', '01', '000001', 710001, 710001, '0710', 'B', '01B100', '9100', 56.78, 56.78, '', '2026-05-20')", New With {transicao})
        Dim destino = Pasta("faturamento" & numnf)
        Directory.CreateDirectory(Path.Combine(destino, "baixados"))
        Dim arquivo = Path.Combine(destino, "arr104.ret")
        File.WriteAllLines(arquivo, {RegistroA(numnf Mod 1000000), RegistroG(numnf), RegistroG(transicao, "0526"), RegistroG(numnf + 2, "0626"),
                                     ("Z000005" & "00000000000017034").PadRight(150)})
        Try
            Dim tela = AnalisarRetorno(arquivo)
            p.Caixas.Responder = Function(t) If(t.Contains("em faturamento") OrElse t.StartsWith("Deseja Imprimir"), DialogResult.No, DialogResult.Yes)
            p.Ui(Sub() C(Of Button)(tela, "cmdExec").PerformClick())
            p.Caixas.Responder = Nothing
            p.Ui(Sub() tela.Close())
            Assert.Equal("", repositorioBase.ConsultarTabela("SELECT `flgst` FROM `nf` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)("flgst").ToString())
        Finally
            p.Caixas.Responder = Nothing
            repositorioBase.Executar("DELETE FROM `nftransicao` WHERE `numnf` = @transicao", New With {transicao})
            repositorioBase.Executar("DELETE FROM `bxarqbco_arr_itens` WHERE `banid` = 104 AND `seqarquivo` = @seq", New With {.seq = numnf Mod 1000000})
            repositorioBase.Executar("DELETE FROM `bxarqbco_arr` WHERE `banid` = 104 AND `seqarquivo` = @seq", New With {.seq = numnf Mod 1000000})
        End Try
    End Sub

    ' A cut made before the invoice was paid is registered afterwards on its notice, picked by its number (regnum).
    <Fact>
    Public Sub RegistrarCorteEspecial_GravaODiaDoCorteNoReaviso()
        Dim numnf = Fatura("03/2026", #3/15/2026#, 99.99D)
        repositorioBase.Executar("UPDATE `nf` SET `flgst` = 'P', `datapag` = '2026-04-10' WHERE `numnf` = @numnf", New With {numnf})
        repositorioBase.Executar("INSERT INTO `concorte` (`cons_id`, `unid_id`, `zona`, `livro`, `conta`, `numnf`, `mesano`, `valor`, `datavenc`, `datapag`, " &
                                 "`datareav`, `prazoreav`, `dataentrega`, `sit`, `ta`) VALUES (710001, 710001, '071', '01', '000001', @numnf, '03/2026', " &
                                 "99.99, '2026-03-15', '2026-04-10', '2026-03-20', '2026-04-05', '2026-03-21', 'P', '01B100')", New With {numnf})
        Dim regnum = CInt(repositorioBase.ConsultarTabela("SELECT `regnum` FROM `concorte` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)(0))
        p.Menu("mnuAtendimentoComercial_ReavisoCorte_RegistrarCorteEspecial")
        Dim tela = p.Tela("frmConfirmaCorteEspecial")
        p.Ui(Sub()
                 Using tela
                     C(Of TextBox)(tela, "txtZona").Text = "071"
                     C(Of TextBox)(tela, "txtLivro").Text = "01"
                     C(Of TextBox)(tela, "txtConta").Text = "000001"
                     C(Of Button)(tela, "cmdBuscar").PerformClick()
                     Dim faturas As Object = Programa.Controle(tela, "msfgDados")
                     faturas.Row = Enumerable.Range(1, faturas.Rows - 1).First(Function(r) faturas.get_TextMatrix(r, 15) = CStr(regnum))
                     GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(faturas, {EventArgs.Empty})
                     C(Of DateTimePicker)(tela, "dtpCorte").Value = #4/8/2026#
                     C(Of Button)(tela, "cmdSalvar").PerformClick()
                 End Using
             End Sub)
        Assert.Equal(#4/8/2026#, CDate(repositorioBase.ConsultarTabela("SELECT `datacorte` FROM `concorte` WHERE `regnum` = @regnum", New With {regnum}).Rows(0)(0)))
    End Sub

    ' Each overdue delivered notice of a unit is listed, and the cut is registered by the one picked (here the newest).
    <Fact>
    Public Sub RegistrarCorte_CortaPeloReavisoEscolhido()
        Dim antiga = Fatura("10/2026", #10/15/2026#, 11.11D), nova = Fatura("11/2026", #11/15/2026#, 22.22D)
        For Each n In {antiga, nova}
            repositorioBase.Executar("INSERT INTO `concorte` (`cons_id`, `unid_id`, `zona`, `livro`, `conta`, `numnf`, `mesano`, `valor`, `datareav`, " &
                                     "`prazoreav`, `dataentrega`, `sit`, `ta`) VALUES (710001, 710001, '071', '01', '000001', @n, @mesano, 1, @reav, @prazo, @reav, 'E', '01B100')",
                                     New With {n, .mesano = If(n = nova, "11/2026", "10/2026"), .reav = Date.Today.AddDays(If(n = nova, -20, -40)), .prazo = Date.Today.AddDays(If(n = nova, -5, -25))})
        Next
        p.Menu("mnuAtendimentoComercial_ReavisoCorte_RegistrarCorte")
        Dim tela = p.Tela("frmConfirmaCorte")
        p.Caixas.Resposta = DialogResult.Yes
        p.Ui(Sub()
                 Using tela
                     C(Of TextBox)(tela, "txtZona").Text = "071"
                     C(Of TextBox)(tela, "txtLivro").Text = "01"
                     C(Of TextBox)(tela, "txtConta").Text = "000001"
                     C(Of Button)(tela, "cmdBuscar").PerformClick()
                     Dim reavisos As Object = Programa.Controle(tela, "msfReaviso")
                     reavisos.Row = Enumerable.Range(1, reavisos.Rows - 1).First(Function(r) reavisos.get_TextMatrix(r, 0) = CStr(nova))
                     GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(reavisos, {EventArgs.Empty})
                     C(Of Button)(tela, "cmdSalvar").PerformClick()
                 End Using
             End Sub)
        Dim sit = repositorioBase.ConsultarTabela("SELECT `numnf`, `sit` FROM `concorte` WHERE `numnf` IN (@antiga, @nova)", New With {antiga, nova}).Rows.Cast(Of DataRow)()
        Assert.Equal({"E", "C"}, {sit.Single(Function(r) CLng(r("numnf")) = antiga)("sit"), sit.Single(Function(r) CLng(r("numnf")) = nova)("sit")})
    End Sub

    ' The unit's Link Center row (AtualizaSituacaoUnidadeLC, as the cut calls it) takes the situation it is given, with
    ' its date: a reconnection clears the cut date; a disconnection that removes the meter clears the meter's number.
    <Fact>
    Public Sub SituacaoUnidadeLinkCenter_GravaASituacaoDada()
        Const Lc As String = "`solvilio_pritavex`.`uc`"
        repositorioBase.Executar("DELETE FROM " & Lc & " WHERE `unid_id_fatwin` = 710001; INSERT INTO " & Lc & " (`unid_id_fatwin`, `grupo`, `situacao`, " &
                                 "`data_corte`, `numero_medidor`) VALUES (710001, 'B', 'C', '2026-04-08', 'M71001')")
        Dim atualiza = GetType(dalmera.UI.Desktop.frmLogin).Assembly.GetType("dalmera.UI.Desktop.ModuloGlobal").GetMethod("AtualizaSituacaoUnidadeLC")
        Dim gravar As Func(Of Object(), String) =
            Function(args)
                p.Ui(Sub() atualiza.Invoke(Nothing, args))
                Return CStr(repositorioBase.ConsultarTabela("SELECT CONCAT_WS('|', `situacao`, IFNULL(DATE(`data_corte`), '-'), IFNULL(DATE(`data_religacao`), '-'), " &
                                                            "IFNULL(DATE(`data_desligamento`), '-'), `numero_medidor`) FROM " & Lc & " WHERE `unid_id_fatwin` = 710001").Rows(0)(0))
            End Function
        Try
            Assert.Equal("L|-|2026-05-02|-|M71001", gravar({710001L, "B", "L", #5/2/2026#, "OS", "N"}))
            Assert.Equal("D|-|2026-05-02|2026-06-01|", gravar({710001L, "B", "D", #6/1/2026#, "OS", "S"}))
        Finally
            repositorioBase.Executar("DELETE FROM " & Lc & " WHERE `unid_id_fatwin` = 710001")
        End Try
    End Sub

    ' A low-income (TSEE, class 9105) notice delivered gets the TSEE deadline (30 days), not the normal one (15).
    <Fact>
    Public Sub RegistroEntrega_PrazoDoReavisoTsee()
        Dim numnf = Fatura("10/2026", #10/15/2026#, 33.33D, "01B105", "9105")
        repositorioBase.Executar("INSERT INTO `concorte` (`cons_id`, `unid_id`, `zona`, `livro`, `conta`, `numnf`, `mesano`, `valor`, `datareav`, " &
                                 "`prazoreav`, `sit`, `ta`, `codclas`) VALUES (710001, 710001, '071', '01', '000001', @numnf, '10/2026', 33.33, " &
                                 "'2026-11-20', '2026-12-05', 'R', '01B105', '9105')", New With {numnf})
        p.Menu("mnuAtendimentoComercial_ReavisoCorte_RegistroEntrega")
        Dim tela = p.Tela("frmConfirmaEntrega")
        p.Ui(Sub()
                 Using tela
                     ' The identifier typed as a user does (into the zone first), each box left in turn: the account's Leave looks it up.
                     C(Of TextBox)(tela, "txtZona").Focus()
                     For Each campo In {"txtZona|071", "txtLivro|01", "txtConta|000001"}.Select(Function(x) x.Split("|"c))
                         C(Of TextBox)(tela, campo(0)).Text = campo(1)
                         GetType(Control).GetMethod("OnLeave", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(C(Of TextBox)(tela, campo(0)), {EventArgs.Empty})
                     Next
                     Dim reavisos As Object = Programa.Controle(tela, "msfReaviso")
                     reavisos.Row = Enumerable.Range(1, reavisos.Rows - 1).First(Function(r) reavisos.get_TextMatrix(r, 1) = CStr(numnf))
                     GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(reavisos, {EventArgs.Empty})
                     C(Of DateTimePicker)(tela, "dtpEntrega").Value = #11/25/2026#
                     C(Of Button)(tela, "cmdSalvar").PerformClick()
                 End Using
             End Sub)
        Assert.Equal(#12/25/2026#, CDate(repositorioBase.ConsultarTabela("SELECT `prazoreav` FROM `concorte` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)(0)).Date)
    End Sub

    ' A unit that paid its only invoice of a closed year gets its declaration, with that invoice and its due date as
    ' the first and last of the year.
    <Fact>
    Public Sub DeclaracaoQuitacaoAnual_DeclaraAUnicaFaturaPagaDoAno()
        Dim numnf = Fatura("07/2019", #7/15/2019#, 45.67D)
        repositorioBase.Executar("UPDATE `nf` SET `flgst` = 'P', `datapag` = '2019-07-10' WHERE `numnf` = @numnf", New With {numnf})
        Dim apagar = "DELETE FROM `declaracao_debito{0}` WHERE `ano` = 2019 AND `zona` = '071' AND `livro` = '01' AND `conta` = '000001'"
        p.Menu("mnuAtendimentoComercial_DeclaracaoQuitacaoAnualDebitos")
        Dim tela = p.Tela("frmDeclaracaoQuitacao")
        Try
            p.Ui(Sub()
                     Using tela
                         C(Of DateTimePicker)(tela, "dtpAno").Value = #6/1/2019#
                         C(Of CheckBox)(tela, "chkZLC").Checked = True
                         C(Of TextBox)(tela, "txtZona").Text = "071"
                         C(Of TextBox)(tela, "txtLivro").Text = "01"
                         C(Of TextBox)(tela, "txtConta").Text = "000001"
                         C(Of Button)(tela, "cmdProcessar").PerformClick()
                     End Using
                 End Sub)
            Dim fatura = repositorioBase.ConsultarTabela("SELECT `mesano`, `valor` FROM `declaracao_debito_faturas` WHERE `numnf` = @numnf AND `ano` = 2019", New With {numnf}).Rows(0)
            Assert.Equal({201907D, 45.67D}, {CDec(fatura("mesano")), CDec(fatura("valor"))})
            Dim declaracao = repositorioBase.ConsultarTabela("SELECT `datavenc_menor`, `datavenc_maior` FROM `declaracao_debito` WHERE `ano` = 2019 AND `conta` = '000001' AND `zona` = '071' AND `livro` = '01'").Rows(0)
            Assert.Equal({#7/15/2019#, #7/15/2019#}, {CDate(declaracao("datavenc_menor")), CDate(declaracao("datavenc_maior"))})
        Finally
            repositorioBase.Executar(String.Format(apagar, ""))
            repositorioBase.Executar(String.Format(apagar, "_faturas"))
        End Try
    End Sub

    ' A unit that still owes an invoice of an earlier year gets no declaration, however many invoices it paid since.
    <Fact>
    Public Sub DeclaracaoQuitacaoAnual_QuemDeveAnoAnteriorNaoEDeclarado()
        Fatura("03/2017", #3/15/2017#, 11.11D)
        For Each paga In {Fatura("03/2018", #3/15/2018#, 22.22D), Fatura("03/2019", #3/15/2019#, 33.33D)}
            repositorioBase.Executar("UPDATE `nf` SET `flgst` = 'P', `datapag` = `datavenc` WHERE `numnf` = @paga", New With {paga})
        Next
        Dim apagar = "DELETE FROM `declaracao_debito{0}` WHERE `ano` IN (2017, 2018, 2019) AND `zona` = '071' AND `livro` = '01' AND `conta` = '000001'"
        p.Menu("mnuAtendimentoComercial_DeclaracaoQuitacaoAnualDebitos")
        Dim tela = p.Tela("frmDeclaracaoQuitacao")
        Try
            p.Ui(Sub()
                     Using tela
                         C(Of DateTimePicker)(tela, "dtpAno").Value = #6/1/2019#
                         C(Of CheckBox)(tela, "chkZLC").Checked = True
                         C(Of TextBox)(tela, "txtZona").Text = "071"
                         C(Of TextBox)(tela, "txtLivro").Text = "01"
                         C(Of TextBox)(tela, "txtConta").Text = "000001"
                         C(Of Button)(tela, "cmdProcessar").PerformClick()
                     End Using
                 End Sub)
            For Each tabela In {"", "_faturas"}
                Assert.Equal(0L, CLng(repositorioBase.ConsultarTabela(String.Format(apagar, tabela).Replace("DELETE", "SELECT COUNT(*)")).Rows(0)(0)))
            Next
        Finally
            repositorioBase.Executar(String.Format(apagar, ""))
            repositorioBase.Executar(String.Format(apagar, "_faturas"))
        End Try
    End Sub

    ' NIS: a beneficiary's record never altered (no alteration date), flagged to send, is written to the file.
    <Fact>
    Public Sub Nis_RegistroNuncaAlteradoEntraNoArquivo()
        Dim apagar = "DELETE FROM `nis` WHERE `nome_nis` = 'NIS NUNCA ALTERADO'"
        Dim caminho = repositorioBase.ConsultarTabela("SELECT `valor` FROM `configuracoes` WHERE `nome` = 'caminho.nis'").Rows(0)(0)
        repositorioBase.Executar("INSERT INTO `nis` (`cpf`, `unid_id`, `cons_id`, `nis`, `evento`, `flgst`, `nome_nis`, `data_cadastro`, `data_nascimento`) " &
                                 "VALUES ('12345678909', 710001, 710001, '12345678901', 'I', '*', 'NIS NUNCA ALTERADO', '2020-05-10', '1980-02-03')")
        Dim destino = Pasta("nis")
        File.Delete(Path.Combine(destino, "APLBXR.txt"))
        p.Menu("mnuMovimentacaoArquivos_NIS")
        Dim tela = p.Tela("frmEnviarNis")
        Try
            p.Ui(Sub()
                     Using tela
                         C(Of DateTimePicker)(tela, "DTPMesAno").Value = #11/1/2026#
                         C(Of TextBox)(tela, "txtDir").Text = destino
                         C(Of TextBox)(tela, "txtArquivo").Text = "APLBXR.txt"
                         C(Of Button)(tela, "cmdGerar").PerformClick()
                     End Using
                 End Sub)
            Assert.Contains("NIS NUNCA ALTERADO", File.ReadAllText(Path.Combine(destino, "APLBXR.txt")))
        Finally
            repositorioBase.Executar(apagar)
            repositorioBase.Executar("UPDATE `configuracoes` SET `valor` = @caminho WHERE `nome` = 'caminho.nis'", New With {caminho})
        End Try
    End Sub

    ' Remessa Pix \ Boleto by route: the route list shows route 0710 as 710; the checked route's invoice is registered
    ' at its bank (Sicoob, a hybrid slip).
    <Fact>
    Public Sub RemessaPixBoleto_PorRotaRegistraAFaturaDaRota()
        Dim numnf = Fatura("03/2027", #3/28/2027#, 45.67D)
        repositorioBase.Executar("UPDATE `nf` SET `banco_fatur` = '756' WHERE `numnf` = @numnf", New With {numnf})
        Dim pixAtivo = repositorioBase.ConsultarTabela("SELECT `valor` FROM `configuracoes` WHERE `nome` = 'PIX.ATIVO'").Rows(0)(0)
        Dim pasta = Environment.CurrentDirectory
        Using banco As New BancoStandIn.Servidor(18081)
            banco.Start()
            ' The settings name the client certificate from the repository root, where the program starts.
            Environment.CurrentDirectory = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
            Try
                repositorioBase.Executar("UPDATE `configuracoes` SET `valor` = 'True' WHERE `nome` = 'PIX.ATIVO'")
                p.Menu("mnuMovimentacaoArquivos_CriacaoPixECodigoBarras")
                Dim tela = p.Tela("FrmEnviarBcosPix")
                p.Ui(Sub()
                         Using tela
                             C(Of TextBox)(tela, "txtMesAno").Text = "03/2027"
                             C(Of CheckBox)(tela, "chkporrota").CheckState = CheckState.Checked
                             C(Of Button)(tela, "cbProcessar").PerformClick()
                             C(Of ListView)(tela, "LVRota").Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "710").Checked = True
                             C(Of Button)(tela, "cmdGerar").PerformClick()
                         End Using
                     End Sub)
                Assert.Equal("SICOOB", Convert.ToString(Assert.Single(repositorioBase.ConsultarTabela("SELECT `banident` FROM `nfpix` WHERE `numnf` = @numnf", New With {numnf}).Rows.Cast(Of DataRow)())(0)))
            Finally
                repositorioBase.Executar("DELETE FROM `nfpix` WHERE `numnf` = @numnf; UPDATE `configuracoes` SET `valor` = @pixAtivo WHERE `nome` = 'PIX.ATIVO'", New With {numnf, pixAtivo})
                Environment.CurrentDirectory = pasta
            End Try
        End Using
    End Sub

    ' Liberar Fatura Mobile with the Sicoob automatic collection off ("N"): the invoice held for the mobile reading is
    ' released and its PIX charge is kept, not cancelled at the bank.
    <Fact>
    Public Sub LiberarFaturaMobile_SemBaixaAutomaticaMantemOPix()
        Dim numnf = CLng(repositorioBase.ConsultarTabela("SELECT IFNULL(MAX(`numnf`), 0) + 1 FROM `nftransicao`").Rows(0)(0))
        Dim baixa = repositorioBase.ConsultarTabela("SELECT `valor` FROM `configuracoes` WHERE `nome` = 'arrecadacao.automatico.sicoob'").Rows(0)(0)
        repositorioBase.Executar("INSERT INTO `nftransicao` (`numnf`, `mesano`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `mobile`, `mobile_retorno`) " &
                                 "VALUES (@numnf, '11/2026', 202611, '071', '01', '000001', 710001, 710001, 1, 1); " &
                                 "INSERT INTO `nftransicaopix` (`numnf`, `mesano`, `grupo`, `nossonumero`, `banident`, `banarrec`, `typescope`) " &
                                 "VALUES (@numnf, '11/2026', 'B', 'TXIDLIBERARMOBILE', 'SICOOB', 756, 'pix'); " &
                                 "UPDATE `configuracoes` SET `valor` = 'N' WHERE `nome` = 'arrecadacao.automatico.sicoob'", New With {numnf})
        Try
            p.Menu("mnuMovimentacaoArquivos_Bancos_Liberar_Fatura_Mobile")
            Dim tela = p.Tela("frmLiberarFaturaMobileProcessamento")
            Dim avisos = p.Ui(Function() p.Caixas.Textos.Count)
            p.Caixas.Resposta = DialogResult.Yes
            p.Ui(Sub()
                     Using tela
                         C(Of TextBox)(tela, "txtNumeroFatura").Text = CStr(numnf)
                         C(Of Button)(tela, "btnBuscar").PerformClick()
                         C(Of Button)(tela, "btnProcessar").PerformClick()
                     End Using
                 End Sub)
            Assert.Contains("Fatura Mobile Liberada!", p.Caixas.Textos.Skip(avisos))
            Assert.Equal(0, CInt(repositorioBase.ConsultarTabela("SELECT `mobile` FROM `nftransicao` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)(0)))
            Assert.Equal(1, repositorioBase.ConsultarTabela("SELECT 1 FROM `nftransicaopix` WHERE `numnf` = @numnf", New With {numnf}).Rows.Count)
        Finally
            repositorioBase.Executar("DELETE FROM `nftransicao` WHERE `numnf` = @numnf; DELETE FROM `nftransicaopix` WHERE `numnf` = @numnf; " &
                                     "UPDATE `configuracoes` SET `valor` = @baixa WHERE `nome` = 'arrecadacao.automatico.sicoob'", New With {numnf, baixa})
        End Try
    End Sub

    ' Remessa Boleto (Sicoob, CNAB240), two files in one session: the second's header carries the next sequence (43
    ' after 42), and the bank keeps the last one sent.
    <Fact>
    Public Sub RemessaBoleto_SegundoArquivoLevaASequenciaSeguinte()
        Dim numnf = Fatura("04/2027", #4/20/2027#, 66.6D)
        repositorioBase.Executar("UPDATE `nf` SET `banco_fatur` = '756' WHERE `numnf` = @numnf", New With {numnf})
        Dim banco = repositorioBase.ConsultarTabela("SELECT `tpmovto`, `sequencialboleto` FROM `bancos` WHERE `ban_id` = 756").Rows(0)
        repositorioBase.Executar("UPDATE `bancos` SET `tpmovto` = 'D', `sequencialboleto` = 41 WHERE `ban_id` = 756")
        Dim destino = Path.Combine(Pasta("remboleto"), "rem")
        Try
            p.Menu("mnuMovimentacaoArquivos_Bancos_Boleto")
            Dim tela = p.Tela("FrmEnviarBcos")
            Dim sequencias = p.Ui(Function()
                                      Using tela
                                          C(Of TextBox)(tela, "txtMesAno").Text = "04/2027"
                                          C(Of ComboBox)(tela, "cmbDiaVenc").SelectedIndex = 0
                                          Return {1, 2}.Select(Function(i)
                                                                   C(Of TextBox)(tela, "txtDir").Text = destino & i
                                                                   C(Of Button)(tela, "cmdGerar").PerformClick()
                                                                   ' The file header's sequence, positions 158-163.
                                                                   Return File.ReadLines(destino & i & ".rem").First().Substring(157, 6)
                                                               End Function).ToArray()
                                      End Using
                                  End Function)
            Assert.Equal({"000042", "000043"}, sequencias)
            Assert.Equal(43, CInt(repositorioBase.ConsultarTabela("SELECT `sequencialboleto` FROM `bancos` WHERE `ban_id` = 756").Rows(0)(0)))
        Finally
            repositorioBase.Executar("UPDATE `bancos` SET `tpmovto` = @tpmovto, `sequencialboleto` = @seq WHERE `ban_id` = 756",
                                     New With {.tpmovto = banco("tpmovto"), .seq = banco("sequencialboleto")})
        End Try
    End Sub

    ' Faturamentos (frmArrec): a unit is marked "+Inadimplente" for three or more cuts of the last year; older cuts
    ' don't count (three in 2024 and two last month: no mark).
    <Fact>
    Public Sub Faturamentos_InadimplentePelosCortesDoUltimoAno()
        For Each corte In {#2/10/2024#, #6/12/2024#, #11/14/2024#, Date.Today.AddMonths(-1), Date.Today.AddMonths(-1).AddDays(-3)}
            repositorioBase.Executar("INSERT INTO `concorte` (`cons_id`, `unid_id`, `zona`, `livro`, `conta`, `numnf`, `mesano`, `datacorte`, `sit`) " &
                                     "VALUES (710001, 710001, '071', '01', '000001', 0, '', @corte, 'C')", New With {corte})
        Next
        p.Menu("mnuAtendimentoComercialUC_Faturamentos")
        Dim tela = p.Tela("frmArrec")
        p.Ui(Sub() C(Of Button)(tela, "cmdLocalizar").PerformClick())
        Dim busca = p.Tela("frmLocalizaUnidade")
        Dim aviso = p.Ui(Function()
                             C(Of ComboBox)(busca, "cmbOpcoes").SelectedIndex = 1
                             C(Of TextBox)(busca, "txtZona").Text = "071"
                             C(Of TextBox)(busca, "txtLivro").Text = "01"
                             C(Of TextBox)(busca, "txtConta").Text = "000001"
                             C(Of Button)(busca, "cmdLocalizar").PerformClick()
                             Dim lista = C(Of ListView)(busca, "lvwLocalizaUnidades")
                             lista.FocusedItem = lista.Items(0)
                             GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lista, {EventArgs.Empty})
                             Return C(Of TextBox)(tela, "txtIdent").Text & " " & C(Of TextBox)(tela, "txtAviso").Text
                         End Function)
        p.Fechar()
        p.Ui(Sub() tela.Dispose())
        Assert.StartsWith("071.01.000001", aviso)
        Assert.DoesNotContain("Inadimplente", aviso)
    End Sub

    ' Ressarcimento de Indicadores: a value of a thousand or more is written as a plain number with a decimal point,
    ' with no digit grouping ("1234.50", not "1.234.50").
    <Fact>
    Public Sub RessarcimentoIndicadores_ValorDeMilOuMais()
        Const Minhas As String = "DELETE FROM `indicadores` WHERE `mesanoref` = '02/2018' AND `conta` = '000001'"
        repositorioBase.Executar(Minhas)
        repositorioBase.Executar("INSERT INTO `indicadores` (`mesanoref`, `tipo`, `grupo`, `zona`, `livro`, `conta`, `vcm`, `vdic`, `vfic`, `vdmic`) " &
                                 "VALUES ('02/2018', 'M', 'B', '071', '01', '000001', 1234.5, 1500.25, 0, 0)")
        Dim destino = Pasta("ressind")
        Dim arquivo As String = Nothing
        Try
            p.Menu("mnuMovimentacaoArquivos_RessarcimentoIndicadores")
            Dim tela = p.Tela("frmEmissaoRessInd")
            p.Ui(Sub()
                     Using tela
                         C(Of DateTimePicker)(tela, "dtpMesAno").Value = #2/1/2018#
                         C(Of TextBox)(tela, "txtDir").Text = destino
                         arquivo = Path.Combine(destino, C(Of TextBox)(tela, "txtArquivo").Text)
                         C(Of Button)(tela, "cmdGerar").PerformClick()
                     End Using
                 End Sub)
            Dim xml = File.ReadAllText(arquivo)
            Assert.Contains("<valor_indicador>1234.50</valor_indicador>", xml)
            Assert.Contains("<valor_indicador>1500.25</valor_indicador>", xml)
        Finally
            repositorioBase.Executar(Minhas)
        End Try
    End Sub

    ' TSEE DMR (CSV): a low-income unit with no neighbourhood (the seed's 085.01.000002) gets the placeholder, and the
    ' file is made.
    <Fact>
    Public Sub EmissaoTseeDmr_UnidadeSemBairro()
        Dim numnf = CLng(repositorioBase.ConsultarTabela("SELECT IFNULL(MAX(`numnf`), 0) + 1 FROM `nf`").Rows(0)(0))
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `grupo`, " &
                                 "`ta`, `codclas`, `flgst`, `flgmedfat`, `fase`, `dataleitant`, `dataleit`, `itensserv`) VALUES " &
                                 "(@numnf, '02/2018', 201802, 201802, '085', '01', '000002', 850002, 850002, 'B', '01B105', '9105', '', 'N', 'M', " &
                                 "'2018-01-15', '2018-02-15', '030201009?70$;030202009?45.30$;')", New With {numnf})
        faturas.Add(numnf)
        Dim destino = Pasta("dmr" & numnf)
        p.Menu("mnuMovimentacaoArquivos_EmissaoTseeDmr")
        Dim tela = p.Tela("frmEmissaoTseeDmr_v2")
        Dim avisos = p.Ui(Function() p.Caixas.Textos.Count)
        p.Ui(Sub()
                 C(Of DateTimePicker)(tela, "dtpMesAno").Value = #2/1/2018#
                 C(Of TextBox)(tela, "txtArquivo").Text = destino
             End Sub)
        p.Post(Sub() C(Of Button)(tela, "btnExportarExcel").PerformClick())
        p.Esperar(Function() p.Caixas.Textos.Count > avisos)
        p.Ui(Sub() tela.Close())
        Assert.Equal({"Arquivo DMR Gerado com Sucesso!"}, p.Caixas.Textos.Skip(avisos))
        Assert.Contains(File.ReadAllLines(Directory.GetFiles(destino, "LUZDOPOVO.csv", SearchOption.AllDirectories).Single()),
                        Function(l) l.Contains(";08501000002;") AndAlso l.Contains(";SEM BAIRRO CADASTRADO;"))
    End Sub

    ' TSEE DMR, monthly XML (Mensal, the annual file unticked): a low-income unit's 70 kWh billed 45,30 at the B1 rate of
    ' 700 per MWh (49,00) gives its subsidy, 3,70, in the month's DMR (Quadro I); another's 60 kWh billed 40,00 with
    ' flgmedfat S gives 2,00, in Quadro III alone.
    <Fact>
    Public Sub EmissaoTseeDmr_XmlMensalComODmrDaBaixaRenda()
        Dim numnf = CLng(repositorioBase.ConsultarTabela("SELECT IFNULL(MAX(`numnf`), 0) + 1 FROM `nf`").Rows(0)(0))
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `grupo`, " &
                                 "`ta`, `codclas`, `flgst`, `flgmedfat`, `fase`, `dataleitant`, `dataleit`, `itensserv`) VALUES " &
                                 "(@numnf, '03/2018', 201803, 201803, '085', '01', '000002', 850002, 850002, 'B', '01B105', '9105', '', 'N', 'M', " &
                                 "'2018-02-15', '2018-03-17', '030201009?70$;030202009?45.30$;'), " &
                                 "(@numnf + 1, '03/2018', 201803, 201803, '071', '01', '000001', 710001, 710001, 'B', '01B105', '9105', '', 'S', 'M', " &
                                 "'2018-02-15', '2018-03-17', '030201009?60$;030202009?40.00$;')", New With {numnf})
        faturas.AddRange({numnf, numnf + 1})
        Const tarifa As String = "DELETE FROM `tarifa` WHERE `num` = '01B1021104' AND `referencia` = '2017-01-01'"
        repositorioBase.Executar(tarifa)
        repositorioBase.Executar("INSERT INTO `tarifa` (`num`, `referencia`, `descri`, `valor`) VALUES ('01B1021104', '2017-01-01', 'B1 RESIDENCIAL', 700)")
        Try
            Dim destino = Pasta("dmrmensal" & numnf)
            p.Menu("mnuMovimentacaoArquivos_EmissaoTseeDmr")
            Dim tela = p.Tela("frmEmissaoTseeDmr_v2")
            Dim avisos = p.Ui(Function() p.Caixas.Textos.Count)
            p.Ui(Sub()
                     C(Of RadioButton)(tela, "rdbMensal").Checked = True
                     C(Of CheckBox)(tela, "chkMensalAnual").Checked = False
                     C(Of DateTimePicker)(tela, "dtpMesAno").Value = #3/1/2018#
                     C(Of TextBox)(tela, "txtArquivo").Text = destino
                 End Sub)
            p.Post(Sub() C(Of Button)(tela, "btnExportarXML").PerformClick())
            p.Esperar(Function() p.Caixas.Textos.Count > avisos)
            p.Ui(Sub() tela.Close())
            Assert.Equal({"Arquivo DMR Gerado com Sucesso!"}, p.Caixas.Textos.Skip(avisos))
            Dim xml = XDocument.Load(Directory.GetFiles(destino, "scs_*_dmr_mensal_032018.xml", SearchOption.AllDirectories).Single())
            Assert.Equal({"3,70", "2,00"}, {"Quadro_I", "Quadro_III_Outras_Faturas"}.Select(Function(q) xml.Root.Element(q).Element("dmr").Element("vdmr_bxr").Value))
        Finally
            repositorioBase.Executar(tarifa)
        End Try
    End Sub
End Class
