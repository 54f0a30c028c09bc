/*
 * Response for checking a movement request: resultado gives record and file counts plus the file
 * ids, and mensagens carries code and text pairs.
 */
using System.Collections.Generic;

namespace dalmera.Bancos.Sicoob.Entidade
{
    public class CSSMResult
    {
        /// <summary>
        /// Typed as string while the other counts are int.
        /// </summary>
        public string quantidadeTotalRegistros { get; set; }
        public int quantidadeRegistrosArquivo { get; set; }
        public int quantidadeArquivo { get; set; }
        public List<int> idArquivos { get; set; }
    }

    public class CSSMMensage
    {
        public string mensagem { get; set; }
        public string codigo { get; set; }
    }

    public class ConsultarSituacaoSolicitacaoMovimentacaoResult
    {
        public CSSMResult resultado { get; set; }
        public List<CSSMMensage> mensagens { get; set; }
    }
}
