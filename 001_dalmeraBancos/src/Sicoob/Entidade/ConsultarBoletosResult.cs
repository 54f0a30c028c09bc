/*
 * Response shapes for a boleto query, read from JSON into a ConsultarBoletosResult whose resultado
 * holds one CBResult. That CBResult nests the payer, the instruction messages and a list of
 * history entries. Dates here are DateTime and amounts are double, unlike the string dates of the
 * inclusion types, so JSON date values must parse as dates.
 */
using System;
using System.Collections.Generic;

namespace dalmera.Bancos.Sicoob.Entidade
{
    public class CBResultListaHistorico
    {
        public DateTime dataHistorico { get; set; }
        public string tipoHistorico { get; set; }
        public string descricaoHistorico { get; set; }
    }

    public class CBResultMensagensInstrucao
    {
        public List<string> mensagens { get; set; }
    }

    public class CBResultPagador
    {
        public string nome { get; set; }
        public string numeroCpfCnpj { get; set; }
        public string endereco { get; set; }
        public string bairro { get; set; }
        public string cidade { get; set; }
        public string cep { get; set; }
        public string uf { get; set; }
    }

    /// <summary>
    /// Each value-type property is non-nullable, so a key absent from the JSON leaves its default
    /// (0, false or DateTime.MinValue). A missing key therefore cannot be told apart from a real
    /// zero.
    /// </summary>
    public class CBResult
    {
        public int numeroContrato { get; set; }
        public int modalidade { get; set; }
        public int numeroContaCorrente { get; set; }
        /// <summary>
        /// The bank-side boleto number, an int. seuNumero is the caller's own reference, kept as
        /// text.
        /// </summary>
        public int nossoNumero { get; set; }
        public string seuNumero { get; set; }
        public string especieDocumento { get; set; }
        public DateTime dataEmissao { get; set; }
        public string codigoBarras { get; set; }
        public string linhaDigitavel { get; set; }
        /// <summary>
        /// Amounts are double, so decimal fractions like 0.1 are held only approximately.
        /// </summary>
        public double valor { get; set; }
        public DateTime dataVencimento { get; set; }
        public double valorAbatimento { get; set; }
        public int tipoDesconto { get; set; }
        public double valorMulta { get; set; }
        public double valorJurosMora { get; set; }
        public int numeroParcela { get; set; }
        public bool aceite { get; set; }
        public CBResultPagador pagador { get; set; }
        /// <summary>
        /// Wraps a list of message strings, unlike IBResult, where mensagensInstrucao is an untyped
        /// list.
        /// </summary>
        public CBResultMensagensInstrucao mensagensInstrucao { get; set; }
        public string identificacaoBoletoEmpresa { get; set; }
        public int quantidadeDiasFloat { get; set; }
        /// <summary>
        /// One entry per history event, each with its date, type and description text.
        /// </summary>
        public List<CBResultListaHistorico> listaHistorico { get; set; }
        public int tipoJurosMora { get; set; }
        public DateTime dataJurosMora { get; set; }
        public int tipoMulta { get; set; }
        public DateTime dataMulta { get; set; }
        public string situacaoBoleto { get; set; }
        public string qrCode { get; set; }
        public int numeroContratoCobranca { get; set; }
    }

    public class ConsultarBoletosResult
    {
        public CBResult resultado { get; set; }
    }
}
