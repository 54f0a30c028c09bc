// Stand-in for the banks' APIs that 001_dalmeraBancos calls (Sicoob, Banco do Brasil, Caixa, Bradesco):
// a loopback HTTP server, by default on http://127.0.0.1:18081/. It issues tokens for the credentials
// below, keeps in memory the slips and PIX charges it is given, answers consults, lists and write-offs
// from what it keeps, and builds the Sicoob movement file (a Base64 ZIP of JSON) from the slips paid in it.
// It asks for no client certificate (Mono's HttpClientHandler presents none).
//
// Extra endpoint for tests, no bank has it: POST /teste/pagar with a JSON body
//   {"banco": "sicoob" | "bb" | "caixa" | "bradesco", "nossoNumero": "...", "valor": 12.34, "data": "yyyy-MM-dd"}
//   or {"banco": "pix", "txid": "...", "valor": ..., "data": "yyyy-MM-ddTHH:mm:ssZ"}
// marks that slip or PIX charge paid (valor and data are optional: the slip's amount, today).
//
// Start: mono stubs/BancoStandIn/bin/Debug/BancoStandIn.exe [porta]
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;
using System.Threading;

namespace BancoStandIn
{
    public partial class Servidor : IDisposable
    {
        // The credentials the stand-in accepts (the configuration rows of database/100_bancos.sql carry them).
        public const string ClientIdSicoob = "dalmera-sicoob";
        public const string BasicBancoDoBrasil = "ZGFsbWVyYS1iYjpzZWdyZWRvLWJi"; // dalmera-bb:segredo-bb
        public const string GwDevAppKeyBancoDoBrasil = "dalmera-bb-app-key";
        public const string ClientIdCaixa = "dalmera-caixa";
        public const string ClientSecretCaixa = "segredo-caixa";
        public const string ApiKeyCaixa = "dalmera-caixa-api-key";

        private readonly HttpListener listener = new HttpListener();
        private readonly object trava = new object();
        private readonly HashSet<string> tokens = new HashSet<string>();
        private Thread thread;
        private int sequencia = 1000;

        /// <summary>host:port, the start of the PIX locations it hands out.</summary>
        private readonly string local;

        public Servidor(int porta = 18081)
        {
            local = $"127.0.0.1:{porta}";
            listener.Prefixes.Add($"http://{local}/");
        }

        public static void Main(string[] args)
        {
            var servidor = new Servidor(args.Length > 0 ? int.Parse(args[0]) : 18081);
            servidor.Start();
            Console.WriteLine("Stand-in dos bancos em " + string.Join(" ", servidor.listener.Prefixes));
            Thread.Sleep(Timeout.Infinite);
        }

        public void Start()
        {
            listener.Start();
            thread = new Thread(Atender) { IsBackground = true };
            thread.Start();
        }

        public void Dispose()
        {
            try { listener.Stop(); listener.Close(); } catch (ObjectDisposedException) { }
        }

        private void Atender()
        {
            while (listener.IsListening)
            {
                HttpListenerContext ctx;
                try { ctx = listener.GetContext(); }
                catch (HttpListenerException) { return; }
                catch (ObjectDisposedException) { return; }
                catch (InvalidOperationException) { return; }
                ThreadPool.QueueUserWorkItem(_ => Responder(ctx));
            }
        }

        /// <summary>A request as the handlers see it.</summary>
        public class Pedido
        {
            public string Metodo;
            public string[] Partes;     // the path split on '/', without empty parts
            public Dictionary<string, string> Query = new Dictionary<string, string>();
            public Dictionary<string, string> Form = new Dictionary<string, string>();
            public string Corpo;
            public HttpListenerRequest Http;
            public JObject Json => string.IsNullOrWhiteSpace(Corpo) ? new JObject() : JObject.Parse(Corpo);
            public string Header(string nome) => Http.Headers[nome];
        }

        /// <summary>A reply: status and JSON (null for no body).</summary>
        public class Resposta
        {
            public int Status;
            public JToken Json;
            public Resposta(int status, JToken json = null) { Status = status; Json = json; }
        }

        private void Responder(HttpListenerContext ctx)
        {
            Resposta resposta;
            try
            {
                var pedido = new Pedido { Metodo = ctx.Request.HttpMethod, Http = ctx.Request };
                pedido.Partes = ctx.Request.Url.AbsolutePath.Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries);
                LerPares(ctx.Request.Url.Query.TrimStart('?'), pedido.Query);
                using (var leitor = new StreamReader(ctx.Request.InputStream, Encoding.UTF8))
                    pedido.Corpo = leitor.ReadToEnd();
                if ((ctx.Request.ContentType ?? "").StartsWith("application/x-www-form-urlencoded"))
                    LerPares(pedido.Corpo, pedido.Form);
                lock (trava)
                    resposta = Rotear(pedido);
            }
            catch (Exception ex)
            {
                resposta = Erro(400, ex.Message);
            }
            try
            {
                ctx.Response.StatusCode = resposta.Status;
                if (resposta.Json != null)
                {
                    byte[] bytes = Encoding.UTF8.GetBytes(resposta.Json.ToString(Newtonsoft.Json.Formatting.None));
                    ctx.Response.ContentType = "application/json; charset=utf-8";
                    ctx.Response.ContentLength64 = bytes.Length;
                    ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
                }
                ctx.Response.Close();
            }
            catch (HttpListenerException) { }
        }

        private static void LerPares(string texto, Dictionary<string, string> destino)
        {
            foreach (string par in (texto ?? "").Split('&'))
            {
                if (par.Length == 0) continue;
                int i = par.IndexOf('=');
                string chave = Uri.UnescapeDataString((i < 0 ? par : par.Substring(0, i)).Replace('+', ' '));
                destino[chave] = i < 0 ? "" : Uri.UnescapeDataString(par.Substring(i + 1).Replace('+', ' '));
            }
        }

        private Resposta Rotear(Pedido p)
        {
            if (p.Partes.Length == 0) return Erro(404, "Recurso não encontrado");
            switch (p.Partes[0])
            {
                case "teste": return p.Metodo == "POST" && p.Partes.Length == 2 && p.Partes[1] == "pagar" ? Pagar(p.Json) : Erro(404, "Recurso não encontrado");
                case "sicoob": return Sicoob(p);
                case "bb": return BancoDoBrasil(p);
                case "caixa": return Caixa(p);
                case "bradesco": return Bradesco(p);
            }
            return Erro(404, "Recurso não encontrado");
        }

        private Resposta Pagar(JObject corpo)
        {
            string banco = (string)corpo["banco"];
            decimal? valor = (decimal?)corpo["valor"];
            if (banco == "pix")
                return PagarPix((string)corpo["txid"], valor, corpo["data"] == null ? DateTime.UtcNow : (DateTime)corpo["data"]);
            DateTime data = corpo["data"] == null ? DateTime.Today : ((DateTime)corpo["data"]).Date;
            Boleto boleto;
            if (!Boletos(banco).TryGetValue((string)corpo["nossoNumero"] ?? "", out boleto)) return Erro(404, "Boleto não encontrado");
            if (boleto.Situacao != SituacaoBoleto.Aberto) return Erro(422, "Boleto não está em aberto");
            boleto.Situacao = SituacaoBoleto.Liquidado;
            boleto.ValorPago = valor ?? boleto.Valor;
            boleto.DataSituacao = data;
            return new Resposta(200, boleto.Json());
        }

        /// <summary>A token for a client it accepted; every other call asks for one.</summary>
        private string NovoToken()
        {
            string token = Guid.NewGuid().ToString("N");
            tokens.Add(token);
            return token;
        }

        private bool Autorizado(Pedido p)
        {
            string autorizacao = p.Header("Authorization") ?? "";
            return autorizacao.StartsWith("Bearer ") && tokens.Contains(autorizacao.Substring(7));
        }

        private static JObject TokenJson(string token) =>
            new JObject { ["access_token"] = token, ["token_type"] = "Bearer", ["expires_in"] = 300 };

        private static Resposta Erro(int status, string mensagem) =>
            new Resposta(status, new JObject { ["mensagens"] = new JArray(new JObject { ["mensagem"] = mensagem, ["codigo"] = status.ToString() }) });

        private string ProximoNumero() => (++sequencia).ToString();
    }
}
