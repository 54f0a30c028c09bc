Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `fatura` of the closing reports (their insert has no caller).
    ''' </summary>
    Public Class repositorioFatura
        Inherits repositorioBase

        Public Sub Insert(obj As entidadeFatura)
            Inserir("fatura", obj)
        End Sub
    End Class
End Namespace
