// The start of 002 outside IIS: does the web server's part on a loopback port. It runs what the site's
// start runs (the WebActivatorEx start methods, i.e. SwaggerConfig.Register, then Application_Start's
// GlobalConfiguration.Configure(WebApiConfig.Register)) and hands each HTTP request to Web API's server.
using System;
using System.Configuration;
using System.Net;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;
using System.Web.Http;
using System.Web.Http.Dispatcher;

namespace dalmera.UI.API.Host
{
    public static class Program
    {
        public static void Main(string[] args)
        {
            string url = args.Length > 0 ? args[0] : ConfigurationManager.AppSettings["url_api"];
            using (var listener = Start(url))
            {
                Console.WriteLine("dalmera.UI.API em " + url);
                Thread.Sleep(Timeout.Infinite);
            }
        }

        /// <summary>Starts the site at url (http://127.0.0.1:port/) and serves it until the listener is closed.</summary>
        public static HttpListener Start(string url)
        {
            // The settings stay those of this program's .config: read them before the site has a virtual path,
            // which would make System.Configuration look for a web.config.
            ConfigurationManager.GetSection("appSettings");
            // What the web server gives a site: its virtual path, which Web API's routes are read against.
            AppDomain.CurrentDomain.SetData(".appVPath", "/");
            AppDomain.CurrentDomain.SetData(".appPath", AppDomain.CurrentDomain.BaseDirectory);
            WebActivatorEx.PreApplicationStartMethodAttribute.RunAll(typeof(WebApiConfig).Assembly);
            // Outside ASP.NET the controllers are found among the loaded assemblies, as a self-host finds them.
            GlobalConfiguration.Configuration.Services.Replace(typeof(IAssembliesResolver), new DefaultAssembliesResolver());
            GlobalConfiguration.Configure(WebApiConfig.Register);
            var invoker = new HttpMessageInvoker(new HttpServer(GlobalConfiguration.Configuration));
            var listener = new HttpListener();
            listener.Prefixes.Add(url);
            listener.Start();
            Task.Run(() => Serve(listener, invoker));
            return listener;
        }

        private static async Task Serve(HttpListener listener, HttpMessageInvoker invoker)
        {
            while (listener.IsListening)
            {
                HttpListenerContext ctx;
                try { ctx = await listener.GetContextAsync(); } catch { return; }
                var _ = Task.Run(async () =>
                {
                    var request = new HttpRequestMessage(new HttpMethod(ctx.Request.HttpMethod), ctx.Request.Url);
                    request.Properties["MS_IsLocal"] = new Lazy<bool>(() => ctx.Request.IsLocal);
                    if (ctx.Request.HasEntityBody)
                    {
                        request.Content = new StreamContent(ctx.Request.InputStream);
                        if (ctx.Request.ContentType != null) request.Content.Headers.TryAddWithoutValidation("Content-Type", ctx.Request.ContentType);
                    }
                    var response = await invoker.SendAsync(request, CancellationToken.None);
                    ctx.Response.StatusCode = (int)response.StatusCode;
                    if (response.Content != null)
                    {
                        var body = await response.Content.ReadAsByteArrayAsync();
                        ctx.Response.ContentType = response.Content.Headers.ContentType?.ToString();
                        ctx.Response.OutputStream.Write(body, 0, body.Length);
                    }
                    ctx.Response.Close();
                });
            }
        }
    }
}
