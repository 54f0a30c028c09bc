// Stand-in for the banks' APIs: the slips and PIX charges the stand-in keeps, with the bar code, the
// typeable line (FEBRABAN layout, modulo 11 and modulo 10 check digits) and the PIX copy-and-paste code
// (EMV BR Code with its CRC16) that it builds for them.
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;

namespace BancoStandIn
{
    public enum SituacaoBoleto { Aberto, Liquidado, Baixado }

    public class Boleto
    {
        public string NossoNumero;
        public string SeuNumero;
        public decimal Valor;
        public DateTime DataEmissao;
        public DateTime DataVencimento;
        public JToken Pagador;
        public SituacaoBoleto Situacao = SituacaoBoleto.Aberto;
        public decimal ValorPago;
        public DateTime DataSituacao;
        public string CodigoBarras;
        public string LinhaDigitavel;
        public string QrCode;
        public string TxId;

        /// <summary>Fills the bar code, typeable line and PIX code from the bank code and the slip.</summary>
        public void Codificar(string codigoBanco, string url)
        {
            // The free field here is only the nosso número's digits, zero-padded and cut to the
            // last 25, so one number gives the same field at every bank; each bank fills these 25
            // positions by its own layout, with agency or beneficiary codes and its own check
            // digits.
            string campoLivre = new string(NossoNumero.Where(char.IsDigit).ToArray()).PadLeft(25, '0');
            campoLivre = campoLivre.Substring(campoLivre.Length - 25);
            int fator = (DataVencimento.Date - new DateTime(1997, 10, 7)).Days;
            while (fator > 9999) fator -= 9000;
            string valor = ((long)Math.Round(Valor * 100)).ToString().PadLeft(10, '0');
            string semDv = codigoBanco + "9" + fator.ToString("0000") + valor + campoLivre;
            string dv = Modulo11(semDv).ToString();
            CodigoBarras = semDv.Substring(0, 4) + dv + semDv.Substring(4);
            string c1 = codigoBanco + "9" + campoLivre.Substring(0, 5);
            string c2 = campoLivre.Substring(5, 10);
            string c3 = campoLivre.Substring(15, 10);
            LinhaDigitavel = c1 + Modulo10(c1) + c2 + Modulo10(c2) + c3 + Modulo10(c3) + dv + fator.ToString("0000") + valor;
            TxId = "BOL" + NossoNumero.PadLeft(22, '0');
            // Receiver name and city are fixed for every slip and charge, while a bank's BR Code
            // carries the name and city registered for the receiving account.
            QrCode = Pix.CopiaECola(url + TxId, Valor, "DALMERA", "CUIABA", TxId);
        }

        private static int Modulo11(string numero)
        {
            int soma = 0, peso = 2;
            for (int i = numero.Length - 1; i >= 0; i--)
            {
                soma += (numero[i] - '0') * peso;
                peso = peso == 9 ? 2 : peso + 1;
            }
            int dv = 11 - soma % 11;
            return dv == 0 || dv == 10 || dv == 11 ? 1 : dv;
        }

        private static int Modulo10(string numero)
        {
            int soma = 0, peso = 2;
            for (int i = numero.Length - 1; i >= 0; i--)
            {
                int produto = (numero[i] - '0') * peso;
                soma += produto / 10 + produto % 10;
                peso = peso == 2 ? 1 : 2;
            }
            return (10 - soma % 10) % 10;
        }

        public JObject Json() => new JObject
        {
            ["nossoNumero"] = NossoNumero, ["seuNumero"] = SeuNumero, ["valor"] = Valor,
            ["situacao"] = Situacao.ToString(), ["valorPago"] = ValorPago,
        };
    }

    public class CobrancaPix
    {
        public string TxId;
        public string Chave;
        public JToken Devedor;
        public string Valor;
        public int Expiracao;
        public int Revisao;
        public string Status = "ATIVA";
        public DateTime Criacao;
        public JObject Pagamento;
        public string BrCode;
        public string Location;

        /// <summary>Makes the copy-and-paste code from the location and the current amount.</summary>
        public void Codificar() => BrCode = Pix.CopiaECola(Location, decimal.Parse(Valor, CultureInfo.InvariantCulture), "DALMERA", "CUIABA", TxId);

        public JObject Json() => new JObject
        {
            ["calendario"] = new JObject { ["criacao"] = Criacao.ToString("yyyy-MM-ddTHH:mm:ss.fffZ"), ["expiracao"] = Expiracao },
            ["txid"] = TxId, ["revisao"] = Revisao, ["status"] = Status,
            ["location"] = Location,
            ["devedor"] = Devedor, ["valor"] = new JObject { ["original"] = Valor, ["modalidadeAlteracao"] = 0 },
            ["chave"] = Chave, ["brcode"] = BrCode,
            ["pix"] = Pagamento == null ? new JArray() : new JArray(Pagamento),
        };
    }

    /// <summary>The PIX copy-and-paste code of a charge read at a location (EMV fields, CRC16-CCITT).</summary>
    public static class Pix
    {
        public static string CopiaECola(string location, decimal valor, string nome, string cidade, string txid)
        {
            string conta = Campo("00", "br.gov.bcb.pix") + Campo("25", location);
            string texto = Campo("00", "01") + Campo("01", "12") + Campo("26", conta) + Campo("52", "0000") + Campo("53", "986")
                + Campo("54", valor.ToString("0.00", CultureInfo.InvariantCulture)) + Campo("58", "BR") + Campo("59", nome)
                + Campo("60", cidade) + Campo("62", Campo("05", txid.Length > 25 ? txid.Substring(0, 25) : txid)) + "6304";
            return texto + Crc16(texto).ToString("X4");
        }

        private static string Campo(string id, string valor) => id + valor.Length.ToString("00") + valor;

        private static int Crc16(string texto)
        {
            int crc = 0xFFFF;
            foreach (byte b in Encoding.UTF8.GetBytes(texto))
            {
                crc ^= b << 8;
                for (int i = 0; i < 8; i++)
                    crc = (crc & 0x8000) != 0 ? ((crc << 1) ^ 0x1021) & 0xFFFF : (crc << 1) & 0xFFFF;
            }
            return crc;
        }
    }

    public partial class Servidor
    {
        private readonly Dictionary<string, Dictionary<string, Boleto>> boletos = new Dictionary<string, Dictionary<string, Boleto>>();
        private readonly Dictionary<string, CobrancaPix> cobrancas = new Dictionary<string, CobrancaPix>();

        /// <summary>The slips of one bank ("sicoob", "bb", "caixa", "bradesco"), by nosso número.</summary>
        private Dictionary<string, Boleto> Boletos(string banco)
        {
            Dictionary<string, Boleto> lista;
            if (!boletos.TryGetValue(banco ?? "", out lista)) boletos[banco ?? ""] = lista = new Dictionary<string, Boleto>();
            return lista;
        }

        private Resposta PagarPix(string txid, decimal? valor, DateTime horario)
        {
            CobrancaPix cob;
            if (!cobrancas.TryGetValue(txid ?? "", out cob)) return Erro(404, "Cobrança não encontrada");
            if (cob.Status != "ATIVA") return Erro(422, "Cobrança não está ativa");
            cob.Status = "CONCLUIDA";
            cob.Pagamento = new JObject
            {
                ["endToEndId"] = "E" + Guid.NewGuid().ToString("N").Substring(0, 31).ToUpper(), ["txid"] = txid,
                ["valor"] = valor.HasValue ? valor.Value.ToString("0.00", CultureInfo.InvariantCulture) : cob.Valor,
                ["horario"] = horario.ToUniversalTime().ToString("yyyy-MM-ddTHH:mm:ss.fffZ"),
            };
            return new Resposta(200, cob.Json());
        }
    }
}
