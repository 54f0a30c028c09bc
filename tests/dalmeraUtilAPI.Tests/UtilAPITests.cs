using dalmera.Util.API;
using System;
using System.IO;
using System.Text;
using Xunit;

namespace dalmeraUtilAPI.Tests
{
    /// <summary>011's calls, as a host program makes them, on the unit that database/710_utilapi.sql seeds.</summary>
    public class UtilAPITests
    {
        private readonly ClassFaturaController controller = new ClassFaturaController();

        [Fact]
        public void GeraFaturaDevolveOPdfDaFatura()
        {
            byte[] pdf;
            using (var caixas = new Caixas())
            {
                pdf = controller.GeraFatura("710001", "122026");
                Assert.Empty(caixas.Textos);
            }
            Assert.Equal("%PDF", Encoding.ASCII.GetString(pdf, 0, 4));
        }
    }
}
