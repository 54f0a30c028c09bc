Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The lookup table `ceg_tipos` of the generation units' register.
    ''' </summary>
    Public Class repositorioCegTipos
        Inherits repositorioBase

        ''' <summary>The row of the ID set.</summary>
        Public Function [Select](obj As entidadeCegTipos) As List(Of entidadeCegTipos)
            Return Selecionar(Of entidadeCegTipos)("ceg_tipos", obj)
        End Function
    End Class
End Namespace
