Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.ENTIDADE.Global
Imports Xunit

' The shared connection follows the database settings: the API's sign-in (UserSecurityService) sets
' table_fat of the user's database in memory, and the next statement runs there.
Public Class ConexaoTests

    <Fact>
    Public Sub ConexaoPassaAoBancoDasConfiguracoes()
        Dim obj As New entidadeAtualizaBancoDados With {.QUERY_NAME = "SELECT DATABASE() AS `banco`"}
        Dim rep As New repositorioAtualizaBancoDados
        Try
            Assert.True(New repositorioGlobal().ConnectionGlobal())
            AppSettingsMemory.Set("table_fat", "selteza")
            Assert.Equal("selteza", rep.Consultar(obj).Rows(0)("banco"))
        Finally
            AppSettingsMemory.Set("table_fat", "fatf_pritavex")
        End Try
        Assert.Equal("fatf_pritavex", rep.Consultar(obj).Rows(0)("banco"))
    End Sub
End Class
