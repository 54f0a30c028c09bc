Imports dalmera.BLL.Repositorio

Namespace RegraNegocio
    ''' <summary>
    ''' A lock by name shared by every machine on the database (the server's GET_LOCK): while one holds
    ''' "PROCESSAMENTO_FATURAS", no other can start an invoice run. Dispose releases it.
    ''' </summary>
    Public Class regraNegocioLock
        Implements IDisposable

        Private nomeBloqueado As String

        ''' <summary>True when the lock nome was free and is now held; False at once when another session holds it.</summary>
        Public Function Bloquear(nome As String) As Boolean
            Dim tabela As DataTable = repositorioBase.ConsultarTabela("SELECT GET_LOCK(@NOME, 0)", New With {.NOME = nome})
            If Convert.ToInt32(tabela.Rows(0)(0)) <> 1 Then Return False
            nomeBloqueado = nome
            Return True
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If nomeBloqueado Is Nothing Then Return
            repositorioBase.ConsultarTabela("SELECT RELEASE_LOCK(@NOME)", New With {.NOME = nomeBloqueado})
            nomeBloqueado = Nothing
        End Sub
    End Class
End Namespace
