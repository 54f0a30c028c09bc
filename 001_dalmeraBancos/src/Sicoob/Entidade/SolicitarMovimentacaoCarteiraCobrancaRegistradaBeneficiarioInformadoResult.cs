/*
 * Request and response for asking for a movement report: the request carries a client number, a
 * movement type and string dates, and the response returns a message and a numeric
 * codigoSolicitacao.
 */
namespace dalmera.Bancos.Sicoob.Entidade
{
    public class SolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado
    {
        public int numeroCliente { get; set; }
        public int tipoMovimento { get; set; }
        public string dataInicial { get; set; }
        public string dataFinal { get; set; }
    }

    public class SMCCRBIResult
    {
        public string mensagem { get; set; }
        public int codigoSolicitacao { get; set; }
    }

    public class SolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformadoResult
    {
        public SMCCRBIResult resultado { get; set; }
    }
}
