Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The invoices of a route not yet closed (`nftransicao`, the columns of `nf`). Closing a route (frmFinalizarRota)
    ''' marks the zero-value ones paid, copies them into `nf` (repositorioNf.Insert_2) and deletes them here, all over the
    ''' same filter (repositorioNf.FiltroRota). The lists join unit, consumer, class and PIX (`nftransicaopix`) as in
    ''' repositorioNf, with callers' conditions in TA.
    ''' </summary>
    Public Class repositorioNfTransicao
        Inherits repositorioBase

        Private Shared Function Notas(onde As String, Optional ordem As String = repositorioNf.OrdemNotas, Optional parametros As Object = Nothing) As List(Of entidadeNfTransicao)
            Return repositorioNf.Notas(Of entidadeNfTransicao)("nftransicao", "nftransicaopix", onde, ordem, parametros)
        End Function

        Private Shared Function FiltroRota(obj As entidadeNfTransicao) As String
            Return repositorioNf.FiltroRota(obj.ROTA, obj.ZONA, obj.GRUPO, obj.MICRO_GERACAO)
        End Function

        ''' <summary>The values of the set fields, FLGST given as SQL text ("''") written as its value.</summary>
        Private Shared Function Campos(obj As entidadeNfTransicao) As IDictionary(Of String, Object)
            Dim valores = CamposDefinidos(obj).ToDictionary(Function(c) c.Key, Function(c) c.Value)
            If valores.ContainsKey("FLGST") Then valores("FLGST") = Convert.ToString(valores("FLGST")).Trim("'"c)
            Return valores
        End Function

        ' ---------------------------------------------------------------- reads

        ''' <summary>One row, one column: how many invoices match the set fields (closing the month sets MESANO).</summary>
        Public Function SelectCount(obj As entidadeNfTransicao) As DataTable
            Return Contar("nftransicao", obj)
        End Function

        ''' <summary>How many invoices are numbered NUMNF in the month MESANO (a free number has none).</summary>
        Public Function SelectCount_1(obj As entidadeNfTransicao) As DataTable
            Return Contar("nftransicao", New With {obj.NUMNF, obj.MESANO})
        End Function

        ''' <summary>The invoices numbered NUMNF in the reference month MESANO_REF.</summary>
        Public Function SelectCount_2(obj As entidadeNfTransicao) As DataTable
            Return ConsultarTabela("SELECT `numnf` FROM `nftransicao` WHERE `numnf` = @NUMNF AND `mesano_ref` = @MESANO_REF", New With {obj.NUMNF, obj.MESANO_REF})
        End Function

        ''' <summary>The routes of the month MESANO: ROTA, its group in TA and its invoice count in Qtde.</summary>
        Public Function Select_2(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return Consultar(Of entidadeNfTransicao)("SELECT `rota` AS `ROTA`, MAX(`grupo`) AS `TA`, COUNT(*) AS `Qtde` FROM `nftransicao` WHERE `mesano` = @MESANO" &
                                                     " GROUP BY `rota` ORDER BY `rota`", New With {obj.MESANO})
        End Function

        ''' <summary>The invoices that closing the routes of the filter moves (the summary's count).</summary>
        Public Function Select_3(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return Consultar(Of entidadeNfTransicao)("SELECT * FROM `nftransicao`" & FiltroRota(obj) & " ORDER BY `rota`, `numnf`", obj)
        End Function

        ''' <summary>The invoices of the filter, one by one (their cut-off notices and e-mails).</summary>
        Public Function Select_13(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return Select_3(obj)
        End Function

        ''' <summary>The due dates and tariffs of the month's invoices of the group (AGENCIA: the operator for FATURA_COMPLEMENTAR).</summary>
        Public Function Select_4(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return Consultar(Of entidadeNfTransicao)("SELECT DISTINCT `datavenc`, `ta` FROM `nftransicao` WHERE `mesano` = @MESANO AND `grupo` = @GRUPO" &
                                                     " AND `fatura_complementar`" & Operador(obj.AGENCIA) & "@FATURA_COMPLEMENTAR ORDER BY `datavenc`, `ta`",
                                                     New With {obj.MESANO, obj.GRUPO, obj.FATURA_COMPLEMENTAR})
        End Function

        ''' <summary>The routes of the month's invoices of the group (AGENCIA: the operator for FATURA_COMPLEMENTAR).</summary>
        Public Function Select_12(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return Consultar(Of entidadeNfTransicao)("SELECT DISTINCT `rota` FROM `nftransicao` WHERE `mesano` = @MESANO AND `grupo` = @GRUPO" &
                                                     " AND `fatura_complementar`" & Operador(obj.AGENCIA) & "@FATURA_COMPLEMENTAR ORDER BY `rota`",
                                                     New With {obj.MESANO, obj.GRUPO, obj.FATURA_COMPLEMENTAR})
        End Function

        Private Shared Function Operador(texto As String) As String
            Dim op = If(texto, "=").Trim()
            Return If({"=", ">", "<", ">=", "<=", "<>"}.Contains(op), " " & op & " ", " = ")
        End Function

        ''' <summary>The unit's invoices of the month MESANO (their tariff, class and items).</summary>
        Public Function Select_5(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return Selecionar(Of entidadeNfTransicao)("nftransicao", New With {obj.CONS_ID, obj.UNID_ID, obj.MESANO})
        End Function

        ''' <summary>The account's invoice of the month MESANO (an extra invoice already issued keeps its number).</summary>
        Public Function Select_6(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return Selecionar(Of entidadeNfTransicao)("nftransicao", New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.MESANO, obj.CONS_ID, obj.UNID_ID})
        End Function

        ''' <summary>The unit's invoice of the group for the billing month, a DataTable of nftransicao's columns.</summary>
        Public Function Select_7(obj As entidadeNfTransicao) As DataTable
            Return ConsultarTabela("SELECT * FROM `nftransicao` WHERE `fatura_complementar` = @FATURA_COMPLEMENTAR AND `grupo` = @GRUPO AND `cons_id` = @CONS_ID" &
                                   " AND `unid_id` = @UNID_ID AND `anomes_fat` = @ANOMES_FAT",
                                   New With {obj.FATURA_COMPLEMENTAR, obj.GRUPO, obj.CONS_ID, obj.UNID_ID, obj.ANOMES_FAT})
        End Function

        ''' <summary>The unit's group B invoice header of the month (FATURA_FINAL), to reuse its number.</summary>
        Public Function Select_8(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return Selecionar(Of entidadeNfTransicao)("nftransicao", New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.MESANO, obj.CONS_ID, obj.UNID_ID, obj.GRUPO, obj.FATURA_FINAL})
        End Function

        ''' <summary>The account's final invoice of the month (FATURA_FINAL) of the group.</summary>
        Public Function Select_9_1(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return Selecionar(Of entidadeNfTransicao)("nftransicao", New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.MESANO, obj.GRUPO, obj.FATURA_FINAL}, "ORDER BY `numnf`")
        End Function

        ''' <summary>Column `difdias`: the days between the invoice's previous and current readings.</summary>
        Public Function Select_10(obj As entidadeNfTransicao) As DataTable
            Return ConsultarTabela("SELECT DATEDIFF(`dataleit`, `dataleitant`) AS `difdias` FROM `nftransicao` WHERE `numnf` = @NUMNF AND `mesano_ref` = @MESANO_REF",
                                   New With {obj.NUMNF, obj.MESANO_REF})
        End Function

        ''' <summary>The closing report's invoices (see repositorioNf.SelectOthersTables_2).</summary>
        Public Function SelectOthersTables(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Dim onde As String = " AND FATURAS.`mesano_ref` BETWEEN @MESANOINI AND @MESANOFIM AND FATURAS.`fatura_complementar` = @FATURA_COMPLEMENTAR"
            If Not String.IsNullOrEmpty(obj.GRUPO) Then onde &= " AND FATURAS.`grupo` = @GRUPO"
            If obj.ROTAINI.HasValue AndAlso obj.ROTAFIM.HasValue Then onde &= " AND CAST(FATURAS.`rota` AS UNSIGNED) BETWEEN @ROTAINI AND @ROTAFIM"
            If Not String.IsNullOrWhiteSpace(obj.REGIAO) Then onde &= " AND UC_FATURAMENTO.`regiao` = @REGIAO"
            If obj.MICRO_GERACAO.HasValue Then onde &= " AND IFNULL(FATURAS.`micro_geracao`, 0) = @MICRO_GERACAO"
            If obj.MICRO_GERACAO_DISTRIBUIDA.HasValue Then onde &= " AND IFNULL(FATURAS.`micro_geracao_distribuida`, 0) = @MICRO_GERACAO_DISTRIBUIDA"
            If obj.MICRO_GERACAO_CONVENIO_SEFAZ.HasValue Then onde &= " AND IFNULL(FATURAS.`micro_geracao_convenio_sefaz`, 0) = @MICRO_GERACAO_CONVENIO_SEFAZ"
            Return Notas(onde & " " & obj.FLGMEDFAT, " ORDER BY FATURAS.`mesano_ref`, FATURAS.`rota`, FATURAS.`numnf`", obj)
        End Function

        ''' <summary>Invoices (group A callers) with unit, consumer, class and PIX; TA holds the conditions.</summary>
        Public Function SelectOthersTables_2(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return Notas(obj.TA)
        End Function

        ''' <summary>Invoices (group B callers) with unit, consumer, class and PIX; TA holds the conditions.</summary>
        Public Function SelectOthersTables_3(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return Notas(obj.TA)
        End Function

        ''' <summary>The reading dates of the invoices of the months MESANOINI..MESANOFIM.</summary>
        Public Function SelectOthersTables_4(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return Consultar(Of entidadeNfTransicao)("SELECT DISTINCT `dataleit` FROM `nftransicao` WHERE `mesano_ref` BETWEEN @MESANOINI AND @MESANOFIM" &
                                                     " AND `dataleit` IS NOT NULL ORDER BY `dataleit`", New With {obj.MESANOINI, obj.MESANOFIM})
        End Function

        ''' <summary>Columns CONSUMIDOR_EMAIL, CONSUMIDOR_NOME, FATURAS_MESANO, FATURAS_ROTA of the invoice NUMNF of MESANO.</summary>
        Public Function SelectOthersTables_5(obj As entidadeNfTransicao) As DataTable
            Return ConsultarTabela("SELECT CONSUM.`email` AS `CONSUMIDOR_EMAIL`, CONSUM.`nome` AS `CONSUMIDOR_NOME`, FATURAS.`mesano` AS `FATURAS_MESANO`," &
                                   " FATURAS.`rota` AS `FATURAS_ROTA` FROM `nftransicao` FATURAS LEFT JOIN `consum` CONSUM ON CONSUM.`consreg` = FATURAS.`cons_id`" &
                                   " WHERE FATURAS.`numnf` = @NUMNF AND FATURAS.`mesano` = @MESANO", New With {obj.NUMNF, obj.MESANO})
        End Function

        ' ---------------------------------------------------------------- writes

        Public Sub Insert(obj As entidadeNfTransicao)
            Inserir("nftransicao", Campos(obj))
        End Sub

        ''' <summary>A group B invoice header (the billing analysis on the form).</summary>
        Public Sub Insert_1(obj As entidadeNfTransicao)
            Inserir("nftransicao", Campos(obj))
        End Sub

        ''' <summary>Closing routes: the zero-value invoices of the filter marked paid (FLGST, DATAPAG, BANARREC, BANIDENT).</summary>
        Public Sub Update(obj As entidadeNfTransicao)
            Executar("UPDATE `nftransicao` SET `flgst` = @FLGST, `datapag` = @DATAPAG, `banarrec` = @BANARREC, `banident` = @BANIDENT" &
                     FiltroRota(obj) & " AND IFNULL(`valorliq`, 0) = 0", obj)
        End Sub

        ''' <summary>The unit's invoice of the month MESANO gains the items in ITENSSERV (the tariff composition).</summary>
        Public Sub Update_1(obj As entidadeNfTransicao)
            Executar("UPDATE `nftransicao` SET `itensserv` = CONCAT(IFNULL(`itensserv`, ''), @ITENSSERV) WHERE `cons_id` = @CONS_ID AND `unid_id` = @UNID_ID AND `mesano` = @MESANO",
                     New With {obj.ITENSSERV, obj.CONS_ID, obj.UNID_ID, obj.MESANO})
        End Sub

        ''' <summary>Every set field of the invoice NUMNF of MESANO.</summary>
        Public Sub Update_2(obj As entidadeNfTransicao)
            Atualizar("nftransicao", Campos(obj), "NUMNF", "MESANO")
        End Sub

        ''' <summary>The class CODCLAS of the invoice NUMNF of MESANO.</summary>
        Public Sub Update_3(obj As entidadeNfTransicao)
            Executar("UPDATE `nftransicao` SET `codclas` = @CODCLAS WHERE `numnf` = @NUMNF AND `mesano` = @MESANO", New With {obj.CODCLAS, obj.NUMNF, obj.MESANO})
        End Sub

        ''' <summary>Every set field of the invoice NUMNF of MESANO.</summary>
        Public Sub Update_4(obj As entidadeNfTransicao)
            Atualizar("nftransicao", Campos(obj), "NUMNF", "MESANO")
        End Sub

        ''' <summary>The header found by Select_8, rewritten: every set field of the invoice NUMNF of MESANO_REF.</summary>
        Public Sub Update_5(obj As entidadeNfTransicao)
            Atualizar("nftransicao", Campos(obj), "NUMNF", "MESANO_REF")
        End Sub

        ''' <summary>The billed values: items, amounts, status, days and barcode of the invoice NUMNF of MESANO_REF.</summary>
        Public Sub Update_7(obj As entidadeNfTransicao)
            Executar("UPDATE `nftransicao` SET `itensserv` = @ITENSSERV, `itensimp` = @ITENSIMP, `valortot` = @VALORTOT, `valorliq` = @VALORLIQ, `flgst` = @FLGST," &
                     " `dias` = @DIAS, `codbarra` = @CODBARRA, `dvcodbarra` = @DVCODBARRA, `codhash` = @CODHASH, `codbarra_imagem` = @CODBARRA_IMAGEM" &
                     " WHERE `numnf` = @NUMNF AND `mesano_ref` = @MESANO_REF",
                     New With {obj.ITENSSERV, obj.ITENSIMP, obj.VALORTOT, obj.VALORLIQ, obj.FLGST, obj.DIAS, obj.CODBARRA, obj.DVCODBARRA, obj.CODHASH,
                               obj.CODBARRA_IMAGEM, obj.NUMNF, obj.MESANO_REF})
        End Sub

        Public Sub Update_CodBarras(obj As entidadeNfTransicao)
            Executar("UPDATE `nftransicao` SET `codbarra` = @CODBARRA, `dvcodbarra` = @DVCODBARRA, `codbarra_imagem` = @CODBARRA_IMAGEM WHERE `numnf` = @NUMNF AND `mesano_ref` = @MESANO_REF",
                     New With {obj.CODBARRA, obj.DVCODBARRA, obj.CODBARRA_IMAGEM, obj.NUMNF, obj.MESANO_REF})
        End Sub

        ''' <summary>The invoice NUMNF of MESANO and ANOMES_FAT was issued on the reading app (mobile).</summary>
        Public Sub UpdateMobile(obj As entidadeNfTransicao)
            Executar("UPDATE `nftransicao` SET `mobile` = 1 WHERE `numnf` = @NUMNF AND `mesano` = @MESANO AND `anomes_fat` = @ANOMES_FAT",
                     New With {obj.NUMNF, obj.MESANO, obj.ANOMES_FAT})
        End Sub

        ''' <summary>Closing routes: the invoices of the filter, already copied into `nf`, leave the transition table.</summary>
        Public Sub Delete(obj As entidadeNfTransicao)
            Executar("DELETE FROM `nftransicao`" & FiltroRota(obj), obj)
        End Sub
    End Class
End Namespace
