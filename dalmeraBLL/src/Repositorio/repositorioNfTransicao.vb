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

        ' ---------------------------------------------------------------- reads

        ''' <summary>One row, one column: how many invoices match the set fields (closing the month sets MESANO).</summary>
        Public Function SelectCount(obj As entidadeNfTransicao) As DataTable
            Return Contar("nftransicao", repositorioNf.Filtro(obj))
        End Function

        ''' <summary>How many invoices are numbered NUMNF in the month MESANO (a free number has none).</summary>
        Public Function SelectCount_1(obj As entidadeNfTransicao) As DataTable
            Return Contar("nftransicao", New With {obj.NUMNF, obj.MESANO})
        End Function

        ''' <summary>The invoices numbered NUMNF in the reference month MESANO_REF.</summary>
        Public Function SelectCount_2(obj As entidadeNfTransicao) As DataTable
            Return repositorioNf.Numero("nftransicao", obj)
        End Function

        ''' <summary>The routes of the month MESANO: ROTA, its group in TA and its invoice count in Qtde.</summary>
        Public Function Select_2(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return Consultar(Of entidadeNfTransicao)("SELECT `rota` AS `ROTA`, MAX(`grupo`) AS `TA`, COUNT(*) AS `Qtde` FROM `nftransicao` WHERE `mesano` = @MESANO" &
                                                     " GROUP BY `rota` ORDER BY `rota`", New With {obj.MESANO})
        End Function

        ''' <summary>The invoices that closing the routes of the filter moves (the summary's count).</summary>
        Public Function Select_3(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return Consultar(Of entidadeNfTransicao)("SELECT * FROM `nftransicao`" & repositorioNf.FiltroRota(obj) & " ORDER BY `rota`, `numnf`", obj)
        End Function

        ''' <summary>The invoices of the filter, one by one (their cut-off notices and e-mails).</summary>
        Public Function Select_13(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return Select_3(obj)
        End Function

        ''' <summary>The due dates and tariffs of the month's invoices of the group (AGENCIA: the operator for FATURA_COMPLEMENTAR).</summary>
        Public Function Select_4(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return repositorioNf.DoMes(Of entidadeNfTransicao)("nftransicao", "`datavenc`, `ta`", obj)
        End Function

        ''' <summary>The routes of the month's invoices of the group (AGENCIA: the operator for FATURA_COMPLEMENTAR).</summary>
        Public Function Select_12(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return repositorioNf.DoMes(Of entidadeNfTransicao)("nftransicao", "`rota`", obj)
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
            Return repositorioNf.FaturaDoMes("nftransicao", obj)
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
            Return repositorioNf.DiferencaDias("nftransicao", obj)
        End Function

        ''' <summary>The closing report's invoices (see repositorioNf.SelectOthersTables_2).</summary>
        Public Function SelectOthersTables(obj As entidadeNfTransicao) As List(Of entidadeNfTransicao)
            Return repositorioNf.Fechamento(Of entidadeNfTransicao)("nftransicao", "nftransicaopix", obj)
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
            Return repositorioNf.DatasLeitura(Of entidadeNfTransicao)("nftransicao", obj)
        End Function

        ''' <summary>Columns CONSUMIDOR_EMAIL, CONSUMIDOR_NOME, FATURAS_MESANO, FATURAS_ROTA of the invoice NUMNF of MESANO.</summary>
        Public Function SelectOthersTables_5(obj As entidadeNfTransicao) As DataTable
            Return repositorioNf.Contribuinte("nftransicao", obj)
        End Function

        ' ---------------------------------------------------------------- writes

        Public Sub Insert(obj As entidadeNfTransicao)
            Inserir("nftransicao", repositorioNf.Campos(obj))
        End Sub

        ''' <summary>A group B invoice header (the billing analysis on the form).</summary>
        Public Sub Insert_1(obj As entidadeNfTransicao)
            Inserir("nftransicao", repositorioNf.Campos(obj))
        End Sub

        ''' <summary>Closing routes: the zero-value invoices of the filter marked paid (FLGST, DATAPAG, BANARREC, BANIDENT).</summary>
        Public Sub Update(obj As entidadeNfTransicao)
            Executar("UPDATE `nftransicao` SET `flgst` = @FLGST, `datapag` = @DATAPAG, `banarrec` = @BANARREC, `banident` = @BANIDENT" &
                     repositorioNf.FiltroRota(obj) & " AND IFNULL(`valorliq`, 0) = 0", obj)
        End Sub

        ''' <summary>The unit's invoice of the month MESANO gains the items in ITENSSERV (the tariff composition).</summary>
        Public Sub Update_1(obj As entidadeNfTransicao)
            Executar("UPDATE `nftransicao` SET `itensserv` = CONCAT(IFNULL(`itensserv`, ''), @ITENSSERV) WHERE `cons_id` = @CONS_ID AND `unid_id` = @UNID_ID AND `mesano` = @MESANO",
                     New With {obj.ITENSSERV, obj.CONS_ID, obj.UNID_ID, obj.MESANO})
        End Sub

        ''' <summary>Every set field of the invoice NUMNF of MESANO.</summary>
        Public Sub Update_2(obj As entidadeNfTransicao)
            Atualizar("nftransicao", repositorioNf.Campos(obj), "NUMNF", "MESANO")
        End Sub

        ''' <summary>The class CODCLAS of the invoice NUMNF of MESANO.</summary>
        Public Sub Update_3(obj As entidadeNfTransicao)
            Executar("UPDATE `nftransicao` SET `codclas` = @CODCLAS WHERE `numnf` = @NUMNF AND `mesano` = @MESANO", New With {obj.CODCLAS, obj.NUMNF, obj.MESANO})
        End Sub

        ''' <summary>Every set field of the invoice NUMNF of MESANO.</summary>
        Public Sub Update_4(obj As entidadeNfTransicao)
            Atualizar("nftransicao", repositorioNf.Campos(obj), "NUMNF", "MESANO")
        End Sub

        ''' <summary>The header found by Select_8, rewritten: every set field of the invoice NUMNF of MESANO_REF.</summary>
        Public Sub Update_5(obj As entidadeNfTransicao)
            Atualizar("nftransicao", repositorioNf.Campos(obj), "NUMNF", "MESANO_REF")
        End Sub

        ''' <summary>The billed values: items, amounts, status, days and barcode of the invoice NUMNF of MESANO_REF.</summary>
        Public Sub Update_7(obj As entidadeNfTransicao)
            repositorioNf.GravarFaturados("nftransicao", obj)
        End Sub

        Public Sub Update_CodBarras(obj As entidadeNfTransicao)
            repositorioNf.GravarCodBarras("nftransicao", obj)
        End Sub

        ''' <summary>The invoice NUMNF of MESANO and ANOMES_FAT was issued on the reading app (mobile).</summary>
        Public Sub UpdateMobile(obj As entidadeNfTransicao)
            Executar("UPDATE `nftransicao` SET `mobile` = 1 WHERE `numnf` = @NUMNF AND `mesano` = @MESANO AND `anomes_fat` = @ANOMES_FAT",
                     New With {obj.NUMNF, obj.MESANO, obj.ANOMES_FAT})
        End Sub

        ''' <summary>Closing routes: the invoices of the filter, already copied into `nf`, leave the transition table.</summary>
        Public Sub Delete(obj As entidadeNfTransicao)
            Executar("DELETE FROM `nftransicao`" & repositorioNf.FiltroRota(obj), obj)
        End Sub
    End Class
End Namespace
