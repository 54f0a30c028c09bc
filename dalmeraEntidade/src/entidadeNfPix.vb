''' <summary>
''' The PIX charge or hybrid slip of an invoice: a row of `nfpix` (NUMNF, MESANO, GRUPO; the bank's NOSSONUMERO,
''' BANIDENT, BANARREC; the QR text PIXLEITURA; TYPESCOPE "pix" or "boletoHibrido"). A field left Nothing is no filter. NUMNF is a Double, as in
''' entidadeNf (callers copy it from the print tables' decimal column), unset while it holds 0.
''' </summary>
Public Class entidadeNfPix
    Public Property NUMNF As Double
    Public Property MESANO As String
    Public Property GRUPO As String
    Public Property NOSSONUMERO As String
    Public Property BANIDENT As String
    Public Property BANARREC As Integer?
    Public Property PIXLEITURA As String
    Public Property ROTA As String
    Public Property TYPESCOPE As String
End Class
