/*
 * Carries the boleto registration data that IncluirBoleto fills and wraps in IncluirBoletos before
 * Newtonsoft.Json serializes it. Members marked to ignore nulls are left out of the JSON when
 * unset, so many optional blocks cost nothing. Non-nullable members such as valor, tipo_especie
 * and codigo_moeda are always written, as 0 if never set.
 */
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace dalmera.Bancos.Caixa.Entidade
{
	public class IBDadosCadastrais
	{
		/// <summary>
		/// IncluirBoleto sets only one of cpf or cnpj for the beneficiary. If the digits are longer
		/// than 11 they go to cnpj, otherwise to cpf, and the other stays null and is omitted.
		/// </summary>
		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public Int64? cpf { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public Int64? cnpj { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public Int64? nosso_numero { get; set; }

		public string numero_documento { get; set; }
		/// <summary>
		/// IncluirBoleto writes this as year-month-day with month and day zero-padded, so month 3
		/// and day 5 become 03 and 05.
		/// </summary>
		public string data_vencimento { get; set; }
		public double valor { get; set; }
		public Int32 tipo_especie { get; set; }
		public string flag_aceite { get; set; }
		public string data_emissao { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public IBJurosMora juros_mora { get; set; }

		public double valor_abatimento { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public IBPosVencimento pos_vencimento { get; set; }
		public Int32 codigo_moeda { get; set; }
		/// <summary>
		/// This member is not marked to ignore nulls, so an unset pagador is serialized as null.
		/// </summary>
		public IBPagador pagador { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public IBBeneficiarioFinal beneficiario_final { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public IBMulta multa { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public List<IBDesconto> descontos { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public double? valor_iof { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public string identificacao_empresa { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public IBFichaCompensacao ficha_compensacao { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public IBReciboPagador recibo_pagador { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public IBPagamento pagamento { get; set; }
		public string carteira { get; set; }
		public string tipo_boleto { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public double? valor_pago { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public string data_hora_pagamento { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public string situacao { get; set; }
	}
}
