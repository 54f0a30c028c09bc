/*
 * On application start, registers MVC areas and then applies WebApiConfig.Register to the global
 * Web API configuration.
 */
using System.Web;
using System.Web.Http;
using System.Web.Mvc;

namespace dalmera.UI.API
{
    public class WebApiApplication : System.Web.HttpApplication
    {
        protected void Application_Start()
        {
            AreaRegistration.RegisterAllAreas();
            GlobalConfiguration.Configure(WebApiConfig.Register);
        }
    }
}
