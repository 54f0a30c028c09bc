/*
 * Gives a typed shape for the JSON reply of the registration endpoint, with only scalar properties
 * and no nested objects. IncluirBoleto returns the response text unparsed, so deserializing into
 * this type, for example with JsonConvert.DeserializeObject, is left to the caller. Unlike the
 * all-string request, many properties here are int or long. A JSON number or numeric string
 * fitting the declared type converts, while a non-numeric string or an out-of-range value makes
 * deserialization throw.
 */
namespace dalmera.Bancos.Bradesco.Entidade
{
    public class IncluirBoletosResult
    {
        /// <summary>
        /// statusHttp, mensagem and motivo sit at the top level beside the data fields rather than
        /// in a separate error object.
        /// </summary>
        public int statusHttp { get; set; }
        public string mensagem { get; set; }
        public string motivo { get; set; }
        public int cidtfdProdCobr { get; set; }
        /// <summary>
        /// cnegocCobr and ctitloCobrCdent are long here although the request sends them as strings,
        /// so any leading zeros are lost when they are read back.
        /// </summary>
        public long cnegocCobr { get; set; }
        public int cpssoaJuridContr { get; set; }
        public int ctpoContrNegoc { get; set; }
        public int nseqContrNegoc { get; set; }
        public int cprodtServcOper { get; set; }
        public long ctitloCobrCdent { get; set; }
        public int tp08Reg1 { get; set; }
        public int agencCred10 { get; set; }
        public int ctaCred10 { get; set; }
        /// <summary>
        /// digCred10 is a string among integer neighbours, so its value need not be numeric.
        /// </summary>
        public string digCred10 { get; set; }
        public int cip10 { get; set; }
        public int codStatus10 { get; set; }
        public string status10 { get; set; }
        public string cedente10 { get; set; }
        public string endCedente10 { get; set; }
        public string baiCedente10 { get; set; }
        public int cepEndCed10 { get; set; }
        public int cepcCedente10 { get; set; }
        public string cidCedente10 { get; set; }
        public string ufCedente10 { get; set; }
        public int razCredt10 { get; set; }
        public string nomeSacado10 { get; set; }
        public long cnpjSacado10 { get; set; }
        public string endSacado10 { get; set; }
        public string baiSacado10 { get; set; }
        public string cidSacado10 { get; set; }
        public string ufSacado10 { get; set; }
        public int cepSacado10 { get; set; }
        /// <summary>
        /// cepcSacado10 is a string, while cepSacado10, cepcCedente10 and the Sacador postal fields
        /// are int, so these postal parts deserialize differently.
        /// </summary>
        public string cepcSacado10 { get; set; }
        public string aceite10 { get; set; }
        public string enderecoEma10 { get; set; }
        public long cnpjSacador10 { get; set; }
        public int cepSacador10 { get; set; }
        public int cepcSacador10 { get; set; }
        public int tp08Reg2 { get; set; }
        public int cense10 { get; set; }
        public int agenOper10 { get; set; }
        public int bcoDepos10 { get; set; }
        public int agenDepos10 { get; set; }
        public string snumero10 { get; set; }
        /// <summary>
        /// Date fields such as dataReg10, dataEmis10 and dataVencto10 stay strings, so no date
        /// format is assumed or parsed.
        /// </summary>
        public string dataReg10 { get; set; }
        public string especDocto10 { get; set; }
        public int valorIof10 { get; set; }
        public string dataEmis10 { get; set; }
        public string especMoeda10 { get; set; }
        public int qtdeMoeda10 { get; set; }
        public int qtdeCas10 { get; set; }
        public string dataVencto10 { get; set; }
        public string descrMoeda10 { get; set; }
        /// <summary>
        /// Amount fields such as valMoeda10, valAbat10 and valMulta10 are int, so they hold whole
        /// numbers only.
        /// </summary>
        public int valMoeda10 { get; set; }
        public int valAbat10 { get; set; }
        public int diasProt10 { get; set; }
        public string dataMulta10 { get; set; }
        public int valMulta10 { get; set; }
        public int qtdeCasMul10 { get; set; }
        public int codValMul10 { get; set; }
        public string dataPerm10 { get; set; }
        public int valPerm10 { get; set; }
        public int qtdeCasDe110 { get; set; }
        public int qtdeCasDe210 { get; set; }
        public int qtdeCasDe310 { get; set; }
        public int diasMulta10 { get; set; }
        public int diasJuros10 { get; set; }
        /// <summary>
        /// codBarras10 and linhaDig10 are strings, so any leading zeros in them are preserved.
        /// </summary>
        public string codBarras10 { get; set; }
        public string linhaDig10 { get; set; }
        public int despCart10 { get; set; }
        public int bcoCentr10 { get; set; }
        public int ageCentr10 { get; set; }
        public int acessEsc10 { get; set; }
        public int oriProt10 { get; set; }
        public int ctpoVencto10 { get; set; }
        public int codInscrProt10 { get; set; }
        public int codDecurPrz10 { get; set; }
        public int qtdDDecurPrz10 { get; set; }
        public int ctpoAbat10 { get; set; }
        public int codComisPerm10 { get; set; }
        public int ctpoDesc110 { get; set; }
        public int ctpoDesc210 { get; set; }
        public int ctpoDesc310 { get; set; }
        public string ctrlPartic10 { get; set; }
        public int diasComisPerm10 { get; set; }
        public int codComisPerm101 { get; set; }
        public int qmoedaComisPerm { get; set; }
        public string cnpjCpfCedente10 { get; set; }
        public int valorMoedaBol10 { get; set; }
        public string dataVenctoBol10 { get; set; }
        public string dataLimitePgt10 { get; set; }
        /// <summary>
        /// dataImpressao10 and horaImpressao10 are int, so a value with leading zeros comes back
        /// without them.
        /// </summary>
        public int dataImpressao10 { get; set; }
        public int horaImpressao10 { get; set; }
        public int identTitDda10 { get; set; }
        public string exibeLinDig10 { get; set; }
        public string permPgtoParcial { get; set; }
        public int qtdePgtoParcial { get; set; }
        public string cindcdCobrMisto { get; set; }
        public string ialiasAdsaoCta { get; set; }
        public string iconcPgtoSpi { get; set; }
        public string ilinkGeracQrcd { get; set; }
        public string wqrcdPdraoMercd { get; set; }
        /// <summary>
        /// validadeAposVencimento is an int here, matching the "0" text that the request sends for
        /// the same key.
        /// </summary>
        public int validadeAposVencimento { get; set; }
        public int sfase { get; set; }
    }
}
