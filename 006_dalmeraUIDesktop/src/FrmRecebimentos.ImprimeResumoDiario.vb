' Builds the report tables for the daily collection summary of one payment date. It fills the
' form-level DataTables dt_Relatorio_1 and dt_Relatorio_2, and fills dt_Relatorio_4 when the
' accounting box is checked. ImprimeResumoDiario loads the company logo and header strings, adds
' one header row per bank paid on that date, then one row per class and bank, then one "Total" row
' per bank. If those queries ran, item details come from ImprimeDetalhamentosPaisagem_Diario, and
' the accounting block walks each class through a fixed set of steps plus one per zone. Every
' query is passed as text through an entity's TABLE property to the repository's Execute_2, and
' the form arrays istrNomClass, istrCondicao and their accounting counterparts are read by the
' same index, so they must stay aligned.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Imports System.Text
Imports Microsoft.Graph
Imports System.IO.Path
Imports Encoding = System.Text.Encoding
Imports System.Drawing
Imports System.Drawing.Image
Imports System.Drawing.Imaging
Imports GemBox.Spreadsheet
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Class FrmRecebimentos
    Inherits Form
#Region "IMPRESSAO"

    ''' <summary>
    ''' Gera a impressão do Resumo Geral Diário das Arrecadações.    
    ''' </summary>
    ''' <param name="adteFaixa"></param>
    ''' <param name="lstrCabecalho"></param>
    ''' <param name="lstrCabecalho_1"></param>
    Private Function ImprimeResumoDiario(ByVal adteFaixa As Date, ByVal lstrCabecalho As String, ByVal lstrCabecalho_1 As String) As Boolean
        Dim lstrSQL, lstrSQLEventos As String
        Dim lstrTamVale, lstrDados As String
        Dim lintT, lintK, lintlinha As Integer
        Dim lstrRet As String()
        Dim lblnExecutou As Boolean
        Dim ldtblDados As New DataTable
        Dim ldtblBanco As New DataTable
        Dim ldtblEventosItens As New DataTable
        Dim ldtbDadosEMPRESA As DataTable
        Dim larrCabecalho, larrCabecalho_1 As String()
        Dim lstrDtImpresso As String
        Dim lentTempRecbtos As New entidadeTempRecbtos
        Dim lrepTempRecbtos As New repositorioTempRecbtos
        Dim lentTempReceitItensZenroZa As New entidadeTempRecbtosItensContabilidade
        Dim lrepTempReceitItensZenroZa As New repositorioTempRecbtosItensContabilidade
        Dim lbImagem As Byte()
        Dim lobjImg As New entidadeEmpresa
        Dim lobjImgRep As New repositorioEmpresa
        Dim lintIx As Integer
        Dim ldtConta As New DataTable
        Dim lstrValor As String
        Dim lstrContaContabil As String
        Dim lintNumRegistros As Integer
        Dim lintNumCidades As Integer
        Dim lstrZona As String
        Dim larrCidades As Object
        Dim lblnItemOK As Boolean
        Dim lint As Integer
        Dim lstrCidadeZona As String
        ' ldblTotalBanco and ldblValorBanco are zeroed once per class in the accounting loop and
        ' feed the difference entry posted at its last step.
        Dim ldblTotalBanco As Double
        Dim ldblValorBanco As Double
        Dim ldblDiferencaBanco As Double
        Dim lintValBanco As Integer
        Dim ldtConta_Banco As DataTable
        Dim lstrDescricaoHistorico As String
        Dim lstrHistoricoAPC As String
        ' Any exception jumps to the Catch, which shows a message box; the function then returns
        ' False, because its result is only assigned at the end of the Try.
        Try
            ' Becomes True only when a grouped summary query returns a table with columns, even if
            ' that table has zero rows; this flag both gates the item details and is the return
            ' value.
            lblnExecutou = False
            ' lintT and lintK bound istrNomClass. The per-class summary loop runs to lintK - 1 and
            ' the accounting loop to lintK - 2, so the last one or two names never get rows of
            ' their own.
            lintT = LBound(istrNomClass)
            lintK = UBound(istrNomClass)

            ' Form-level flag, cleared at the start of every run before any rows are added.
            iblnCabecDia = False
            ' The company repository is read late-bound through Object. Each returned entity
            ' overwrites lbImagem, so the logo of the last row is used; with no rows lbImagem
            ' stays Nothing and the rows carry no image.
            Dim larrBancos As Object = lobjImgRep.Select(lobjImg)
            If larrBancos.Count <> 0 Then
                For Each lobjEmpresa As entidadeEmpresa In larrBancos
                    lbImagem = lobjEmpresa.LOGOTIPO
                Next
            End If
            ' Header strings are pipe-separated. If one is empty, its array stays Nothing, and the
            ' first row add that indexes it throws into the Catch. When non-empty, lstrCabecalho
            ' must give at least 3 fields and lstrCabecalho_1 at least 20.
            If lstrCabecalho <> "" Then larrCabecalho = lstrCabecalho.Split("|")
            ' The print date is in day/month/year form, while every SQL filter below uses
            ' yyyy-MM-dd text for the same date.
            lstrDtImpresso = Format(adteFaixa, "dd/MM/yyyy")
            If lstrCabecalho_1 <> "" Then larrCabecalho_1 = lstrCabecalho_1.Split("|")
            ' One row per bank with payments on the chosen date; the result is used only to add
            ' the per-bank header rows below.
            lstrSQL = "SELECT distinct(banco) as idbanco, NMBANCO  FROM " + istrTabela + "  WHERE datapag = '" + Format(adteFaixa, "yyyy-MM-dd") + "'"
            lentTempRecbtos.TABLE = lstrSQL
            ldtblBanco = lrepTempRecbtos.Execute_2(lentTempRecbtos)
            For Each dr As DataRow In ldtblBanco.Rows
                ' Each bank gets one header row with the same 31-value layout as the data rows: 20
                ' column texts, 3 header fields, the date twice, company name, address, phone and
                ' site, bank name, bank code and logo.
                dt_Relatorio_1.Rows.Add(larrCabecalho_1(0), larrCabecalho_1(1), larrCabecalho_1(2), larrCabecalho_1(3), larrCabecalho_1(4),
                                        larrCabecalho_1(5), larrCabecalho_1(6), larrCabecalho_1(7), larrCabecalho_1(8),
                                        larrCabecalho_1(9), larrCabecalho_1(10), larrCabecalho_1(11), larrCabecalho_1(12),
                                        larrCabecalho_1(13), larrCabecalho_1(14), larrCabecalho_1(15), larrCabecalho_1(16),
                                        larrCabecalho_1(17), larrCabecalho_1(18), larrCabecalho_1(19),
                                        larrCabecalho(0), larrCabecalho(1), larrCabecalho(2),
                                        lstrDtImpresso, lstrDtImpresso,
                                        gstrEmpresa_Nome,
                                        gstrEmpresa_Endereco,
                                        gstrEmpresa_Fone + " - " + gstrEmpresa_Site,
                                        IIf(IsDBNull(dr.Item("NMBANCO")), "", dr.Item("NMBANCO")),
                                        IIf(IsDBNull(dr.Item("idbanco")), "", dr.Item("idbanco")), lbImagem
                                        )
            Next
            ' The returned text is used as a SELECT prefix; each later query appends its own WHERE
            ' and GROUP BY, so the text must end before any WHERE clause.
            lstrSQL = RelatorioPaisagemSelecionaDados(1, lstrSQL, istrTabela)
            ' The progress bar is started with lintK as its range. Each class iteration below
            ' advances it once, after that class's query has run.
            BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, lintK, " " + Format(adteFaixa, "yyyy-MM-dd") + " " & istrNomClass(1))
            For lintlinha = lintT To lintK - 1
                ' One grouped row per bank for this class, narrowed by the class condition at the
                ' same index as the class name.
                lentTempRecbtos.TABLE = lstrSQL + " WHERE datapag = '" + Format(adteFaixa, "yyyy-MM-dd") + "' AND " & istrCondicao(lintlinha) & " GROUP BY datapag, banco ASC "
                ldtblDados = lrepTempRecbtos.Execute_2(lentTempRecbtos)
                ' A result with no columns is skipped without setting lblnExecutou; a result with
                ' columns but no rows still sets it.
                If ldtblDados.Columns.Count > 0 Then
                    For Each dr As DataRow In ldtblDados.Rows
                        lstrTamVale = ""
                        ' Builds a 21-field pipe string: 19 formatted amounts, then bank name and
                        ' bank code. A DBNull amount prints as 0 or 0.00, and Format applies the
                        ' current culture's separators.
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("ncons")), 0, dr.Item("ncons")), "#,##0") + "|"
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("kwhf")), 0, dr.Item("kwhf")), "#,##0.00") + "|"
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("consumo")), 0, dr.Item("consumo")), "#,##0.00") + "|"
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("bandeira")), 0, dr.Item("bandeira")), "#,##0.00") + "|"
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("icms")), 0, dr.Item("icms")), "#,##0.00") + "|"
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("pis")), 0, dr.Item("pis")), "#,##0.00") + "|"
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("cofins")), 0, dr.Item("cofins")), "#,##0.00") + "|"
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("reativo")), 0, dr.Item("reativo")), "#,##0.00") + "|"
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("importe")), 0, dr.Item("importe")), "#,##0.00") + "|"
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("tip")), 0, dr.Item("tip")), "#,##0.00") + "|"
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("eletrobras")), 0, dr.Item("eletrobras")), "#,##0.00") + "|"
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("taxados")), 0, dr.Item("taxados")), "#,##0.00") + "|"
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("diversos")), 0, dr.Item("diversos")), "#,##0.00") + "|"
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("convenios")), 0, dr.Item("convenios")), "#,##0.00") + "|"
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("ece")), 0, dr.Item("ece")), "#,##0.00") + "|"
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("reverso")), 0, dr.Item("reverso")), "#,##0.00") + "|"
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("retencao")), 0, dr.Item("retencao")), "#,##0.00") + "|"
                        ' The three ST taxes share one column. For example, icms_st 1.5, pis_st
                        ' null and cofins_st 2 add to 3.5, which prints as 3.50.
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("icms_st")), 0, dr.Item("icms_st")) + IIf(IsDBNull(dr.Item("pis_st")), 0, dr.Item("pis_st")) + IIf(IsDBNull(dr.Item("cofins_st")), 0, dr.Item("cofins_st")), "#,##0.00") + "|"
                        lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("total")), 0, dr.Item("total")), "#,##0.00") + "|"
                        ' The bank name and code go in unformatted, as the last two fields, so
                        ' they land at lstrRet(20) and lstrRet(21).
                        lstrTamVale = lstrTamVale & IIf(IsDBNull(dr.Item("nmbanco")), "", dr.Item("nmbanco")) & "|"
                        lstrTamVale = lstrTamVale & IIf(IsDBNull(dr.Item("banco")), 0, dr.Item("banco"))

                        If lstrTamVale <> "" Then
                            ' The class name is put in front as the first field. When istrTamCol
                            ' contributes no pipe of its own, the split gives 22 fields: name at
                            ' 0, amounts at 1 to 19, bank name at 20 and code at 21.
                            lstrDados = istrTamCol & istrNomClass(lintlinha) & "|" & lstrTamVale
                            If lstrDados <> "" Then lstrRet = lstrDados.Split("|")
                            ' Columns 0 to 19 of the report row take the class name and the 19
                            ' amounts, matching the 20 header texts of the bank header row.
                            dt_Relatorio_1.Rows.Add(lstrRet(0), lstrRet(1), lstrRet(2), lstrRet(3), lstrRet(4),
                                            lstrRet(5), lstrRet(6), lstrRet(7), lstrRet(8),
                                            lstrRet(9), lstrRet(10), lstrRet(11), lstrRet(12),
                                            lstrRet(13), lstrRet(14), lstrRet(15), lstrRet(16),
                                            lstrRet(17), lstrRet(18), lstrRet(19),
                                            larrCabecalho(0), larrCabecalho(1), larrCabecalho(2),
                                            lstrDtImpresso, lstrDtImpresso,
                                            gstrEmpresa_Nome,
                                            gstrEmpresa_Endereco,
                                            gstrEmpresa_Fone + " - " + gstrEmpresa_Site,
                                            lstrRet(20), lstrRet(21),
                                            lbImagem
                                            )
                        End If


                    Next
                    lblnExecutou = True
                End If
                ' Advances the progress bar and labels it with the class just processed.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " " + Format(adteFaixa, "yyyy-MM-dd") + " " & istrNomClass(lintlinha))
            Next

            ' The same SELECT with no class condition, grouped only by bank, gives each bank's
            ' total across every class for the date.
            lentTempRecbtos.TABLE = lstrSQL + " WHERE datapag = '" + Format(adteFaixa, "yyyy-MM-dd") + "' GROUP BY banco "
            ldtblDados = lrepTempRecbtos.Execute_2(lentTempRecbtos)
            If ldtblDados.Columns.Count > 0 Then
                For Each dr As DataRow In ldtblDados.Rows
                    lstrTamVale = ""
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("ncons")), 0, dr.Item("ncons")), "#,##0") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("kwhf")), 0, dr.Item("kwhf")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("consumo")), 0, dr.Item("consumo")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("bandeira")), 0, dr.Item("bandeira")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("icms")), 0, dr.Item("icms")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("pis")), 0, dr.Item("pis")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("cofins")), 0, dr.Item("cofins")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("reativo")), 0, dr.Item("reativo")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("importe")), 0, dr.Item("importe")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("tip")), 0, dr.Item("tip")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("eletrobras")), 0, dr.Item("eletrobras")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("taxados")), 0, dr.Item("taxados")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("diversos")), 0, dr.Item("diversos")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("convenios")), 0, dr.Item("convenios")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("ece")), 0, dr.Item("ece")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("reverso")), 0, dr.Item("reverso")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("retencao")), 0, dr.Item("retencao")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("icms_st")), 0, dr.Item("icms_st")) + IIf(IsDBNull(dr.Item("pis_st")), 0, dr.Item("pis_st")) + IIf(IsDBNull(dr.Item("cofins_st")), 0, dr.Item("cofins_st")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale + Format(IIf(IsDBNull(dr.Item("total")), 0, dr.Item("total")), "#,##0.00") + "|"
                    lstrTamVale = lstrTamVale & IIf(IsDBNull(dr.Item("nmbanco")), "", dr.Item("nmbanco")) & "|"
                    lstrTamVale = lstrTamVale & IIf(IsDBNull(dr.Item("banco")), 0, dr.Item("banco"))

                    ' The literal "Total" takes the class-name slot, so the split lines up with
                    ' the per-class rows and the same indexes apply.
                    lstrDados = istrTamCol + "Total|" + lstrTamVale
                    If lstrDados <> "" Then lstrRet = lstrDados.Split("|")
                    dt_Relatorio_1.Rows.Add(lstrRet(0), lstrRet(1), lstrRet(2), lstrRet(3), lstrRet(4),
                                        lstrRet(5), lstrRet(6), lstrRet(7), lstrRet(8),
                                        lstrRet(9), lstrRet(10), lstrRet(11), lstrRet(12),
                                        lstrRet(13), lstrRet(14), lstrRet(15), lstrRet(16),
                                        lstrRet(17), lstrRet(18), lstrRet(19),
                                        larrCabecalho(0), larrCabecalho(1), larrCabecalho(2),
                                        lstrDtImpresso, lstrDtImpresso,
                                        gstrEmpresa_Nome,
                                        gstrEmpresa_Endereco,
                                        gstrEmpresa_Fone + " - " + gstrEmpresa_Site,
                                        lstrRet(20), lstrRet(21),
                                        lbImagem
                                        )
                Next
                ' The totals query can also mark the run as done, even when every per-class query
                ' returned no columns.
                lblnExecutou = True
            End If
            ' Item details are fetched only when at least one summary query returned a table.
            If lblnExecutou Then
                ' The details come from the items table, named as the base table plus "_itens",
                ' using the current option index and the fixed value 3.
                ldtblEventosItens = ImprimeDetalhamentosPaisagem_Diario(istrTabela + "_itens", cmbOpcao.SelectedIndex, 3, adteFaixa)
                If ldtblEventosItens.Columns.Count > 0 Then
                    For Each dr As DataRow In ldtblEventosItens.Rows
                        ' Each detail row holds the print date, code, description, value, total,
                        ' the three header fields, group and bank id. A DBNull field becomes an
                        ' empty string.
                        dt_Relatorio_2.Rows.Add(lstrDtImpresso, IIf(IsDBNull(dr.Item("CODIGO")), "", dr.Item("CODIGO")),
                                    IIf(IsDBNull(dr.Item("DESCRICAO")), "", dr.Item("DESCRICAO")),
                                    IIf(IsDBNull(dr.Item("VALOR")), "", dr.Item("VALOR")),
                                    IIf(IsDBNull(dr.Item("TOTAL")), "", dr.Item("TOTAL")),
                                    larrCabecalho(0), larrCabecalho(1), larrCabecalho(2),
                                    IIf(IsDBNull(dr.Item("GRUPO")), "", dr.Item("GRUPO")),
                                    IIf(IsDBNull(dr.Item("id_banco")), "", dr.Item("id_banco"))
                                    )
                    Next
                End If
            End If
            If chkcontabilidade.Checked Then
                'ABRIMOS MAIS UM BLOCO PARA REGISTRO CONTABIL
                lintNumRegistros = 7
                lblnItemOK = False
                ' DISTINCT covers the zone alone, so a zone shared by several cities is listed
                ' once and gets a single step.
                lstrSQL = "SELECT distinct b.zona FROM CIP a inner join MUNIC b on (a.cidade = b.cod) "
                lentTempReceitItensZenroZa.TABLE = lstrSQL
                ldtblDados = lrepTempReceitItensZenroZa.Execute_2(lentTempReceitItensZenroZa)
                ' Zones are collected into one string, each followed by ";", for example "A;B;".
                lstrCidadeZona = ""
                If ldtblDados.Rows.Count > 0 Then
                    For Each dr As DataRow In ldtblDados.Rows
                        lstrZona = IIf(IsDBNull(dr.Item("zona")), "", dr.Item("zona"))
                        lstrCidadeZona = lstrCidadeZona + lstrZona + ";"
                    Next
                Else
                    ' With no zones the string stays empty, and the Split below also gives a zero
                    ' count.
                    lintNumCidades = 0
                End If
                ' Because of the trailing ";", the split holds one extra empty element. "A;B;"
                ' gives three elements, so UBound is 2, which equals the number of zones; an empty
                ' string gives one element and UBound 0.
                larrCidades = Split(lstrCidadeZona, ";")
                lintNumCidades = UBound(larrCidades)
                ' Each class goes through seven fixed steps plus one per zone. With two zones that
                ' is nine steps, the ninth being the difference step.
                lintNumRegistros = lintNumRegistros + lintNumCidades
                ' Accounting entries are produced for classes lintT through lintK - 2, using the
                ' accounting conditions and names at the same index.
                For lintlinha = lintT To lintK - 2
                    ldblTotalBanco = 0
                    ldblValorBanco = 0
                    lintValBanco = 0

                    ' lintIx points at the next zone to post. It restarts at 0 for every class and
                    ' only moves after a zone step.
                    lintIx = 0
                    ' Step 1 posts bank totals. Steps 5 onward take the zones first, then the
                    ' remaining code groups, and the final step posts the difference against the
                    ' bank total.
                    For lint = 1 To lintNumRegistros
                        lblnItemOK = False

                        If (lint = 1) Then
                            ' Step 1 reads the main table: one summed total per bank for this
                            ' class and date.
                            lstrSQL = "SELECT banco, classe, sum(total) as valor, datapag  FROM " + istrTabela + "  WHERE " & istrCondicao_Contabilidade(lintlinha) & " AND datapag = '" & Format(adteFaixa, "yyyy-MM-dd") & "' GROUP BY banco ASC "
                        Else

                            ' Zone steps are those after step 4 while zones remain. With two
                            ' zones, steps 5 and 6 use zones 0 and 1, and steps 7 onward fall back
                            ' to code groups.
                            If lintNumCidades > 0 And lint > 4 And lintIx < lintNumCidades Then
                                lblnItemOK = True
                                lstrZona = larrCidades(lintIx)
                                ' The zone query is the only one that selects the zona column,
                                ' which the zone branch of the row loop reads.
                                lstrSQL = "SELECT sum(credito) as valor, classe, idbanco, grupo, lote, CCUSTO, HISTORICO, REGSOC,codigo,zona  FROM " + istrTabela + "_itensContabilidade  WHERE zona= '" + lstrZona + "' AND codigo in (" + fRetornaCodigoContabilidadeCIP(1) + ")  AND " & istrCondicao_Contabilidade_itens(lintlinha) & " AND data = '" & Format(adteFaixa, "yyyy-MM-dd") & "' GROUP BY idbanco ASC"
                            Else
                                ' Non-zone steps select the item codes from
                                ' fRetornaCodigoContabilidade using the step number and zone
                                ' count, and sum credits per bank.
                                lstrSQL = "SELECT sum(credito) as valor, classe, idbanco, grupo, lote, CCUSTO, HISTORICO, REGSOC,codigo  FROM " + istrTabela + "_itensContabilidade  WHERE codigo in (" + fRetornaCodigoContabilidade(lint, lintNumCidades) + ")  AND " & istrCondicao_Contabilidade_itens(lintlinha) & " AND data = '" & Format(adteFaixa, "yyyy-MM-dd") & "' GROUP BY idbanco ASC "
                            End If
                        End If
                        lentTempReceitItensZenroZa.TABLE = lstrSQL
                        ' Execute_2 runs the text set on TABLE just above; lstrSQL is rebuilt for
                        ' every step, so the overwrite at the last step does not carry over.
                        ldtConta = lrepTempReceitItensZenroZa.Execute_2(lentTempReceitItensZenroZa)
                        If ldtConta.Rows.Count > 0 Then
                            For Each dr As DataRow In ldtConta.Rows
                                ' Step 1 adds two rows per bank: one that names the class with
                                ' both amounts at 0, then the fixed-account entry holding the bank
                                ' total.
                                If (lint = 1) Then
                                    dt_Relatorio_4.Rows.Add("", lstrDtImpresso, "", "", istrNomClass_Contabilidade_itens(lintlinha), 0, 0, "", "", lstrDtImpresso,
                                       IIf(IsDBNull(dr.Item("banco")), "", dr.Item("banco")), "B")
                                    lstrValor = "ARREC " + Format(adteFaixa, "MM/yyyy") + " - " & IIf(IsDBNull(dr.Item("banco")), "", dr.Item("banco"))
                                    lstrContaContabil = "ARREC. CLASSIFICADA REF. MÊS " + Format(adteFaixa, "MM-yyyy") + " CONFORME REL. DE ARREC. NO ITEM APC"
                                    ' The bank total goes in the first of the two amount columns,
                                    ' while every item and zone entry goes in the second, so step
                                    ' 1 sits opposite the rest.
                                    dt_Relatorio_4.Rows.Add("1102.4.00.00.000.0.001",
                                                                            lstrDtImpresso,
                                                                            lstrValor,
                                                                            "",
                                                                            lstrContaContabil,
                                                                            IIf(IsDBNull(dr.Item("valor")), 0, dr.Item("valor")),
                                                                            0, "R", IIf(IsDBNull(dr.Item("classe")), "", dr.Item("classe")), lstrDtImpresso,
                                                                            IIf(IsDBNull(dr.Item("banco")), "", dr.Item("banco")), "B")
                                ElseIf (lint = lintNumRegistros) Then
                                    ' On the last step, each returned item row is compared with
                                    ' the main-table total for the same bank and class, matched
                                    ' through the item row's idbanco.
                                    lstrSQL = "SELECT banco, classe, sum(total) as totalGeral, datapag  FROM " + istrTabela + "  WHERE " & istrCondicao_Contabilidade(lintlinha) & " AND datapag = '" & Format(adteFaixa, "yyyy-MM-dd") & "' AND  banco = '" & IIf(IsDBNull(dr.Item("idbanco")), "", dr.Item("idbanco")) & "' GROUP BY banco ASC "
                                    lentTempReceitItensZenroZa.TABLE = lstrSQL
                                    ldtConta_Banco = lrepTempReceitItensZenroZa.Execute_2(lentTempReceitItensZenroZa)
                                    ' If several rows come back, the last one's totalGeral is
                                    ' kept.
                                    For Each lbDr As DataRow In ldtConta_Banco.Rows
                                        ldblTotalBanco = IIf(IsDBNull(lbDr.Item("totalGeral")), 0, lbDr.Item("totalGeral"))
                                    Next
                                    ' Only the difference is posted on this step; the summed item
                                    ' value itself is not written.
                                    ldblValorBanco = IIf(IsDBNull(dr.Item("valor")), 0, dr.Item("valor"))
                                    ' Bank total minus the item value. A total of 1000 against an
                                    ' item value of 1030 gives -30, posted as 30 in the first
                                    ' amount column; against 970 it gives 30, posted in the
                                    ' second.
                                    ldblDiferencaBanco = ldblTotalBanco - ldblValorBanco
                                    If ldblDiferencaBanco < 0 Then
                                        ' The account depends only on whether the uppercased
                                        ' company acronym equals one fixed value; each sign branch
                                        ' repeats the same two-way choice.
                                        If UCase(gstrEmpresa_Sigla) = "PRIBENIA" Then
                                            dt_Relatorio_4.Rows.Add("1119.1.99.00.000.0.025", lstrDtImpresso,
                                                 IIf(IsDBNull(dr.Item("LOTE")), "", dr.Item("LOTE")),
                                                 IIf(IsDBNull(dr.Item("CCUSTO")), "", dr.Item("CCUSTO")),
                                                 IIf(IsDBNull(dr.Item("HISTORICO")), "", dr.Item("HISTORICO")) & " - " & fRetornaCodigoNome(lint, lintNumCidades),
                                                 ldblDiferencaBanco * -1,
                                                 0,
                                                  IIf(IsDBNull(dr.Item("REGSOC")), "", dr.Item("REGSOC")), IIf(IsDBNull(dr.Item("Classe")), "", dr.Item("Classe")),
                                                  lstrDtImpresso, IIf(IsDBNull(dr.Item("idbanco")), "", dr.Item("idbanco")), IIf(IsDBNull(dr.Item("GRUPO")), "", dr.Item("GRUPO")))
                                        Else
                                            dt_Relatorio_4.Rows.Add("1102.4.00.00.000.0.001", lstrDtImpresso,
                                                 IIf(IsDBNull(dr.Item("LOTE")), "", dr.Item("LOTE")),
                                                 IIf(IsDBNull(dr.Item("CCUSTO")), "", dr.Item("CCUSTO")),
                                                 IIf(IsDBNull(dr.Item("HISTORICO")), "", dr.Item("HISTORICO")) & " - " & fRetornaCodigoNome(lint, lintNumCidades),
                                                 ldblDiferencaBanco * -1,
                                                 0,
                                                  IIf(IsDBNull(dr.Item("REGSOC")), "", dr.Item("REGSOC")), IIf(IsDBNull(dr.Item("Classe")), "", dr.Item("Classe")),
                                                  lstrDtImpresso, IIf(IsDBNull(dr.Item("idbanco")), "", dr.Item("idbanco")), IIf(IsDBNull(dr.Item("GRUPO")), "", dr.Item("GRUPO")))
                                        End If
                                    Else
                                        If UCase(gstrEmpresa_Sigla) = "PRIBENIA" Then
                                            dt_Relatorio_4.Rows.Add("1119.1.99.00.000.0.025", lstrDtImpresso,
                                                 IIf(IsDBNull(dr.Item("LOTE")), "", dr.Item("LOTE")),
                                                 IIf(IsDBNull(dr.Item("CCUSTO")), "", dr.Item("CCUSTO")),
                                                 IIf(IsDBNull(dr.Item("HISTORICO")), "", dr.Item("HISTORICO")) & " - " & fRetornaCodigoNome(lint, lintNumCidades),
                                                 0,
                                                 ldblDiferencaBanco, IIf(IsDBNull(dr.Item("REGSOC")), "", dr.Item("REGSOC")), IIf(IsDBNull(dr.Item("Classe")), "", dr.Item("Classe")),
                                                  lstrDtImpresso, IIf(IsDBNull(dr.Item("idbanco")), "", dr.Item("idbanco")), IIf(IsDBNull(dr.Item("GRUPO")), "", dr.Item("GRUPO")))
                                        Else
                                            dt_Relatorio_4.Rows.Add("1102.4.00.00.000.0.001", lstrDtImpresso,
                                                 IIf(IsDBNull(dr.Item("LOTE")), "", dr.Item("LOTE")),
                                                 IIf(IsDBNull(dr.Item("CCUSTO")), "", dr.Item("CCUSTO")),
                                                 IIf(IsDBNull(dr.Item("HISTORICO")), "", dr.Item("HISTORICO")) & " - " & fRetornaCodigoNome(lint, lintNumCidades),
                                                 0,
                                                 ldblDiferencaBanco, IIf(IsDBNull(dr.Item("REGSOC")), "", dr.Item("REGSOC")), IIf(IsDBNull(dr.Item("Classe")), "", dr.Item("Classe")),
                                                  lstrDtImpresso, IIf(IsDBNull(dr.Item("idbanco")), "", dr.Item("idbanco")), IIf(IsDBNull(dr.Item("GRUPO")), "", dr.Item("GRUPO")))
                                        End If

                                    End If

                                Else
                                    ' Repeats the test from the query choice. lintIx changes only
                                    ' after the row loop, so inside a step it picks the zone
                                    ' branch exactly when the zone query, the one with the zona
                                    ' column, produced these rows.
                                    If lintNumCidades > 0 And lint > 4 And lintIx < lintNumCidades Then
                                        ' For zone entries, the account comes from
                                        ' sRetornaContaTaxas with the code and zone and no class,
                                        ' and the history text is followed by the name
                                        ' fRetornaCodigoNomeCIP gives for the zone.
                                        dt_Relatorio_4.Rows.Add(sRetornaContaTaxas(IIf(IsDBNull(dr.Item("codigo")), "", dr.Item("codigo")), "", IIf(IsDBNull(dr.Item("zona")), "", dr.Item("zona"))), lstrDtImpresso,
                                                 IIf(IsDBNull(dr.Item("LOTE")), "", dr.Item("LOTE")),
                                                 IIf(IsDBNull(dr.Item("CCUSTO")), "", dr.Item("CCUSTO")),
                                                 IIf(IsDBNull(dr.Item("HISTORICO")), "", dr.Item("HISTORICO")) & " - " & fRetornaCodigoNomeCIP(IIf(IsDBNull(dr.Item("zona")), "", dr.Item("zona"))),
                                                 0, IIf(IsDBNull(dr.Item("valor")), 0, dr.Item("valor")),
                                                 IIf(IsDBNull(dr.Item("REGSOC")), "", dr.Item("REGSOC")), IIf(IsDBNull(dr.Item("Classe")), "", dr.Item("Classe")),
                                                  lstrDtImpresso, IIf(IsDBNull(dr.Item("idbanco")), "", dr.Item("idbanco")), IIf(IsDBNull(dr.Item("GRUPO")), "", dr.Item("GRUPO")))
                                    Else
                                        ' For code-group entries, the account comes from the code
                                        ' and class with no zone, and the history suffix comes
                                        ' from the step number and zone count.
                                        dt_Relatorio_4.Rows.Add(sRetornaContaTaxas(IIf(IsDBNull(dr.Item("codigo")), "", dr.Item("codigo")), IIf(IsDBNull(dr.Item("Classe")), "", dr.Item("Classe")), ""), lstrDtImpresso,
                                                 IIf(IsDBNull(dr.Item("LOTE")), "", dr.Item("LOTE")),
                                                 IIf(IsDBNull(dr.Item("CCUSTO")), "", dr.Item("CCUSTO")),
                                                 IIf(IsDBNull(dr.Item("HISTORICO")), "", dr.Item("HISTORICO")) & " - " & fRetornaCodigoNome(lint, lintNumCidades),
                                                 0, IIf(IsDBNull(dr.Item("valor")), 0, dr.Item("valor")),
                                                 IIf(IsDBNull(dr.Item("REGSOC")), "", dr.Item("REGSOC")), IIf(IsDBNull(dr.Item("Classe")), "", dr.Item("Classe")),
                                                  lstrDtImpresso, IIf(IsDBNull(dr.Item("idbanco")), "", dr.Item("idbanco")), IIf(IsDBNull(dr.Item("GRUPO")), "", dr.Item("GRUPO")))
                                    End If


                                End If

                            Next
                            ' A zone step advances lintIx whether or not its query returned rows,
                            ' so an empty zone does not stall the remaining zones.
                            If lblnItemOK Then
                                lintIx = lintIx + 1
                            End If
                        Else
                            If lblnItemOK Then
                                lintIx = lintIx + 1
                            End If

                        End If
                    Next

                Next

            End If
            ' The result reports only whether the summary queries ran; the accounting block does
            ' not affect it.
            ImprimeResumoDiario = lblnExecutou
        Catch ex As Exception
            ' Err.Description reflects the exception caught here; the function returns False.
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: ImprimeResumoDiario", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


#End Region


End Class
