Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `caduni_cronograma`: the register-update schedule of each group.
    ''' </summary>
    Public Class repositorioCaduniCronograma
        Inherits repositorioBase

        ''' <summary>The schedule rows of the year, group and message month set.</summary>
        Public Function [Select](obj As entidadeCaduniCronograma) As List(Of entidadeCaduniCronograma)
            Return Selecionar(Of entidadeCaduniCronograma)("caduni_cronograma", obj, "ORDER BY `id`")
        End Function
    End Class
End Namespace
