''' <summary>
''' The request of a Sicoob movement file; CODIGOSOLICITACAO is 0 when none was made.
''' </summary>
Public Class entidadeSolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformadoSicoob
    Public Property CODIGOSOLICITACAO As Integer
End Class
