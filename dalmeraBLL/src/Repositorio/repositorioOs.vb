Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The service orders (`os`).
    ''' </summary>
    Public Class repositorioOs
        Inherits repositorioBase

        ''' <summary>
        ''' The voltage-level service orders of the unit given in CONSUMIDOR_NOVO_SOCIO (the group in ACAO is no filter of `os`),
        ''' newest first, with the order's unit (`uc`), its voltage report (`laudo_tensao`) and its voltage-level refund.
        ''' </summary>
        Public Function [Select](obj As entidadeOs) As List(Of entidadeOs)
            Return repositorioNf.SelecionarJuncao(Of entidadeOs)("SELECT O.*, U.*, L.*, R.* FROM `os` O LEFT JOIN `uc` U ON U.`id` = O.`id_uc`" &
                " LEFT JOIN `laudo_tensao` L ON L.`sequencia_os` = O.`sequencia_os`" &
                " LEFT JOIN `ressarcimento_nivel_tensao` R ON R.`nv_sequencia_os` = O.`sequencia_os`" &
                " WHERE O.`id_uc` = @UNID ORDER BY O.`data` DESC, O.`id`, O.`id_sub`", New With {.UNID = obj.CONSUMIDOR_NOVO_SOCIO})
        End Function
    End Class
End Namespace
