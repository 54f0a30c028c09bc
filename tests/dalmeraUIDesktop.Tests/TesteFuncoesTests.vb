Imports System.IO
Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports Xunit

' Manutenção > Testes (frmTeste_Funcoes) in the program started as suporte, with the bank stand-in on its port: the
' two buttons on the invoice the form works on (1198569 of 202509, database/720_teste_funcoes.sql).
<Collection("Programa")>
Public Class TesteFuncoesTests
    Private ReadOnly p As Programa

    Public Sub New(p As Programa)
        Me.p = p
    End Sub

    Private Shared Function Fatura() As DataRow
        Return repositorioBase.ConsultarTabela("SELECT `codbarra`, `dvcodbarra`, `codbarra_imagem` FROM `nf` WHERE `numnf` = 1198569").Rows(0)
    End Function

    Private Shared Function Boletos() As List(Of String)
        Return repositorioBase.ConsultarTabela("SELECT `nossonumero` FROM `nfpix` WHERE `numnf` = 1198569 AND `banident` = 'SICOOB'").Rows.
            Cast(Of DataRow)().Select(Function(r) Convert.ToString(r(0))).ToList()
    End Function

    ' Atualizar Codigo Barras makes the Sicoob bar code (bank, currency, due factor of 28/09/2025, value 98,76) and its
    ' line and stores them; Atualizar Boleto registers the slip at the bank, and again writes that one off (a write-off
    ' recorded in arrecadacao_automatica) and registers a new one in its place.
    <Fact>
    Public Sub AtualizarCodigoBarrasEBoleto()
        Using banco As New BancoStandIn.Servidor(18081)
            banco.Start()
            ' The settings name the client certificate from the repository root, where the program starts.
            Dim pasta = Environment.CurrentDirectory
            Environment.CurrentDirectory = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
            ' The invoice as database/720 seeds it, before and after.
            Dim limpar As Action = Sub() repositorioBase.Executar("UPDATE `nf` SET `codbarra` = NULL, `dvcodbarra` = NULL, `codbarra_imagem` = NULL WHERE `numnf` = 1198569; " &
                                                                 "DELETE FROM `nfpix` WHERE `numnf` = 1198569; DELETE FROM `arrecadacao_automatica` WHERE `numnf` = 1198569")
            limpar()
            p.Menu("TestesToolStripMenuItem")
            Dim tela = p.Tela("frmTeste_Funcoes")
            Dim clicar As Action(Of String) = Sub(botao) p.Ui(Sub() CType(Programa.Controle(tela, botao), Button).PerformClick())
            Try
                clicar("btnAtualizarCodigoBarras")
                Dim codigo = Fatura()
                Assert.Matches("^7569\d12180000009876\d{25}$", Convert.ToString(codigo("codbarra_imagem")))
                Assert.Equal(47, Convert.ToString(codigo("codbarra")).Length)
                Assert.NotEqual("", Convert.ToString(codigo("dvcodbarra")))

                clicar("btnAtualizarBoleto")
                Dim primeiro = Assert.Single(Boletos())
                Assert.NotEqual(codigo("codbarra_imagem"), Fatura()("codbarra_imagem"))
                clicar("btnAtualizarBoleto")
                Assert.NotEqual(primeiro, Assert.Single(Boletos()))
                Assert.Equal("B", repositorioBase.ConsultarTabela("SELECT `tipo` FROM `arrecadacao_automatica` WHERE `numnf` = 1198569").Rows.Cast(Of DataRow)().Single()(0))
                Assert.DoesNotContain(p.Caixas.Textos, Function(t) t.Contains("AtualizarBoleto") OrElse t.Contains("AtualizarCodigoBarras"))
            Finally
                p.Ui(Sub() tela.Close())
                limpar()
                Environment.CurrentDirectory = pasta
            End Try
        End Using
    End Sub

    ' Button1 (multa e juros) on a late payment of the consumer and unit the form works on (19594, 6873): the invoice of
    ' 09/2025, due 10/09/2025 (R$ 100,00), paid 20/10/2026 in the window of the billing month 11/2026, so that its
    ' months September and October come twice. On a machine whose week starts on Monday (pt-BR otherwise), with the
    ' holidays 15/11/2025 (a Saturday) and 25/12/2025 saved as Cadastro de Feriados saves them: 405 days less the
    ' weekday holidays, and 12% a year of interest over 20/30 + 12 + 20/31 months (R$ 13,31).
    <Fact>
    Public Sub MultaJurosDeUmPagamentoComMaisDeUmAnoDeAtraso()
        Dim limpar As Action = Sub() repositorioBase.Executar("DELETE FROM `nf` WHERE `numnf` = 7200002; DELETE FROM `multajuros` WHERE `cons_id` = 19594; " &
                                                             "DELETE FROM `feriados` WHERE `descricao` = 'Teste multa e juros'")
        limpar()
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `itensserv`, `valortot`, " &
                                 "`flgst`, `datavenc`, `datapag`) VALUES (7200002, '09/2025', 202509, '072', '01', '000002', 6873, 19594, '0302010009?100$;', 100, " &
                                 "'P', '2025-09-10', '2026-10-20')")
        Dim feriados As New repositorioFeriado
        feriados.Insert(New dalmera.ENTIDADE.entidadeFeriado With {.TIPO = "F", .DATA = #11/15/2025#, .DESCRICAO = "Teste multa e juros"})
        feriados.Insert(New dalmera.ENTIDADE.entidadeFeriado With {.TIPO = "F", .DATA = #12/25/2025#, .DESCRICAO = "Teste multa e juros"})
        Dim feriadosUteis = CInt(repositorioBase.ConsultarTabela("SELECT COUNT(DISTINCT DATE(`data`)) FROM `feriados` WHERE `data` BETWEEN '2025-09-10' AND '2026-10-20' " &
                                                                 "AND DAYOFWEEK(`data`) NOT IN (1, 7)").Rows(0)(0))
        p.Menu("TestesToolStripMenuItem")
        Dim tela = p.Tela("frmTeste_Funcoes")
        Dim cultura = p.Ui(Function() Threading.Thread.CurrentThread.CurrentCulture)
        Try
            p.Ui(Sub()
                     Dim segunda = CType(cultura.Clone(), Globalization.CultureInfo)
                     segunda.DateTimeFormat.FirstDayOfWeek = DayOfWeek.Monday
                     Threading.Thread.CurrentThread.CurrentCulture = segunda
                     CType(Programa.Controle(tela, "Button1"), Button).PerformClick()
                 End Sub)
            Dim multa = repositorioBase.ConsultarTabela("SELECT `diasatraso`, `vlrjuros`, `vlrmulta` FROM `multajuros` WHERE `numnf` = 7200002").Rows.Cast(Of DataRow)().Single()
            Assert.Equal(405 - feriadosUteis, CInt(multa("diasatraso")))
            Assert.Equal(13.31D, CDec(multa("vlrjuros")))
            Assert.Equal(2D, CDec(multa("vlrmulta")))
        Finally
            p.Ui(Sub()
                     Threading.Thread.CurrentThread.CurrentCulture = cultura
                     tela.Close()
                 End Sub)
            limpar()
        End Try
    End Sub

End Class
