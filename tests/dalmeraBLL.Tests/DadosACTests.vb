Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Xunit

' Repository methods of the A-C range that carry their own rules: the month close's move of the consumption
' history, the agreements a billing month takes in, the consumer search and the CIP band in force.
Public Class DadosACTests
    Implements IDisposable

    Private Const Zona As String = "T12"

    Public Sub New()
        Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each tabela In {"consumos", "convenios"}
            repositorioBase.Excluir(tabela, New With {.ZONA = Zona})
        Next
        repositorioBase.Excluir("consum", New With {.CODEND = Zona})
        repositorioBase.Excluir("cip", New With {.CIDADE = 99912})
    End Sub

    ' AtualizaConsumosGrupoB moves each slot one month back before the close writes slot 11.
    <Fact>
    Public Sub FechamentoRecuaOHistoricoUmMes()
        Dim rep As New repositorioConsumos
        rep.Insert(New entidadeConsumos With {.ZONA = Zona, .LIVRO = "1", .CONTA = "1", .UNID_ID = 99912, .CONSUMO0 = "10", .CONSUMO1 = "11", .CONSUMO10 = "20",
                                              .CONSUMO11 = "21*", .MESANO11 = "02/2024", .MEDIA11 = 15.5})

        rep.Update(New entidadeConsumos With {.ZONA = Zona, .LIVRO = "1", .CONTA = "1", .UNID_ID = 99912})
        rep.Update_1(New entidadeConsumos With {.UNID_ID = 99912, .CONSUMO11 = "30", .MESANO11 = "03/2024"})

        Dim h = rep.Select_1(New entidadeConsumos With {.ZONA = Zona, .LIVRO = "1", .CONTA = "1"}).Single()
        Assert.Equal("11", h.CONSUMO0)
        Assert.Equal("21*", h.CONSUMO10)
        Assert.Equal("02/2024", h.MESANO10)
        Assert.Equal(15.5, h.MEDIA10)
        Assert.Equal("30", h.CONSUMO11)
        Assert.Equal("03/2024", h.MESANO11)
    End Sub

    ' AtualizarConveniosAntigos brings the unit's older open agreements into the billing month, not the ones in the
    ' states SIT lists; CobrarConvenios then reads those in force, as a table or as entities.
    <Fact>
    Public Sub MesDeFaturamentoRecebeSoOsConveniosAbertos()
        Dim rep As New repositorioConvenios
        For Each sit In {"Novo", "Pago"}
            rep.Insert(New entidadeConvenios With {.ZONA = Zona, .LIVRO = "1", .CONTA = "1", .CONS_ID = 1, .UNID_ID = 2, .CONVENIO = "9080000096", .SIT = sit,
                                                   .VALOR = 10, .DT_INI = #1/1/2024#, .DT_FIM = #1/31/2024#})
        Next
        Dim unidade = Function(s As String) New entidadeConvenios With {.ZONA = Zona, .LIVRO = "1", .CONTA = "1", .CONS_ID = 1, .UNID_ID = 2, .SIT = s,
                                                                         .DT_INI = #3/1/2024#, .DT_FIM = #3/31/2024#}

        rep.Update_3(unidade("'Pago', 'Cancelado','Removido'"))

        Dim lidos = rep.Select_2(unidade("'Novo', 'Alterado', 'Pago'"))
        Assert.Equal(1, lidos.Count)
        Assert.Equal("Novo", lidos.Single().SIT)
        Assert.Equal(1, lidos.Rows.Count)
        Assert.Equal("9080000096", lidos.Rows(0)("convenio"))
    End Sub

    ' The consumer register counts the account's agreements before removing it: an amount left unset is no filter.
    <Fact>
    Public Sub ContagemDeConveniosDaContaNaoFiltraPeloValor()
        Dim rep As New repositorioConvenios
        rep.Insert(New entidadeConvenios With {.ZONA = Zona, .LIVRO = "1", .CONTA = "1", .CONS_ID = 1, .UNID_ID = 2, .CONVENIO = "9080000096", .SIT = "Novo",
                                               .VALOR = 10, .DT_INI = #1/1/2024#, .DT_FIM = #1/31/2024#})

        Dim contagem = rep.SelectCount(New entidadeConvenios With {.ZONA = Zona, .LIVRO = "1", .CONTA = "1", .CONS_ID = 1, .UNID_ID = 2})

        Assert.Equal(1, Convert.ToInt32(contagem.Rows(0)(0)))
    End Sub

    ' The unit search clears every field and fills one: the cleared ones are no filter, text matches by part.
    <Fact>
    Public Sub BuscaDeConsumidorIgnoraCamposLimpos()
        Dim rep As New repositorioConsum
        rep.Insert(New entidadeConsum With {.NOME = "MARIA DAS DORES", .CODEND = Zona})
        rep.Insert(New entidadeConsum With {.NOME = "JOSE", .CODEND = Zona})

        Dim achados = rep.SelectOthersTables_1(New entidadeConsum With {.MATRICULA = 0, .CONSREG = 0, .NOME = "DAS DO", .DT_NASCTO = Date.MinValue, .CGC = "", .[END] = ""})

        Assert.Equal({"MARIA DAS DORES"}, achados.Where(Function(c) c.CODEND = Zona).Select(Function(c) c.NOME))
    End Sub

    ' The lighting contribution is the band that holds the consumption, from the last date not after the reading.
    <Fact>
    Public Sub CipEmVigorEhAFaixaDoConsumoNaData()
        Dim faixa = Sub(ini As Integer, fim As Integer, data As Date, valor As Decimal)
                        repositorioBase.Inserir("cip", New With {.CIDADE = 99912, .CLASSE = 1, .FAIXA_INI = ini, .FAIXA_FIM = fim, .DATA = data, .TIPO = "F", .VALOR = valor})
                    End Sub
        faixa(0, 100, #1/1/2023#, 5D)
        faixa(101, 200, #1/1/2023#, 9D)
        faixa(101, 200, #1/1/2024#, 12D)
        faixa(101, 200, #1/1/2025#, 15D)

        Dim lidas = New repositorioCip().Select(New entidadeCip With {.CIDADE = 99912, .CLASSE = 1, .FAIXA_INI = "150.5", .DATA = "2024-06-30"})

        Assert.Equal({9D, 12D}, lidas.Select(Function(c) c.VALOR.Value))
    End Sub
End Class
