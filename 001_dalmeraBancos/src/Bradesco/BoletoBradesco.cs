/*
 * Builds a boleto registration request for the Bradesco API, signs it and posts it. IncluirBoleto
 * copies the caller's settings into an IncluirBoletos object and derives the dates, the amount,
 * the documents and the payer address from an entidadeBoletoHibrido record. It then serializes the
 * object to JSON once and passes that same string to Signer.CreateXBradSignature and also sends it
 * as the request body. The bearer token, jti, timestamp, algorithm and certificate must already be
 * prepared by the caller; the method only forwards them. The reply is returned as raw text, or as
 * an empty string on failure.
 */
using dalmera.Bancos.Bradesco.Entidade;
using dalmera.Bancos.Bradesco.Security;
using dalmera.ENTIDADE;
using Newtonsoft.Json;
using RestSharp;
using System;
using System.Globalization;
using System.Security.Cryptography.X509Certificates;

namespace dalmera.Bancos.Bradesco
{
    /// <summary>
    /// Holds no state; each IncluirBoleto call builds its own payload, client and request.
    /// </summary>
    public class BoletoBradesco
    {
        /// <summary>
        /// Nearly every string parameter is copied unchanged into one payload property, so it must
        /// already be in the format the API expects. Only the issue date, due date, amount,
        /// documents and payer address are derived here. entidadeBoletoHibrido and its NOME,
        /// ENDERECO, NUMERO, CEP, BAIRRO, CIDADE, UF and CPFCNPJ strings must be non-null, and
        /// cpfCnpj needs at least 14 characters. Otherwise a call throws before any request is
        /// sent.
        /// </summary>
        public string IncluirBoleto(string url, long jti, string timeStamp, string algorithm, string token, string cpfCnpj, string accessToken, X509Certificate2 certificate, entidadeBoletoHibrido entidadeBoletoHibrido, string tituloCobranca, string registrarTitulo, string codigoUsuario, string tipoAcesso, string codigoPessoaJuridicaContrato, string tipoContrato, string numeroContrato, string indicadorProdutoCobrancaCarteira, string numeroContratoAgenciaConta, string codigoBanco, string numeroContratoNegocio, string tipoRegistro, string codigoProdutoCobranca, string identificadorTipoVencimento, string identificadorMoedaTitulo, string codigoEspecieTitulo, string identificadorAceiteDevedorSacado, string tipoProtestoAutomaticoTitulo, string quantidadeDiasAposVencimentoProtestoAutomaticoNegativacao, string tipoDecursoProtesto, string quantidadeDiasDecursoProtesto, string formaEmissaoBoleto, string indicadorPagamentoParcial, string quantidadePagamentoParcial, string percentualJurosMesAposVencimento, string valorDiarioJurosAposVencimento, string quantidadeDiasAposVencimentoIncidenciaJuros, string percentualMultaAposVencimento, string valorMultaAposVencimento, string quantidadeDiasAposVencimentoIncidenciaMulta, string primeiroPercentualDesconto, string primeiroValorDesconto, string primeiroDataLimiteDesconto, string segundoPercentualDesconto, string segundoValorDesconto, string segundoDataLimiteDesconto, string terceiroPercentualDesconto, string terceiroValorDesconto, string terceiroDataLimiteDesconto, string tipoPrazoDescontoBonificacao, string percentualDescontoBonificacao, string valorDescontoBonificacao, string dataLimiteDescontoBonificacao, string valorAbatimentoTitulo, string valorIOFTitulo, string codigoBancoParaDebito, string numeroAgenciaParaDebito, string digitoVerificadorAgenciaParaDebito, string numeroContaParaDebito, string codigoBancoProtesto, string numeroAgenciaProtesto, string faseAtualizacaoQrCode, string identificadorRegistroTituloQrCode)
        {
            // The issue date comes from the local clock. A day or month below 10 gets a leading
            // zero, so day 5 of month 3 yields "05" and "03"; the year is used as it is.
            string dia;
            if (DateTime.Now.Day <= 9)
                dia = string.Format("0{0}", DateTime.Now.Day);
            else
                dia = DateTime.Now.Day.ToString();
            string mes;
            if (DateTime.Now.Month <= 9)
                mes = string.Format("0{0}", DateTime.Now.Month);
            else
                mes = DateTime.Now.Month.ToString();
            string ano = DateTime.Now.Year.ToString();
            // The due date is padded the same way from DATAVENCIMENTO, so day 9 of month 11 gives
            // "09" and "11".
            string diaVencimento;
            if (entidadeBoletoHibrido.DATAVENCIMENTO.Day <= 9)
                diaVencimento = string.Format("0{0}", entidadeBoletoHibrido.DATAVENCIMENTO.Day);
            else
                diaVencimento = entidadeBoletoHibrido.DATAVENCIMENTO.Day.ToString();
            string mesVencimento;
            if (entidadeBoletoHibrido.DATAVENCIMENTO.Month <= 9)
                mesVencimento = string.Format("0{0}", entidadeBoletoHibrido.DATAVENCIMENTO.Month);
            else
                mesVencimento = entidadeBoletoHibrido.DATAVENCIMENTO.Month.ToString();
            string anoVencimento = entidadeBoletoHibrido.DATAVENCIMENTO.Year.ToString();
            IncluirBoletos incluirBoletos = new IncluirBoletos();
            incluirBoletos.ctitloCobrCdent = tituloCobranca;
            incluirBoletos.registrarTitulo = registrarTitulo;
            incluirBoletos.codUsuario = codigoUsuario;
            // The beneficiary document is cut at fixed positions into 8, 4 and 2 characters, so
            // "12345678000199" gives "12345678", "0001" and "99". No separators are stripped, so
            // the value must arrive as bare digits for these positions to line up.
            incluirBoletos.nroCpfCnpjBenef = cpfCnpj.Substring(0, 8);
            incluirBoletos.filCpfCnpjBenef = cpfCnpj.Substring(8, 4);
            incluirBoletos.digCpfCnpjBenef = cpfCnpj.Substring(12, 2);
            incluirBoletos.tipoAcesso = tipoAcesso;
            incluirBoletos.cpssoaJuridContr = codigoPessoaJuridicaContrato;
            incluirBoletos.ctpoContrNegoc = tipoContrato;
            incluirBoletos.nseqContrNegoc = numeroContrato;
            incluirBoletos.cidtfdProdCobr = indicadorProdutoCobrancaCarteira;
            incluirBoletos.cnegocCobr = numeroContratoAgenciaConta;
            // Filler and unused fields get an empty string or "0" instead of staying null, so each
            // of these keys carries a text value in the JSON.
            incluirBoletos.filler = "";
            incluirBoletos.codigoBanco = codigoBanco;
            incluirBoletos.eNseqContrNegoc = numeroContratoNegocio;
            incluirBoletos.tipoRegistro = tipoRegistro;
            incluirBoletos.cprodtServcOper = codigoProdutoCobranca;
            incluirBoletos.ctitloCliCdent = Convert.ToString(entidadeBoletoHibrido.NUMNF);
            // Both dates are sent as dd.MM.yyyy, for example "05.03." followed by the four-digit
            // year.
            incluirBoletos.demisTitloCobr = dia + "." + mes + "." + ano;
            incluirBoletos.dvctoTitloCobr = diaVencimento + "." + mesVencimento + "." + anoVencimento;
            incluirBoletos.cidtfdTpoVcto = identificadorTipoVencimento;
            incluirBoletos.cindcdEconmMoeda = identificadorMoedaTitulo;
            // The value prints with exactly two decimals, its point is stripped and the digits
            // left-padded to 17. For example, "1234.50" becomes "123450" and then
            // "00000000000123450". Both amount fields get the same string.
            string valor = entidadeBoletoHibrido.VALOR.ToString("F2", CultureInfo.InvariantCulture).Replace(".", "").PadLeft(17, '0');
            incluirBoletos.vnmnalTitloCobr = valor;
            incluirBoletos.qmoedaNegocTitlo = valor;
            incluirBoletos.cespceTitloCobr = codigoEspecieTitulo;
            incluirBoletos.cindcdAceitSacdo = identificadorAceiteDevedorSacado;
            incluirBoletos.ctpoProteTitlo = tipoProtestoAutomaticoTitulo;
            incluirBoletos.ctpoPrzProte = quantidadeDiasAposVencimentoProtestoAutomaticoNegativacao;
            incluirBoletos.ctpoProteDecurs = tipoDecursoProtesto;
            incluirBoletos.ctpoPrzDecurs = quantidadeDiasDecursoProtesto;
            incluirBoletos.cctrlPartcTitlo = "";
            incluirBoletos.cformaEmisPplta = formaEmissaoBoleto;
            incluirBoletos.cindcdPgtoParcial = indicadorPagamentoParcial;
            incluirBoletos.qtdePgtoParcial = quantidadePagamentoParcial;
            incluirBoletos.filler1 = "";
            incluirBoletos.ptxJuroVcto = percentualJurosMesAposVencimento;
            incluirBoletos.vdiaJuroMora = valorDiarioJurosAposVencimento;
            incluirBoletos.qdiaInicJuro = quantidadeDiasAposVencimentoIncidenciaJuros;
            incluirBoletos.pmultaAplicVcto = percentualMultaAposVencimento;
            incluirBoletos.vmultaAtrsoPgto = valorMultaAposVencimento;
            incluirBoletos.qdiaInicMulta = quantidadeDiasAposVencimentoIncidenciaMulta;
            incluirBoletos.pdescBonifPgto01 = primeiroPercentualDesconto;
            incluirBoletos.vdescBonifPgto01 = primeiroValorDesconto;
            incluirBoletos.dlimDescBonif1 = primeiroDataLimiteDesconto;
            incluirBoletos.pdescBonifPgto02 = segundoPercentualDesconto;
            incluirBoletos.vdescBonifPgto02 = segundoValorDesconto;
            incluirBoletos.dlimDescBonif2 = segundoDataLimiteDesconto;
            incluirBoletos.pdescBonifPgto03 = terceiroPercentualDesconto;
            incluirBoletos.vdescBonifPgto03 = terceiroValorDesconto;
            incluirBoletos.dlimDescBonif3 = terceiroDataLimiteDesconto;
            incluirBoletos.ctpoPrzCobr = tipoPrazoDescontoBonificacao;
            incluirBoletos.pdescBonifPgto = percentualDescontoBonificacao;
            incluirBoletos.vdescBonifPgto = valorDescontoBonificacao;
            incluirBoletos.dlimBonifPgto = dataLimiteDescontoBonificacao;
            incluirBoletos.vabtmtTitloCobr = valorAbatimentoTitulo;
            incluirBoletos.viofPgtoTitlo = valorIOFTitulo;
            incluirBoletos.filler2 = "";
            // Payer text is capped at 70 characters for the name, 40 for the street and district,
            // 10 for the number, 30 for the city and 2 for the state. Shorter values pass
            // unchanged, and a 75-character name keeps its first 70.
            incluirBoletos.isacdoTitloCobr = entidadeBoletoHibrido.NOME.Substring(0, entidadeBoletoHibrido.NOME.Length > 70 ? 70 : entidadeBoletoHibrido.NOME.Length);
            incluirBoletos.elogdrSacdoTitlo = entidadeBoletoHibrido.ENDERECO.Substring(0, entidadeBoletoHibrido.ENDERECO.Length > 40 ? 40 : entidadeBoletoHibrido.ENDERECO.Length);
            incluirBoletos.enroLogdrSacdo = entidadeBoletoHibrido.NUMERO.Substring(0, entidadeBoletoHibrido.NUMERO.Length > 10 ? 10 : entidadeBoletoHibrido.NUMERO.Length);
            // The address complement is a fixed literal rather than entity data, and so are the
            // e-mail and phone set further down.
            incluirBoletos.ecomplLogdrSacdo = "COMPLOGRADOURO";
            // CEP is split into its first 5 and next 3 characters, so it needs at least 8
            // characters and no hyphen: "12345678" gives "12345" and "678".
            incluirBoletos.ccepSacdoTitlo = entidadeBoletoHibrido.CEP.Substring(0, 5);
            incluirBoletos.ccomplCepSacdo = entidadeBoletoHibrido.CEP.Substring(5, 3);
            incluirBoletos.ebairoLogdrSacdo = entidadeBoletoHibrido.BAIRRO.Substring(0, entidadeBoletoHibrido.BAIRRO.Length > 40 ? 40 : entidadeBoletoHibrido.BAIRRO.Length);
            incluirBoletos.imunSacdoTitlo = entidadeBoletoHibrido.CIDADE.Substring(0, entidadeBoletoHibrido.CIDADE.Length > 30 ? 30 : entidadeBoletoHibrido.CIDADE.Length);
            incluirBoletos.csglUfSacdo = entidadeBoletoHibrido.UF.Substring(0, entidadeBoletoHibrido.UF.Length > 2 ? 2 : entidadeBoletoHibrido.UF.Length);
            // Dots, hyphens and slashes are removed first. More than 11 remaining characters means type "2"
            // and keeps the first 14; otherwise it is type "1" and keeps them all. A 12 or 13
            // character value throws in the Substring.
            var cpfCnpjSacado = entidadeBoletoHibrido.CPFCNPJ.Replace(".", "").Replace("-", "").Replace("/", "");
            incluirBoletos.indCpfCnpjSacdo = cpfCnpjSacado.Length > 11 ? "2" : "1";
            incluirBoletos.nroCpfCnpjSacdo = cpfCnpjSacado.Substring(0, cpfCnpjSacado.Length > 11 ? 14 : cpfCnpjSacado.Length);
            incluirBoletos.renderEletrSacdo = "EMAILSACADO";
            incluirBoletos.cdddFoneSacdo = "000";
            incluirBoletos.cfoneSacdoTitlo = "00000000000";
            incluirBoletos.bancoDeb = codigoBancoParaDebito;
            incluirBoletos.agenciaDeb = numeroAgenciaParaDebito;
            incluirBoletos.agenciaDebDv = digitoVerificadorAgenciaParaDebito;
            incluirBoletos.contaDeb = numeroContaParaDebito;
            incluirBoletos.bancoCentProt = codigoBancoProtesto;
            incluirBoletos.agenciaDvCentPr = numeroAgenciaProtesto;
            // The Sacdr fields are all sent blank: text ones get an empty string, and the CEP,
            // document and phone ones get "0".
            incluirBoletos.isacdrAvalsTitlo = "";
            incluirBoletos.elogdrSacdrAvals = "";
            incluirBoletos.enroLogdrSacdr = "";
            incluirBoletos.ecomplLogdrSacdr = "";
            incluirBoletos.ccepSacdrTitlo = "0";
            incluirBoletos.ccomplCepSacdr = "0";
            incluirBoletos.ebairoLogdrSacdr = "";
            incluirBoletos.imunSacdrAvals = "";
            incluirBoletos.csglUfSacdr = "";
            incluirBoletos.indCpfCnpjSacdr = "0";
            incluirBoletos.nroCpfCnpjSacdr = "0";
            incluirBoletos.renderEletrSacdr = "";
            incluirBoletos.cdddFoneSacdr = "0";
            incluirBoletos.cfoneSacdrTitlo = "0";
            incluirBoletos.filler3 = "";
            // fase and cindcdCobrMisto come from the two QR-code parameters. The fields after them
            // go out empty, except validadeAposVencimento, which is "0".
            incluirBoletos.fase = faseAtualizacaoQrCode;
            incluirBoletos.cindcdCobrMisto = identificadorRegistroTituloQrCode;
            incluirBoletos.ialiasAdsaoCta = "";
            incluirBoletos.iconcPgtoSpi = "";
            incluirBoletos.caliasAdsaoCta = "";
            incluirBoletos.ilinkGeracQrcd = "";
            incluirBoletos.wqrcdPdraoMercd = "";
            incluirBoletos.validadeAposVencimento = "0";
            incluirBoletos.filler4 = "";

            // The JSON is produced once, and that exact string is both signed and sent as the
            // body. Changing incluirBoletos after this point, or serializing it again differently,
            // would make the body differ from what the signature covers.
            var json = JsonConvert.SerializeObject(incluirBoletos);
            // jti is sent as X-Brad-Nonce and timeStamp as X-Brad-Timestamp, and the same two
            // values go into the signature, so the headers and the signed input always agree. The
            // algorithm only goes into a header.
            long nonce = jti;
            string time = timeStamp;
            string algo = algorithm;
            // token is passed to the signer as well as being used in the Authorization header,
            // together with the certificate.
            string signature = Signer.CreateXBradSignature(token, time, json, nonce, certificate);

            // A new RestClient is created per call for the full endpoint URL, and the request
            // resource is empty, so the post goes to url itself.
            RestClient clientRestClient = new RestClient(url);
            // RestSharp's ExecutePost below sends the request as POST, so the Method.Get given
            // here does not decide the verb.
            RestRequest request = new RestRequest("", Method.Get);
            request.AddHeader("Content-Type", "application/json");
            request.AddHeader("Authorization", "Bearer " + token);
            request.AddHeader("X-Brad-Signature", signature);
            request.AddHeader("X-Brad-Nonce", nonce);
            request.AddHeader("X-Brad-Timestamp", time);
            request.AddHeader("X-Brad-Algorithm", algo);
            // The cpf-cnpj header carries the whole cpfCnpj string, not the three pieces placed in
            // the payload.
            request.AddHeader("cpf-cnpj", cpfCnpj);
            request.AddHeader("access-token", accessToken);
            // The body is the already serialized string with content type application/json, so
            // RestSharp sends it without serializing again.
            request.AddParameter("application/json", json, ParameterType.RequestBody);
            var response = clientRestClient.ExecutePost(request);
            // Any non-success status gives an empty string and discards the error body, so callers
            // detect failure only by the empty result. On success the raw JSON text is returned
            // unparsed.
            if (!response.IsSuccessStatusCode)
            {
                return string.Empty;
            }
            return response.Content;
        }
    }
}
