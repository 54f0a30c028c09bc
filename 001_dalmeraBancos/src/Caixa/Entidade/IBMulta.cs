/*
 * All three members are always serialized, as default values when unset.
 */
namespace dalmera.Bancos.Caixa.Entidade
{
	public class IBMulta
	{
		public string data { get; set; }
		public double valor { get; set; }
		public double percentual { get; set; }
	}
}
