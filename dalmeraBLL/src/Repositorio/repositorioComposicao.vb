Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `composicao`: the tariff composition items of each tariff group.
    ''' </summary>
    Public Class repositorioComposicao
        Inherits repositorioBase

        ''' <summary>The items of the tariff group TA and month MESANO.</summary>
        Public Function [Select](obj As entidadeComposicao) As List(Of entidadeComposicao)
            Return Selecionar(Of entidadeComposicao)("composicao", New With {obj.TA, obj.MESANO}, "ORDER BY `codigo`")
        End Function

        ''' <summary>The items of the tariff group TA in force at REFERENCIA (yyyyMM), newest first.</summary>
        Public Function Select_1(obj As entidadeComposicao) As List(Of entidadeComposicao)
            Return Consultar(Of entidadeComposicao)("SELECT * FROM `composicao` WHERE `referencia` <= @REFERENCIA AND `ta` = @TA ORDER BY `referencia` DESC, `codigo`",
                                                    New With {obj.REFERENCIA, obj.TA})
        End Function
    End Class
End Namespace
