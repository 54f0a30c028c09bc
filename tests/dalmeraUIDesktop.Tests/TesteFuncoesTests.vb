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

End Class
