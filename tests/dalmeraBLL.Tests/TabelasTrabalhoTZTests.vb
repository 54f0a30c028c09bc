' Exercises the report work tables through repositories that take their table name, or any SQL
' text, in the entity's TABLE property. Execute makes the table, Execute_1 clears one left over
' and is also the cleanup, and Execute_2 runs the text TABLE holds and returns a DataTable. Rows
' go in by position with no column list and are read back by column name, so the asserts catch any
' column that lands one place off. The same pattern covers the provisions and daily per-bank
' tables, the thirteen-month history built by repositorioTempHistFaturaA, and the NF3e history
' delete by list of sent invoices.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Xunit

' The report work tables the screens fill by position (INSERT ... VALUES with no column list) and read back by name,
' and the group A consumption history of an invoice.
Public Class TabelasTrabalhoTZTests

    ''' <summary>
    ''' For example, Valores(3, "1") gives "1, 1, 1"; it fills the runs of amounts the inserts below
    ''' need.
    ''' </summary>
    Private Shared Function Valores(quantos As Integer, valor As String) As String
        Return String.Join(", ", Enumerable.Repeat(valor, quantos))
    End Function

    <Fact>
    Public Sub RecebimentosTomamOsValoresNaOrdemQueARotinaDaTelaOsEscreve()
        ' A test-only name, so no table a screen uses is created or dropped.
        Dim tabela = "temp_recbtos_teste_tz2"
        Dim rep As New repositorioTempRecbtos, repItens As New repositorioTempRecbtosItens, repCI As New repositorioTempRecbtosItensContabilidade
        Dim ent As New entidadeTempRecbtos With {.TABLE = tabela}
        ' The items and accounting tables are named from the main table plus a suffix, so all
        ' three must be given the same base name.
        Dim itens As New entidadeTempRecbtosItens With {.TABLE = tabela & "_itens"}
        Dim ci As New entidadeTempRecbtosItensContabilidade With {.TABLE = tabela & "_itensContabilidade"}
        Try
            ' Clears leftovers from an earlier run before making the tables; Execute on a table
            ' that already exists is not relied on.
            rep.Execute_1(ent) : repItens.Execute_1(itens) : repCI.Execute_1(ci)
            rep.Execute(ent) : repItens.Execute(itens) : repCI.Execute(ci)
            ' As RelatorioPaisagemMontaTabelaRecebimentos writes them: type, pay date (or the zero date), class, tariff type, bank,
            ' invoice, 27 amounts, the note's total and the irrigation flag.
            ent.TABLE = "INSERT INTO " & tabela & " VALUES (1,'2024-05-10','1010','B1','1','123', 150, 80.5, " & Valores(24, "1") & ", 2.25, 99.9, 1)" &
                        ",(0,'0000-00-00','9010','B1','1','124', 10, 5, " & Valores(24, "0") & ", 0, 5, 0)"
            ' The second row has class 9010 and the zero date. It is there to be left out by the
            ' query below, whose date and LEFT(CLASSE, 1) = '1' conditions both exclude it, so
            ' NCONS is 1.
            rep.Execute_2(ent)
            itens.TABLE = "INSERT INTO " & tabela & "_itens VALUES ( 1,'2024-05-10','9040000001',12.5,'1','B1', '001', '01', '000123', '1010', 'ILUM PUBLICA', '05/2024', '1231')"
            repItens.Execute_2(itens)
            ci.TABLE = "INSERT INTO " & tabela & "_itensContabilidade VALUES ( 1,'9040000001','000000000','2024-05-10','ARREC 05/2024 - 001' ,'','ARREC. CLASSIFICADA',12.5,12.5,'R','1','1010','B1','001','01','000123','B1')"
            repCI.Execute_2(ci)

            ent.TABLE = "SELECT COUNT(*) NCONS, SUM(KWH_FAT) KWHF, SUM(CONSUMO) CONSUMO, SUM(TOTAL) TOTAL, SUM(SOMATORIA) SOMATORIA, MAX(NMBANCO) NMBANCO FROM " & tabela &
                        " WHERE datapag = '2024-05-10' AND LEFT(CLASSE, 1) = '1' AND LEFT(TA, 2) <> 'AL'"
            ' All sums come from the first row. KWH_FAT and CONSUMO are its first two amounts, 150
            ' and 80.5. TOTAL is its 27th amount, 2.25, and SOMATORIA is the note's total, 99.9. A
            ' value written one column off would break one of these.
            Dim linha = rep.Execute_2(ent).Rows(0)
            Assert.Equal(1L, CLng(linha("NCONS")))
            Assert.Equal(150D, CDec(linha("KWHF")))
            Assert.Equal(80.5D, CDec(linha("CONSUMO")))
            Assert.Equal(2.25D, CDec(linha("TOTAL")))
            Assert.Equal(99.9D, CDec(linha("SOMATORIA")))
            itens.TABLE = "SELECT * FROM " & tabela & "_itens"
            Dim item = repItens.Execute_2(itens).Rows(0)
            Assert.Equal("ILUM PUBLICA", item("NOME"))
            ' ID_BANCO is the fifth value of the items insert and NOME the eleventh, which checks
            ' the items' column order.
            Assert.Equal("1", item("ID_BANCO"))
            ' With a single row in the group, lote and REGSOC come back as that row's values,
            ' 'ARREC 05/2024 - 001' and 'R'.
            ci.TABLE = "SELECT sum(credito) as valor, idbanco, lote, HISTORICO, REGSOC FROM " & tabela & "_itensContabilidade WHERE TRIM(TA) = 'B1' AND data = '2024-05-10' GROUP BY idbanco"
            Dim lancamento = repCI.Execute_2(ci).Rows(0)
            Assert.Equal(12.5D, CDec(lancamento("valor")))
            Assert.Equal("ARREC 05/2024 - 001", lancamento("lote"))
            Assert.Equal("R", lancamento("REGSOC"))
        Finally
            ' TABLE still holds the last SELECT text, so each entity gets its table name back
            ' before Execute_1 can remove the tables.
            ent.TABLE = tabela : itens.TABLE = tabela & "_itens" : ci.TABLE = tabela & "_itensContabilidade"
            rep.Execute_1(ent) : repItens.Execute_1(itens) : repCI.Execute_1(ci)
        End Try
    End Sub

    ' The statement goes in TABLE, as the screens put it.
    Private Shared Function Sql(Of T)(rep As repositorioTabelaTrabalho(Of T), ent As T, texto As String) As DataTable
        ' T has no constraint, so TABLE is set by name at run time; an entity without a settable
        ' TABLE fails here.
        CallByName(ent, "TABLE", CallType.Let, texto)
        Return rep.Execute_2(ent)
    End Function

    <Fact>
    Public Sub ProvisaoTomaOsSeusValoresSemAColunaDaIrrigacao()
        Dim rep As New repositorioTempRecbtos, repItens As New repositorioTempRecbtosItens
        Try
            ' No earlier clearing here: the Finally drops both tables with IF EXISTS, so a failed
            ' run leaves none behind.
            rep.Execute(New entidadeTempRecbtos With {.TABLE = "temp_pdd_teste_tz2"})
            repItens.Execute(New entidadeTempRecbtosItens With {.TABLE = "temp_pdd_teste_tz2_itens"})
            ' As RelatorioPaisagemMontaTabela writes them for the provisions report: six texts and 28 amounts; items of four values.
            Sql(rep, New entidadeTempRecbtos, "INSERT INTO temp_pdd_teste_tz2 VALUES (0,'2024-05-31','1010','B1','1','N', " & Valores(27, "1") & ", 40)")
            Sql(repItens, New entidadeTempRecbtosItens, "INSERT INTO temp_pdd_teste_tz2_itens VALUES ( 0,'2024-05-31','9080000001',7.5)")
            ' TOTAL is the 27th amount, 1. SOMATORIA gets the 28th value, 40, because this table
            ' has no irrigation column after it, unlike the receipts table.
            Dim linha = Sql(rep, New entidadeTempRecbtos, "SELECT SUM(TOTAL) TOTAL, SUM(SOMATORIA) SOMATORIA FROM temp_pdd_teste_tz2").Rows(0)
            Assert.Equal(1D, CDec(linha("TOTAL")))
            Assert.Equal(40D, CDec(linha("SOMATORIA")))
            ' The MID filter matches the '9080' prefix of the code inserted just above.
            Assert.Equal(7.5D, CDec(Sql(repItens, New entidadeTempRecbtosItens, "SELECT SUM(valor) AS valor FROM temp_pdd_teste_tz2_itens WHERE MID(codigo, 1, 4) = '9080'").Rows(0)("valor")))
        Finally
            repositorioBase.Executar("DROP TABLE IF EXISTS temp_pdd_teste_tz2, temp_pdd_teste_tz2_itens")
        End Try
    End Sub

    <Fact>
    Public Sub RecebimentoDiarioPorBancoTomaOsValoresEntreAspasDaTela()
        Dim rep As New repositorioTempRecbtosDiaBanco
        Try
            ' Both tables are made before any insert. The Finally drops them with IF EXISTS.
            rep.Execute(New entidadeTempRecbtosDiaBanco With {.TABLE = "temp_recbtos_dia_banco_tz2"})
            Call New repositorioTempRecbtosDiaBancoItens().Execute(New entidadeTempRecbtosDiaBancoItens With {.TABLE = "temp_recbtos_dia_banco_tz2_itens"})
            ' As FrmRelRecebDiaBanco writes them: pay date, bank, bank name, then ten amounts ending with the total.
            Sql(rep, New entidadeTempRecbtosDiaBanco, "INSERT INTO temp_recbtos_dia_banco_tz2 VALUES (""2024-05-10"",1,""BANCO UM"",""0.5"",""100.25"",0,0,""3"",""4"",""5"",""6"",""0"",""118.75"")")
            ' The items row goes through the main table's repository. Execute_2 runs whatever text
            ' TABLE holds, whichever table that text names.
            Sql(rep, New entidadeTempRecbtosDiaBanco, "INSERT INTO temp_recbtos_dia_banco_tz2_itens VALUES ( ""9040000001"",""12.5"")")
            ' The amounts were written as quoted text and are summed as numbers. CONSUMO 100.25 is
            ' the second amount, ENCARGOS 3 the fifth and TOTAL 118.75 the last.
            Dim linha = Sql(rep, New entidadeTempRecbtosDiaBanco, "SELECT DATAPAG, NMBANCO, SUM(CONSUMO) AS CONSUMO, SUM(ENCARGOS) AS ENCARGOS, SUM(TOTAL) AS TOTAL FROM temp_recbtos_dia_banco_tz2 GROUP BY DATAPAG, BANCO").Rows(0)
            Assert.Equal(New Date(2024, 5, 10), CDate(linha("DATAPAG")))
            Assert.Equal("BANCO UM", linha("NMBANCO"))
            Assert.Equal(100.25D, CDec(linha("CONSUMO")))
            Assert.Equal(3D, CDec(linha("ENCARGOS")))
            Assert.Equal(118.75D, CDec(linha("TOTAL")))
        Finally
            repositorioBase.Executar("DROP TABLE IF EXISTS temp_recbtos_dia_banco_tz2, temp_recbtos_dia_banco_tz2_itens")
        End Try
    End Sub

    <Fact>
    Public Sub HistoricoDaFaturaTrazOsTrezeUltimosMesesDaContaSemAsCanceladas()
        ' Clears zone 096 and this machine's history before seeding, since fifteen invoices of
        ' that zone are inserted.
        repositorioBase.Executar("DELETE FROM `nf` WHERE `zona` = '096'")
        repositorioBase.Executar("DELETE FROM `temp_hist_fatura_a` WHERE `nomemaquina` = 'TESTE_TZ2'")
        Try
            ' Fifteen months of the account, 01/2023 to 03/2024; 02/2024 cancelled; 03/2024 after the invoice's month.
            For i = 0 To 14
                ' i = 0 gives 01/2023 and i = 14 gives 03/2024. i = 12 is 01/2024, the invoice the
                ' history is built for, and i = 13 is the cancelled 02/2024.
                Dim mes = New Date(2023, 1, 1).AddMonths(i)
                ' Worked for i = 12: the items give 22,5 and 212 for codes 0302010010 and
                ' 0302010011, VALORTOT is 112, and the reading dates are 30 days apart. These are
                ' the pconsp1, pconsfp1, valor1 and dias1 asserted below.
                repositorioBase.Inserir("nf", New With {.NUMNF = 960000 + i, .ZONA = "096", .LIVRO = "01", .CONTA = "000001", .MESANO = mes.ToString("MM/yyyy"),
                                                        .ANOMES_FAT = CInt(mes.ToString("yyyyMM")), .FLGST = If(i = 13, "C", "P"), .VALORTOT = 100 + i,
                                                        .DATALEITANT = mes.AddDays(-30), .DATALEIT = mes,
                                                        .ITENSSERV = "0302010009?1$;0302010010?" & (10 + i) & ",5$;0302010011?" & (200 + i) & "$;0302010022?3$;"})
            Next
            ' The parameters ride in the MESANO fields: the invoice's month, then zone, book,
            ' account, the source table name and the machine name the row is stored under.
            Call New repositorioTempHistFaturaA().Execute(New entidadeTempHistFaturaA With {.NUMNF = 960012, .MESANO1 = "01/2024", .MESANO2 = "096", .MESANO3 = "01",
                                                                                             .MESANO4 = "000001", .MESANO5 = "nf", .MESANO6 = "TESTE_TZ2"})
            ' Read back by the machine name passed as MESANO6. Rows(0) throws if Execute wrote
            ' nothing for it.
            Dim linha = New repositorioTempHistFaturaA().Select(New entidadeTempHistFaturaA With {.NOMEMAQUINA = "TESTE_TZ2"}).Rows(0)
            Assert.Equal(960012L, CLng(linha("numnf")))
            Assert.Equal("01/2024", linha("mesano1"))
            ' mesano1 is the invoice's own month and mesano13 twelve months before it, 01/2023.
            Assert.Equal("01/2023", linha("mesano13"))
            Assert.Equal(22.5D, CDec(linha("pconsp1")))
            Assert.Equal(212D, CDec(linha("pconsfp1")))
            Assert.Equal(3D, CDec(linha("pdulp1")))
            Assert.Equal(0D, CDec(linha("pdemp1")))
            Assert.Equal(112D, CDec(linha("valor1")))
            Assert.Equal(30, CInt(linha("dias1")))
        Finally
            repositorioBase.Executar("DELETE FROM `nf` WHERE `zona` = '096'")
            repositorioBase.Executar("DELETE FROM `temp_hist_fatura_a` WHERE `nomemaquina` = 'TESTE_TZ2'")
        End Try
    End Sub

    <Fact>
    Public Sub HistoricoDaNF3eApagaSoAsFaturasAindaNaoEnviadas()
        repositorioBase.Executar("DELETE FROM `temp_hist_fatura_nf3e_a` WHERE `nomemaquina` = 'TESTE_TZ2'")
        Try
            ' Three rows of this machine; the delete below keeps the numbers in its list.
            For Each numnf In {961001, 961002, 961003}
                repositorioBase.Inserir("temp_hist_fatura_nf3e_a", New With {.NUMNF = numnf, .NOMEMAQUINA = "TESTE_TZ2"})
            Next
            Dim rep As New repositorioTempHistFaturaNF3EA
            ' 961002 is not in the sent list, so it is the one removed.
            rep.Delete(New entidadeTempHistFaturaNF3EA With {.LISTENVIADONF3E = "961001,961003"})
            ' Reads the whole table, not only this machine's rows, so the assert also checks the
            ' delete left nothing else behind.
            Dim ficaram = repositorioBase.ConsultarTabela("SELECT `numnf` FROM `temp_hist_fatura_nf3e_a` ORDER BY `numnf`", Nothing)
            Assert.Equal({961001L, 961003L}, ficaram.Rows.Cast(Of DataRow).Select(Function(r) CLng(r("numnf"))).ToArray())
            ' With none sent, the screen passes an empty list: every row goes.
            rep.Delete(New entidadeTempHistFaturaNF3EA With {.LISTENVIADONF3E = ""})
            ' An empty list removes every row.
            Assert.Equal(0, repositorioBase.ConsultarTabela("SELECT `numnf` FROM `temp_hist_fatura_nf3e_a`", Nothing).Rows.Count)
        Finally
            repositorioBase.Executar("DELETE FROM `temp_hist_fatura_nf3e_a` WHERE `nomemaquina` = 'TESTE_TZ2'")
        End Try
    End Sub
End Class
