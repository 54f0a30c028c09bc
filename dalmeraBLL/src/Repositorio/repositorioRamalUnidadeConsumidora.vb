Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The consumer units served by each service line (`ramal_unidade_consumidora`).
    ''' </summary>
    Public Class repositorioRamalUnidadeConsumidora
        Inherits repositorioBase

        Private Shared Function Unidades(onde As String, parametros As Object) As List(Of entidadeRamalUnidadeConsumidora)
            Return repositorioNf.SelecionarJuncao(Of entidadeRamalUnidadeConsumidora)("SELECT RU.*, U.*, S.*, T.* FROM `ramal_unidade_consumidora` RU" &
                " LEFT JOIN `unidade_consumidora` U ON U.`id` = RU.`idunidade_consumidora` LEFT JOIN `situacao` S ON S.`id` = RU.`idsituacao`" &
                " LEFT JOIN `tipo_padrao_medicao` T ON T.`id` = RU.`idtipo_padrao_medicao` WHERE " & onde & " ORDER BY RU.`id`", parametros)
        End Function

        ''' <summary>The units of the service line IDRAMAL, with the unit's rows.</summary>
        Public Function [Select](obj As entidadeRamalUnidadeConsumidora) As List(Of entidadeRamalUnidadeConsumidora)
            Return Unidades("RU.`idramal` = @IDRAMAL", New With {obj.IDRAMAL})
        End Function

        ''' <summary>The links of the unit IDUNIDADE_CONSUMIDORA to lines other than IDRAMAL (their situations).</summary>
        Public Function Select_1(obj As entidadeRamalUnidadeConsumidora) As List(Of entidadeRamalUnidadeConsumidora)
            Return Selecionar(Of entidadeRamalUnidadeConsumidora)("ramal_unidade_consumidora", New With {obj.IDUNIDADE_CONSUMIDORA}, "ORDER BY `id`") _
                .Where(Function(r) Val(Convert.ToString(r.IDRAMAL)) <> Val(Convert.ToString(obj.IDRAMAL))).ToList()
        End Function

        ''' <summary>The service lines of the unit given in entidadeUNIDADECONSUMIDORA (UNID_ID, CONS_ID, GRUPO).</summary>
        Public Function SelectOthersTables(obj As entidadeRamalUnidadeConsumidora) As List(Of entidadeRamalUnidadeConsumidora)
            Return Unidades("U.`unid_id` = @UNID_ID AND U.`cons_id` = @CONS_ID AND U.`grupo` = @GRUPO",
                            New With {obj.entidadeUNIDADECONSUMIDORA.UNID_ID, obj.entidadeUNIDADECONSUMIDORA.CONS_ID, obj.entidadeUNIDADECONSUMIDORA.GRUPO})
        End Function

        ''' <summary>The service lines of the unit IDUNIDADE_CONSUMIDORA, with situation and metering standard.</summary>
        Public Function SelectOthersTables_1(obj As entidadeRamalUnidadeConsumidora) As List(Of entidadeRamalUnidadeConsumidora)
            Return Unidades("RU.`idunidade_consumidora` = @IDUNIDADE_CONSUMIDORA", New With {obj.IDUNIDADE_CONSUMIDORA})
        End Function

        Public Sub Insert(obj As entidadeRamalUnidadeConsumidora)
            Inserir("ramal_unidade_consumidora", obj)
        End Sub
    End Class
End Namespace
