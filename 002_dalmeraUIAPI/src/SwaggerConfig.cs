/*
 * Registers Swagger document generation for the single API version "v1", titled dalmera.UI.API,
 * and enables the Swagger UI, all before application start through the WebActivatorEx attribute.
 */
using System.Web.Http;
using WebActivatorEx;
using dalmera.UI.API;
using Swashbuckle.Application;

[assembly: PreApplicationStartMethod(typeof(SwaggerConfig), "Register")]

namespace dalmera.UI.API
{
    public class SwaggerConfig
    {
        public static void Register()
        {
            var thisAssembly = typeof(SwaggerConfig).Assembly;

            GlobalConfiguration.Configuration
                .EnableSwagger(c => c.SingleApiVersion("v1", "dalmera.UI.API"))
                .EnableSwaggerUi(c => { });
        }
    }
}
