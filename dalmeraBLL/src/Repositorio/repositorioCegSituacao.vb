Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The lookup table `ceg_situacao` of the generation units' register.
    ''' </summary>
    Public Class repositorioCegSituacao
        Inherits repositorioBase

        ''' <summary>The row of the ID set.</summary>
        Public Function [Select](obj As entidadeCegSituacao) As List(Of entidadeCegSituacao)
            Return Selecionar(Of entidadeCegSituacao)("ceg_situacao", obj)
        End Function
    End Class
End Namespace
