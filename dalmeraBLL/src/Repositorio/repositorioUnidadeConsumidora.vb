Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `unidade_consumidora`: the consumer units of the metering register.
    ''' </summary>
    Public Class repositorioUnidadeConsumidora
        Inherits repositorioBase

        ''' <summary>The units that match the set fields (the service-line register sets ID).</summary>
        Public Function [Select](obj As entidadeUnidadeConsumidora) As List(Of entidadeUnidadeConsumidora)
            Return Selecionar(Of entidadeUnidadeConsumidora)("unidade_consumidora", obj)
        End Function
    End Class
End Namespace
