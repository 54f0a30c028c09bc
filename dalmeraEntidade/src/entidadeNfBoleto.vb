''' <summary>
''' The slip of an invoice to write off at the bank: NUMNF and the bank's NOSSONUMERO, handed to the write-off as the
''' hybrid slip it is (classGlobalBaixaBanco.BaixaSicoob takes an entidadeBoletoHibrido).
''' </summary>
Public Class entidadeNfBoleto
    Inherits entidadeBoletoHibrido
End Class
