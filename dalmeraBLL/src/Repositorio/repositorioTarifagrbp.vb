Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `tarifagrbp`: the tariffs of the low-income bands.
    ''' </summary>
    Public Class repositorioTarifagrbp
        Inherits repositorioBase

        Public Function [Select](obj As entidadeTarifagrbp) As List(Of entidadeTarifagrbp)
            Return Selecionar(Of entidadeTarifagrbp)("tarifagrbp", obj, "ORDER BY `tipo`, `codigo`, `faixa`")
        End Function
    End Class
End Namespace
