namespace dalmera.UI.API.Report.HTML
{
    // The API's HTML reports (dalmera.UI.API.Report.HTML): FaturaController imports this namespace and
    // renders none of them yet, so it holds nothing else.
    internal static class RelatorioHTML
    {
    }
}
