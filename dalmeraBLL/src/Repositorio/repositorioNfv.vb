Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The month closes (`nfv`).
    ''' </summary>
    Public Class repositorioNfv
        Inherits repositorioBase

        ''' <summary>Records the close of the month MESANO_REFERENCIA begun on FASE.</summary>
        Public Sub Execute(obj As entidadeNfv)
            Inserir("nfv", obj)
        End Sub
    End Class
End Namespace
