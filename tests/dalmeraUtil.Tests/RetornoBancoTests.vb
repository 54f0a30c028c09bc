' These tests exercise the bank return and write-off code end to end. Each test seeds an open
' invoice in `nf`, registers a slip or PIX charge through a bank business class against the local
' HTTP server, and marks it paid by posting to that server. It then runs the return or write-off
' and checks the invoice, `arrecadacao_automatica`, `servicos` and `log_servicos` rows.
' BancoFixture is built once for RetornoBancoTests through IClassFixture, so every test of the
' class shares the started server, the emptied return folders and the bank row. Rows of different
' tests and runs are told apart only by a random invoice number.
Imports System.IO
Imports System.Net.Http
Imports System.Text
Imports dalmera.BLL.RegraNegocio
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.Util
Imports Xunit

''' <summary>
''' The bank stand-in (stubs/BancoStandIn) on its loopback port for the tests of this class, the return folders of
''' the settings (database/100_bancos.sql) emptied, and the Sicoob bank row the settlements record. The runner starts
''' in the test's folder; the settings name the client certificate from the repository root, where the programs start.
''' </summary>
Public Class BancoFixture
    Implements IDisposable

    ''' <summary>
    ''' Pagar posts to this base address, and it must name the same port the server below is created
    ''' with (18081).
    ''' </summary>
    Public Const Url As String = "http://127.0.0.1:18081"
    Private ReadOnly servidor As New BancoStandIn.Servidor(18081)

    Public Sub New()
        ' Moves the current directory four folders above the test assembly's folder, so relative
        ' setting values such as the certificate path resolve from there and not from the runner's
        ' start folder.
        Environment.CurrentDirectory = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
        ' Start is tried up to 30 times, one second apart. An HttpListenerException on tries 1 to
        ' 29 is caught by the filter, but on try 30 the filter is false and the exception escapes,
        ' failing the fixture and so every test of the class.
        For tentativa As Integer = 1 To 30
            Try
                servidor.Start()
                Exit For
            Catch ex As System.Net.HttpListenerException When tentativa < 30
                Threading.Thread.Sleep(1000)
            End Try
        Next
        ' Three banks each have a download folder and a move folder. Each of the six is created if
        ' absent and emptied, so a return run starts without files from earlier runs.
        For Each chave As String In {"CAMINHO.DOWNLOADARQUIVOMOVIMENTACAO.SICOOB", "CAMINHO.MOVEDOWNLOADARQUIVOMOVIMENTACAO.SICOOB",
                                     "CAMINHO.DOWNLOADARQUIVOMOVIMENTACAO.BANCODOBRASIL", "CAMINHO.MOVEDOWNLOADARQUIVOMOVIMENTACAO.BANCODOBRASIL",
                                     "CAMINHO.DOWNLOADARQUIVOMOVIMENTACAO.CAIXAECONOMICA", "CAMINHO.MOVEDOWNLOADARQUIVOMOVIMENTACAO.CAIXAECONOMICA"}
            ' Config throws here if any of these settings is missing, so the fixture needs all
            ' six.
            Dim pasta As String = Config(chave)
            Directory.CreateDirectory(pasta)
            ' Directory.GetFiles without a search option lists only the folder's top level, so
            ' files in subfolders are not deleted.
            For Each arquivo As String In Directory.GetFiles(pasta)
                File.Delete(arquivo)
            Next
        Next
        ' The SELECT ... FROM DUAL WHERE NOT EXISTS form inserts bank '756' only when no row has
        ' that number, so repeated fixture runs leave a single row.
        repositorioBase.Executar("INSERT INTO `bancos` (`nrbco`, `nmbco`) SELECT '756', 'SICOOB' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM `bancos` WHERE `nrbco` = '756')")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stops the server after xUnit has run the last test of the class.
        servidor.Dispose()
    End Sub

    Public Shared Function Config(nome As String) As String
        ' Reads the setting on every call, so a value changed during a test (see the refused-token
        ' test) is seen by later calls. A missing name gives no rows and Rows(0) throws; a DBNull
        ' value becomes an empty string through Convert.ToString.
        Return Convert.ToString(repositorioBase.ConsultarTabela("SELECT `valor` FROM `configuracoes` WHERE `nome` = @nome", New With {nome}).Rows(0)(0))
    End Function
End Class

Public Class RetornoBancoTests
    Implements IClassFixture(Of BancoFixture)

    ''' <summary>
    ''' Invoices, slips, `concorte` rows and PIX charges all get this month, keeping each invoice
    ''' and its charge in the same month.
    ''' </summary>
    Private Const MesAno As String = "12/2026"
    ''' <summary>
    ''' Shared by all instances; Random is not thread-safe, hence the SyncLock around each draw.
    ''' </summary>
    Private Shared ReadOnly sorteio As New Random()
    Private ReadOnly sicoob As New regraNegocioSicoob

    ''' <summary>
    ''' Random.Next excludes its upper bound, so numbers run from 900000000 to 999999998, widened
    ''' from Integer to Double to match numnf.
    ''' </summary>
    Private Shared Function NovoNumero() As Double
        SyncLock sorteio
            Return sorteio.Next(900000000, 999999999)
        End SyncLock
    End Function

    ''' <summary>
    ''' Requests a token for the given scope ("boletoHibrido" or "pix" here) using the current
    ''' settings for the token URL, client id and certificate.
    ''' </summary>
    Private Function Token(escopo As String) As String
        Return sicoob.GerarToken(BancoFixture.Config("URL.TOKEN.SICOOB"), BancoFixture.Config("CLIENTID.SICOOB"), BancoFixture.Config("PATH.CERTIFICADO.SICOOB"),
                                 BancoFixture.Config("PASSWORD.CERTIFICADO.SICOOB"), "", escopo)
    End Function

    ''' <summary>An open invoice with its bar code, as billing leaves it.</summary>
    Private Shared Sub NovaFatura(numnf As Double, valor As Double, vencimento As Date)
        ' `flgst` is not set, so it keeps the column's default. The refused-token test relies on
        ' this when it expects it to still be DBNull after the run.
        repositorioBase.Executar("INSERT INTO `nf` SET `numnf` = @numnf, `mesano` = @mesano, `zona` = '01', `livro` = '002', `conta` = '0003', `cons_id` = 7, `unid_id` = 8, " &
                                 "`valorliq` = @valor, `datavenc` = @vencimento, `codbarra_imagem` = 'codigo', `uf` = 'MT'",
                                 New With {numnf, .mesano = MesAno, valor, vencimento})
    End Sub

    Private Shared Function NovoBoleto(numnf As Double, valor As Double, vencimento As Date) As entidadeBoletoHibrido
        ' The payer fields are fixed; only number, month, value and due date vary per test.
        Return New entidadeBoletoHibrido With {.NUMNF = numnf, .MESANO = MesAno, .VALOR = valor, .DATAVENCIMENTO = vencimento, .CPFCNPJ = "12345678909",
            .NOME = "JOSÉ DA SILVA", .ENDERECO = "RUA DAS FLORES", .NUMERO = "10", .BAIRRO = "CENTRO", .CIDADE = "CUIABÁ", .CEP = "78005000", .UF = "MT"}
    End Function

    ''' <summary>The invoice's slip registered at Sicoob (in the stand-in), with the bank's nosso número.</summary>
    Private Function RegistrarBoleto(numnf As Double, valor As Double, vencimento As Date) As entidadeBoletoHibrido
        Dim boleto = NovoBoleto(numnf, valor, vencimento)
        ' Registers the slip at the configured Sicoob URL, with a token for the "boletoHibrido"
        ' scope.
        Dim incluido = sicoob.IncluirBoleto(Token("boletoHibrido"), BancoFixture.Config("CLIENTID.SICOOB"), BancoFixture.Config("PATH.CERTIFICADO.SICOOB"),
                                            BancoFixture.Config("PASSWORD.CERTIFICADO.SICOOB"), BancoFixture.Config("URL.GERARBOLETO.SICOOB"), 123456, 1, 98765, "DM", 0, 0, 3, 1, 2, 2, boleto)
        ' A status other than 200 fails the test before any payment is simulated.
        Assert.Equal(200, incluido.STATUS)
        ' The bank assigns the nosso número, and it is copied onto the entity because payment,
        ' consultation and write-off all identify the slip by it.
        boleto.NOSSONUMERO = incluido.NOSSONUMERO
        Return boleto
    End Function

    ''' <summary>An open invoice whose Sicoob slip was paid today in the stand-in; returns its number.</summary>
    Private Function FaturaComBoletoPago(valor As Double) As Double
        Dim numnf As Double = NovoNumero()
        ' Due ten days ahead, so a payment made today falls before the due date.
        Dim vencimento As Date = Date.Today.AddDays(10)
        NovaFatura(numnf, valor, vencimento)
        Dim boleto = RegistrarBoleto(numnf, valor, vencimento)
        ' In the interpolated string, doubled quotes give one quote and {{ }} give literal braces.
        ' The body becomes {"banco": "sicoob", "nossoNumero": "<number>"}.
        Pagar($"{{""banco"": ""sicoob"", ""nossoNumero"": ""{boleto.NOSSONUMERO}""}}")
        Return numnf
    End Function

    Private Shared Sub Pagar(corpo As String)
        Using http As New HttpClient()
            ' .Result blocks until the POST completes; any non-2xx status fails the calling test.
            Assert.True(http.PostAsync(BancoFixture.Url & "/teste/pagar", New StringContent(corpo, Encoding.UTF8, "application/json")).Result.IsSuccessStatusCode)
        End Using
    End Sub

    Private Shared Function Fatura(numnf As Double) As DataRow
        ' Rows(0) throws when the invoice is missing, which surfaces as a test error rather than a
        ' failed assertion.
        Return repositorioBase.ConsultarTabela("SELECT * FROM `nf` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)
    End Function

    Private Shared Function Arrecadacoes(numnf As Double) As DataTable
        Return repositorioBase.ConsultarTabela("SELECT * FROM `arrecadacao_automatica` WHERE `numnf` = @numnf", New With {numnf})
    End Function

    Private Shared Function UltimoLog(desde As Date) As String
        ' The window opens one second before `desde`. A row stamped in the same second as the
        ' start is therefore still found if the stored time has no fractions. Ordering by `id`
        ' descending puts the newest row first.
        Dim logs = repositorioBase.ConsultarTabela("SELECT `tarefa` FROM `log_servicos` WHERE `idservico` = 1 AND `nome` = 'Serviço Retorno Bancos' AND `data` >= @desde ORDER BY `id` DESC",
                                                   New With {.desde = desde.AddSeconds(-1)})
        Assert.NotEqual(0, logs.Rows.Count)
        ' Only the newest matching row is returned, so the assertions see the last task text the
        ' run wrote.
        Return Convert.ToString(logs.Rows(0)(0))
    End Function

    ' The nightly job: the slip paid at Sicoob comes back in the liquidation movement file; its invoice is paid, the
    ' automatic collection is recorded against the slip scope's service run, and the run's log is written.
    <Fact>
    Public Sub RetornoBancosLiquidaFaturaDoBoletoPagoEGravaServicoELog()
        Dim numnf As Double = FaturaComBoletoPago(150.75)
        Dim inicio As Date = Date.Now

        ' Runs the whole nightly return. Only this invoice's rows are checked, so other pending
        ' data does not affect the assertions.
        Call New classWindowsServiceRetornoBanco().RetornoBancos()

        Dim nf = Fatura(numnf)
        Assert.Equal("P", nf("flgst"))
        Assert.Equal(Date.Today, CDate(nf("datapag")))
        Assert.Equal("SICOOB", nf("banident"))
        Dim arrecadacao = Arrecadacoes(numnf)
        Assert.Equal(1, arrecadacao.Rows.Count)
        Assert.Equal("L", arrecadacao.Rows(0)("tipo"))
        ' CDec keeps 150.75 exact, so the comparison is not subject to Double rounding.
        Assert.Equal(150.75D, CDec(arrecadacao.Rows(0)("valor")))
        Dim servico = repositorioBase.ConsultarTabela("SELECT * FROM `servicos` WHERE `id` = @id", New With {.id = arrecadacao.Rows(0)("id_servico")}).Rows(0)
        Assert.Equal("Serviço Retorno Bancos - SICOOB - boletoHibrido", servico("nome"))
        Assert.True(CBool(servico("executado")))
        ' The run counter is only required to be at least one, not exactly one.
        Assert.True(CInt(servico("qtdexecutado")) >= 1)
        Dim log As String = UltimoLog(inicio)
        Assert.Contains("Liquidação registrada com sucesso - NF: " & numnf, log)
        Assert.Contains("Fim do serviço RetornoBancos", log)
    End Sub

    ' A slip paid above its invoice, as the return screen runs the slip return: the invoice and its overdue notice are
    ' paid, the difference becomes a refund agreement (9070000099) and a refund, and the collection row names it.
    <Fact>
    Public Sub BoletoPagoAMaiorGeraConvenioEDevolucaoDaDiferenca()
        Dim numnf As Double = NovoNumero()
        Dim vencimento As Date = Date.Today.AddDays(10)
        NovaFatura(numnf, 100.0, vencimento)
        ' The overdue notice for the same invoice starts with `sit` 'A', and the return is
        ' expected to change it to 'P'.
        repositorioBase.Executar("INSERT INTO `concorte` SET `numnf` = @numnf, `mesano` = @mesano, `zona` = '01', `livro` = '002', `conta` = '0003', `cons_id` = 7, `unid_id` = 8, `sit` = 'A'",
                                 New With {numnf, .mesano = MesAno})
        Dim boleto = RegistrarBoleto(numnf, 100.0, vencimento)
        ' The payment value of 120.50 overrides the slip's 100.00, so 20.50 is paid over the
        ' invoice.
        Pagar($"{{""banco"": ""sicoob"", ""nossoNumero"": ""{boleto.NOSSONUMERO}"", ""valor"": 120.50}}")

        Dim retorno As New classGlobalRetornoBanco
        Dim log As New classGlobalLogServico
        ' Fetches the Sicoob movement from yesterday to today. The returned file names go straight
        ' into the import, so the two calls must run in this order.
        Dim arquivos As String = retorno.RetornoSicoob(New entidadeRetornoSicoob With {.DATAINICIO = Date.Today.AddDays(-1), .DATAFIM = Date.Today}, 0, 0, "boletoHibrido", log)
        retorno.ImportacaoArquivoRetornoSicoob(arquivos, 0, "boletoHibrido", log)

        Assert.Equal("P", Fatura(numnf)("flgst"))
        Assert.Equal("P", repositorioBase.ConsultarTabela("SELECT `sit` FROM `concorte` WHERE `numnf` = @numnf", New With {numnf}).Rows(0)(0))
        Dim convenio = repositorioBase.ConsultarTabela("SELECT * FROM `convenios` WHERE `numnf_gerou` = @numnf", New With {numnf})
        Assert.Equal(1, convenio.Rows.Count)
        Assert.Equal("9070000099", convenio.Rows(0)("convenio"))
        ' 120.50 − 100.00 = 20.50, compared to two decimal places because the column is read as
        ' Double.
        Assert.Equal(20.5, CDbl(convenio.Rows(0)("valor")), 2)
        ' The agreement starts on the first of next month. On 15 March it is 1 April; in December,
        ' AddMonths rolls the year, so it is 1 January of the next year.
        Assert.Equal(New Date(Date.Today.AddMonths(1).Year, Date.Today.AddMonths(1).Month, 1), CDate(convenio.Rows(0)("dt_ini")))
        Dim devolucao = repositorioBase.ConsultarTabela("SELECT `valor` FROM `devolucao` WHERE `nf` = @numnf", New With {numnf})
        Assert.Equal(20.5, CDbl(devolucao.Rows(0)(0)), 2)
        Dim arrecadacao = Arrecadacoes(numnf)
        Assert.Equal(120.5D, CDec(arrecadacao.Rows(0)("valor")))
        Assert.EndsWith("DEVOLUÇÃO DE PAGAMENTO A MAIOR", CStr(arrecadacao.Rows(0)("ref")))
    End Sub

    ' Banco do Brasil's return as the return screen runs it: the closed slips are listed, the liquidated one is
    ' looked up for its receipt date and its invoice is paid.
    <Fact>
    Public Sub BoletoBancoDoBrasilPagoLiquidaAFatura()
        Dim numnf As Double = NovoNumero()
        Dim vencimento As Date = Date.Today.AddDays(10)
        NovaFatura(numnf, 80.25, vencimento)
        ' The prefix is followed by the invoice number padded to ten digits. For example,
        ' 912345678 gives "00031285570912345678".
        Dim nossoNumero As String = "0003128557" & numnf.ToString("0000000000")
        Dim bb As New regraNegocioBancoDoBrasil
        Dim boleto = NovoBoleto(numnf, 80.25, vencimento)
        Dim incluido = bb.IncluirBoleto(BancoFixture.Config("URL.COBRANCA.BANCODOBRASIL"), bb.GerarToken(BancoFixture.Config("URL.TOKEN.BANCODOBRASIL"), BancoFixture.Config("BASIC.BANCODOBRASIL")),
                                        BancoFixture.Config("GWDEVAPPKEY.BANCODOBRASIL"), 3128557, 17, 35, 4, "N", 2, "N", CStr(numnf), nossoNumero, "S", boleto)
        ' An empty MENSAGEM from IncluirBoleto is taken as a successful registration.
        Assert.True(String.IsNullOrEmpty(incluido.MENSAGEM))
        ' The `nfpix` row ties the invoice and month to the nosso número and bank name.
        repositorioBase.Executar("INSERT INTO `nfpix` SET `numnf` = @numnf, `mesano` = @mesano, `nossonumero` = @nossoNumero, `banident` = 'BANCO DO BRASIL'",
                                 New With {numnf, .mesano = MesAno, nossoNumero})
        Pagar($"{{""banco"": ""bb"", ""nossoNumero"": ""{nossoNumero}""}}")

        Dim retorno As New classGlobalRetornoBanco
        Dim log As New classGlobalLogServico
        ' Lists Banco do Brasil's closed slips, and the returned file names feed the import on the
        ' next line.
        Dim arquivos As String = retorno.RetornoBancoDoBrasil(0, log)
        retorno.ImportacaoArquivoRetornoBancoDoBrasil(arquivos, 0, log)

        Dim nf = Fatura(numnf)
        Assert.Equal("P", nf("flgst"))
        Assert.Equal(Date.Today, CDate(nf("datapag")))
        Assert.Equal("BANCO DO BRASIL", nf("banident"))
        ' The paying bank is recorded as the seeded Banco do Brasil row (ban_id 1, database/840).
        Assert.Equal(1, CInt(nf("banarrec")))
        ' Only the first collection row's value is checked here.
        Assert.Equal(80.25D, CDec(Arrecadacoes(numnf).Rows(0)("valor")))
    End Sub

    ' The nightly job's Caixa return: the slip registered at Caixa and paid there comes back in the bank's consult of its
    ' nosso número, and its invoice is paid.
    <Fact>
    Public Sub BoletoCaixaPagoLiquidaAFatura()
        Dim numnf As Double = NovoNumero()
        NovaFatura(numnf, 33.33, Date.Today.AddDays(10))
        Dim caixa As New regraNegocioCaixaEconomica
        ' The Caixa token comes from its client id, secret and scope, and the nosso número is
        ' taken from Caixa's reply rather than built locally.
        Dim incluido = caixa.IncluirBoleto(BancoFixture.Config("URL.BOLETO.CAIXAECONOMICA"), caixa.GerarToken(BancoFixture.Config("URL.TOKEN.CAIXAECONOMICA"),
                                           BancoFixture.Config("CLIENTID.CAIXAECONOMICA"), BancoFixture.Config("CLIENTSECRET.CAIXAECONOMICA"), BancoFixture.Config("SCOPE.CAIXAECONOMICA")),
                                           BancoFixture.Config("APIKEY.CAIXAECONOMICA"), 112233, "12345678000190", CStr(numnf), NovoBoleto(numnf, 33.33, Date.Today.AddDays(10)))
        ' Unlike the Banco do Brasil row, this `nfpix` row sets `banarrec` explicitly.
        repositorioBase.Executar("INSERT INTO `nfpix` SET `numnf` = @numnf, `mesano` = @mesano, `nossonumero` = @nossoNumero, `banident` = 'CAIXA ECONOMICA', `banarrec` = 104",
                                 New With {numnf, .mesano = MesAno, .nossoNumero = incluido.NOSSONUMERO})
        Pagar($"{{""banco"": ""caixa"", ""nossoNumero"": ""{incluido.NOSSONUMERO}""}}")

        Dim retorno As New classGlobalRetornoBanco
        Dim log As New classGlobalLogServico
        ' The file names returned by RetornoCaixaEconomica are passed straight to the import.
        retorno.ImportacaoArquivoRetornoCaixaEconomica(retorno.RetornoCaixaEconomica(0, 0, log), 0, log)

        Assert.Equal("P", Convert.ToString(Fatura(numnf)("flgst")))
    End Sub

    ' The PIX return as the return screen runs it: the charge paid at Sicoob is listed by date and its invoice
    ' of the same month is paid.
    <Fact>
    Public Sub PixPagoNoSicoobLiquidaAFatura()
        Dim numnf As Double = NovoNumero()
        NovaFatura(numnf, 45.67, Date.Today.AddDays(10))
        Dim pix As New entidadePix With {.NUMNF = numnf, .MESANO = MesAno, .VALOR = 45.67, .DATAVENCIMENTO = Date.Today.AddDays(10), .CPFCNPJ = "12345678909",
                                         .NOME = "JOSÉ DA SILVA", .CHAVEPIX = "12345678000190"}
        ' Registers the charge with a token for the "pix" scope; the txid comes back in
        ' NOSSONUMERO.
        Dim incluido = sicoob.IncluirPix(Token("pix"), BancoFixture.Config("CLIENTID.SICOOB"), BancoFixture.Config("PATH.CERTIFICADO.SICOOB"),
                                         BancoFixture.Config("PASSWORD.CERTIFICADO.SICOOB"), BancoFixture.Config("URL.GERARPIX.SICOOB"), pix)
        ' The txid is stored in `nossonumero`, which ties this invoice to the PIX charge.
        repositorioBase.Executar("INSERT INTO `nfpix` SET `numnf` = @numnf, `mesano` = @mesano, `nossonumero` = @txid, `banident` = 'SICOOB'",
                                 New With {numnf, .mesano = MesAno, .txid = incluido.NOSSONUMERO})
        Pagar($"{{""banco"": ""pix"", ""txid"": ""{incluido.NOSSONUMERO}""}}")

        Dim retorno As New classGlobalRetornoBanco
        Dim log As New classGlobalLogServico
        ' The range covers only today, the day the charge was paid.
        Dim arquivos As String = retorno.RetornoSicoob(New entidadeRetornoSicoob With {.DATAINICIO = Date.Today, .DATAFIM = Date.Today}, 0, 0, "pix", log)
        retorno.ImportacaoArquivoRetornoSicoob(arquivos, 0, "pix", log)

        ' The PIX movement yields file names beginning with "JSON_PIX_".
        Assert.StartsWith("JSON_PIX_", arquivos)
        Assert.Equal("P", Fatura(numnf)("flgst"))
        Dim arrecadacao = Arrecadacoes(numnf)
        Assert.Equal(1, arrecadacao.Rows.Count)
        Assert.Equal("L", arrecadacao.Rows(0)("tipo"))
        Assert.Equal(45.67D, CDec(arrecadacao.Rows(0)("valor")))
    End Sub

    ' Cancelling an invoice writes its open slip off at Sicoob and records the write-off with its service run.
    <Fact>
    Public Sub BaixaSicoobBaixaOBoletoEmAbertoEGrava()
        Dim numnf As Double = NovoNumero()
        Dim vencimento As Date = Date.Today.AddDays(10)
        NovaFatura(numnf, 88.1, vencimento)
        Dim boleto = RegistrarBoleto(numnf, 88.1, vencimento)
        ' Built by hand with the same number, month, location and value as the inserted invoice.
        Dim nf As New entidadeNf With {.NUMNF = numnf, .MESANO = MesAno, .ZONA = "01", .LIVRO = "002", .CONTA = "0003", .VALORLIQ = 88.1, .UF = "MT"}

        ' Writes off the slip registered above for this invoice.
        Dim resultado As String = New classGlobalBaixaBanco().BaixaSicoob(boleto, nf, "boletoHibrido")

        Assert.Equal("OK - boleto baixado com sucesso", resultado)
        ' Queries the slip back from the server to confirm the bank's own situation, independently
        ' of the returned text.
        Dim consulta = sicoob.ConsultarBoleto(Token("boletoHibrido"), BancoFixture.Config("CLIENTID.SICOOB"), BancoFixture.Config("PATH.CERTIFICADO.SICOOB"),
                                              BancoFixture.Config("PASSWORD.CERTIFICADO.SICOOB"), BancoFixture.Config("URL.GERARBOLETO.SICOOB"), 123456, 1, boleto)
        Assert.Equal("Baixado", consulta.SITUACAOBOLETO)
        Dim arrecadacao = Arrecadacoes(numnf)
        Assert.Equal(1, arrecadacao.Rows.Count)
        Assert.Equal("B", arrecadacao.Rows(0)("tipo"))
        Assert.Equal("FATURA BAIXADA", arrecadacao.Rows(0)("ref"))
        Dim servico = repositorioBase.ConsultarTabela("SELECT * FROM `servicos` WHERE `id` = @id", New With {.id = arrecadacao.Rows(0)("id_servico")}).Rows(0)
        Assert.Equal("Serviço Baixa Bancos - SICOOB", servico("nome"))
        Assert.True(CBool(servico("executado")))
    End Sub

    ' When Sicoob refuses the token, no movement file is requested: the run logs it and the paid invoice stays open.
    <Fact>
    Public Sub TokenRecusadoFicaNoLogEAFaturaEmAberto()
        Dim numnf As Double = FaturaComBoletoPago(60.0)
        Dim clientId As String = BancoFixture.Config("CLIENTID.SICOOB")
        Dim inicio As Date = Date.Now
        ' Replaces the client id in the settings, so the job's token request is refused.
        repositorioBase.Executar("UPDATE `configuracoes` SET `valor` = 'cliente-recusado' WHERE `nome` = 'CLIENTID.SICOOB'")
        Try
            Call New classWindowsServiceRetornoBanco().RetornoBancos()
        Finally
            ' Restored in Finally, so later tests get valid tokens even if the job throws.
            repositorioBase.Executar("UPDATE `configuracoes` SET `valor` = @clientId WHERE `nome` = 'CLIENTID.SICOOB'", New With {clientId})
        End Try

        ' Still DBNull: the job did not mark the invoice paid, even though its slip was paid.
        Assert.True(IsDBNull(Fatura(numnf)("flgst")))
        Assert.Equal(0, Arrecadacoes(numnf).Rows.Count)
        Dim log As String = UltimoLog(inicio)
        Assert.Contains("Nenhuma solicitação encontrada para movimentação 5", log)
        Assert.Contains("Fim do serviço RetornoBancos", log)
    End Sub
End Class
