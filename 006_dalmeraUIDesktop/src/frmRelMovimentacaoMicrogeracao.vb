' Builds the microgeneration movement report for a billing period. The form collects a start and
' end month, optional zona, livro and conta filters, group A or B and route prefixes, and lPrint
' turns them into one MySQL query. lPrint copies the query rows into a fixed-column DataTable and
' hands it to a Crystal Reports document shown in frmViewRelatorios. In class mode the query sums
' compensation values per class and GD type, and fRetornaTarifa is called for each summed row; it
' reads two tariff tables and keeps its intermediate values in form-level fields that it zeroes on
' every call. In consumer mode the query returns one row per unit and month with no tariff lookup,
' and BuscaRota fills the route list only when the route checkbox is ticked. cmdImprimir_Click
' runs lPrint only after sDadosEmpresa has been called, so the company fields used as report
' parameters are passed there first.
Imports System.Drawing.Printing
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.Util
Imports CrystalDecisions.CrystalReports.Engine
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Public Class frmRelMovimentacaoMicrogeracao

    ''' <summary>
    ''' Only dt1 is used at form level: fRetornaTarifa stores each tariff query result in it and
    ''' sets it back to Nothing after walking the rows. lPrint declares its own local dt2, which
    ''' hides the field of the same name inside that method.
    ''' </summary>
    Dim dt, dt1, dt2, dt3, dt4 As DataTable

    ''' <summary>
    ''' objABD and repABD carry and run the report SQL in lPrint. BuscaRota and fRetornaTarifa
    ''' declare locals with the same names, so inside those methods these form-level instances are
    ''' not touched.
    ''' </summary>
    Dim objABD As New entidadeAtualizaBancoDados()
    Dim repABD As New repositorioAtualizaBancoDados()
    Dim objExecABD As New entidadeAtualizaBancoDados()
    Dim repExecABD As New repositorioAtualizaBancoDados()

    ''' <summary>
    ''' Discount percentages read from tarifa_gd by fRetornaTarifa, already divided by 100. They are
    ''' form fields rather than locals, so fRetornaTarifa zeroes them at the start of each call;
    ''' otherwise a row whose class finds no matching tariff code would inherit the previous row's
    ''' value.
    ''' </summary>
    Private idblDescontoGD_tusd, idblDescontoGD_te, idblDescontoGD_te_tusd As Double
    ''' <summary>
    ''' SCEE tariffs for GD type 2, read from tarifa_gd_scee and divided by 1000. GD type 3 writes
    ''' into these same fields. For type 2 the TUSD and TE parts are multiplied by the matching
    ''' discount and summed to give the returned value.
    ''' </summary>
    Private idblTarifaSCEE_GDII_tusd, idblTarifaSCEE_GDII_te, idblTarifaSCEE_GDII_te_tusd As Double
    ''' <summary>
    ''' SCEE tariffs for GD type 1, divided by 1000. The combined field is the sum of the TUSD and
    ''' TE parts, and it is what fRetornaTarifa returns for type 1.
    ''' </summary>
    Private idblTarifaSCEE_GDI_tusd, idblTarifaSCEE_GDI_te, idblTarifaSCEE_GDI_te_tusd As Double


    ''' <summary>
    ''' Hold the num code of the last tarifa_gd_scee row whose TUSD or TE value was taken for GD
    ''' types 2 and 3.
    ''' </summary>
    Dim strNumTarifaSCEE_GDII_TU As String
    Dim strNumTarifaSCEE_GDII_TE As String

    ''' <summary>
    ''' Company logo and address data passed to sDadosEmpresa by cmdImprimir_Click and then sent to
    ''' the report as parameters by lPrint. lPrint reads the logo for its rows from its own local
    ''' LImagem, not from this field.
    ''' </summary>
    Dim LImagem As Byte()
    Dim sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa As String
    Dim sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa As String


    Dim bValidacao As Boolean

    ''' <summary>
    ''' Billing month text from the mes.ano.faturamento setting, read at load. lPrint compares the
    ''' end month with it to label the class report as still being billed or closed.
    ''' </summary>
    Dim sMesAnoFat As String

    'Tratamento de Erro
    Dim sTratamentoErro(30) As String
    Dim sErroEnvio As Boolean

    ''' <summary>
    ''' Fills both period boxes with the configured billing month, so a report for the current month
    ''' needs no typing. It also keeps the route list and its select-all box disabled until the
    ''' route checkbox is ticked.
    ''' </summary>
    Private Sub frmEmailEnvio_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            'Obtém o mês/ano de faturamento
            txtMesAno.Text = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            ' The raw setting is replaced by FormataData's output for this box with mode 1. lPrint
            ' later slices the text as MM/YYYY, so the box is expected to hold that shape.
            txtMesAno.Text = FormataData(txtMesAno, 1)

            txtMesAnoAte.Text = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            txtMesAnoAte.Text = FormataData(txtMesAno, 1)

            ' While disabled and empty, the route list has no checked item, so lPrint adds no
            ' route filter.
            LVRota.Enabled = False
            chktodas.Enabled = False

            ' Kept apart from the text box, so a later edit of the start month does not change the
            ' reference month lPrint compares against.
            sMesAnoFat = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")

        Catch ex As Exception
            ' Inside a Catch block Err.Description reflects the caught exception, so the message
            ' shows its text together with the routine name.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmFaturaporEmail_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdfechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdfechar.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Checks that both months are filled, loads company data and then builds and shows the report.
    ''' An exception thrown by lPrint outside its own Try, such as the month slicing at its start,
    ''' lands in this Catch.
    ''' </summary>
    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click

        Try

            ' Only emptiness is checked here. A month typed with the wrong length makes the
            ' Substring calls in lPrint throw, and this handler shows the error.
            If txtMesAno.Text = "" Or txtMesAnoAte.Text = "" Then
                MessageBox.Show("As datas Mês/Ano devem ser informadas", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Cursor = Cursors.WaitCursor

            ' Must run before lPrint, because the name, address, phone and website fields given to
            ' it are read there as report parameters. The two trailing empty strings are passed as
            ' they stand.
            sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

            Cursor = Cursors.WaitCursor

            lPrint("rptMovimentacaoMicrogeracao")

            ' lPrint can exit early on an empty result without resetting the cursor, so the cursor
            ' is restored here on every path that reaches this line.
            Cursor = Cursors.Default

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the report for the chosen mode. It derives numeric yyyymm bounds from the period
    ''' boxes, builds caption texts for groups and routes, composes either the class query or the
    ''' consumer query with the same optional filters, and runs it. Each row is copied into
    ''' dtImprimir in the fixed column order that the Crystal report reads. An empty result shows a
    ''' message and stops before any report object is loaded. Only the name
    ''' rptMovimentacaoMicrogeracao is handled; for any other name the method builds nothing.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)

        Dim dtImprimir As DataTable

        'Define as datas
        Dim sDataIni = txtMesAno.Text.Substring(3, 4) & txtMesAno.Text.Substring(0, 2)
        ' Both bounds turn MM/YYYY into yyyymm by taking the year at offset 3 and the month at
        ' offset 0, so 03/2024 gives 202403. Year before month makes the numeric BETWEEN on
        ' comp.anomes_fat work. These lines run before the Try, so a text shorter than seven
        ' characters throws to the caller.
        Dim sDataFim = txtMesAnoAte.Text.Substring(3, 4) & txtMesAnoAte.Text.Substring(0, 2)

        Dim Sqt As String
        Dim sFiltro, sFiltros, sRota, sFiltroRota, sTipoRel, sGrupo, sFlag As String
        Dim sMsgRota As String
        ' Local table that receives the query result; it hides the form field dt2.
        Dim dt2 As DataTable
        Dim ds As DataSet
        Dim dlbTarifa As Double

        ' Counts checked route items while the IN list is built. It starts at 0, and only one of
        ' the two query branches runs per call, so the count is not doubled.
        Dim r As Integer

        Try

            ' Replaced by the typed report class for the chosen mode before it is used.
            Dim rptDocument As New CrystalDecisions.CrystalReports.Engine.ReportDocument

            Dim objEmp As New entidadeEmpresa
            Dim repEmp As New repositorioEmpresa
            Dim LImagem As Byte()

            Dim lngDtRefDB As Long
            Dim lngCompDB As Long

            ' The repository result is late-bound, and the loop keeps the logo of the last company
            ' returned. With no company, the local LImagem stays Nothing and the IMAGEM column
            ' gets no picture.
            Dim ListaEmp As Object = repEmp.Select(objEmp)

            If ListaEmp.Count <> 0 Then

                For Each objEmpLista As entidadeEmpresa In ListaEmp

                    LImagem = objEmpLista.LOGOTIPO

                Next

            End If

            ' Builds the group caption. With both boxes ticked it becomes A,B once the trailing
            ' comma is removed; with neither ticked it stays empty. The SQL group filter is built
            ' separately and restricts the group only when exactly one box is ticked.
            sFiltro = ""
            If chk_grupoa.Checked = True Then sFiltro = sFiltro & "A" & ","
            If chk_grupob.Checked = True Then sFiltro = sFiltro & "B" & ","

            If sFiltro <> "" Then
                sFiltro = Mid(sFiltro, 1, Len(sFiltro) - 1)
            End If


            ' Caption of checked route prefixes, such as 0101,0102 after the trailing comma is
            ' trimmed. With none checked it reads Todas as Rotas, which matches the query adding
            ' no route filter in that case.
            sFiltroRota = ""
            For i = 0 To LVRota.Items.Count - 1
                If LVRota.Items(i).Checked Then
                    sFiltroRota = sFiltroRota & LVRota.Items(i).Text & ","
                End If
            Next

            If sFiltroRota <> "" Then
                sFiltroRota = Mid(sFiltroRota, 1, Len(sFiltroRota) - 1)
            Else
                sFiltroRota = "Todas as Rotas"
            End If

            ' Example: class mode, 01/2024 to 03/2024 and both groups give Relatório por : Classe
            ' - Período : 01/2024 - 03/2024 - Grupo : A,B.
            sFiltros = "Relatório por : " & IIf(cb_Classe.Checked = True, "Classe", "Consumidor")
            sFiltros += " - Período : " & txtMesAno.Text & " - " & txtMesAnoAte.Text
            sFiltros += " - Grupo : " & sFiltro

            lngDtRefDB = Replace(sMesAnoFat, "/", "")
            lngCompDB = Replace(txtMesAnoAte.Text, "/", "")

            ' Both texts are parsed by CDate. An end month equal to or after the configured
            ' billing month labels the report Em Faturamento, and an earlier one Encerrado. The
            ' label reaches only the class report, as its FLAG parameter.
            If CDate(txtMesAnoAte.Text) >= CDate(sMesAnoFat) Then
                sGrupo = "Em Faturamento"
            Else
                sGrupo = "Encerrado"
            End If
            sFlag = sGrupo

            If vNomeRPT = "rptMovimentacaoMicrogeracao" Then

                ' The column order here must match the argument order of Rows.Add below, because
                ' rows are added by position. Every column is String except IMAGEM, so numeric
                ' sums are stored in their string form.
                dtImprimir = New DataTable

                dtImprimir.Columns.Add("ZONA", GetType(String))
                dtImprimir.Columns.Add("LIVRO", GetType(String))
                dtImprimir.Columns.Add("CONTA", GetType(String))
                dtImprimir.Columns.Add("FATURAMENTO", GetType(String))
                dtImprimir.Columns.Add("GERACAO", GetType(String))
                dtImprimir.Columns.Add("GERADO", GetType(String))
                dtImprimir.Columns.Add("CREDITADO", GetType(String))
                dtImprimir.Columns.Add("RECEBIDO", GetType(String))
                dtImprimir.Columns.Add("ENVIADO", GetType(String))
                dtImprimir.Columns.Add("SALDO", GetType(String))
                dtImprimir.Columns.Add("SALDO_ANT", GetType(String))
                dtImprimir.Columns.Add("CLASSE", GetType(String))
                dtImprimir.Columns.Add("GRUPO", GetType(String))
                dtImprimir.Columns.Add("SUPRIDORA", GetType(String))
                dtImprimir.Columns.Add("TIPO_GD", GetType(String))
                dtImprimir.Columns.Add("IMAGEM", GetType(Byte()))
                dtImprimir.Columns.Add("TRANSFERENCIA_SUPRIDORA", GetType(String))
                dtImprimir.Columns.Add("TARIFA", GetType(String))

                ' The DataSet only wraps dtImprimir, so the table can be named and passed to the
                ' report.
                ds = New DataSet

                ' Class mode returns one output row per class and GD type with summed movement
                ' values; zona, livro and conta come back blank.
                If cb_Classe.Checked = True Then

                    sTipoRel = "Relatório de Movimentação de Microgeração - Classe."

                    Sqt = ""
                    ' Classes are bucketed by ranges of fat.clas: 9101 falls in 9000-9999 and
                    ' becomes Residencial, while a code outside every range, such as 6050, becomes
                    ' Indefinido. saldo is the previous balance plus injected, minus compensated,
                    ' minus sent to others, plus received, minus sent to the supplier, so 100 + 50
                    ' - 30 - 10 + 5 - 0 gives 115. The join with nf keeps only compensation rows
                    ' with a matching record for the same unit, consumer and month.
                    Sqt &=
                        " SELECT '' AS `zona`, -- `comp`.`zona`, " & vbNewLine &
                        "        '' AS `livro`, -- `comp`.`livro`, " & vbNewLine &
                        "        '' AS `conta`, -- `comp`.`conta`, " & vbNewLine &
                        "        fat.micro_geracao AS micro_geracao, " & vbNewLine &
                        "        fat.clas AS classe_numero, " & vbNewLine &
                        "        fat.ta AS grupoTA, " & vbNewLine &
                        "        `BUSCAVALORITEM`(`itensServ`, CASE WHEN `fat`.`clas` BETWEEN 0    AND 3999 THEN '01B3101101' " & vbNewLine &
                        "                                           WHEN `fat`.`clas` BETWEEN 4000 AND 4999 THEN '01B3301101' " & vbNewLine &
                        "                                           WHEN `fat`.`clas` BETWEEN 6400 AND 6499 THEN '01B4011101' " & vbNewLine &
                        "                                           WHEN `fat`.`clas` BETWEEN 7100 AND 7999 THEN '01B3201101' " & vbNewLine &
                        " 			                                WHEN `fat`.`clas` BETWEEN 8000 AND 8999 THEN '01B3401101' " & vbNewLine &
                        "                                           WHEN `fat`.`clas` BETWEEN 9000 AND 9999 THEN '01B1011101' " & vbNewLine &
                        "                                           WHEN `fat`.`clas` BETWEEN 5000 AND 5999 THEN '01B2011101' " & vbNewLine &
                        "                                           WHEN `fat`.`clas` BETWEEN 6100 AND 6399 THEN '01B3501101' " & vbNewLine &
                        "                                           ELSE 'Indefinido' " & vbNewLine &
                        "                                      END) AS `faturamento`, " & vbNewLine &
                        "        DATE_FORMAT(STR_TO_DATE(`comp`.`anomes_fat`, '%Y%m'), '%m/%Y') AS `geracao`, " & vbNewLine &
                        "        SUM(IFNULL(`comp`.`saldo_anterior`, 0)) `saldo_ant`, " & vbNewLine &
                        "        SUM(IFNULL(`comp`.`injetado`, 0)) `gerado`, " & vbNewLine &
                        "        SUM(IFNULL(`comp`.`compensacao_mes`, 0)) `creditado`, " & vbNewLine &
                        "         (SUM(IFNULL(`comp`.`saldo_anterior`, 0))   " &
                        "        + SUM(IFNULL(`comp`.`injetado`, 0)) " &
                        "        - SUM(IFNULL(`comp`.`compensacao_mes`, 0)) " &
                        "        - SUM(IFNULL(`comp`.`transferencia_outro`, 0))                 " &
                        "         + SUM(IFNULL(`comp`.`recebido_transferencia`, 0))                          " &
                        "         - SUM(IFNULL(`comp`.`transferencia_supridora`, 0))) AS saldo, " &
                        "        SUM(IFNULL(`comp`.`transferencia_outro`, 0)) `enviado`, " & vbNewLine &
                        "        SUM(IFNULL(`comp`.`recebido_transferencia`, 0)) `recebido`, " & vbNewLine &
                        "        Case When `fat`.`clas` BETWEEN 0    And 3999 Then 'Industrial' " & vbNewLine &
                        "             WHEN `fat`.`clas` BETWEEN 4000 AND 4999 THEN 'Comercial' " & vbNewLine &
                        "             WHEN `fat`.`clas` BETWEEN 6400 AND 6499 THEN 'Iluminação Pública' " & vbNewLine &
                        "             WHEN `fat`.`clas` BETWEEN 7100 AND 7999 THEN 'Serviço Público' " & vbNewLine &
                        " 			  WHEN `fat`.`clas` BETWEEN 8000 AND 8999 THEN 'Consumo Próprio' " & vbNewLine &
                        "             WHEN `fat`.`clas` BETWEEN 9000 AND 9999 THEN 'Residencial' " & vbNewLine &
                        "             WHEN `fat`.`clas` BETWEEN 5000 AND 5999 THEN 'Rural' " & vbNewLine &
                        "             WHEN `fat`.`clas` BETWEEN 6100 AND 6399 THEN 'Poder Público' " & vbNewLine &
                        "             ELSE 'Indefinido' " & vbNewLine &
                        "        END AS `classe`, " & vbNewLine &
                        "        `comp`.`envio_supridora` As `supridora`, " & vbNewLine &
                        "        REPLACE(`gd`.`tipo`, ' ', '') AS `gdtipo`, " & vbNewLine &
                        "        Case WHEN REPLACE(`gd`.`tipo`, ' ', '') = 'GDI' THEN 1 ELSE 2 END AS gdTipo_Numero, " & vbNewLine &
                        "       `fat`.`grupo` AS `grupo`, " & vbNewLine &
                        "       SUM(IFNULL(`comp`.`transferencia_supridora`, 0)) AS `transsup` " & vbNewLine &
                        " FROM `gd_compensacao` `comp` " & vbNewLine &
                        " INNER JOIN `gd_tipo` `gd` ON `comp`.`zona` = `gd`.`zona` AND `comp`.`livro` = `gd`.`livro` AND `comp`.`conta` = `gd`.`conta`  AND `comp`.`unid_id` = `gd`.`unid_id` AND `comp`.`cons_id` = `gd`.`cons_id` " & vbNewLine &
                        " INNER JOIN `uc_faturamento` `fat` ON `comp`.`zona` = `fat`.`zona` AND `comp`.`livro` = `fat`.`livro` AND `comp`.`conta` = `fat`.`conta` " & vbNewLine &
                        " INNER JOIN `nf` ON `comp`.`unid_id` = `nf`.`unid_id` AND `comp`.`cons_id` = `nf`.`cons_id` AND `comp`.`anomes_fat` = `nf`.`anomes_fat` " & vbNewLine &
                        " WHERE `comp`.`anomes_fat` BETWEEN " & sDataIni & " AND " & sDataFim & vbNewLine

                    ' Each optional filter is added only when its box has text. The Leave handlers
                    ' normally pad the value first, so a typed 7 is compared as 007.
                    If txtZona.Text <> "" Then
                        Sqt = Sqt & "   AND `comp`.`zona`  = '" & fEscapaSql(txtZona.Text) & "' " & vbNewLine
                    End If

                    If txtLivro.Text <> "" Then
                        Sqt = Sqt & "   AND `comp`.`livro`  = '" & fEscapaSql(txtLivro.Text) & "' " & vbNewLine
                    End If

                    If txtConta.Text <> "" Then
                        Sqt = Sqt & "   AND `comp`.`conta`  = '" & fEscapaSql(txtConta.Text) & "' " & vbNewLine
                    End If

                    ' sRota starts as Nothing, which &= treats as an empty string. With routes
                    ' 0101 and 0102 checked, the filter reads AND MID(fat.rota, 1, 4) IN (
                    ' '0101','0102') once the last comma is replaced by the closing parenthesis.
                    ' With none checked, sRota becomes a single space and the query covers all
                    ' routes.
                    sRota &= "    AND MID(`fat`.`rota`, 1, 4) IN ( "

                    For i = 0 To LVRota.Items.Count - 1

                        If LVRota.Items(i).Checked Then
                            sRota = sRota & "'" & fEscapaSql(LVRota.Items(i).Text) & "',"
                            r += 1
                        End If

                    Next

                    ' Left keeps every character but the last, dropping the trailing comma before
                    ' the list is closed.
                    If r > 0 Then
                        sRota = Microsoft.VisualBasic.Left(sRota, Len(sRota) - 1) & ") "
                    Else
                        sRota = " "
                    End If

                    ' The group is filtered only when exactly one box is ticked; with both or
                    ' neither ticked, all groups are included.
                    If chk_grupoa.Checked = True And chk_grupob.Checked = False Then
                        Sqt = Sqt & "   AND `fat`.`grupo` = 'A' " & vbNewLine
                    ElseIf chk_grupoa.Checked = False And chk_grupob.Checked = True Then
                        Sqt = Sqt & "   AND `fat`.`grupo` = 'B' " & vbNewLine
                    End If

                    ' The route filter goes in after the group filter. All conditions are joined
                    ' by AND, so this order does not change the rows.
                    Sqt = Sqt & sRota

                    ' MySQL accepts the select aliases classe and gdtipo here. Rows are therefore
                    ' merged by the derived class name, not by the raw code, so codes 9101 and
                    ' 9105 end up in the same Residencial row.
                    Sqt = Sqt & " GROUP BY `classe`, `gdtipo` " & vbNewLine

                    ' Puts Residencial first and the other named classes in a fixed order, with
                    ' Indefinido and any other name last. Within a class, GD types sort as text,
                    ' so GDI comes before GDII.
                    Sqt = Sqt & " ORDER BY CASE WHEN `classe` = 'Residencial'         THEN 1 " & vbNewLine
                    Sqt = Sqt & "               WHEN `classe` = 'Industrial'          THEN 2 " & vbNewLine
                    Sqt = Sqt & "               WHEN `classe` = 'Comercial'           THEN 3 " & vbNewLine
                    Sqt = Sqt & "               WHEN `classe` = 'Rural'               THEN 4 " & vbNewLine
                    Sqt = Sqt & "               WHEN `classe` = 'Poder Público'       THEN 5 " & vbNewLine
                    Sqt = Sqt & "               WHEN `classe` = 'Iluminação Pública'  THEN 6 " & vbNewLine
                    Sqt = Sqt & "               WHEN `classe` = 'Serviço Público'     THEN 7 " & vbNewLine
                    Sqt = Sqt & "               WHEN `classe` = 'Consumo Próprio'     THEN 8 " & vbNewLine
                    Sqt = Sqt & "               ELSE 9 END, `gdtipo`" & vbNewLine

                Else
                    ' Consumer mode returns one row per unit and billing month. It uses the stored
                    ' current balance instead of a recomputed one and a finer class breakdown.
                    sTipoRel = "Relatório de Movimentação de Microgeração "
                    Sqt = "SELECT "
                    ' anomes_fat is cast to text and rearranged from yyyymm to MM/yyyy, so 202403
                    ' becomes 03/2024. The same text fills both FATURAMENTO and GERACAO.
                    Sqt = Sqt & " comp.zona, comp.livro, comp.conta, CONCAT( substr( CAST( comp.anomes_fat AS CHAR ), 5,2), '/', substr( CAST( comp.anomes_fat AS CHAR ), 1,4)) FATURAMENTO, "
                    Sqt = Sqt & " CONCAT( substr( CAST( comp.anomes_fat AS CHAR ), 5,2), '/', substr( CAST( comp.anomes_fat AS CHAR ), 1,4)) GERACAO, comp.injetado GERADO, "
                    Sqt = Sqt & " comp.compensacao_mes CREDITADO, comp.saldo_atual SALDO, comp.saldo_anterior SALDO_ANT , comp.transferencia_outro ENVIADO, comp.recebido_transferencia RECEBIDO, "
                    ' The nested IFs test single codes before ranges: 9101, 9104, 9105 and 9106
                    ' get residential labels. There is no general 9000-9999 range here, so another
                    ' 9xxx code such as 9102 becomes Indefinido. Public power is split into
                    ' municipal, state and federal hundreds, and 7200-7299 is set apart from the
                    ' rest of 7100-7999.
                    Sqt = Sqt & "If ((clas.codigo = 9101),'Residencial Normal', "
                    Sqt = Sqt & "If ((clas.codigo = 9104),'Residencial Baixa Renda (246)', "
                    Sqt = Sqt & "If ((clas.codigo = 9105),'Residencial Baixa Renda (485)',  "
                    Sqt = Sqt & "If ((clas.codigo = 9106),'Residencial Baixa Renda (694)',  "
                    Sqt = Sqt & "If ((clas.codigo BETWEEN 0 And 3999),'Industrial',  "
                    Sqt = Sqt & "If ((clas.codigo BETWEEN 4000 And 4999), 'Comercial',  "
                    Sqt = Sqt & "If ((clas.codigo BETWEEN 5000 And 5999), 'Rural',  "
                    Sqt = Sqt & "If ((clas.codigo BETWEEN 6100 And 6199), 'Poder Público Municipal',"
                    Sqt = Sqt & "If ((clas.codigo BETWEEN 6200 And 6299), 'Poder Público Estadual', "
                    Sqt = Sqt & "If ((clas.codigo BETWEEN 6300 And 6399), 'Poder Público Federal', "
                    Sqt = Sqt & "If ((clas.codigo BETWEEN 6400 And 6499), 'Iluminação Pública', "
                    Sqt = Sqt & "If ((clas.codigo BETWEEN 7200 And 7299), 'Água, Esgosto e Saneamento', "
                    Sqt = Sqt & "If (((clas.codigo BETWEEN 7100 And 7199) Or (clas.codigo BETWEEN 7300 And 7999)), 'Serviço Público', "
                    Sqt = Sqt & "If ((clas.codigo BETWEEN 8000 And 8999), 'Consumo Próprio',  'Indefinido')))))))))))))) AS `CLASSE`, "
                    ' gdtipo is taken raw here, spaces included; the spaces are removed when the
                    ' row is copied.
                    Sqt = Sqt & " comp.Envio_Supridora as supridora, gd.tipo as gdtipo,"
                    Sqt = Sqt & " fat.grupo GRUPO, "
                    Sqt = Sqt & " comp.transferencia_supridora transsup "
                    Sqt = Sqt & " FROM gd_compensacao comp "
                    ' gd_tipo is joined on zona, livro, conta and the unit and consumer ids, so
                    ' only compensation rows with a GD type record appear. uc_faturamento is
                    ' joined on zona, livro and conta alone.
                    Sqt = Sqt & " INNER JOIN gd_tipo gd ON comp.zona=gd.zona AND comp.livro=gd.livro AND comp.conta=gd.conta AND comp.unid_id=gd.unid_id AND comp.cons_id=gd.cons_id "
                    Sqt = Sqt & " INNER JOIN uc_faturamento fat ON comp.zona=fat.zona And comp.livro=fat.livro And comp.conta=fat.conta "
                    ' Joining classe by code drops units whose class code has no row in that
                    ' table.
                    Sqt = Sqt & " INNER JOIN classe clas ON fat.clas = clas.codigo "
                    Sqt = Sqt & " WHERE  "
                    ' Uses the same inclusive yyyymm bounds as the class query, written as two
                    ' comparisons.
                    Sqt = Sqt & " comp.anomes_fat >= " & sDataIni & " AND comp.anomes_fat <= " & sDataFim
                    If txtZona.Text <> "" Then
                        Sqt = Sqt & " And comp.zona  = '" & fEscapaSql(txtZona.Text) & "' "
                    End If
                    If txtLivro.Text <> "" Then
                        Sqt = Sqt & " AND comp.livro  = '" & fEscapaSql(txtLivro.Text) & "' "
                    End If
                    If txtConta.Text <> "" Then
                        Sqt = Sqt & " AND comp.conta  = '" & fEscapaSql(txtConta.Text) & "' "
                    End If
                    ' Same route list logic as in the class branch; r is still 0 here because only
                    ' one branch runs.
                    sRota &= "    AND mid(fat.rota,1,4) IN ( "
                    For i = 0 To LVRota.Items.Count - 1
                        If LVRota.Items(i).Checked Then
                            sRota = sRota & "'" & fEscapaSql(LVRota.Items(i).Text) & "',"
                            r += 1
                        End If
                    Next
                    If r > 0 Then
                        sRota = Microsoft.VisualBasic.Left(sRota, Len(sRota) - 1) & ") "
                    Else
                        sRota = " "
                    End If
                    Sqt = Sqt & sRota
                    ' Same exactly-one-box group rule as in the class query.
                    If chk_grupoa.Checked = True And chk_grupob.Checked = False Then
                        Sqt = Sqt & " AND fat.grupo  = 'A' "
                    ElseIf chk_grupoa.Checked = False And chk_grupob.Checked = True Then
                        Sqt = Sqt & " AND fat.grupo  = 'B' "
                    End If
                    ' Keeps each account's rows together and lists its months newest first.
                    Sqt = Sqt & " ORDER BY comp.zona,comp.livro,comp.conta ASC, comp.anomes_fat DESC"
                End If


                ' The SQL text goes to the repository through QUERY_NAME, and Consultar returns
                ' the result table.
                objABD.QUERY_NAME = Sqt

                dt2 = repABD.Consultar(objABD)

                ' An empty result skips the copy and leaves dtImprimir with no rows, which the
                ' row-count check after the table is added to the DataSet catches.
                If dt2.Rows.Count > 0 Then

                    For Each row As DataRow In dt2.Rows

                        If cb_Classe.Checked = True Then
                            ' Class mode only. The tariff for the summed row is computed from its
                            ' class code, tariff group, GD type number and micro_geracao value.
                            ' zona, livro and conta are the blank strings the class query returns.
                            ' Column names match regardless of case, so ZONA finds the zona alias.
                            dlbTarifa = fRetornaTarifa(row("classe_numero"), row("grupoTA"), row("ZONA"), row("LIVRO"), row("CONTA"), CType(row("gdTipo_Numero"), Integer), 0, CDate("2024-01-01"), CDate("2024-01-01"), CType(row("micro_geracao"), Integer))
                        End If

                        Dim sGD As String
                        ' A unit with no GD type is reported as GDI. Spaces are removed when the
                        ' row is added, so GD II becomes GDII, the same form the class query
                        ' already returns.
                        sGD = IIf(IsDBNull(row("gdtipo")), "GDI", row("gdtipo"))

                        ' In class mode the FATURAMENTO column receives the computed tariff
                        ' instead of the query's faturamento value. The TARIFA column gets 0 on
                        ' every row, and IMAGEM gets the same logo on every row.
                        dtImprimir.Rows.Add(row("ZONA"),
                        row("LIVRO"),
                        row("CONTA"),
                        IIf(cb_Classe.Checked = True, dlbTarifa, row("FATURAMENTO")),
                        row("GERACAO"),
                        row("GERADO"),
                        row("CREDITADO"),
                        row("RECEBIDO"),
                        row("ENVIADO"),
                        row("SALDO"),
                        row("SALDO_ANT"),
                        row("CLASSE"),
                        row("GRUPO"),
                        row("SUPRIDORA"),
                        Replace(sGD, " ", ""), LImagem, row("transsup"), "0")

                    Next

                End If

                ' Both modes use the table name REL_MOV_MICROG.
                ds.Tables.Add(dtImprimir)

                If cb_Classe.Checked = True Then
                    ds.Tables(0).TableName = "REL_MOV_MICROG"
                Else
                    ds.Tables(0).TableName = "REL_MOV_MICROG"
                End If

                ' An empty period or overly narrow filters lead here, showing this message instead
                ' of an empty report.
                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The class report is a separate report class that also has a subreport and a FLAG
                ' parameter.
                If cb_Classe.Checked = True Then
                    rptDocument = New rptMovimentacaoMicrogeracao_Classe
                Else
                    rptDocument = New rptMovimentacaoMicrogeracao
                End If

                ' The main report reads dtImprimir directly.
                rptDocument.SetDataSource(ds.Tables(0))

                If cb_Classe.Checked = True Then
                    ' The subreport subtotais_classe reads the same table, so its subtotals come
                    ' from the same rows as the detail.
                    rptDocument.Subreports.Item("subtotais_classe").SetDataSource(ds.Tables(0))
                End If

                ' These are the form-level fields passed to sDadosEmpresa in cmdImprimir_Click
                ' just before this method runs.
                rptDocument.SetParameterValue("nomeempresa", sNomeEmpresa)
                rptDocument.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rptDocument.SetParameterValue("cepempresa", sCepEmpresa)
                rptDocument.SetParameterValue("ufempresa", sUFempresa)
                rptDocument.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rptDocument.SetParameterValue("bairroempresa", sBairroEmpresa)
                rptDocument.SetParameterValue("foneempresa", sFoneEmpresa)
                rptDocument.SetParameterValue("websiteempresa", sWebEmpresa)

                ' TipoRelatorio carries the mode title set in the chosen branch, and Filtros
                ' carries the caption built above.
                rptDocument.SetParameterValue("TipoRelatorio", sTipoRel)
                rptDocument.SetParameterValue("Filtros", sFiltros)


                ' FLAG is set only for the class report, the one report here that takes it.
                If cb_Classe.Checked = True Then
                    rptDocument.SetParameterValue("FLAG", sFlag)
                End If

                ' sFiltroRota is never empty at this point, so the prefix is always added, giving
                ' for example Rotas : Todas as Rotas.
                rptDocument.SetParameterValue("Rotas", IIf(sFiltroRota <> "", "Rotas : ", "") & sFiltroRota)

                ' The report goes to the shared frmViewRelatorios instance at 100 percent zoom.
                ' Show opens that form modelessly, so this method returns while the viewer stays
                ' open.
                frmViewRelatorios.rpt = rptDocument
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório"
                frmViewRelatorios.Show()

                Cursor = Cursors.Default

            End If

            Cursor = Cursors.Default

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Enter is passed to TabEnter and Escape closes the form. After the Select the code is written
    ''' back to KeyChar, and a code of 0 marks the key as handled so it is not typed.
    ''' </summary>
    Private Sub frmEmailEnvio_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' Asc gives the character code, held as a Short so Chr can turn it back into the key
        ' character.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            Select Case KeyAscii
                Case 13
                    TabEnter(KeyAscii, eventArgs)

                Case 27
                    Me.Close()

            End Select

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Selecting the whole text on entry lets the next typed value replace the old one.
    ''' </summary>
    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter

        Try
            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Only digits 0-9 (codes 48-57) and Backspace (8) pass. Any other key is turned into code 0
    ''' and marked handled, so it never reaches the box.
    ''' </summary>
    Private Sub txtZona_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtZona.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Leave runs when focus moves away, including to the print button, so a typed zona is normally
    ''' padded before lPrint reads it.
    ''' </summary>
    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave

        Try
            With txtZona
                ' Pads the zona to three digits, so 7 becomes 007.
                .Text = VB6.Format(.Text, "000")
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Same whole-text selection as for txtZona.
    ''' </summary>
    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter

        Try
            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Same digit-only rule as txtZona_KeyPress.
    ''' </summary>
    Private Sub txtLivro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLivro.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave

        Try
            With txtLivro
                ' Pads livro to two digits, so 3 becomes 03.
                .Text = VB6.Format(.Text, "00")
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Same whole-text selection as for txtZona.
    ''' </summary>
    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter

        Try
            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Same digit-only rule as txtZona_KeyPress.
    ''' </summary>
    Private Sub txtConta_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConta.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave

        Try
            With txtConta
                ' Pads conta to six digits, so 42 becomes 000042.
                .Text = VB6.Format(.Text, "000000")
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


    ''' <summary>
    ''' Ticking loads route prefixes using the group, zona, livro and conta filters as they stand at
    ''' that moment; changing those filters later does not refresh the list. Unticking clears the
    ''' list, so the next tick starts empty and no item is duplicated.
    ''' </summary>
    Private Sub chkporrota_CheckStateChanged(sender As Object, e As EventArgs) Handles chkporrota.CheckStateChanged

        Try

            If chkporrota.CheckState = CheckState.Checked Then
                LVRota.Enabled = True
                chktodas.Enabled = True
                BuscaRota()
            Else
                LVRota.Enabled = False
                chktodas.Enabled = False
                ' Clearing removes every item, so no checked route remains and lPrint adds no
                ' route filter.
                LVRota.Clear()
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkporrota_CheckStateChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub


    ''' <summary>
    ''' Reformats the start month on exit and parses it as the first day of that month. Text that
    ''' does not parse ends in the Catch with the generic error. An empty box shows a message and
    ''' focus returns to it.
    ''' </summary>
    Private Sub txtMesAno_Leave(sender As Object, e As EventArgs) Handles txtMesAno.Leave

        Try

            If Trim(txtMesAno.Text) <> "" Then


                txtMesAno.Text = FormataData(txtMesAno, 1)
                ' Subtracting one from the OLE date steps back one day: for 03/2024 the first day
                ' is 1 March 2024, and this gives 29 February 2024. The next line repeats the step
                ' from the first day of that month and gives 31 January 2024.
                Dim datAnt = Date.FromOADate(CDate("01" & "/" & txtMesAno.Text).ToOADate - 1)
                datAnt = Date.FromOADate(CDate("01" & "/" & VB6.Format(datAnt, "MM/YYYY")).ToOADate - 1)

            Else

                MessageBox.Show("Mês e Ano inválido!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtMesAno.Focus()

            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Ticks or unticks every route item to match the select-all box. Ticking single route items
    ''' does not change the select-all box.
    ''' </summary>
    Private Sub chktodas_CheckedChanged(sender As Object, e As EventArgs) Handles chktodas.CheckedChanged

        Try

            Dim i As Short

            If chktodas.Checked = True Then

                For i = 0 To LVRota.Items.Count - 1 Step 1
                    LVRota.Items(i).Checked = True
                Next

            ElseIf chktodas.Checked = False Then

                For i = 0 To LVRota.Items.Count - 1 Step 1
                    LVRota.Items(i).Checked = False
                Next

            End If


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chktodas_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same whole-text selection as the other filter boxes.
    ''' </summary>
    Private Sub txtMesAno_Enter(sender As Object, e As EventArgs) Handles txtMesAno.Enter

        Try
            txtMesAno.SelectionStart = 0
            txtMesAno.SelectionLength = Len(txtMesAno.Text)
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Same reformat, parse and empty check as txtMesAno_Leave, applied to the end month.
    ''' </summary>
    Private Sub txtMesAnoAte_Leave(sender As Object, e As EventArgs) Handles txtMesAnoAte.Leave

        Try

            If Trim(txtMesAnoAte.Text) <> "" Then


                txtMesAnoAte.Text = FormataData(txtMesAnoAte, 1)
                ' Same day-stepping as for the start month: 01/2024 gives 31 December 2023 and
                ' then 30 November 2023.
                Dim datAnt = Date.FromOADate(CDate("01" & "/" & txtMesAnoAte.Text).ToOADate - 1)
                datAnt = Date.FromOADate(CDate("01" & "/" & VB6.Format(datAnt, "MM/YYYY")).ToOADate - 1)

            Else

                MessageBox.Show("Mês e Ano inválido!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtMesAnoAte.Focus()

            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Same whole-text selection as the other filter boxes.
    ''' </summary>
    Private Sub txtMesAnoAte_Enter(sender As Object, e As EventArgs) Handles txtMesAnoAte.Enter

        Try
            txtMesAnoAte.SelectionStart = 0
            txtMesAnoAte.SelectionLength = Len(txtMesAnoAte.Text)
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Loads distinct four-character route prefixes from uc_faturamento into LVRota, narrowed by
    ''' the group, zona, livro and conta filters. It does not clear the list first; the list is
    ''' empty here because unticking the route box clears it.
    ''' </summary>
    Private Sub BuscaRota()

        Dim objABD As New entidadeAtualizaBancoDados()
        Dim repABD As New repositorioAtualizaBancoDados()
        Dim dtLista As DataTable

        Dim Sqt As String
        Dim lviItem As ListViewItem

        Try

            Sqt = ""
            ' The prefix is kept as text, so leading zeros stay, and the rows are grouped and
            ' sorted on it. qtde counts the units in each prefix.
            Sqt &= "SELECT Distinct LEFT(F.rota,4) as rotagrupo, COUNT(*) qtde  "
            ' WHERE 1=1 lets each optional filter below start with AND, whether or not another
            ' filter came first.
            Sqt &= " FROM uc_faturamento F WHERE 1=1 "

            ' As in lPrint, the group is filtered only when exactly one group box is ticked.
            If chk_grupoa.Checked = True And chk_grupob.Checked = False Then
                Sqt = Sqt & " AND f.grupo  = 'A' "
            ElseIf chk_grupoa.Checked = False And chk_grupob.Checked = True Then
                Sqt = Sqt & " AND f.grupo  = 'B' "
            End If

            ' Trim is used only for the emptiness test; the untrimmed text is escaped and
            ' compared.
            If Len(Trim(txtZona.Text)) > 0 Then
                Sqt = Sqt & "  AND f.zona = '" & fEscapaSql(txtZona.Text) & "' "
            End If

            If Len(Trim(txtLivro.Text)) > 0 Then
                Sqt = Sqt & "  AND f.livro = '" & fEscapaSql(txtLivro.Text) & "' "
            End If

            If Len(Trim(txtConta.Text)) > 0 Then
                Sqt = Sqt & "  AND f.conta = '" & fEscapaSql(txtConta.Text) & "' "
            End If

            ' Grouping by the alias merges all units that share a prefix. Ascending text order
            ' keeps zero-padded prefixes in numeric order, so 0099 comes before 0100.
            Sqt &= " GROUP BY rotagrupo ORDER BY rotagrupo ASC"

            objABD.QUERY_NAME = Sqt
            dtLista = repABD.Consultar(objABD)

            ' The list and its select-all box are enabled only when at least one prefix is
            ' returned.
            If dtLista.Rows.Count <> 0 Then

                For Each ListDataRow As DataRow In dtLista.Rows

                    ' Rows whose prefix is NULL are skipped.
                    If IsDBNull(ListDataRow("rotagrupo")) = False Then
                        lviItem = LVRota.Items.Add(IIf(IsDBNull(ListDataRow("rotagrupo")), "", ListDataRow("rotagrupo")))
                    End If

                Next

                LVRota.Enabled = True
                chktodas.Enabled = True

            Else

                ' With no rows, the list and select-all box are disabled, although the route
                ' checkbox itself stays ticked.
                MsgBox("Não há rotas a serem processadas!", vbOKOnly, "Fatwin")
                LVRota.Enabled = False
                chktodas.Enabled = False
            End If

            Cursor = Cursors.Default

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaRota" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Prepares a value for a single-quoted MySQL literal. Backslashes are doubled first so MySQL
    ''' does not read them as escapes, then each single quote is doubled. For example, a\b'c becomes
    ''' a\\b''c.
    ''' </summary>
    Private Function fEscapaSql(ByVal sValor As String) As String

        Return Replace(Replace(sValor, "\", "\\"), "'", "''")

    End Function


    ''' <summary>
    ''' Computes the tariff value for one summed row of the class report. It zeroes the form-level
    ''' tariff fields, then reads discount percentages from tarifa_gd (divided by 100) and SCEE
    ''' tariffs from tarifa_gd_scee (divided by 1000), picking rows by their num code according to
    ''' the class and the tariff group code. GD type 1 returns the summed SCEE TUSD and TE values.
    ''' Type 2 returns each SCEE part times its discount, summed. Any other type returns 0.
    ''' </summary>
    Private Function fRetornaTarifa(ByVal astrClasse As String, ByVal astrGruTar As String, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, gdTipo As Integer, ByVal aintTarifaBranca As Integer,
                                    ByVal dataLeituraAnterior As Date, ByVal dataLeituraAtual As Date, iMicroGeracao As Integer) As Double


        Dim objABD As New entidadeAtualizaBancoDados
        Dim repABD As New repositorioAtualizaBancoDados
        Dim dt As DataTable
        Dim iTipoGD, iTarifaBranca As Short


        Dim strClasse, strGD, strGruTar As String
        Dim lngLeituraAnt, lngLeituraAtu As Double

        'Conexão com a tabela clas_tarifa
        Dim ListaCTF As Object


        'Conexão com a tabela tarifa
        Dim objTF As New entidadeTarifa
        Dim repTF As New repositorioTarifa


        'Entidade da leitura anterior do imóvel
        Dim objLA As New entidadeLeitmensal
        Dim repLA As New repositorioLeitmensal

        Dim iDiasFaturaTarifaAtu As Integer


        Dim dtDataLeituraAtual As Date
        Dim cGrupo As String

        Dim dtDataLeituraAnterior As Date
        Dim dtDataLeituraAtual02 As Date

        Dim rw As DataRow

        Try


            ' These fields persist across calls, so each call starts them at zero; a tariff whose
            ' row is missing then adds 0 instead of the previous row's value.
            idblDescontoGD_tusd = 0

            idblDescontoGD_te = 0

            'SCEE02
            idblTarifaSCEE_GDII_tusd = 0

            idblTarifaSCEE_GDII_te = 0


            idblTarifaSCEE_GDII_te_tusd = 0

            idblTarifaSCEE_GDI_tusd = 0

            idblTarifaSCEE_GDI_te = 0

            idblTarifaSCEE_GDI_te_tusd = 0

            'TUSD GD
            idblDescontoGD_te_tusd = 0

            'Inicializa o tipo da GD

            iTipoGD = gdTipo


            strGD = ""

            strGD &= "SELECT * "
            strGD &= " FROM `tarifa_gd` "
            ' The group-tariff code is cut to characters 3-4, so "xxB3yy" gives the pattern
            ' "%B3%", which matches that text anywhere in num. A code shorter than 3 characters
            ' gives "%%", which matches every row. A B4 code looks up the B3 rows, which the B4
            ' branches compare against. The pattern is wrapped in double quotes, which
            ' MySQL reads as a string literal.
            strGD &= " WHERE num LIKE " & Chr(34) & "%" & If(Mid(astrGruTar, 3, 2) = "B4", "B3", Mid(astrGruTar, 3, 2)) & "%" & Chr(34) & " "
            objABD.QUERY_NAME = strGD
            dt1 = repABD.Consultar(objABD)

            ' Rows are scanned in the order returned, and each matching num overwrites its field,
            ' so when several rows match the same field, the last one visited wins.
            If dt1.Rows.Count > 0 Then
                For Each rw In dt1.Rows

                    ' GD type 1 reads the valor_gd1 columns, type 2 the valor_gd2 columns and type
                    ' 3 the valor_gd3 columns. The num codes compared are the same for all three
                    ' types in this table.
                    If iTipoGD = 1 Then

                        If iTarifaBranca = 1 Then
                            GoTo proximo
                        Else

                            ' Classes 9101 and 9105 each have their own pair of num codes, and a
                            ' class starting with 5 has a third pair. Separately from the class, a
                            ' group code of B3 or B4 selects the B3 pair. The class test and the
                            ' group tests are separate Ifs, so both may match in the same call.
                            If astrClasse = "9101" Then

                                If rw("num") = "02B1011107" Then
                                    idblDescontoGD_tusd = Trim(IIf(IsDBNull(rw("valor_gd1_tusd")), "", rw("valor_gd1_tusd"))) / 100

                                ElseIf rw("num") = "02B1011108" Then
                                    idblDescontoGD_te = Trim(IIf(IsDBNull(rw("valor_gd1_te")), "", rw("valor_gd1_te"))) / 100

                                End If

                            ElseIf astrClasse = "9105" Then

                                If rw("num") = "02B1011109" Then
                                    idblDescontoGD_tusd = Trim(IIf(IsDBNull(rw("valor_gd1_tusd")), "", rw("valor_gd1_tusd"))) / 100

                                ElseIf rw("num") = "02B1011110" Then
                                    idblDescontoGD_te = Trim(IIf(IsDBNull(rw("valor_gd1_te")), "", rw("valor_gd1_te"))) / 100

                                End If

                            ElseIf Mid(astrClasse, 1, 1) = "5" Then

                                If rw("num") = "02B2011121" Then
                                    idblDescontoGD_tusd = Trim(IIf(IsDBNull(rw("valor_gd1_tusd")), "", rw("valor_gd1_tusd"))) / 100

                                ElseIf rw("num") = "02B2011122" Then
                                    idblDescontoGD_te = Trim(IIf(IsDBNull(rw("valor_gd1_te")), "", rw("valor_gd1_te"))) / 100

                                End If

                            End If

                            If Mid(astrGruTar, 3, 2) = "B3" Then

                                If rw("num") = "02B3011107" Then
                                    idblDescontoGD_tusd = Trim(IIf(IsDBNull(rw("valor_gd1_tusd")), "", rw("valor_gd1_tusd"))) / 100

                                ElseIf rw("num") = "02B3011108" Then
                                    idblDescontoGD_te = Trim(IIf(IsDBNull(rw("valor_gd1_te")), "", rw("valor_gd1_te"))) / 100


                                End If

                            End If

                            If Mid(astrGruTar, 3, 2) = "B4" Then

                                If rw("num") = "02B3011107" Then
                                    idblDescontoGD_tusd = Trim(IIf(IsDBNull(rw("valor_gd1_tusd")), "", rw("valor_gd1_tusd"))) / 100

                                ElseIf rw("num") = "02B3011108" Then
                                    idblDescontoGD_te = Trim(IIf(IsDBNull(rw("valor_gd1_te")), "", rw("valor_gd1_te"))) / 100


                                End If

                            End If

                        End If

                    ElseIf iTipoGD = 2 Then

                        ' Same code selection as type 1, taking the valor_gd2 columns.
                        If iTarifaBranca = 1 Then
                            GoTo proximo
                        Else

                            If astrClasse = "9101" Then

                                If rw("num") = "02B1011107" Then

                                    idblDescontoGD_tusd = Trim(IIf(IsDBNull(rw("valor_gd2_tusd")), "", rw("valor_gd2_tusd"))) / 100

                                ElseIf rw("num") = "02B1011108" Then

                                    idblDescontoGD_te = Trim(IIf(IsDBNull(rw("valor_gd2_te")), "", rw("valor_gd2_te"))) / 100

                                End If

                            ElseIf astrClasse = "9105" Then

                                If rw("num") = "02B1011109" Then

                                    idblDescontoGD_tusd = Trim(IIf(IsDBNull(rw("valor_gd2_tusd")), "", rw("valor_gd2_tusd"))) / 100

                                ElseIf rw("num") = "02B1011110" Then

                                    idblDescontoGD_te = Trim(IIf(IsDBNull(rw("valor_gd2_te")), "", rw("valor_gd2_te"))) / 100

                                End If

                            End If


                            If Mid(astrClasse, 1, 1) = "5" Then

                                If rw("num") = "02B2011121" Then

                                    idblDescontoGD_tusd = Trim(IIf(IsDBNull(rw("valor_gd2_tusd")), "", rw("valor_gd2_tusd"))) / 100

                                ElseIf rw("num") = "02B2011122" Then

                                    idblDescontoGD_te = Trim(IIf(IsDBNull(rw("valor_gd2_te")), "", rw("valor_gd2_te"))) / 100

                                End If

                            End If


                            If Mid(astrGruTar, 3, 2) = "B3" Then

                                If rw("num") = "02B3011107" Then

                                    idblDescontoGD_tusd = Trim(IIf(IsDBNull(rw("valor_gd2_tusd")), "", rw("valor_gd2_tusd"))) / 100

                                ElseIf rw("num") = "02B3011108" Then
                                    idblDescontoGD_te = Trim(IIf(IsDBNull(rw("valor_gd2_te")), "", rw("valor_gd2_te"))) / 100


                                End If

                            End If

                            If Mid(astrGruTar, 3, 2) = "B4" Then

                                If rw("num") = "02B3011107" Then

                                    idblDescontoGD_tusd = Trim(IIf(IsDBNull(rw("valor_gd2_tusd")), "", rw("valor_gd2_tusd"))) / 100


                                ElseIf rw("num") = "02B3011108" Then

                                    idblDescontoGD_te = Trim(IIf(IsDBNull(rw("valor_gd2_te")), "", rw("valor_gd2_te"))) / 100

                                End If

                            End If

                        End If

                        ' Only the GD type 2 path keeps the combined discount. It is recomputed
                        ' after every row, so it ends as the sum of the last TUSD and TE discounts
                        ' taken; 0.40 and 0.35 give 0.75.
                        idblDescontoGD_te_tusd = idblDescontoGD_tusd + idblDescontoGD_te

                    ElseIf iTipoGD = 3 Then

                        If iTarifaBranca = 1 Then
                            GoTo proximo
                        Else

                            If astrClasse = "9101" Then

                                If rw("num") = "02B1011107" Then

                                    idblDescontoGD_tusd = Trim(IIf(IsDBNull(rw("valor_gd3_tusd")), "", rw("valor_gd3_tusd"))) / 100

                                ElseIf rw("num") = "02B1011108" Then

                                    idblDescontoGD_te = Trim(IIf(IsDBNull(rw("valor_gd3_te")), "", rw("valor_gd3_te"))) / 100

                                End If

                            ElseIf astrClasse = "9105" Then

                                If rw("num") = "02B1011109" Then

                                    idblDescontoGD_tusd = Trim(IIf(IsDBNull(rw("valor_gd3_tusd")), "", rw("valor_gd3_tusd"))) / 100

                                ElseIf rw("num") = "02B1011110" Then

                                    idblDescontoGD_te = Trim(IIf(IsDBNull(rw("valor_gd3_te")), "", rw("valor_gd3_te"))) / 100

                                End If

                            End If


                            If Mid(astrClasse, 1, 1) = "5" Then

                                If rw("num") = "02B2011121" Then

                                    idblDescontoGD_tusd = Trim(IIf(IsDBNull(rw("valor_gd3_tusd")), "", rw("valor_gd3_tusd"))) / 100

                                ElseIf rw("num") = "02B2011122" Then

                                    idblDescontoGD_te = Trim(IIf(IsDBNull(rw("valor_gd3_te")), "", rw("valor_gd3_te"))) / 100

                                End If

                            End If


                            If Mid(astrGruTar, 3, 2) = "B3" Then

                                If rw("num") = "02B3011107" Then

                                    idblDescontoGD_tusd = Trim(IIf(IsDBNull(rw("valor_gd3_tusd")), "", rw("valor_gd3_tusd"))) / 100

                                ElseIf rw("num") = "02B3011108" Then
                                    idblDescontoGD_te = Trim(IIf(IsDBNull(rw("valor_gd3_te")), "", rw("valor_gd3_te"))) / 100


                                End If

                            End If

                            If Mid(astrGruTar, 3, 2) = "B4" Then

                                If rw("num") = "02B3011107" Then

                                    idblDescontoGD_tusd = Trim(IIf(IsDBNull(rw("valor_gd3_tusd")), "", rw("valor_gd3_tusd"))) / 100


                                ElseIf rw("num") = "02B3011108" Then

                                    idblDescontoGD_te = Trim(IIf(IsDBNull(rw("valor_gd3_te")), "", rw("valor_gd3_te"))) / 100

                                End If

                            End If

                        End If

                    End If

proximo:

                Next

            End If

            ' dt1 is released before it is reused for the SCEE table.
            dt1 = Nothing


            strGD = ""

            strGD &= "SELECT * "
            strGD &= " FROM `tarifa_gd_scee` "
            ' Same group pattern as the discount query, applied to tarifa_gd_scee.
            strGD &= " WHERE num LIKE " & Chr(34) & "%" & If(Mid(astrGruTar, 3, 2) = "B4", "B3", Mid(astrGruTar, 3, 2)) & "%" & Chr(34) & " "

            objABD.QUERY_NAME = strGD
            dt1 = repABD.Consultar(objABD)

            If dt1.Rows.Count > 0 Then

                For Each rw In dt1.Rows

                    ' The SCEE rows use num codes of the same layout with a different leading
                    ' pair, and their values are divided by 1000 instead of 100.
                    If gdTipo = 1 Then

                        If iTarifaBranca = 1 Then
                            GoTo proximoScee
                        Else

                            If astrClasse = "9101" Then

                                If rw("num") = "03B1011107" Then

                                    ' A stored 250 becomes 0.25 after division by 1000.
                                    idblTarifaSCEE_GDI_tusd = Trim(IIf(IsDBNull(rw("valor_gd1_tusd")), "", rw("valor_gd1_tusd"))) / 1000

                                ElseIf rw("num") = "03B1011108" Then

                                    idblTarifaSCEE_GDI_te = Trim(IIf(IsDBNull(rw("valor_gd1_te")), "", rw("valor_gd1_te"))) / 1000

                                End If

                            ElseIf astrClasse = "9105" Then

                                If rw("num") = "03B1011109" Then

                                    idblTarifaSCEE_GDI_tusd = Trim(IIf(IsDBNull(rw("valor_gd1_tusd")), "", rw("valor_gd1_tusd"))) / 1000

                                ElseIf rw("num") = "03B1011110" Then

                                    idblTarifaSCEE_GDI_te = Trim(IIf(IsDBNull(rw("valor_gd1_te")), "", rw("valor_gd1_te"))) / 1000

                                End If

                            ElseIf Mid(astrClasse, 1, 1) = "5" Then

                                If rw("num") = "03B2011121" Then

                                    idblTarifaSCEE_GDI_tusd = Trim(IIf(IsDBNull(rw("valor_gd1_tusd")), "", rw("valor_gd1_tusd"))) / 1000

                                ElseIf rw("num") = "03B2011122" Then

                                    idblTarifaSCEE_GDI_te = Trim(IIf(IsDBNull(rw("valor_gd1_te")), "", rw("valor_gd1_te"))) / 1000

                                End If

                            End If


                            If Mid(astrGruTar, 3, 2) = "B3" Then

                                If rw("num") = "03B3011107" Then

                                    idblTarifaSCEE_GDI_tusd = Trim(IIf(IsDBNull(rw("valor_gd1_tusd")), "", rw("valor_gd1_tusd"))) / 1000

                                ElseIf rw("num") = "03B3011108" Then

                                    idblTarifaSCEE_GDI_te = Trim(IIf(IsDBNull(rw("valor_gd1_te")), "", rw("valor_gd1_te"))) / 1000

                                End If

                            End If

                            If Mid(astrGruTar, 3, 2) = "B4" Then

                                If rw("num") = "03B3011107" Then

                                    idblTarifaSCEE_GDI_tusd = Trim(IIf(IsDBNull(rw("valor_gd1_tusd")), "", rw("valor_gd1_tusd"))) / 1000

                                ElseIf rw("num") = "03B3011108" Then

                                    idblTarifaSCEE_GDI_te = Trim(IIf(IsDBNull(rw("valor_gd1_te")), "", rw("valor_gd1_te"))) / 1000


                                End If

                            End If

                            ' The GDI total is recomputed after each row, so it ends as the sum of
                            ' the last TUSD and TE values taken, which is the type 1 result.
                            idblTarifaSCEE_GDI_te_tusd = idblTarifaSCEE_GDI_tusd + idblTarifaSCEE_GDI_te


                        End If

                    ElseIf iTipoGD = 2 Then

                        If iTarifaBranca = 1 Then
                            GoTo proximoScee
                        Else

                            If astrClasse = "9101" Then

                                If rw("num") = "03B1011107" Then

                                    idblTarifaSCEE_GDII_tusd = Trim(IIf(IsDBNull(rw("valor_gd2_tusd")), "", rw("valor_gd2_tusd"))) / 1000

                                    ' The num code of the row that supplied each part is kept in
                                    ' the form fields next to the value.
                                    strNumTarifaSCEE_GDII_TU = rw("num")

                                ElseIf rw("num") = "03B1011108" Then

                                    idblTarifaSCEE_GDII_te = Trim(IIf(IsDBNull(rw("valor_gd2_te")), "", rw("valor_gd2_te"))) / 1000

                                    strNumTarifaSCEE_GDII_TE = rw("num")

                                End If

                            ElseIf astrClasse = "9105" Then

                                If rw("num") = "03B1011109" Then

                                    idblTarifaSCEE_GDII_tusd = Trim(IIf(IsDBNull(rw("valor_gd2_tusd")), "", rw("valor_gd2_tusd"))) / 1000

                                    strNumTarifaSCEE_GDII_TU = rw("num")

                                ElseIf rw("num") = "03B1011110" Then

                                    idblTarifaSCEE_GDII_te = Trim(IIf(IsDBNull(rw("valor_gd2_te")), "", rw("valor_gd2_te"))) / 1000

                                    strNumTarifaSCEE_GDII_TE = rw("num")

                                End If

                            End If


                            If Mid(astrClasse, 1, 1) = "5" Then

                                If rw("num") = "03B2011121" Then

                                    idblTarifaSCEE_GDII_tusd = Trim(IIf(IsDBNull(rw("valor_gd2_tusd")), "", rw("valor_gd2_tusd"))) / 1000

                                    strNumTarifaSCEE_GDII_TU = rw("num")

                                ElseIf rw("num") = "03B2011122" Then

                                    idblTarifaSCEE_GDII_te = Trim(IIf(IsDBNull(rw("valor_gd2_te")), "", rw("valor_gd2_te"))) / 1000

                                    strNumTarifaSCEE_GDII_TE = rw("num")

                                End If

                            End If

                            If Mid(astrGruTar, 3, 2) = "B3" Then

                                If rw("num") = "03B3011107" Then

                                    idblTarifaSCEE_GDII_tusd = Trim(IIf(IsDBNull(rw("valor_gd2_tusd")), "", rw("valor_gd2_tusd"))) / 1000

                                    strNumTarifaSCEE_GDII_TU = rw("num")

                                ElseIf rw("num") = "03B3011108" Then

                                    idblTarifaSCEE_GDII_te = Trim(IIf(IsDBNull(rw("valor_gd2_te")), "", rw("valor_gd2_te"))) / 1000

                                    strNumTarifaSCEE_GDII_TE = rw("num")

                                End If

                            End If


                            If Mid(astrGruTar, 3, 2) = "B4" Then

                                If rw("num") = "03B3011107" Then

                                    idblTarifaSCEE_GDII_tusd = Trim(IIf(IsDBNull(rw("valor_gd2_tusd")), "", rw("valor_gd2_tusd"))) / 1000

                                    strNumTarifaSCEE_GDII_TU = rw("num")

                                ElseIf rw("num") = "03B3011108" Then

                                    idblTarifaSCEE_GDII_te = Trim(IIf(IsDBNull(rw("valor_gd2_te")), "", rw("valor_gd2_te"))) / 1000

                                    strNumTarifaSCEE_GDII_TE = rw("num")

                                End If

                            End If

                        End If

                    ElseIf iTipoGD = 3 Then

                        ' GD type 3 reads the valor_gd3 columns but stores the results in the GDII
                        ' fields.
                        If iTarifaBranca = 1 Then
                            GoTo proximoScee
                        Else

                            If astrClasse = "9101" Then

                                If rw("num") = "03B1011107" Then

                                    idblTarifaSCEE_GDII_tusd = Trim(IIf(IsDBNull(rw("valor_gd3_tusd")), "", rw("valor_gd3_tusd"))) / 1000

                                    strNumTarifaSCEE_GDII_TU = rw("num")


                                ElseIf rw("num") = "02B1011108" Then

                                    idblTarifaSCEE_GDII_te = Trim(IIf(IsDBNull(rw("valor_gd3_te")), "", rw("valor_gd3_te"))) / 1000

                                    strNumTarifaSCEE_GDII_TE = rw("num")

                                End If

                            ElseIf astrClasse = "9105" Then

                                If rw("num") = "03B1011109" Then

                                    idblTarifaSCEE_GDII_tusd = Trim(IIf(IsDBNull(rw("valor_gd3_tusd")), "", rw("valor_gd3_tusd"))) / 1000

                                    strNumTarifaSCEE_GDII_TU = rw("num")

                                ElseIf rw("num") = "03B1011110" Then

                                    idblTarifaSCEE_GDII_te = Trim(IIf(IsDBNull(rw("valor_gd3_te")), "", rw("valor_gd3_te"))) / 1000

                                    strNumTarifaSCEE_GDII_TE = rw("num")

                                End If

                            End If

                            If Mid(astrClasse, 1, 1) = "5" Then

                                If rw("num") = "03B2011121" Then

                                    idblTarifaSCEE_GDII_tusd = Trim(IIf(IsDBNull(rw("valor_gd3_tusd")), "", rw("valor_gd3_tusd"))) / 1000

                                    strNumTarifaSCEE_GDII_TU = rw("num")


                                ElseIf rw("num") = "03B2011122" Then

                                    idblTarifaSCEE_GDII_te = Trim(IIf(IsDBNull(rw("valor_gd3_te")), "", rw("valor_gd3_te"))) / 1000

                                    strNumTarifaSCEE_GDII_TE = rw("num")

                                End If

                            End If

                            If Mid(astrGruTar, 3, 2) = "B3" Then

                                If rw("num") = "03B3011107" Then

                                    idblTarifaSCEE_GDII_tusd = Trim(IIf(IsDBNull(rw("valor_gd3_tusd")), "", rw("valor_gd3_tusd"))) / 1000

                                    strNumTarifaSCEE_GDII_TU = rw("num")

                                ElseIf rw("num") = "03B3011108" Then

                                    idblTarifaSCEE_GDII_te = Trim(IIf(IsDBNull(rw("valor_gd3_te")), "", rw("valor_gd3_te"))) / 1000

                                    strNumTarifaSCEE_GDII_TE = rw("num")

                                End If

                            End If


                            If Mid(astrGruTar, 3, 2) = "B4" Then

                                If rw("num") = "03B3011107" Then

                                    idblTarifaSCEE_GDII_tusd = Trim(IIf(IsDBNull(rw("valor_gd3_tusd")), "", rw("valor_gd3_tusd"))) / 1000

                                    strNumTarifaSCEE_GDII_TU = rw("num")

                                ElseIf rw("num") = "03B3011108" Then

                                    idblTarifaSCEE_GDII_te = Trim(IIf(IsDBNull(rw("valor_gd3_te")), "", rw("valor_gd3_te"))) / 1000

                                    strNumTarifaSCEE_GDII_TE = rw("num")

                                End If

                            End If

                        End If

                    End If

' Reached after every row, so the loop moves on to the next one.
proximoScee:
                Next

            End If

            dt1 = Nothing


            ' Only types 1 and 2 assign the result; for any other type the function keeps its
            ' default of 0.
            If iTipoGD = 1 Then

                fRetornaTarifa = idblTarifaSCEE_GDI_te_tusd

            ElseIf iTipoGD = 2 Then

                ' For type 2, each SCEE part is scaled by its discount and the scaled value
                ' overwrites the field. TUSD 0.25 times 0.40 gives 0.10, and TE 0.30 times 0.35
                ' gives 0.105, for a total of 0.205.
                idblTarifaSCEE_GDII_tusd = idblTarifaSCEE_GDII_tusd * idblDescontoGD_tusd

                idblTarifaSCEE_GDII_te = idblTarifaSCEE_GDII_te * idblDescontoGD_te

                fRetornaTarifa = idblTarifaSCEE_GDII_tusd + idblTarifaSCEE_GDII_te

            End If

        Catch ex As Exception
            ' The result is assigned only after both tables are read, so after this message the
            ' caller receives 0.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: fRetornaTarifa" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function


End Class
