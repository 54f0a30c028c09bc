' Builds a printable report that matches NIS records to consumer units in a Crystal Reports
' viewer. Loading the form creates a work table AUX_NIS. Each print request empties it, queries
' nis joined to uc_faturamento with the filters and ordering chosen on the form, reshapes each row
' into display text and inserts it into AUX_NIS. lPrint then reads AUX_NIS back into the report.
' Closing the form drops the table, so Load, then print, then close is the order the shared table
' relies on.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Friend Class frmRelNis
  Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Header text that describes the chosen filters; it is built while the query is assembled and
    ''' passed to the report as the F_Titulo parameter.
    ''' </summary>
    Private istrCab As String
    Private istrClasseCabec As String
    Private istrCol As String
    ''' <summary>
    ''' Result table of the main selection; dt1 is reused by both BuscaNomeConsumidor and lPrint, so
    ''' its contents change with every call to either.
    ''' </summary>
    Private dt As DataTable
    Private dt1 As DataTable
    Private dt2 As DataTable
    Private dt3 As DataTable
    Private dt4 As DataTable
    ''' <summary>
    ''' Every call overwrites QUERY_NAME on these carriers before handing them to a repository. The
    ''' first pair is used for SELECTs through Consultar; the Exec carrier holds DELETE, INSERT,
    ''' DROP and CREATE text.
    ''' </summary>
    Dim objAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    Dim objExecAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

    ''' <summary>
    ''' Company logo bytes and address fields; sDadosEmpresa receives them and lPrint sends the same
    ''' fields as report parameters.
    ''' </summary>
    Dim LImagem() As Byte
    Dim sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa As String
    Dim sBairroEmpresa, sFoneEmpresa, sWebEmpresa As String
    Dim bValidacao As Boolean

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds AUX_NIS from scratch for each print so rows from a previous request never reach the
    ''' report. Any failure, including one rethrown by BuscaNomeConsumidor, ends the whole run with
    ''' a message box.
    ''' </summary>
    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click


        Dim istrCPF, istrCNIS, istrEvento, istrMensagem, istrMensagem2, istrEndereco _
        , strEnderecoZLC, istrEnderecoAux, strSqlPessoal, strZLCNew, strLivroNew, strContaNew, strUfNascimento, strNomeNIS, strNomeUC, strRotaUc _
        , strMedidorUc, strAcessoUc, strCpfUc, strLogEndUc, strLogNumUc, strLogComUc, strLogBaiUc, sVinculo As String
        Dim idtCadastro, idtAlteracao, idtNascimento As Date
        Dim iintCont As Integer


        Try

            '***************
            '2. Limpando a tabela auxiliar para inserir os registros a serem selecionados para o relatório.
            strSqlPessoal = ""
            ' Every print empties the table, so selecting different filters and printing again
            ' replaces the earlier rows instead of adding to them.
            strSqlPessoal = "DELETE FROM AUX_NIS"
            objExecAtualizaBancoDados.QUERY_NAME = strSqlPessoal
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            '********************
            '3. Movendo registros selecionados para tabela auxiliar (AUX_NIS)
            iintCont = 0
            ' Each radio-button branch below appends its own text, so the header reads, for
            ' example, "Filtros:  - Todas as unidades consumidoras - somente os ativos - ordem por
            ' cpf".
            istrCab = "Filtros: "
            strSqlPessoal = ""
            strSqlPessoal = strSqlPessoal & "SELECT nis.cpf, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       nis.nis, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       nis.data_cadastro, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       nis.data_alteracao, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       nis.data_nascimento, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       nis.uf_nascimento, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       nis.evento, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       nis.nome_nis, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       nis.cpf_nis, " & vbCrLf
            ' The billing unit's zone, book and account take precedence, and the nis values are
            ' used only when the unit has none. The IFNULL wrappers also turn missing unit columns
            ' into empty strings rather than NULL.
            strSqlPessoal = strSqlPessoal & "       IFNULL(uc_faturamento.zona,nis.zona)   AS zonanew, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       IFNULL(uc_faturamento.livro,nis.livro) AS livronew, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       IFNULL(uc_faturamento.conta,nis.conta) AS contanew, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       IFNULL(uc_faturamento.rota,'')         AS rotauc, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       IFNULL(uc_faturamento.nome,'')         AS nomeuc, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       IFNULL(uc_faturamento.end,'')          AS logenduc, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       IFNULL(uc_faturamento.numero,'')       AS lognumuc, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       IFNULL(uc_faturamento.complement,'')   AS logcomuc, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       IFNULL(uc_faturamento.bairro,'')       AS logbaiuc, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       IFNULL(uc_faturamento.num,'')          AS medidor, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       IFNULL(uc_faturamento.fase,'')         AS faseuc, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       IFNULL(uc_faturamento.situacao,'')     AS situuc, " & vbCrLf
            strSqlPessoal = strSqlPessoal & "       IFNULL(uc_faturamento.cpf_cnpj,'')     AS cpfuc " & vbCrLf
            strSqlPessoal = strSqlPessoal & "  FROM nis " & vbCrLf

            ' The INNER JOIN keeps only nis rows linked to a unit through unid_id. The second and
            ' third options also compare the unit's CPF/CNPJ with the NIS CPF inside the join
            ' condition.
            If opbUcTodos.Checked = True Then
                istrCab = istrCab + " - Todas as unidades consumidoras"
                strSqlPessoal = strSqlPessoal & " INNER JOIN uc_faturamento ON(uc_faturamento.id = nis.unid_id) "
            ElseIf opbUcCpfIgual.Checked = True Then
                istrCab = istrCab + " - unidades consumidoras com cpf igual do nis"
                strSqlPessoal = strSqlPessoal & " INNER JOIN uc_faturamento ON(uc_faturamento.id = nis.unid_id AND uc_faturamento.cpf_cnpj = nis.cpf) "
            ElseIf opbUcCpfDiferente.Checked = True Then
                istrCab = istrCab + " - unidades consumidoras com cpf diferente do nis"
                strSqlPessoal = strSqlPessoal & " INNER JOIN uc_faturamento ON(uc_faturamento.id = nis.unid_id AND uc_faturamento.cpf_cnpj <> nis.cpf) "
            End If

            ' Event 'D' marks a deactivated NIS; when the third option is chosen no WHERE clause
            ' is added and every event value is kept.
            If opbNisAtivos.Checked = True Then
                istrCab = istrCab + " - somente os ativos"
                strSqlPessoal = strSqlPessoal & " WHERE nis.evento <> 'D' "
            ElseIf opbNisDesativados.Checked = True Then
                istrCab = istrCab + " - somente os desativados"
                strSqlPessoal = strSqlPessoal & " WHERE nis.evento = 'D' "
            Else
                istrCab = istrCab + " - todos nis"
            End If
            '----------------------------------------------------------------------------------------------
            If opbOrdemCpf.Checked = True Then
                istrCab = istrCab + " - ordem por cpf"
                ' nis.id is appended to every ordering, so rows with equal keys still come back in
                ' a stable order.
                strSqlPessoal = strSqlPessoal + " ORDER BY nis.cpf ASC, nis.id ASC"
            ElseIf opbOrdemNis.Checked = True Then
                istrCab = istrCab + " - ordem por nis"
                strSqlPessoal = strSqlPessoal + " ORDER BY nis.nis ASC, nis.id ASC"
            ElseIf opbOrdemNomeNis.Checked = True Then
                istrCab = istrCab + " - ordem por nome"
                strSqlPessoal = strSqlPessoal + " ORDER BY nis.nome_nis ASC, nis.id ASC"
            ElseIf opbOrdemZLC.Checked = True Then
                istrCab = istrCab + " - ordem por zona,livro e conta"
                strSqlPessoal = strSqlPessoal + " ORDER BY nis.zona ASC, nis.livro ASC, nis.conta ASC, nis.id ASC"
            End If
            '----------------------------------------------------------------------------------------------
            objAtualizaBancoDados.QUERY_NAME = strSqlPessoal
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            ' An empty result skips the loop, leaving AUX_NIS empty; lPrint then shows the "no
            ' records" message instead of the report.
            If dt.Rows.Count > 0 Then
                ' The progress bar is called once with the row count before the loop and once per
                ' row with the arguments 1 and 0.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")
                For Each row As DataRow In dt.Rows
                    istrCPF = Trim(IIf(IsDBNull(row("cpf")), "", row("cpf")))
                    istrCNIS = Trim(IIf(IsDBNull(row("nis")), "", row("nis")))
                    ' Null dates fall back to the string "1900-01-01", which VB converts
                    ' implicitly when it is assigned to the Date variable.
                    idtCadastro = IIf(IsDBNull(row("data_cadastro")), "1900-01-01", row("data_cadastro"))
                    idtAlteracao = IIf(IsDBNull(row("data_alteracao")), "1900-01-01", row("data_alteracao"))
                    idtNascimento = IIf(IsDBNull(row("data_nascimento")), "1900-01-01", row("data_nascimento"))
                    strUfNascimento = Trim(IIf(IsDBNull(row("uf_nascimento")), "", row("uf_nascimento")))
                    istrEvento = Trim(IIf(IsDBNull(row("evento")), "", row("evento")))
                    strZLCNew = Trim(IIf(IsDBNull(row("zonanew")), "", row("zonanew")))
                    strLivroNew = Trim(IIf(IsDBNull(row("livronew")), "", row("livronew")))
                    strContaNew = Trim(IIf(IsDBNull(row("contanew")), "", row("contanew")))
                    strNomeNIS = Trim(IIf(IsDBNull(row("nome_nis")), "", row("nome_nis")))
                    strNomeUC = Trim(IIf(IsDBNull(row("nomeuc")), "", row("nomeuc")))
                    strRotaUc = Trim(IIf(IsDBNull(row("rotauc")), "", row("rotauc")))
                    strMedidorUc = Trim(IIf(IsDBNull(row("medidor")), "", row("medidor")))
                    ' Because the query already replaced NULL phase and situation with '', these
                    ' fallbacks ("M", "L") apply only if a DBNull still arrives. An empty phase
                    ' therefore yields an empty FAS below.
                    strAcessoUc = Trim(IIf(IsDBNull(row("faseuc")), "M", row("faseuc")))
                    sVinculo = Trim(IIf(IsDBNull(row("situuc")), "L", row("situuc")))
                    strCpfUc = Trim(IIf(IsDBNull(row("cpfuc")), "", row("cpfuc")))
                    strLogEndUc = Trim(IIf(IsDBNull(row("logenduc")), "", row("logenduc")))
                    strLogNumUc = Trim(IIf(IsDBNull(row("lognumuc")), "", row("lognumuc")))
                    strLogComUc = Trim(IIf(IsDBNull(row("logcomuc")), "", row("logcomuc")))
                    strLogBaiUc = Trim(IIf(IsDBNull(row("logbaiuc")), "", row("logbaiuc")))

                    '****************************************************************************************************
                    If strCpfUc <> istrCPF Then strNomeUC = BuscaNomeConsumidor(istrCPF)
                    strEnderecoZLC = ""
                    ' The address is assembled from the unit's parts, adding separators only for
                    ' non-empty parts. For example, street "Rua A", number "10", empty complement
                    ' and district "Centro" give "Rua A, 10 Centro".
                    strEnderecoZLC = strEnderecoZLC & strLogEndUc
                    strEnderecoZLC = strEnderecoZLC & IIf(Len(strLogNumUc) > 0, ", " & strLogNumUc, "")
                    strEnderecoZLC = strEnderecoZLC & IIf(Len(strLogComUc) > 0, " - " & strLogComUc, "")
                    strEnderecoZLC = strEnderecoZLC & IIf(Len(strLogBaiUc) > 0, " " & strLogBaiUc, "")
                    '****************************************************************************************************
                    strSqlPessoal = "INSERT INTO AUX_NIS SET "
                    ' ZLC joins zone, book and account with dots, for example "3.12.0457".
                    strSqlPessoal = strSqlPessoal & "ZLC = '" & EscapaSql(strZLCNew) & "." & EscapaSql(strLivroNew) & "." & EscapaSql(strContaNew) & "' ,"
                    ' The route is split into its first and last four characters, so "12345678"
                    ' becomes "1234.5678". A route shorter than eight characters repeats
                    ' characters, for example "123" gives "123.123", and an empty route gives ".".
                    strSqlPessoal = strSqlPessoal & "ROTA = '" & EscapaSql(Strings.Left(strRotaUc, 4)) & "." & EscapaSql(Strings.Right(strRotaUc, 4)) & "' ,"
                    ' The unit name is appended after a slash only when it differs from the NIS
                    ' name, so matching names appear once.
                    strSqlPessoal = strSqlPessoal & "NOMENIS = '" & EscapaSql(strNomeNIS) & "" & IIf(strNomeUC <> strNomeNIS, "/" & EscapaSql(strNomeUC) & "", "") & "' ,"
                    ' Phase codes M, B and T become abbreviations; any other code, including the
                    ' empty string, leaves FAS blank. The situation codes on the next line work
                    ' the same way with L, D, I, C and N.
                    strSqlPessoal = strSqlPessoal & "FAS = '" & IIf(strAcessoUc = "M", "MON.", IIf(strAcessoUc = "B", "BIF.", IIf(strAcessoUc = "T", "TRI.", ""))) & "',"
                    strSqlPessoal = strSqlPessoal & "SIT = '" & IIf(sVinculo = "L", "LIG.", IIf(sVinculo = "D", "DES.", IIf(sVinculo = "I", "INA.", IIf(sVinculo = "C", "COR.", IIf(sVinculo = "N", "N.L.", ""))))) & "',"
                    strSqlPessoal = strSqlPessoal & "MEDIDOR = '" & EscapaSql(strMedidorUc) & "',"
                    strSqlPessoal = strSqlPessoal & "CPFUC = '" & EscapaSql(moduleGlobal.FormataCPF(strCpfUc)) & "' ,"
                    strSqlPessoal = strSqlPessoal & "CPFNIS = '" & EscapaSql(moduleGlobal.FormataCPF(istrCPF)) & "',"
                    strSqlPessoal = strSqlPessoal & "NUMNIS = '" & EscapaSql(istrCNIS) & "',"
                    strSqlPessoal = strSqlPessoal & "EVENTO = '" & IIf(istrEvento = "D", "Desativado", "Ativo") & "',"
                    ' A CPF mismatch marks the row "CPF DIFERENTE" and sets the second message to
                    ' "SEM DIREITO"; a match gives "CPF OK" and an empty second message.
                    strSqlPessoal = strSqlPessoal & "MENSAGEM = '" & IIf(strCpfUc <> istrCPF, "CPF DIFERENTE", "CPF OK") & "',"
                    strSqlPessoal = strSqlPessoal & "MENSAGEM2 = '" & IIf(strCpfUc <> istrCPF, "SEM DIREITO", "") & "',"
                    strSqlPessoal = strSqlPessoal & "ENDERECO = '" & EscapaSql(strEnderecoZLC) & "'"
                    objExecAtualizaBancoDados.QUERY_NAME = strSqlPessoal
                    repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next
            End If
            ' Called after the loop and before lPrint, which sends these same company fields to
            ' the report as parameters.
            Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
            lPrint("rptRelNIS")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Drops the work table created in Load, so it does not persist in the database after the form
    ''' is closed.
    ''' </summary>
    Private Sub frmRelNis_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim strSql As String
        Try
            strSql = "drop table if exists AUX_NIS"
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            '************
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelGtf_Load" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub


    ''' <summary>
    ''' Creates AUX_NIS before any print can run, because cmdImprimir_Click's first step deletes
    ''' from it.
    ''' </summary>
    Private Sub frmRelNis_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        'Criação das tabelas auxiliares
        sCriaTabelaAuxiliar()

    End Sub

    ''' <summary>
    ''' Looks up the consumer name for a CPF/CNPJ in consum. If several rows match, the loop keeps
    ''' the last one read; with no match it returns "".
    ''' </summary>
    Private Function BuscaNomeConsumidor(ByVal astrCpfCnpj As String) As String
        Dim sNome, sSelect As String
        Try
            sNome = ""
            sSelect = ""
            sSelect = sSelect & "SELECT consreg, nome, cgc"
            sSelect = sSelect & "  FROM consum "
            sSelect = sSelect & " WHERE consum.cgc = '" & EscapaSql(astrCpfCnpj) & "' "

            objAtualizaBancoDados.QUERY_NAME = sSelect
            dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt1.Rows.Count > 0 Then
                For Each row As DataRow In dt1.Rows
                    sNome = Trim(IIf(IsDBNull(row("nome")), "", row("nome")))
                Next
            End If
            BuscaNomeConsumidor = sNome
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' After showing its message it rethrows, so the caller's loop stops and the caller's
            ' handler shows a second message.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Doubles backslashes first and then single quotes, so O'Brien\A becomes O''Brien\\A. The
    ''' backslash step is for servers that treat a backslash inside a string literal as an escape
    ''' character.
    ''' </summary>
    Private Function EscapaSql(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Loads AUX_NIS into a DataSet, fills the report's parameters and shows it modally; only the
    ''' name "rptRelNIS" is handled, and any other name just resets the cursor.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        'Para carregar dados para o relatório .RPT
        Dim rpt As ReportDocument
        Dim ds As DataSet
        Dim strSql As String
        'Contém os dados da empresa para preencher o relatório
        Dim eEmpresa As New dalmera.ENTIDADE.entidadeEmpresa
        Dim rEmpresa As New dalmera.BLL.Repositorio.repositorioEmpresa
        Dim dtEmpresa As DataTable
        Dim Imagempadrao() As Byte
        Dim Dados As Object
        Try
            rpt = New ReportDocument
            'Montando DS com as tabelas do relatório
            If vNomeRPT = "rptRelNIS" Then
                Dim dtbMedicoesNedidor As New DataTable
                dtbMedicoesNedidor.Columns.Add("ZLC", GetType(String))
                dtbMedicoesNedidor.Columns.Add("ROTA", GetType(String))
                dtbMedicoesNedidor.Columns.Add("NOMENIS", GetType(String))
                dtbMedicoesNedidor.Columns.Add("FAS", GetType(String))
                dtbMedicoesNedidor.Columns.Add("SIT", GetType(String))
                dtbMedicoesNedidor.Columns.Add("MEDIDOR", GetType(String))
                dtbMedicoesNedidor.Columns.Add("CPFUC", GetType(String))
                dtbMedicoesNedidor.Columns.Add("CPFNIS", GetType(String))
                dtbMedicoesNedidor.Columns.Add("NUMNIS", GetType(String))
                dtbMedicoesNedidor.Columns.Add("EVENTO", GetType(String))
                dtbMedicoesNedidor.Columns.Add("MENSAGEM", GetType(String))
                dtbMedicoesNedidor.Columns.Add("MENSAGEM2", GetType(String))
                dtbMedicoesNedidor.Columns.Add("ENDERECO", GetType(String))

                ds = New DataSet
                strSql = ""
                strSql = "SELECT * FROM AUX_NIS "

                objAtualizaBancoDados.QUERY_NAME = strSql
                ' Reads back every row the print loop inserted; the SELECT has no ORDER BY.
                dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt1.Rows.Count > 0 Then
                    For Each row As DataRow In dt1.Rows
                        dtbMedicoesNedidor.Rows.Add(row("ZLC"), row("ROTA"), row("NOMENIS"), row("FAS"), row("SIT"), row("MEDIDOR"), row("CPFUC"), row("CPFNIS"), row("NUMNIS"), row("EVENTO"), row("MENSAGEM"), row("MENSAGEM2"), row("ENDERECO"))
                    Next
                End If

                ' The table read from AUX_NIS becomes the report's only data table, renamed
                ' REL_NIS on the next line because the report binds to that name.
                ds.Tables.Add(dt1)

                ds.Tables(0).TableName = "REL_NIS"
                ' An empty work table ends the routine after an informational message, without
                ' opening the viewer.
                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Replaces the generic ReportDocument created at the start with the typed report
                ' class before the data and parameters are bound.
                rpt = New rptRelNIS
                rpt.SetDataSource(ds)
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                ' Passes the filter description assembled in cmdImprimir_Click, so the printed
                ' header matches the options that produced the rows.
                rpt.SetParameterValue("F_Titulo", istrCab)

                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Consumidor a Vencer"
                ' The viewer is shown modally, so this routine does not return until the user
                ' closes the report.
                frmViewRelatorios.ShowDialog()
            End If
            Me.Cursor = Cursors.Default
            '*****************************************************
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Drops any existing AUX_NIS before creating it, so a table left behind by an earlier session
    ''' is replaced with this column layout rather than making CREATE fail.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        Dim strSqlPessoal As String


        Try
            '*********************************************************

            strSqlPessoal = "drop table if exists AUX_NIS"
            objExecAtualizaBancoDados.QUERY_NAME = strSqlPessoal
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            '************
            strSqlPessoal = ""
            ' These column names are the ones the INSERT in cmdImprimir_Click and the reads in
            ' lPrint depend on. The widths limit what can be stored; NOMENIS must hold both names
            ' joined by a slash within 100 characters.
            strSqlPessoal = "create table AUX_NIS ("
            strSqlPessoal = strSqlPessoal & "ZLC  VARCHAR(20),"
            strSqlPessoal = strSqlPessoal & "ROTA VARCHAR(20),"
            strSqlPessoal = strSqlPessoal & "NOMENIS VARCHAR(100),"
            strSqlPessoal = strSqlPessoal & "FAS  VARCHAR(20),"
            strSqlPessoal = strSqlPessoal & "SIT  VARCHAR(20),"
            strSqlPessoal = strSqlPessoal & "MEDIDOR VARCHAR(20),"
            strSqlPessoal = strSqlPessoal & "CPFUC VARCHAR(20),"
            strSqlPessoal = strSqlPessoal & "CPFNIS VARCHAR(20),"
            strSqlPessoal = strSqlPessoal & "NUMNIS VARCHAR(20),"
            strSqlPessoal = strSqlPessoal & "EVENTO VARCHAR(20),"
            strSqlPessoal = strSqlPessoal & "MENSAGEM  VARCHAR(50),"
            strSqlPessoal = strSqlPessoal & "MENSAGEM2  VARCHAR(50),"
            strSqlPessoal = strSqlPessoal & "ENDERECO  VARCHAR(100))"
            objExecAtualizaBancoDados.QUERY_NAME = strSqlPessoal
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
