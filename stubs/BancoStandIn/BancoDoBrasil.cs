// Stand-in for the Banco do Brasil APIs that 001's TokenBancoDoBrasil and BoletoBancoDoBrasil call:
//   POST /bb/oauth/token?grant_type=client_credentials&scope=...        token (Authorization: Basic)
//   POST /bb/cobrancas/v2/boletos?gw-dev-app-key=                       register a slip
//   GET  /bb/cobrancas/v2/boletos?gw-dev-app-key=&indicadorSituacao=A|B list open (A) or closed (B) slips
//   GET  /bb/cobrancas/v2/boletos/{numero}?gw-dev-app-key=&numeroConvenio=   one slip
//   POST /bb/cobrancas/v2/boletos/{numero}/baixar?gw-dev-app-key=       write a slip off
using Newtonsoft.Json.Linq;
using System;
using System.Globalization;
using System.Linq;

namespace BancoStandIn
{
    public partial class Servidor
    {
        private Resposta BancoDoBrasil(Pedido p)
        {
            string rota = string.Join("/", p.Partes.Skip(1));
            if (rota == "oauth/token" && p.Metodo == "POST")
                return p.Header("Authorization") == "Basic " + BasicBancoDoBrasil ? new Resposta(200, TokenJson(NovoToken())) : new Resposta(401, new JObject { ["error"] = "invalid_client" });
            if (!Autorizado(p)) return Erro(401, "Token inválido");
            string chave;
            if (!p.Query.TryGetValue("gw-dev-app-key", out chave) || chave != GwDevAppKeyBancoDoBrasil) return Erro(403, "gw-dev-app-key inválida");

            var lista = Boletos("bb");
            if (rota == "cobrancas/v2/boletos" && p.Metodo == "POST")
            {
                JObject corpo = p.Json;
                var boleto = new Boleto
                {
                    NossoNumero = (string)corpo["numeroTituloCliente"], SeuNumero = (string)corpo["numeroTituloBeneficiario"],
                    Valor = Math.Round((decimal)corpo["valorOriginal"], 2),
                    DataEmissao = DateTime.ParseExact((string)corpo["dataEmissao"], "dd.MM.yyyy", CultureInfo.InvariantCulture),
                    DataVencimento = DateTime.ParseExact((string)corpo["dataVencimento"], "dd.MM.yyyy", CultureInfo.InvariantCulture),
                    Pagador = corpo["pagador"],
                };
                if (string.IsNullOrEmpty(boleto.NossoNumero) || lista.ContainsKey(boleto.NossoNumero)) return Erro(400, "numeroTituloCliente inválido ou já registrado");
                boleto.Codificar("001", local + "/bb/pix/qr/");
                lista[boleto.NossoNumero] = boleto;
                return new Resposta(201, new JObject
                {
                    ["numero"] = boleto.NossoNumero, ["numeroCarteira"] = corpo["numeroCarteira"], ["numeroVariacaoCarteira"] = corpo["numeroVariacaoCarteira"],
                    ["codigoCliente"] = corpo["numeroConvenio"], ["linhaDigitavel"] = boleto.LinhaDigitavel, ["codigoBarraNumerico"] = boleto.CodigoBarras,
                    ["numeroContratoCobranca"] = corpo["numeroConvenio"],
                    ["qrCode"] = new JObject { ["url"] = local + "/bb/pix/qr/" + boleto.TxId, ["txId"] = boleto.TxId, ["emv"] = boleto.QrCode },
                });
            }
            if (rota == "cobrancas/v2/boletos" && p.Metodo == "GET")
            {
                string indicador;
                p.Query.TryGetValue("indicadorSituacao", out indicador);
                // All matching slips come back in one answer, with indicadorContinuidade N and
                // proximoIndice 0, and any paging in the query is ignored; the bank's API returns
                // the list in pages.
                var achados = lista.Values.Where(b => (indicador == "A") == (b.Situacao == SituacaoBoleto.Aberto)).ToList();
                return new Resposta(200, new JObject
                {
                    ["indicadorContinuidade"] = "N", ["quantidadeRegistros"] = achados.Count, ["proximoIndice"] = 0,
                    ["boletos"] = new JArray(achados.Select(BoletoBancoDoBrasilJson)),
                });
            }
            Boleto existente;
            if (p.Partes.Length >= 5 && rota.StartsWith("cobrancas/v2/boletos/") && !lista.TryGetValue(p.Partes[4], out existente))
                return Erro(404, "Boleto não encontrado");
            // numeroConvenio in the query is neither required nor checked here, unlike the bank's
            // API, which requires it to fetch one slip.
            if (p.Partes.Length == 5 && p.Metodo == "GET")
            {
                JObject json = BoletoBancoDoBrasilJson(lista[p.Partes[4]]);
                json["dataRecebimentoTitulo"] = lista[p.Partes[4]].Situacao == SituacaoBoleto.Liquidado ? lista[p.Partes[4]].DataSituacao.ToString("dd.MM.yyyy") : "";
                return new Resposta(200, json);
            }
            if (p.Partes.Length == 6 && p.Partes[5] == "baixar" && p.Metodo == "POST")
            {
                Boleto boleto = lista[p.Partes[4]];
                if (boleto.Situacao != SituacaoBoleto.Aberto) return Erro(400, "Boleto não está em aberto");
                boleto.Situacao = SituacaoBoleto.Baixado;
                boleto.DataSituacao = DateTime.Now;
                return new Resposta(200, new JObject
                {
                    ["numeroContratoCobranca"] = p.Json["numeroConvenio"]?.ToString(),
                    ["dataBaixa"] = boleto.DataSituacao.ToString("dd.MM.yyyy"), ["horarioBaixa"] = boleto.DataSituacao.ToString("HH:mm:ss"),
                });
            }
            return Erro(404, "Recurso não encontrado");
        }

        /// <summary>codigoEstadoTituloCobranca: 1 normal (open), 6 liquidated, 7 written off.</summary>
        private static JObject BoletoBancoDoBrasilJson(Boleto b) => new JObject
        {
            ["numeroBoletoBB"] = b.NossoNumero,
            ["estadoTituloCobranca"] = b.Situacao == SituacaoBoleto.Aberto ? "Normal" : b.Situacao == SituacaoBoleto.Liquidado ? "Liquidado" : "Baixado",
            ["codigoEstadoTituloCobranca"] = b.Situacao == SituacaoBoleto.Aberto ? 1 : b.Situacao == SituacaoBoleto.Liquidado ? 6 : 7,
            ["dataRegistro"] = b.DataEmissao.ToString("dd.MM.yyyy"), ["dataVencimento"] = b.DataVencimento.ToString("dd.MM.yyyy"),
            ["valorOriginal"] = b.Valor, ["valorAtual"] = b.Valor, ["valorPago"] = b.ValorPago,
        };
    }
}
