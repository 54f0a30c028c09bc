// Example of 011: calls ClassFaturaController as a host program would.
//   UtilAPIExemplo fatura <numnf> <MMyyyy> [arquivo.pdf]   the invoice's PDF (GeraFatura)
//   UtilAPIExemplo pix <empresa> <grupo> <zona> <livro> <conta> <MMyyyy>   its PIX or slip at the bank (GerarPixOuBoletoHibrido)
using System;
using System.IO;

namespace dalmera.Util.API.Exemplo
{
    public static class Program
    {
        public static int Main(string[] args)
        {
            var controller = new ClassFaturaController();
            if (args.Length >= 3 && args[0] == "fatura")
            {
                byte[] pdf = controller.GeraFatura(args[1], args[2]);
                string arquivo = args.Length > 3 ? args[3] : "FATURA " + args[1] + " - REF " + args[2] + ".pdf";
                File.WriteAllBytes(arquivo, pdf);
                Console.WriteLine(arquivo + ": " + pdf.Length + " bytes");
                return 0;
            }
            if (args.Length >= 7 && args[0] == "pix")
            {
                bool gerado = controller.GerarPixOuBoletoHibrido(args[1], args[2], args[3], args[4], args[5], args[6]);
                Console.WriteLine(gerado ? "gerado" : "nada gerado");
                return gerado ? 0 : 1;
            }
            Console.WriteLine("uso: UtilAPIExemplo fatura <numnf> <MMyyyy> [arquivo.pdf] | pix <empresa> <grupo> <zona> <livro> <conta> <MMyyyy>");
            return 2;
        }
    }
}
