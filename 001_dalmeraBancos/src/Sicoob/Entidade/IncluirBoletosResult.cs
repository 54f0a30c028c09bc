/*
 * Response of boleto registration. resultado echoes the submitted fields and adds the values the
 * bank assigns: nossoNumero, codigoBarras, linhaDigitavel and qrCode, plus the interest, fine and
 * discount settings. mensagens lists code and text pairs.
 */
using System.Collections.Generic;

namespace dalmera.Bancos.Sicoob.Entidade
{
    public class IBResultPagador
    {
        public string nome { get; set; }
        public string numeroCpfCnpj { get; set; }
        public string endereco { get; set; }
        public string bairro { get; set; }
        public string cidade { get; set; }
        public string cep { get; set; }
        public string uf { get; set; }
    }

    public class IBResult
    {
        public int numeroCliente { get; set; }
        public int codigoModalidade { get; set; }
        public int numeroContaCorrente { get; set; }
        public int nossoNumero { get; set; }
        public string seuNumero { get; set; }
        public string codigoEspecieDocumento { get; set; }
        /// <summary>
        /// Dates are strings here, unlike the DateTime dates in CBResult, so no date parsing
        /// happens on deserialization.
        /// </summary>
        public string dataEmissao { get; set; }
        public string codigoBarras { get; set; }
        public string linhaDigitavel { get; set; }
        public double valor { get; set; }
        public string dataVencimento { get; set; }
        /// <summary>
        /// Typed int while the other amounts are double.
        /// </summary>
        public int valorAbatimento { get; set; }
        public int tipoDesconto { get; set; }
        /// <summary>
        /// Three discount amounts, each a double that is 0 when absent from the response.
        /// </summary>
        public double valorPrimeiroDesconto { get; set; }
        public double valorSegundoDesconto { get; set; }
        public double valorTerceiroDesconto { get; set; }
        public double valorMulta { get; set; }
        public double valorJurosMora { get; set; }
        public int numeroParcela { get; set; }
        public bool aceite { get; set; }
        /// <summary>
        /// Same fields as CBResultPagador and IBPagador, kept as a separate class.
        /// </summary>
        public IBResultPagador pagador { get; set; }
        /// <summary>
        /// Elements are untyped, so Newtonsoft.Json fills them with JToken values rather than
        /// strings or typed objects.
        /// </summary>
        public List<object> mensagensInstrucao { get; set; }
        public int quantidadeDiasFloat { get; set; }
        public int tipoJurosMora { get; set; }
        public string dataJurosMora { get; set; }
        public int tipoMulta { get; set; }
        public string dataMulta { get; set; }
        public int identificacaoEmissaoBoleto { get; set; }
        public int identificacaoDistribuicaoBoleto { get; set; }
        public int codigoProtesto { get; set; }
        public int codigoNegativacao { get; set; }
        /// <summary>
        /// Present in the response alongside codigoBarras and linhaDigitavel.
        /// </summary>
        public string qrCode { get; set; }
        public int numeroContratoCobranca { get; set; }
    }

    /// <summary>
    /// A code and text pair; one list of these sits beside resultado in IncluirBoletosResult.
    /// </summary>
    public class IBMensagem
    {
        public string mensagem { get; set; }
        public string codigo { get; set; }
    }

    public class IncluirBoletosResult
    {
        public IBResult resultado { get; set; }
        public List<IBMensagem> mensagens { get; set; }
    }
}
