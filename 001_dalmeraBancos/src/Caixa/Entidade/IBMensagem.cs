/*
 * A single text line, used in the mensagem lists of IBFichaCompensacao and IBReciboPagador.
 */
namespace dalmera.Bancos.Caixa.Entidade
{
	public class IBMensagem
	{
		public string descricao { get; set; }
	}
}
