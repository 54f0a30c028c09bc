Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Xunit

' Repository methods of the D-M range that carry their own rules: the billing's choice of readings, the copy of
' a year's holidays and the district code built from its city.
Public Class DadosDMTests
    Implements IDisposable

    Private Const Zona As String = "T13"

    Public Sub New()
        Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        repositorioBase.Excluir("leitmensal", New With {.ZONA = Zona})
        repositorioBase.Excluir("uc_faturamento", New With {.ZONA = Zona})
        repositorioBase.Excluir("feriados", New With {.MUNICIPIO = 99913})
        repositorioBase.Executar("DELETE FROM `distrito` WHERE `cod` LIKE '990999%'")
    End Sub

    ' Select_7 takes the readings of the billing month up to the status asked, in the route range, and of
    ' micro-generating units only when asked; Select_8 counts them by the unit's situation.
    <Fact>
    Public Sub FaturamentoEscolheAsLeiturasDoMesDaFaixaDeRotas()
        Dim leitura = Sub(conta As String, rota As String, dia As Date, status As Integer, situacao As String, micro As String)
                          repositorioBase.Inserir("uc_faturamento", New With {.ZONA = Zona, .LIVRO = "1", .CONTA = conta, .SITUACAO = situacao, .MICRO_GERACAO = micro})
                          Call New repositorioLeitmensal().Insert(New entidadeLeitmensal With {.ZONA = Zona, .LIVRO = "1", .CONTA = conta, .ROTA = rota, .SEQ = conta, .DT_LEIT = dia, .STATUS = status})
                      End Sub
        leitura("1", "00100010", #3/10/2024#, 3, "L", "0")
        leitura("2", "00120001", #3/12/2024#, 1, "D", "1")
        leitura("3", "00300001", #3/12/2024#, 1, "L", "0")
        leitura("4", "00110001", #2/12/2024#, 1, "L", "0")
        leitura("5", "00110002", #3/12/2024#, 7, "L", "0")
        Dim filtro As New entidadeLeitmensal With {.ZONA = Zona, .LIVRO = "", .CONTA = "", .ROTA = "", .ROTA_INICIAL = "0010", .ROTA_FINAL = "0020",
                                                  .DT_LEIT = #3/31/2024#, .STATUS = 5}
        Dim rep As New repositorioLeitmensal

        Assert.Equal({"1", "2"}, rep.Select_7(filtro).Select(Function(l) l.CONTA).ToArray())
        Dim porSituacao = rep.Select_8(filtro).Rows.Cast(Of DataRow)().ToDictionary(Function(r) CStr(r("SITUACAO")), Function(r) CInt(r("QTDE")))
        Assert.Equal(1, porSituacao("L"))
        Assert.Equal(1, porSituacao("D"))

        filtro.INT_MICRO_GERACAO = 1
        Assert.Equal("2", rep.Select_7(filtro).Single().CONTA)
        filtro.INT_MICRO_GERACAO = 0
        filtro.ROTA_INICIAL = ""
        filtro.ROTA_FINAL = ""
        filtro.ROTA = "'0030','0010'"
        Assert.Equal({"1", "3"}, rep.Select_7(filtro).Select(Function(l) l.CONTA).OrderBy(Function(c) c).ToArray())
    End Sub

    ' Insert_1 copies the holidays of the type and city of the year of DATA into the year written in DESCRICAO.
    <Fact>
    Public Sub CopiaOsFeriadosDeUmAnoParaOutro()
        Dim rep As New repositorioFeriado
        rep.Insert(New entidadeFeriado With {.TIPO = "M", .MUNICIPIO = 99913, .DATA = #3/19/2024#, .DESCRICAO = "Padroeiro"})
        rep.Insert(New entidadeFeriado With {.TIPO = "M", .MUNICIPIO = 99913, .DATA = #3/19/2023#, .DESCRICAO = "Outro ano"})

        rep.Insert_1(New entidadeFeriado With {.TIPO = "M", .MUNICIPIO = 99913, .DATA = #1/1/2024#, .DESCRICAO = "01/01/2025"})

        Dim copiados = rep.Select(New entidadeFeriado With {.TIPO = "M", .MUNICIPIO = 99913}).Where(Function(f) f.DATA.Value.Year = 2025).ToList()
        Assert.Equal(#3/19/2025#, copiados.Single().DATA.Value)
        Assert.Equal("Padroeiro", copiados.Single().DESCRICAO)
        Assert.Equal("1", rep.SelectCount_1(New entidadeFeriado With {.TIPO = "M", .MUNICIPIO = 99913, .DATA = #6/1/2025#}).Rows(0)(0).ToString())
    End Sub

    ' Insert2 codes the district UF (2) city (4) district (2); the city's count and list find it by the city's code.
    <Fact>
    Public Sub DistritoRecebeOCodigoDaCidade()
        Dim rep As New repositorioDistrito
        Dim novo As New entidadeDistrito With {.CODNUM = 7, .NOME = "Vila", .CODCID = "999"}
        novo.entidadeMUNIC.CODUF = "99"
        rep.Insert2(novo)

        Assert.Equal("99099907", novo.COD)
        Assert.Equal("1", rep.SelectCount(New entidadeDistrito With {.COD = "990999"}).Rows(0)(0).ToString())
        Assert.Equal("Vila", rep.SelectOthersTables_3(New entidadeDistrito With {.CODCID = "990999"}).Single().NOME)
    End Sub
End Class
