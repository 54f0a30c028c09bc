// Stand-in for the Caixa APIs that 001's TokenCaixaEconomica and BoletoCaixaEconomica call:
//   POST /caixa/token                                                          token (form client_id, client_secret)
//   POST /caixa/cobranca-bancaria/v4/beneficiarios/{id}/boletos                register a slip (header apikey)
//   GET  /caixa/cobranca-bancaria/v4/beneficiarios/{id}/boletos/{nossoNumero}  one slip
//   POST /caixa/cobranca-bancaria/v2/beneficiarios/{id}/boletos/{nossoNumero}/baixar   write a slip off
using Newtonsoft.Json.Linq;
using System;
using System.Globalization;
using System.Linq;

namespace BancoStandIn
{
    public partial class Servidor
    {
        private Resposta Caixa(Pedido p)
        {
            string rota = string.Join("/", p.Partes.Skip(1));
            if (rota == "token" && p.Metodo == "POST")
            {
                string id, segredo;
                // Only client_id and client_secret are compared; grant_type and any scope in the
                // form are ignored, while an OAuth 2.0 token endpoint rejects a request that lacks
                // grant_type.
                p.Form.TryGetValue("client_id", out id);
                p.Form.TryGetValue("client_secret", out segredo);
                return id == ClientIdCaixa && segredo == ClientSecretCaixa ? new Resposta(200, TokenJson(NovoToken())) : new Resposta(401, new JObject { ["error"] = "invalid_client" });
            }
            if (!Autorizado(p)) return Erro(401, "Token inválido");
            if (p.Header("apikey") != ApiKeyCaixa) return Erro(403, "apikey inválida");
            if (p.Partes.Length < 6 || p.Partes[1] != "cobranca-bancaria" || p.Partes[3] != "beneficiarios" || p.Partes[5] != "boletos")
                return Erro(404, "Recurso não encontrado");

            var lista = Boletos("caixa");
            if (p.Partes.Length == 6 && p.Partes[2] == "v4" && p.Metodo == "POST")
            {
                JObject dados = (JObject)p.Json["dados_cadastrais"];
                var boleto = new Boleto
                {
                    NossoNumero = "14" + ProximoNumero().PadLeft(15, '0'), SeuNumero = (string)dados["numero_documento"], Valor = (decimal)dados["valor"],
                    DataEmissao = DateTime.ParseExact((string)dados["data_emissao"], "yyyy-MM-dd", CultureInfo.InvariantCulture),
                    DataVencimento = DateTime.ParseExact((string)dados["data_vencimento"], "yyyy-MM-dd", CultureInfo.InvariantCulture),
                    Pagador = dados,
                };
                boleto.Codificar("104", local + "/caixa/pix/qr/");
                lista[boleto.NossoNumero] = boleto;
                var complementares = Complementares(boleto);
                complementares["qrcode"] = boleto.QrCode;
                complementares["url_qrcode"] = local + "/caixa/pix/qr/" + boleto.TxId;
                return new Resposta(200, new JObject { ["dados_complementares"] = complementares });
            }
            Boleto achado;
            if (p.Partes.Length < 7 || !lista.TryGetValue(p.Partes[6], out achado)) return Erro(404, "Boleto não encontrado");
            if (p.Partes.Length == 7 && p.Partes[2] == "v4" && p.Metodo == "GET")
            {
                var dados = (JObject)achado.Pagador.DeepClone();
                dados["nosso_numero"] = Convert.ToInt64(achado.NossoNumero);
                dados["situacao"] = achado.Situacao == SituacaoBoleto.Aberto ? "EM ABERTO" : achado.Situacao == SituacaoBoleto.Liquidado ? "LIQUIDADO" : "BAIXADO";
                if (achado.Situacao == SituacaoBoleto.Liquidado)
                {
                    dados["valor_pago"] = achado.ValorPago;
                    dados["data_hora_pagamento"] = achado.DataSituacao.ToString("yyyy-MM-dd HH:mm:ss");
                }
                return new Resposta(200, new JObject
                {
                    ["dados_cadastrais"] = dados,
                    ["dados_complementares"] = Complementares(achado),
                });
            }
            if (p.Partes.Length == 8 && p.Partes[2] == "v2" && p.Partes[7] == "baixar" && p.Metodo == "POST")
            {
                if (achado.Situacao != SituacaoBoleto.Aberto) return Erro(400, "Boleto não está em aberto");
                achado.Situacao = SituacaoBoleto.Baixado;
                achado.DataSituacao = DateTime.Now;
                return new Resposta(200, new JObject { ["codigo_retorno"] = "0", ["mensagem_retorno"] = "BAIXA EFETUADA" });
            }
            return Erro(404, "Recurso não encontrado");
        }

        // The slip's nosso número, bar code and line, as the registration's reply and the consult send them.
        private static JObject Complementares(Boleto b)
        {
            return new JObject { ["nosso_numero"] = Convert.ToInt64(b.NossoNumero), ["codigo_barras"] = b.CodigoBarras, ["linha_digitavel"] = b.LinhaDigitavel };
        }
    }
}
