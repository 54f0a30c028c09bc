// Stand-in for the Bradesco APIs that 001's TokenBradesco and BoletoBradesco call:
//   POST /bradesco/token?grant_type=urn:ietf:params:oauth:grant-type:jwt-bearer&assertion=JWT
//        the JWT (RS256) must carry its signing certificate in the x5c header and be unexpired;
//   POST /bradesco/boleto/registrar   register a slip; X-Brad-Signature must verify with that certificate
//        over the body, the access token, X-Brad-Nonce and X-Brad-Timestamp, one per line.
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Text;

namespace BancoStandIn
{
    public partial class Servidor
    {
        private readonly Dictionary<string, X509Certificate2> certificadosBradesco = new Dictionary<string, X509Certificate2>();

        private static byte[] Base64Url(string texto)
        {
            string b = texto.Replace('-', '+').Replace('_', '/');
            return Convert.FromBase64String(b.PadRight(b.Length + (4 - b.Length % 4) % 4, '='));
        }

        private Resposta Bradesco(Pedido p)
        {
            string rota = string.Join("/", p.Partes.Skip(1));
            if (rota == "token" && p.Metodo == "POST")
            {
                string assertion;
                if (!p.Query.TryGetValue("assertion", out assertion) && !p.Form.TryGetValue("assertion", out assertion)) return new Resposta(400, new JObject { ["error"] = "invalid_request" });
                string[] partes = assertion.Split('.');
                if (partes.Length != 3) return new Resposta(400, new JObject { ["error"] = "invalid_grant" });
                JObject cabecalho = JObject.Parse(Encoding.UTF8.GetString(Base64Url(partes[0])));
                JObject corpo = JObject.Parse(Encoding.UTF8.GetString(Base64Url(partes[1])));
                if ((string)cabecalho["alg"] != "RS256" || cabecalho["x5c"] == null) return new Resposta(400, new JObject { ["error"] = "invalid_grant" });
                var certificado = new X509Certificate2(Convert.FromBase64String((string)cabecalho["x5c"][0]));
                bool valido;
                using (RSA rsa = certificado.GetRSAPublicKey())
                    valido = rsa.VerifyData(Encoding.ASCII.GetBytes(partes[0] + "." + partes[1]), Base64Url(partes[2]), HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1);
                // Of the JWT's claims only exp is checked, against the current UTC second; aud,
                // iss and sub are never read, while a jwt-bearer token endpoint has to reject a
                // JWT whose aud, iss or sub is missing or wrong.
                long agora = (long)(DateTime.UtcNow - new DateTime(1970, 1, 1)).TotalSeconds;
                if (!valido || (long)corpo["exp"] < agora) return new Resposta(401, new JObject { ["error"] = "invalid_grant" });
                string token = NovoToken();
                certificadosBradesco[token] = certificado;
                return new Resposta(200, TokenJson(token));
            }
            if (!Autorizado(p)) return Erro(401, "Token inválido");
            if (rota == "boleto/registrar" && p.Metodo == "POST")
            {
                string token = p.Header("Authorization").Substring(7);
                X509Certificate2 certificado;
                if (!certificadosBradesco.TryGetValue(token, out certificado)) return Erro(401, "Token inválido");
                string texto = p.Corpo + "\n" + token + "\n" + p.Header("X-Brad-Nonce") + "\n" + p.Header("X-Brad-Timestamp");
                bool valido;
                using (RSA rsa = certificado.GetRSAPublicKey())
                    valido = rsa.VerifyData(Encoding.UTF8.GetBytes(texto), Convert.FromBase64String(p.Header("X-Brad-Signature") ?? ""), HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1);
                if (!valido) return new Resposta(401, new JObject { ["statusHttp"] = 401, ["mensagem"] = "Assinatura inválida" });

                JObject corpo = p.Json;
                var lista = Boletos("bradesco");
                var boleto = new Boleto
                {
                    NossoNumero = (string)corpo["ctitloCobrCdent"], SeuNumero = (string)corpo["ctitloCliCdent"],
                    Valor = decimal.Parse((string)corpo["vnmnalTitloCobr"], CultureInfo.InvariantCulture) / 100,
                    DataEmissao = DateTime.ParseExact((string)corpo["demisTitloCobr"], "dd.MM.yyyy", CultureInfo.InvariantCulture),
                    DataVencimento = DateTime.ParseExact((string)corpo["dvctoTitloCobr"], "dd.MM.yyyy", CultureInfo.InvariantCulture),
                    Pagador = corpo,
                };
                if (string.IsNullOrEmpty(boleto.NossoNumero) || lista.ContainsKey(boleto.NossoNumero)) return new Resposta(400, new JObject { ["statusHttp"] = 400, ["mensagem"] = "Título já registrado" });
                boleto.Codificar("237", local + "/bradesco/pix/qr/");
                lista[boleto.NossoNumero] = boleto;
                return new Resposta(200, new JObject
                {
                    ["statusHttp"] = 200, ["mensagem"] = "", ["ctitloCobrCdent"] = Convert.ToInt64(boleto.NossoNumero),
                    ["codBarras10"] = boleto.CodigoBarras, ["linhaDig10"] = boleto.LinhaDigitavel,
                    ["dataVencto10"] = boleto.DataVencimento.ToString("dd.MM.yyyy"), ["iconcPgtoSpi"] = boleto.TxId, ["wqrcdPdraoMercd"] = boleto.QrCode,
                });
            }
            return Erro(404, "Recurso não encontrado");
        }
    }
}
