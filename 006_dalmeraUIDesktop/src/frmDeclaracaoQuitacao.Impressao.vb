' Prints the debt-settlement declaration report for the year in dtpAno. GravaTemp clears and
' refills two auxiliary tables keyed by the machine name, copying headers and invoice lines under
' the optional account and route filters. lPrint then reads those same machine-keyed rows into an
' in-memory DataSet and shows it through a Crystal Reports document in frmViewRelatorios, so
' GravaTemp runs first. AjustaDeclaracaoDebito writes each account's earliest and latest due date
' onto declaracao_debito, and JaExisteReg and ExisteFat are existence checks. Most queries go
' through the form-level objAtualizaBancoDados and repositorioAtualizaBancoDados, and results land
' in the shared fields dt, dt2 and dtinterno.
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.BLL.Repositorio
Imports dalmera.BLL
Imports dalmera.ENTIDADE

Partial Class frmDeclaracaoQuitacao
    Inherits System.Windows.Forms.Form

    ' Protege um valor de texto antes de colocá-lo entre aspas no SQL
    Private Function SqlTexto(ByVal valor As String) As String
        ' Backslashes are doubled first so the backslashes added before quotes are not doubled
        ' again; e.g. O'Brien\x becomes O\'Brien\\x. Both quote kinds are escaped because callers
        ' wrap the result in double quotes (Chr(34)) in some queries and in single quotes in
        ' others.
        Return Replace(Replace(Replace(valor, "\", "\\"), "'", "\'"), """", "\""")
    End Function

    ' *-* GRAVA INFORMACOES DA QUITACAO DE DEBITOS EM TABELA TEMPORARIA -*-* 
    Private Sub GravaTemp()

        Dim IRota As Short
        Dim strSql As String

        ' pStringRota collects each selected route code, quoted and followed by a comma.
        ' pFiltroRota holds the finished AND ... IN clause, and an empty value means no route
        ' filter.
        Dim pStringRota As String
        Dim pFiltroRota As String

        ' This local repository and entity run only the two DELETEs and the header INSERT; the
        ' invoice INSERT at the end goes through the form-level objects.
        Dim repositorioLocal As New repositorioAtualizaBancoDados
        Dim entidadeLocal As New entidadeAtualizaBancoDados

        Try
            'Limpar Tabela Temporaria
            strSql = ""
            ' Rows are partitioned by NM_USUARIO = machine name, so each workstation clears only
            ' its own previous run and leaves other machines' rows alone.
            strSql = strSql & "DELETE FROM `AUX_REL_DECLARACAO_DEBITO` WHERE NM_USUARIO = '" & My.Computer.Name & "' "
            entidadeLocal.QUERY_NAME = strSql
            repositorioLocal.Execute(entidadeLocal)

            strSql = ""
            ' The invoice copy is cleared under the same key; both tables are emptied before the
            ' INSERT...SELECTs so rows from an earlier run are not printed again.
            strSql = strSql & "DELETE FROM `AUX_REL_DECLARACAO_DEBITO_FATURAS` WHERE NM_USUARIO = '" & My.Computer.Name & "' "
            entidadeLocal.QUERY_NAME = strSql
            repositorioLocal.Execute(entidadeLocal)


            'Tratamento para acrescentar o filtro de Rota(s) selecionada(s)
            pStringRota = ""
            pFiltroRota = ""

            ' The route filter is built only when chkRota is checked. If item 0 of lsvRotas is
            ' checked, the loop is skipped and no filter is built. Otherwise the loop starts at 1,
            ' so item 0 itself is never added to the list.
            If chkRota.CheckState = CheckState.Checked Then
                With lsvRotas
                    If .Items.Count > 0 Then
                        If .Items.Item(0).Checked = False Then
                            For IRota = 1 To .Items.Count - 1
                                If .Items.Item(IRota).Checked = True Then
                                    ' E.g. checked items 0101 and 0203 build "0101","0203", with a
                                    ' trailing comma that is removed below.
                                    pStringRota = pStringRota & Chr(34) & SqlTexto(.Items.Item(IRota).Text) & Chr(34) & ","
                                End If
                            Next IRota
                        End If
                    End If
                End With
            End If

            ' With nothing selected, or with item 0 checked, pStringRota stays empty, pFiltroRota
            ' stays empty and every route passes.
            If Len(Trim(pStringRota)) > 0 Then
                ' Left(..., Len - 1) drops the trailing comma. Only the first four characters of
                ' rota are compared, so rota 010123 matches "0101".
                pFiltroRota = " AND MID(`declaracao_debito`.`rota`, 1, 4) IN ( " & Strings.Left(pStringRota, Len(pStringRota) - 1) & ") "
            End If

            strSql = ""
            strSql = strSql & "INSERT INTO AUX_REL_DECLARACAO_DEBITO "
            ' The machine name goes in as the first column so the copy lands under this
            ' workstation's key. No column list is given, so the SELECT order must match the
            ' column order of AUX_REL_DECLARACAO_DEBITO.
            strSql = strSql & "SELECT '" & My.Computer.Name & "',"
            strSql = strSql & "       `declaracao_debito`.`CONS_ID`, "
            strSql = strSql & "       `declaracao_debito`.`ZONA`,    "
            strSql = strSql & "       `declaracao_debito`.`LIVRO`,   "
            strSql = strSql & "       `declaracao_debito`.`CONTA`,    "
            strSql = strSql & "       `declaracao_debito`.`ANO`,    "
            strSql = strSql & "       `declaracao_debito`.`ROTA`,   "
            strSql = strSql & "       `declaracao_debito`.`NOME`,    "
            strSql = strSql & "       `declaracao_debito`.`UF`,    "
            strSql = strSql & "       `declaracao_debito`.`CEP`,   "
            strSql = strSql & "       `declaracao_debito`.`CIDADE`,    "
            strSql = strSql & "       `declaracao_debito`.`DISTRITO`,    "
            strSql = strSql & "       `declaracao_debito`.`BAIRRO`,   "
            strSql = strSql & "       `declaracao_debito`.`END`,    "
            strSql = strSql & "       `declaracao_debito`.`NUMERO`,    "
            strSql = strSql & "       `declaracao_debito`.`COMPLE`,   "
            strSql = strSql & "       `declaracao_debito`.`QUADRA`,    "
            strSql = strSql & "       `declaracao_debito`.`LOTE`,    "
            strSql = strSql & "       `declaracao_debito`.`CPF`,   "
            strSql = strSql & "       `declaracao_debito`.`RG`,    "
            strSql = strSql & "       `declaracao_debito`.`INSC`,    "
            strSql = strSql & "       `declaracao_debito`.`FASE`,   "
            strSql = strSql & "       `declaracao_debito`.`TENSAO`,    "
            strSql = strSql & "       `declaracao_debito`.`MEDIDOR`,    "
            strSql = strSql & "       `declaracao_debito`.`AGRUPA`    "
            strSql = strSql & "  FROM `declaracao_debito` "
            ' The year is inserted as a bare number; vbNewLine only breaks the SQL text.
            strSql = strSql & " WHERE `declaracao_debito`.`ano`  = " & Year(Me.dtpAno.Value) & " " & vbNewLine

            ' With chkZLC checked, the copy narrows to one zona/livro/conta. cons_id is added only
            ' when its box is numeric, because it is inserted unquoted; an empty or non-numeric
            ' box simply leaves that condition out.
            If chkZLC.CheckState = CheckState.Checked Then
                strSql = strSql & " AND `declaracao_debito`.`zona`  = " & Chr(34) & SqlTexto(txtZona.Text) & Chr(34)
                strSql = strSql & " AND `declaracao_debito`.`livro` = " & Chr(34) & SqlTexto(txtLivro.Text) & Chr(34)
                strSql = strSql & " AND `declaracao_debito`.`conta` = " & Chr(34) & SqlTexto(txtConta.Text) & Chr(34) & " "

                If IsNumeric(txtConsId.Text) Then
                    strSql = strSql & " AND `declaracao_debito`.`cons_id` = " & txtConsId.Text & " "
                End If
            End If

            ' Acertar os dados da tabela
            strSql = strSql & " AND EXISTS(SELECT * FROM `uc_faturamento` "
            ' Only accounts that still have a row in uc_faturamento with the same zona/livro/conta
            ' are copied.
            strSql = strSql & "             WHERE `uc_faturamento`.`zona` = `declaracao_debito`.`zona` "
            strSql = strSql & "               AND `uc_faturamento`.`livro` = `declaracao_debito`.`livro` "
            strSql = strSql & "               AND `uc_faturamento`.`conta` = `declaracao_debito`.`conta` )"

            ' The route clause is appended last; an empty string adds nothing.
            strSql = strSql & pFiltroRota

            entidadeLocal.QUERY_NAME = strSql
            repositorioLocal.Execute(entidadeLocal)

            strSql = ""
            ' Second copy: invoice lines of the same year with the same optional account filter,
            ' again keyed by machine name in the first column.
            strSql = strSql & "INSERT INTO AUX_REL_DECLARACAO_DEBITO_FATURAS "
            strSql = strSql & "SELECT '" & My.Computer.Name & "',"
            strSql = strSql & "       `declaracao_debito_faturas`.`numnf`, "
            strSql = strSql & "       `declaracao_debito_faturas`.`mesano`, "
            strSql = strSql & "       `declaracao_debito_faturas`.`ano`, "
            strSql = strSql & "       `declaracao_debito_faturas`.`datavenc`, "
            strSql = strSql & "       `declaracao_debito_faturas`.`datapag`, "
            ' The dot in valor is replaced by a comma, turning the value into comma-decimal text;
            ' e.g. 123.45 becomes 123,45.
            strSql = strSql & "       replace(`declaracao_debito_faturas`.`valor`,'.',','), "
            strSql = strSql & "       `declaracao_debito_faturas`.`cons_id`, "
            strSql = strSql & "       `declaracao_debito_faturas`.`zona`, "
            strSql = strSql & "       `declaracao_debito_faturas`.`livro`, "
            strSql = strSql & "       `declaracao_debito_faturas`.`conta` "
            strSql = strSql & "  FROM `declaracao_debito_faturas` "
            strSql = strSql & " WHERE `declaracao_debito_faturas`.`ano`  = " & Year(Me.dtpAno.Value) & " " & vbNewLine

            If chkZLC.CheckState = CheckState.Checked Then
                strSql = strSql & " AND `declaracao_debito_faturas`.`zona`  = " & Chr(34) & SqlTexto(txtZona.Text) & Chr(34)
                strSql = strSql & " AND `declaracao_debito_faturas`.`livro` = " & Chr(34) & SqlTexto(txtLivro.Text) & Chr(34)
                strSql = strSql & " AND `declaracao_debito_faturas`.`conta` = " & Chr(34) & SqlTexto(txtConta.Text) & Chr(34) & " "

                If IsNumeric(txtConsId.Text) Then
                    ' The same numeric check as for the headers keeps an empty cons_id box from
                    ' adding an unquoted empty value.
                    strSql = strSql & " AND `declaracao_debito_faturas`.`cons_id` = " & txtConsId.Text & " "
                End If

            End If

            ' Acertar os dados da tabela
            strSql = strSql & " AND EXISTS(SELECT * FROM `uc_faturamento` "
            strSql = strSql & "             WHERE `uc_faturamento`.`zona` = `declaracao_debito_faturas`.`zona` "
            strSql = strSql & "               AND `uc_faturamento`.`livro` = `declaracao_debito_faturas`.`livro` "
            strSql = strSql & "               AND `uc_faturamento`.`conta` = `declaracao_debito_faturas`.`conta` )"

            ' Invoice lines have no rota, so the route filter reaches them through the matching
            ' declaracao_debito header (same cons_id, zona, livro, conta and ano). pFiltroRota
            ' names `declaracao_debito` explicitly, which lets it sit inside this subquery, and
            ' the ")" appended after it closes the EXISTS.
            If Len(pFiltroRota) > 0 Then
                strSql = strSql & " AND EXISTS(SELECT * FROM `declaracao_debito` "
                strSql = strSql & "             WHERE `declaracao_debito`.`cons_id` = `declaracao_debito_faturas`.`cons_id` "
                strSql = strSql & "               AND `declaracao_debito`.`zona` = `declaracao_debito_faturas`.`zona` "
                strSql = strSql & "               AND `declaracao_debito`.`livro` = `declaracao_debito_faturas`.`livro` "
                strSql = strSql & "               AND `declaracao_debito`.`conta` = `declaracao_debito_faturas`.`conta` "
                strSql = strSql & "               AND `declaracao_debito`.`ano` = `declaracao_debito_faturas`.`ano` "
                strSql = strSql & pFiltroRota & ")"
            End If

            objAtualizaBancoDados.QUERY_NAME = strSql
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

        Catch ex As Exception
            ' A failure stops the sequence at the step that threw. Earlier DELETEs or INSERTs stay
            ' in place, and the error is only shown, so the caller carries on.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GravaTemp", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Returns whether a row already exists. When aintTab = 0 it looks in declaracao_debito by
    ''' cons_id, zona, livro, conta and ano. Any other aintTab looks in declaracao_debito_faturas by
    ''' numnf and mesano.
    ''' </summary>
    Private Function JaExisteReg(ByVal alngIdC As Integer, _
                                 ByVal astrZon As String, _
                                 ByVal astrLiv As String, _
                                 ByVal astrCon As String, _
                                 ByVal aintAno As Short, _
                                 ByVal aintTab As Short, _
                                 Optional ByVal adblNumNf As Double = 0, _
                                 Optional ByVal astrMesAno As String = "") As Boolean
        Dim strSQL As String
        Dim Row As DataRow

        Try
            ' Starting at False means an empty result or an exception both return False.
            JaExisteReg = False

            strSQL = ""

            If aintTab = 0 Then
                strSQL = strSQL & "SELECT `cons_id`, `zona`, `livro`, `conta`, `ano` "
                strSQL = strSQL & "  FROM `declaracao_debito` "
                strSQL = strSQL & " WHERE `declaracao_debito`.`cons_id` = " & alngIdC
                strSQL = strSQL & "   AND `declaracao_debito`.`zona`    = " & Chr(34) & SqlTexto(astrZon) & Chr(34) & " "
                strSQL = strSQL & "   AND `declaracao_debito`.`livro`   = " & Chr(34) & SqlTexto(astrLiv) & Chr(34) & " "
                strSQL = strSQL & "   AND `declaracao_debito`.`conta`   = " & Chr(34) & SqlTexto(astrCon) & Chr(34) & " "
                strSQL = strSQL & "   AND `declaracao_debito`.`ano`     = " & aintAno & " "
            Else
                strSQL = strSQL & "SELECT `numnf`, `mesano`, `cons_id`, `zona`, `livro`, `conta`, `ano` "
                strSQL = strSQL & "  FROM `declaracao_debito_faturas` "
                strSQL = strSQL & " WHERE `declaracao_debito_faturas`.`numnf`  = " & adblNumNf
                ' astrMesAno is read as a two-digit month at the left and a four-digit year at the
                ' right, then joined as the integer YYYYMM. E.g. "03/2024" gives 202403. A short
                ' or non-numeric string makes CInt throw, which ends in the Catch with False.
                strSQL = strSQL & "   AND `declaracao_debito_faturas`.`mesano` = " & CInt(Strings.Right(astrMesAno, 4) & Strings.Left(astrMesAno, 2)) & " "
            End If

            objAtualizaBancoDados.QUERY_NAME = strSQL
            ' dtinterno is a form-level field shared with other code; it is set to Nothing once
            ' the count is read.
            dtinterno = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' Setting True inside the loop amounts to testing Rows.Count > 0.
            If dtinterno.Rows.Count <> 0 Then
                For Each Row In dtinterno.Rows
                    JaExisteReg = True
                Next
            Else
            End If

            dtinterno = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: JaExisteReg", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Returns True when the account has an invoice for the month chosen in dtpFaturas. It looks
    ''' first in nftransicao and only then in nf.
    ''' </summary>
    Private Function ExisteFat(ByVal astrZon As String, _
                               ByVal astrLiv As String, _
                               ByVal astrCon As String) As Boolean
        Dim strSQL As String
        Dim row As DataRow

        Try
            ExisteFat = False

            strSQL = ""

            strSQL = strSQL & "SELECT `zona`, `livro`, `conta`, `mesano`, `mesano_ref`, `numnf` "
            strSQL = strSQL & "  FROM `nftransicao` "
            strSQL = strSQL & " WHERE `nftransicao`.`zona`   = " & Chr(34) & SqlTexto(astrZon) & Chr(34) & " "
            strSQL = strSQL & "   AND `nftransicao`.`livro`  = " & Chr(34) & SqlTexto(astrLiv) & Chr(34) & " "
            strSQL = strSQL & "   AND `nftransicao`.`conta`  = " & Chr(34) & SqlTexto(astrCon) & Chr(34) & " "
            ' mesano_ref is compared as the text YYYYMM taken from dtpFaturas; e.g. March 2024
            ' gives "202403". In VB6-style Format, mm outside a time part means month.
            strSQL = strSQL & "   AND `nftransicao`.`mesano_ref` = " & Chr(34) & VB6.Format(dtpFaturas.Value, "yyyymm") & Chr(34) & " "

            objAtualizaBancoDados.QUERY_NAME = strSQL
            ' dt and dt2 are form-level fields, reused here and set to Nothing afterwards.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count <> 0 Then
                For Each row In dt.Rows
                    ExisteFat = True
                Next
            Else
            End If

            dt = Nothing

            'Verificar se tem fatura em Nf !!!!

            If Not ExisteFat Then

                ' nf is queried only when nftransicao had no row for that month.
                strSQL = ""

                strSQL = strSQL & "SELECT `zona`, `livro`, `conta`, `mesano`, `mesano_ref`, `numnf` "
                strSQL = strSQL & "  FROM `nf` "
                strSQL = strSQL & " WHERE `nf`.`zona`   = " & Chr(34) & SqlTexto(astrZon) & Chr(34) & " "
                strSQL = strSQL & "   AND `nf`.`livro`  = " & Chr(34) & SqlTexto(astrLiv) & Chr(34) & " "
                strSQL = strSQL & "   AND `nf`.`conta`  = " & Chr(34) & SqlTexto(astrCon) & Chr(34) & " "
                strSQL = strSQL & "   AND `nf`.`mesano_ref` = " & Chr(34) & VB6.Format(dtpFaturas.Value, "yyyymm") & Chr(34) & " "

                objAtualizaBancoDados.QUERY_NAME = strSQL
                dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt2.Rows.Count <> 0 Then
                    For Each row In dt2.Rows
                        ExisteFat = True
                    Next
                Else
                End If

                dt2 = Nothing

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ExisteFat", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' For each account of the dtpAno year, finds the earliest and latest datavenc among its
    ''' invoice lines and stores them as datavenc_menor and datavenc_maior on the matching
    ''' declaracao_debito row.
    ''' </summary>
    Private Sub AjustaDeclaracaoDebito()

        Dim pZona As String
        Dim pLivro As String
        Dim pConta As String
        Dim pConsId As Integer
        Dim pDtMenor As Date
        Dim pDtMaior As Date

        Try

            ' Lê os registros da tabela declaracao_debito_faturas para encontrar o menor e o maior mês de vencimento
            lblInfo.Text = " Ajustando declaração de débitos"
            lblInfo.Refresh()

            ' Grouping by ano, cons_id, zona, livro and conta gives one row per account; e.g.
            ' invoices due 2024-02-10 and 2024-11-10 yield menor_mes 2024-02-10 and maior_mes
            ' 2024-11-10. It reads the full table, not the per-machine copies, and applies neither
            ' the chkZLC nor the route filter.
            Dim pSQL As String = "SELECT ano,cons_id,zona,livro,conta, min(datavenc) menor_mes, max(datavenc) maior_mes FROM declaracao_debito_faturas WHERE ano = " & VB6.Format(dtpAno.Value, "yyyy") & " GROUP BY ano,cons_id,zona,livro,conta "
            objAtualizaBancoDados.QUERY_NAME = pSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count <> 0 Then
                ' The first call passes 0 and the row total; each later call passes 1 and 0.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                For Each row As DataRow In dt.Rows
                    ' Null text columns become empty text. Null dates become 1900-01-01, and that
                    ' date is then written back.
                    pZona = IIf(IsDBNull(row("zona")), "", row("zona"))
                    pLivro = IIf(IsDBNull(row("livro")), "", row("livro"))
                    pConta = IIf(IsDBNull(row("conta")), "", row("conta"))
                    pConsId = IIf(IsDBNull(row("cons_id")), "", row("cons_id"))
                    pDtMenor = IIf(IsDBNull(row("menor_mes")), "1900-01-01", row("menor_mes"))
                    pDtMaior = IIf(IsDBNull(row("maior_mes")), "1900-01-01", row("maior_mes"))

                    ' Atualiza menor e maior mes de vencimento
                    pSQL = "UPDATE declaracao_debito SET "
                    ' Dates are written as quoted yyyy-MM-dd literals. The WHERE repeats the full
                    ' group key so only that account's row for the year is updated.
                    pSQL = pSQL & " datavenc_menor = '" & VB6.Format(pDtMenor, "yyyy-MM-dd") & "', "
                    pSQL = pSQL & " datavenc_maior = '" & VB6.Format(pDtMaior, "yyyy-MM-dd") & "' "
                    pSQL = pSQL & " WHERE ano = " & VB6.Format(dtpAno.Value, "yyyy") & " "
                    pSQL = pSQL & "   AND cons_id = " & pConsId & " "
                    pSQL = pSQL & "   AND zona = '" & SqlTexto(pZona) & "' "
                    pSQL = pSQL & "   AND livro = '" & SqlTexto(pLivro) & "' "
                    pSQL = pSQL & "   AND conta = '" & SqlTexto(pConta) & "' "
                    objAtualizaBancoDados.QUERY_NAME = pSQL
                    repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

                    'atualiza barra de progresso
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                Next
            Else
            End If

            dt = Nothing

            ' The labels show finished even when the query returned no rows.
            lblInfo.Text = " Finalizado"
            lblPerc.Text = "100 %"
            lblPerc.Refresh()
            lblInfo.Refresh()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AjustaDeclaracaoDebito", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Builds and shows the report only when vNomeRPT is "rptDeclaracaoDebito"; for any other name,
    ''' only an empty ReportDocument is created.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)

        Dim rsInterno As DataTable
        Dim rs2Interno As DataTable

        Dim ds As DataSet
        Dim dt As DataTable
        Dim dt2 As DataTable

        Dim CrystalReportObject1 As CrystalDecisions.CrystalReports.Engine.ReportDocument

        Dim strSql As String

        Try
            CrystalReportObject1 = New CrystalDecisions.CrystalReports.Engine.ReportDocument

            If vNomeRPT = "rptDeclaracaoDebito" Then

                ' Columns are added in this exact order because Rows.Add below fills them by
                ' position. All columns are text except IMAGEM, which holds bytes.
                dt = New DataTable

                dt.Columns.Add("NM_USUARIO", Type.GetType("System.String"))
                dt.Columns.Add("ANO", Type.GetType("System.String"))
                dt.Columns.Add("CONS_ID", Type.GetType("System.String"))
                dt.Columns.Add("ZONA", Type.GetType("System.String"))
                dt.Columns.Add("LIVRO", Type.GetType("System.String"))
                dt.Columns.Add("CONTA", Type.GetType("System.String"))
                dt.Columns.Add("ROTA", Type.GetType("System.String"))
                dt.Columns.Add("NOME", Type.GetType("System.String"))
                dt.Columns.Add("UF", Type.GetType("System.String"))
                dt.Columns.Add("CEP", Type.GetType("System.String"))
                dt.Columns.Add("CIDADE", Type.GetType("System.String"))
                dt.Columns.Add("DISTRITO", Type.GetType("System.String"))
                dt.Columns.Add("BAIRRO", Type.GetType("System.String"))
                dt.Columns.Add("END", Type.GetType("System.String"))
                dt.Columns.Add("NUMERO", Type.GetType("System.String"))
                dt.Columns.Add("COMPLE", Type.GetType("System.String"))
                dt.Columns.Add("QUADRA", Type.GetType("System.String"))
                dt.Columns.Add("LOTE", Type.GetType("System.String"))
                dt.Columns.Add("CPF", Type.GetType("System.String"))
                dt.Columns.Add("RG", Type.GetType("System.String"))
                dt.Columns.Add("INSCR", Type.GetType("System.String"))
                dt.Columns.Add("FASE", Type.GetType("System.String"))
                dt.Columns.Add("TENSAO", Type.GetType("System.String"))
                dt.Columns.Add("MEDIDOR", Type.GetType("System.String"))
                dt.Columns.Add("AGRUPA", Type.GetType("System.String"))
                dt.Columns.Add("IMAGEM", Type.GetType("System.Byte[]"))

                dt2 = New DataTable

                dt2.Columns.Add("NM_USUARIO", Type.GetType("System.String"))
                dt2.Columns.Add("NUMNF", Type.GetType("System.String"))
                dt2.Columns.Add("MESANO", Type.GetType("System.String"))
                dt2.Columns.Add("ANO", Type.GetType("System.String"))
                dt2.Columns.Add("DATAVENC", Type.GetType("System.String"))
                dt2.Columns.Add("DATAPAG", Type.GetType("System.String"))
                dt2.Columns.Add("VALOR", Type.GetType("System.String"))
                dt2.Columns.Add("CONS_ID", Type.GetType("System.String"))
                dt2.Columns.Add("ZONA", Type.GetType("System.String"))
                dt2.Columns.Add("LIVRO", Type.GetType("System.String"))
                dt2.Columns.Add("CONTA", Type.GetType("System.String"))

                ds = New DataSet

                Dim ROW As DataRow

                strSql = ""
                ' Reads back only this machine's rows, the ones GravaTemp wrote under
                ' My.Computer.Name.
                strSql = "SELECT * FROM AUX_REL_DECLARACAO_DEBITO WHERE NM_USUARIO = '" & My.Computer.Name & "'"
                objAtualizaBancoDados.QUERY_NAME = strSql
                rsInterno = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If rsInterno.Rows.Count > 0 Then
                    For Each ROW In rsInterno.Rows
                        ' Values are passed in the same order as the Columns.Add calls above.
                        ' Every header row gets the same Limagem value as IMAGEM.
                        dt.Rows.Add(ROW("NM_USUARIO"), _
                                    ROW("ANO"), _
                                    ROW("CONS_ID"), _
                                    ROW("ZONA"), _
                                    ROW("LIVRO"), _
                                    ROW("CONTA"), _
                                    ROW("ROTA"), _
                                    ROW("NOME"), _
                                    ROW("UF"), _
                                    ROW("CEP"), _
                                    ROW("CIDADE"), _
                                    ROW("DISTRITO"), _
                                    ROW("BAIRRO"), _
                                    ROW("END"), _
                                    ROW("NUMERO"), _
                                    ROW("COMPLE"), _
                                    ROW("QUADRA"), _
                                    ROW("LOTE"), _
                                    ROW("CPF"), _
                                    ROW("RG"), _
                                    ROW("INSCR"), _
                                    ROW("FASE"), _
                                    ROW("TENSAO"), _
                                    ROW("MEDIDOR"), _
                                    ROW("AGRUPA"), _
                                    Limagem)
                    Next
                End If

                strSql = ""
                ' Invoice rows are further limited to the dtpAno year, compared as a quoted value.
                strSql = "SELECT * FROM AUX_REL_DECLARACAO_DEBITO_FATURAS WHERE NM_USUARIO = '" & My.Computer.Name & "' AND ANO = '" & Year(Me.dtpAno.Value) & "'"
                objAtualizaBancoDados.QUERY_NAME = strSql
                rs2Interno = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If rs2Interno.Rows.Count > 0 Then
                    For Each ROW In rs2Interno.Rows
                        dt2.Rows.Add(ROW("NM_USUARIO"), _
                                     ROW("NUMNF"), _
                                     ROW("MESANO"), _
                                     ROW("ANO"), _
                                     ROW("DATAVENC"), _
                                     ROW("DATAPAG"), _
                                     ROW("VALOR"), _
                                     ROW("CONS_ID"), _
                                     ROW("ZONA"), _
                                     ROW("LIVRO"), _
                                     ROW("CONTA"))
                    Next
                End If

                ' Indexes 0 and 1 depend on dt being added before dt2. The table names set here
                ' are what the report receives.
                ds.Tables.Add(dt)
                ds.Tables.Item(0).TableName = "REL_DECLARACAO_DEBITO"

                ds.Tables.Add(dt2)
                ds.Tables.Item(1).TableName = "REL_DECLARACAO_DEBITO_FATURAS"

                ' Only the header table is checked. With no header rows the user is told, and the
                ' method returns before any viewer opens, even if invoice rows exist.
                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The blank ReportDocument created earlier is replaced by the typed
                ' rptDeclaracaoDebito. The company parameters come from the fields sNomeEmpresa
                ' through sIE.
                CrystalReportObject1 = New rptDeclaracaoDebito
                CrystalReportObject1.SetDataSource(ds)
                CrystalReportObject1.SetParameterValue("nomeempresa", sNomeEmpresa)
                CrystalReportObject1.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                CrystalReportObject1.SetParameterValue("cepempresa", sCepEmpresa)
                CrystalReportObject1.SetParameterValue("ufempresa", sUFempresa)
                CrystalReportObject1.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                CrystalReportObject1.SetParameterValue("bairroempresa", sBairroEmpresa)
                CrystalReportObject1.SetParameterValue("foneempresa", sFoneEmpresa)
                CrystalReportObject1.SetParameterValue("websiteempresa", sWebEmpresa)
                CrystalReportObject1.SetParameterValue("sCpfCnpj", sCpfCnpj)
                CrystalReportObject1.SetParameterValue("IE", sIE)

                ' ShowDialog blocks until the viewer closes, and only then are rsInterno and
                ' rs2Interno cleared.
                frmViewRelatorios.rpt = CrystalReportObject1
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório de Quitação de Débitos"
                frmViewRelatorios.ShowDialog()

                rsInterno = Nothing
                rs2Interno = Nothing

            End If

        Catch ex As Exception
            ' Errors are shown using Err.Description and are not rethrown, so the caller cannot
            ' tell that printing failed.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lprint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
