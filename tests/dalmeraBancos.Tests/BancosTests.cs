using BancoStandIn;
using dalmera.Bancos.BancoDoBrasil;
using dalmera.Bancos.Bradesco;
using dalmera.BLL.RegraNegocio;
using dalmera.Bancos.Caixa;
using dalmera.Bancos.Sicoob;
using dalmera.ENTIDADE;
using Newtonsoft.Json.Linq;
using System;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Net.Http;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using Xunit;

namespace dalmeraBancos.Tests
{
    /// <summary>The bank stand-in, started once in this process on its loopback port.</summary>
    public class StandIn : IDisposable
    {
        /// <summary>
        /// The port must match the one given to Servidor below; each bank is served under its own
        /// path prefix (/sicoob, /bb, /caixa, /bradesco) and test-only calls go under /teste.
        /// </summary>
        public const string Url = "http://127.0.0.1:18081";
        /// <summary>
        /// The path climbs four folders from the test output folder, so the .pfx is only found
        /// while the output sits four levels below the folder that holds stubs.
        /// </summary>
        public static readonly string Certificado = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "BancoStandIn", "cliente-teste.pfx"));
        /// <summary>
        /// Opens the .pfx; it is passed with Certificado to every certificate-based client call and
        /// to the X509Certificate2 of the Bradesco test.
        /// </summary>
        public const string Senha = "dalmera";
        /// <summary>
        /// xUnit builds this fixture once before the first BancosTests test and disposes it after
        /// the last, so slips made by one test stay visible to the others; the tests give each slip
        /// its own number so lookups with Single find exactly one.
        /// </summary>
        private readonly Servidor servidor = new Servidor(18081);

        public StandIn() { servidor.Start(); }

        public void Dispose() { servidor.Dispose(); }

        /// <summary>Marks a slip or PIX charge paid through the stand-in's test endpoint.</summary>
        public static void Pagar(string corpo)
        {
            using (var http = new HttpClient())
                Assert.True(http.PostAsync(Url + "/teste/pagar", new StringContent(corpo, Encoding.UTF8, "application/json")).Result.IsSuccessStatusCode);
        }
    }

    public class BancosTests : IClassFixture<StandIn>
    {
        private const string Sicoob = StandIn.Url + "/sicoob";
        private const string Boletos = Sicoob + "/cobranca-bancaria/v3/boletos";
        private const string Cob = Sicoob + "/pix/api/v2/cob";

        /// <summary>
        /// Due date is today plus 10 days; the punctuated CPF, punctuated CEP and accented names
        /// let the tests check how each client cleans them before sending.
        /// </summary>
        private static entidadeBoletoHibrido Boleto(double numnf, double valor) => new entidadeBoletoHibrido
        {
            NUMNF = numnf, VALOR = valor, DATAVENCIMENTO = DateTime.Today.AddDays(10), CPFCNPJ = "123.456.789-09", NOME = "JOSÉ DA SILVA",
            ENDERECO = "RUA DAS FLORES", NUMERO = "10", BAIRRO = "CENTRO", CIDADE = "CUIABÁ", CEP = "78005-000", UF = "MT",
        };

        /// <summary>
        /// Scope boletoHibrido gives a token for the slip calls; the pix test asks for scope pix
        /// instead.
        /// </summary>
        private static string TokenSicoob() =>
            new TokenSicoob().GerarToken(Sicoob + "/token", Servidor.ClientIdSicoob, StandIn.Certificado, StandIn.Senha, "", "boletoHibrido");

        /// <summary>
        /// The positional numbers are passed as the client expects; 123456 and 1 recur in
        /// ConsultarBoleto and BaixarBoleto for the same slip.
        /// </summary>
        private static string IncluirBoletoSicoob(string token, entidadeBoletoHibrido boleto) =>
            new BoletoSicoob().IncluirBoleto(token, Servidor.ClientIdSicoob, StandIn.Certificado, StandIn.Senha, Boletos, 123456, 1, 98765, "DM", 0, 0, 3, 1, 2, 2, boleto);

        [Fact]
        public void Sicoob_boleto_incluido_consultado_e_baixado()
        {
            string token = TokenSicoob();
            Assert.False(string.IsNullOrEmpty(token));
            var boleto = Boleto(5001, 150.75);

            JObject incluido = JObject.Parse(IncluirBoletoSicoob(token, boleto));
            // The bank's nossoNumero is stored on the slip because ConsultarBoleto and
            // BaixarBoleto read it from there.
            boleto.NOSSONUMERO = (string)incluido["resultado"]["nossoNumero"];
            Assert.Equal("5001", (string)incluido["resultado"]["seuNumero"]);
            // Worked example: due date today+10 plus 179 days gives today+189, sent back formatted
            // yyyy-MM-dd.
            Assert.Equal(DateTime.Today.AddDays(10 + 179).ToString("yyyy-MM-dd"), (string)incluido["resultado"]["dataLimitePagamento"]);
            // The CPF "123.456.789-09" must reach the bank with its punctuation stripped.
            Assert.Equal("12345678909", (string)incluido["resultado"]["pagador"]["numeroCpfCnpj"]);

            var rest = new BoletoSicoob();
            JObject consulta = JObject.Parse(rest.ConsultarBoleto(token, Servidor.ClientIdSicoob, StandIn.Certificado, StandIn.Senha, Boletos, 123456, 1, boleto));
            Assert.Equal("Em Aberto", (string)consulta["resultado"]["situacaoBoleto"]);

            // BaixarBoleto returns the HTTP status name, here NoContent for a 204, not a body; the
            // second consult then proves the write-off was stored.
            Assert.Equal("NoContent", rest.BaixarBoleto(token, Servidor.ClientIdSicoob, StandIn.Certificado, StandIn.Senha, Boletos + "/:nossoNumero/baixar", 123456, 1, boleto));
            consulta = JObject.Parse(rest.ConsultarBoleto(token, Servidor.ClientIdSicoob, StandIn.Certificado, StandIn.Senha, Boletos, 123456, 1, boleto));
            Assert.Equal("Baixado", (string)consulta["resultado"]["situacaoBoleto"]);
        }

        [Fact]
        public void Sicoob_pix_criado_alterado_achado_por_data_e_cancelado()
        {
            string token = new TokenSicoob().GerarToken(Sicoob + "/token", Servidor.ClientIdSicoob, StandIn.Certificado, StandIn.Senha, "", "pix");
            var pix = new entidadePix { VALOR = 89.9, DATAVENCIMENTO = DateTime.Today.AddDays(5), CPFCNPJ = "12345678000190", NOME = "EMPRESA TESTE", CHAVEPIX = "chave@dalmera" };
            var api = new PixSicoob();

            JObject criado = JObject.Parse(api.IncluirPix(token, Servidor.ClientIdSicoob, StandIn.Certificado, StandIn.Senha, Cob, pix));
            pix.TXID = (string)criado["txid"];
            // 89.9 must be sent as a string with two decimals.
            Assert.Equal("89.90", (string)criado["valor"]["original"]);
            // A 14-digit CPFCNPJ has to go out under devedor.cnpj.
            Assert.Equal("12345678000190", (string)criado["devedor"]["cnpj"]);
            // Worked example: the due date today+5 plus 61 days is today+66; minus tomorrow leaves
            // 65 days, 5,616,000 seconds, which must equal calendario.expiracao.
            Assert.Equal(((DateTime.Today.AddDays(5 + 61) - DateTime.Today.AddDays(1)).TotalSeconds), (int)criado["calendario"]["expiracao"]);

            pix.VALOR = 95.1;
            Assert.Equal("OK", api.AlterarPix(token, Servidor.ClientIdSicoob, StandIn.Certificado, StandIn.Senha, Cob + "/:txid", pix));

            // Searches charges created from today to today with status ATIVA, page 0; Single fails
            // unless the changed charge appears exactly once.
            JObject ativas = JObject.Parse(api.ConsultarPixPorData(token, Servidor.ClientIdSicoob, StandIn.Certificado, StandIn.Senha, Cob, DateTime.Today, DateTime.Today, "ATIVA", 0));
            JToken achada = ativas["cobs"].Single(c => (string)c["txid"] == pix.TXID);
            Assert.Equal("95.10", (string)achada["valor"]["original"]);
            // One change by AlterarPix must leave the charge at revision 1 with the new value.
            Assert.Equal(1, (int)achada["revisao"]);

            // After cancelling with this status, a search filtered by the same status must list
            // the charge.
            Assert.Equal("OK", api.BaixarPix(token, Servidor.ClientIdSicoob, StandIn.Certificado, StandIn.Senha, Cob, "REMOVIDA_PELO_USUARIO_RECEBEDOR", pix));
            JObject removidas = JObject.Parse(api.ConsultarPixPorData(token, Servidor.ClientIdSicoob, StandIn.Certificado, StandIn.Senha, Cob, DateTime.Today, DateTime.Today, "REMOVIDA_PELO_USUARIO_RECEBEDOR", 0));
            Assert.Contains(removidas["cobs"], c => (string)c["txid"] == pix.TXID);
        }

        [Fact]
        public void BancoDoBrasil_boleto_incluido_e_listado()
        {
            // This token comes from a Basic credential, with no certificate.
            string token = new TokenBancoDoBrasil().GerarToken(StandIn.Url + "/bb/oauth/token", Servidor.BasicBancoDoBrasil);
            Assert.False(string.IsNullOrEmpty(token));
            var api = new BoletoBancoDoBrasil();
            string numero = "000" + "3128557" + DateTime.Now.Ticks.ToString().Substring(8);

            JObject incluido = JObject.Parse(api.IncluirBoleto(StandIn.Url + "/bb/cobrancas/v2", token, Servidor.GwDevAppKeyBancoDoBrasil, 3128557, 17, 35, 4, "N", 2, "N", "7001", numero, "S", Boleto(7001, 200.5)));
            Assert.Equal(numero, (string)incluido["numero"]);
            // The included slip must carry a 44-digit numeric barcode.
            Assert.Equal(44, ((string)incluido["codigoBarraNumerico"]).Length);

            JObject lista = JObject.Parse(api.ListarBoletos(StandIn.Url + "/bb/cobrancas/v2", token, Servidor.GwDevAppKeyBancoDoBrasil, "A", 1234, 56789));
            JToken listado = lista["boletos"].Single(b => (string)b["numeroBoletoBB"] == numero);
            // The listing returns the due date as dd.MM.yyyy and the value as a number.
            Assert.Equal(DateTime.Today.AddDays(10).ToString("dd.MM.yyyy"), (string)listado["dataVencimento"]);
            Assert.Equal(200.5m, (decimal)listado["valorOriginal"]);
        }

        [Fact]
        public void Caixa_boleto_incluido_e_listado()
        {
            string token = new TokenCaixaEconomica().GerarToken(StandIn.Url + "/caixa/token", Servidor.ClientIdCaixa, Servidor.ClientSecretCaixa, "boletos");
            Assert.False(string.IsNullOrEmpty(token));
            var api = new BoletoCaixaEconomica();
            var boleto = Boleto(9001, 80);
            // Worked example for the check below: spaces, comma and digits are dropped and Ç
            // becomes C, giving AVENIDAHISTORIADORRUBENSDEMENDONCA.
            boleto.ENDERECO = "AVENIDA HISTORIADOR RUBENS DE MENDONÇA, 1000";

            // The punctuated CNPJ "12.345.678/0001-90" is expected back as the number
            // 12345678000190.
            JObject incluido = JObject.Parse(api.IncluirBoleto(StandIn.Url + "/caixa", token, Servidor.ApiKeyCaixa, 112233, "12.345.678/0001-90", "00000000042", boleto));
            // The bank's nossoNumero comes back as a number and is read as long to list the slip
            // by it.
            long nossoNumero = (long)incluido["dados_complementares"]["nosso_numero"];

            JObject listado = JObject.Parse(api.ListarBoletos(StandIn.Url + "/caixa", token, Servidor.ApiKeyCaixa, 112233, nossoNumero));
            JToken dados = listado["dados_cadastrais"];
            Assert.Equal("EM ABERTO", (string)dados["situacao"]);
            Assert.Equal(12345678000190L, (long)dados["cnpj"]);
            Assert.Equal("AVENIDAHISTORIADORRUBENSDEMENDONCA", (string)dados["pagador"]["endereco"]["logradouro"]);
            // Unlike the street, the payer's name keeps its accent.
            Assert.Equal("JOSÉ DA SILVA", (string)dados["pagador"]["pessoa_fisica"]["nome"]);
            // The consult's dados_cadastrais read into the slip body: the bank's 17-digit number fits.
            Assert.Equal<long?>(nossoNumero, dados.ToObject<dalmera.Bancos.Caixa.Entidade.IBDadosCadastrais>().nosso_numero);
        }

        [Fact]
        public void Sicoob_movimentacao_pedida_consultada_e_baixada_apos_pagamento()
        {
            string token = TokenSicoob();
            var boleto = Boleto(6001, 42.5);
            boleto.NOSSONUMERO = (string)JObject.Parse(IncluirBoletoSicoob(token, boleto))["resultado"]["nossoNumero"];
            // The doubled braces give literal braces, so the body is a JSON object naming the bank
            // and the slip's nossoNumero.
            StandIn.Pagar($"{{\"banco\":\"sicoob\",\"nossoNumero\":\"{boleto.NOSSONUMERO}\"}}");

            var api = new MovimentacaoSicoob();
            // Asks for movements from yesterday to today with situation code 5.
            var periodo = new entidadeRetornoSicoob { DATAINICIO = DateTime.Today.AddDays(-1), DATAFIM = DateTime.Today, CODIGOSITUACAO = 5 };
            string url = Boletos + "/solicitacoes/movimentacao";
            // The request code returned here identifies the request in the consult and the
            // download that follow.
            int codigo = (int)JObject.Parse(api.SolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado(token, Servidor.ClientIdSicoob, StandIn.Certificado, StandIn.Senha, url, 123456, periodo))["resultado"]["codigoSolicitacao"];

            JObject situacao = JObject.Parse(api.ConsultarSituacaoSolicitacaoMovimentacao(token, Servidor.ClientIdSicoob, StandIn.Certificado, StandIn.Senha, url, 123456, codigo));
            // Single requires the request to have produced exactly one file.
            int idArquivo = (int)situacao["resultado"]["idArquivos"].Single();

            JObject download = JObject.Parse(api.DownloadArquivoMovimentacao(token, Servidor.ClientIdSicoob, StandIn.Certificado, StandIn.Senha, Boletos + "/movimentacao-download", 123456, codigo, idArquivo));
            // The file arrives as base64 of a zip; its single entry, named with LIQUI, holds a
            // JSON array where the paid slip 6001 must show its full value as net value.
            using (var zip = new ZipArchive(new MemoryStream(Convert.FromBase64String((string)download["resultado"]["arquivo"]))))
            {
                ZipArchiveEntry entrada = zip.Entries.Single();
                Assert.Contains("LIQUI", entrada.Name);
                JArray liquidacoes = JArray.Parse(new StreamReader(entrada.Open()).ReadToEnd());
                JToken liquidacao = liquidacoes.Single(l => (string)l["seuNumero"] == "6001");
                Assert.Equal(42.5m, (decimal)liquidacao["valorLiquido"]);
            }
        }

        [Fact]
        public void Bradesco_boleto_assinado_incluido()
        {
            // The same certificate signs the JWT and is passed again to IncluirBoleto.
            var certificado = new X509Certificate2(StandIn.Certificado, StandIn.Senha);
            // ASSERTION is exchanged for the access token, while JTI and TIMESTAMP go to
            // IncluirBoleto with the SHA256 algorithm name.
            var jwt = new regraNegocioBradesco().GerarJwtToken(StandIn.Url + "/bradesco/token", "dalmera-bradesco", certificado);
            string token = new TokenBradesco().GerarToken(StandIn.Url + "/bradesco/token", jwt.ASSERTION);
            Assert.False(string.IsNullOrEmpty(token));
            var boleto = Boleto(8001, 88.10);
            // This client gets the CEP as digits only.
            boleto.CEP = "78005000";
            // Fills the 52 trailing positional string parameters of IncluirBoleto with "0".
            string[] c = Enumerable.Repeat("0", 52).ToArray();

            JObject incluido = JObject.Parse(new BoletoBradesco().IncluirBoleto(StandIn.Url + "/bradesco/boleto/registrar", jwt.JTI, jwt.TIMESTAMP, "SHA256", token, "12345678000190", "dalmera-bradesco", certificado, boleto,
                "80010000001", c[0], c[1], c[2], c[3], c[4], c[5], c[6], c[7], c[8], c[9], c[10], c[11], c[12], c[13], c[14], c[15], c[16], c[17], c[18], c[19], c[20], c[21], c[22], c[23], c[24], c[25], c[26], c[27], c[28], c[29], c[30], c[31], c[32], c[33], c[34], c[35], c[36], c[37], c[38], c[39], c[40], c[41], c[42], c[43], c[44], c[45], c[46], c[47], c[48], c[49], c[50], c[51]));
            // The number sent as the string "80010000001" must come back as a numeric field.
            Assert.Equal(80010000001L, (long)incluido["ctitloCobrCdent"]);
            Assert.Equal(47, ((string)incluido["linhaDig10"]).Length);
            // Worked example: 88.10 is 8810 cents, padded to ten digits as 0000008810 at barcode
            // characters 9 to 18.
            Assert.Equal("0000008810", ((string)incluido["codBarras10"]).Substring(9, 10));
        }

        [Fact]
        public void Sicoob_token_recusado_e_boleto_desconhecido()
        {
            // An unknown client id gives an empty token rather than an exception.
            Assert.Equal(string.Empty, new TokenSicoob().GerarToken(Sicoob + "/token", "cliente-desconhecido", StandIn.Certificado, StandIn.Senha, "", "boletoHibrido"));

            var boleto = Boleto(1, 1);
            boleto.NOSSONUMERO = "999999";
            Assert.Equal(string.Empty, new BoletoSicoob().ConsultarBoleto(TokenSicoob(), Servidor.ClientIdSicoob, StandIn.Certificado, StandIn.Senha, Boletos, 123456, 1, boleto));
        }
    }
}
