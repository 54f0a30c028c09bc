Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' A work table of the collection reports (its name, or a statement, in TABLE; see repositorioTabelaTrabalho).
    ''' </summary>
    Public Class repositorioTempRecbtosDiaBancoItens
        Inherits repositorioTabelaTrabalho(Of entidadeTempRecbtosDiaBancoItens)

        ''' <summary>Creates the items table named in TABLE: item code and value.</summary>
        Public Sub Execute(obj As entidadeTempRecbtosDiaBancoItens)
            CriarNaOrdem(obj, "CODIGO VARCHAR(20)", "VALOR DECIMAL(18,4)")
        End Sub
    End Class
End Namespace
