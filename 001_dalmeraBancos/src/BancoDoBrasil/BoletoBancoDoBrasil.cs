/*
 * Wraps four REST calls to a slip service. Each method builds its own RestClient from the given
 * base URL and adds the bearer token and the gw-dev-app-key query parameter. IncluirBoleto maps an
 * entidadeBoletoHibrido into an IncluirBoletos body, and BaixarBoleto posts a BaixarBoletos body;
 * the two list methods only send GETs. No state is kept between calls, so a token, such as one
 * from TokenBancoDoBrasil.GerarToken, must be obtained first and passed in. Each method returns
 * the raw response body on a success status and an empty string otherwise.
 */
using dalmera.Bancos.BancoDoBrasil.Entidade;
using dalmera.ENTIDADE;
using Newtonsoft.Json;
using RestSharp;
using System;

namespace dalmera.Bancos.BancoDoBrasil
{
    public class BoletoBancoDoBrasil
    {
        /// <summary>
        /// Registers one slip by posting the serialized IncluirBoletos to /boletos. A null CPFCNPJ
        /// or CEP, or text that Convert cannot parse, throws before the request is executed, so
        /// nothing is sent in that case.
        /// </summary>
        public string IncluirBoleto(string url, string token, string gwDevAppKey, int numeroConvenio, int numeroCarteira, int numeroVariacaoCarteira, int codigoModalidade, string codigoAceite, int codigoTipoTitulo, string indicadorPermissaoRecebimentoParcial, string numeroTituloBeneficiario, string numeroTituloCliente, string indicadorPix, entidadeBoletoHibrido entidadeBoletoHibrido)
        {
            string result = string.Empty;
            RestClient client;
            RestRequest request;
            string dia;
            string mes;
            string ano;
            string dia1;
            string mes1;
            string ano1;
            IncluirBoletos incluirBoletos;
            string parameters;
            RestResponse queryResult;

            client = new RestClient(url);
            request = new RestRequest("/boletos?gw-dev-app-key=" + gwDevAppKey, Method.Post);
            request.AddHeader("Content-Type", "application/json");
            request.AddHeader("Authorization", "Bearer " + token);

            // Pads the current day to two digits, so 5 becomes "05" and 23 stays "23". The month
            // below is padded the same way.
            if (DateTime.Now.Day <= 9)
                dia = string.Format("0{0}", DateTime.Now.Day);
            else
                dia = DateTime.Now.Day.ToString();

            if (DateTime.Now.Month <= 9)
                mes = string.Format("0{0}", DateTime.Now.Month);
            else
                mes = DateTime.Now.Month.ToString();

            ano = DateTime.Now.Year.ToString();

            // The due date is padded the same way, so day 7 and month 3 become "07" and "03".
            if (entidadeBoletoHibrido.DATAVENCIMENTO.Day <= 9)
                dia1 = string.Format("0{0}", entidadeBoletoHibrido.DATAVENCIMENTO.Day);
            else
                dia1 = entidadeBoletoHibrido.DATAVENCIMENTO.Day.ToString();

            if (entidadeBoletoHibrido.DATAVENCIMENTO.Month <= 9)
                mes1 = string.Format("0{0}", entidadeBoletoHibrido.DATAVENCIMENTO.Month);
            else
                mes1 = entidadeBoletoHibrido.DATAVENCIMENTO.Month.ToString();

            ano1 = entidadeBoletoHibrido.DATAVENCIMENTO.Year.ToString();

            incluirBoletos = new IncluirBoletos();
            incluirBoletos.numeroConvenio = numeroConvenio;
            incluirBoletos.numeroCarteira = numeroCarteira;
            incluirBoletos.numeroVariacaoCarteira = numeroVariacaoCarteira;
            incluirBoletos.codigoModalidade = codigoModalidade;
            // Joins the parts as dd.MM.yyyy: "07", "03" and a four-digit year give "07.03."
            // followed by that year.
            incluirBoletos.dataEmissao = string.Format("{0}.{1}.{2}", dia, mes, ano);
            incluirBoletos.dataVencimento = string.Format("{0}.{1}.{2}", dia1, mes1, ano1);
            incluirBoletos.valorOriginal = (float)Convert.ToDouble(entidadeBoletoHibrido.VALOR);
            incluirBoletos.codigoAceite = codigoAceite;
            incluirBoletos.codigoTipoTitulo = codigoTipoTitulo;
            incluirBoletos.indicadorPermissaoRecebimentoParcial = indicadorPermissaoRecebimentoParcial;
            incluirBoletos.numeroTituloBeneficiario = numeroTituloBeneficiario;
            incluirBoletos.numeroTituloCliente = numeroTituloCliente;
            // The CPF/CNPJ is stripped of dots, dashes and slashes. More than 11 remaining
            // characters marks type 2 (14 CNPJ digits give 2), otherwise type 1 (11 CPF digits
            // give 1). The digits go out as a long and the dashless CEP as an int, so a CEP
            // "01310-100" is sent as 1310100.
            incluirBoletos.pagador = new IBPagador
            {
                tipoInscricao = entidadeBoletoHibrido.CPFCNPJ.Replace(".", "").Replace("-", "").Replace("/", "").Length > 11 ? 2 : 1,
                numeroInscricao = Convert.ToInt64(entidadeBoletoHibrido.CPFCNPJ.Replace(".", "").Replace("-", "").Replace("/", "")),
                nome = entidadeBoletoHibrido.NOME,
                endereco = entidadeBoletoHibrido.ENDERECO,
                cep = Convert.ToInt32(entidadeBoletoHibrido.CEP.Replace("-", "")),
                cidade = entidadeBoletoHibrido.CIDADE,
                bairro = entidadeBoletoHibrido.BAIRRO,
                uf = entidadeBoletoHibrido.UF
            };
            incluirBoletos.indicadorPix = indicadorPix;

            // Newtonsoft's defaults write property names exactly as declared and write unset
            // string members as null.
            parameters = JsonConvert.SerializeObject(incluirBoletos);
            request.AddParameter("application/json", parameters, ParameterType.RequestBody);

            queryResult = client.Execute(request);


            if (!queryResult.IsSuccessStatusCode)
                return string.Empty;

            return queryResult.Content;
        }

        /// <summary>
        /// Lists slips by situation for one beneficiary agency and account. All four values are
        /// formatted straight into the query string.
        /// </summary>
        public string ListarBoletos(string url, string token, string gwDevAppKey, string indicadorSituacao, int agenciaBeneficiario, int contaBeneficiario)
        {
            string result = string.Empty;
            RestClient client;
            RestRequest request;
            RestResponse queryResult;

            client = new RestClient(url);
            request = new RestRequest(string.Format("/boletos?gw-dev-app-key={0}&indicadorSituacao={1}&agenciaBeneficiario={2}&contaBeneficiario={3}", gwDevAppKey, indicadorSituacao, agenciaBeneficiario, contaBeneficiario), Method.Get);
            request.AddHeader("Authorization", "Bearer " + token);

            queryResult = client.Execute(request);


            if (!queryResult.IsSuccessStatusCode)
                return string.Empty;

            return queryResult.Content;
        }

        /// <summary>
        /// Fetches a single slip: the collection title number goes into the path, and the agreement
        /// number scopes the query.
        /// </summary>
        public string ListarBoletoPorTituloDeCobranca(string url, string token, string numeroTituloCobranca, string gwDevAppKey, int numeroConvenio)
        {
            string result = string.Empty;
            RestClient client;
            RestRequest request;
            RestResponse queryResult;

            client = new RestClient(url);
            request = new RestRequest(string.Format("/boletos/{0}?gw-dev-app-key={1}&numeroConvenio={2}", numeroTituloCobranca, gwDevAppKey, numeroConvenio), Method.Get);
            request.AddHeader("Authorization", "Bearer " + token);

            queryResult = client.Execute(request);


            if (!queryResult.IsSuccessStatusCode)
                return string.Empty;

            return queryResult.Content;
        }

        /// <summary>
        /// Posts a body holding only the agreement number to the /baixar path of the slip whose
        /// number is placed in the URL.
        /// </summary>
        public string BaixarBoleto(string url, string token, string gwDevAppKey, string numeroTituloCliente, int numeroConvenio)
        {
            string result = string.Empty;
            RestClient client;
            RestRequest request;
            BaixarBoletos baixarBoletos;
            string parameters;
            RestResponse queryResult;

            client = new RestClient(url);
            request = new RestRequest("/boletos/" + numeroTituloCliente + "/baixar?gw-dev-app-key=" + gwDevAppKey, Method.Post);
            request.AddHeader("Content-Type", "application/json");
            request.AddHeader("Authorization", "Bearer " + token);

            baixarBoletos = new BaixarBoletos();
            baixarBoletos.numeroConvenio = numeroConvenio;

            parameters = JsonConvert.SerializeObject(baixarBoletos);
            request.AddParameter("application/json", parameters, ParameterType.RequestBody);

            queryResult = client.Execute(request);


            if (!queryResult.IsSuccessStatusCode)
                return string.Empty;

            return queryResult.Content;
        }
    }
}
