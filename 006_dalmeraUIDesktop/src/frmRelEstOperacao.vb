' Collects invoices from the nf table that match the chosen supply group, consumer classes, date
' criterion and zones. For each invoice it derives consumed and billed kWh and charge values from
' the invoice's service-item string, then stores one row per invoice in a work table named after
' this computer. cmdEmitir drives the flow: MontaTabela fills that table, ImprimeRelatorio runs
' grouped or per-invoice queries over it through MontaDetalhe, which writes report rows to the
' _Itens or Analitico companion table, and lPrint loads one of those into a Crystal Reports
' document. The three tables are created on load and dropped on close.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Friend Class frmRelEstOperacao
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Base name of the three work tables. "_Itens" (or "_itens") and "Analitico" are appended to
    ''' it for the synthetic and analytic report tables. It is set once on load.
    ''' </summary>
    Dim strTabela As String
    ''' <summary>
    ''' Scratch SQL shared by MontaTabela, ImprimeRelatorio and CarregaCidades. In ImprimeRelatorio
    ''' it holds the class condition that several MontaDetalhe calls reuse. MontaDetalhe and
    ''' PegaNomeClasse declare their own local istrSql, so their statements leave that condition
    ''' intact.
    ''' </summary>
    Dim istrSql As String
    Dim strTamCol As String

    ''' <summary>
    ''' Section title set by ImprimeRelatorio before each MontaDetalhe call. MontaDetalhe writes it
    ''' into the TIPO column of every row it inserts.
    ''' </summary>
    Dim istrTitulo As String

    ''' <summary>
    ''' istrTitulo1 takes the company name on load. istrTitulo2 holds the per-class heading that
    ''' istrTitulo is built from. istrTitulo3 describes the chosen date criterion and month or
    ''' period.
    ''' </summary>
    Dim istrTitulo1 As String
    Dim istrTitulo2 As String
    Dim istrTitulo3 As String

    ''' <summary>
    ''' Reset to empty at the start of each MontaDetalhe call and compared with strClasse there.
    ''' </summary>
    Dim strClasseOld As String
    ''' <summary>
    ''' Current class code and name. MontaTabela sets them per invoice, and MontaDetalhe reuses the
    ''' same fields per result row.
    ''' </summary>
    Dim strClasse As String
    Dim strNmClasse As String

    ''' <summary>
    ''' Set per section in ImprimeRelatorio and read by MontaDetalhe to choose the column set and
    ''' target table. After ImprimeRelatorio returns, cmdEmitir uses the last value set to decide
    ''' which report lPrint opens.
    ''' </summary>
    Dim blnAnalitico As Boolean

    ''' <summary>
    ''' All five are DataTable. dt is reassigned by MontaTabela, MontaDetalhe, PegaNomeClasse and
    ''' CarregaCidades. A loop over dt.Rows survives those reassignments because For Each evaluates
    ''' its collection once, on entry.
    ''' </summary>
    Dim dt, dt1, dt2, dt3, dt4 As DataTable

    ''' <summary>
    ''' The first pair runs reads through Consultar and returns DataTables. The second pair runs
    ''' DELETE, INSERT, CREATE and DROP statements through Execute, so reads and writes never share
    ''' a QUERY_NAME.
    ''' </summary>
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' Logo bytes and company details handed to sDadosEmpresa in cmdEmitir. lPrint puts the logo in
    ''' every DataSet row and sends the details as report parameters.
    ''' </summary>
    Dim LImagem As Byte()
    Dim sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa As String

    Dim bValidacao As Boolean

    ''' <summary>
    ''' Sets every date picker to today, fills the class and city lists, derives the work-table name
    ''' and recreates the tables. It then starts in month/year mode with the period pickers and
    ''' their label disabled.
    ''' </summary>
    Private Sub frmRelEstOperacao_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            DTPInicial.Value = Today
            DTPFinal.Value = Today
            DTPMesAno.Value = Today
            CarregaClasses(lvsClasses)
            CarregaCidades(lvsCidades)
            istrTitulo1 = gstrEmpresa_Nome

            ' Hyphens become underscores so the computer name forms a valid unquoted table
            ' identifier: a computer named PC-01 gets temprelestop_PC_01. Each workstation
            ' therefore works in its own tables.
            strTabela = "temprelestop_" & Replace(My.Computer.Name, "-", "_")
            sCriaTabelaAuxiliar()

            DTPMesAno.Enabled = True
            DTPInicial.Enabled = False
            DTPFinal.Enabled = False
            Label1(0).Enabled = False

            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelEstOperacao_Load" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Runs a whole emission in order: build the per-invoice table, summarise it into a report
    ''' table, load company data, then open the report that matches the mode.
    ''' </summary>
    Private Sub cmdEmitir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEmitir.Click
        Try
            ' MontaTabela calls DoEvents on every invoice, so clicks are processed while it runs.
            ' With the button disabled, a second click cannot start a new emission inside the
            ' first. The Finally block re-enables the button on every exit path.
            cmdEmitir.Enabled = False

            ' MontaTabela returns False when no class is checked or an error occurs, and then
            ' nothing is printed.
            If MontaTabela() Then
                ImprimeRelatorio()

                ' lPrint sends these company fields as report parameters and puts LImagem in every
                ' row, so this call has to come before lPrint.
                sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

                ' blnAnalitico holds the value last set in ImprimeRelatorio: True after an
                ' analytic section, False after a synthetic one.
                If blnAnalitico Then
                    lPrint("rptRelEstatOper_analitico")
                Else
                    lPrint("rptRelEstatOper")
                End If

            Else
                Exit Sub

            End If
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdEmitir_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            cmdEmitir.Enabled = True
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Close()
    End Sub

    ''' <summary>
    ''' Escapes text for a SQL string literal using backslashes. Backslashes are escaped first, then
    ''' single and double quotes, so the backslashes added for quotes are not doubled again. For
    ''' example, it's becomes it\'s and a\b becomes a\\b. Nothing returns an empty string, so null
    ''' fields never break the concatenated SQL.
    ''' </summary>
    Private Function SqlTexto(ByVal astrValor As String) As String
        If astrValor Is Nothing Then Return ""
        Return Replace(Replace(Replace(astrValor, "\", "\\"), "'", "\'"), """", "\""")
    End Function

    ''' <summary>
    ''' Rebuilds the per-invoice work table. It empties the three tables, queries nf with the form's
    ''' filters, computes kWh and values per invoice according to its group, looks up the consumer
    ''' name, and inserts one row per invoice.
    ''' </summary>
    Private Function MontaTabela() As Boolean
        Dim strZona As String
        Dim strItens As String
        Dim strLivro As String
        Dim strConta As String
        Dim strTa As String
        Dim strGrupo As String
        Dim intCons_Id As Integer
        Dim intUnid_Id As Integer
        Dim strNome As String
        Dim dblKwh_consumo As Double
        Dim dblKwh_faturado As Double
        Dim dblVlr_kwh As Double
        Dim dblVlr_kvarh As Double
        Dim dbl_ENERGIA_DISTRIBUIDA As Double

        Dim strData As String
        Dim intPonta As Short
        Dim intFPonta As Short
        Dim lngVlrKWhPN1 As Double
        Dim lngVlrKWhPN2 As Double
        Dim lngVlrKWhFN1 As Double
        Dim lngVlrKWhFN2 As Double

        ' These deletes run before the Try, so a failure here is not caught by this function and
        ' reaches cmdEmitir's handler instead.
        objExecAtualizaBancoDados.QUERY_NAME = "delete from " & strTabela
        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        objExecAtualizaBancoDados.QUERY_NAME = "delete from " & strTabela & "_itens"
        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        objExecAtualizaBancoDados.QUERY_NAME = "delete from " & strTabela & "Analitico"
        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Try

            ' Assumed True. Only the empty-class check and the error handler turn it False.
            MontaTabela = True

            istrSql = ""
            ' Every condition appended below ends in "AND ". The final one is trimmed after the
            ' zone filter.
            istrSql = istrSql & "SELECT codclas, itensserv, zona, livro, conta, cons_id, unid_id, ta, numnf, mesano, mesano_ref, livreespecial, parcialmente_cativo, micro_geracao, micro_geracao_distribuida "
            istrSql = istrSql & "  FROM nf "
            istrSql = istrSql & " WHERE "
            ' CheckState is an integer enum combined bitwise here. With A checked (1) and B
            ' unchecked (0), the test is 1 And Not 0 = 1 And -1 = 1, which is true. With both
            ' checked it is 1 And -2 = 0, which is false. So a group filter is added only when
            ' exactly one of the two boxes is checked.
            If chkGrupoA.CheckState And Not chkGrupoB.CheckState Then
                istrSql = istrSql & " grupo = 'A' AND "
            ElseIf chkGrupoB.CheckState And Not chkGrupoA.CheckState Then
                istrSql = istrSql & " grupo = 'B' AND "
            End If

            Dim strSelCod1, strSelCod2 As String
            Dim intInd5 As Short

            strSelCod1 = ""
            strSelCod2 = ""

            ' Builds an OR list of prefix conditions on codclas from the class list. The item at
            ' index 1 acts as a switch: when it is checked, no class condition is added at all.
            ' Otherwise the checked items from index 2 on each contribute one condition.
            With lvsClasses
                If Not .Items.Item(1).Checked Then
                    strSelCod1 = "("
                    For intInd5 = 2 To .Items.Count - 1
                        If .Items.Item(intInd5).Checked Then
                            strSelCod1 = strSelCod1 & " LEFT(codclas,"
                            ' The prefix length is the trimmed length of the condition text after
                            ' Str_Retira with "<=". The condition text itself is then appended
                            ' unchanged as the comparison, giving fragments shaped like
                            ' LEFT(codclas,n) = 9 OR.
                            strSelCod1 = strSelCod1 & Len(Trim(Str_Retira(.Items.Item(intInd5).SubItems(2 - 1).Text, "<=", "")))
                            strSelCod1 = strSelCod1 & ")" & .Items.Item(intInd5).SubItems(2 - 1).Text & " OR "

                            ' strSelCod2 is reassigned for every checked item, so only the last
                            ' checked item decides whether code 0100 is excluded.
                            If (Trim(.Items.Item(intInd5).Text)) = "Industrial" And Not .Items.Item(4).Checked Then
                                strSelCod2 = " codclas <> '0100' AND "
                            Else
                                strSelCod2 = ""
                            End If

                        End If
                    Next intInd5
                    ' Nothing was added after "(", so no item from index 2 on is checked. Emission
                    ' stops here.
                    If strSelCod1 = "(" Then
                        MsgBox("Faltou marcar ao menos uma classe!", MsgBoxStyle.Information, "Mensagem do Sistema")
                        lvsClasses.Focus()
                        MontaTabela = False
                        Exit Function

                    Else
                        ' Drops the trailing "OR " and closes the list: "( LEFT(codclas,1) = 9 OR
                        ' " becomes "( LEFT(codclas,1) = 9 ) AND ".
                        strSelCod1 = Strings.Left(strSelCod1, Len(strSelCod1) - 3) & ") AND "

                    End If
                Else
                    strSelCod1 = ""
                    strSelCod2 = ""
                End If

            End With

            istrSql = istrSql & strSelCod1 & strSelCod2

            ' With the billing-month option, the filter uses nf's own month columns. In month mode
            ' mesano is matched as "MM/yyyy" text. In period mode mesano_ref is compared as a
            ' year-month number: month 3 to month 5 of year Y gives mesano_ref >= Y03 AND
            ' mesano_ref <= Y05, with both ends included.
            If opbMesAnoFat.Checked Then
                If opbMesAno.Checked Then
                    istrSql = istrSql & " mesano = ('" & VB6.Format(Month(DTPMesAno.Value), "00") & "/" & Year(DTPMesAno.Value) & "') AND "
                Else
                    'Ajuste para quando for intervalo de mês/ano
                    istrSql = istrSql & " (mesano_ref >= " & Year(DTPInicial.Value) & VB6.Format(Month(DTPInicial.Value), "00") & " AND mesano_ref <= " & Year(DTPFinal.Value) & VB6.Format(Month(DTPFinal.Value), "00") & ") AND "
                End If
            Else
                ' Maps the chosen option button to the nf date column that the filter below tests.
                If opbDtVencto.Checked Then
                    strData = "datavenc"
                ElseIf opbDtLeitAnt.Checked Then
                    strData = "dataleitant"
                ElseIf opbDtLeitAtu.Checked Then
                    strData = "dataleit"
                ElseIf opbDtApres.Checked Then
                    strData = "dataapr"
                ElseIf opbDtEmissao.Checked Then
                    strData = "dataem"
                ElseIf opbDtPagto.Checked Then
                    strData = "datapag"
                End If

                'Necessário para funcionar em período que não seja do mesmo mês e ano
                If opbMesAno.Checked Then
                    ' LPAD pads the month to two digits so the column side matches VB6.Format's
                    ' "00": month 3 yields "03/" followed by the year on both sides of the
                    ' comparison.
                    istrSql = istrSql & " CONCAT(LPAD(MONTH(" & strData & "),2,""0""),""/"",YEAR(" & strData & ")) = (""" & VB6.Format(Month(DTPMesAno.Value), "00") & "/" & Year(DTPMesAno.Value) & """) AND "
                Else
                    ' Both bounds are inclusive and are passed as 'yyyy-MM-dd' literals taken from
                    ' the two pickers.
                    istrSql = istrSql & " (" & strData & " >= " & "'" & VB6.Format(DTPInicial.Value, "yyyy-MM-dd") & "'" & " AND "
                    istrSql = istrSql & " " & strData & " <= " & "'" & VB6.Format(DTPFinal.Value, "yyyy-MM-dd") & "'" & ") AND "
                End If

            End If

            ' Column 2 of the city list holds the zone, so this yields a quoted zone list such as
            ' ("001","002"). It yields nothing when the switch item is checked or no city is
            ' picked, and then no zone condition is added.
            strItens = MontaFiltro(lvsCidades, 2)
            If Len(Trim(strItens)) > 0 Then
                istrSql = istrSql & " zona IN " & strItens & " AND "
            End If

            'Remove o último "AND " da consulta
            istrSql = Strings.Left(istrSql, Len(istrSql) - 4)

            lblStatus1.Text = "Buscando as faturas..."
            lblStatus1.Refresh()

            objAtualizaBancoDados.QUERY_NAME = istrSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                ' BarraProgresso is called with 0 and the row count here, and with 1 after each
                ' inserted row.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")
                For Each orw As DataRow In dt.Rows

                    ' Null flags count as 0. livreespecial and parcialmente_cativo feed the suffix
                    ' of the "AL" group in the INSERT below.
                    intPonta = IIf(IsDBNull(orw("livreespecial")), 0, orw("livreespecial"))
                    intFPonta = IIf(IsDBNull(orw("parcialmente_cativo")), 0, orw("parcialmente_cativo"))
                    Dim intMGeracao As Short = IIf(IsDBNull(orw("micro_geracao")), 0, orw("micro_geracao"))
                    Dim intMGeracaoDistribuida As Short = IIf(IsDBNull(orw("micro_geracao_distribuida")), 0, orw("micro_geracao_distribuida"))

                    strClasse = IIf(IsDBNull(orw("codclas")), "", orw("codclas"))
                    ' PegaNomeClasse runs one query per invoice and reassigns dt. This loop is
                    ' unaffected because For Each captured the original row collection on entry.
                    strNmClasse = Replace(PegaNomeClasse(strClasse), ";", ":")

                    strItens = IIf(IsDBNull(orw("itensserv")), "", orw("itensserv"))
                    strZona = IIf(IsDBNull(orw("zona")), "", orw("zona"))
                    strLivro = IIf(IsDBNull(orw("livro")), "", orw("livro"))
                    strConta = IIf(IsDBNull(orw("conta")), "", orw("conta"))
                    intCons_Id = IIf(IsDBNull(orw("cons_id")), 0, orw("cons_id"))
                    intUnid_Id = IIf(IsDBNull(orw("unid_id")), 0, orw("unid_id"))
                    strTa = IIf(IsDBNull(orw("ta")), "", orw("ta"))
                    ' The group is the third character of ta, or the third and fourth when that
                    ' character is A. A ta with A then V there gives "AV"; one with B there gives
                    ' "B". An empty or short ta gives an empty group, which falls into the last
                    ' branch below.
                    strGrupo = IIf(Mid(strTa, 3, 1) = "A", Mid(strTa, 3, 2), Mid(strTa, 3, 1))
                    ' All five totals restart at zero for each invoice. Each branch then adds the
                    ' values BuscaVlrItem returns for its item codes.
                    dblKwh_consumo = 0
                    dblKwh_faturado = 0
                    dblVlr_kwh = 0
                    dblVlr_kvarh = 0
                    dbl_ENERGIA_DISTRIBUIDA = 0

                    ' A4 and B read fixed item codes directly. Every other group, including AV,
                    ' AA, AP, AL and an empty group, goes to the last branch, which derives
                    ' consumption by comparing two values per period.
                    If strGrupo = "A4" Then
                        dblKwh_consumo = dblKwh_consumo + BuscaVlrItem(strItens, "0302010008")
                        dblKwh_faturado = dblKwh_faturado + BuscaVlrItem(strItens, "0302010009")
                        dblVlr_kwh = dblVlr_kwh + BuscaVlrItem(strItens, "0302020009")
                        dbl_ENERGIA_DISTRIBUIDA = dbl_ENERGIA_DISTRIBUIDA + BuscaVlrItem(strItens, "0302020012")
                        dbl_ENERGIA_DISTRIBUIDA = dbl_ENERGIA_DISTRIBUIDA + BuscaVlrItem(strItens, "0302020031")
                        dblVlr_kvarh = dblVlr_kvarh + BuscaVlrItem(strItens, "0302020015")
                        dblVlr_kvarh = dblVlr_kvarh + BuscaVlrItem(strItens, "0302020018")

                    ElseIf strGrupo = "B" Then
                        ' Group B sums four item codes for each quantity and takes distributed
                        ' energy from a single code; it adds no kvarh value.
                        dblKwh_consumo = dblKwh_consumo + BuscaVlrItem(strItens, "030201008") + BuscaVlrItem(strItens, "030201018") + BuscaVlrItem(strItens, "030201028") + BuscaVlrItem(strItens, "030201038")
                        dblKwh_faturado = dblKwh_faturado + BuscaVlrItem(strItens, "030201009") + BuscaVlrItem(strItens, "030201019") + BuscaVlrItem(strItens, "030201029") + BuscaVlrItem(strItens, "030201039")
                        dblVlr_kwh = dblVlr_kwh + BuscaVlrItem(strItens, "030202009") + BuscaVlrItem(strItens, "030202019") + BuscaVlrItem(strItens, "030202029") + BuscaVlrItem(strItens, "030202039")
                        dbl_ENERGIA_DISTRIBUIDA = dbl_ENERGIA_DISTRIBUIDA + BuscaVlrItem(strItens, "0302020012")
                    Else
                        'Verde A
                        lngVlrKWhPN1 = BuscaVlrItem(strItens, "0302012010")
                        lngVlrKWhPN2 = BuscaVlrItem(strItens, "0302010010")

                        lngVlrKWhFN1 = BuscaVlrItem(strItens, "0302012011")
                        lngVlrKWhFN2 = BuscaVlrItem(strItens, "0302010011")

                        ' Only the excess of the second value over the first counts as
                        ' consumption. A first value of 100 and a second of 150 leave PN2 = 50. A
                        ' first of 100 and a second of 80 leave PN1 = 80 and PN2 = 0. The FN pair
                        ' below follows the same rule.
                        If lngVlrKWhPN2 <= lngVlrKWhPN1 Then
                            lngVlrKWhPN1 = lngVlrKWhPN2
                            lngVlrKWhPN2 = 0
                        Else
                            lngVlrKWhPN2 = lngVlrKWhPN2 - lngVlrKWhPN1
                        End If

                        If lngVlrKWhFN2 <= lngVlrKWhFN1 Then
                            lngVlrKWhFN1 = lngVlrKWhFN2
                            lngVlrKWhFN2 = 0
                        Else
                            lngVlrKWhFN2 = lngVlrKWhFN2 - lngVlrKWhFN1
                        End If

                        ' Consumed and billed kWh both receive the same two excess values in this
                        ' branch.
                        dblKwh_consumo = dblKwh_consumo + lngVlrKWhPN2
                        dblKwh_consumo = dblKwh_consumo + lngVlrKWhFN2

                        dblKwh_faturado = dblKwh_faturado + lngVlrKWhPN2
                        dblKwh_faturado = dblKwh_faturado + lngVlrKWhFN2

                        ' Charge values and distributed energy still come straight from their item
                        ' codes, unaffected by the comparison above.
                        dblVlr_kwh = dblVlr_kwh + BuscaVlrItem(strItens, "0302020010")
                        dblVlr_kwh = dblVlr_kwh + BuscaVlrItem(strItens, "0302020011")

                        dblVlr_kvarh = dblVlr_kvarh + BuscaVlrItem(strItens, "0302020021")
                        dblVlr_kvarh = dblVlr_kvarh + BuscaVlrItem(strItens, "0302020023")
                        dblVlr_kvarh = dblVlr_kvarh + BuscaVlrItem(strItens, "0302020022")
                        dblVlr_kvarh = dblVlr_kvarh + BuscaVlrItem(strItens, "0302020026")

                        dbl_ENERGIA_DISTRIBUIDA = dbl_ENERGIA_DISTRIBUIDA + BuscaVlrItem(strItens, "0302020013")
                        dbl_ENERGIA_DISTRIBUIDA = dbl_ENERGIA_DISTRIBUIDA + BuscaVlrItem(strItens, "0302020014")
                        dbl_ENERGIA_DISTRIBUIDA = dbl_ENERGIA_DISTRIBUIDA + BuscaVlrItem(strItens, "0302020027")
                        dbl_ENERGIA_DISTRIBUIDA = dbl_ENERGIA_DISTRIBUIDA + BuscaVlrItem(strItens, "0302020028")

                    End If

                    ' The consumer name comes from uc_faturamento by consumer and unit id. When no
                    ' row exists, it falls back to consum by consumer id, and then to a fixed
                    ' "excluded unit" text. A null name becomes "NOME NÃO INFORMADO".
                    istrSql = "SELECT nome " &
                                "  FROM uc_faturamento " &
                               "WHERE cons_id = " & intCons_Id &
                               "   AND id = " & intUnid_Id

                    objAtualizaBancoDados.QUERY_NAME = istrSql
                    dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    ' If several rows match, the last one read supplies the name.
                    If dt1.Rows.Count > 0 Then
                        For Each orw1 As DataRow In dt1.Rows
                            strNome = IIf(IsDBNull(orw1("nome")), "NOME NÃO INFORMADO", orw1("nome"))
                        Next
                    Else
                        istrSql = "SELECT nome " &
                                    "  FROM consum " &
                                   " WHERE consreg = " & intCons_Id

                        objAtualizaBancoDados.QUERY_NAME = istrSql
                        dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                        If dt2.Rows.Count > 0 Then
                            For Each orw2 As DataRow In dt2.Rows
                                strNome = IIf(IsDBNull(orw2("nome")), "NOME NÃO INFORMADO", orw2("nome"))
                            Next
                        Else
                            strNome = "UNIDADE CONSUMIDORA EXCLUIDA "
                        End If
                    End If

                    ' Columns and values pair up by position. Numbers go through Replace, so a
                    ' decimal comma produced by the culture becomes a dot: 1234,5 is written as
                    ' 1234.5. Text values are escaped and double-quoted. The group is stored as
                    ' computed unless it is AL. AL gets P when parcialmente_cativo is 1, otherwise
                    ' S when livreespecial is 1, so AL with both flags set is stored as ALP.
                    istrSql = "INSERT INTO " & strTabela & " (" &
                                                       "classe, " &
                                                       "nmclasse, " &
                                                       "qkwh_cons, " &
                                                       "qkwh_fat, " &
                                                       "vkwh, " &
                                                       "vkw, " &
                                                       "vkvarh, " &
                                                       "nome, " &
                                                       "zona, " &
                                                       "livro, " &
                                                       "conta, " &
                                                       "grupo) " &
                                                "VALUES (" &
                                               """" & SqlTexto(strClasse) & """, " &
                                                """" & SqlTexto(strNmClasse) & """, " &
                                                Replace(dblKwh_consumo, ",", ".") & ", " &
                                                Replace(dblKwh_faturado, ",", ".") & ", " &
                                                Replace(dblVlr_kwh, ",", ".") & ", " &
                                                Replace(dblVlr_kvarh, ",", ".") & ", " &
                                                Replace(dbl_ENERGIA_DISTRIBUIDA, ",", ".") & ", " &
                                                """" & SqlTexto(strNome) & """, " &
                                                """" & SqlTexto(strZona) & """, " &
                                                """" & SqlTexto(strLivro) & """, " &
                                                """" & SqlTexto(strConta) & """, " &
                                                """" & IIf(strGrupo <> "AL", strGrupo, IIf(strGrupo = "AL", strGrupo & IIf(intFPonta = 1, "P", IIf(intPonta = 1, "S", "")), "")) & """" &
                                               "); "

                    ' One INSERT per invoice. A failure jumps to the handler, and the rows
                    ' inserted so far stay in the table.
                    objExecAtualizaBancoDados.QUERY_NAME = istrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    ' DoEvents lets the progress bar and labels repaint during long runs. Because
                    ' it also processes other input, cmdEmitir stays disabled meanwhile so a click
                    ' cannot start a second run.
                    Application.DoEvents()
                Next
            End If
            lblStatus1.Text = ""
            lblStatus1.Refresh()
            ' Reaching here returns the True set at the top, even when the query found no
            ' invoices.
            Exit Function
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaTabela" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' False stops cmdEmitir from printing anything.
            MontaTabela = False
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Turns the work table into report rows. For each checked city and each checked class, it
    ''' builds a class condition and calls MontaDetalhe once per report section, setting istrTitulo
    ''' and blnAnalitico before each call. The A + B and analytic sections ignore the city and end
    ''' the city loop.
    ''' </summary>
    Private Sub ImprimeRelatorio()
        Dim intInd As Short
        Dim intInd2 As Short
        Dim strFiltro1 As String
        Dim strSelCampos As String
        Dim strSelCampos1 As String
        Dim strSelCampos2 As String
        Dim SQLSin As String
        Dim strgrupoSQL As String
        Dim strgrupoSQL1 As String
        Dim strOrderSQL2 As String
        Dim blnStartDoc As Boolean
        Dim strZona As String

        Try

            ' Passed ByRef to MontaDetalhe, which sets it True once any section returns rows.
            blnStartDoc = False

            ' istrTitulo3 names the date criterion, followed by the chosen month or period.
            If opbMesAno.Checked Then

                If opbMesAnoFat.Checked Then
                    istrTitulo3 = "Faturamento"
                ElseIf opbDtVencto.Checked Then
                    istrTitulo3 = "Data de Vencimento"
                ElseIf opbDtLeitAnt.Checked Then
                    istrTitulo3 = "Data da Leitura Anterior"
                ElseIf opbDtLeitAtu.Checked Then
                    istrTitulo3 = "Data da Leitura Atual"
                ElseIf opbDtApres.Checked Then
                    istrTitulo3 = "Data da Apresentação"
                ElseIf opbDtEmissao.Checked Then
                    istrTitulo3 = "Data da Emissão"
                ElseIf opbDtPagto.Checked Then
                    istrTitulo3 = "Data do Pagamento"
                End If
                istrTitulo3 = istrTitulo3 & " do Mês/Ano: " & VB6.Format(DTPMesAno.Value, "MM/yyyy")
            ElseIf opbPeriodo.Checked Then
                If opbMesAnoFat.Checked Then
                    istrTitulo3 = "Faturamento"
                ElseIf opbDtVencto.Checked Then
                    istrTitulo3 = "Data de Vencimento"
                ElseIf opbDtLeitAnt.Checked Then
                    istrTitulo3 = "Data da Leitura Anterior"
                ElseIf opbDtLeitAtu.Checked Then
                    istrTitulo3 = "Data da Leitura Atual"
                ElseIf opbDtApres.Checked Then
                    istrTitulo3 = "Data da Apresentação"
                ElseIf opbDtEmissao.Checked Then
                    istrTitulo3 = "Data da Emissão"
                ElseIf opbDtPagto.Checked Then
                    istrTitulo3 = "Data do Pagamento"
                End If
                istrTitulo3 = istrTitulo3 & " do Período de: " & VB6.Format(DTPInicial.Value, "dd/mm/yyyy") & " até " & VB6.Format(DTPFinal.Value, "dd/mm/yyyy")

            End If

            lblStatus1.Text = "Imprimindo..."
            lblStatus1.Refresh()

            ' Cities are taken from index 1 on. The zone text in column 2 of each checked city
            ' filters the work table.
            For intInd = 1 To lvsCidades.Items.Count - 1
                If lvsCidades.Items.Item(intInd).Checked Then

                    ' strZona opens the WHERE with the zone and ends in AND, so the class
                    ' condition in istrSql follows directly. A zone 001 gives WHERE zona= "001"
                    ' AND.
                    strZona = " WHERE " & "zona= " & """" & SqlTexto(lvsCidades.Items.Item(intInd).SubItems(2 - 1).Text) & """" & " AND "
                    ' strFiltro1 is set only here, and is read only in the A + B section, which
                    ' this same checkbox enables.
                    If chkGrupoAB.CheckState Then
                        strFiltro1 = " WHERE "
                    End If
                    ' Classes are taken from index 2 on, the same range MontaTabela filters by.
                    For intInd2 = 2 To lvsClasses.Items.Count - 1

                        If lvsClasses.Items.Item(intInd2).Checked Then
                            istrTitulo2 = "Consumo de Energia do " & lvsClasses.Items.Item(intInd2).Text

                            ' Same prefix test as in MontaTabela, but on the work table's classe
                            ' column, e.g. LEFT(classe,n) = 9. istrSql now holds this condition
                            ' for every section query of this class, and always ends with a space.
                            istrSql = " LEFT(" & "classe," &
                                        Len(Trim(Str_Retira(lvsClasses.Items.Item(intInd2).SubItems(2 - 1).Text, "<=", ""))) & ") " &
                                        lvsClasses.Items.Item(intInd2).SubItems(2 - 1).Text & " "

                            ' For the item named Industrial, class code 0100 is excluded unless
                            ' the item at index 4 is checked.
                            If (Trim(lvsClasses.Items.Item(intInd2).Text)) = "Industrial" And Not lvsClasses.Items.Item(4).Checked Then
                                istrSql = istrSql & " AND TRIM(classe) <> '0100' "
                            End If

                            ' Synthetic sections sum per group and class, or per class alone for A
                            ' + B. count(*) becomes the consumer count qcons.
                            If opbSintetico.Checked Then
                                strSelCampos = "SELECT count(*) qcons, SUM(qkwh_cons) qkwh_cons, SUM(qkwh_fat) qkwh_fat, SUM(vkwh) vkwh, SUM(vkw) vkw, SUM(vkvarh) vkvarh, classe, nmclasse, grupo "
                                strgrupoSQL = " GROUP BY grupo, classe ORDER BY grupo ASC, classe ASC"

                                strSelCampos1 = "SELECT count(*) qcons, SUM(qkwh_cons) qkwh_cons, SUM(qkwh_fat) qkwh_fat, SUM(vkwh) vkwh, SUM(vkw) vkw, SUM(vkvarh) vkvarh, classe, nmclasse "
                                strgrupoSQL1 = " GROUP BY classe ORDER BY classe ASC "
                            End If
                            ' Analytic rows are one per invoice with a constant qcons of 1,
                            ' ordered by class, group, zone, book and account.
                            If opbAnalitico.Checked Then
                                strSelCampos2 = "SELECT 1 qcons, qkwh_cons, qkwh_fat, vkwh, vkw, vkvarh, classe, nmclasse, grupo, nome, zona, livro, conta "
                                strOrderSQL2 = " ORDER BY classe ASC, grupo ASC, zona ASC, livro ASC, conta ASC "
                            End If

                            If opbSintetico.Checked Then

                                ' Group A is split into one section per stored group code (A4, AV,
                                ' AA and AP), each with its own title suffix. A section whose
                                ' query returns no rows adds nothing.
                                If chkGrupoA.CheckState Then
                                    SQLSin = strSelCampos & "  FROM " & strTabela & strZona & istrSql & " AND grupo = 'A4'" & strgrupoSQL
                                    istrTitulo = istrTitulo2 & " - Convencional / " & lvsCidades.Items.Item(intInd).Text
                                    blnAnalitico = False
                                    MontaDetalhe(SQLSin, intInd2, blnStartDoc)

                                    SQLSin = strSelCampos & "  FROM " & strTabela & strZona & istrSql & " AND grupo = 'AV'" & strgrupoSQL
                                    istrTitulo = istrTitulo2 & " - Horo Sazonal Verde / " & lvsCidades.Items.Item(intInd).Text
                                    blnAnalitico = False
                                    MontaDetalhe(SQLSin, intInd2, blnStartDoc)

                                    SQLSin = strSelCampos & "  FROM " & strTabela & strZona & istrSql & " AND grupo = 'AA'" & strgrupoSQL
                                    istrTitulo = istrTitulo2 & " - Horo Sazonal Azul / " & lvsCidades.Items.Item(intInd).Text
                                    blnAnalitico = False
                                    MontaDetalhe(SQLSin, intInd2, blnStartDoc)

                                    SQLSin = strSelCampos & "  FROM " & strTabela & strZona & istrSql & " AND grupo = 'AP'" & strgrupoSQL
                                    istrTitulo = istrTitulo2 & " - Produtor / " & lvsCidades.Items.Item(intInd).Text
                                    blnAnalitico = False
                                    MontaDetalhe(SQLSin, intInd2, blnStartDoc)

                                    ' The three free-market codes AL, ALS and ALP are queried only
                                    ' for the class item named Livre.
                                    If Trim(lvsClasses.Items.Item(intInd2).Text) = "Livre" Then
                                        SQLSin = strSelCampos & "  FROM " & strTabela & strZona & istrSql & " AND grupo = 'AL'" & strgrupoSQL
                                        istrTitulo = istrTitulo2 & " - Livre / " & lvsCidades.Items.Item(intInd).Text
                                        blnAnalitico = False
                                        MontaDetalhe(SQLSin, intInd2, blnStartDoc)

                                        SQLSin = strSelCampos & "  FROM " & strTabela & strZona & istrSql & " AND grupo = 'ALS'" & strgrupoSQL
                                        istrTitulo = istrTitulo2 & " - Livre Especial / " & lvsCidades.Items.Item(intInd).Text
                                        blnAnalitico = False
                                        MontaDetalhe(SQLSin, intInd2, blnStartDoc)

                                        SQLSin = strSelCampos & "  FROM " & strTabela & strZona & istrSql & " AND grupo = 'ALP'" & strgrupoSQL
                                        istrTitulo = istrTitulo2 & " - Livre Parc.Cat. / " & lvsCidades.Items.Item(intInd).Text
                                        blnAnalitico = False
                                        MontaDetalhe(SQLSin, intInd2, blnStartDoc)

                                    End If


                                End If
                                ' istrSql ends with a space, which separates it from this AND.
                                If chkGrupoB.CheckState Then
                                    SQLSin = strSelCampos & "  FROM " & strTabela & strZona & istrSql & "AND grupo = 'B'" & strgrupoSQL
                                    istrTitulo = istrTitulo2 & " - Grupo B / " & lvsCidades.Items.Item(intInd).Text
                                    blnAnalitico = False
                                    MontaDetalhe(SQLSin, intInd2, blnStartDoc)
                                End If
                                ' The A + B section ignores the city: strFiltro1 is a bare WHERE,
                                ' so only the class condition applies. Setting intInd to the last
                                ' index ends the city loop once the current city's class loop
                                ' finishes.
                                If chkGrupoAB.CheckState Then
                                    SQLSin = strSelCampos1 & "  FROM " & strTabela & strFiltro1 & istrSql & strgrupoSQL1
                                    istrTitulo = istrTitulo2 & " - " & "(A + B) " & (IIf(opbConsumo.Checked, Chr(13) & "pelo Consumido Lido ", Chr(13) & "pelo Consumido Faturado"))
                                    blnAnalitico = False
                                    MontaDetalhe(SQLSin, intInd2, blnStartDoc)
                                    intInd = lvsCidades.Items.Count - 1
                                End If

                            End If


                            ' Analytic mode also drops the city filter and lists every matching
                            ' invoice of the class across zones. It then ends the city loop the
                            ' same way.
                            If opbAnalitico.Checked Then
                                SQLSin = strSelCampos2 & "  FROM " & strTabela & " WHERE " & istrSql & strOrderSQL2
                                istrTitulo = istrTitulo2 & " - " & "(A + B) " & (IIf(opbConsumo.Checked, Chr(13) & "pelo Consumido Lido", Chr(13) & "pelo Consumido Faturado"))
                                blnAnalitico = True
                                MontaDetalhe(SQLSin, intInd2, blnStartDoc)
                                intInd = lvsCidades.Items.Count - 1
                            End If

                        End If
                    Next intInd2
                End If
            Next intInd

            lblStatus1.Text = ""
            lblStatus1.Refresh()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ImprimeRelatorio" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Runs one section query and writes one report row per result row: synthetic rows to the
    ''' _Itens table, analytic rows to the Analitico table, each tagged with istrTitulo in TIPO.
    ''' Running totals are reset on entry, so they never carry over between sections.
    ''' </summary>
    Private Sub MontaDetalhe(ByVal SQL As String, ByVal aintConta As Short, ByRef ablnStartDoc As Boolean)
        Dim dblQConsDet As Double
        Dim dblQKwhConsDet As Double
        Dim dblQKwhFatDet As Double
        Dim dblVlrKwhDet As Double
        Dim dblVlrKWDet As Double
        Dim dblVlrKvarhDet As Double
        Dim dblQConsGru As Double
        Dim dblQKwhConsGru As Double
        Dim dblQKwhFatGru As Double
        Dim dblVlrKwhGru As Double
        Dim dblVlrKwGru As Double
        Dim dblVlrKvarhGru As Double
        Dim dblQConsSGru As Double
        Dim dblQKwhConsSGru As Double
        Dim dblQKwhFatSGru As Double
        Dim dblVlrKwhSGru As Double
        Dim dblVlrKwSGru As Double

        Dim strTotal As String

        Dim dblVlrKvarhSGru As Double

        Dim dblKWHKw As Double
        Dim strNome As String
        Dim strGrupo As String
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim strLinha As String
        ' Local, so the INSERTs below do not overwrite the class condition in the form's istrSql,
        ' which ImprimeRelatorio reuses for its next section.
        Dim istrSql As String

        Try

            strLinha = ""

            strClasseOld = ""

            dblQConsGru = 0
            dblQKwhConsGru = 0
            dblQKwhFatGru = 0
            dblVlrKwhGru = 0
            dblVlrKwGru = 0
            dblVlrKvarhGru = 0
            dblQConsSGru = 0
            dblQKwhConsSGru = 0
            dblQKwhFatSGru = 0
            dblVlrKwhSGru = 0
            dblVlrKwSGru = 0
            dblVlrKvarhSGru = 0

            objAtualizaBancoDados.QUERY_NAME = SQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                For Each orw2 As DataRow In dt.Rows
                    ' Null sums become 0. A null classe becomes "0" through the implicit
                    ' conversion of 0 to String.
                    dblQConsDet = IIf(IsDBNull(orw2("qcons")), 0, orw2("qcons"))
                    dblQKwhConsDet = IIf(IsDBNull(orw2("qkwh_cons")), 0, orw2("qkwh_cons"))
                    dblQKwhFatDet = IIf(IsDBNull(orw2("qkwh_fat")), 0, orw2("qkwh_fat"))
                    dblVlrKwhDet = IIf(IsDBNull(orw2("vkwh")), 0, orw2("vkwh"))
                    dblVlrKWDet = IIf(IsDBNull(orw2("vkw")), 0, orw2("vkw"))
                    dblVlrKvarhDet = IIf(IsDBNull(orw2("vkvarh")), 0, orw2("vkvarh"))
                    strClasse = IIf(IsDBNull(orw2("classe")), 0, orw2("classe"))
                    strNmClasse = IIf(IsDBNull(orw2("nmclasse")), "", orw2("nmclasse"))


                    ' The Gru totals run across every row of this call: after rows with 10 and 20
                    ' kWh, dblQKwhConsGru is 30. Each row's INSERT stores these running values
                    ' rather than the row's own.
                    dblQConsGru = dblQConsGru + dblQConsDet
                    dblQKwhConsGru = dblQKwhConsGru + dblQKwhConsDet
                    dblQKwhFatGru = dblQKwhFatGru + dblQKwhFatDet
                    dblVlrKwhGru = dblVlrKwhGru + dblVlrKwhDet
                    dblVlrKwGru = dblVlrKwGru + dblVlrKWDet
                    dblVlrKvarhGru = dblVlrKvarhGru + dblVlrKvarhDet

                    ' On the first row any section returns, this flips the caller's flag through
                    ' ByRef.
                    If Not ablnStartDoc Then
                        ablnStartDoc = True
                    End If

                    ' nome, zona, livro and conta exist only in the analytic SELECT, so reading
                    ' them in synthetic mode would raise an error; hence the guard.
                    If blnAnalitico Then
                        strNome = IIf(IsDBNull(orw2("nome")), "", orw2("nome"))
                        strGrupo = IIf(IsDBNull(orw2("grupo")), "", orw2("grupo"))
                        strZona = IIf(IsDBNull(orw2("zona")), "", orw2("zona"))
                        strLivro = IIf(IsDBNull(orw2("livro")), "", orw2("livro"))
                        strConta = IIf(IsDBNull(orw2("conta")), "", orw2("conta"))
                    End If

                    If blnAnalitico Then
                        If Trim(strLinha) = "" Then
                            strLinha = strClasse
                        End If

                        ' When classe differs from the previous row, the SGru subtotals restart.
                        ' Analytic rows are ordered by class, so each class forms one run.
                        If strLinha <> strClasse Then
                            dblKWHKw = 0
                            If chkKwh.CheckState Then
                                dblKWHKw = dblKWHKw + dblVlrKwhSGru
                            End If
                            If chkKw.CheckState Then
                                dblKWHKw = dblKWHKw + dblVlrKwSGru
                            End If
                            If chkKvarh.CheckState Then
                                dblKWHKw = dblKWHKw + dblVlrKvarhSGru
                            End If


                            dblQConsSGru = 0
                            dblQKwhConsSGru = 0
                            dblQKwhFatSGru = 0
                            dblVlrKwhSGru = 0
                            dblVlrKwSGru = 0
                            dblVlrKvarhSGru = 0

                            strLinha = strClasse
                        End If

                        If strClasseOld <> strClasse Then

                        End If
                    Else

                    End If

                    If opbSintetico.Checked Then
                        dblKWHKw = 0
                        If chkKwh.CheckState Then
                            dblKWHKw = dblKWHKw + dblVlrKwhDet
                        End If
                        If chkKw.CheckState Then
                            dblKWHKw = dblKWHKw + dblVlrKWDet
                        End If
                        If chkKvarh.CheckState Then
                            dblKWHKw = dblKWHKw + dblVlrKvarhDet
                        End If

                    End If

                    If blnAnalitico Then
                        strTotal = "<30mm|<135mm|^15mm;"
                        strTotal = strTotal & strZona & "." & strLivro & "." & strConta & "|"
                        strTotal = strTotal & strNome & "|"
                        strTotal = strTotal & IIf(Strings.Left(strGrupo, 1) = "B", "B", IIf(Strings.Left(strGrupo, 2) = "AV", "Verde", IIf(Strings.Left(strGrupo, 2) = "AA", "Azul", IIf(Strings.Left(strGrupo, 2) = "A4", "Conv.", IIf(Strings.Left(strGrupo, 2) = "AP", "Prod.", IIf(Strings.Left(strGrupo, 2) = "AL", "Livre", ""))))))

                    End If

                    If opbSintetico.Checked Then
                    End If


                    'SOMATORIA
                    dblQConsSGru = dblQConsSGru + dblQConsDet
                    dblQKwhConsSGru = dblQKwhConsSGru + dblQKwhConsDet
                    dblQKwhFatSGru = dblQKwhFatSGru + dblQKwhFatDet
                    dblVlrKwhSGru = dblVlrKwhSGru + dblVlrKwhDet
                    dblVlrKwSGru = dblVlrKwSGru + dblVlrKWDet
                    dblVlrKvarhSGru = dblVlrKvarhSGru + dblVlrKvarhDet

                    ' In an analytic row, NCONS is the running count, which with qcons fixed at 1
                    ' numbers the rows 1, 2, 3. QKWH is the running consumed or billed total,
                    ' chosen by opbConsumo. ZLC joins zone, book and account with dots. GRUPO is a
                    ' label derived from the group's first one or two letters, with AL, ALS and
                    ' ALP all shown as Livre. ENERGIA_DISTRIBUIDA gets this row's own qkwh_fat.
                    If blnAnalitico Then
                        Dim strZonaLC As String
                        strZonaLC = strZona & "." & strLivro & "." & strConta

                        istrSql = "INSERT INTO " & strTabela & "Analitico (" &
                           "TIPO, " &
                           "CLASSE, " &
                           "NMCLASSE, " &
                           "NCONS, " &
                           "QKWH,ZLC,NOME,GRUPO, ENERGIA_DISTRIBUIDA" &
                           ") " &
                                                                  "VALUES (" &
                                                                  """" & SqlTexto(istrTitulo) & """," &
                                                                  """" & SqlTexto(strClasse) & """, " &
                                                                  """" & SqlTexto(strNmClasse) & """, " &
                                                                        Replace(dblQConsGru, ",", ".") & ", " &
                                                                        Replace(IIf(opbConsumo.Checked, dblQKwhConsGru, dblQKwhFatGru), ",", ".") & ", " &
                                                                  "'" & SqlTexto(strZonaLC) & "'," &
                                                                  "'" & SqlTexto(strNome) & "' ,'" &
                                                                  IIf(Strings.Left(strGrupo, 1) = "B", "B", IIf(Strings.Left(strGrupo, 2) = "AV", "Verde", IIf(Strings.Left(strGrupo, 2) = "AA", "Azul", IIf(Strings.Left(strGrupo, 2) = "A4", "Conv.", IIf(Strings.Left(strGrupo, 2) = "AP", "Prod.", IIf(Strings.Left(strGrupo, 2) = "AL", "Livre", ""))))))

                        ' Closes the GRUPO literal and appends the last numeric value with a
                        ' decimal dot.
                        istrSql = istrSql & "'" & " ,"
                        istrSql = istrSql & "" & Replace(dblQKwhFatDet, ",", ".") & ""
                        istrSql = istrSql & ") "

                        objExecAtualizaBancoDados.QUERY_NAME = istrSql
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    Else

                        ' A synthetic row gets the same running NCONS and QKWH values. Here NCONS
                        ' accumulates each group's count(*): groups of 3 and 5 consumers give 3,
                        ' then 8.
                        istrSql = "INSERT INTO " & strTabela & "_Itens (" &
                           "TIPO, " &
                           "CLASSE, " &
                           "NMCLASSE, " &
                           "NCONS, " &
                           "QKWH, ENERGIA_DISTRIBUIDA" &
                           ") " &
                                                                  "VALUES (" &
                                                                  """" & SqlTexto(istrTitulo) & """," &
                                                                  """" & SqlTexto(strClasse) & """, " &
                                                                  """" & SqlTexto(strNmClasse) & """, " &
                                                                  Replace(dblQConsGru, ",", ".") & ", " &
                                                                  Replace(IIf(opbConsumo.Checked, dblQKwhConsGru, dblQKwhFatGru), ",", ".") & ", " &
                                                                  Replace(dblQKwhFatDet, ",", ".") &
                                                                  ") "

                        objExecAtualizaBancoDados.QUERY_NAME = istrSql
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    End If


                Next
            End If

            If blnAnalitico Then
                dblKWHKw = 0
                If chkKwh.CheckState Then
                    dblKWHKw = dblKWHKw + dblVlrKwhSGru
                End If
                If chkKw.CheckState Then
                    dblKWHKw = dblKWHKw + dblVlrKwSGru
                End If
                If chkKvarh.CheckState Then
                    dblKWHKw = dblKWHKw + dblVlrKvarhSGru
                End If
            End If

            dblKWHKw = 0
            If chkKwh.CheckState Then
                dblKWHKw = dblKWHKw + dblVlrKwhGru
            End If
            If chkKw.CheckState Then
                dblKWHKw = dblKWHKw + dblVlrKwGru
            End If
            If chkKvarh.CheckState Then
                dblKWHKw = dblKWHKw + dblVlrKvarhGru
            End If

            Exit Sub

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaDetalhe" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Returns the description of a class code from the classe table. A null description gives
    ''' "NOME DA CLASSE NAO DEFINIDA", and a missing code gives "CLASSE INEXISTENTE". After an error
    ''' it ends without assigning a value and returns Nothing.
    ''' </summary>
    Private Function PegaNomeClasse(ByVal astrClasse As String) As String
        Dim istrSql As String

        Try

            istrSql = "SELECT descricao " &
                        "FROM classe " &
                       "WHERE codigo = """ & SqlTexto(astrClasse) & """ "

            objAtualizaBancoDados.QUERY_NAME = istrSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each orw As DataRow In dt.Rows
                    PegaNomeClasse = IIf(IsDBNull(orw("descricao")), "NOME DA CLASSE NAO DEFINIDA", orw("descricao"))
                Next
            Else
                PegaNomeClasse = "CLASSE INEXISTENTE"
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PegaNomeClasse" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Builds a parenthesised, comma-separated list of double-quoted values from the checked items.
    ''' It uses Text when aintColuna is 1, and the subitem at aintColuna - 1 otherwise. Index 1 is
    ''' the switch item: when it is checked, no filter is built and the result stays unset, which
    ''' callers treat as empty. Items before index 2 never enter the list.
    ''' </summary>
    Private Function MontaFiltro(ByVal alsvAuxiliar As System.Windows.Forms.ListView, ByVal aintColuna As Short) As String
        Dim strFiltro As String
        Dim intInd As Short
        Try

            If Not alsvAuxiliar.Items.Item(1).Checked Then
                strFiltro = ""
                For intInd = 2 To alsvAuxiliar.Items.Count - 1
                    If alsvAuxiliar.Items.Item(intInd).Checked Then
                        If aintColuna = 1 Then
                            strFiltro = strFiltro & """" & SqlTexto(alsvAuxiliar.Items.Item(intInd).Text) & ""","
                        Else
                            strFiltro = strFiltro & """" & SqlTexto(alsvAuxiliar.Items.Item(intInd).SubItems(aintColuna - 1).Text) & ""","
                        End If
                    End If
                Next intInd
                If Len(Trim(strFiltro)) > 0 Then
                    ' Removes the trailing comma: "001","002", becomes ("001","002"), padded with
                    ' a space on each side.
                    strFiltro = " (" & Strings.Left(strFiltro, Len(strFiltro) - 1) & ") "
                End If
            End If
            MontaFiltro = strFiltro
            Exit Function
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaFiltro" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function


    ''' <summary>
    ''' Fills the class list with fixed items, each checked and carrying its comparison text in the
    ''' hidden second column. MontaTabela and ImprimeRelatorio turn that text into LEFT prefix tests
    ''' and refer to items by index, so the order of the items matters.
    ''' </summary>
    Private Sub CarregaClasses(ByRef alsvAuxiliar As System.Windows.Forms.ListView)
        Dim oItm As System.Windows.Forms.ListViewItem
        Dim oColHead As System.Windows.Forms.ColumnHeader
        Try

            alsvAuxiliar.Items.Clear()
            ' The Descrição column and the zero-width Condição column are added only once, so
            ' reloading the list does not duplicate columns.
            If alsvAuxiliar.Columns.Count <= 1 Then
                oColHead = alsvAuxiliar.Columns.Add("", "Descrição", CInt(VB6.TwipsToPixelsX(2600)))
                oColHead = alsvAuxiliar.Columns.Add("", "Condição", CInt(VB6.TwipsToPixelsX(0)))
            End If

            oItm = alsvAuxiliar.Items.Add("Residencial")
            ' Index 1 of SubItems is the condition column. The code either overwrites an existing
            ' subitem there or inserts a new one.
            If oItm.SubItems.Count > 1 Then
                oItm.SubItems(2 - 1).Text = " = 9"
            Else
                oItm.SubItems.Insert(2 - 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 9"))
            End If
            alsvAuxiliar.Items.Item(alsvAuxiliar.Items.Count - 1).Checked = True
            oItm = alsvAuxiliar.Items.Add("Industrial")
            If oItm.SubItems.Count > 1 Then
                oItm.SubItems(2 - 1).Text = " < 4"
            Else
                oItm.SubItems.Insert(2 - 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " < 4"))
            End If
            alsvAuxiliar.Items.Item(alsvAuxiliar.Items.Count - 1).Checked = True
            oItm = alsvAuxiliar.Items.Add("Livre")
            If oItm.SubItems.Count > 1 Then
                oItm.SubItems(2 - 1).Text = " = 0100"
            Else
                oItm.SubItems.Insert(2 - 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 0100"))
            End If
            alsvAuxiliar.Items.Item(alsvAuxiliar.Items.Count - 1).Checked = True
            oItm = alsvAuxiliar.Items.Add("Comercial")
            If oItm.SubItems.Count > 1 Then
                oItm.SubItems(2 - 1).Text = " = 4"
            Else
                oItm.SubItems.Insert(2 - 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 4"))
            End If
            alsvAuxiliar.Items.Item(alsvAuxiliar.Items.Count - 1).Checked = True
            oItm = alsvAuxiliar.Items.Add("Rural")
            If oItm.SubItems.Count > 1 Then
                oItm.SubItems(2 - 1).Text = " = 5"
            Else
                oItm.SubItems.Insert(2 - 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 5"))
            End If
            alsvAuxiliar.Items.Item(alsvAuxiliar.Items.Count - 1).Checked = True
            oItm = alsvAuxiliar.Items.Add("Poder Público Municipal")
            If oItm.SubItems.Count > 1 Then
                oItm.SubItems(2 - 1).Text = " = 61"
            Else
                oItm.SubItems.Insert(2 - 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 61"))
            End If
            alsvAuxiliar.Items.Item(alsvAuxiliar.Items.Count - 1).Checked = True
            oItm = alsvAuxiliar.Items.Add("Poder Público Estadual")
            If oItm.SubItems.Count > 1 Then
                oItm.SubItems(2 - 1).Text = " = 62"
            Else
                oItm.SubItems.Insert(2 - 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 62"))
            End If
            alsvAuxiliar.Items.Item(alsvAuxiliar.Items.Count - 1).Checked = True
            oItm = alsvAuxiliar.Items.Add("Poder Público Federal")
            If oItm.SubItems.Count > 1 Then
                oItm.SubItems(2 - 1).Text = " = 63"
            Else
                oItm.SubItems.Insert(2 - 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 63"))
            End If
            alsvAuxiliar.Items.Item(alsvAuxiliar.Items.Count - 1).Checked = True
            oItm = alsvAuxiliar.Items.Add("Iluminação Pública")
            If oItm.SubItems.Count > 1 Then
                oItm.SubItems(2 - 1).Text = " = 7"
            Else
                oItm.SubItems.Insert(2 - 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 7"))
            End If
            alsvAuxiliar.Items.Item(alsvAuxiliar.Items.Count - 1).Checked = True
            oItm = alsvAuxiliar.Items.Add("Serviço Púplico")
            If oItm.SubItems.Count > 1 Then
                oItm.SubItems(2 - 1).Text = " = 64"
            Else
                oItm.SubItems.Insert(2 - 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 64"))
            End If
            alsvAuxiliar.Items.Item(alsvAuxiliar.Items.Count - 1).Checked = True
            oItm = alsvAuxiliar.Items.Add("Consumo Próprio")
            If oItm.SubItems.Count > 1 Then
                oItm.SubItems(2 - 1).Text = " = 8"
            Else
                oItm.SubItems.Insert(2 - 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " = 8"))
            End If
            alsvAuxiliar.Items.Item(alsvAuxiliar.Items.Count - 1).Checked = True

            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaClasses" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Checks or unchecks every item, including those at indexes 0 and 1 that the filters treat
    ''' specially.
    ''' </summary>
    Private Sub chkTodasClasses_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTodasClasses.CheckedChanged
        Dim Ind As Short
        Try
            If chkTodasClasses.Checked Then
                For Ind = 0 To lvsClasses.Items.Count - 1
                    lvsClasses.Items(Ind).Checked = True
                Next
            ElseIf Not chkTodasClasses.Checked Then
                For Ind = 0 To lvsClasses.Items.Count - 1
                    lvsClasses.Items(Ind).Checked = False
                Next
            End If


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkTodasClasses_CheckedChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same for the city list, where index 1 is the switch item read by MontaFiltro.
    ''' </summary>
    Private Sub chkTodasCidades_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTodasCidades.CheckedChanged
        Dim Ind As Short
        Try
            If chkTodasCidades.Checked Then
                For Ind = 0 To lvsCidades.Items.Count - 1
                    lvsCidades.Items(Ind).Checked = True
                Next
            ElseIf Not chkTodasCidades.Checked Then
                For Ind = 0 To lvsCidades.Items.Count - 1
                    lvsCidades.Items(Ind).Checked = False
                Next
            End If


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkTodasCidades_CheckedChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Enables the month picker, or the two period pickers and their label, depending on which
    ''' option is checked. sender is late-bound under Option Strict Off. opbPeriodo_Click below does
    ''' the same.
    ''' </summary>
    Private Sub opbMesAno_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opbMesAno.Click
        'Intervalo de mês/ano
        Try
            If sender.Checked Then
                DTPMesAno.Enabled = opbMesAno.Checked
                DTPInicial.Enabled = opbPeriodo.Checked
                DTPFinal.Enabled = opbPeriodo.Checked
                Label1(0).Enabled = opbPeriodo.Checked
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbMesAno_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private Sub opbPeriodo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opbPeriodo.Click
        'Intervalo de mês/ano
        Try
            If sender.Checked Then
                DTPMesAno.Enabled = opbMesAno.Checked
                DTPInicial.Enabled = opbPeriodo.Checked
                DTPFinal.Enabled = opbPeriodo.Checked
                Label1(0).Enabled = opbPeriodo.Checked
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbPeriodo_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Drops this computer's three work tables when the form closes. "if exists" lets each DROP
    ''' succeed even when the table was never created.
    ''' </summary>
    Private Sub frmRelEstOperacao_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & strTabela
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & strTabela & "_Itens"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & strTabela & "Analitico"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelEstOperacao_FormClosed" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Lists distinct zone and city-name pairs from munic, ordered by zone and then name, each one
    ''' checked. The zone goes in the second column, which MontaFiltro and ImprimeRelatorio read. A
    ''' city present in several zones appears once per zone.
    ''' </summary>
    Private Sub CarregaCidades(ByRef alsvAuxiliar As System.Windows.Forms.ListView)
        Dim oItm As System.Windows.Forms.ListViewItem
        Dim oColHead As System.Windows.Forms.ColumnHeader
        Dim strZona As String
        Dim strCidades As String
        Dim lngCol As Integer

        Try

            alsvAuxiliar.Items.Clear()

            If alsvAuxiliar.Columns.Count <= 1 Then
                oColHead = alsvAuxiliar.Columns.Add("", "Cidades", CInt(VB6.TwipsToPixelsX(1600)))
                oColHead = alsvAuxiliar.Columns.Add("", "Zona", CInt(VB6.TwipsToPixelsX(550)))
            End If

            istrSql = "SELECT DISTINCT zona, nome " &
                        "  FROM munic " &
                        " ORDER BY zona ASC, nome ASC"

            objAtualizaBancoDados.QUERY_NAME = istrSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each orw As DataRow In dt.Rows

                    strCidades = Trim(IIf(IsDBNull(orw("nome")), "", orw("nome")))
                    strZona = IIf(IsDBNull(orw("zona")), "", orw("zona"))
                    oItm = alsvAuxiliar.Items.Add(strCidades)
                    If oItm.SubItems.Count > 1 Then
                        ' In the overwrite path an empty zone shows as "000". The insert path
                        ' stores the zone exactly as read.
                        oItm.SubItems(2 - 1).Text = IIf(strZona = "", "000", strZona)
                    Else
                        oItm.SubItems.Insert(2 - 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strZona))
                    End If
                    alsvAuxiliar.Items.Item(alsvAuxiliar.Items.Count - 1).Checked = True
                    If lngCol < Len(strCidades) Then
                        lngCol = Len(strCidades)
                    End If
                Next
            End If

            Exit Sub

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaCidades" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables every input frame, option, picker and list, together with both buttons.
    ''' DoEvents at the end makes the change repaint at once.
    ''' </summary>
    Private Sub LigDesCampos(ByVal ablnModo As Boolean)
        Try

            FrameGrupo.Enabled = ablnModo
            chkGrupoA.Enabled = ablnModo
            chkGrupoB.Enabled = ablnModo
            chkGrupoAB.Enabled = ablnModo

            FrameTipo.Enabled = ablnModo
            opbSintetico.Enabled = ablnModo
            opbAnalitico.Enabled = ablnModo

            FrameConsumo.Enabled = ablnModo
            opbConsumo.Enabled = ablnModo
            opbFaturado.Enabled = ablnModo

            FrameValor.Enabled = ablnModo
            chkKwh.Enabled = ablnModo
            chkKw.Enabled = ablnModo
            chkKvarh.Enabled = ablnModo

            FrameSelecao.Enabled = ablnModo
            opbMesAno.Enabled = ablnModo
            opbPeriodo.Enabled = ablnModo
            DTPMesAno.Enabled = ablnModo
            DTPInicial.Enabled = ablnModo
            DTPFinal.Enabled = ablnModo

            FrameDatas.Enabled = ablnModo
            opbMesAnoFat.Enabled = ablnModo
            opbDtVencto.Enabled = ablnModo
            opbDtLeitAnt.Enabled = ablnModo
            opbDtLeitAtu.Enabled = ablnModo
            opbDtApres.Enabled = ablnModo
            opbDtEmissao.Enabled = ablnModo
            opbDtPagto.Enabled = ablnModo

            FrameClasses.Enabled = ablnModo
            lvsClasses.Enabled = ablnModo
            FrameCidades.Enabled = ablnModo
            lvsCidades.Enabled = ablnModo
            cmdEmitir.Enabled = ablnModo
            cmdFechar.Enabled = ablnModo
            System.Windows.Forms.Application.DoEvents()
            Exit Sub

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDesCampos" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End Try
    End Sub

    ''' <summary>
    ''' Drops and recreates the per-invoice table and the two report tables. MontaTabela and
    ''' MontaDetalhe write the columns defined here, and lPrint's DataTables mirror the report
    ''' tables' columns.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        Dim strSQL As String

        Try

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & strTabela
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSQL = ""
            ' In the per-invoice table, quantities and values are DOUBLE. GRUPO holds up to three
            ' characters, enough for ALS and ALP.
            strSQL = "create table " & strTabela & "("
            strSQL = strSQL & "TIPO         VARCHAR(100), "
            strSQL = strSQL & "CLASSE       VARCHAR(6), "
            strSQL = strSQL & "NMCLASSE     VARCHAR(100), "
            strSQL = strSQL & "QKWH_CONS    DOUBLE, "
            strSQL = strSQL & "QKWH_FAT     DOUBLE, "
            strSQL = strSQL & "VKWH         DOUBLE, "
            strSQL = strSQL & "VKW          DOUBLE, "
            strSQL = strSQL & "VKVARH       DOUBLE, "
            strSQL = strSQL & "NOME         VARCHAR(85), "
            strSQL = strSQL & "ZONA         VARCHAR(3), "
            strSQL = strSQL & "LIVRO        VARCHAR(2), "
            strSQL = strSQL & "CONTA        VARCHAR(6), "
            strSQL = strSQL & "GRUPO        VARCHAR(3)) "

            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & strTabela & "_Itens"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSQL = ""
            ' The report tables keep counts and quantities as varchar(20). lPrint reads them back
            ' into string columns.
            strSQL = "create table " & strTabela & "_Itens("
            strSQL = strSQL & "TIPO         VARCHAR(100), "
            strSQL = strSQL & "CLASSE       VARCHAR(20), "
            strSQL = strSQL & "NMCLASSE     VARCHAR(100), "
            strSQL = strSQL & "NCONS    varchar(20), "
            strSQL = strSQL & "QKWH     varchar(20), "
            strSQL = strSQL & "ENERGIA_DISTRIBUIDA varchar(20)) "

            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & strTabela & "Analitico"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSQL = ""
            strSQL = "create table " & strTabela & "Analitico("
            strSQL = strSQL & "TIPO         VARCHAR(100), "
            strSQL = strSQL & "CLASSE       VARCHAR(20), "
            strSQL = strSQL & "NMCLASSE     VARCHAR(100), "
            strSQL = strSQL & "NCONS    varchar(20), "
            strSQL = strSQL & "QKWH     varchar(20), "
            strSQL = strSQL & "ZLC     varchar(20), "
            strSQL = strSQL & "NOME     varchar(100), "
            strSQL = strSQL & "GRUPO     varchar(20), "
            strSQL = strSQL & "ENERGIA_DISTRIBUIDA varchar(20)) "

            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Loads the synthetic or analytic report table into a DataTable named REL_ESTATOPER or
    ''' REL_ESTATOPER_ANAL. It adds the logo to each row, passes the company details as parameters
    ''' and shows the report modally. When the table has no rows, it shows a message and opens
    ''' nothing.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Dim dtTabela, Resultados As DataTable
        Dim DsDados As DataSet
        Dim objEmpresa As New entidadeEmpresa
        Dim repositorioEmpresa As New repositorioEmpresa
        Dim strSql As String

        Dim dr As DataRow

        Try

            Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument

            If vNomeRPT = "rptRelEstatOper" Then
                dtTabela = New DataTable()
                dtTabela.Columns.Add("TIPO", GetType(String))
                dtTabela.Columns.Add("CLASSE", GetType(String))
                dtTabela.Columns.Add("NMCLASSE", GetType(String))
                dtTabela.Columns.Add("NCONS", GetType(String))
                dtTabela.Columns.Add("QKWH", GetType(String))
                dtTabela.Columns.Add("ENERGIA_DISTRIBUIDA", GetType(String))

                ' IMAGEM carries the same logo bytes on every row.
                dtTabela.Columns.Add("IMAGEM", GetType(Byte()))

                DsDados = New DataSet()
                strSql = ""
                strSql = "SELECT * FROM " & strTabela & "_Itens"

                objAtualizaBancoDados.QUERY_NAME = strSql
                Resultados = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If Resultados.Rows.Count > 0 Then

                    For Each dr In Resultados.Rows


                        dtTabela.Rows.Add(dr.Item("TIPO"), _
                                          dr.Item("CLASSE"), _
                                          dr.Item("NMCLASSE"), _
                                          dr.Item("NCONS"), _
                                          dr.Item("QKWH"), _
                                          dr.Item("ENERGIA_DISTRIBUIDA"), _
                                          LImagem)
                    Next
                End If

                DsDados.Tables.Add(dtTabela)
                DsDados.Tables(0).TableName = "REL_ESTATOPER"

                ' An empty _Itens table means no section query returned rows.
                If DsDados.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else

                    rpt = New rptRelEstatOper

                    rpt.SetDataSource(DsDados)
                    rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                    rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                    rpt.SetParameterValue("cepempresa", sCepEmpresa)

                    rpt.SetParameterValue("ufempresa", sUFempresa)
                    rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                    rpt.SetParameterValue("bairroempresa", sBairroEmpresa)

                    rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                    rpt.SetParameterValue("websiteempresa", sWebEmpresa)

                    ' frmViewRelatorios is used through its default instance. ShowDialog blocks
                    ' until the viewer is closed.
                    frmViewRelatorios.rpt = rpt
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório Consumidor a Vencer"
                    frmViewRelatorios.ShowDialog()

                End If

            Else

                ' The analytic layout follows the same flow, with the added ZLC, NOME and GRUPO
                ' columns.
                dtTabela = New DataTable()
                dtTabela.Columns.Add("TIPO", GetType(String))
                dtTabela.Columns.Add("CLASSE", GetType(String))
                dtTabela.Columns.Add("NMCLASSE", GetType(String))
                dtTabela.Columns.Add("NCONS", GetType(String))
                dtTabela.Columns.Add("QKWH", GetType(String))
                dtTabela.Columns.Add("ZLC", GetType(String))
                dtTabela.Columns.Add("NOME", GetType(String))
                dtTabela.Columns.Add("GRUPO", GetType(String))
                dtTabela.Columns.Add("ENERGIA_DISTRIBUIDA", GetType(String))


                dtTabela.Columns.Add("IMAGEM", GetType(Byte()))

                DsDados = New DataSet()
                strSql = ""
                strSql = "SELECT * FROM " & strTabela & "Analitico"

                objAtualizaBancoDados.QUERY_NAME = strSql
                Resultados = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


                If Resultados.Rows.Count > 0 Then

                    For Each dr In Resultados.Rows


                        dtTabela.Rows.Add(dr.Item("TIPO"), _
                                          dr.Item("CLASSE"), _
                                          dr.Item("NMCLASSE"), _
                                          dr.Item("NCONS"), _
                                          dr.Item("QKWH"), _
                                          dr.Item("ZLC"), _
                                          dr.Item("NOME"), _
                                          dr.Item("GRUPO"), _
                                          dr.Item("ENERGIA_DISTRIBUIDA"), _
                                          LImagem)
                    Next
                End If

                DsDados.Tables.Add(dtTabela)
                DsDados.Tables(0).TableName = "REL_ESTATOPER_ANAL"

                If DsDados.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else

                    rpt = New rptRelEstatOper_analitico

                    rpt.SetDataSource(DsDados)
                    rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                    rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                    rpt.SetParameterValue("cepempresa", sCepEmpresa)

                    rpt.SetParameterValue("ufempresa", sUFempresa)
                    rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                    rpt.SetParameterValue("bairroempresa", sBairroEmpresa)

                    rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                    rpt.SetParameterValue("websiteempresa", sWebEmpresa)

                    frmViewRelatorios.rpt = rpt
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório Consumidor a Vencer"
                    frmViewRelatorios.ShowDialog()


                End If

            End If

            ' The early exits for an empty table return before reaching this cursor reset.
            Me.Cursor = Cursors.Default
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End Try
    End Sub
End Class
