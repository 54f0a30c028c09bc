/*
 * Web API controller with a helper that runs a request object's own validity check. When the check
 * fails, the helper builds a 400 Bad Request response that wraps the returned message.
 */
using dalmera.BLL.Repositorio;
using dalmera.ENTIDADE;
using dalmera.ENTIDADE.API;
using dalmera.ENTIDADE.API.Interfaces;
using dalmera.ENTIDADE.API.Util;
using dalmera.UI.API.Report.HTML;
using System.Net;
using System.Net.Http;
using System.Web.Http;

namespace dalmera.UI.API.Controllers
{
    public class FaturaController : ApiController
    {
        private bool ValidateRequest(entidadeAPIIRequestInterfaces objAPIIRequestInterfaces, out HttpResponseMessage httpRequestMessage)
        {
            // The out parameter must be assigned on every path, so a blank response is set first
            // and replaced only on failure. On success the caller gets this empty response
            // together with true.
            httpRequestMessage = new HttpResponseMessage();
            string msg;
            if (objAPIIRequestInterfaces.Valido(out msg) == false)
            {
                httpRequestMessage = Request.CreateResponse(HttpStatusCode.BadRequest, new entidadeAPIResponseExibição<string>(msg));
                return false;
            }

            return true;
        }
    }
}
