/*
 * Declares the JSON shapes used for slip registration. IncluirBoletos is the body that
 * BoletoBancoDoBrasil.IncluirBoleto fills and serializes, and IBPagador nests inside it as
 * pagador. IBResultQrCode holds url, txId and emv strings. Property names are written exactly as
 * declared, so they become the JSON keys.
 */
namespace dalmera.Bancos.BancoDoBrasil.Entidade
{
    public class IBBeneficiarioFinal
    {
        public int tipoInscricao { get; set; }
        public long numeroInscricao { get; set; }
        public string nome { get; set; }
    }

    public class IBJurosMora
    {
        /// <summary>
        /// porcentagem and valor are ints, so only whole numbers can be carried.
        /// </summary>
        public int tipo { get; set; }
        public int porcentagem { get; set; }
        public int valor { get; set; }
    }

    public class IBSegundoDesconto
    {
        public string dataExpiracao { get; set; }
        public int porcentagem { get; set; }
        public int valor { get; set; }
    }

    public class IBTerceiroDesconto
    {
        public string dataExpiracao { get; set; }
        public int porcentagem { get; set; }
        public int valor { get; set; }
    }

    public class IBResultQrCode
    {
        public string url { get; set; }
        public string txId { get; set; }
        public string emv { get; set; }
    }

    /// <summary>
    /// Body of the slip registration request. Dates go as dd.MM.yyyy text.
    /// </summary>
    public class IncluirBoletos
    {
        public int numeroConvenio { get; set; }
        public int numeroCarteira { get; set; }
        public int numeroVariacaoCarteira { get; set; }
        public int codigoModalidade { get; set; }
        public string dataEmissao { get; set; }
        public string dataVencimento { get; set; }
        /// <summary>
        /// Filled from entidadeBoletoHibrido.VALOR and serialized as a JSON number.
        /// </summary>
        public float valorOriginal { get; set; }
        public string codigoAceite { get; set; }
        public int codigoTipoTitulo { get; set; }
        public string indicadorPermissaoRecebimentoParcial { get; set; }
        public string numeroTituloBeneficiario { get; set; }
        public string numeroTituloCliente { get; set; }
        public IBPagador pagador { get; set; }
        public string indicadorPix { get; set; }
    }

    /// <summary>
    /// The payer: tipoInscricao 1 for a CPF, 2 for a CNPJ.
    /// </summary>
    public class IBPagador
    {
        public int tipoInscricao { get; set; }
        /// <summary>
        /// Digits of the CPF or CNPJ as a number, so a leading zero is not kept in the JSON.
        /// </summary>
        public long numeroInscricao { get; set; }
        public string nome { get; set; }
        public string endereco { get; set; }
        /// <summary>
        /// CEP digits only. As an int it drops a leading zero, so "01310-100" becomes 1310100.
        /// </summary>
        public int cep { get; set; }
        public string cidade { get; set; }
        public string bairro { get; set; }
        public string uf { get; set; }
    }
}
