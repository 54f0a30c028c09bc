/*
 * Response fields such as codigo_barras and qrcode. nosso_numero is an Int64, matching the
 * parameter that ListarBoletos and BaixarBoleto take.
 */
using System;

namespace dalmera.Bancos.Caixa.Entidade
{
	public class IBResultDadosComplementares
	{
		public string codigo_barras { get; set; }
		public string linha_digitavel { get; set; }
		public string url { get; set; }
		public Int64 nosso_numero { get; set; }
		public string qrcode { get; set; }
		public string url_qrcode { get; set; }
	}
}
