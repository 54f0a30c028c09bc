// Stand-in for the Sicoob APIs that 001's TokenSicoob, BoletoSicoob, PixSicoob and MovimentacaoSicoob call:
//   POST  /sicoob/token                                                   token (form client_id)
//   POST  /sicoob/cobranca-bancaria/v3/boletos                            register a slip
//   GET   /sicoob/cobranca-bancaria/v3/boletos?nossoNumero=               consult a slip
//   POST  /sicoob/cobranca-bancaria/v3/boletos/{nossoNumero}/baixar       write a slip off
//   POST  /sicoob/cobranca-bancaria/v3/boletos/solicitacoes/movimentacao  request a movement file
//   GET   /sicoob/cobranca-bancaria/v3/boletos/solicitacoes/movimentacao?codigoSolicitacao=  its state
//   GET   /sicoob/cobranca-bancaria/v3/boletos/movimentacao-download?codigoSolicitacao=&idArquivo=
//   POST  /sicoob/pix/api/v2/cob            create a PIX charge
//   PATCH /sicoob/pix/api/v2/cob/{txid}     change it, or set its status (cancel)
//   GET   /sicoob/pix/api/v2/cob?inicio=&fim=&status=&paginacao.paginaAtual=   charges created in a period
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Text;

namespace BancoStandIn
{
    public partial class Servidor
    {
        private class Solicitacao
        {
            public List<KeyValuePair<string, byte[]>> Arquivos = new List<KeyValuePair<string, byte[]>>();
            public int Registros;
        }

        private readonly Dictionary<int, Solicitacao> solicitacoes = new Dictionary<int, Solicitacao>();
        private const int ItensPorPagina = 100;

        private Resposta Sicoob(Pedido p)
        {
            string rota = string.Join("/", p.Partes.Skip(1));
            if (rota == "token" && p.Metodo == "POST")
            {
                string clientId;
                // Only client_id decides; grant_type and scope are ignored, while an OAuth 2.0
                // token endpoint requires grant_type. Tokens from NovoToken stay valid for the
                // whole run: the reply says expires_in 300, but the set they are kept in is never
                // pruned, so Autorizado never rejects an old one, unlike a real token, which stops
                // working after its lifetime.
                p.Form.TryGetValue("client_id", out clientId);
                return clientId == ClientIdSicoob ? new Resposta(200, TokenJson(NovoToken())) : new Resposta(401, new JObject { ["error"] = "invalid_client" });
            }
            if (!Autorizado(p)) return Erro(401, "Token inválido");

            var boletosSicoob = Boletos("sicoob");
            const string cobranca = "cobranca-bancaria/v3/boletos";
            if (rota == cobranca && p.Metodo == "POST")
            {
                JObject corpo = p.Json;
                var boleto = new Boleto
                {
                    NossoNumero = ProximoNumero(), SeuNumero = (string)corpo["seuNumero"], Valor = (decimal)corpo["valor"],
                    DataEmissao = DateTime.ParseExact((string)corpo["dataEmissao"], "yyyy-MM-dd", CultureInfo.InvariantCulture),
                    DataVencimento = DateTime.ParseExact((string)corpo["dataVencimento"], "yyyy-MM-dd", CultureInfo.InvariantCulture),
                    Pagador = corpo["pagador"],
                };
                boleto.Codificar("756", local + "/sicoob/pix/qr/");
                boletosSicoob[boleto.NossoNumero] = boleto;
                return new Resposta(200, new JObject { ["resultado"] = BoletoSicoobJson(boleto, corpo) });
            }
            if (rota == cobranca && p.Metodo == "GET")
            {
                Boleto boleto;
                string nossoNumero;
                p.Query.TryGetValue("nossoNumero", out nossoNumero);
                if (!boletosSicoob.TryGetValue(nossoNumero ?? "", out boleto)) return Erro(404, "Boleto não encontrado");
                JObject resultado = BoletoSicoobJson(boleto, null);
                resultado["situacaoBoleto"] = boleto.Situacao == SituacaoBoleto.Aberto ? "Em Aberto" : boleto.Situacao == SituacaoBoleto.Liquidado ? "Liquidado" : "Baixado";
                resultado["dataEmissao"] = boleto.DataEmissao.ToString("yyyy-MM-ddT00:00:00");
                resultado["dataVencimento"] = boleto.DataVencimento.ToString("yyyy-MM-ddT00:00:00");
                return new Resposta(200, new JObject { ["resultado"] = resultado });
            }
            if (p.Partes.Length == 6 && rota.StartsWith(cobranca + "/") && p.Partes[5] == "baixar" && p.Metodo == "POST")
            {
                Boleto boleto;
                if (!boletosSicoob.TryGetValue(p.Partes[4], out boleto)) return Erro(404, "Boleto não encontrado");
                if (boleto.Situacao != SituacaoBoleto.Aberto) return Erro(400, "Boleto não está em aberto");
                boleto.Situacao = SituacaoBoleto.Baixado;
                boleto.DataSituacao = DateTime.Today;
                return new Resposta(204);
            }
            if (rota == cobranca + "/solicitacoes/movimentacao" && p.Metodo == "POST")
                return SolicitarMovimentacao(p.Json, boletosSicoob.Values);
            if (rota == cobranca + "/solicitacoes/movimentacao" && p.Metodo == "GET")
            {
                Solicitacao s;
                if (!solicitacoes.TryGetValue(Convert.ToInt32(p.Query["codigoSolicitacao"]), out s)) return Erro(404, "Solicitação não encontrada");
                return new Resposta(200, new JObject
                {
                    ["resultado"] = new JObject
                    {
                        ["quantidadeTotalRegistros"] = s.Registros.ToString(), ["quantidadeRegistrosArquivo"] = s.Registros,
                        ["quantidadeArquivo"] = s.Arquivos.Count, ["idArquivos"] = new JArray(Enumerable.Range(1, s.Arquivos.Count)),
                    }
                });
            }
            if (rota == "cobranca-bancaria/v3/boletos/movimentacao-download" && p.Metodo == "GET")
            {
                Solicitacao s;
                int id = Convert.ToInt32(p.Query["idArquivo"]);
                if (!solicitacoes.TryGetValue(Convert.ToInt32(p.Query["codigoSolicitacao"]), out s) || id < 1 || id > s.Arquivos.Count)
                    return Erro(404, "Arquivo não encontrado");
                var arquivo = s.Arquivos[id - 1];
                return new Resposta(200, new JObject { ["resultado"] = new JObject { ["arquivo"] = Convert.ToBase64String(arquivo.Value), ["nomeArquivo"] = arquivo.Key } });
            }
            if (rota == "pix/api/v2/cob" && p.Metodo == "POST")
            {
                JObject corpo = p.Json;
                var cob = new CobrancaPix
                {
                    TxId = Guid.NewGuid().ToString("N").Substring(0, 28).ToUpper() + ProximoNumero(),
                    Criacao = DateTime.UtcNow, Expiracao = (int)corpo["calendario"]["expiracao"],
                    Devedor = corpo["devedor"], Valor = (string)corpo["valor"]["original"], Chave = (string)corpo["chave"],
                };
                cob.Location = local + "/sicoob/pix/qr/" + cob.TxId;
                cob.Codificar();
                cobrancas[cob.TxId] = cob;
                return new Resposta(201, cob.Json());
            }
            if (p.Partes.Length == 6 && rota.StartsWith("pix/api/v2/cob/") && p.Metodo == "PATCH")
            {
                CobrancaPix cob;
                if (!cobrancas.TryGetValue(p.Partes[5], out cob)) return Erro(404, "Cobrança não encontrada");
                if (cob.Status != "ATIVA") return Erro(400, "Cobrança não está ativa");
                JObject corpo = p.Json;
                if (corpo["status"] != null)
                {
                    if ((string)corpo["status"] != "REMOVIDA_PELO_USUARIO_RECEBEDOR") return Erro(400, "Status inválido");
                    cob.Status = (string)corpo["status"];
                }
                if (corpo["calendario"] != null) cob.Expiracao = (int)corpo["calendario"]["expiracao"];
                if (corpo["devedor"] != null) cob.Devedor = corpo["devedor"];
                if (corpo["valor"] != null)
                {
                    cob.Valor = (string)corpo["valor"]["original"];
                    cob.Codificar();
                }
                if (corpo["chave"] != null) cob.Chave = (string)corpo["chave"];
                cob.Revisao++;
                return new Resposta(200, cob.Json());
            }
            if (rota == "pix/api/v2/cob" && p.Metodo == "GET")
            {
                DateTime inicio = DateTime.Parse(p.Query["inicio"], CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal);
                DateTime fim = DateTime.Parse(p.Query["fim"], CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal);
                string status, pagina;
                p.Query.TryGetValue("status", out status);
                p.Query.TryGetValue("paginacao.paginaAtual", out pagina);
                int paginaAtual = string.IsNullOrEmpty(pagina) ? 0 : int.Parse(pagina);
                var achadas = cobrancas.Values.Where(c => c.Criacao >= inicio && c.Criacao <= fim && (string.IsNullOrEmpty(status) || c.Status == status)).OrderBy(c => c.Criacao).ToList();
                return new Resposta(200, new JObject
                {
                    ["parametros"] = new JObject
                    {
                        ["inicio"] = p.Query["inicio"], ["fim"] = p.Query["fim"],
                        ["paginacao"] = new JObject
                        {
                            ["paginaAtual"] = paginaAtual, ["itensPorPagina"] = ItensPorPagina,
                            ["quantidadeDePaginas"] = (achadas.Count + ItensPorPagina - 1) / ItensPorPagina, ["quantidadeTotalDeItens"] = achadas.Count,
                        },
                    },
                    ["cobs"] = new JArray(achadas.Skip(paginaAtual * ItensPorPagina).Take(ItensPorPagina).Select(c => c.Json())),
                });
            }
            return Erro(404, "Recurso não encontrado");
        }

        private static JObject BoletoSicoobJson(Boleto boleto, JObject pedido)
        {
            var resultado = pedido == null ? new JObject() : (JObject)pedido.DeepClone();
            resultado["nossoNumero"] = Convert.ToInt32(boleto.NossoNumero);
            resultado["seuNumero"] = boleto.SeuNumero;
            resultado["valor"] = boleto.Valor;
            resultado["codigoBarras"] = boleto.CodigoBarras;
            resultado["linhaDigitavel"] = boleto.LinhaDigitavel;
            resultado["qrCode"] = boleto.QrCode;
            resultado["pagador"] = boleto.Pagador;
            return resultado;
        }

        /// <summary>
        /// Builds the files of a movement request at once from the slips kept: tipoMovimento 1 entries
        /// (issued in the period), 2 extensions (none: the stand-in has no extension), 3 open slips not yet due,
        /// 4 open slips overdue, 5 liquidations (paid in the period), 6 write-offs (written off in the period).
        /// Each file is a ZIP holding one JSON list; no records, no file.
        /// </summary>
        private Resposta SolicitarMovimentacao(JObject corpo, IEnumerable<Boleto> lista)
        {
            int tipo = (int)corpo["tipoMovimento"];
            DateTime inicio = DateTime.ParseExact((string)corpo["dataInicial"], "yyyy-MM-dd", CultureInfo.InvariantCulture);
            DateTime fim = DateTime.ParseExact((string)corpo["dataFinal"], "yyyy-MM-dd", CultureInfo.InvariantCulture);
            string[] nomes = { "", "ENTRADA", "PRORROGACAO", "AVENCER", "VENCIDO", "LIQUIDACAO", "BAIXA" };
            if (tipo < 1 || tipo > 6) return Erro(400, "Tipo de movimento inválido");
            Func<Boleto, bool> filtro;
            switch (tipo)
            {
                case 1: filtro = b => b.DataEmissao >= inicio && b.DataEmissao <= fim; break;
                case 3: filtro = b => b.Situacao == SituacaoBoleto.Aberto && b.DataVencimento >= DateTime.Today; break;
                case 4: filtro = b => b.Situacao == SituacaoBoleto.Aberto && b.DataVencimento < DateTime.Today; break;
                case 5: filtro = b => b.Situacao == SituacaoBoleto.Liquidado && b.DataSituacao >= inicio && b.DataSituacao <= fim; break;
                case 6: filtro = b => b.Situacao == SituacaoBoleto.Baixado && b.DataSituacao >= inicio && b.DataSituacao <= fim; break;
                default: filtro = b => false; break;
            }
            var registros = new JArray(lista.Where(filtro).Select(b =>
            {
                var r = new JObject
                {
                    ["numeroCliente"] = (int)corpo["numeroCliente"], ["nossoNumero"] = Convert.ToInt64(b.NossoNumero), ["seuNumero"] = b.SeuNumero,
                    ["dataVencimentoTitulo"] = b.DataVencimento.ToString("yyyy-MM-ddT00:00:00"), ["valorTitulo"] = b.Valor,
                };
                if (tipo == 5)
                {
                    r["dataLiquidacao"] = b.DataSituacao.ToString("yyyy-MM-ddT00:00:00");
                    r["valorPago"] = b.ValorPago;
                    r["valorLiquido"] = b.ValorPago;
                }
                if (tipo == 6) r["dataBaixa"] = b.DataSituacao.ToString("yyyy-MM-ddT00:00:00");
                return r;
            }));
            int codigo = Convert.ToInt32(ProximoNumero());
            var s = new Solicitacao { Registros = registros.Count };
            if (registros.Count > 0)
            {
                using (var zip = new MemoryStream())
                {
                    using (var arquivo = new ZipArchive(zip, ZipArchiveMode.Create, true))
                    using (var escritor = new StreamWriter(arquivo.CreateEntry($"{codigo}_{nomes[tipo]}_{fim:yyyyMMdd}.json").Open(), new UTF8Encoding(false)))
                        escritor.Write(registros.ToString());
                    s.Arquivos.Add(new KeyValuePair<string, byte[]>($"movimentacao_{codigo}_1.zip", zip.ToArray()));
                }
            }
            solicitacoes[codigo] = s;
            return new Resposta(200, new JObject { ["resultado"] = new JObject { ["mensagem"] = "Solicitação recebida", ["codigoSolicitacao"] = codigo } });
        }
    }
}
