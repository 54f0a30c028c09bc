using System;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;

namespace dalmera.Bancos.Global
{
	/// <summary>
	/// Shared text helpers for the bank integrations.
	/// </summary>
	public class MetodosGlobais
	{
		/// <summary>
		/// Returns only ASCII letters and digits with accents dropped, e.g. "São José-1" becomes
		/// "SaoJose1"; null or blank input gives an empty string.
		/// </summary>
		public static string RemoverCaracteresEspeciais(string texto)
		{
			if (string.IsNullOrWhiteSpace(texto))
			{
				return string.Empty;
			}

			// Normaliza o texto para decompor os caracteres acentuados e formatados
			texto = texto.Normalize(NormalizationForm.FormD);

			// Remove caracteres de combinação (diacríticos)
			StringBuilder sb = new StringBuilder();
			foreach (char c in texto)
			{
				if (char.GetUnicodeCategory(c) != UnicodeCategory.NonSpacingMark)
				{
					sb.Append(c);
				}
			}
			// Recomposes what is left before the ASCII filter below drops every remaining
			// non-alphanumeric character, spaces included.
			texto = sb.ToString().Normalize(NormalizationForm.FormC);

			// Remove caracteres não alfanuméricos (números e letras)
			texto = Regex.Replace(texto, "[^a-zA-Z0-9]", "");

			return texto;
		}
	}
}
