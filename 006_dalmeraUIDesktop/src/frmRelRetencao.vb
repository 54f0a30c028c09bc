' Builds a federal tax withholding report for a chosen period. The Emitir handler reads invoice
' rows from nf whose itensserv carries any of eight item codes. It pulls each code's amount
' through the database function buscavlritem, adds a consumer document and name to every row, and
' writes each row into the staging table AUX_REL_RETENCAO tagged with this workstation's name.
' lPrint then reads back only this workstation's rows, adds the company logo to each, and hands
' them with company parameters to the rptRelRetencao report. Load creates the staging table if
' needed and presets the period; closing the form deletes the workstation's staged rows.
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRelRetencao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Query pair: every Consultar call in the form sets QUERY_NAME on this entity and runs it
    ''' through this repository, including the lookups made inside the emission loop.
    ''' </summary>
    Private objAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
    ''' <summary>
    ''' Command pair: the DELETE, CREATE TABLE and per-row INSERT statements go through this entity
    ''' and repository, separate from the query pair above.
    ''' </summary>
    Dim objExecAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
    ''' <summary>
    ''' Shared between cmdEmitir_Click, BuscaNMConsumidor and BuscaNMClase, so each lookup replaces
    ''' what this field refers to while emission is running.
    ''' </summary>
    Dim dt As DataTable
    Dim dt1 As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dt4 As DataTable

    Dim LImagem As Byte()  '//   Logotipo da Empresa
    Dim sNomeEmpresa As String  '//   Nome da Empresa
    Dim sEnderecoEmpresa As String  '//   Endereço da Empresa
    Dim sCepEmpresa As String  '//     Cep da Empresa
    Dim sCidadeEmpresa As String  '//  Cidade da Empresa
    Dim sUFempresa As String        '// Estado da empresa
    Dim sBairroEmpresa As String   '//  Bairro da Empresa
    Dim sFoneEmpresa As String   '//    Telefone da Empresa
    ''' <summary>
    ''' Website of the company, filled with the fields above by sDadosEmpresa and passed to the
    ''' report as websiteempresa.
    ''' </summary>
    Dim sWebEmpresa As String

    Private Sub cmdEmitir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEmitir.Click
        Try

            Dim sTitulo, sPeriodo, sFaturado, sArrecadado, sAbertos As String
            Dim sMesAno, sZona, sLivro, sConta, sCodClas, sTarifa, sGrupo, sNome As String
            Dim iNumInstalacao, iNumCliente As Integer
            Dim datePagto, dateVecto As Date
            Dim iCont, iTotal As Integer
            Dim stAdiciona As String
            Dim PISKWH, COFINSKWH, CSLLKWH, IRPJKWH As Double
            Dim PISKW, COFINSKW, CSLLKW, IRPJKW As Double
            Dim sql, dr, z, c As String
            Dim el As String

            ' Inputs and both buttons stay disabled until the routine ends; both the normal path
            ' and the Catch turn them back on.
            LigDes(False)
            ' Appended after each SET assignment of the INSERT so the statement text spans lines;
            ' the leading space keeps tokens apart even without the line break.
            el = " " & Chr(13) & Chr(10)
            Cursor = Cursors.WaitCursor
            lblInfo.Text = " Buscando os dados...."
            sTitulo = "RELATÓRIO DAS RETENÇÕES DE TRIBUTOS FEDERAIS"
            sPeriodo = "Período de " & Format(dtpInicial.Value, "dd/mm/yyyy") & " até " & Format(dtpFinal.Value, "dd/mm/yyyy")
            ' Lets the wait cursor and the label repaint before the long query starts.
            System.Windows.Forms.Application.DoEvents()

            ' Clears whatever an earlier run from this same machine left, so the report shows only
            ' the current run; rows from other machines keep their own nm_usuario and are
            ' untouched.
            sql = "DELETE FROM `AUX_REL_RETENCAO` WHERE `AUX_REL_RETENCAO`.`nm_usuario`      = """ & My.Computer.Name & """ "
            objExecAtualizaBancoDados.QUERY_NAME = sql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            dr = ""
            sql = ""
            sql = sql & "SELECT nf.mesano, nf.zona, nf.livro, nf.conta, nf.codclas, nf.ta, nf.datapag, nf.datavenc, nf.cons_id, nf.unid_id, "
            ' Each column asks buscavlritem for the value of one code inside itensserv; adding 0
            ' makes the database return it as a number. Codes 1 to 4 map to pis, cofins, csll,
            ' irpj per kWh, while codes 5 to 8 map to irpj, csll, cofins, pis per kW, so the order
            ' is reversed for the second group.
            sql = sql & "       buscavlritem(nf.itensserv,""9090000001"") + 0 pis_kwh, "
            sql = sql & "       buscavlritem(nf.itensserv,""9090000002"") + 0 cofins_kwh, "
            sql = sql & "       buscavlritem(nf.itensserv,""9090000003"") + 0 csll_kwh, "
            sql = sql & "       buscavlritem(nf.itensserv,""9090000004"") + 0 irpj_kwh, "
            sql = sql & "       buscavlritem(nf.itensserv,""9090000005"") + 0 irpj_kw, "
            sql = sql & "       buscavlritem(nf.itensserv,""9090000006"") + 0 csll_kw, "
            sql = sql & "       buscavlritem(nf.itensserv,""9090000007"") + 0 cofins_kw, "
            sql = sql & "       buscavlritem(nf.itensserv,""9090000008"") + 0 pis_kw "
            sql = sql & "  FROM nf "
            If opbFaturado.Checked = True Then
                ' mesano is compared as a date built from its last four and first two characters,
                ' so a value of form MMYYYY becomes YYYY-MM-01 and falls inside the range when its
                ' first day does.
                sql = sql & " WHERE CONCAT(RIGHT(nf.mesano, 4),""-"",LEFT(nf.mesano,2),""-01"") BETWEEN """ & Format(dtpInicial.Value, "yyyy-MM-dd") & """ AND """ & Format(dtpFinal.Value, "yyyy-MM-dd") & """ "
                dr = " ORDER BY CONCAT(RIGHT(nf.mesano,4),LEFT(nf.mesano,2)) ASC, MID(nf.ta,3,2) ASC, nf.zona ASC, nf.livro ASC, nf.conta ASC "
                sPeriodo = sPeriodo & " (Faturado) "
                ' Becomes tiporel in the staging row: 1 for the billed and open choices, 2 for the
                ' collected choice.
                sFaturado = 1
            ElseIf opbArrecadado.Checked = True Then
                ' Collected mode filters on the payment date itself instead of the billing month.
                sql = sql & " WHERE nf.datapag BETWEEN """ & Format(dtpInicial.Value, "yyyy-MM-dd") & """ AND """ & Format(dtpFinal.Value, "yyyy-MM-dd") & """ "
                dr = " ORDER BY CONCAT(RIGHT(nf.mesano,4),LEFT(nf.mesano,2)) ASC, MID(nf.ta,3,2) ASC, nf.datapag ASC "
                sPeriodo = sPeriodo & " (Arrecadado) "
                sFaturado = 2
            ElseIf opbAberto.Checked = True Then
                sql = sql & " WHERE CONCAT(RIGHT(nf.mesano, 4),""-"",LEFT(nf.mesano,2),""-01"") BETWEEN """ & Format(dtpInicial.Value, "yyyy-MM-dd") & """ AND """ & Format(dtpFinal.Value, "yyyy-MM-dd") & """ "
                ' Open mode counts a note as unpaid when its payment date is NULL or the zero
                ' date.
                sql = sql & "   AND (nf.datapag IS NULL OR nf.datapag = ""0000-00-00"") "
                dr = " ORDER BY CONCAT(RIGHT(nf.mesano,4),LEFT(nf.mesano,2)) ASC, MID(nf.ta,3,2) ASC, nf.datavenc ASC "
                sPeriodo = sPeriodo & " (Abertos) "
                sFaturado = 1
            End If
            ' Keeps only notes whose itensserv mentions at least one of the eight codes, so notes
            ' with no withholding are never staged.
            sql = sql & "   AND (   nf.itensserv LIKE ""%9090000001%"" "
            sql = sql & "        OR nf.itensserv LIKE ""%9090000002%"" "
            sql = sql & "        OR nf.itensserv LIKE ""%9090000003%"" "
            sql = sql & "        OR nf.itensserv LIKE ""%9090000004%"" "
            sql = sql & "        OR nf.itensserv LIKE ""%9090000005%"" "
            sql = sql & "        OR nf.itensserv LIKE ""%9090000006%"" "
            sql = sql & "        OR nf.itensserv LIKE ""%9090000007%"" "
            sql = sql & "        OR nf.itensserv LIKE ""%9090000008%"") "
            objAtualizaBancoDados.QUERY_NAME = sql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                ' Called first with the row total to set up the bar, then once per row with a step
                ' of 1 after each INSERT.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")
                ' For Each reads dt.Rows once at the start, so the helpers below pointing the
                ' shared dt at their own results do not change which rows this loop walks.
                For Each dtRow As DataRow In dt.Rows
                    sMesAno = IIf(IsDBNull(dtRow.Item("mesano")) = True, "", dtRow.Item("mesano"))
                    ' Padded with leading zeros: zona 7 becomes 007, livro 3 becomes 03, conta 123
                    ' becomes 000123.
                    sZona = Format(IIf(IsDBNull(dtRow.Item("zona")) = True, "0", dtRow.Item("zona")), "000")
                    sLivro = Format(IIf(IsDBNull(dtRow.Item("livro")) = True, "0", dtRow.Item("livro")), "00")
                    sConta = Format(IIf(IsDBNull(dtRow.Item("conta")) = True, "0", dtRow.Item("conta")), "000000")
                    ' Installation and client ids are the keys BuscaNMConsumidor uses to find the
                    ' document and name.
                    iNumInstalacao = IIf(IsDBNull(dtRow.Item("cons_id")) = True, 0, dtRow.Item("cons_id"))
                    iNumCliente = IIf(IsDBNull(dtRow.Item("unid_id")) = True, 0, dtRow.Item("unid_id"))
                    sCodClas = Format(IIf(IsDBNull(dtRow.Item("codclas")) = True, "0", dtRow.Item("codclas")), "0000")
                    sTarifa = BuscaNMClase(sCodClas)
                    ' Characters 3 and 4 of ta give the group; a NULL ta falls back to 01B1, which
                    ' yields B1.
                    sGrupo = Mid(IIf(IsDBNull(dtRow.Item("ta")) = True, "01B1", dtRow.Item("ta")), 3, 2)
                    ' The value combines document and name and is cut to 50 characters, the width
                    ' of the staging column.
                    sNome = Strings.Left(BuscaNMConsumidor(iNumInstalacao, iNumCliente, sGrupo), 50)
                    ' A NULL date becomes a fixed placeholder date, and the value is written back
                    ' as yyyy-MM-dd in the INSERT.
                    datePagto = Format(IIf(IsDBNull(dtRow.Item("datapag")) = True, "1900-01-01", dtRow.Item("datapag")), "dd/mm/yyyy")
                    dateVecto = Format(IIf(IsDBNull(dtRow.Item("datavenc")) = True, "1900-01-01", dtRow.Item("datavenc")), "dd/mm/yyyy")

                    ' NULL amounts count as 0; each amount goes through Arredondar with 2 before
                    ' it is written.
                    PISKWH = Arredondar(IIf(IsDBNull(dtRow.Item("pis_kwh")) = True, 0, dtRow.Item("pis_kwh")), 2)
                    COFINSKWH = Arredondar(IIf(IsDBNull(dtRow.Item("cofins_kwh")) = True, 0, dtRow.Item("cofins_kwh")), 2)
                    CSLLKWH = Arredondar(IIf(IsDBNull(dtRow.Item("csll_kwh")) = True, 0, dtRow.Item("csll_kwh")), 2)
                    IRPJKWH = Arredondar(IIf(IsDBNull(dtRow.Item("irpj_kwh")) = True, 0, dtRow.Item("irpj_kwh")), 2)
                    PISKW = Arredondar(IIf(IsDBNull(dtRow.Item("pis_kw")) = True, 0, dtRow.Item("pis_kw")), 2)
                    COFINSKW = Arredondar(IIf(IsDBNull(dtRow.Item("cofins_kw")) = True, 0, dtRow.Item("cofins_kw")), 2)
                    CSLLKW = Arredondar(IIf(IsDBNull(dtRow.Item("csll_kw")) = True, 0, dtRow.Item("csll_kw")), 2)
                    IRPJKW = Arredondar(IIf(IsDBNull(dtRow.Item("irpj_kw")) = True, 0, dtRow.Item("irpj_kw")), 2)

                    sql = ""
                    sql = sql & "INSERT INTO `AUX_REL_RETENCAO` SET " & el
                    sql = sql & "            `AUX_REL_RETENCAO`.`nm_usuario` = """ & My.Computer.Name & """, " & el
                    ' Reorders the period from MMYYYY to YYYYMM so the staged text sorts by year
                    ' first.
                    sql = sql & "            `AUX_REL_RETENCAO`.`mesano`     = """ & Strings.Right(sMesAno, 4) & Strings.Left(sMesAno, 2) & """, " & el
                    sql = sql & "            `AUX_REL_RETENCAO`.`zona`       = """ & sZona & """, " & el
                    sql = sql & "            `AUX_REL_RETENCAO`.`livro`      = """ & sLivro & """, " & el
                    sql = sql & "            `AUX_REL_RETENCAO`.`conta`      = """ & sConta & """, " & el
                    sql = sql & "            `AUX_REL_RETENCAO`.`codclas`    = """ & sCodClas & """, " & el
                    ' Only the group and the consumer text come straight from database strings, so
                    ' only they are escaped before being placed inside double quotes.
                    sql = sql & "            `AUX_REL_RETENCAO`.`tarifa`     = """ & EscapaTexto(sGrupo) & """, " & el
                    sql = sql & "            `AUX_REL_RETENCAO`.`nome`       = """ & EscapaTexto(sNome) & """, " & el
                    sql = sql & "            `AUX_REL_RETENCAO`.`pagto`      = """ & Format(datePagto, "yyyy-MM-dd") & """, " & el
                    sql = sql & "            `AUX_REL_RETENCAO`.`vecto`      = """ & Format(dateVecto, "yyyy-MM-dd") & """, " & el
                    ' Double to String uses the current culture, which may write a comma as
                    ' decimal mark; replacing it gives a dot, e.g. 12,34 becomes 12.34 in the SQL.
                    sql = sql & "            `AUX_REL_RETENCAO`.`piskwh`     = " & Replace(PISKWH, ",", ".") & ", " & el
                    sql = sql & "            `AUX_REL_RETENCAO`.`cofinskwh`  = " & Replace(COFINSKWH, ",", ".") & ", " & el
                    sql = sql & "            `AUX_REL_RETENCAO`.`csllkwh`    = " & Replace(CSLLKWH, ",", ".") & ", " & el
                    sql = sql & "            `AUX_REL_RETENCAO`.`irpjkwh`    = " & Replace(IRPJKWH, ",", ".") & ", " & el
                    sql = sql & "            `AUX_REL_RETENCAO`.`piskw`      = " & Replace(PISKW, ",", ".") & ", " & el
                    sql = sql & "            `AUX_REL_RETENCAO`.`cofinskw`   = " & Replace(COFINSKW, ",", ".") & ", " & el
                    sql = sql & "            `AUX_REL_RETENCAO`.`csllkw`     = " & Replace(CSLLKW, ",", ".") & ", " & el
                    sql = sql & "            `AUX_REL_RETENCAO`.`irpJkw`     = " & Replace(IRPJKW, ",", ".") & ", " & el
                    ' Last assignment, with no trailing comma; together with the lines above it
                    ' sets all 19 staging columns, each declared NOT NULL.
                    sql = sql & "            `AUX_REL_RETENCAO`.`tiporel`    = " & Replace(sFaturado, ",", ".") & " "

                    objExecAtualizaBancoDados.QUERY_NAME = sql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next dtRow
                ' Fills the company fields by reference; it must run before lPrint, which reads
                ' them as report parameters.
                Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
                ' Reads back the staged rows for this machine and opens the viewer modally, so the
                ' completed message appears only after the viewer closes.
                Call lPrint("rptRelRetencao")
                lblInfo.Text = lblInfo.Text & "...Concluído...."
            Else
                ' Nothing was staged, and the earlier DELETE has already cleared this machine's
                ' old rows.
                MsgBox("Não foi encontrado nenhum dado para imprimir, favor verifique as opções!", MsgBoxStyle.Information, "Mensagem do Sistema")
                lblInfo.Text = " nenhuma informação processada...."
            End If 'FIM SE RECORDCOUNT
            LigDes(True)
            Cursor = Cursors.Default
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            LigDes(True)
            Cursor = Cursors.Default
            ' Inputs are re-enabled here too, so a failed run leaves the form usable.
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdEmitir_Click"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Backslashes are doubled before quotes are escaped: for x"y the result is x\"y. Doing quotes
    ''' first would turn the added backslash into \\, which would end the quoted string early.
    ''' Nothing yields an empty string.
    ''' </summary>
    Private Function EscapaTexto(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return Replace(Replace(valor, "\", "\\"), """", "\""")
    End Function

    ''' <summary>
    ''' Looks up the billing unit in uc_faturamento by both ids; if none is found it falls back to
    ''' consum by installation id only. When several rows match, the last one read wins. The result
    ''' is the formatted document, a space and the name.
    ''' </summary>
    Private Function BuscaNMConsumidor(ByVal alngConsId As Integer, ByVal alngUnidId As Integer, ByVal astrGrupo As String) As String
        Try
            Dim sNome, sMunicipio, sendereço, iCodConsumidor As String
            Dim sCNPJ As String
            Dim sql As String
            sql = ""
            sql += "SELECT nome, cpf_cnpj "
            sql += "  FROM uc_faturamento"
            sql += " WHERE cons_id = " & alngConsId
            sql += "   AND id = " & alngUnidId
            objAtualizaBancoDados.QUERY_NAME = sql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dtRow As DataRow In dt.Rows
                    sNome = Trim(IIf(IsDBNull(dtRow.Item("nome")) = True, "", dtRow.Item("nome")))
                    sCNPJ = Trim(IIf(IsDBNull(dtRow.Item("cpf_cnpj")) = True, "", dtRow.Item("cpf_cnpj")))
                Next dtRow
            Else
                sql = ""
                sql += "SELECT nome, cgc "
                sql += "  FROM consum"
                sql += " WHERE consreg = " & alngConsId
                objAtualizaBancoDados.QUERY_NAME = sql
                dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt1.Rows.Count > 0 Then
                    For Each dtRow As DataRow In dt1.Rows
                        sNome = Trim(IIf(IsDBNull(dtRow.Item("nome")) = True, "", dtRow.Item("nome")))
                        sCNPJ = Trim(IIf(IsDBNull(dtRow.Item("cgc")) = True, "", dtRow.Item("cgc")))
                    Next dtRow
                Else
                    sNome = ""

                End If

            End If

            ' More than 11 characters is treated as a company document and formatted with
            ' FormataCNPJ, otherwise as a personal one with FormataCPF.
            If Len(sCNPJ) > 11 Then
                sCNPJ = FormataCNPJ(sCNPJ)
            Else
                sCNPJ = FormataCPF(sCNPJ)
            End If
            BuscaNMConsumidor = sCNPJ & " " & sNome

        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaNMConsumidor"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Returns the description from classe for the given code, the last row if several match, or an
    ''' empty string when none does. On an error it shows a message and returns no value.
    ''' </summary>
    Private Function BuscaNMClase(ByVal astrCodClas As String) As String
        Try
            Dim sNome, sMunicipio, sendereço, iCodConsumidor As String
            Dim sql As String
            sql = ""
            sql += "SELECT descricao "
            sql += "  FROM classe "
            ' The code arrives zero-padded to four digits by the caller and is placed in the SQL
            ' without quotes.
            sql += " WHERE codigo = " & astrCodClas
            objAtualizaBancoDados.QUERY_NAME = sql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dtRow As DataRow In dt.Rows
                    sNome = Trim(IIf(IsDBNull(dtRow.Item("descricao")) = True, "", dtRow.Item("descricao")))
                Next dtRow
            Else
                sNome = ""
            End If

            BuscaNMClase = sNome

        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaNMClase"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        ' Closing raises FormClosed, which deletes this machine's staged rows.
        Me.Close()
    End Sub

    Private Sub frmRelRetencao_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The rows this workstation staged are removed whenever the form closes. The table
            ' stays, and the next Load ensures it exists through sCarregaTabelaAuxiliar.
            BLL.Repositorio.repositorioBase.Executar("DELETE FROM `AUX_REL_RETENCAO` WHERE `nm_usuario` = @maquina", New With {.maquina = My.Computer.Name})

        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: sCarregaTabelaAuxiliar"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmRelRetencao_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ' Presets the range to the whole month of gDtBcoDados: day 1 of that month through the
            ' day UltimoDiaMes returns for the same month and year.
            dtpInicial.Value = CDate(Format("01/" & Format(gDtBcoDados, "mm/yyyy"), "dd/mm/yyyy"))
            dtpFinal.Value = CDate(Format(CStr(UltimoDiaMes(Month(dtpInicial.Value), Year(dtpInicial.Value))) & "/" & Format(dtpInicial.Value, "mm/yyyy"), "dd/mm/yyyy"))
            ' Runs on every load; the CREATE uses IF NOT EXISTS, so an existing table and its rows
            ' are kept.
            sCarregaTabelaAuxiliar()

        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelRetencao_Load"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fechar is disabled along with the inputs. DoEvents during emission processes queued clicks,
    ''' and this stops a second Emitir or a close (which clears this workstation's staged rows) while rows are
    ''' being written.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)
        Try
            dtpFinal.Enabled = ablnModo
            dtpInicial.Enabled = ablnModo

            opbAberto.Enabled = ablnModo
            opbArrecadado.Enabled = ablnModo
            opbFaturado.Enabled = ablnModo
            cmdEmitir.Enabled = ablnModo
            cmdFechar.Enabled = ablnModo

        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Every column is varchar and NOT NULL, so amounts and dates are stored as text. nome is 50
    ''' wide, matching the 50-character cut in the emission loop, and nm_usuario holds the machine
    ''' name that keys each row.
    ''' </summary>
    Private Sub sCarregaTabelaAuxiliar()
        Try
            Dim sql As String
            sql = ""
            sql = "CREATE TABLE IF NOT EXISTS `AUX_REL_RETENCAO` ("
            sql += " `nm_usuario`            varchar(30)  NOT NULL ,"
            sql += " `mesano`                varchar(10)  NOT NULL ,"
            sql += " `zona`                  varchar(10)  NOT NULL ,"
            sql += " `livro`                 varchar(10)  NOT NULL ,"
            sql += " `conta`                 varchar(10)  NOT NULL ,"
            sql += " `codclas`               varchar(10)  NOT NULL ,"
            sql += " `tarifa`                varchar(10)  NOT NULL ,"
            sql += " `nome`                  varchar(50)  NOT NULL ,"
            sql += " `pagto`                 varchar(10)  NOT NULL ,"
            sql += " `vecto`                 varchar(10)  NOT NULL ,"
            sql += " `piskwh`                varchar(20)  NOT NULL ,"
            sql += " `cofinskwh`             varchar(20)  NOT NULL ,"
            sql += " `csllkwh`               varchar(20)  NOT NULL ,"
            sql += " `irpjkwh`               varchar(20)  NOT NULL ,"
            sql += " `piskw`                 varchar(20)  NOT NULL ,"
            sql += " `cofinskw`              varchar(20)  NOT NULL ,"
            sql += " `csllkw`                varchar(20)  NOT NULL ,"
            sql += " `irpJkw`                varchar(20)  NOT NULL ,"
            sql += " `tiporel`               varchar(20)  NOT NULL ) "
            objExecAtualizaBancoDados.QUERY_NAME = sql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: sCarregaTabelaAuxiliar"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Only the rptRelRetencao name does any work; any other name creates an empty ReportDocument
    ''' and does nothing else.
    ''' </summary>
    Private Sub lPrint(vNomeRPT As String)
        Dim dttable, dtTableLogo As DataTable
        Dim dtc As DataColumn
        Dim ds As DataSet
        Dim stDe, stAte As String
        Dim entidadeEmpresa = New ENTIDADE.entidadeEmpresa
        Dim repositorioEmpresa = New BLL.Repositorio.repositorioEmpresa
        Dim Imagem As Byte()
        ' The de and ate parameters come from the pickers again, not from the period text built in
        ' the emission routine.
        stDe = Format(dtpInicial.Value, "dd/mm/yyyy")
        stAte = Format(dtpFinal.Value, "dd/mm/yyyy")
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Try
            rpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            If vNomeRPT = "rptRelRetencao" Then
                Dim objs As Object
                ' Reads the company records, and the loop keeps the LOGOTIPO of the last one,
                ' which is then repeated on every report row.
                objs = repositorioEmpresa.Select(entidadeEmpresa)
                If objs.Count <> 0 Then
                    For Each Imagens As ENTIDADE.entidadeEmpresa In objs
                        Imagem = Imagens.LOGOTIPO
                    Next Imagens
                End If
                '//Agora defino o novos dados
                dtTableLogo = New DataTable

                ' Mirrors the staging table's 19 columns as strings, in the same order, plus
                ' IMAGEM for the logo bytes.
                dtTableLogo.Columns.Add("NM_USUARIO", GetType(String))
                dtTableLogo.Columns.Add("MESANO", GetType(String))
                dtTableLogo.Columns.Add("ZONA", GetType(String))
                dtTableLogo.Columns.Add("LIVRO", GetType(String))
                dtTableLogo.Columns.Add("CONTA", GetType(String))
                dtTableLogo.Columns.Add("CODCLAS", GetType(String))
                dtTableLogo.Columns.Add("TARIFA", GetType(String))
                dtTableLogo.Columns.Add("NOME", GetType(String))
                dtTableLogo.Columns.Add("PAGTO", GetType(String))
                dtTableLogo.Columns.Add("VECTO", GetType(String))
                dtTableLogo.Columns.Add("PISKWH", GetType(String))
                dtTableLogo.Columns.Add("COFINSKWH", GetType(String))
                dtTableLogo.Columns.Add("CSLLKWH", GetType(String))
                dtTableLogo.Columns.Add("IRPJKWH", GetType(String))
                dtTableLogo.Columns.Add("PISKW", GetType(String))
                dtTableLogo.Columns.Add("COFINSKW", GetType(String))
                dtTableLogo.Columns.Add("CSLLKW", GetType(String))
                dtTableLogo.Columns.Add("IRPJKW", GetType(String))
                dtTableLogo.Columns.Add("TIPOREL", GetType(String))
                dtTableLogo.Columns.Add("IMAGEM", GetType(Byte()))

                ds = New DataSet

                '//Agora realizo a query do relatório
                dttable = BLL.Repositorio.repositorioBase.ConsultarTabela("SELECT * FROM AUX_REL_RETENCAO WHERE nm_usuario = @maquina", New With {.maquina = My.Computer.Name})

                If dttable.Rows.Count > 0 Then
                    For Each dtrow As DataRow In dttable.Rows
                        ' DataRow.Item matches column names without regard to case when no exact
                        ' match exists, so these upper-case names reach the lower-case staging
                        ' columns.
                        dtTableLogo.Rows.Add(dtrow.Item("NM_USUARIO"),
                                             dtrow.Item("MESANO"),
                                             dtrow.Item("ZONA"),
                                             dtrow.Item("LIVRO"),
                                             dtrow.Item("CONTA"),
                                             dtrow.Item("CODCLAS"),
                                             dtrow.Item("TARIFA"),
                                             dtrow.Item("NOME"),
                                             dtrow.Item("PAGTO"),
                                             dtrow.Item("VECTO"),
                                             dtrow.Item("PISKWH"),
                                             dtrow.Item("COFINSKWH"),
                                             dtrow.Item("CSLLKWH"),
                                             dtrow.Item("IRPJKWH"),
                                             dtrow.Item("PISKW"),
                                             dtrow.Item("COFINSKW"),
                                             dtrow.Item("CSLLKW"),
                                             dtrow.Item("IRPJKW"),
                                             dtrow.Item("TIPOREL"),
                                             Imagem)
                    Next dtrow
                End If

                ds.Tables.Add(dtTableLogo)
                '// Define a Tabela, sendo que (0) é a primeira tabela.
                ds.Tables(0).TableName = "REL_RETENCAO"

                ' No rows for this machine: the viewer is not opened and the routine returns
                ' early.
                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, icon:=MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Replaces the plain ReportDocument made above with the typed report, which is
                ' then bound and given its parameters.
                rpt = New rptRelRetencao

                rpt.SetDataSource(ds)

                rpt.SetParameterValue("de", stDe)
                rpt.SetParameterValue("ate", stAte)

                ' These fields hold what sDadosEmpresa loaded; lPrint does not read company data
                ' for them itself.
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)

                ' Uses the viewer form's default instance, and ShowDialog blocks until the user
                ' closes it.
                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório de Renda não Faturada"
                frmViewRelatorios.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: lprint"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
