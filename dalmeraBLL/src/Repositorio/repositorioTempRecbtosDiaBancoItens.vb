Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' A work table of the collection reports (its name, or a statement, in TABLE; see repositorioTabelaTrabalho).
    ''' </summary>
    Public Class repositorioTempRecbtosDiaBancoItens
        Inherits repositorioTabelaTrabalho(Of entidadeTempRecbtosDiaBancoItens)
    End Class
End Namespace
