/*
 * Request body for registering a boleto. IncluirBoletos carries account numbers, string dates, the
 * amount, type codes and one IBPagador. IBBeneficiarioFinal and IBRateioCredito describe a final
 * beneficiary and a credit split, but IncluirBoletos has no property of either type. Unset int and
 * bool properties serialize as 0 and false rather than being left out.
 */
namespace dalmera.Bancos.Sicoob.Entidade
{
    public class IBBeneficiarioFinal
    {
        public string numeroCpfCnpj { get; set; }
        public string nome { get; set; }
    }

    public class IBPagador
    {
        public string numeroCpfCnpj { get; set; }
        public string nome { get; set; }
        public string endereco { get; set; }
        public string bairro { get; set; }
        public string cidade { get; set; }
        public string cep { get; set; }
        public string uf { get; set; }
    }

    public class IBRateioCredito
    {
        public int numeroBanco { get; set; }
        public int numeroAgencia { get; set; }
        public int numeroContaCorrente { get; set; }
        public bool contaPrincipal { get; set; }
        public int codigoTipoValorRateio { get; set; }
        public double valorRateio { get; set; }
        public int codigoTipoCalculoRateio { get; set; }
        public string numeroCpfCnpjTitular { get; set; }
        public string nomeTitular { get; set; }
        public int codigoFinalidadeTed { get; set; }
        public string codigoTipoContaDestinoTed { get; set; }
        public int quantidadeDiasFloat { get; set; }
        public string dataFloatCredito { get; set; }
    }

    public class IncluirBoletos
    {
        public int numeroCliente { get; set; }
        public int codigoModalidade { get; set; }
        public int numeroContaCorrente { get; set; }
        public string codigoEspecieDocumento { get; set; }
        /// <summary>
        /// Dates are strings, so the caller's formatting is sent exactly as given, with no
        /// conversion here.
        /// </summary>
        public string dataEmissao { get; set; }
        public string seuNumero { get; set; }
        public int identificacaoEmissaoBoleto { get; set; }
        public int identificacaoDistribuicaoBoleto { get; set; }
        /// <summary>
        /// A double, so amounts such as 0.1 are not held exactly before serialization.
        /// </summary>
        public double valor { get; set; }
        public string dataVencimento { get; set; }
        public string dataLimitePagamento { get; set; }
        public int tipoDesconto { get; set; }
        public int tipoMulta { get; set; }
        public int tipoJurosMora { get; set; }
        public int numeroParcela { get; set; }
        public IBPagador pagador { get; set; }
        /// <summary>
        /// Defaults to false when the caller does not set it, and is sent that way.
        /// </summary>
        public bool gerarPdf { get; set; }
        /// <summary>
        /// An int code, sent as 0 when left unset.
        /// </summary>
        public int codigoCadastrarPIX { get; set; }
    }
}
