// Stand-in for Swashbuckle (classic) for ASP.NET Web API 2: the calls that 002's SwaggerConfig makes.
// EnableSwagger serves a JSON document of the API's routes at swagger/docs/{apiVersion}, read from the
// configuration's ApiExplorer; EnableSwaggerUi serves at swagger a plain HTML page that lists them.
using System;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using System.Web.Http;
using System.Web.Http.Description;
using System.Web.Http.Routing;
using Newtonsoft.Json;

namespace Swashbuckle.Application
{
    public class SwaggerDocsConfig
    {
        internal string Version = "v1";
        internal string Title = "";

        public void SingleApiVersion(string version, string title)
        {
            Version = version;
            Title = title;
        }
    }

    public class SwaggerUiConfig
    {
    }

    public class SwaggerEnabledConfiguration
    {
        private readonly HttpConfiguration _config;
        private readonly SwaggerDocsConfig _docs;

        internal SwaggerEnabledConfiguration(HttpConfiguration config, SwaggerDocsConfig docs)
        {
            _config = config;
            _docs = docs;
        }

        public void EnableSwaggerUi(Action<SwaggerUiConfig> configure)
        {
            configure?.Invoke(new SwaggerUiConfig());
            // This stub maps the page directly at swagger; Swashbuckle's EnableSwaggerUi instead
            // serves the swagger-ui assets under swagger/ui and maps swagger to a redirect to
            // swagger/ui/index.
            _config.Routes.MapHttpRoute("swagger_ui", "swagger", null, null, new Manipulador(() =>
            {
                var linhas = SwaggerExtensions.Rotas(_config).Select(r => "<li>" + WebUtility.HtmlEncode(r.Item1 + " /" + r.Item2) + "</li>");
                return new StringContent("<html><head><title>" + WebUtility.HtmlEncode(_docs.Title) + "</title></head><body><h1>" +
                    WebUtility.HtmlEncode(_docs.Title + " " + _docs.Version) + "</h1><ul>" + string.Concat(linhas) + "</ul><p><a href=\"swagger/docs/" +
                    _docs.Version + "\">swagger/docs/" + _docs.Version + "</a></p></body></html>", Encoding.UTF8, "text/html");
            }));
        }
    }

    public static class SwaggerExtensions
    {
        public static SwaggerEnabledConfiguration EnableSwagger(this HttpConfiguration config, Action<SwaggerDocsConfig> configure)
        {
            var docs = new SwaggerDocsConfig();
            configure?.Invoke(docs);
            config.Routes.MapHttpRoute("swagger_docs", "swagger/docs/{apiVersion}", null, null, new Manipulador(() =>
            {
                // Each path here maps each lowercased method only to an operationId of
                // controller_action, with no parameters, responses or schema definitions, which
                // Swashbuckle's generated document carries.
                var caminhos = SwaggerExtensions.Rotas(config).GroupBy(r => "/" + r.Item2)
                    .ToDictionary(g => g.Key, g => g.ToDictionary(r => r.Item1.ToLowerInvariant(), r => (object)new { operationId = r.Item3 }));
                var documento = new { swagger = "2.0", info = new { version = docs.Version, title = docs.Title }, paths = caminhos };
                return new StringContent(JsonConvert.SerializeObject(documento), Encoding.UTF8, "application/json");
            }));
            return new SwaggerEnabledConfiguration(config, docs);
        }

        // (method, path, controller_action) of each action that the ApiExplorer finds.
        internal static Tuple<string, string, string>[] Rotas(HttpConfiguration config)
        {
            config.EnsureInitialized();
            return config.Services.GetApiExplorer().ApiDescriptions
                .Select(d => Tuple.Create(d.HttpMethod.Method, d.RelativePath, d.ActionDescriptor.ControllerDescriptor.ControllerName + "_" + d.ActionDescriptor.ActionName))
                .ToArray();
        }
    }

    internal class Manipulador : HttpMessageHandler
    {
        private readonly Func<HttpContent> _conteudo;

        public Manipulador(Func<HttpContent> conteudo)
        {
            _conteudo = conteudo;
        }

        protected override Task<HttpResponseMessage> SendAsync(HttpRequestMessage request, CancellationToken cancellationToken)
        {
            return Task.FromResult(new HttpResponseMessage(HttpStatusCode.OK) { Content = _conteudo(), RequestMessage = request });
        }
    }
}
