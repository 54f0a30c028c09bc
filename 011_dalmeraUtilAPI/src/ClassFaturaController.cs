/*
 * Exposes invoice analysis, calculation and rebilling through four public methods. Each one
 * creates a new classAPIAnalizeProcessamentoFaturas, passes its arguments straight through and
 * returns that object's bool. Because every call builds its own instance, nothing is kept between
 * calls here and the methods can be called in any order. Optional parameters default to empty
 * strings, zero and false, and those defaults are forwarded as given.
 */
using dalmera.UI.Desktop;

namespace dalmera.Util.API
{
    public partial class ClassFaturaController
    {
        /// <summary>
        /// Its last flag is boolFaturarCustoDisponibilidade, where CalcularFaturaNormal takes
        /// boolCalcularDevolverCredito instead. The other thirteen parameters appear in the same
        /// order in both methods.
        /// </summary>
        public bool AnalizarFaturaNormal(string strLocalProjeto, string strMesAnoFaturamento = "", string strTableTemporary = "", double dblPercentual = 0, bool boolFaturamentoPorRota = false, string strRotaInicial = "", string strRotaFinal = "", bool boolFaturamentoPorZonaLivroConta = false, string stringZona = "", string stringLivro = "", string stringConta = "", bool boolFaturamentoPorSelecaoRota = false, string stringRota = "", bool boolFaturarCustoDisponibilidade = false)
        {
            classAPIAnalizeProcessamentoFaturas AnalizeFaturaComKW = new classAPIAnalizeProcessamentoFaturas();

            // Arguments are passed by position, so reordering parameters on either side would
            // silently swap same-typed values, such as the zona, livro and conta strings.
            return AnalizeFaturaComKW.AnalizarFaturaNormal(strLocalProjeto, strMesAnoFaturamento, strTableTemporary, dblPercentual, boolFaturamentoPorRota, strRotaInicial, strRotaFinal, boolFaturamentoPorZonaLivroConta, stringZona,
            stringLivro, stringConta, boolFaturamentoPorSelecaoRota, stringRota, boolFaturarCustoDisponibilidade);
        }
        public bool CalcularFaturaNormal(string strLocalProjeto, string strMesAnoFaturamento = "", string strTableTemporary = "",
            double dblPercentual = 0, bool boolFaturamentoPorRota = false, string strRotaInicial = "", string strRotaFinal = "", bool boolFaturamentoPorZonaLivroConta = false, string stringZona = "", string stringLivro = "", string stringConta = "",
        bool boolFaturamentoPorSelecaoRota = false, string stringRota = "", bool boolCalcularDevolverCredito = false)
        {
            classAPIAnalizeProcessamentoFaturas CalcularFaturaComKW = new classAPIAnalizeProcessamentoFaturas();

            return CalcularFaturaComKW.CalcularFaturaNormal(strLocalProjeto, strMesAnoFaturamento, strTableTemporary, dblPercentual, boolFaturamentoPorRota, strRotaInicial, strRotaFinal, boolFaturamentoPorZonaLivroConta, stringZona,
            stringLivro, stringConta, boolFaturamentoPorSelecaoRota, stringRota, boolCalcularDevolverCredito);
        }
        /// <summary>
        /// Selects only by zona, livro and conta, has no route options, and forwards
        /// boolCalcularDevolverCredito.
        /// </summary>
        public bool RefaturamentoFaturaFinal(string strLocalProjeto, string strMesAnoFaturamento = "", string strTableTemporary = "", double dblPercentual = 0, string stringZona = "", string stringLivro = "", string stringConta = "", bool boolCalcularDevolverCredito = false)
        {
            classAPIAnalizeProcessamentoFaturas CalcularFaturaComKW = new classAPIAnalizeProcessamentoFaturas();

            return CalcularFaturaComKW.RefaturamentoFaturaFinal(strLocalProjeto, strMesAnoFaturamento, strTableTemporary, dblPercentual, stringZona, stringLivro, stringConta, boolCalcularDevolverCredito);
        }
        /// <summary>
        /// Targets one invoice by integerNumeroFatura; when the caller omits it, the default of 0
        /// is forwarded unchanged.
        /// </summary>
        public bool Refaturamento(string strLocalProjeto, string strMesAnoFaturamento = "", string strTableTemporary = "", double dblPercentual = 0, int integerNumeroFatura = 0)
        {
            classAPIAnalizeProcessamentoFaturas CalcularFaturaComKW = new classAPIAnalizeProcessamentoFaturas();

            return CalcularFaturaComKW.Refaturamento(strLocalProjeto, strMesAnoFaturamento, strTableTemporary, dblPercentual, integerNumeroFatura);
        }

    }
}
