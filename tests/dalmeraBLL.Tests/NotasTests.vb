' Tests the invoice repositories against the live database using fixed keys that Limpar removes
' before and after each test: invoice numbers 990001 to 990003, zone '099' and consumer 990001.
' The first test seeds a unit, a consumer, an invoice and its PIX row. It reads them back joined
' through Select_22, writes a bank payment with Update_3 and rereads the invoice through
' Select_20. The second test seeds three transition rows on two routes. It then runs the route
' closing in the order it needs: Update on the filtered rows, Insert_2 to copy them into nf, then
' Delete from the transition table.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Xunit

' The invoice lists join the unit, the consumer and the PIX of each invoice onto entidadeNf's nested
' entities; a bank return finds the invoice by its number and marks it paid.
Public Class NotasTests

    ''' <summary>
    ''' Runs first as well as last so that rows left by an aborted run cannot turn Assert.Single or
    ''' the counts into failures; only 990001 ever gets a PIX row.
    ''' </summary>
    Private Shared Sub Limpar()
        repositorioBase.Executar("DELETE FROM `nf` WHERE `numnf` BETWEEN 990001 AND 990003")
        repositorioBase.Executar("DELETE FROM `nftransicao` WHERE `numnf` BETWEEN 990001 AND 990003")
        repositorioBase.Executar("DELETE FROM `nfpix` WHERE `numnf` = 990001")
        repositorioBase.Executar("DELETE FROM `uc_faturamento` WHERE `zona` = '099'")
        repositorioBase.Executar("DELETE FROM `consum` WHERE `consreg` = 990001")
    End Sub

    <Fact>
    Public Sub RetornoDoBancoAchaANotaComAUnidadeEMarcaPaga()
        Limpar()
        Try
            repositorioBase.Inserir("uc_faturamento", New entidadeUCFaturamento With {.ZONA = "099", .LIVRO = "01", .CONTA = "000001", .NOME = "UNIDADE TESTE", .CPF_CNPJ = "12345678901", .CONS_ID = 990001})
            repositorioBase.Executar("INSERT INTO `consum` SET `consreg` = 990001, `nome` = 'CONSUMIDOR TESTE', `cgc` = '12345678901'")
            Dim rep As New repositorioNf
            rep.Insert(New entidadeNf With {.NUMNF = 990001, .MESANO = "11/2026", .MESANO_REF = 202611, .ZONA = "099", .LIVRO = "01", .CONTA = "000001",
                                            .CONS_ID = 990001, .GRUPO = "B", .VALORLIQ = 150.25, .FLGST = " ", .DATALEIT = #11/10/2026#})
            Call New repositorioNfPix().Insert(New entidadeNfPix With {.NUMNF = 990001, .MESANO = "11/2026", .GRUPO = "B", .PIXLEITURA = "00020126"})

            ' Filtered by number alone, Assert.Single fails if the joins to unit, consumer or PIX
            ' yield more than one row for the invoice.
            Dim notas = rep.Select_22(New entidadeNf With {.NUMNF = 990001})
            Assert.Single(notas)
            Dim nota = notas(0)
            Assert.Equal(150.25, CDbl(nota.VALORLIQ))
            Assert.Equal(#11/10/2026#, nota.DATALEIT)
            Assert.Equal("UNIDADE TESTE", nota.entidadeUCFATURAMENTO.NOME)
            Assert.Equal("12345678901", nota.entidadeCONSUM.CGC)
            Assert.Equal("00020126", nota.entidadeNFPIX.PIXLEITURA)

            ' Sets the fields a bank return changes: the pay date, status P, bank 756 and its
            ' identifier. Update_3 then receives the same object that was read.
            nota.DATAPAG = #11/20/2026# : nota.FLGST = "P" : nota.BANARREC = 756 : nota.BANIDENT = "SICOOB"
            rep.Update_3(nota)
            ' Keyed by number, month and group. Indexing (0) throws if the update left no matching
            ' row.
            Dim paga = rep.Select_20(New entidadeNf With {.NUMNF = 990001, .MESANO = "11/2026", .GRUPO = "B"})(0)
            Assert.Equal("P", paga.FLGST)
            Assert.Equal(756, paga.BANARREC.Value)
            Assert.Equal(#11/20/2026#, paga.DATAPAG.Value)
        Finally
            Limpar()
        End Try
    End Sub

    ' Closing routes (frmFinalizarRota): the chosen routes' invoices of the month are moved from the transition
    ' table into nf, the zero-value ones marked paid; another route stays where it is.
    <Fact>
    Public Sub FinalizarRotaMoveAsNotasDasRotasEscolhidas()
        Limpar()
        Try
            Dim repTrans As New repositorioNfTransicao
            ' Two rows on route 0101, one worth 0 and one worth 80, and a third on 0102 as the
            ' route that must be left alone.
            For Each n In {New With {.NUM = 990001, .ROTA = "0101", .VALOR = 0.0}, New With {.NUM = 990002, .ROTA = "0101", .VALOR = 80.0},
                           New With {.NUM = 990003, .ROTA = "0102", .VALOR = 0.0}}
                repTrans.Insert(New entidadeNfTransicao With {.NUMNF = n.NUM, .MESANO = "11/2026", .MESANO_REF = 202611, .ROTA = n.ROTA, .GRUPO = "B",
                                                              .ZONA = "099", .LIVRO = "01", .CONTA = CStr(n.NUM), .VALORLIQ = n.VALOR, .FLGST = "''"})
            Next
            ' One filter object drives the select, the update and the delete, so all three act on
            ' the same rows. The route is given with its own quotes, and the count of 2 shows
            ' route 0102 is excluded.
            Dim filtro As New entidadeNfTransicao With {.MESANO_REF = 202611, .ROTA = "'0101'", .ZONA = "", .LIVRO = "", .CONTA = "", .GRUPO = "B", .MICRO_GERACAO = 2}
            Assert.Equal(2, repTrans.Select_13(filtro).Count)

            ' With VALORLIQ 0 only the zero-value 990001 becomes P; 990002, worth 80, keeps a
            ' blank status, as the asserts further down check.
            filtro.FLGST = "P" : filtro.DATAPAG = #11/30/2026# : filtro.BANARREC = 952 : filtro.BANIDENT = "BAIXA AUTOMATICA - VALOR ZERO" : filtro.VALORLIQ = 0
            repTrans.Update(filtro)
            ' The copy into nf must come before the Delete. The reverse order would drop the rows
            ' before they reach nf.
            Call New repositorioNf().Insert_2(New entidadeNf With {.MESANO_REF = 202611, .ROTA = "'0101'", .ZONA = "", .GRUPO = "B", .MICRO_GERACAO = 2})
            repTrans.Delete(filtro)

            ' Expects exactly 990001 and 990002, in that order; 990003 is on the other route and
            ' must not arrive.
            Dim notas = New repositorioNf().Select(New entidadeNf With {.MESANO_REF = 202611, .ZONA = "099"})
            Assert.Equal({990001.0, 990002.0}, notas.Select(Function(n) n.NUMNF).ToArray())
            Assert.Equal("P", notas(0).FLGST)
            Assert.Equal("", notas(1).FLGST)
            ' Select_2 gives one row per route still in transition with its count: route 0102 with
            ' its single invoice.
            Dim rotas = repTrans.Select_2(New entidadeNfTransicao With {.MESANO = "11/2026"})
            Assert.Equal("0102", Assert.Single(rotas).ROTA)
            Assert.Equal(1, rotas(0).Qtde.Value)
        Finally
            Limpar()
        End Try
    End Sub
End Class
