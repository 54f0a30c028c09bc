using System;
using System.Net.Http;
using dalmera.ENTIDADE;
using dalmera.ENTIDADE.Global;
using dalmera.UI.API.Service;
using Xunit;

namespace dalmera.UI.API.Tests
{
    // The site as its self-host start serves it, and the API user's login.
    public class ApiTests
    {
        /// <summary>
        /// Ends with a slash because paths are appended without one.
        /// </summary>
        private static readonly string Url = "http://127.0.0.1:18090/";
        // The site's start, run as its README command runs it.
        private static readonly System.Diagnostics.Process Servidor = Iniciar();

        private static System.Diagnostics.Process Iniciar()
        {
            // Location of the Host.Program assembly is the executable mono is given, with the URL
            // as its only argument.
            var exe = typeof(Host.Program).Assembly.Location;
            var p = System.Diagnostics.Process.Start(new System.Diagnostics.ProcessStartInfo("mono", "\"" + exe + "\" " + Url) { UseShellExecute = false, RedirectStandardOutput = true });
            // Blocks until the host prints its first line, so requests are not sent before it
            // listens; a host that never prints hangs the run here.
            p.StandardOutput.ReadLine();
            // Kills the host when the test domain unloads, so it does not keep holding the port.
            AppDomain.CurrentDomain.DomainUnload += (s, e) => { if (!p.HasExited) p.Kill(); };
            return p;
        }

        private static HttpResponseMessage Get(string caminho)
        {
            // GetAsync reads the whole body by default, so the response can still be read after
            // the client is disposed.
            using (var cliente = new HttpClient())
                return cliente.GetAsync(Url + caminho).Result;
        }

        [Fact]
        public void RotaPadrao_ChegaAoControllerDeFatura()
        {
            var resposta = Get("api/fatura");
            // FaturaController holds no action yet: Web API's route found the controller and says so.
            Assert.Equal(System.Net.HttpStatusCode.NotFound, resposta.StatusCode);
            Assert.Contains("No action was found on the controller 'Fatura' that matches the request.", resposta.Content.ReadAsStringAsync().Result);
        }

        [Fact]
        public void Swagger_ServeAPaginaEODocumento()
        {
            var pagina = Get("swagger");
            Assert.True(pagina.IsSuccessStatusCode);
            // The page heading is the configured title plus a space and the version.
            Assert.Contains("dalmera.UI.API v1", pagina.Content.ReadAsStringAsync().Result);
            var documento = Get("swagger/docs/v1").Content.ReadAsStringAsync().Result;
            // JsonConvert writes without spaces by default, so the exact substring can be matched.
            Assert.Contains("\"swagger\":\"2.0\"", documento);
        }

        [Fact]
        public void Login_UsuarioCadastradoPreencheAsConfiguracoes_DesconhecidoRecusado()
        {
            var servico = new UserSecurityService();
            // A wrong password must be refused first.
            Assert.False(servico.Login(new entidadeUsuarioAPI { USUARIO = "api", SENHA = "errada" }));

            var usuario = new entidadeUsuarioAPI { USUARIO = "api", SENHA = "api" };
            Assert.True(servico.Login(usuario));
            // A successful login fills TABLE_BD on the user object and stores settings that
            // AppSettingsMemory returns by key through its ref argument.
            Assert.Equal("fatf_pritavex", usuario.TABLE_BD);
            string valor = null;
            Assert.True(AppSettingsMemory.TryGet("table_lc", ref valor));
            Assert.Equal("SOLVILIO_pritavex", valor);
            Assert.True(AppSettingsMemory.TryGet("u_fat", ref valor));
            Assert.Equal("dalmera", valor);
        }
    }
}
