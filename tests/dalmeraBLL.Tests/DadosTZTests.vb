' Integration tests against the live database. Each test deletes the rows under its own marker (a
' zone, a tariff code prefix or a range of invoice numbers), inserts fixtures through
' repositorioBase or the repository under test, calls the method being tested and reads the result
' back. The same delete runs before the Try and again in Finally, so leftovers from an aborted run
' cannot change what a read returns. Besides the T-Z class, the file holds one test for the
' invoice's print items and one for the occurrence report.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Xunit

' The T-Z repositories' own SQL: units filtered only by the key fields that hold a value, a route range leaving out
' situations, the tariff in force at a date, the NF3e rows of a list of invoices.
Public Class DadosTZTests

    ''' <summary>
    ''' Writes the same id into ID, UNID_ID and CONS_ID, so a test can check that an update left
    ''' CONS_ID alone. "RUA VELHA" is the address that an untouched row keeps.
    ''' </summary>
    Private Shared Sub Unidade(zona As String, conta As String, id As Integer, rota As String, situacao As String)
        repositorioBase.Inserir("uc_faturamento", New With {.ZONA = zona, .LIVRO = "01", .CONTA = conta, .ID = id, .UNID_ID = id, .CONS_ID = id,
                                                           .ROTA = rota, .SITUACAO = situacao, .[END] = "RUA VELHA"})
    End Sub

    ''' <summary>
    ''' The second account shares zone and book with the first, so a changed address on it would
    ''' show that blank ids widened the update.
    ''' </summary>
    <Fact>
    Public Sub TransferenciaGravaOEnderecoSemApagarAsChavesEmBranco()
        ' Without this delete, a stale zone 098 row could be the one Select_4(...)(0) returns.
        repositorioBase.Executar("DELETE FROM `uc_faturamento` WHERE `zona` = '098'")
        Try
            Unidade("098", "000001", 980001, "01010001", "L")
            Unidade("098", "000002", 980002, "01010002", "L")
            ' The transfer screen leaves CONS_ID at 0 and UNID_ID at 0 when the row has none: only the account chooses the row.
            Call New repositorioUCFaturamento().Update(New entidadeUCFaturamento With {.CONS_ID = 0, .UNID_ID = 0, .ZONA = "098", .LIVRO = "01", .CONTA = "000001", .END = "RUA NOVA"})
            Dim rep As New repositorioUCFaturamento
            Dim uma = rep.Select_4(New entidadeUCFaturamento With {.ZONA = "098", .LIVRO = "01", .CONTA = "000001"})(0)
            Assert.Equal("RUA NOVA", uma.END)
            ' 980001 is the id that Unidade wrote, so a 0 here would mean the update stored the
            ' blank key.
            Assert.Equal(980001, uma.CONS_ID)
            Assert.Equal("RUA VELHA", rep.Select_4(New entidadeUCFaturamento With {.ZONA = "098", .LIVRO = "01", .CONTA = "000002"})(0).END)
        Finally
            repositorioBase.Executar("DELETE FROM `uc_faturamento` WHERE `zona` = '098'")
        End Try
    End Sub

    ''' <summary>
    ''' Select_21 takes the start route in ROTA, the end route in AGRUPA, and the situations to
    ''' leave out as a quoted SQL list in SITUACAO.
    ''' </summary>
    <Fact>
    Public Sub LeituraManualTomaAsRotasDaFaixaSemAsSituacoesDesmarcadas()
        repositorioBase.Executar("DELETE FROM `uc_faturamento` WHERE `zona` = '097'")
        Try
            Unidade("097", "000001", 970001, "97010001", "L")
            Unidade("097", "000002", 970002, "97010002", "D")
            Unidade("097", "000003", 970003, "97020001", "L")
            Dim rep As New repositorioUCFaturamento
            ' The range 97010000-97019999 holds 000001 (L) and 000002 (D). Excluding 'D' leaves
            ' 000001, and 97020001 is past the end.
            Dim faixa = rep.Select_21(New entidadeUCFaturamento With {.ROTA = "97010000", .AGRUPA = "97019999", .SITUACAO = "'D'"})
            ' The filter has no zone, so rows from other zones in the range are dropped here.
            Assert.Equal({"000001"}, faixa.Where(Function(u) u.ZONA = "097").Select(Function(u) u.CONTA).ToArray())
            ' A blank end route leaves the range open.
            Dim aberta = rep.Select_21(New entidadeUCFaturamento With {.ROTA = "97010000", .AGRUPA = " ", .SITUACAO = ""})
            ' All three rows come back, including the 'D' unit and route 97020001.
            Assert.Equal(3, aberta.Where(Function(u) u.ZONA = "097").Count())
        Finally
            repositorioBase.Executar("DELETE FROM `uc_faturamento` WHERE `zona` = '097'")
        End Try
    End Sub

    ''' <summary>
    ''' Both rows share one code and differ in reference date. A read date picks the row in force at
    ''' that date.
    ''' </summary>
    <Fact>
    Public Sub TarifaEmVigorNaDataDaLeitura()
        repositorioBase.Executar("DELETE FROM `tarifa` WHERE `num` LIKE '99B%'")
        Try
            Dim rep As New repositorioTarifa
            rep.Insert(New entidadeTarifa With {.NUM = "99B1011100", .REFERENCIA = #1/1/2026#, .VALOR = 0.5D, .LIMITKWH = "NULL", .DATANOVA = "01/01/2026"})
            rep.Insert(New entidadeTarifa With {.NUM = "99B1011100", .REFERENCIA = #7/1/2026#, .VALOR = 0.6D, .LIMITKWH = "100", .DATANOVA = "01/07/2026"})
            ' NUM carries a ready SQL condition. The code range covers only this test's rows.
            Dim fragmento = "AND (num BETWEEN '99B1011100' AND '99B1011199') "
            ' On 6/30 the July row is not yet in force, so the January value 0.5 is read.
            Assert.Equal(0.5D, rep.Select_7(New entidadeTarifa With {.NUM = fragmento, .REFERENCIA = #6/30/2026#})(0).VALOR.Value)
            Dim julho = rep.Select_7(New entidadeTarifa With {.NUM = fragmento, .REFERENCIA = #7/15/2026#})
            ' Single checks that the January row is not also returned once July's applies.
            Assert.Single(julho)
            Assert.Equal(0.6D, julho(0).VALOR.Value)
            ' The register's "NULL" is stored as no value.
            Assert.Null(rep.Select_4(New entidadeTarifa With {.NUM = "99B1011100", .REFERENCIA = #2/1/2026#})(0).LIMITKWH)
        Finally
            repositorioBase.Executar("DELETE FROM `tarifa` WHERE `num` LIKE '99B%'")
        End Try
    End Sub

    ''' <summary>
    ''' Update_2 sets the flags only on the numbers in the comma list. Select_2 then reads the
    ''' canceled rows among LISTNUMNF.
    ''' </summary>
    <Fact>
    Public Sub NF3eCanceladaSoNasFaturasDaLista()
        repositorioBase.Executar("DELETE FROM `temp_fatura_nf3e_b` WHERE `numnf` BETWEEN 990101 AND 990103")
        Try
            For Each n In {990101, 990102, 990103}
                ' All three rows start as sent and not canceled.
                repositorioBase.Inserir("temp_fatura_nf3e_b", New With {.NUMNF = n, .MESANOREF = "202611", .ENVIADONF3E = True, .CANCELADONF3E = False})
            Next
            Dim rep As New repositorioTempFaturaNF3EB
            rep.Update_2(New entidadeTempFaturaNF3EB With {.CANCELADONF3E = True, .ENVIADONF3E = False, .LISTENVIADONF3E = "990101,990103"})
            Dim canceladas = rep.Select_2(New entidadeTempFaturaNF3EB With {.CANCELADONF3E = True, .LISTNUMNF = "990101,990102,990103"})
            ' 990102 stayed uncanceled, so it is left out. CDec makes the comparison independent
            ' of NUMNF's numeric type, and the array equality also fixes the order.
            Assert.Equal({990101D, 990103D}, canceladas.Select(Function(f) CDec(f.NUMNF)).ToArray())
        Finally
            repositorioBase.Executar("DELETE FROM `temp_fatura_nf3e_b` WHERE `numnf` BETWEEN 990101 AND 990103")
        End Try
    End Sub
End Class

Public Class ItensImpressaoTests

    ''' <summary>
    ''' Execute must run before Select_1: it fills temp_item_fatura from the invoice's ITENSSERV,
    ''' and the description comes from codigos by item code.
    ''' </summary>
    <Fact>
    Public Sub ItensDaNotaSaemComDescricaoDoCodigo()
        repositorioBase.Executar("DELETE FROM `nf` WHERE `numnf` = 990201")
        repositorioBase.Executar("DELETE FROM `temp_item_fatura` WHERE `numnf` = 990201")
        ' Removing the code row first makes the description read the test's own.
        repositorioBase.Executar("DELETE FROM `codigos` WHERE `num` = '9902019999'")
        Try
            repositorioBase.Executar("INSERT INTO `codigos` SET `num` = '9902019999', `descri` = 'CONSUMO TESTE', `codclass` = '1'")
            ' ITENSSERV carries the item code and value that come back as CODITEM and VALOR_ITEM.
            ' TA is copied to the item.
            Call New repositorioNf().Insert(New entidadeNf With {.NUMNF = 990201, .MESANO = "11/2026", .MESANO_REF = 202611, .ANOMES_FAT = 202611, .ZONA = "099", .LIVRO = "01",
                                                                 .CONTA = "000009", .GRUPO = "B", .TA = "01B100", .ITENSSERV = "9902019999?12.34$11/2026;"})
            Dim rep As New repositorioTempItemFatura
            rep.Execute(New entidadeTempItemFatura With {.NUMNF = 990201, .MESANO = "11/2026", .ANOMES_FAT = 202611})
            Dim item = rep.Select_1(New entidadeTempItemFatura With {.NUMNF = 990201, .MESANO = "11/2026"}).Rows(0)
            Assert.Equal("CONSUMO TESTE", item("DESCR"))
            Assert.Equal("9902019999", item("CODITEM"))
            Assert.Equal(12.34D, CDec(item("VALOR_ITEM")))
            Assert.Equal("01B100", item("TA"))
        Finally
            repositorioBase.Executar("DELETE FROM `nf` WHERE `numnf` = 990201")
            repositorioBase.Executar("DELETE FROM `temp_item_fatura` WHERE `numnf` = 990201")
            repositorioBase.Executar("DELETE FROM `codigos` WHERE `num` = '9902019999'")
        End Try
    End Sub
End Class

Public Class OcorrenciasTests

    ''' <summary>
    ''' Select_4 takes the table name in NOME, the period start and end as dd/MM/yyyy text in
    ''' CODOCOR and DESOCOR, and an extra SQL condition in NM_USUARIO.
    ''' </summary>
    <Fact>
    Public Sub OcorrenciasDoPeriodoNaTabelaDeLeituras()
        repositorioBase.Executar("DELETE FROM `leitmensal` WHERE `zona` = '096'")
        repositorioBase.Executar("DELETE FROM `ocorrencia` WHERE `cod` = '96'")
        Try
            repositorioBase.Executar("INSERT INTO `ocorrencia` SET `cod` = '96', `descricao` = 'CASA FECHADA TESTE'")
            ' 000002 has code 0, which LPAD turns into "00", so the condition drops it. 000003 is
            ' read in December, outside the period.
            For Each l In {New With {.CONTA = "000001", .OC = "96", .DIA = #11/10/2026#}, New With {.CONTA = "000002", .OC = "0", .DIA = #11/11/2026#},
                           New With {.CONTA = "000003", .OC = "96", .DIA = #12/10/2026#}}
                repositorioBase.Inserir("leitmensal", New With {.ZONA = "096", .LIVRO = "01", .CONTA = l.CONTA, .ROTA = "96010001", .OCORRENC = l.OC, .DT_LEIT = l.DIA})
            Next
            ' The screen's condition, as frmRelOcorrencias builds it for a readings table.
            Dim lista = New repositorioTempOcorrencias().Select_4(New entidadeTempOcorrencias With {.NOME = "leitmensal", .CODOCOR = "01/11/2026", .DESOCOR = "30/11/2026",
                .NM_USUARIO = vbCrLf & "      AND LPAD(leitmensal.`ocorrenc`, 2, ""0"") NOT IN ( ""00"") "}).Where(Function(o) o.ZONA = "096").ToList()
            Assert.Single(lista)
            Assert.Equal("000001", lista(0).CONTA)
            ' The code comes back as CODOCOR and its description from ocorrencia as DESOCOR.
            Assert.Equal("96", lista(0).CODOCOR)
            Assert.Equal("CASA FECHADA TESTE", lista(0).DESOCOR)
            ' 202611 is the year and month of the 11/10/2026 reading.
            Assert.Equal(202611, lista(0).MESANO_REF)
        Finally
            repositorioBase.Executar("DELETE FROM `leitmensal` WHERE `zona` = '096'")
            repositorioBase.Executar("DELETE FROM `ocorrencia` WHERE `cod` = '96'")
        End Try
    End Sub
End Class
