Imports System.Text

Namespace RegraNegocio
    ''' <summary>
    ''' The static PIX copy-and-paste code (EMV BR Code) printed on the invoices for the company's key.
    ''' </summary>
    Public Class regraNegocioPIX

        ''' <summary>
        ''' The code for a payment of valor (text with a dot, "123.45") to chave, with the receiver's name (up
        ''' to 25 characters) and city (up to 15), txid in the additional data ("***" when none), closed by its
        ''' CRC16-CCITT in four hex digits.
        ''' </summary>
        Public Function GerarPix(chave As String, nome As String, cidade As String, valor As String, txid As String) As String
            Dim conta As String = Campo("00", "br.gov.bcb.pix") & Campo("01", chave)
            Dim texto As String = Campo("00", "01") & Campo("26", conta) & Campo("52", "0000") & Campo("53", "986") &
                                  Campo("54", valor) & Campo("58", "BR") & Campo("59", Left(nome, 25)) & Campo("60", Left(cidade, 15)) &
                                  Campo("62", Campo("05", txid)) & "6304"
            Return texto & Crc16(texto).ToString("X4")
        End Function

        Private Shared Function Campo(id As String, valor As String) As String
            Return id & valor.Length.ToString("00") & valor
        End Function

        Private Shared Function Crc16(texto As String) As Integer
            Dim crc As Integer = &HFFFF
            For Each b As Byte In Encoding.UTF8.GetBytes(texto)
                crc = crc Xor (CInt(b) << 8)
                For i As Integer = 1 To 8
                    crc = If((crc And &H8000) <> 0, ((crc << 1) Xor &H1021) And &HFFFF, (crc << 1) And &HFFFF)
                Next
            Next
            Return crc
        End Function
    End Class
End Namespace
