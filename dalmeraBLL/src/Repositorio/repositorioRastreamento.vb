Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The user activity trail (`rastreamento` of the login database, setting table_selteza).
    ''' </summary>
    Public Class repositorioRastreamento
        Inherits repositorioBase

        ''' <summary>One entry of the trail (DATA defaults to the moment of the insert).</summary>
        Public Sub Insert(obj As entidadeRastreamento)
            Inserir(NomeTabela("selteza", "rastreamento"), obj)
        End Sub
    End Class
End Namespace
