Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The lookup table `ceg_modalidade` of the generation units' register.
    ''' </summary>
    Public Class repositorioCegModalidade
        Inherits repositorioBase

        ''' <summary>The row of the ID set.</summary>
        Public Function [Select](obj As entidadeCegModalidade) As List(Of entidadeCegModalidade)
            Return Selecionar(Of entidadeCegModalidade)("ceg_modalidade", obj)
        End Function
    End Class
End Namespace
