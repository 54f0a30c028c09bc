/*
 * Attribute routes are mapped first, then the conventional route api/{controller}/{id} with an
 * optional id, so both api/Fatura and api/Fatura/5 match.
 */
using System.Web.Http;

namespace dalmera.UI.API
{
    public static class WebApiConfig
    {
        public static void Register(HttpConfiguration config)
        {
            // Web API routes
            config.MapHttpAttributeRoutes();

            config.Routes.MapHttpRoute(
                name: "DefaultApi",
                routeTemplate: "api/{controller}/{id}",
                defaults: new { id = RouteParameter.Optional }
            );
        }
    }
}
