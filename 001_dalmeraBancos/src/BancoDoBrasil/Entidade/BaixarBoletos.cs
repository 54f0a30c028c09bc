/*
 * Request body for the /baixar call, which carries only the agreement number, plus a shape for its
 * reply.
 */
namespace dalmera.Bancos.BancoDoBrasil.Entidade
{
    public class BaixarBoletos
    {
        public int numeroConvenio { get; set; }
    }

    public class BaixarBoletosResult
    {
        public string numeroContratoCobranca { get; set; }
        public string dataBaixa { get; set; }
        public string horarioBaixa { get; set; }
    }
}
