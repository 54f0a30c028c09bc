using dalmera.BLL.Repositorio;
using dalmera.Util.API;
using PdfSharp.Pdf;
using PdfSharp.Pdf.IO;
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using Xunit;

namespace dalmeraUtilAPI.Tests
{
    /// <summary>
    /// The bank stand-in (stubs/BancoStandIn) in this process on its loopback port, where the Sicoob settings of
    /// database/100_bancos.sql point. The settings name the client certificate from the repository root, where the
    /// programs start.
    /// </summary>
    public class StandIn : IDisposable
    {
        private readonly BancoStandIn.Servidor servidor = new BancoStandIn.Servidor(18081);

        public StandIn()
        {
            Environment.CurrentDirectory = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."));
            servidor.Start();
        }

        public void Dispose() { servidor.Dispose(); }
    }

    /// <summary>011's calls, as a host program makes them, on the unit 071.01.000001 that database/710_utilapi.sql seeds.</summary>
    public class UtilAPITests : IClassFixture<StandIn>
    {
        private readonly ClassFaturaController controller = new ClassFaturaController();

        private static DataTable Pix(long numnf)
        {
            return repositorioBase.ConsultarTabela("SELECT `nfpix`.*, `nf`.`codbarra` FROM `nfpix` JOIN `nf` USING (`numnf`, `mesano`) WHERE `numnf` = @numnf", new { numnf });
        }

        [Fact]
        public void GeraFaturaDevolveOPdfDaFatura()
        {
            byte[] pdf;
            using (var caixas = new Caixas())
            {
                pdf = controller.GeraFatura("710001", "122026");
                Assert.Empty(caixas.Textos);
            }
            // The report's text as the stand-in writes it: the unit's identification row, with the invoice's number and
            // month, its account and the amount due.
            var documento = PdfReader.Open(new MemoryStream(pdf), PdfDocumentOpenMode.Import);
            string texto = string.Concat(documento.Pages.Cast<PdfPage>().Select(p => Encoding.GetEncoding(1252).GetString(p.Contents.CreateSingleContent().Stream.UnfilteredValue)));
            Assert.Matches(@"\(710001 \| 202612 \| B \| +\| 071\.01\.000001 \|.*\| 123,45 \|", texto);
        }

        [Fact]
        public void GerarPixOuBoletoHibridoRegistraOBoletoNoBancoEGuardaOPix()
        {
            repositorioBase.Executar("DELETE FROM `nfpix` WHERE `numnf` = 710001");

            Assert.True(controller.GerarPixOuBoletoHibrido("PRITAVEX", "B", "071", "01", "000001", "122026"));

            DataTable pix = Pix(710001);
            Assert.Equal(1, pix.Rows.Count);
            Assert.Equal("SICOOB", pix.Rows[0]["banident"]);
            Assert.Equal("756", Convert.ToString(pix.Rows[0]["banarrec"]));
            Assert.NotEqual("", Convert.ToString(pix.Rows[0]["pixleitura"]));
            Assert.NotEqual("", Convert.ToString(pix.Rows[0]["codbarra"]));

            // An invoice that has its PIX already is not sent to the bank again.
            Assert.True(controller.GerarPixOuBoletoHibrido("PRITAVEX", "B", "071", "01", "000001", "122026"));
            Assert.Equal(1, Pix(710001).Rows.Count);
        }

        /// <summary>AnalizarFaturaNormal of the unit, by zone, book and account, after its reading was set to leit_atual.</summary>
        private DataRow Analisar(int leituraAtual)
        {
            repositorioBase.Executar("UPDATE `leitmensal` SET `leit_atual` = @leituraAtual, `consumo` = NULL, `consumofat` = NULL WHERE `unid_id` = 710001", new { leituraAtual });
            using (var caixas = new Caixas())
            {
                Assert.True(controller.AnalizarFaturaNormal("API", "", "", 0, false, "", "", true, "071", "01", "000001"));
                Assert.Empty(caixas.Textos);
            }
            return repositorioBase.ConsultarTabela("SELECT `consumo`, `consumofat` FROM `leitmensal` WHERE `unid_id` = 710001").Rows[0];
        }

        [Fact]
        public void AnalizarFaturaNormalFaturaOConsumoLido()
        {
            DataRow leitura = Analisar(1150);
            Assert.Equal(150m, leitura["consumo"]);
            Assert.Equal(150m, leitura["consumofat"]);
        }

        [Fact]
        public void AnalizarFaturaNormalFaturaOMinimoMonofasicoAbaixoDele()
        {
            DataRow leitura = Analisar(1010);
            Assert.Equal(10m, leitura["consumo"]);
            Assert.Equal(30m, leitura["consumofat"]);
        }

        /// <summary>
        /// CalcularFaturaNormal after the analysis: the invoice of the billing month (11/2026) billed from the reading and the
        /// tariff (removed after, as the other calls list the account's invoices).
        /// </summary>
        [Fact]
        public void CalcularFaturaNormalGravaAFaturaDoConsumoLido()
        {
            const string nova = "DELETE FROM `nf` WHERE `unid_id` = 710001 AND `mesano` = '11/2026'";
            Analisar(1150);
            repositorioBase.Executar(nova);
            try
            {
                using (var caixas = new Caixas())
                {
                    Assert.True(controller.CalcularFaturaNormal("API", "", "", 0, false, "", "", true, "071", "01", "000001"));
                    Assert.Empty(caixas.Textos);
                }
                DataRow nota = repositorioBase.ConsultarTabela("SELECT `valortot`, `valorliq`, `itensimp` FROM `nf` WHERE `unid_id` = 710001 AND `mesano` = '11/2026'").Rows[0];
                Assert.Equal(120m, nota["valortot"]);
                Assert.Equal(120m, nota["valorliq"]);
                Assert.Matches(@"^CONSUMO FATURADO \( 150 x 0,80000 \) +120,00", (string)nota["itensimp"]);
            }
            finally
            {
                repositorioBase.Executar(nova);
            }
        }

        /// <summary>Rebilling an invoice number that the month has not is refused, not recalculated with defaults.</summary>
        [Fact]
        public void RefaturamentoRecusaUmaFaturaQueNaoExiste()
        {
            Assert.False(controller.Refaturamento("API", "12/2026", "", 0, 719999));
        }

        /// <summary>The invoice of an account of its own (071.01.000087) charged at Bradesco (237) is registered there.</summary>
        [Fact]
        public void GerarPixOuBoletoHibridoRegistraOBoletoBradesco()
        {
            const string apagar = "DELETE FROM `nfpix` WHERE `numnf` = 710087; DELETE FROM `nf` WHERE `numnf` = 710087; DELETE FROM `uc_faturamento` WHERE `id` = 710087";
            repositorioBase.Executar(apagar);
            repositorioBase.Executar("INSERT INTO `uc_faturamento` (`id`, `unid_id`, `cons_id`, `zona`, `livro`, `conta`, `grupo`, `ta`, `nome`, `cpf_cnpj`, `end`, `numero`, " +
                                     "`bairro`, `cidade`, `uf`, `cep`) VALUES (710087, 710087, 710087, '071', '01', '000087', 'B', '01B100', 'JOSE SETE', '52998224725', " +
                                     "'AVENIDA DOS IPES', '807', 'JARDIM', 'PRITAVEX', 'SP', '13000087')");
            repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `mesano_ref`, `anomes_fat`, `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `grupo`, `ta`, " +
                                     "`valortot`, `valorliq`, `flgst`, `datavenc`, `banco_fatur`, `cpf_cnpj`) VALUES (710087, '12/2026', 202612, 202612, '071', '01', " +
                                     "'000087', 710087, 710087, 'B', '01B100', 72.35, 72.35, '', '2026-12-28', '237', '52998224725')");
            try
            {
                Assert.True(controller.GerarPixOuBoletoHibrido("PRITAVEX", "B", "071", "01", "000087", "122026"));
                Assert.Equal("237", Convert.ToString(Assert.Single(Pix(710087).Rows.Cast<DataRow>())["banarrec"]));
            }
            finally
            {
                repositorioBase.Executar(apagar);
            }
        }

        [Fact]
        public void GerarPixOuBoletoHibridoRecusaUmBancoSemRegistro()
        {
            Assert.False(controller.GerarPixOuBoletoHibrido("PRITAVEX", "B", "071", "01", "000002", "122026"));
            Assert.Equal(0, Pix(710002).Rows.Count);
        }
    }
}
