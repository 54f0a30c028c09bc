Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The bad-debt reserves of the invoices (`reserva`).
    ''' </summary>
    Public Class repositorioReserva
        Inherits repositorioBase

        ''' <summary>The reserves of the invoice NUMNF of MESANO of the account made up to DATARES.</summary>
        Public Function [Select](obj As entidadeReserva) As List(Of entidadeReserva)
            Return Consultar(Of entidadeReserva)("SELECT * FROM `reserva` WHERE `numnf` = @NUMNF AND `mesano` = @MESANO AND `zona` = @ZONA AND `livro` = @LIVRO" &
                                                 " AND `conta` = @CONTA AND `datares` <= @DATARES", New With {obj.NUMNF, obj.MESANO, obj.ZONA, obj.LIVRO, obj.CONTA, obj.DATARES})
        End Function
    End Class
End Namespace
