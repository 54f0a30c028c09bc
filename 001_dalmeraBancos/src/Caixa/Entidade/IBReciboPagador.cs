/*
 * Unlike IBFichaCompensacao, a null mensagem list here is written out as null.
 */
using System.Collections.Generic;

namespace dalmera.Bancos.Caixa.Entidade
{
	public class IBReciboPagador
	{
		public List<IBMensagem> mensagem { get; set; }
	}
}
