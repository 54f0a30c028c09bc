' Prints a reaviso listing through a Crystal report. The user picks one kind of listing: not
' delivered, delivered, cut, past deadline, or invoices with no reaviso. The listing can be
' narrowed by unit situation and reference month. Load recreates the scratch table
' AUX_REL_REAVISO_CORTADOS. cmdImprimir_Click turns the chosen options into a WHERE clause and
' hands it to ImprimeRelatorio, which empties that table, queries MySQL, then formats and
' situation-filters each row and inserts it back into the table. lPrint then reads the table into
' an in-memory DataTable and shows the report, so the table must exist before printing and is
' emptied on every print.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Windows.Forms.Keys
Imports System.Windows.Forms.Form
Friend Class frmRelReavisos
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Header texts built by cmdImprimir_Click from the selected option and dates: istrCabecA names
    ''' the listing and istrCabecB the situation and period.
    ''' </summary>
    Dim istrCabecA As String
    Dim istrCabecB As String
    Dim istrTamCol As String
    Dim istrCabecG As String
    Dim istrTabela As String

    'Dados da Empresa
    Private sNomeEmpresa As String
    ''' <summary>
    ''' Company data passed to sDadosEmpresa after the insert loop and then read by lPrint as report
    ''' parameters.
    ''' </summary>
    Private sEnderecoEmpresa As String
    Private sCepEmpresa As String
    Private sCidadeEmpresa As String
    Private sUFempresa As String
    Private sBairroEmpresa As String
    Private sFoneEmpresa As String
    Private sWebEmpresa As String
    Private sNomeRelatorio As String
    ''' <summary>
    ''' Caption for the report's DATA column. It is written in ImprimeRelatorio's insert loop and
    ''' passed by lPrint as parameter sData, so it keeps the value set for the last kept row.
    ''' </summary>
    Private sData As String
    ''' <summary>
    ''' Byte array passed to the same sDadosEmpresa call and copied into the IMAGEM column of every
    ''' report row.
    ''' </summary>
    Private Limagem() As Byte

    ''' <summary>
    ''' Read pair, used with Consultar for the SELECTs in ImprimeRelatorio and lPrint; dt keeps the
    ''' result of ImprimeRelatorio's main query.
    ''' </summary>
    Private objAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    Private dt As DataTable

    ''' <summary>
    ''' Write pair, used with Execute for DROP, CREATE, DELETE and INSERT on the scratch table. Each
    ''' pair keeps its own QUERY_NAME, so writes during the loop leave the read object untouched.
    ''' </summary>
    Private objExecAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

    ''' <summary>
    ''' The picker is read only while the box is checked, by cmdImprimir_Click for the invoice query
    ''' and by ImprimeRelatorio for the reaviso query, so it is enabled in step with the box.
    ''' </summary>
    Private Sub chkDesconsiderar_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDesconsiderar.CheckStateChanged
        Try

            dtpDesconsiderar.Enabled = CBool(chkDesconsiderar.CheckState = CheckState.Checked)
        Catch ex As Exception
            ' Err.Description reports the exception caught here; every handler in the form shows
            ' errors the same way.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' dtpMesAno is read only by ImprimeRelatorio's reaviso branch when chkFaturas is checked, to
    ''' keep one mesano.
    ''' </summary>
    Private Sub chkFaturas_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFaturas.CheckStateChanged
        Try

            dtpMesAno.Enabled = CBool(chkFaturas.CheckState = CheckState.Checked)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the form's default instance without blocking, so this form stays usable.
    ''' </summary>
    Private Sub cmdBaixaReavisos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBaixaReavisos.Click
        Try
            'CHAMA O FORMULÁRIO PARA REALIZAR A BAIXA DE REAVISOS MANUALMENTE

            frmBaixaReavisos.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Checks the date range, builds the WHERE clause from the selected option and situation boxes,
    ''' then leaves the query, insert and print cycle to ImprimeRelatorio. A False result, from no
    ''' rows or from an error inside it, shows the no-data message.
    ''' </summary>
    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
        Try

            Dim sWhere As String
            Dim sCabeca As String
            Dim sRessalva As String
            Dim ReportName As String
            Dim lRetorno As Boolean
            ' This local hides the field of the same name, so the report names set below never
            ' reach the form field.
            Dim sNomeRelatorio As String

            ' The range check runs only when dtpInicial is enabled, which LigDesDatas allows just
            ' for Cortado and Entregue; the other options use only dtpFinal.
            If dtpInicial.Enabled Then
                If dtpInicial.Value > dtpFinal.Value Then
                    MsgBox("A data inicial não pode ser maior que a data final!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Mensagem do Sistema")
                    dtpInicial.Focus()
                    Exit Sub
                End If
            End If

            Me.Cursor = Cursors.WaitCursor

            'SETA A DATA jUNTO NA CABEÇA DO RECIBO (ABERTURA)

            If opbSemReaviso.Checked = True Then
                istrCabecA = "Listagem das Faturas "
            Else
                istrCabecA = "Listagem dos Reavisos com a situação "
            End If

            If opbReaviso.Checked = True Then
                'PESQUISAR OS DADOS PELA TABELA DO REAVISO (NãO ENTREGUE)

                sWhere = ""
                ' Not-delivered reavisos: sit R with reaviso date up to the final date. Values are
                ' wrapped in Chr(34) double quotes, which MySQL reads as string literals, and
                ' dates go as yyyy-MM-dd so they compare as dates.
                sWhere = sWhere & " WHERE `concorte`.`sit` = " & Chr(34) & "R" & Chr(34) & " "
                sWhere = sWhere & "   AND `concorte`.`datareav` <= " & Chr(34) & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & Chr(34) & " "
                ' istrCabecB pairs the option's caption with the period, written dd/mm/yyyy.
                istrCabecB = opbReaviso.Text & " até " & VB6.Format(dtpFinal.Value, "dd/mm/yyyy")
                sNomeRelatorio = "REAVISO"

            ElseIf opbEntregue.Checked = True Then
                'PESQUISAR OS DADOS PELA TABELA DO REAVISO (ENTREGUE)

                sWhere = ""
                ' Delivered reavisos: sit E and delivery date inside the inclusive range from the
                ' initial to the final date.
                sWhere = sWhere & " WHERE `concorte`.`sit` = " & Chr(34) & "E" & Chr(34) & " "
                sWhere = sWhere & "   AND `concorte`.`dataentrega` BETWEEN " & Chr(34) & VB6.Format(dtpInicial.Value, "yyyy-MM-dd") & Chr(34) & " "
                sWhere = sWhere & "                                    AND " & Chr(34) & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & Chr(34) & " "
                istrCabecB = opbEntregue.Text & " no período de " & VB6.Format(dtpInicial.Value, "dd/mm/yyyy") & " até " & VB6.Format(dtpFinal.Value, "dd/mm/yyyy")
                sNomeRelatorio = "ENTREGA"

            ElseIf opbCortado.Checked = True Then
                'PESQUISAR OS DADOS PELA TABELA DO REAVISO (CORTADOS)

                sWhere = ""
                ' 1 =1 lets the next clause start with AND like the others. This option does not
                ' filter on sit, only on the cut timestamp, which is stretched with times to cover
                ' the initial and final days.
                sWhere = sWhere & " WHERE 1 =1 "
                sWhere = sWhere & "   AND `concorte`.`datacorte` BETWEEN " & Chr(34) & VB6.Format(dtpInicial.Value & " 00:00:01", "yyyy-MM-dd hh:mm:ss") & Chr(34) & " "
                sWhere = sWhere & "                                  AND " & Chr(34) & VB6.Format(dtpFinal.Value & " 23:59:59", "yyyy-MM-dd  hh:mm:ss") & Chr(34) & " "
                istrCabecB = opbCortado.Text & " no período de " & VB6.Format(dtpInicial.Value, "dd/mm/yyyy") & " até " & VB6.Format(dtpFinal.Value, "dd/mm/yyyy")
                sNomeRelatorio = "CORTE"

            ElseIf opbPrazo.Checked = True Then
                'Pesquisar a data de vencimento do reaviso
                sWhere = ""
                ' Past deadline: delivered reavisos (sit E) whose prazoreav is on or before the
                ' final date.
                sWhere = sWhere & " WHERE `concorte`.`sit` = " & Chr(34) & "E" & Chr(34) & " "
                sWhere = sWhere & "   AND `concorte`.`prazoreav` <= " & Chr(34) & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & Chr(34) & " "
                istrCabecB = opbPrazo.Text & " até " & VB6.Format(dtpFinal.Value, "dd/mm/yyyy")
                sNomeRelatorio = "PRAZO"

            ElseIf opbSemReaviso.Checked Then
                'Pesquisar as que as faturas não contém reaviso

                sWhere &= " WHERE `nf`.`flgst`    = " & Chr(34) & Chr(34) & " "
                ' The due date is bounded by dtpFinal, which LigDesDatas relabels Vecto: for this
                ' option; sWhere starts as Nothing here, which &= treats as empty text.
                sWhere &= "   AND `nf`.`datavenc` <= " & Chr(34) & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & Chr(34) & " "
                If chkDesconsiderar.CheckState = CheckState.Checked Then
                    ' mesano is compared as mm/yyyy text, the same format ImprimeRelatorio uses
                    ' for concorte.mesano.
                    sWhere &= " AND `nf`.`mesano` <> '" & VB6.Format(dtpDesconsiderar.Value, "mm/yyyy") & "' "
                End If

                ' Keeps only invoices with no concorte row for the same numnf and mesano.
                sWhere &= "   AND NOT EXISTS(SELECT * FROM `concorte` WHERE `concorte`.`numnf` = `nf`.`numnf` AND `concorte`.`mesano` = `nf`.`mesano`) "

                istrCabecB = opbSemReaviso.Text & " com Vencimento até " & VB6.Format(dtpFinal.Value, "dd/mm/yyyy")
                sNomeRelatorio = "SITUAÇÃO"

            End If

            ' Adds an IN list of the checked situations. The SELECT uses the same IFNULL default
            ' 'L' for situacao_uc, so units with no uc_faturamento match count as Ligados both
            ' here and in the per-row check.
            If chkCortados.CheckState = CheckState.Checked Or chkLigados.CheckState = CheckState.Checked Or chkDesligados.CheckState = CheckState.Checked Or chkDesativados.CheckState = CheckState.Checked Then
                sWhere &= " AND IFNULL(IFNULL(`uc_faturamento`.`situacao`,`uc_faturamento`.`situacao`),'L') IN("
                If chkCortados.CheckState = CheckState.Checked Then sWhere &= "'C',"
                If chkLigados.CheckState = CheckState.Checked Then sWhere &= "'L',"
                If chkDesligados.CheckState = CheckState.Checked Then sWhere &= "'D',"
                ' 'I' is followed by a space instead of a comma, so the one-character trim on the
                ' next line removes either that space or the last comma. With Ligados and
                ' Desativados checked, IN('L','I' becomes IN('L','I'); with only Cortados, IN('C',
                ' becomes IN('C').
                If chkDesativados.CheckState = CheckState.Checked Then sWhere &= "'I' "
                sWhere = Microsoft.VisualBasic.Left(sWhere, Len(sWhere) - 1) & ")"
            End If

            ' ImprimeRelatorio also shows the report itself when rows are found.
            lRetorno = ImprimeRelatorio(sWhere)

            If lRetorno = False Then
                MsgBox("Não foi encontrado nenhum dado para imprimir, favor verifique as opções!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Mensagem do Sistema")
            End If

            ' The suffix is appended on every run, including when nothing was found or after
            ' ImprimeRelatorio showed an error.
            lblInfo.Text = lblInfo.Text & "...Concluído...."
            Me.Cursor = Cursors.Default
            Application.DoEvents()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Function CabecaRel()
    End Function

    ''' <summary>
    ''' Escapes a value for a single-quoted MySQL literal by doubling backslashes, then quotes, so
    ''' d'agua becomes d''agua and a\b becomes a\\b; Nothing becomes an empty string.
    ''' </summary>
    Private Function TextoSql(ByVal sValor As String) As String
        If sValor Is Nothing Then Return ""
        Return sValor.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Empties the scratch table and runs the SELECT for the chosen option, with astrSql appended
    ''' as its WHERE clause. Each row is formatted, situation-checked and inserted, then the report
    ''' is printed through lPrint. Returns True whenever the SELECT returned rows, even if the check
    ''' rejected them all. Returns False when there are no rows or an exception is caught, since the
    ''' function value is then never assigned.
    ''' </summary>
    Private Function ImprimeRelatorio(ByVal astrSql As String) As Boolean
        Dim lsZona As String, lsLivro As String, lsConta As String
        Dim liConsIDUC As Integer, liConsIDNFU As Integer
        Dim lsRota As String, lsSequencia As String, lsNome As String
        Dim ldFatura As Double, lsRef As String
        Dim ldDtaReav As Date, ldDtaPrazo As Date, ldDtaEntrega As Date
        Dim ldDtaCorte As Date, ldDtaVenc As Date
        Dim lsMedidor As String
        Dim ldVlrBruto As Double
        Dim lsData As String
        Dim lsSitUc As String
        Dim lsEndereco As String
        Dim lbSit As Boolean, lsSitOk As String
        Dim intcont As Short
        Dim dblValor As Double
        Dim ReportName As String

        Dim lbImprime As Boolean
        Dim strSql As String

        Dim pBar As ProgressBar
        Dim plbl1 As Label, plbl2 As Label

        Try

            lbSit = True : lsSitOk = ""

            ' Clearing first means the report shows only rows inserted by this run;
            ' sCriaTabelaAuxiliar creates the table on form load.
            strSql = "DELETE FROM `AUX_REL_REAVISO_CORTADOS`"
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSql = ""

            If opbSemReaviso.Checked = True Then

                ' Invoice query: reads nf and takes name, situation, meter and address from
                ' uc_faturamento when it matches, falling back to consum.
                strSql = strSql & "SELECT `nf`.`zona`, " & vbNewLine
                strSql = strSql & "       `nf`.`livro`, " & vbNewLine
                strSql = strSql & "       `nf`.`conta`, " & vbNewLine
                strSql = strSql & "       `nf`.`cons_id`, " & vbNewLine
                strSql = strSql & "       `nf`.`unid_id`, " & vbNewLine
                ' When uc_faturamento does not match, cons_id_uc falls back to consum.consreg,
                ' which the join makes equal to nf.cons_id, so the Trans.Tit. test in the loop
                ' stays false for such rows.
                strSql = strSql & "       IFNULL(IFNULL(`uc_faturamento`.`cons_id`,`uc_faturamento`.`cons_id`),`consum`.`consreg`) `cons_id_uc`, " & vbNewLine
                strSql = strSql & "       `nf`.`rota`, " & vbNewLine
                strSql = strSql & "       `uc_faturamento`.`sequencia`, " & vbNewLine
                strSql = strSql & "       IFNULL(IFNULL(`uc_faturamento`.`nome`,`uc_faturamento`.`nome`),`consum`.`nome`) `nome`, " & vbNewLine
                strSql = strSql & "       `consum`.`nome` `nome_c`, " & vbNewLine
                strSql = strSql & "       `nf`.`numnf`, " & vbNewLine
                strSql = strSql & "       `nf`.`mesano`, " & vbNewLine
                ' nf has no reaviso dates, so the four date columns are fixed to the same
                ' 1900-01-01 value the loop uses for nulls, giving both queries the same columns.
                strSql = strSql & "       '1900-01-01' `datareav`, " & vbNewLine
                strSql = strSql & "       '1900-01-01' `prazoreav`, " & vbNewLine
                strSql = strSql & "       '1900-01-01' `dataentrega`, " & vbNewLine
                strSql = strSql & "       '1900-01-01' `datacorte`, " & vbNewLine
                strSql = strSql & "       `nf`.`datavenc`, " & vbNewLine
                ' medidor takes eletr, then num, then an empty string.
                strSql = strSql & "       IFNULL(IFNULL(`uc_faturamento`.`eletr`,`uc_faturamento`.`num`),'') `medidor`, " & vbNewLine
                strSql = strSql & "       `nf`.`valortot` `valor`, " & vbNewLine
                strSql = strSql & "       IFNULL(IFNULL(`uc_faturamento`.`situacao`,`uc_faturamento`.`situacao`),'L') AS `situacao_uc`, " & vbNewLine
                ' CONCAT yields NULL when end, bairro, cidade or uf is NULL, as when the join
                ' finds nothing, and the loop turns that into an empty address. numero falls back
                ' to S/N, and the complement dash appears only when complement is set.
                strSql = strSql & "       CONCAT(`uc_faturamento`.`end`, ', ', COALESCE(`uc_faturamento`.`numero`, 'S/N'), IF(`uc_faturamento`.`complement` IS NULL, '', ' - '), COALESCE(`uc_faturamento`.`complement`, ''), ' - ', `uc_faturamento`.`bairro`, ' - ', `uc_faturamento`.`cidade`, ' - ', `uc_faturamento`.`uf`, '.') AS `endereco` " & vbNewLine
                strSql = strSql & "  FROM `nf` " & vbNewLine
                ' The unit is joined only for invoices of grupo A or B; other invoices keep NULL
                ' unit columns and so count as situation L.
                strSql = strSql & " LEFT JOIN `uc_faturamento` ON(`uc_faturamento`.`zona` = `nf`.`zona` AND `uc_faturamento`.`livro` = `nf`.`livro` AND `uc_faturamento`.`conta` = `nf`.`conta` AND `nf`.`grupo` in('A','B')) " & vbNewLine
                strSql = strSql & " LEFT JOIN `consum` ON(`consum`.`consreg` = `nf`.`cons_id`) " & vbNewLine
                strSql = strSql & astrSql & vbNewLine
                ' Sorted on the last six characters of rota as text, so ordering is by character
                ' and not by number.
                strSql = strSql & " ORDER BY RIGHT(`nf`.`rota`, 6) ASC " & vbNewLine

                lblInfo.Text = " Buscando as faturas...."

            Else

                ' Reaviso query: reads concorte with the same unit and consumer joins, but the
                ' unit join requires the third character of ta to be A or B.
                strSql = strSql & "SELECT `concorte`.`zona`, " & vbNewLine
                strSql = strSql & "       `concorte`.`livro`, " & vbNewLine
                strSql = strSql & "       `concorte`.`conta`, " & vbNewLine
                strSql = strSql & "       `concorte`.`cons_id`, " & vbNewLine
                strSql = strSql & "       `concorte`.`unid_id`, " & vbNewLine
                strSql = strSql & "       IFNULL(IFNULL(`uc_faturamento`.`cons_id`,`uc_faturamento`.`cons_id`),`consum`.`consreg`) `cons_id_uc`, " & vbNewLine
                strSql = strSql & "       `uc_faturamento`.`rota`, " & vbNewLine
                strSql = strSql & "       `uc_faturamento`.`sequencia`, " & vbNewLine
                strSql = strSql & "       `concorte`.`nome`, " & vbNewLine
                strSql = strSql & "       `consum`.`nome` `nome_c`, " & vbNewLine
                strSql = strSql & "       `concorte`.`numnf`, " & vbNewLine
                strSql = strSql & "       `concorte`.`mesano`, " & vbNewLine
                strSql = strSql & "       `concorte`.`datareav`, " & vbNewLine
                strSql = strSql & "       `concorte`.`prazoreav`, " & vbNewLine
                strSql = strSql & "       `concorte`.`dataentrega`, " & vbNewLine
                strSql = strSql & "       `concorte`.`datacorte`, " & vbNewLine
                strSql = strSql & "       `concorte`.`datavenc`, " & vbNewLine
                strSql = strSql & "       `concorte`.`medidor`, " & vbNewLine
                strSql = strSql & "       `concorte`.`endereco`, " & vbNewLine
                strSql = strSql & "       `concorte`.`valor`, " & vbNewLine
                strSql = strSql & "       IFNULL(IFNULL(`uc_faturamento`.`situacao`,`uc_faturamento`.`situacao`),'L') AS `situacao_uc`, " & vbNewLine
                strSql = strSql & "       CONCAT(`uc_faturamento`.`end`, ', ', COALESCE(`uc_faturamento`.`numero`, 'S/N'), IF(`uc_faturamento`.`complement` IS NULL, '', ' - '), COALESCE(`uc_faturamento`.`complement`, ''), ' - ', `uc_faturamento`.`bairro`, ' - ', `uc_faturamento`.`cidade`, ' - ', `uc_faturamento`.`uf`, '.') AS `endereco` " & vbNewLine
                strSql = strSql & "  FROM `concorte` " & vbNewLine
                strSql = strSql & " LEFT JOIN `uc_faturamento` ON(`uc_faturamento`.`zona` = `concorte`.`zona` AND `uc_faturamento`.`livro` = `concorte`.`livro` AND `uc_faturamento`.`conta` = `concorte`.`conta` AND MID(`concorte`.`ta`,3,1) in ('A','B')) " & vbNewLine
                strSql = strSql & " LEFT JOIN `consum` ON(`consum`.`consreg` = `concorte`.`cons_id`) " & vbNewLine
                strSql = strSql & astrSql & vbNewLine
                ' These filters follow astrSql and rely on it starting with WHERE. chkFaturas
                ' keeps one reference month and chkDesconsiderar drops one, both as mm/yyyy text.
                If chkFaturas.CheckState = CheckState.Checked Then
                    strSql = strSql & " AND `concorte`.`mesano` = '" & VB6.Format(dtpMesAno.Value, "mm/yyyy") & "' " & vbNewLine
                End If

                If chkDesconsiderar.CheckState = CheckState.Checked Then
                    strSql = strSql & " AND `concorte`.`mesano` <> '" & VB6.Format(dtpDesconsiderar.Value, "mm/yyyy") & "' " & vbNewLine
                End If

                ' Casting rota and sequencia to unsigned sorts them numerically, so rota 9 comes
                ' before rota 10.
                strSql = strSql & " ORDER BY CAST(`uc_faturamento`.`rota` AS UNSIGNED), CAST(`uc_faturamento`.`sequencia` AS UNSIGNED)  ASC " & vbNewLine

                lblInfo.Text = " Buscando os dados dos reavisos...."

            End If

            objAtualizaBancoDados.QUERY_NAME = strSql
            ' dt holds the whole result before any row is inserted, so the INSERTs below do not
            ' change the rows being read.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            lblInfo.Refresh()

            intcont = 1

            'Verifica se existe itens...
            If dt.Rows.Count > 0 Then

                lbImprime = True

                pBar = ProgressBar : plbl1 = lblPerc : plbl2 = lblInfo
                ' BarraProgresso is called with 0 and the row count before the loop, and with 1
                ' and 0 after each row, including rows the situation check skips.
                BarraProgresso(pBar, plbl1, plbl2, 0, dt.Rows.Count, "")

                dblValor = 0

                For Each datRow As DataRow In dt.Rows

                    ' A null situation counts as L, matching the SQL default.
                    lsSitUc = IIf(IsDBNull(datRow("situacao_uc")), "L", datRow("situacao_uc"))

                    lsSitOk = ""

                    ' lsSitOk lists the checked situations as letters. InStr gives the position of
                    ' the row's letter, and CBool turns any non-zero position into True. With
                    ' Ligados and Cortados checked lsSitOk is LC, so C gives 2 (kept) and D gives
                    ' 0 (skipped); with no box checked every row is skipped.
                    If chkLigados.CheckState = CheckState.Checked Then lsSitOk = lsSitOk & "L"
                    If chkDesligados.CheckState = CheckState.Checked Then lsSitOk = lsSitOk & "D"
                    If chkCortados.CheckState = CheckState.Checked Then lsSitOk = lsSitOk & "C"
                    If chkDesativados.CheckState = CheckState.Checked Then lsSitOk = lsSitOk & "I"

                    lbSit = CBool(InStr(1, lsSitOk, lsSitUc))

                    'VERIFICA SE A SITUAÇÃO ESTÁ CORRETA
                    If lbSit = True Then

                        ' Pads zona, livro and conta to 3, 2 and 6 digits: zona 5, livro 3, conta
                        ' 1234 give 005.03.001234, which is 13 characters for the varchar(20) ZLC
                        ' column. Rota 12 becomes 0012.
                        lsZona = VB6.Format(IIf(IsDBNull(datRow("zona")), "0", datRow("zona")), "000") & "." & VB6.Format(IIf(IsDBNull(datRow("livro")), "0", datRow("livro")), "00") & "." & VB6.Format(IIf(IsDBNull(datRow("conta")), "0", datRow("conta")), "000000")
                        lsRota = VB6.Format(IIf(IsDBNull(datRow("rota")), "0", datRow("rota")), "0000")

                        lsSequencia = IIf(IsDBNull(datRow("sequencia")), "0", datRow("sequencia"))

                        ' Null ids become 0, so a row missing both ids counts as the same holder.
                        liConsIDNFU = IIf(IsDBNull(datRow("cons_id")), 0, datRow("cons_id"))
                        liConsIDUC = IIf(IsDBNull(datRow("cons_id_uc")), 0, datRow("cons_id_uc"))

                        lsNome = IIf(IsDBNull(datRow("nome")), "", datRow("nome"))

                        ' Only for the invoice listing, when the unit's holder id differs from the
                        ' invoice's consumer, the name is taken from consum with a (Trans.Tit.)
                        ' prefix.
                        If opbSemReaviso.Checked Then
                            If liConsIDNFU <> liConsIDUC Then
                                lsNome = "(Trans.Tit.) " & IIf(IsDBNull(datRow("nome_c")), "", datRow("nome_c"))
                            End If
                        End If

                        ' Name, meter and address all pass through RemoverCaracterRelatorios
                        ' before they enter the INSERT text.
                        lsNome = RemoverCaracterRelatorios(lsNome, True)

                        ldFatura = IIf(IsDBNull(datRow("numnf")), 0, datRow("numnf"))
                        lsRef = IIf(IsDBNull(datRow("mesano")), "", datRow("mesano"))
                        ' Null dates fall back to the 1900-01-01 string, which becomes a Date
                        ' because Option Strict is Off, and prints as 01/01/1900.
                        ldDtaReav = IIf(IsDBNull(datRow("datareav")), "1900-01-01", datRow("datareav"))
                        ldDtaPrazo = IIf(IsDBNull(datRow("prazoreav")), "1900-01-01", datRow("prazoreav"))
                        ldDtaEntrega = IIf(IsDBNull(datRow("dataentrega")), "1900-01-01", datRow("dataentrega"))
                        ldDtaCorte = IIf(IsDBNull(datRow("datacorte")), "1900-01-01", datRow("datacorte"))
                        ldDtaVenc = IIf(IsDBNull(datRow("datavenc")), "1900-01-01", datRow("datavenc"))

                        lsMedidor = IIf(IsDBNull(datRow("medidor")), "", datRow("medidor"))
                        lsMedidor = RemoverCaracterRelatorios(lsMedidor, True)

                        ldVlrBruto = IIf(IsDBNull(datRow("valor")), 0, datRow("valor"))
                        lsEndereco = IIf(IsDBNull(datRow("endereco")), "", datRow("endereco"))
                        lsEndereco = RemoverCaracterRelatorios(lsEndereco, True)

                        dblValor = dblValor + ldVlrBruto

                        ' Each kept row becomes one INSERT ... SET statement; text values pass
                        ' through TextoSql and numbers through CStr.
                        strSql = ""
                        strSql = strSql & "INSERT INTO AUX_REL_REAVISO_CORTADOS SET " & vbNewLine
                        strSql = strSql & "            `ZLC`       = '" & TextoSql(lsZona) & "', " & vbNewLine
                        strSql = strSql & "            `ROTA`      = '" & TextoSql(lsRota) & "', " & vbNewLine
                        strSql = strSql & "            `SEQUENCIA` = '" & TextoSql(lsSequencia) & "', " & vbNewLine
                        strSql = strSql & "            `NOME`      = '" & TextoSql(lsNome) & "', " & vbNewLine
                        ' CStr writes the invoice number with no grouping, so 12345 stays 12345
                        ' within FATURA's varchar(10).
                        strSql = strSql & "            `FATURA`    = '" & CStr(ldFatura) & "', " & vbNewLine
                        strSql = strSql & "            `REF`       = '" & TextoSql(lsRef) & "', " & vbNewLine


                        ' DATA gets the date for the chosen option, formatted dd/mm/yyyy to fill
                        ' the 10-character column, and sData gets its caption. For the invoice
                        ' listing DATA holds the situation letter instead.
                        If opbReaviso.Checked = True Then
                            strSql = strSql & "            `DATA`  = '" & VB6.Format(ldDtaReav, "dd/mm/yyyy") & "', " & vbNewLine
                            sData = "Reaviso"
                        ElseIf opbEntregue.Checked = True Then
                            strSql = strSql & "            `DATA`  = '" & VB6.Format(ldDtaEntrega, "dd/mm/yyyy") & "', " & vbNewLine
                            sData = "Entrega"
                        ElseIf opbCortado.Checked = True Then
                            strSql = strSql & "            `DATA`  = '" & VB6.Format(ldDtaCorte, "dd/mm/yyyy") & "', " & vbNewLine
                            sData = "Corte"
                        ElseIf opbPrazo.Checked Then
                            strSql = strSql & "            `DATA`  = '" & VB6.Format(ldDtaPrazo, "dd/mm/yyyy") & "', " & vbNewLine
                            sData = "Prazo"
                        ElseIf opbSemReaviso.Checked Then
                            strSql = strSql & "            `DATA`  = '" & TextoSql(lsSitUc) & "', " & vbNewLine
                            sData = "Situação"
                        End If

                        strSql = strSql & "            `VECTO`   = '" & VB6.Format(ldDtaVenc, "dd/mm/yyyy") & "', " & vbNewLine
                        strSql = strSql & "            `MEDIDOR`  = '" & TextoSql(lsMedidor) & "', " & vbNewLine
                        ' CStr formats the amount with the current culture's decimal separator;
                        ' the column is text, so it is stored as written.
                        strSql = strSql & "            `VALOR`     = '" & CStr(ldVlrBruto) & "', "
                        strSql = strSql & "            `ENDERECO`     = '" & TextoSql(lsEndereco) & "' "

                        objExecAtualizaBancoDados.QUERY_NAME = strSql
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    End If

                    ' Lets the form repaint the progress bar and labels while the loop runs.
                    Application.DoEvents()

                    pBar = ProgressBar : plbl1 = lblPerc : plbl2 = lblInfo
                    BarraProgresso(pBar, plbl1, plbl2, 1, 0, "")

                Next

                ' The company fields and Limagem are passed to sDadosEmpresa here, after the loop
                ' and before lPrint reads them.
                sDadosEmpresa(Limagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

                ReportName = "rptReavisoCortados"
                lPrint(ReportName)

            Else

                lbImprime = False

            End If

            ImprimeRelatorio = lbImprime

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Sets the initial picker to today, with the time dropped by the format round trip, and the
    ''' final picker to the last day of that month. It then sets the pickers and labels and
    ''' recreates the scratch table, which printing depends on.
    ''' </summary>
    Private Sub frmRelReavisos_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            dtpInicial.Value = CDate(VB6.Format(Now, "dd/MM/yyyy"))
            ' The final date is the text UltimoDiaMes returns for that month and year, followed by
            ' /mm/yyyy of the initial date, parsed back with CDate.
            dtpFinal.Value = CDate(UltimoDiaMes(Microsoft.VisualBasic.Month(dtpInicial.Value), Year(dtpInicial.Value)) & "/" & VB6.Format(dtpInicial.Value, "mm/yyyy"))
            dtpMesAno.Value = dtpInicial.Value
            dtpDesconsiderar.Value = dtpInicial.Value

            LigDesDatas()
            sCriaTabelaAuxiliar()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each option handler acts only for the button becoming checked, since unchecking the previous
    ''' button raises the same event.
    ''' </summary>
    Private Sub opbCortado_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbCortado.CheckedChanged
        Try
            If eventSender.Checked Then LigDesDatas()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub opbentregue_checkedchanged(ByVal eventsender As System.Object, ByVal eventargs As System.EventArgs) Handles opbEntregue.CheckedChanged
        Try
            If eventsender.checked Then LigDesDatas()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub opbPrazo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbPrazo.CheckedChanged
        Try
            If eventSender.Checked Then LigDesDatas()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub opbReaviso_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbReaviso.CheckedChanged
        Try
            If eventSender.Checked Then LigDesDatas()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Enables dtpInicial only for the two options whose WHERE clause uses it. For the invoice
    ''' listing, dtpFinal is relabelled Vecto: because there it bounds the due date.
    ''' </summary>
    Private Sub LigDesDatas()
        Try

            If opbCortado.Checked Or opbEntregue.Checked Then
                dtpInicial.Enabled = True
            Else
                dtpInicial.Enabled = False
            End If

            If opbSemReaviso.Checked = True Then
                lblAux(2).Text = "Vecto:"
            Else
                lblAux(2).Text = "Final:"
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    Private Sub opbSemReaviso_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbSemReaviso.CheckedChanged
        Try
            If eventSender.Checked Then LigDesDatas()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Any change to dtpInicial, including the one in Load, resets dtpFinal to the last day of the
    ''' new month and overwrites a final date chosen earlier.
    ''' </summary>
    Private Sub dtpInicial_ValueChanged(sender As Object, e As EventArgs) Handles dtpInicial.ValueChanged
        Try
            dtpFinal.Value = CDate(UltimoDiaMes(Microsoft.VisualBasic.Month(dtpInicial.Value), Microsoft.VisualBasic.Year(dtpInicial.Value)) & "/" & VB6.Format(dtpInicial.Value, "mm/yyyy"))
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#Region "Controle de Impressões"

    ''' <summary>
    ''' Copies the scratch table into a DataTable named REL_REAVISO_CORTADOS and binds it to
    ''' rptReavisoCortados. The company fields and sData are passed as parameters, and the report is
    ''' shown modally in frmViewRelatorios. Any other report name does nothing.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Try

            Dim Tabela As DataTable
            Dim objNewRs As DataTable
            Dim objDs As DataSet
            Dim sSql As String
            Dim oRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

            ' Cria uma nova instância da aplicação Crystal Reports
            oRpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument

            If vNomeRPT = "rptReavisoCortados" Then

                objNewRs = New DataTable
                'Definindo as colunas do RecordSet
                objNewRs.Columns.Add("ZLC", GetType(String))
                objNewRs.Columns.Add("ROTA", GetType(String))
                objNewRs.Columns.Add("NOME", GetType(String))
                objNewRs.Columns.Add("FATURA", GetType(String))
                objNewRs.Columns.Add("REF", GetType(String))
                objNewRs.Columns.Add("DATA", GetType(String))
                objNewRs.Columns.Add("VECTO", GetType(String))
                objNewRs.Columns.Add("MEDIDOR", GetType(String))
                objNewRs.Columns.Add("VALOR", GetType(String))
                objNewRs.Columns.Add("ENDERECO", GetType(String))
                objNewRs.Columns.Add("SEQUENCIA", GetType(String))
                ' IMAGEM gets the same Limagem bytes in every row.
                objNewRs.Columns.Add("IMAGEM", GetType(Byte()))

                objDs = New DataSet

                sSql = ""
                sSql = "SELECT * FROM AUX_REL_REAVISO_CORTADOS"

                objAtualizaBancoDados.QUERY_NAME = sSql
                Tabela = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If Tabela.Rows.Count > 0 Then
                    For Each datRow As DataRow In Tabela.Rows
                        ' Values are added by position, so this order must match the Columns.Add
                        ' order above, not the scratch table's column order.
                        objNewRs.Rows.Add(datRow("ZLC"), datRow("ROTA"), datRow("NOME"), datRow("FATURA"), datRow("REF"), datRow("DATA"), datRow("VECTO"), datRow("MEDIDOR"), datRow("VALOR"), datRow("ENDERECO"), datRow("SEQUENCIA"), Limagem)
                    Next
                End If

                objDs.Tables.Add(objNewRs)

                objDs.Tables(0).TableName = "REL_REAVISO_CORTADOS"

                ' Reached when the SELECT returned rows but none passed the situation check, since
                ' nothing was then inserted.
                If objDs.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Replaces the generic ReportDocument created above with the typed report.
                oRpt = New rptReavisoCortados
                oRpt.SetDataSource(objDs)

                'Passa a Empresa como parametro pro relatorio....
                oRpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                oRpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                oRpt.SetParameterValue("cepempresa", sCepEmpresa)
                oRpt.SetParameterValue("ufempresa", sUFempresa)
                oRpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                oRpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                oRpt.SetParameterValue("foneempresa", sFoneEmpresa)
                oRpt.SetParameterValue("websiteempresa", sWebEmpresa)
                oRpt.SetParameterValue("sData", sData)
                ' mostra O relatorio....
                frmViewRelatorios.rpt = oRpt
                frmViewRelatorios.CRViewer.Zoom((100))
                frmViewRelatorios.Text = "Relatório Reaviso Cortados"
                ' ShowDialog blocks until the viewer closes, so cmdImprimir_Click resumes only
                ' afterwards.
                frmViewRelatorios.ShowDialog()

                Tabela = Nothing
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' Drops and recreates the scratch table so its columns match the INSERT in ImprimeRelatorio
    ''' and the SELECT in lPrint, losing any leftover rows. Every column is text, so dates and
    ''' amounts are stored already formatted.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        Try
            Dim strSql As String = ""

            strSql = "DROP TABLE IF EXISTS `AUX_REL_REAVISO_CORTADOS`"
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSql = ""
            strSql = strSql & "CREATE TABLE IF NOT EXISTS `AUX_REL_REAVISO_CORTADOS` (" & vbNewLine
            strSql = strSql & "  `ZLC`           varchar(20) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `ROTA`          varchar(20) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `NOME`          varchar(100) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `FATURA`        varchar(10) DEFAULT NULL,  " & vbNewLine
            strSql = strSql & "  `REF`           varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `DATA`          varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `VECTO`         varchar(10) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `MEDIDOR`       varchar(20) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `VALOR`         varchar(20) DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `ENDERECO`      TEXT DEFAULT NULL, " & vbNewLine
            strSql = strSql & "  `SEQUENCIA`     varchar(20) DEFAULT NULL) " & vbNewLine

            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
