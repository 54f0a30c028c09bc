/*
 * Top-level request body that IncluirBoleto serializes, with dados_cadastrais as its single key.
 */
namespace dalmera.Bancos.Caixa.Entidade
{
	public class IncluirBoletos
	{
		public IBDadosCadastrais dados_cadastrais { get; set; }
	}
}
