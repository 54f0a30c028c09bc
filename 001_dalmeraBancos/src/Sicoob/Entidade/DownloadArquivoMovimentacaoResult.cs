/*
 * Response of a movement-file download: resultado holds the file content as a string and its file
 * name.
 */
namespace dalmera.Bancos.Sicoob.Entidade
{
    public class DAMResult
    {
        public string arquivo { get; set; }
        public string nomeArquivo { get; set; }
    }

    public class DownloadArquivoMovimentacaoResult
    {
        public DAMResult resultado { get; set; }
    }
}
