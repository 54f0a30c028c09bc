' Checks that a unit inserted through repositorioUCFaturamento and saved with Update_5 has a row
' in unidade_consumidora keyed by its uc_faturamento id, carrying the saved name and meter.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Xunit

' Ramal looks units up in unidade_consumidora: the unit register's insert and save (Update_5) keep a unit's row there.
Public Class UnidadeConsumidoraTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Zone 'T25' marks only this test's rows, which Dispose deletes from both tables.
        repositorioBase.Executar("DELETE FROM `unidade_consumidora` WHERE `zona` = 'T25'; DELETE FROM `uc_faturamento` WHERE `zona` = 'T25'")
    End Sub

    <Fact>
    Public Sub UnidadeNovaESalvaChegaAUnidadeConsumidora()
        Dim rep As New repositorioUCFaturamento
        rep.Insert(New entidadeUCFaturamento With {.ZONA = "T25", .LIVRO = "01", .CONTA = "000001", .NOME = "UNIDADE T25", .GRUPO = "B"})
        ' The new id is looked up by the test zone.
        Dim id = CInt(repositorioBase.ConsultarTabela("SELECT `id` FROM `uc_faturamento` WHERE `zona` = 'T25'").Rows(0)(0))
        rep.Update_5(New entidadeUCFaturamento With {.ID = id, .NOME = "UNIDADE T25 B", .IDMEDIDOR = 7})
        Dim unidade = repositorioBase.ConsultarTabela("SELECT `zona`, `nome`, `idmedidor` FROM `unidade_consumidora` WHERE `unid_id` = @id", New With {id}).Rows.Cast(Of DataRow)().Single()
        ' Compared as strings, so the meter 7 matches whatever numeric type the column returns.
        Assert.Equal({"T25", "UNIDADE T25 B", "7"}, {CStr(unidade(0)), CStr(unidade(1)), CStr(unidade(2))})
    End Sub
End Class
