' Builds the data for a per-bank daily receipts summary report, plus an optional accounting-entry
' listing, for the date `adteFaixa`. Every row goes into form-level DataTables that the report
' later reads. The function first writes one header row per bank into `dt_Relatorio_1`. It then
' adds a formatted totals row for each payment class and bank, and a final per-bank "Total" row.
' If any of those queries returned a result, it fills `dt_Relatorio_2` with item details. When
' `chkcontabilidade` is checked, it walks a fixed sequence of account-code groups and zones for
' each class and writes ledger lines into `dt_Relatorio_4`. All SQL is built as text, stored in an
' entity's `TABLE` property and run through that repository's `Execute_2`.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.DAL.VetorBancoDados
Imports dalmera.Util
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports AxMSFlexGridLib
Imports System.Net.Mail
Imports MimeKit
Imports MailKit.Net.Imap
Imports System.ServiceProcess
Imports System.Drawing
Imports Microsoft.Office.Interop
Imports GemBox
Imports GemBox.Spreadsheet
Imports System.Security.Cryptography.X509Certificates
Imports MailKit.Security
Imports MailKit
Imports dalmera.Servico
Imports dalmera.SuiteClient
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Linq
Imports System.EnterpriseServices
Imports System.Text.RegularExpressions

Partial Friend Class FrmRecebimentos
    Inherits System.Windows.Forms.Form


#Region "Funções de Relatórios"

    ''' <summary>
    ''' Extremamente Lento
    ''' </summary>
    Private Function ImprimeTotalGeralBancos(ByVal adteFaixa As Date,
    ByVal lstrCabecalho As String,
    ByVal lstrCabecalho_1 As String) As Boolean
        Dim dt_Temp As New DataTable
        Dim dt_BancosLote As New DataTable
        Dim dt_BancosLoteData_Itens As New DataTable
        ' Receives one step's per-bank rows in the accounting section; `dt_BancosLoteData_Itens`
        ' is reused for the class rows, the grand totals and the zone list in turn.
        Dim dt_BancosLoteData_itens_Ocr_periodo As New DataTable

        ' Pipe-delimited string of one result row's formatted values, later split back into report
        ' columns.
        Dim _Relatorio As String = ""
        Dim iK As Integer
        Dim sSQL As String

        ' The same entity/repository pair runs every summary query; each query is set by assigning
        ' its full SQL text to `TABLE` before calling `Execute_2`.
        Dim tEntTempRecBtos As New entidadeTempRecbtos
        Dim tBLLTempRecBtos As New repositorioTempRecbtos

        ' A second pair runs the accounting-section queries, including the per-bank lookup made
        ' while that section's rows are being iterated.
        Dim tEntTempRecBtos_Itens_contabilidade As New entidadeTempRecbtosItensContabilidade
        Dim tBLLTempRecBtos_Itens_contabilidade As New repositorioTempRecbtosItensContabilidade

        Dim auxopcao As Integer

        Dim aux_Str_MovBanco As String = ""
        Dim aux_Str_MovBanco_1 As String = ""
        Dim aux_Str_MovBanco_Final As String = ""
        ' Both header arrays stay Nothing when their input string is empty, so a later index into
        ' them raises an exception that the Catch reports.
        Dim strCabec() As String
        Dim strCabec_1() As String
        Dim xResult As String()
        Dim xV As String
        ' Holds the logo of the last company row read; the same bytes are attached to every
        ' `dt_Relatorio_1` row.
        Dim imagem As Byte()
        Dim lstEmpresa As Object

        Dim tEntempresa As New entidadeEmpresa
        Dim tBllEmpresa As New repositorioEmpresa

        Dim strPeriodo As String
        Dim strPeriodo_1 As String

        Dim backupSelect As String

        Try

            ' The result stays False unless the end of the Try is reached, so any caught exception
            ' makes the function report failure.
            ImprimeTotalGeralBancos = False

            ' Becomes True once a summary query returns a table with columns; it is the function's
            ' return value and also gates the detail section.
            Dim rBoleto As Boolean = False

            Dim li_Cont As Integer
            Dim li_Cont2 As Integer

            ' The `istrNomClass` bounds drive both the summary loop and the accounting loop, which
            ' use `istrCondicao` and `istrCondicao_Contabilidade` at the same indexes.
            li_Cont = LBound(istrNomClass)
            li_Cont2 = UBound(istrNomClass)

            iblnCabecDia = False
            'IMAGEM LOGOTIPO
            lstEmpresa = tBllEmpresa.Select(tEntempresa)
            ' `lstEmpresa` is declared As Object, so `Count` and the For Each are resolved at run
            ' time against whatever `Select` returns.
            If lstEmpresa.Count <> 0 Then
                ' The loop keeps overwriting `imagem`, so only the final company's `LOGOTIPO` is
                ' used; with no companies it stays Nothing.
                For Each t_Empresa As entidadeEmpresa In lstEmpresa
                    imagem = t_Empresa.LOGOTIPO
                Next
            End If

            'trecho carrega array com os dados do cabeçalho personalizável

            If lstrCabecalho <> String.Empty Then
                ' At least three fields are needed here, because indexes 0 to 2 of `strCabec` are
                ' copied into every report row below.
                strCabec = lstrCabecalho.Split("|")
            End If

            ' Day-first text used both as start and end period in the report rows. The SQL filters
            ' further down use a separate `yyyy-MM-dd` form of the same date.
            strPeriodo = Format(adteFaixa, "dd/MM/yyyy")

            'trecho carrega array com os dados do cabeçalho personalizável

            If lstrCabecalho_1 <> String.Empty Then
                ' At least twenty fields are needed here, because `strCabec_1(0)` through `(19)`
                ' fill the twenty leading columns of each bank header row.
                strCabec_1 = lstrCabecalho_1.Split("|")
            End If

            ' One row per distinct bank in the working table; each row becomes a header block for
            ' that bank.
            sSQL = "SELECT distinct(banco) as idbanco, NMBANCO  FROM " & istrTabela & " "

            tEntTempRecBtos.TABLE = sSQL

            dt_BancosLote = tBLLTempRecBtos.Execute_2(tEntTempRecBtos)

            For Each LinhaBancosLote As DataRow In dt_BancosLote.Rows

                ' Column layout shared by all `dt_Relatorio_1` rows: 20 value columns, 3 header
                ' texts, the period twice, company name, address, phone with site, bank name, bank
                ' code, then the logo.
                dt_Relatorio_1.Rows.Add(strCabec_1(0), strCabec_1(1), strCabec_1(2), strCabec_1(3), strCabec_1(4), strCabec_1(5), strCabec_1(6), strCabec_1(7), strCabec_1(8), strCabec_1(9),
                                        strCabec_1(10), strCabec_1(11), strCabec_1(12), strCabec_1(13), strCabec_1(14), strCabec_1(15), strCabec_1(16), strCabec_1(17), strCabec_1(18), strCabec_1(19),
                                        strCabec(0), strCabec(1), strCabec(2), strPeriodo, strPeriodo, gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site,
                                        IIf(IsDBNull(LinhaBancosLote("NMBANCO")) = True, "", LinhaBancosLote("NMBANCO")),
                                        IIf(IsDBNull(LinhaBancosLote("idbanco")) = True, "", LinhaBancosLote("idbanco")), imagem)

            Next

            ' Replaces the bank-list SQL with the base aggregate SELECT used by the class loop and
            ' the grand total below; the previous `sSQL` text is passed in as an argument.
            sSQL = RelatorioPaisagemSelecionaDados(1, sSQL, istrTabela, 0, "")

            ' First progress call: passes 0, the upper bound of `istrNomClass` and the label at
            ' index 1, which must therefore exist.
            BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, li_Cont2, " " & Format(adteFaixa, "yyyy-MM-dd") & " " & istrNomClass(1))

            ' The loop stops one short of the upper bound of `istrNomClass`, so the entry at that
            ' final index is never queried or printed here.
            For iK = li_Cont To (li_Cont2 - 1) 'loop que lista as faturas por data e por banco'

                'aqui ele pega os dados da fatura e monta uma string com todos os dados, 

                'itens, sem filtro de data, que serão usados com filtro de data mais abaixo'

                tEntTempRecBtos.TABLE = sSQL & " WHERE " & istrCondicao(iK) & " GROUP BY datapag, banco ASC "

                ' Each class adds its own `WHERE` condition to the shared base SELECT, grouped by
                ' payment date and bank, so one class can yield several rows.
                dt_BancosLoteData_Itens = tBLLTempRecBtos.Execute_2(tEntTempRecBtos)

                ' This checks for columns, not rows. A result with columns but no rows adds
                ' nothing to the report, yet still sets `rBoleto` below.
                If dt_BancosLoteData_Itens.Columns.Count > 0 Then

                    For Each LinhaBancosLoteData_Itens As DataRow In dt_BancosLoteData_Itens.Rows

                        ' Each row starts from an empty string so that values from the previous
                        ' bank or date cannot carry over.
                        _Relatorio = ""
                        ' Null counts become 0 and get thousands grouping without decimals; for
                        ' example 12345 becomes "12,345". The actual separators follow the current
                        ' culture.
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("ncons")), 0, LinhaBancosLoteData_Itens("ncons")), "#,##0") & "|"

                        ' Each amount column maps DBNull to 0 and keeps two decimals; for example
                        ' 1234.5 becomes "1,234.50" under an English culture and "1.234,50" under
                        ' pt-BR.
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("kwhf")), 0, LinhaBancosLoteData_Itens("kwhf")), "#,##0.00") & "|"
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("consumo")), 0, LinhaBancosLoteData_Itens("consumo")), "#,##0.00") & "|"
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("bandeira")), 0, LinhaBancosLoteData_Itens("bandeira")), "#,##0.00") & "|"
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("icms")), 0, LinhaBancosLoteData_Itens("icms")), "#,##0.00") & "|"
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("pis")), 0, LinhaBancosLoteData_Itens("pis")), "#,##0.00") & "|"
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("cofins")), 0, LinhaBancosLoteData_Itens("cofins")), "#,##0.00") & "|"
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("reativo")), 0, LinhaBancosLoteData_Itens("reativo")), "#,##0.00") & "|"
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("importe")), 0, LinhaBancosLoteData_Itens("importe")), "#,##0.00") & "|"
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("tip")), 0, LinhaBancosLoteData_Itens("tip")), "#,##0.00") & "|"
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("eletrobras")), 0, LinhaBancosLoteData_Itens("eletrobras")), "#,##0.00") & "|"
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("taxados")), 0, LinhaBancosLoteData_Itens("taxados")), "#,##0.00") & "|"
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("diversos")), 0, LinhaBancosLoteData_Itens("diversos")), "#,##0.00") & "|"
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("convenios")), 0, LinhaBancosLoteData_Itens("convenios")), "#,##0.00") & "|"
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("ece")), 0, LinhaBancosLoteData_Itens("ece")), "#,##0.00") & "|"
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("reverso")), 0, LinhaBancosLoteData_Itens("reverso")), "#,##0.00") & "|"
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("retencao")), 0, LinhaBancosLoteData_Itens("retencao")), "#,##0.00") & "|"
                        ' The three substitution-tax columns are added together into one report
                        ' column, each DBNull counted as 0; for example 10 + 2.5 + DBNull gives
                        ' "12.50".
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("icms_st")), 0, LinhaBancosLoteData_Itens("icms_st")) + IIf(IsDBNull(LinhaBancosLoteData_Itens("pis_st")), 0, LinhaBancosLoteData_Itens("pis_st")) + IIf(IsDBNull(LinhaBancosLoteData_Itens("cofins_st")), 0, LinhaBancosLoteData_Itens("cofins_st")), "#,##0.00") & "|"
                        _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBancosLoteData_Itens("total")), 0, LinhaBancosLoteData_Itens("total")), "#,##0.00") & "|"
                        ' Bank name and bank code close the string without a trailing pipe, giving
                        ' 21 fields in all: 19 amounts, the name and the code.
                        _Relatorio = _Relatorio & IIf(IsDBNull(LinhaBancosLoteData_Itens("nmbanco")), "", LinhaBancosLoteData_Itens("nmbanco")) & "|"
                        _Relatorio = _Relatorio & IIf(IsDBNull(LinhaBancosLoteData_Itens("banco")), 0, LinhaBancosLoteData_Itens("banco"))

                        If _Relatorio <> "" Then

                            ' Prefixes the class label. When `istrTamCol` adds no pipe of its own,
                            ' index 0 is the label, 1 to 19 are the amounts, 20 is the bank name
                            ' and 21 is the bank code.
                            xV = istrTamCol & istrNomClass(iK) & "|" & _Relatorio

                            If xV <> String.Empty Then
                                xResult = xV.Split("|")
                            End If

                            ' Uses the same column layout as the bank header rows, with the split
                            ' values in place of the header fields, so that the report can pair
                            ' the rows by bank name and code.
                            dt_Relatorio_1.Rows.Add(xResult(0), xResult(1), xResult(2), xResult(3), xResult(4), xResult(5), xResult(6), xResult(7), xResult(8), xResult(9),
                                            xResult(10), xResult(11), xResult(12), xResult(13), xResult(14), xResult(15), xResult(16), xResult(17), xResult(18), xResult(19),
                                            strCabec(0), strCabec(1), strCabec(2), strPeriodo, strPeriodo, gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site,
                                            xResult(20), xResult(21), imagem)

                        End If


                    Next

                    ' Set once per class whose query returned columns, whether or not any rows
                    ' were added.
                    rBoleto = True

                End If

                ' Advances the progress display after each class, showing that class's label.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " " & Format(adteFaixa, "yyyy-MM-dd") & " " & istrNomClass(iK))

            Next

            'trecho de totalização do fim de página, termino

            tEntTempRecBtos.TABLE = sSQL & " GROUP BY banco "

            ' No `WHERE` is added here, so the totals cover the whole working table, grouped only
            ' by bank, no matter which class conditions were used above.
            dt_BancosLoteData_Itens = tBLLTempRecBtos.Execute_2(tEntTempRecBtos)

            'trecho de totalização do fim de página, termino

            If dt_BancosLoteData_Itens.Columns.Count > 0 Then

                ' One grand-total row per bank, formatted with exactly the same 21-field layout as
                ' the class rows.
                For Each LinhaBoleto_1 As DataRow In dt_BancosLoteData_Itens.Rows

                    _Relatorio = ""

                    'Aqui ele trabalha AS totais
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("ncons")), 0, LinhaBoleto_1("ncons")), "#,##0") & "|"

                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("kwhf")), 0, LinhaBoleto_1("kwhf")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("consumo")), 0, LinhaBoleto_1("consumo")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("bandeira")), 0, LinhaBoleto_1("bandeira")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("icms")), 0, LinhaBoleto_1("icms")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("pis")), 0, LinhaBoleto_1("pis")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("cofins")), 0, LinhaBoleto_1("cofins")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("reativo")), 0, LinhaBoleto_1("reativo")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("importe")), 0, LinhaBoleto_1("importe")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("tip")), 0, LinhaBoleto_1("tip")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("eletrobras")), 0, LinhaBoleto_1("eletrobras")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("taxados")), 0, LinhaBoleto_1("taxados")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("diversos")), 0, LinhaBoleto_1("diversos")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("convenios")), 0, LinhaBoleto_1("convenios")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("ece")), 0, LinhaBoleto_1("ece")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("reverso")), 0, LinhaBoleto_1("reverso")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("retencao")), 0, LinhaBoleto_1("retencao")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("icms_st")), 0, LinhaBoleto_1("icms_st")) + IIf(IsDBNull(LinhaBoleto_1("pis_st")), 0, LinhaBoleto_1("pis_st")) + IIf(IsDBNull(LinhaBoleto_1("cofins_st")), 0, LinhaBoleto_1("cofins_st")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & Format(IIf(IsDBNull(LinhaBoleto_1("total")), 0, LinhaBoleto_1("total")), "#,##0.00") & "|"
                    _Relatorio = _Relatorio & IIf(IsDBNull(LinhaBoleto_1("nmbanco")), "", LinhaBoleto_1("nmbanco")) & "|"
                    _Relatorio = _Relatorio & IIf(IsDBNull(LinhaBoleto_1("banco")), 0, LinhaBoleto_1("banco"))

                    ' The literal "Total" takes the class-label slot, so the report can tell these
                    ' rows apart from the per-class rows.
                    xV = istrTamCol & "Total|" & _Relatorio

                    If xV <> String.Empty Then
                        xResult = xV.Split("|")
                    End If

                    dt_Relatorio_1.Rows.Add(xResult(0), xResult(1), xResult(2), xResult(3), xResult(4), xResult(5), xResult(6), xResult(7), xResult(8), xResult(9),
                                        xResult(10), xResult(11), xResult(12), xResult(13), xResult(14), xResult(15), xResult(16), xResult(17), xResult(18), xResult(19),
                                        strCabec(0), strCabec(1), strCabec(2), strPeriodo, strPeriodo, gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site,
                                        xResult(20), xResult(21), imagem)

                Next

                ' Marks success even if the class loop found nothing, provided this totals query
                ' returned columns.
                rBoleto = True


            End If

            ' Item details are loaded only when some summary query produced a result; otherwise
            ' `dt_Relatorio_2` is left untouched.
            If rBoleto = True Then

                'auxopcao 1= PENDENTES 2= CLASSIFICADAS 3= TODAS
                'DATASET COM OS TOTAIS
                dt_Temp = ImprimeDetalhamentosPaisagem_Diario(istrTabela & "_itens", cmbOpcao.SelectedIndex, 3, adteFaixa, Date.MinValue)
                If dt_Temp.Columns.Count > 0 Then

                    For Each linha As DataRow In dt_Temp.Rows

                        ' Each detail row gets the period, code, description, value, total, the
                        ' three header texts, the group and the bank id. Every DBNull becomes an
                        ' empty string, including the two amount columns.
                        dt_Relatorio_2.Rows.Add(strPeriodo, IIf(IsDBNull(linha("CODIGO")) = True, "", linha("CODIGO")),
                                            IIf(IsDBNull(linha("DESCRICAO")) = True, "", linha("DESCRICAO")),
                                            IIf(IsDBNull(linha("VALOR")) = True, "", linha("VALOR")),
                                            IIf(IsDBNull(linha("TOTAL")) = True, "", linha("TOTAL")),
                                            strCabec(0), strCabec(1), strCabec(2),
                                            IIf(IsDBNull(linha("GRUPO")) = True, "", linha("GRUPO")),
                                             IIf(IsDBNull(linha("id_banco")) = True, "", linha("id_banco")))
                    Next

                End If

            End If

            ' The accounting section writes only to `dt_Relatorio_4` and has no effect on the
            ' returned value.
            If chkcontabilidade.Checked = True Then

                Dim str_ctt As String = ""

                Dim sub_str_ctt As String
                Dim arr_ctt As Object
                Dim pos_ctt As Integer
                Dim qtd_ctt As Integer
                Dim tam_ctt As Integer

                ' Base count of account-code steps per class. Each distinct zone found below adds
                ' one more step.
                Dim indice As Integer = 7

                Dim taxas_ath As Boolean = False

                'aqui ele pega obngrupo com zona reais
                sSQL = "SELECT distinct b.zona FROM CIP a inner join MUNIC b on (a.cidade = b.cod) "

                tEntTempRecBtos_Itens_contabilidade.TABLE = sSQL

                dt_BancosLoteData_Itens = tBLLTempRecBtos_Itens_contabilidade.Execute_2(tEntTempRecBtos_Itens_contabilidade)

                If dt_BancosLoteData_Itens.Rows.Count > 0 Then

                    For Each LinhaBancosLote As DataRow In dt_BancosLoteData_Itens.Rows

                        sub_str_ctt = IIf(IsDBNull(LinhaBancosLote("zona")) = True, "", LinhaBancosLote("zona"))
                        ' Each zone is followed by ";", so the string always ends with a
                        ' separator. A DBNull zone is stored as an empty entry.
                        str_ctt = str_ctt & sub_str_ctt & ";"

                    Next
                Else
                    qtd_ctt = 0


                End If

                ' The trailing ";" gives Split one extra empty element, so UBound equals the
                ' number of zones. For example, "A;B;" splits into {"A","B",""} and gives
                ' `qtd_ctt` = 2. An empty string splits into one empty element, which gives 0.
                arr_ctt = Split(str_ctt, ";")
                qtd_ctt = UBound(arr_ctt)

                ' Worked case: two zones make `indice` 9. Step 1 is the bank header, steps 5 and 6
                ' are zones A and B, steps 2 to 4 and 7 to 8 are code groups, and step 9 is the
                ' balancing line.
                indice = indice + qtd_ctt


                ' This loop stops two short of the upper bound of `istrNomClass`, one index
                ' earlier than the summary loop, and indexes the three accounting arrays with
                ' `iK`.
                For iK = li_Cont To (li_Cont2 - 2)   'loop que segregar as faturas por data'

                    ' `totalGeral` starts at zero for each class, not for each bank; it is only
                    ' reassigned when the balancing lookup returns a row.
                    Dim totalGeral As Double = 0
                    Dim totalLote As Double = 0
                    Dim totalsub As Double
                    Dim FindTx As Integer = 0

                    ' Zone position restarts for every class, so each class walks the zones from
                    ' the first.
                    pos_ctt = 0

                    'aqui ele pega os dados da fatura e monta uma string com todos os dados, 
                    'itens, sem filtro de data, que serão usados com filtro de data mais abaixo'

                    For j = 1 To indice

                        ' Cleared on every step so that only a zone query advances `pos_ctt`
                        ' afterwards.
                        taxas_ath = False

                        'aqui faz um controle para zona vazia'

                        If j = 1 Then


                            ' Step 1 reads each bank's total for this class on the report date.
                            ' These totals feed the header rows and the opening ledger line.
                            sSQL = "SELECT banco, classe, sum(total) as valor, datapag " &
                            " FROM " & istrTabela & " " &
                            " WHERE " & istrCondicao_Contabilidade(iK) &
                            " AND datapag = '" & Format(adteFaixa, "yyyy-MM-dd") & "' GROUP BY banco ASC "

                        ElseIf qtd_ctt > 0 And j > 4 And pos_ctt < qtd_ctt Then

                            ' A zone step happens only from step 5 on and only while zones remain.
                            ' Because `pos_ctt` advances once per zone step, steps 5 through 4 +
                            ' `qtd_ctt` use the zones in order.
                            taxas_ath = True

                            sub_str_ctt = arr_ctt(pos_ctt)

                            ' Sums credits for one zone, restricted to the codes returned by
                            ' `fRetornaCodigoContabilidadeCIP(1)`. Any quote in the zone text is
                            ' doubled so that it stays inside the SQL string literal.
                            sSQL = "SELECT sum(credito) as valor, classe, idbanco, grupo, lote, CCUSTO, HISTORICO, REGSOC,codigo,zona " &
                                       " FROM " & istrTabela & "_itensContabilidade " &
                                       " WHERE zona= '" & Replace(sub_str_ctt, "'", "''") & "' AND codigo in (" & fRetornaCodigoContabilidadeCIP(1) & ") " &
                                       " AND " & istrCondicao_Contabilidade_itens(iK) &
                                       " AND data = '" & Format(adteFaixa, "yyyy-MM-dd") & "' GROUP BY idbanco ASC"

                        Else

                            ' Every other step sums credits for the code list that
                            ' `fRetornaCodigoContabilidade` returns for this step number and zone
                            ' count, grouped per bank on the report date.
                            sSQL = "SELECT sum(credito) as valor, classe, idbanco, grupo, lote, CCUSTO, HISTORICO, REGSOC,codigo " &
                                       " FROM " & istrTabela & "_itensContabilidade " &
                                       " WHERE codigo in (" & fRetornaCodigoContabilidade(j, qtd_ctt) & ") " &
                                       " AND " & istrCondicao_Contabilidade_itens(iK) &
                                       " AND data = '" & Format(adteFaixa, "yyyy-MM-dd") & "' GROUP BY idbanco ASC "

                        End If

                        tEntTempRecBtos_Itens_contabilidade.TABLE = sSQL

                        ' The step's result is fully loaded into a DataTable here. That lets the
                        ' balancing lookup below reuse the same entity and `sSQL` while the rows
                        ' are iterated.
                        dt_BancosLoteData_itens_Ocr_periodo = tBLLTempRecBtos_Itens_contabilidade.Execute_2(tEntTempRecBtos_Itens_contabilidade)

                        If dt_BancosLoteData_itens_Ocr_periodo.Rows.Count > 0 Then

                            For Each LinhaDtlBanco As DataRow In dt_BancosLoteData_itens_Ocr_periodo.Rows 'cada linha é um banco'

                                If j = 1 Then 'cabeçalho'
                                    ' Marker row for the bank block: empty account, the class
                                    ' label as text, zero amounts and "B" in the last column.
                                    dt_Relatorio_4.Rows.Add("", strPeriodo, "", "", istrNomClass_Contabilidade_itens(iK), 0, 0, "", "", strPeriodo,
                     IIf(IsDBNull(LinhaDtlBanco("banco")) = True, "", LinhaDtlBanco("banco")), "B")

                                    'Aqui ele pode imprimir o lote'
                                    strPeriodo_1 = "ARREC " & Format(adteFaixa, "MM/yyyy") & " - " & IIf(IsDBNull(LinhaDtlBanco("banco")) = True, "", LinhaDtlBanco("banco"))

                                    'Aqui ele pode imprimir o valor'
                                    aux_Str_MovBanco_1 = "ARREC. CLASSIFICADA REF. MÊS " & Format(adteFaixa, "MM-yyyy") & " CONFORME REL. DE ARREC. NO ITEM APC"

                                    ' Opening ledger line: a fixed account with the bank's class
                                    ' total in the first amount column, "R" in the following
                                    ' column and "B" as the group.
                                    dt_Relatorio_4.Rows.Add("1102.4.00.00.000.0.001", strPeriodo, strPeriodo_1, "", aux_Str_MovBanco_1, IIf(IsDBNull(LinhaDtlBanco("valor")) = True, 0,
                                        LinhaDtlBanco("valor")), 0, "R", IIf(IsDBNull(LinhaDtlBanco("classe")) = True, "", LinhaDtlBanco("classe")), strPeriodo,
                             IIf(IsDBNull(LinhaDtlBanco("banco")) = True, "", LinhaDtlBanco("banco")), "B")

                                ElseIf j = indice Then

                                    ' Looks up this bank's class total on the report date; quotes
                                    ' in the bank id are doubled for the SQL literal.
                                    sSQL = "SELECT banco, classe, sum(total) as totalGeral, datapag " &
                            " FROM " & istrTabela & " " &
                            " WHERE " & istrCondicao_Contabilidade(iK) & " AND datapag = '" & Format(adteFaixa, "yyyy-MM-dd") &
                            "' AND  banco = '" & Replace(CStr(IIf(IsDBNull(LinhaDtlBanco("idbanco")) = True, "", LinhaDtlBanco("idbanco"))), "'", "''") & "' GROUP BY banco ASC "

                                    tEntTempRecBtos_Itens_contabilidade.TABLE = sSQL
                                    Dim dt_totalGeral As DataTable
                                    dt_totalGeral = tBLLTempRecBtos_Itens_contabilidade.Execute_2(tEntTempRecBtos_Itens_contabilidade)
                                    ' If several rows come back, the last one wins. If none come
                                    ' back, `totalGeral` keeps its earlier value for this class.
                                    For Each linhatotal As DataRow In dt_totalGeral.Rows
                                        totalGeral = IIf(IsDBNull(linhatotal("totalGeral")) = True, 0,
                                        linhatotal("totalGeral"))
                                    Next

                                    totalLote = IIf(IsDBNull(LinhaDtlBanco("valor")) = True, 0,
                                        LinhaDtlBanco("valor"))
                                    ' The difference decides the column. For example, 1000 - 1200
                                    ' = -200 is written as 200 in the first amount column, while
                                    ' 1000 - 300 = 700 goes in the second.
                                    totalsub = totalGeral - totalLote
                                    If totalsub < 0 Then
                                        ' Only the account code depends on the company acronym;
                                        ' one specific acronym gets a different fixed account, and
                                        ' the other fields match the following branch.
                                        If UCase(gstrEmpresa_Sigla) = "PRIBENIA" Then
                                            dt_Relatorio_4.Rows.Add("1119.1.99.00.000.0.025", strPeriodo, IIf(IsDBNull(LinhaDtlBanco("LOTE")) = True, "", LinhaDtlBanco("LOTE")),
                                          IIf(IsDBNull(LinhaDtlBanco("CCUSTO")) = True, "", LinhaDtlBanco("CCUSTO")),
                                               IIf(IsDBNull(LinhaDtlBanco("HISTORICO")) = True, "", LinhaDtlBanco("HISTORICO")) & " - " & fRetornaCodigoNome(j,
                                        qtd_ctt), totalsub * -1, 0, IIf(IsDBNull(LinhaDtlBanco("REGSOC")) = True, "", LinhaDtlBanco("REGSOC")),
                                        IIf(IsDBNull(LinhaDtlBanco("Classe")) = True, "", LinhaDtlBanco("Classe")), strPeriodo, IIf(IsDBNull(LinhaDtlBanco("idbanco")) = True, "", LinhaDtlBanco("idbanco")),
                                        IIf(IsDBNull(LinhaDtlBanco("GRUPO")) = True, "", LinhaDtlBanco("GRUPO")))

                                        Else

                                            dt_Relatorio_4.Rows.Add("1102.4.00.00.000.0.001", strPeriodo, IIf(IsDBNull(LinhaDtlBanco("LOTE")) = True, "", LinhaDtlBanco("LOTE")),
                                                    IIf(IsDBNull(LinhaDtlBanco("CCUSTO")) = True, "", LinhaDtlBanco("CCUSTO")),
                                                         IIf(IsDBNull(LinhaDtlBanco("HISTORICO")) = True, "", LinhaDtlBanco("HISTORICO")) & " - " & fRetornaCodigoNome(j,
                                                  qtd_ctt), totalsub * -1, 0, IIf(IsDBNull(LinhaDtlBanco("REGSOC")) = True, "", LinhaDtlBanco("REGSOC")),
                                                  IIf(IsDBNull(LinhaDtlBanco("Classe")) = True, "", LinhaDtlBanco("Classe")), strPeriodo, IIf(IsDBNull(LinhaDtlBanco("idbanco")) = True, "", LinhaDtlBanco("idbanco")),
                                                  IIf(IsDBNull(LinhaDtlBanco("GRUPO")) = True, "", LinhaDtlBanco("GRUPO")))
                                        End If


                                    Else
                                        ' When the difference is zero or positive it goes in the
                                        ' second amount column, again with the account code chosen
                                        ' by the company acronym.
                                        If UCase(gstrEmpresa_Sigla) = "PRIBENIA" Then
                                            dt_Relatorio_4.Rows.Add("1119.1.99.00.000.0.025", strPeriodo, IIf(IsDBNull(LinhaDtlBanco("LOTE")) = True, "", LinhaDtlBanco("LOTE")),
                                                IIf(IsDBNull(LinhaDtlBanco("CCUSTO")) = True, "", LinhaDtlBanco("CCUSTO")),
                                                        IIf(IsDBNull(LinhaDtlBanco("HISTORICO")) = True, "", LinhaDtlBanco("HISTORICO")) & " - " & fRetornaCodigoNome(j,
                                                 qtd_ctt), 0, totalsub, IIf(IsDBNull(LinhaDtlBanco("REGSOC")) = True, "", LinhaDtlBanco("REGSOC")),
                                                 IIf(IsDBNull(LinhaDtlBanco("Classe")) = True, "", LinhaDtlBanco("Classe")), strPeriodo, IIf(IsDBNull(LinhaDtlBanco("idbanco")) = True, "", LinhaDtlBanco("idbanco")),
                                                 IIf(IsDBNull(LinhaDtlBanco("GRUPO")) = True, "", LinhaDtlBanco("GRUPO")))
                                        Else
                                            dt_Relatorio_4.Rows.Add("1102.4.00.00.000.0.001", strPeriodo, IIf(IsDBNull(LinhaDtlBanco("LOTE")) = True, "", LinhaDtlBanco("LOTE")),
                                            IIf(IsDBNull(LinhaDtlBanco("CCUSTO")) = True, "", LinhaDtlBanco("CCUSTO")),
                                                    IIf(IsDBNull(LinhaDtlBanco("HISTORICO")) = True, "", LinhaDtlBanco("HISTORICO")) & " - " & fRetornaCodigoNome(j,
                                             qtd_ctt), 0, totalsub, IIf(IsDBNull(LinhaDtlBanco("REGSOC")) = True, "", LinhaDtlBanco("REGSOC")),
                                             IIf(IsDBNull(LinhaDtlBanco("Classe")) = True, "", LinhaDtlBanco("Classe")), strPeriodo, IIf(IsDBNull(LinhaDtlBanco("idbanco")) = True, "", LinhaDtlBanco("idbanco")),
                                             IIf(IsDBNull(LinhaDtlBanco("GRUPO")) = True, "", LinhaDtlBanco("GRUPO")))
                                        End If

                                    End If

                                ElseIf qtd_ctt > 0 And j > 4 And pos_ctt < qtd_ctt Then

                                    ' Zone line: the account comes from the row's code and zone,
                                    ' the history text is extended with the zone's name, and the
                                    ' summed credit goes in the second amount column.
                                    dt_Relatorio_4.Rows.Add(sRetornaContaTaxas(IIf(IsDBNull(LinhaDtlBanco("codigo")) = True, "", LinhaDtlBanco("codigo")), "",
                            IIf(IsDBNull(LinhaDtlBanco("zona")) = True, "", LinhaDtlBanco("zona"))),
                         strPeriodo, IIf(IsDBNull(LinhaDtlBanco("LOTE")) = True, "", LinhaDtlBanco("LOTE")),
                                    IIf(IsDBNull(LinhaDtlBanco("CCUSTO")) = True, "", LinhaDtlBanco("CCUSTO")),
                                                IIf(IsDBNull(LinhaDtlBanco("HISTORICO")) = True, "", LinhaDtlBanco("HISTORICO")) & " - " & fRetornaCodigoNomeCIP(IIf(IsDBNull(LinhaDtlBanco("zona")) = True, "", LinhaDtlBanco("zona"))), 0,
                                        IIf(IsDBNull(LinhaDtlBanco("valor")) = True, 0, LinhaDtlBanco("valor")),
                                        IIf(IsDBNull(LinhaDtlBanco("REGSOC")) = True, "", LinhaDtlBanco("REGSOC")),
                                        IIf(IsDBNull(LinhaDtlBanco("Classe")) = True, "", LinhaDtlBanco("Classe")), strPeriodo, IIf(IsDBNull(LinhaDtlBanco("idbanco")) = True, "", LinhaDtlBanco("idbanco")), IIf(IsDBNull(LinhaDtlBanco("GRUPO")) = True, "", LinhaDtlBanco("GRUPO")))


                                Else
                                    ' Code-group line: the account comes from the row's code and
                                    ' class, the history text carries the name returned for this
                                    ' step, and the credit goes in the second amount column.
                                    dt_Relatorio_4.Rows.Add(sRetornaContaTaxas(IIf(IsDBNull(LinhaDtlBanco("codigo")) = True, "", LinhaDtlBanco("codigo")), IIf(IsDBNull(LinhaDtlBanco("Classe")) = True, "", LinhaDtlBanco("Classe")), ""),
                         strPeriodo, IIf(IsDBNull(LinhaDtlBanco("LOTE")) = True, "", LinhaDtlBanco("LOTE")),
                              IIf(IsDBNull(LinhaDtlBanco("CCUSTO")) = True, "", LinhaDtlBanco("CCUSTO")),
                                   IIf(IsDBNull(LinhaDtlBanco("HISTORICO")) = True, "", LinhaDtlBanco("HISTORICO")) & " - " & fRetornaCodigoNome(j, qtd_ctt), 0,
                                            IIf(IsDBNull(LinhaDtlBanco("valor")) = True, 0, LinhaDtlBanco("valor")),
                                        IIf(IsDBNull(LinhaDtlBanco("REGSOC")) = True, "", LinhaDtlBanco("REGSOC")),
                                        IIf(IsDBNull(LinhaDtlBanco("Classe")) = True, "", LinhaDtlBanco("Classe")), strPeriodo, IIf(IsDBNull(LinhaDtlBanco("idbanco")) = True, "", LinhaDtlBanco("idbanco")),
                                        IIf(IsDBNull(LinhaDtlBanco("GRUPO")) = True, "", LinhaDtlBanco("GRUPO")))

                                End If

                            Next

                            ' The zone pointer moves after a zone step whether or not it returned
                            ' rows. This keeps later steps aligned with `arr_ctt`.
                            If taxas_ath = True Then

                                pos_ctt = pos_ctt + 1

                            End If

                        Else

                            If taxas_ath = True Then

                                pos_ctt = pos_ctt + 1

                            End If

                        End If

                    Next

                Next

            End If

            ' Only reached when no exception occurred; it returns whether any summary query
            ' produced a result, regardless of the accounting section.
            ImprimeTotalGeralBancos = rBoleto

        Catch ex As Exception
            ' The error is shown to the user rather than thrown again, and the caller gets False;
            ' rows added before the failure stay in the report tables.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ImprimeTotalGeralBancos",
                            "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Function

#End Region
End Class
