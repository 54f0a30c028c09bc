' Two thin wrappers: one hands a service log entity to its repository's Insert, the other passes a
' message to moduleGlobal.AdicionarLog.
Imports dalmera.ENTIDADE

Public Class classGlobalLogServico

    Public Sub InsertLogServico(objLogServicos As entidadeLogServicos)
        Dim objRepositoryLogServicos As New BLL.Repositorio.repositorioLogServicos
        objRepositoryLogServicos.Insert(objLogServicos)
    End Sub

    Public Sub AdicionarLog(mensagem As String)
        moduleGlobal.AdicionarLog(mensagem)
    End Sub

End Class
