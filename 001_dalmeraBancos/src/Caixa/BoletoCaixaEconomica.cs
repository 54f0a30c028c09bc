using dalmera.Bancos.Caixa.Entidade;
using dalmera.Bancos.Global;
using dalmera.ENTIDADE;
using Newtonsoft.Json;
using RestSharp;
using System;

namespace dalmera.Bancos.Caixa
{
	/// <summary>
	/// Calls the bank's billing API to register, query and write off hybrid slips for one
	/// beneficiary.
	/// </summary>
	public class BoletoCaixaEconomica
	{
		/// <summary>
		/// Registers a slip and returns the bank's raw JSON reply, or an empty string on any
		/// non-success status.
		/// </summary>
		public string IncluirBoleto(string url, string token, string apiKey, int idBeneficiario, string cpfCnpjBeneficiario, string numeroDocumento, entidadeBoletoHibrido entidadeBoletoHibrido)
		{
			var client = new RestClient(url);

			// Configura a requisição
			var request = new RestRequest($@"/cobranca-bancaria/v4/beneficiarios/{idBeneficiario}/boletos", Method.Post);
			request.AddHeader("Content-Type", "application/json");
			// Adiciona os headers necessários para a autenticação com o token e apikey
			request.AddHeader("Authorization", $"Bearer {token}");
			request.AddHeader("apikey", apiKey); // Adiciona a chave da API

			// Day and month are zero-padded so the due date reads yyyy-MM-dd, e.g. 5 March 2024
			// gives "2024-03-05".
			string diaVencimento = entidadeBoletoHibrido.DATAVENCIMENTO.Day <= 9 ? String.Format("0{0}", entidadeBoletoHibrido.DATAVENCIMENTO.Day) : entidadeBoletoHibrido.DATAVENCIMENTO.Day.ToString();
			string mesVencimento = entidadeBoletoHibrido.DATAVENCIMENTO.Month <= 9 ? String.Format("0{0}", entidadeBoletoHibrido.DATAVENCIMENTO.Month) : entidadeBoletoHibrido.DATAVENCIMENTO.Month.ToString();
			string anoVencimento = entidadeBoletoHibrido.DATAVENCIMENTO.Year.ToString();

			// Street is cut to 40 characters and city to 15 before accents and symbols are
			// stripped, so the sent text can be shorter still. The postcode must be digits once
			// the hyphen is removed, or Convert.ToInt32 throws.
			IBPagador pagador = new IBPagador()
			{
				endereco = new IBEndereco()
				{
					logradouro = entidadeBoletoHibrido.ENDERECO.Length > 40 ? MetodosGlobais.RemoverCaracteresEspeciais(entidadeBoletoHibrido.ENDERECO.Substring(0, 40)) : MetodosGlobais.RemoverCaracteresEspeciais(entidadeBoletoHibrido.ENDERECO),
					bairro = MetodosGlobais.RemoverCaracteresEspeciais(entidadeBoletoHibrido.BAIRRO),
					cidade = entidadeBoletoHibrido.CIDADE.Length > 15 ? MetodosGlobais.RemoverCaracteresEspeciais(entidadeBoletoHibrido.CIDADE.Substring(0, 15)) : MetodosGlobais.RemoverCaracteresEspeciais(entidadeBoletoHibrido.CIDADE),
					uf = entidadeBoletoHibrido.UF,
					cep = Convert.ToInt32(entidadeBoletoHibrido.CEP.Replace("-", ""))
				}
			};

			// More than 11 digits after removing punctuation is treated as a CNPJ, otherwise as a
			// CPF. Only one of the two payer objects is set, and the null one is left out of the
			// JSON.
			if (entidadeBoletoHibrido.CPFCNPJ.Replace(".", "").Replace("-", "").Replace("/", "").Length > 11)
			{
				pagador.pessoa_juridica = new IBPessoaJuridica()
				{
					cnpj = Convert.ToInt64(entidadeBoletoHibrido.CPFCNPJ.Replace(".", "").Replace("-", "").Replace("/", "")),
					razao_social = entidadeBoletoHibrido.NOME
				};
			}
			else
			{
				pagador.pessoa_fisica = new IBPessoaFisica()
				{
					cpf = Convert.ToInt64(entidadeBoletoHibrido.CPFCNPJ.Replace(".", "").Replace("-", "").Replace("/", "")),
					nome = entidadeBoletoHibrido.NOME
				};
			}


			// No late interest is charged on these slips.
			IBJurosMora jurosMora = new IBJurosMora()
			{
				tipo = "ISENTO",
				valor = 0
			};

			// After the due date the slip is marked for return, with no grace days.
			IBPosVencimento posVencimento = new IBPosVencimento()
			{
				acao = "DEVOLVER",
				numero_dias = 0
			};

			IBDadosCadastrais dadosCadastrais = new IBDadosCadastrais()
			{
				numero_documento = numeroDocumento,
				data_vencimento = $"{anoVencimento}-{mesVencimento}-{diaVencimento}",
				valor = Convert.ToDouble(entidadeBoletoHibrido.VALOR),
				tipo_especie = 2,// Todos os tipos: 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 25, 26, 27, 28, 29, 30, 31, 32, 33, 98 e 99 (2 = DUPLICATA DE PRESTACAO DE SERVICOS)
				flag_aceite = "S", // "A" Aceite, "N" Não Aceite, "S" Sem Aceite.
				data_emissao = $"{DateTime.Now.Year.ToString()}-{(DateTime.Now.Month <= 9 ? String.Format("0{0}", DateTime.Now.Month) : DateTime.Now.Month.ToString())}-{(DateTime.Now.Day <= 9 ? String.Format("0{0}", DateTime.Now.Day) : DateTime.Now.Day.ToString())}", // yyyy-MM-dd.
				juros_mora = jurosMora,
				valor_abatimento = 0,
				pos_vencimento = posVencimento,
				codigo_moeda = 9, // Todas listadas: 9 (Real Brasileiro)
				pagador = pagador,
				tipo_boleto = "HIBRIDO", // "HIBRIDO" e "COM_REGISTRO"
				carteira = "COBRANCA_SIMPLES"

			};

			// The beneficiary document follows the same 11-digit rule. Only cpf or cnpj is filled,
			// so the other is omitted from the JSON.
			if (cpfCnpjBeneficiario.Replace(".", "").Replace("-", "").Replace("/", "").Length > 11)
				dadosCadastrais.cnpj = Convert.ToInt64(cpfCnpjBeneficiario.Replace(".", "").Replace("-", "").Replace("/", ""));
			else
				dadosCadastrais.cpf = Convert.ToInt64(cpfCnpjBeneficiario.Replace(".", "").Replace("-", "").Replace("/", ""));

			IncluirBoletos incluirBoletos = new IncluirBoletos()
			{
				dados_cadastrais = dadosCadastrais
			};

			string jsonRequest = JsonConvert.SerializeObject(incluirBoletos);

			request.AddParameter("application/json", jsonRequest, ParameterType.RequestBody);

			// Executa a requisição
			var response = client.Execute(request);

			// Retorna a resposta ou vazio em caso de erro
			if (!response.IsSuccessStatusCode)
			{
				return string.Empty;
			}
			
			return response.Content;
		}

		/// <summary>
		/// Fetches one slip by its nosso_numero and returns the raw JSON, or an empty string on
		/// failure.
		/// </summary>
		public string ListarBoletos(string url, string token, string apiKey, int idBeneficiario, long nossoNumero)
		{
			var client = new RestClient(url);

			// Configura a requisição
			var request = new RestRequest($@"/cobranca-bancaria/v4/beneficiarios/{idBeneficiario}/boletos/{nossoNumero}", Method.Get);
			// Adiciona os headers necessários para a autenticação com o token e apikey
			request.AddHeader("Authorization", $"Bearer {token}");
			request.AddHeader("apikey", apiKey); // Adiciona a chave da API

			// Executa a requisição
			var response = client.Execute(request);

			// Retorna a resposta ou vazio em caso de erro
			if (!response.IsSuccessStatusCode)
			{
				return string.Empty;
			}

			return response.Content;
		}

		/// <summary>
		/// Writes off a slip. Callers get the status name such as "OK" on success and an empty
		/// string otherwise, never the body. This call uses the v2 path, unlike v4 above.
		/// </summary>
		public string BaixarBoleto(string url, string token, string apiKey, int idBeneficiario, long nossoNumero)
		{
			var client = new RestClient(url);

			// Configura a requisição
			var request = new RestRequest($@"/cobranca-bancaria/v2/beneficiarios/{idBeneficiario}/boletos/{nossoNumero}/baixar", Method.Post);
			request.AddHeader("Content-Type", "application/json");
			// Adiciona os headers necessários para a autenticação com o token e apikey
			request.AddHeader("Authorization", $"Bearer {token}");
			request.AddHeader("apikey", apiKey); // Adiciona a chave da API

			// Executa a requisição
			var response = client.Execute(request);

			// Retorna o status da resposta ou vazio em caso de erro
			if (!response.IsSuccessStatusCode)
			{
				return string.Empty;
			}

			// Convert.ToString on the enum gives its name, not the numeric code.
			string statusCode = Convert.ToString(response.StatusCode);


			return statusCode;
		}
	}
}
