Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `cadrev_mensagens`: the review notices' invoice messages.
    ''' </summary>
    Public Class repositorioCadrevMensagens
        Inherits repositorioBase

        ''' <summary>The messages of the kind DESCRICAO_TIPOS_MENSAGENS.</summary>
        Public Function [Select](obj As entidadeCadrevMensagens) As List(Of entidadeCadrevMensagens)
            Return Selecionar(Of entidadeCadrevMensagens)("cadrev_mensagens", obj)
        End Function
    End Class
End Namespace
