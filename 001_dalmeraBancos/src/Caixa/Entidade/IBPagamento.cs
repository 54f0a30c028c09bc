/*
 * Groups payment settings, with value bounds in IBValor and percentage bounds in IBPercentual.
 * None of its members ignore nulls.
 */
using System;

namespace dalmera.Bancos.Caixa.Entidade
{
	public class IBPagamento
	{
		public Int32 quantidade_permitida { get; set; }
		public string tipo { get; set; }
		public IBValor valor { get; set; }
		public IBPercentual percentual { get; set; }
		public string flag_pagamento_parcial { get; set; }
	}
}
