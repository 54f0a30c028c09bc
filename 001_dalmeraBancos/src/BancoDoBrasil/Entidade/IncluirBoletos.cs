namespace dalmera.Bancos.BancoDoBrasil.Entidade
{
    /// <summary>
    /// Money fields in these classes are int, so values deserialized into them cannot hold
    /// fractional amounts or rates.
    /// </summary>
    public class IBBeneficiarioFinal
    {
        public int tipoInscricao { get; set; }
        public int numeroInscricao { get; set; }
        public string nome { get; set; }
    }

    public class IBJurosMora
    {
        public int tipo { get; set; }
        public int porcentagem { get; set; }
        public int valor { get; set; }
    }

    public class IBSegundoDesconto
    {
        public string dataExpiracao { get; set; }
        public int porcentagem { get; set; }
        public int valor { get; set; }
    }

    public class IBTerceiroDesconto
    {
        public string dataExpiracao { get; set; }
        public int porcentagem { get; set; }
        public int valor { get; set; }
    }

    /// <summary>
    /// Pix data the bank returns when a boleto is issued with indicadorPix. emv holds the
    /// copy-and-paste payload.
    /// </summary>
    public class IBResultQrCode
    {
        public string url { get; set; }
        public string txId { get; set; }
        public string emv { get; set; }
    }
}
