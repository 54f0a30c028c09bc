/*
 * Request body for PixSicoob.BaixarPix, which sends only this status string in a PATCH.
 */
namespace dalmera.Bancos.Sicoob.Entidade
{
    public class BaixarPix
    {
        public string status { get; set; }
    }
}
