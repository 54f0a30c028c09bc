' Builds the charge lines of a bill on the grid_fatura grid and reads values back from a bill that
' was already processed. All database work is SQL text put in QUERY_NAME and run by
' repositorioAtualizaBancoDados.Consultar. The two Busca methods load at most one
' non-complementary row of nf for a reference period and account, and return its item values
' through ByRef parameters. Each Cobrar method reads one table (installments, surcharges,
' agreements or fees), appends one grid row per charge, and adds to the caller's running total and
' exempt amount. The caller owns row_grid, and each method advances it, so rows stack in call
' order. Each query method discards any exception, so a failure leaves the totals and grid as far
' as they got.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports GemBox.Spreadsheet
Imports System.Data.SqlClient
Imports dalmera.BLL.DalmeRa_DBDataSetTableAdapters
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

    ' Procura as demandas em nota ja processada
    '   alngReferencia: periodo pesquisado (ano/mes)
    Private Sub BuscaDemandasDescProv(ByVal astrZona As String,
                                      ByVal astrLivro As String,
                                      ByVal astrConta As String,
                                      ByVal alngConsId As Integer,
                                      ByVal alngUnidId As Integer,
                                      ByRef adblDemP As Double, ByRef adblDemFP As Double,
                                      ByVal alngReferencia As Integer,
                                      ByRef adblDemP_ant As Double,
                                      ByRef ldblDemandaMedidaPonta As Double,
                                      ByRef ldblDemandaMedidaForaPonta As Double,
                                      ByRef adblTarifaDemP_ant As Double,
                                      ByRef adblTarifaDemFP_ant As Double,
                                      ByRef adblLivreVerde As Double,
                                      ByRef adblDifDem_FP_ant As Double)

        ' Outputs are written only when a matching nf row exists. With no row, or with an
        ' exception before the loop, every ByRef argument keeps the value the caller passed in.
        Dim lstrItensServ As String
        Dim lstrQuery As String

        Dim ds00 As DataSet
        Dim dt00 As DataTable
        Dim dr00 As DataRow

        Dim entTmp01 = New entidadeAtualizaBancoDados
        Dim repTmp01 = New repositorioAtualizaBancoDados

        '
        '--- Verifica se existe e, se sim, retorna demandas
        '
        Try

            '...itensserv ja cobrado no mes ref
            lstrQuery = "SELECT * "
            lstrQuery += " FROM `nf`"
            ' mesano_ref is compared as a number, so the reference goes in unquoted. zona, livro
            ' and conta are quoted text escaped by EscapaSql.
            lstrQuery += " WHERE `mesano_ref` = " & alngReferencia & " "
            lstrQuery += "   AND zona = '" & EscapaSql(astrZona) & "' "
            lstrQuery += "   AND livro = '" & EscapaSql(astrLivro) & "' "
            lstrQuery += "   AND conta = '" & EscapaSql(astrConta) & "' "
            ' An id of zero or less drops the cons_id or unid_id filter, so any consumer or unit
            ' on the account can match.
            If alngConsId > 0 Then
                lstrQuery += "   AND cons_id = " & alngConsId & " "
            End If
            If alngUnidId > 0 Then
                lstrQuery += "   AND unid_id = " & alngUnidId & " "
            End If
            ' Complementary bills are excluded, and LIMIT 0, 1 returns at most one row, so the
            ' loop below runs zero or one time.
            lstrQuery += "   AND `fatura_complementar` = 0"
            lstrQuery += " LIMIT 0, 1"
            entTmp01.QUERY_NAME = lstrQuery
            dt00 = repTmp01.Consultar(entTmp01)

            If dt00.Rows.Count() <> 0 Then

                For Each dr00 In dt00.Rows

                    ' A null itensserv becomes an empty string, so BuscaValorItem always receives
                    ' text.
                    lstrItensServ = IIf(IsDBNull(dr00("itensserv")), "", dr00("itensserv"))

                    ' Each output takes the value BuscaValorItem returns for its own item code
                    ' within the same itensserv text. The codes are passed as they stand.
                    adblDemP = BuscaValorItem(lstrItensServ, "0302020021", "")
                    adblDemFP = BuscaValorItem(lstrItensServ, "0302020023", "")
                    adblDemP_ant = BuscaValorItem(lstrItensServ, "0302020051", "")
                    ' Off-peak measured demand is the sum of the values for two item codes; for
                    ' example, 80 and 20 give 100.
                    ldblDemandaMedidaForaPonta = BuscaValorItem(lstrItensServ, "0302010023", "") + BuscaValorItem(lstrItensServ, "0302010123", "")
                    ldblDemandaMedidaPonta = BuscaValorItem(lstrItensServ, "0302010021", "")
                    adblTarifaDemP_ant = BuscaValorItem(lstrItensServ, "01AL012102", "")
                    adblTarifaDemFP_ant = BuscaValorItem(lstrItensServ, "01AL012101", "")
                    ' livre_verde is read from its own nf column, not from itensserv. A null
                    ' counts as 0.
                    adblLivreVerde = CDbl(IIf(IsDBNull(dr00("livre_verde")), 0, dr00("livre_verde")))
                    adblDifDem_FP_ant = BuscaValorItem(lstrItensServ, "0302020123", "")

                Next
            End If

        Catch ex As Exception
        End Try

    End Sub

    ' Procura a energia em nota ja processada
    '
    '   alngReferencia: periodo pesquisado (ano/mes)
    '
    '   adblConsumoP, adblConsumoFP: consumos a serem cobrados
    '   adblConsumoP_ant: consumos ja cobrados
    Private Sub BuscaEnergiaDescProv(ByVal astrZona As String, _
                                     ByVal astrLivro As String, _
                                     ByVal astrConta As String, _
                                     ByVal alngConsId As Integer, _
                                     ByVal alngUnidId As Integer, _
                                     ByRef adblConsumoP As Double, ByRef adblConsumoFP As Double, _
                                     ByVal alngReferencia As Integer, _
                                     ByRef adblConsumoP_ant As Double)

        ' Uses the same single-row nf lookup as BuscaDemandasDescProv, but some results depend on
        ' what the caller already holds in the ByRef arguments.
        Dim ldblTarifaP As Double = 0
        Dim ldblTarifaFP As Double = 0
        Dim ldblEnergiaMedidaP As Double = 0
        Dim ldblEnergiaMedidaFP As Double = 0
        Dim lstrFatura As String
        Dim lstrItensServ As String
        Dim lstrQuery As String
        Dim rs00 As OleDbDataReader
        Dim cmd00 As OleDbCommand

        Dim entTmp01 = New entidadeAtualizaBancoDados
        Dim repTmp01 = New repositorioAtualizaBancoDados

        Dim ds00 As DataSet
        Dim dt00 As DataTable
        Dim dr00 As DataRow

        '
        '--- Verifica se existe e, se sim, retorna consumos
        '
        Try

            '...itensserv ja cobrado no mes ref
            lstrQuery = "SELECT * "
            lstrQuery += " FROM `nf`"
            lstrQuery += " WHERE `mesano_ref` = " & alngReferencia & " "
            lstrQuery += "   AND zona = '" & EscapaSql(astrZona) & "' "
            lstrQuery += "   AND livro = '" & EscapaSql(astrLivro) & "' "
            lstrQuery += "   AND conta = '" & EscapaSql(astrConta) & "' "
            If alngConsId > 0 Then
                lstrQuery += "   AND cons_id = " & alngConsId & " "
            End If
            If alngUnidId > 0 Then
                lstrQuery += "   AND unid_id = " & alngUnidId & " "
            End If
            lstrQuery += "   AND `fatura_complementar` = 0"
            lstrQuery += " LIMIT 0, 1"
            entTmp01.QUERY_NAME = lstrQuery
            dt00 = repTmp01.Consultar(entTmp01)

            If dt00.Rows.Count() <> 0 Then
                For Each dr00 In dt00.Rows

                    ' A null itensserv becomes an empty string before any item lookup.
                    lstrItensServ = IIf(IsDBNull(dr00("itensserv")), "", dr00("itensserv"))

                    ' The pre-set value is replaced here only when the caller passed zero.
                    If adblConsumoP = 0 Then
                        adblConsumoP = BuscaValorItem(lstrItensServ, "0302020010", "")
                    End If
                    If adblConsumoFP = 0 Then
                        adblConsumoFP = 0
                    End If

                    ' The previously charged consumption follows the same rule: it is filled only
                    ' when the caller passed zero.
                    If adblConsumoP_ant = 0 Then
                        adblConsumoP_ant = BuscaValorItem(lstrItensServ, "0302020055", "")
                    End If

                    ' para calcular o consumo e supondo que so uma nota na competencia
                    ldblTarifaP = BuscaValorItem(lstrItensServ, "01AL011101", "")
                    If ldblTarifaP = 0 Then
                        ldblTarifaP = BuscaValorItem(lstrItensServ, "01AL011105", "")
                    End If

                    ldblTarifaFP = BuscaValorItem(lstrItensServ, "01AL011102", "")
                    If ldblTarifaFP = 0 Then
                        ldblTarifaFP = BuscaValorItem(lstrItensServ, "01AL011106", "")
                    End If

                    ' Measured energy also falls back to a second code when the first one yields
                    ' 0.
                    ldblEnergiaMedidaFP = BuscaValorItem(lstrItensServ, "0302010060", "")
                    If ldblEnergiaMedidaFP = 0 Then
                        ldblEnergiaMedidaFP = BuscaValorItem(lstrItensServ, "0302010010", "")
                    End If

                    ' The final adblConsumoP is the measured energy times the tariff difference,
                    ' passed to Truncate with 2. For example, 150 × (0.456 − 0.321) = 20.25. Equal
                    ' tariffs give 0.
                    adblConsumoP = Truncate(ldblEnergiaMedidaFP * (ldblTarifaP - ldblTarifaFP), 2)

                Next
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub CobrarParcelamento(ByVal astrZona As String, _
                                   ByVal astrLivro As String, _
                                   ByVal astrConta As String, _
                                   ByVal alngConsId As Integer, _
                                   ByVal alngUnidId As Integer, _
                                   ByRef vlrTotal As Double, _
                                   ByRef row_grid As Int16, _
                                   ByRef aliq As Double, _
                                   ByRef coef As Double, _
                                   ByRef vlrIsentoIcms As Double)

        ' Charges at most one pending installment per call for the given account, consumer and
        ' unit, writes its grid line, and marks it as billed.
        Dim ldtDataRef As Date
        Dim lngId As Double
        Dim lngValor As Double
        Dim vlParcela As Double
        Dim lngcodigo As String
        Dim lstrReferencia As String
        Dim lstrQuery As String

        Dim entTmp01 = New entidadeAtualizaBancoDados
        Dim repTmp01 = New repositorioAtualizaBancoDados
        Dim ds00 As DataSet
        Dim dt00 As DataTable
        Dim dr00 As DataRow

        Dim base_temp As Double
        Dim UF As Double
        Dim ldblAliq_Temp As Double

        Try
            ' The reference is rebuilt as the day returned by UltimoDiaMes for the month in
            ' txtMesAno, followed by the same month/year text. This value feeds both the date
            ' filter and the anomes_fat written below.
            ldtDataRef = CDate("01/" & txtMesAno.Text)
            ldtDataRef = CStr(UltimoDiaMes(DateAndTime.Month(ldtDataRef), DateAndTime.Year(ldtDataRef))) & "/" & txtMesAno.Text
            lstrQuery = "SELECT * "
            lstrQuery += "  FROM `parcelamento` "
            lstrQuery += " WHERE `zona` = '" & EscapaSql(astrZona) & "' "
            lstrQuery += "   AND `livro` = '" & EscapaSql(astrLivro) & "' "
            lstrQuery += "   AND `conta` = '" & EscapaSql(astrConta) & "' "
            lstrQuery += "   AND `cons_id` = " & alngConsId & " "
            lstrQuery += "   AND `unid_id` = " & alngUnidId & " "
            ' An installment qualifies only if it is dated on or after that reference date and its
            ' flg is empty or null. LIMIT 1 keeps one per call.
            lstrQuery += "   AND `data_referencia` >= '" & Format(ldtDataRef, "yyyy-MM-dd") & "' "
            lstrQuery += "   AND (`flg` = '' OR `flg` IS NULL) LIMIT 1 "
            entTmp01.QUERY_NAME = lstrQuery
            dt00 = repTmp01.Consultar(entTmp01)

            If dt00.Rows.Count() <> 0 Then
                For Each dr00 In dt00.Rows

                    ' A null id or valor becomes 0, and a null referencia becomes empty text for
                    ' column 4.
                    lngId = CDbl(IIf(IsDBNull(dr00("id")), 0, dr00("id")))
                    lngValor = CDbl(IIf(IsDBNull(dr00("valor")), 0, dr00("valor")))
                    lngcodigo = IIf(IsDBNull(dr00("codigo")), 0, dr00("codigo"))
                    lstrReferencia = IIf(IsDBNull(dr00("referencia")), "", dr00("referencia"))

                    ' Installments with a value of zero or less add no row and keep their empty
                    ' flag, so they stay pending for the next run.
                    If lngValor > 0 Then
                        ' row_grid holds the last grid row in use. It is advanced before writing,
                        ' and .Rows grows to row_grid + 1 so that row index exists. Column 3 shows
                        ' the value with thousands grouping and two decimals.
                        row_grid = row_grid + 1
                        With grid_fatura
                            .Rows = row_grid + 1
                            .Row = row_grid
                            .Col = 0 : .Text = lngcodigo
                            .Col = 1 : .Text = Trim(codTodescri(lngcodigo))
                            .Col = 2 : .Text = ""
                            .Col = 3 : .Text = Format(lngValor, "#,##0.00")
                            .Col = 4 : .Text = lstrReferencia
                        End With

                        ' The value is turned into text, its dots are replaced by commas, and CDbl
                        ' reads it back; for example, text 12.5 becomes 12,5 before conversion.
                        ' The whole installment counts as exempt and is also added to the total.
                        vlrIsentoIcms = vlrIsentoIcms + CDbl(Replace(lngValor, ".", ","))

                        vlrTotal = vlrTotal + lngValor

                        ' marcar registro como processado 
                        lstrQuery = "UPDATE `parcelamento` SET "
                        lstrQuery += "         `flg`   = 'P'"
                        lstrQuery += "       , `anomes_fat` = " & Format(ldtDataRef, "yyyyMM") & ""
                        lstrQuery += "       , `cons_id` = " & alngConsId & ""
                        lstrQuery += "       , `unid_id` = " & alngUnidId
                        lstrQuery += " WHERE `id` = " & lngId
                        entTmp01.QUERY_NAME = lstrQuery
                        repTmp01.Consultar(entTmp01)
                    End If
                Next
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub CobrarSobreTaxa(ByRef vlrTotal As Double, _
                                ByRef row_grid As Int16, _
                                ByRef aliq As Double, _
                                ByRef coef As Double, _
                                ByRef vlrIsentoIcms As Double)

        ' Surcharges are chosen by the form's zona, livro, conta and mesano text boxes rather than
        ' by parameters. Every matching row is billed, and this query does not filter on flag.
        Dim lstrQuery As String

        Dim entTmp01 = New entidadeAtualizaBancoDados
        Dim repTmp01 = New repositorioAtualizaBancoDados
        Dim ds00 As DataSet
        Dim dt00 As DataTable
        Dim dr00 As DataRow

        Dim base_temp As Double
        Dim UF As Double
        Dim ldblAliq_Temp As Double

        Try

            lstrQuery = "SELECT * "
            lstrQuery += "FROM `sobretaxa` "
            lstrQuery += "WHERE zona = '" & EscapaSql(txtZona.Text) & "' "
            lstrQuery += "AND livro = '" & EscapaSql(txtLivro.Text) & "' "
            lstrQuery += "AND conta = '" & EscapaSql(txtConta.Text) & "' "
            lstrQuery += "AND mesano = '" & EscapaSql(txtMesAno.Text) & "' "
            entTmp01.QUERY_NAME = lstrQuery
            dt00 = repTmp01.Consultar(entTmp01)

            If dt00.Rows.Count() <> 0 Then
                For Each dr00 In dt00.Rows
                    ' Adds one grid row per surcharge, with the reference appended to the
                    ' description. Column 4 is not written here.
                    row_grid = row_grid + 1
                    With grid_fatura
                        .Rows = row_grid + 1
                        .Row = row_grid
                        .Col = 0 : .Text = dr00("codigo")
                        .Col = 1 : .Text = Trim(codTodescri(dr00("codigo"))) & " " & dr00("referencia")
                        .Col = 2 : .Text = ""
                        .Col = 3 : .Text = Format(dr00("valor"), "#,##0.00")
                    End With
                    ' Each surcharge value goes through the same dot-to-comma text conversion and
                    ' is added to both the exempt amount and the total.
                    vlrIsentoIcms = vlrIsentoIcms + CDbl(Replace(dr00("valor"), ".", ","))
                    vlrTotal = vlrTotal + CDbl(Replace(dr00("valor"), ".", ","))

                    'Marca sobretaxa como faturada
                    lstrQuery = "UPDATE `sobretaxa` SET "
                    lstrQuery = lstrQuery & "`flag` = 'P' "
                    lstrQuery = lstrQuery & "WHERE `zona` = '" & EscapaSql(txtZona.Text) & "' "
                    lstrQuery = lstrQuery & "AND `livro` = '" & EscapaSql(txtLivro.Text) & "' "
                    lstrQuery = lstrQuery & "AND `conta` = '" & EscapaSql(txtConta.Text) & "' "
                    lstrQuery = lstrQuery & "AND `mesano` = '" & EscapaSql(txtMesAno.Text) & "' "
                    entTmp01.QUERY_NAME = lstrQuery
                    repTmp01.Consultar(entTmp01)
                Next
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub CobrarConvenios(ByRef adblVlrTot As Double,
                                ByRef row_grid As Int16,
                                ByVal adblAliquota As Double,
                                ByVal adblCoeficiente As Double,
                                ByRef adblVlrIsento As Double,
                                ByVal adblCoefIsento As Double)

        ' Adds one grid row per agreement code that is active on the first day of the billing
        ' month, then adjusts the totals by its summed value.
        Dim ldtDataRef As Date
        Dim lstrTmp As String
        Dim lnginciIcms As String
        Dim lnginciPisCof As String
        Dim ldblValor As Double
        Dim lnginciRef As String
        Dim lstrCodigo As String

        Dim ds00 As DataSet
        Dim dt00 As DataTable
        Dim dr00 As DataRow

        Dim entTmp01 = New entidadeAtualizaBancoDados
        Dim repTmp01 = New repositorioAtualizaBancoDados

        Try
            ' The first day of the month in txtMesAno is the date tested against dt_ini and dt_fim
            ' in the query.
            ldtDataRef = CDate("01/" & txtMesAno.Text)
            '
            '--- Carrega os convenios vigentes no período
            '

            lstrTmp = ""
            lstrTmp = lstrTmp & "SELECT `convenios`.`convenio`   AS `codigo`, "
            lstrTmp = lstrTmp & "       `codigos`.`flgcasc`      AS `incideicms`, "
            lstrTmp = lstrTmp & "       `codigos`.`flgpiscof`    AS `incidepico`, "
            lstrTmp = lstrTmp & "       `convenios`.`ref`        AS `ref`, "
            lstrTmp = lstrTmp & "       SUM(`convenios`.`valor`) AS `valor` "
            lstrTmp = lstrTmp & "  FROM `convenios`, "
            lstrTmp = lstrTmp & "       `codigos` "
            lstrTmp = lstrTmp & " WHERE `convenios`.`zona`    = '" & EscapaSql(txtZona.Text) & "' "
            lstrTmp = lstrTmp & "   AND `convenios`.`livro`   = '" & EscapaSql(txtLivro.Text) & "' "
            lstrTmp = lstrTmp & "   AND `convenios`.`conta`   = '" & EscapaSql(txtConta.Text) & "' "
            ' Cancelled or removed agreements are skipped. IFNULL makes a null sit count as
            ' active.
            lstrTmp = lstrTmp & "   AND IFNULL(`convenios`.`sit`, '') NOT IN('Cancelado','Removido') "
            lstrTmp = lstrTmp & "   AND `codigos`.`num`       = `convenios`.`convenio` "
            lstrTmp = lstrTmp & "   AND """ & Format(ldtDataRef, "yyyy-MM-dd") & """ BETWEEN `convenios`.`dt_ini` AND `convenios`.`dt_fim` "
            ' Grouping by code, the two flags and ref sums matching agreements into one row per
            ' combination. For example, 10.00 and 5.00 with the same code and ref become one row
            ' of 15.00.
            lstrTmp = lstrTmp & "GROUP BY 1, 2, 3, 4 "

            entTmp01.QUERY_NAME = lstrTmp
            dt00 = repTmp01.Consultar(entTmp01)

            If dt00.Rows.Count() <> 0 Then

                For Each dr00 In dt00.Rows
                    ' Codes are zero-padded to ten digits (123 becomes "0000000123"), so the
                    ' four-character prefix test below reads a fixed-width code.
                    lstrCodigo = Format(IIf(IsDBNull(dr00("codigo")), "0", dr00("codigo")), "0000000000")
                    lnginciIcms = Trim(IIf(IsDBNull(dr00("incideicms")), "", dr00("incideicms")))
                    lnginciPisCof = Trim(IIf(IsDBNull(dr00("incidepico")), "", dr00("incidepico")))
                    lnginciRef = Trim(IIf(IsDBNull(dr00("ref")), "", dr00("ref")))
                    ldblValor = CDbl(IIf(IsDBNull(dr00("valor")), 0, dr00("valor")))

                    ' A non-empty ref is shown as "( ref )" in both the description and column 4.
                    ' An empty ref stays empty.
                    If Len(lnginciRef) > 0 Then
                        lnginciRef = "( " & lnginciRef & " )"
                    End If

                    With grid_fatura
                        row_grid = row_grid + 1
                        .Rows = row_grid + 1
                        .Row = row_grid
                        .Col = 0
                        .Text = lstrCodigo
                        .Col = 1
                        .Text = Trim(codTodescri(lstrCodigo)) & "  " & lnginciRef
                        .Col = 2
                        .Text = ""
                        .Col = 3
                        .Text = Format(ldblValor, "#,##0.00")
                        .Col = 4
                        .Text = lnginciRef
                    End With

                    ' Codes whose padded form starts with 9070 reduce the total (rounded by
                    ' Arredondar to 2 places) and the exempt amount. Every other agreement only
                    ' increases the total and leaves the exempt amount unchanged.
                    If Mid(lstrCodigo, 1, 4) = "9070" Then
                        '...devolucao de credito
                        adblVlrTot = Arredondar(adblVlrTot - ldblValor, 2)
                        adblVlrIsento = adblVlrIsento - ldblValor
                    Else
                        adblVlrTot = adblVlrTot + ldblValor
                    End If
                Next

                ' DoEvents lets the form handle pending messages, such as repainting the grid,
                ' after all rows are added.
                Application.DoEvents()
            End If

        Catch ex As Exception
        End Try

    End Sub

    '
    '--- Cobra outras taxas, para cada linha do programa principal faça
    '    Procura outras taxas aplicada ao cliente em questão
    '
    Private Sub CobrarTaxas(ByRef adblVlrTot As Double,
                            ByRef row_grid As Int16,
                            ByVal adblAliquota As Double,
                            ByVal adblCoeficiente As Double,
                            ByRef adblVlrIsento As Double)

        ' Follows the same flow as CobrarConvenios, but over the taxas table joined to codigos.
        Dim ldtDataRef As Date
        Dim lstrTmp As String
        Dim lnginciIcms As String
        Dim lnginciPisCof As String
        Dim ldblValor As Double
        Dim lnginciRef As String
        Dim lstrCodigo As String

        Dim ds00 As DataSet
        Dim dt00 As DataTable
        Dim dr00 As DataRow

        Dim entTmp01 = New entidadeAtualizaBancoDados
        Dim repTmp01 = New repositorioAtualizaBancoDados

        Try
            ' The first day of the month in txtMesAno is the date that must fall between dt_ini
            ' and dt_fim.
            ldtDataRef = CDate("01/" & txtMesAno.Text)
            '
            '--- Carrega as taxas vigentes no período
            '

            lstrTmp = ""
            lstrTmp = lstrTmp & "SELECT `taxas`.`codigo`      AS `codigo`, "
            lstrTmp = lstrTmp & "       `codigos`.`flgcasc`   AS `incideicms`, "
            lstrTmp = lstrTmp & "       `codigos`.`flgpiscof` AS `incidepico`, "
            lstrTmp = lstrTmp & "       `taxas`.`ref`         AS `ref`, "
            lstrTmp = lstrTmp & "       SUM(`taxas`.`valor`)  AS `valor` "
            lstrTmp = lstrTmp & "  FROM `taxas`, "
            lstrTmp = lstrTmp & "       `codigos` "
            lstrTmp = lstrTmp & " WHERE `taxas`.`zona`    = '" & EscapaSql(txtZona.Text) & "' "
            lstrTmp = lstrTmp & "   AND `taxas`.`livro`   = '" & EscapaSql(txtLivro.Text) & "' "
            lstrTmp = lstrTmp & "   AND `taxas`.`conta`   = '" & EscapaSql(txtConta.Text) & "' "
            ' Fees marked Cancelado or Removido are skipped, and a null sit counts as active.
            lstrTmp = lstrTmp & "   AND IFNULL(`taxas`.`sit`, '') NOT IN('Cancelado','Removido') "
            lstrTmp = lstrTmp & "   AND `codigos`.`num`   = `taxas`.`codigo` "
            lstrTmp = lstrTmp & "   AND """ & Format(ldtDataRef, "yyyy-MM-dd") & """ BETWEEN `taxas`.`dt_ini` AND `taxas`.`dt_fim` "
            ' Grouping by code, flags and ref gives one summed row per combination, so duplicate
            ' fee entries appear as a single grid line.
            lstrTmp = lstrTmp & "GROUP BY 1, 2, 3, 4 "

            entTmp01.QUERY_NAME = lstrTmp
            dt00 = repTmp01.Consultar(entTmp01)

            If dt00.Rows.Count() <> 0 Then

                For Each dr00 In dt00.Rows
                    ' Codes are padded to ten digits before the prefix test, in the same way as in
                    ' CobrarConvenios.
                    lstrCodigo = Format(IIf(IsDBNull(dr00("codigo")), "0", dr00("codigo")), "0000000000")
                    lnginciIcms = Trim(IIf(IsDBNull(dr00("incideicms")), "", dr00("incideicms")))
                    lnginciPisCof = Trim(IIf(IsDBNull(dr00("incidepico")), "", dr00("incidepico")))
                    lnginciRef = Trim(IIf(IsDBNull(dr00("ref")), "", dr00("ref")))
                    ldblValor = CDbl(IIf(IsDBNull(dr00("valor")), 0, dr00("valor")))

                    If Len(lnginciRef) > 0 Then
                        lnginciRef = "( " & lnginciRef & " )"
                    End If

                    With grid_fatura
                        row_grid = row_grid + 1
                        .Rows = row_grid + 1
                        .Row = row_grid
                        .Col = 0
                        .Text = lstrCodigo
                        .Col = 1
                        .Text = Trim(codTodescri(lstrCodigo)) & "  " & lnginciRef
                        .Col = 2
                        .Text = ""
                        .Col = 3
                        .Text = Format(ldblValor, "#,##0.00")
                        .Col = 4
                        .Text = lnginciRef
                    End With

                    ' Unlike CobrarConvenios, ordinary fees also add to the exempt amount, and the
                    ' 9070 deduction is not rounded. For example, a fee of 3.50 raises both the
                    ' total and the exempt amount by 3.50.
                    If Mid(lstrCodigo, 1, 4) = "9070" Then
                        '...devolucao de credito
                        adblVlrTot = adblVlrTot - ldblValor
                        adblVlrIsento = adblVlrIsento - ldblValor
                    Else
                        adblVlrTot = adblVlrTot + ldblValor
                        adblVlrIsento = adblVlrIsento + ldblValor
                    End If

                Next
                ' Lets the form process pending messages once the fee rows are in the grid.
                Application.DoEvents()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ' Escapa um valor texto para uso entre aspas simples na consulta
    Private Function EscapaSql(ByVal astrValor As String) As String
        ' Backslashes and single quotes are doubled so the value stays inside its quoted literal.
        ' For example, O'Hara becomes O''Hara and a\b becomes a\\b.
        Return Replace(Replace(astrValor, "\", "\\"), "'", "''")
    End Function

End Class
