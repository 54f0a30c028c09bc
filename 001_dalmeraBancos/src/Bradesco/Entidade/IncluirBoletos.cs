/*
 * Carries the boleto registration payload that IncluirBoleto fills and Newtonsoft.Json serializes.
 * Every property is a string, so the JSON holds only text values, and all numeric formatting
 * happens before assignment. There are no attributes or naming settings, so each property name is
 * written as it stands as the JSON key. Renaming a property therefore changes the key the API
 * receives.
 */
namespace dalmera.Bancos.Bradesco.Entidade
{
    /// <summary>
    /// These are plain settable properties with no validation; any property left unset is
    /// serialized as null.
    /// </summary>
    public class IncluirBoletos
    {
        public string ctitloCobrCdent { get; set; }
        public string registrarTitulo { get; set; }
        public string codUsuario { get; set; }
        /// <summary>
        /// These three receive the caller's cpfCnpj cut into 8, 4 and 2 characters.
        /// </summary>
        public string nroCpfCnpjBenef { get; set; }
        public string filCpfCnpjBenef { get; set; }
        public string digCpfCnpjBenef { get; set; }
        public string tipoAcesso { get; set; }
        public string cpssoaJuridContr { get; set; }
        public string ctpoContrNegoc { get; set; }
        public string nseqContrNegoc { get; set; }
        public string cidtfdProdCobr { get; set; }
        public string cnegocCobr { get; set; }
        /// <summary>
        /// filler through filler4 are set to empty strings by IncluirBoleto.
        /// </summary>
        public string filler { get; set; }
        public string codigoBanco { get; set; }
        public string eNseqContrNegoc { get; set; }
        public string tipoRegistro { get; set; }
        public string cprodtServcOper { get; set; }
        public string ctitloCliCdent { get; set; }
        /// <summary>
        /// The issue date and the due date, as dd.MM.yyyy text.
        /// </summary>
        public string demisTitloCobr { get; set; }
        public string dvctoTitloCobr { get; set; }
        public string cidtfdTpoVcto { get; set; }
        public string cindcdEconmMoeda { get; set; }
        /// <summary>
        /// Both hold the same 17-digit, zero-padded amount with two implied decimals, so 10.00 is
        /// sent as 00000000000001000.
        /// </summary>
        public string vnmnalTitloCobr { get; set; }
        public string qmoedaNegocTitlo { get; set; }
        public string cespceTitloCobr { get; set; }
        public string cindcdAceitSacdo { get; set; }
        public string ctpoProteTitlo { get; set; }
        public string ctpoPrzProte { get; set; }
        public string ctpoProteDecurs { get; set; }
        public string ctpoPrzDecurs { get; set; }
        public string cctrlPartcTitlo { get; set; }
        public string cformaEmisPplta { get; set; }
        public string cindcdPgtoParcial { get; set; }
        public string qtdePgtoParcial { get; set; }
        public string filler1 { get; set; }
        public string ptxJuroVcto { get; set; }
        public string vdiaJuroMora { get; set; }
        public string qdiaInicJuro { get; set; }
        public string pmultaAplicVcto { get; set; }
        public string vmultaAtrsoPgto { get; set; }
        public string qdiaInicMulta { get; set; }
        public string pdescBonifPgto01 { get; set; }
        public string vdescBonifPgto01 { get; set; }
        public string dlimDescBonif1 { get; set; }
        public string pdescBonifPgto02 { get; set; }
        public string vdescBonifPgto02 { get; set; }
        public string dlimDescBonif2 { get; set; }
        public string pdescBonifPgto03 { get; set; }
        public string vdescBonifPgto03 { get; set; }
        public string dlimDescBonif3 { get; set; }
        public string ctpoPrzCobr { get; set; }
        public string pdescBonifPgto { get; set; }
        public string vdescBonifPgto { get; set; }
        public string dlimBonifPgto { get; set; }
        public string vabtmtTitloCobr { get; set; }
        public string viofPgtoTitlo { get; set; }
        public string filler2 { get; set; }
        /// <summary>
        /// The payer name and address fields, already truncated by IncluirBoleto to the API's
        /// maximum lengths.
        /// </summary>
        public string isacdoTitloCobr { get; set; }
        public string elogdrSacdoTitlo { get; set; }
        public string enroLogdrSacdo { get; set; }
        public string ecomplLogdrSacdo { get; set; }
        /// <summary>
        /// The payer postal code, split into its first five and its last three characters.
        /// </summary>
        public string ccepSacdoTitlo { get; set; }
        public string ccomplCepSacdo { get; set; }
        public string ebairoLogdrSacdo { get; set; }
        public string imunSacdoTitlo { get; set; }
        public string csglUfSacdo { get; set; }
        /// <summary>
        /// The value is "1" for a payer document of up to 11 characters after stripping separators
        /// and "2" for a longer one, in which case nroCpfCnpjSacdo holds 14 characters.
        /// </summary>
        public string indCpfCnpjSacdo { get; set; }
        public string nroCpfCnpjSacdo { get; set; }
        /// <summary>
        /// The e-mail and phone fields hold fixed literal and zero-filled values rather than payer
        /// data.
        /// </summary>
        public string renderEletrSacdo { get; set; }
        public string cdddFoneSacdo { get; set; }
        public string cfoneSacdoTitlo { get; set; }
        public string bancoDeb { get; set; }
        public string agenciaDeb { get; set; }
        public string agenciaDebDv { get; set; }
        public string contaDeb { get; set; }
        public string bancoCentProt { get; set; }
        public string agenciaDvCentPr { get; set; }
        /// <summary>
        /// The Sacdr fields are sent blank, with "0" in the CEP, document indicator, number and
        /// phone fields.
        /// </summary>
        public string isacdrAvalsTitlo { get; set; }
        public string elogdrSacdrAvals { get; set; }
        public string enroLogdrSacdr { get; set; }
        public string ecomplLogdrSacdr { get; set; }
        public string ccepSacdrTitlo { get; set; }
        public string ccomplCepSacdr { get; set; }
        public string ebairoLogdrSacdr { get; set; }
        public string imunSacdrAvals { get; set; }
        public string csglUfSacdr { get; set; }
        public string indCpfCnpjSacdr { get; set; }
        public string nroCpfCnpjSacdr { get; set; }
        public string renderEletrSacdr { get; set; }
        public string cdddFoneSacdr { get; set; }
        public string cfoneSacdrTitlo { get; set; }
        public string filler3 { get; set; }
        /// <summary>
        /// These two are taken from the faseAtualizacaoQrCode and identificadorRegistroTituloQrCode
        /// parameters; the five after them go out empty.
        /// </summary>
        public string fase { get; set; }
        public string cindcdCobrMisto { get; set; }
        public string ialiasAdsaoCta { get; set; }
        public string iconcPgtoSpi { get; set; }
        public string caliasAdsaoCta { get; set; }
        public string ilinkGeracQrcd { get; set; }
        public string wqrcdPdraoMercd { get; set; }
        /// <summary>
        /// This is sent as the text "0", while IncluirBoletosResult declares the same key as an
        /// int.
        /// </summary>
        public string validadeAposVencimento { get; set; }
        public string filler4 { get; set; }
    }
}
