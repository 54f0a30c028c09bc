Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Xunit

' The configuration rows as SetConfig writes them and GetConfig reads them (006 moduleGlobal.GlobalApi).
Public Class ConfiguracoesTests
    Implements IDisposable

    Private ReadOnly nome As String = "teste.config." & Guid.NewGuid().ToString("N")
    Private ReadOnly qdConfig As New repositorioConfiguracoes

    Public Sub Dispose() Implements IDisposable.Dispose
        repositorioBase.Excluir("configuracoes", New entidadeConfiguracoes With {.NOME = nome})
    End Sub

    ' SetConfig's update gives only type, value and description: the default value and access level
    ' keep what the insert stored, and GetConfig finds the row by its name in any case.
    <Fact>
    Public Sub UpdateMudaSoOsCamposDadosELinhaSeLePeloNome()
        qdConfig.Insert(New entidadeConfiguracoes With {.NOME = nome, .TIPO = "Número Inteiro", .VALOR = "7", .VALOR_PADRAO = "7", .DESCRICAO = "x", .ACESSO = 1})
        qdConfig.Update(New entidadeConfiguracoes With {.NOME = nome, .TIPO = "String", .VALOR = "C:\dados", .DESCRICAO = "y"})

        Dim Dados = qdConfig.Select(New entidadeConfiguracoes With {.NOME = nome.ToUpper()})

        Assert.Equal(1, Dados.Count)
        Assert.Equal("String", Dados(0).TIPO)
        Assert.Equal("C:\dados", Dados(0).VALOR)
        Assert.Equal("7", Dados(0).VALOR_PADRAO)
        Assert.Equal(1, Dados(0).ACESSO)
        Assert.Equal("1", qdConfig.SelectCount(New entidadeConfiguracoes With {.NOME = nome}).Rows(0).ItemArray(0).ToString)
    End Sub
End Class
