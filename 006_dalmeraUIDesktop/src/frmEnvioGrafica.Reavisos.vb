' Generates the auxiliary "grafica" data for this form. ReavisoNaFatura reads the pending notices
' returned by MontaSqlReaviso and writes one fixed-width text record per notice into
' Aux_reaviso_grafica. AtualizaReavisos runs the same query again and sets grafica = 1 on the
' matching concorte rows. CriaTabAuxFatAbertas drops and recreates Aux_fatabe_grafica, which
' FaturasEmAbertos then fills with overdue bill counts and totals per unit, so the table has to be
' created first. Each writer opens and commits its transaction with plain statements sent through
' the repository, rolls back only on MySql.Data errors, and reports failures in a message box
' instead of rethrowing.
Imports dalmera.BLL.Repositorio
Imports System.Net.Mail
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmEnvioGrafica
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True after all notice records are inserted and committed, and also when the query
    ''' finds no notices. It returns False, the default, when an exception is caught. Records are
    ''' sent in multi-row INSERTs of at most 300 rows each.
    ''' </summary>
    Private Function ReavisoNaFatura() As Boolean

        Dim lstrUnid_id_ref, lstrCons_id_ref, lstrDescricao, lstrCampoInsert As String
        Dim lstrZona, lstrLivro, lstrConta, lstrDataVenc, lstrMesAno As String
        Dim lintUnid_id, lintCons_id As Integer
        Dim ldblNumnf As Double
        Dim ldblValtot As Double
        Dim lintContaReg As Short
        Dim lblnOk As Boolean
        Dim lstrSql, lstrValues As String
        Dim lrsReavisos As DataTable
        Dim lent As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim lentAux As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim lrepo As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim lrepoAux As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try

            Cursor = Cursors.WaitCursor

            lblnOk = False

            lblInfoReaviso.Text = " Buscando os reavisos, aguarde..."
            lblInfoReaviso.Refresh()

            lstrCampoInsert = ""
            ' AtualizaReavisos builds its row set with this same query, so both methods act on
            ' whatever rows MontaSqlReaviso returns at the moment each one runs.
            lstrSql = MontaSqlReaviso()
            lent.QUERY_NAME = lstrSql
            lrsReavisos = lrepo.Consultar(lent)

            If lrsReavisos.Rows.Count > 0 Then

                ' BarraProgresso is called once with 0 and the row count before the loop, then
                ' with 1 and 0 after each row.
                BarraProgresso(ProgressBarReaviso, lblPercReaviso, lblInfoReaviso, 0, lrsReavisos.Rows.Count, " Reaviso ")

                lintContaReg = 0
                lstrValues = ""

                ' The transaction is opened with a plain statement. lrepo sends it along with each
                ' full batch, while lrepoAux sends the last partial batch, the COMMIT and any
                ' ROLLBACK.
                lentAux.QUERY_NAME = "START TRANSACTION"
                lrepo.Execute(lentAux)

                ' This holds only the INSERT prefix. Each batch sent is this prefix followed by
                ' the tuples accumulated in lstrValues.
                lstrSql = "INSERT INTO `Aux_reaviso_grafica` (`unid_id`, `cons_id`, `descricao`) VALUES "

                For Each row As DataRow In lrsReavisos.Rows

                    ' The counter is raised before the row's tuple is added, so the 300th row
                    ' triggers a flush holding exactly 300 tuples.
                    lintContaReg = lintContaReg + 1

                    ' A missing zona, livro or conta becomes "0", so the account key always has
                    ' three parts. For example, zona 1, livro 12 and a NULL conta give "1.12.0".
                    lstrZona = Trim(IIf(IsDBNull(row("zona")), "0", row("zona")))
                    lstrLivro = Trim(IIf(IsDBNull(row("livro")), "0", row("livro")))
                    lstrConta = Trim(IIf(IsDBNull(row("conta")), "0", row("conta")))
                    ' A NULL bill number or total becomes 0 rather than failing the conversion to
                    ' Double.
                    ldblNumnf = IIf(IsDBNull(row("numnf")), 0, row("numnf"))
                    lstrMesAno = Trim(IIf(IsDBNull(row("mesano")), "", row("mesano")))
                    ldblValtot = IIf(IsDBNull(row("valor")), 0, row("valor"))

                    ' For PRITAVEX the due date printed is the bill's datavenc. Every other company
                    ' gets the notice deadline prazoreav.
                    If gstrEmpresa_Sigla = "PRITAVEX" Then
                        lstrDataVenc = VB6.Support.Format(IIf(IsDBNull(row("datavenc")), 0, row("datavenc")), "dd/MM/yyyy")
                    Else
                        lstrDataVenc = VB6.Support.Format(IIf(IsDBNull(row("prazoreav")), 0, row("prazoreav")), "dd/MM/yyyy")
                    End If

                    ' A NULL unid_id or cons_id is written as 0 in the INSERT.
                    lintUnid_id = IIf(IsDBNull(row("unid_id")), 0, row("unid_id"))
                    lintCons_id = IIf(IsDBNull(row("cons_id")), 0, row("cons_id"))

                    lstrDescricao = "INFORMAMOS QUE EM NOSSOS REGISTROS APRESENTAM A EXISTÊNCIA DE " & _
                        "DÉBITO(S) REFERENTE(S) AO FORNECIMENTO DE ENERGIA ELÉTRICA DESTA UNIDADE " & _
                        "CONSUMIDORA. A NÃO QUITAÇÃO DO(S) DÉBITOS ATÉ O VENCIMENTO DESTE REAVISO " & _
                        "NOS FORÇARÁ A SUSPENDER O FORNECIMENTO, DE ACORDO COM O ART. 173 REN 414/2010-ANEEL."

                    ' The record is built from six fields, each passed to PreparaCampoGrafica with
                    ' widths 10, 10, 17, 7, 13 and 295. In order, they are the due date, bill
                    ' number, total, month/year, account key and notice text.
                    lstrCampoInsert = ""
                    lstrCampoInsert = lstrCampoInsert & PreparaCampoGrafica(lstrDataVenc, 1, 10, " ", "E")
                    ' "#0" drops any decimals, so 4521 prints as "4521". "#,##0.00" follows the
                    ' current culture's separators, so 1234.5 becomes "1.234,50" under pt-BR or
                    ' "1,234.50" under en-US.
                    lstrCampoInsert = lstrCampoInsert & PreparaCampoGrafica(VB6.Support.Format(ldblNumnf, "#0"), 1, 10, " ", "E")
                    lstrCampoInsert = lstrCampoInsert & PreparaCampoGrafica(VB6.Support.Format(ldblValtot, "#,##0.00"), 1, 17, " ", "E")
                    lstrCampoInsert = lstrCampoInsert & PreparaCampoGrafica(lstrMesAno, 1, 7, " ", "E")
                    lstrCampoInsert = lstrCampoInsert & PreparaCampoGrafica(lstrZona & "." & lstrLivro & "." & lstrConta, 1, 13, " ", "E")
                    lstrCampoInsert = lstrCampoInsert & PreparaCampoGrafica(lstrDescricao, 1, 295, " ", "D")

                    ' unid_id and cons_id are written as bare numbers. The record is wrapped in
                    ' single quotes with its own quotes doubled, so an apostrophe in any field
                    ' cannot end the SQL string early.
                    lstrValues = lstrValues & "("
                    lstrValues = lstrValues & lintUnid_id & ", " & lintCons_id & ", "
                    lstrValues = lstrValues & "'" & Replace(lstrCampoInsert, "'", "''") & "'"
                    lstrValues = lstrValues & ")"

                    BarraProgresso(ProgressBarReaviso, lblPercReaviso, lblInfoReaviso, 1, 0, " Reaviso ")

                    ' Once 300 tuples have accumulated, they are sent and both the buffer and the
                    ' counter are reset. Otherwise a comma plus CRLF is appended, so between
                    ' flushes the buffer always ends with that three-character separator.
                    If lintContaReg >= 300 Then
                        lentAux.QUERY_NAME = lstrSql & lstrValues
                        lrepo.Execute(lentAux)
                        lstrValues = ""
                        lintContaReg = 0
                    Else
                        lstrValues = lstrValues & "," & vbCrLf
                    End If

                Next

                If lstrValues <> "" Then
                    ' This strips the comma, CR and LF left by the last row. If the final row
                    ' completed a batch of exactly 300, the buffer is already empty and this step
                    ' is skipped. For example, 650 rows give two batches of 300 inside the loop
                    ' and 50 here.
                    lstrValues = Mid(lstrValues, 1, Len(lstrValues) - 3)
                    lentAux.QUERY_NAME = lstrSql & lstrValues
                    lrepoAux.Execute(lentAux)
                End If

                lblInfoReaviso.Text = lblInfoReaviso.Text & " *** Finalizado *** "
                lblInfoReaviso.Refresh()

                lentAux.QUERY_NAME = "COMMIT"
                lrepoAux.Execute(lentAux)

                lblnOk = True

                ReavisoNaFatura = lblnOk

                Cursor = Cursors.Default

            Else

                ' Finding no pending notices counts as success, so the caller can carry on.
                lblnOk = True
                ReavisoNaFatura = lblnOk

            End If

        Catch ex As Exception
            ' A rollback is sent only when the error came from the MySql.Data provider; any other
            ' error leaves the transaction as it stands.
            If UCase(Err.Source) = "MYSQL.DATA" Then
                lentAux.QUERY_NAME = "ROLLBACK"
                lrepoAux.Execute(lentAux)
            End If

            ' The error is shown and not rethrown, so the function returns False.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ReavisoNaFatura", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Marks each notice returned by MontaSqlReaviso by setting grafica = 1 on its concorte row. It
    ''' runs one UPDATE per row, all inside a single transaction, and returns nothing. Failures are
    ''' reported only through the message box.
    ''' </summary>
    Private Sub AtualizaReavisos()
        '
        Dim lstrZona, lstrLivro, lstrConta, lstrMesAno As String
        Dim lstrSql As String
        Dim lintUnid_id As Integer
        Dim lintCons_id As Integer
        Dim ldblNumnf As Double
        Dim lstrDatavenc As String
        '
        Dim lent As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim lrepo As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim lrs As DataTable
        Dim lent1 As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim lrepo1 As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try

            Cursor = Cursors.WaitCursor

            lblInfoReaviso.Text = " Atualizando os reavisos, aguarde..."
            lblInfoReaviso.Refresh()

            lstrSql = MontaSqlReaviso()
            lent.QUERY_NAME = lstrSql
            lrs = lrepo.Consultar(lent)

            If lrs.Rows.Count > 0 Then

                BarraProgresso(ProgressBarReaviso, lblPercReaviso, lblInfoReaviso, 0, lrs.Rows.Count, " Atualização Reaviso ")
                lent1.QUERY_NAME = "START TRANSACTION"
                lrepo1.Execute(lent1)

                For Each row As DataRow In lrs.Rows

                    ' NULL handling matches ReavisoNaFatura, so the WHERE values are the same ones
                    ' that were used to build the notice records.
                    lstrZona = Trim(IIf(IsDBNull(row("zona")), "0", row("zona")))
                    lstrLivro = Trim(IIf(IsDBNull(row("livro")), "0", row("livro")))
                    lstrConta = Trim(IIf(IsDBNull(row("conta")), "0", row("conta")))
                    lintUnid_id = IIf(IsDBNull(row("unid_id")), 0, row("unid_id"))
                    lintCons_id = IIf(IsDBNull(row("cons_id")), 0, row("cons_id"))
                    ldblNumnf = IIf(IsDBNull(row("numnf")), 0, row("numnf"))
                    lstrMesAno = Trim(IIf(IsDBNull(row("mesano")), "", row("mesano")))
                    If gstrEmpresa_Sigla = "PRITAVEX" Then
                        lstrDatavenc = VB6.Support.Format(IIf(IsDBNull(row("datavenc")), 0, row("datavenc")), "dd/MM/yyyy")
                    Else
                        lstrDatavenc = VB6.Support.Format(IIf(IsDBNull(row("prazoreav")), 0, row("prazoreav")), "dd/MM/yyyy")
                    End If

                    ' The WHERE clause matches on consumer, unit, zona, livro, conta, month/year
                    ' and bill number, and only where sit is 'R'. Quotes inside text values are
                    ' doubled.
                    lstrSql = ""
                    lstrSql = lstrSql & "UPDATE `concorte` "
                    lstrSql = lstrSql & "   SET `grafica` = 1 "
                    lstrSql = lstrSql & " WHERE `cons_id` = " & lintCons_id & " " & vbCrLf
                    lstrSql = lstrSql & "   AND `unid_id` = " & lintUnid_id & " " & vbCrLf
                    lstrSql = lstrSql & "   AND `zona`    = '" & Replace(lstrZona, "'", "''") & "' " & vbCrLf
                    lstrSql = lstrSql & "   AND `livro`   = '" & Replace(lstrLivro, "'", "''") & "' " & vbCrLf
                    lstrSql = lstrSql & "   AND `conta`   = '" & Replace(lstrConta, "'", "''") & "' " & vbCrLf
                    lstrSql = lstrSql & "   AND `sit`     = 'R' " & vbCrLf
                    lstrSql = lstrSql & "   AND `mesano`  = '" & Replace(lstrMesAno, "'", "''") & "' "
                    lstrSql = lstrSql & "   AND `numnf`   = " & ldblNumnf
                    lent1.QUERY_NAME = lstrSql
                    lrepo1.Execute(lent1)

                    BarraProgresso(ProgressBarReaviso, lblPercReaviso, lblInfoReaviso, 1, 0, " Atualização Reaviso ")

                Next

                ' The commit runs only after every update has succeeded. A MySql.Data failure
                ' partway through rolls back all of them together.
                lent1.QUERY_NAME = "COMMIT"
                lrepo1.Execute(lent1)

                lblInfoReaviso.Text = lblInfoReaviso.Text & " *** Finalizado *** "
                lblInfoReaviso.Refresh()

                Cursor = Cursors.Default

            End If

        Catch ex As Exception
            If UCase(Err.Source) = "MYSQL.DATA" Then
                lent1.QUERY_NAME = "ROLLBACK"
                lrepo1.Execute(lent1)
            End If

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AtualizaReavisos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Leaves Aux_fatabe_grafica empty before each run, so FaturasEmAbertos never sees rows from an
    ''' earlier run. Because unid_id is the primary key, only one row per unit can be stored. This
    ''' must run before FaturasEmAbertos.
    ''' </summary>
    Private Sub CriaTabAuxFatAbertas()

        Dim lstrSql As String
        Dim lent3 As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim lrepo3 As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try
            lstrSql = ""
            lstrSql = "DROP TABLE IF EXISTS `Aux_fatabe_grafica`"
            lent3.QUERY_NAME = lstrSql
            lrepo3.Execute(lent3)

            lstrSql = ""
            lstrSql = lstrSql & "CREATE TABLE `Aux_fatabe_grafica` ("
            lstrSql = lstrSql & " `unid_id` int(11) DEFAULT 0, "
            lstrSql = lstrSql & " `qtde` int(11) DEFAULT 0, "
            lstrSql = lstrSql & " `valor` double(14,2) DEFAULT 0, "
            lstrSql = lstrSql & " PRIMARY KEY (`unid_id`));"
            lent3.QUERY_NAME = lstrSql
            lrepo3.Execute(lent3)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CriaTabAuxFatAbertas", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Fills Aux_fatabe_grafica with the number and total value of open, overdue group B bills for
    ''' each unit. Only units with group B rows in istrTabela for the month chosen in dtpMesAno are
    ''' included. Returns True only when rows were found and committed; an empty result or a caught
    ''' exception returns False.
    ''' </summary>
    Private Function FaturasEmAbertos() As Boolean

        Dim lstrSql, lstrFiltUsuario, lstrMontaZona, lstrMontaGrupo As String
        Dim lintUnid_id, lintQtde As Integer
        Dim lblnOk As Boolean
        Dim lintContaReg As Short
        Dim lstrValues As String
        Dim ldblValor As Double
        Dim ldtaHoje As Date
        '
        Dim lent3 As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim lrepo3 As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim lrs As DataTable
        Dim lent4 As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim lrepo4 As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try
            Cursor = Cursors.WaitCursor

            lblnOk = False

            ' MontaFiltros fills the three filter strings by reference. Each one that is not empty
            ' is appended inside the EXISTS subquery.
            MontaFiltros(lstrFiltUsuario, lstrMontaZona, lstrMontaGrupo)

            lblInfoFatAbe.Text = " Buscando as faturas em aberto, aguarde..."
            lblInfoFatAbe.Refresh()

            ' Today's date is an exclusive upper bound on datavenc, so a bill due today is not
            ' counted.
            ldtaHoje = VB6.Support.Format(Date.Now, "dd/mm/yyyy")

            lstrSql = ""
            lstrSql = lstrSql & " SELECT `nh`.`unid_id`, `nh`.`cons_id`, `nh`.`grupo`, SUM(`nh`.`valortot`) `valor`, COUNT(*) `qtde` " & vbCrLf
            lstrSql = lstrSql & "   FROM `nf` `nh` USE INDEX(`keycons`, `keyunid`, `keygrupo`, `keyflgst`, `keymesanoref`, `keyrotaquatro`) " & vbCrLf
            ' A blank flgst combined with a due date before today is what counts a bill as open
            ' and overdue.
            lstrSql = lstrSql & "  WHERE `nh`.`flgst` = '' " & vbCrLf
            lstrSql = lstrSql & "    AND `nh`.`grupo` = 'B' "
            lstrSql = lstrSql & "    AND `nh`.`datavenc` < '" & VB6.Support.Format(ldtaHoje, "yyyy-MM-dd") & "'"

            ' Each unchecked box excludes bills of that kind; a checked box lets them through.
            If chkEnviarGeracaoDistribuida.Checked = False Then
                lstrSql = lstrSql & "    AND `nh`.`micro_geracao` = 0 AND `nh`.`micro_geracao_distribuida` = 0 " & vbCrLf
            End If
            If chkEnviarIrrigante.Checked = False Then
                lstrSql = lstrSql & "    AND `nh`.`irrigacao_aquicultura` = 0 " & vbCrLf
            End If
            If chkEviarTarifaBranca.Checked = False Then
                lstrSql = lstrSql & "    AND `nh`.`tarifa_branca` = 0 " & vbCrLf
            End If
            ' EXISTS ties each bill to an istrTabela row for the same consumer and unit in the
            ' selected month. The month is formatted as yyyyMM and compared as a number.
            lstrSql = lstrSql & "    AND EXISTS(SELECT * " & vbCrLf
            lstrSql = lstrSql & "                 FROM " & istrTabela & " `ft` " & vbCrLf
            lstrSql = lstrSql & "                WHERE `ft`.mesano_ref = " & VB6.Support.Format(dtpMesAno.Value, "yyyyMM") & " " & vbCrLf
            lstrSql = lstrSql & "                  AND `ft`.`cons_id` = `nh`.`cons_id` " & vbCrLf
            lstrSql = lstrSql & "                  AND `ft`.`unid_id` = `nh`.`unid_id` " & vbCrLf
            lstrSql = lstrSql & "                  AND `ft`.`grupo` = 'B' " & vbCrLf

            If lstrFiltUsuario <> "" Then
                lstrSql = lstrSql & "                 " & lstrFiltUsuario & vbCrLf
            End If

            If lstrMontaZona <> "" Then
                lstrSql = lstrSql & "                 " & lstrMontaZona & vbCrLf
            End If

            If lstrMontaGrupo <> "" Then
                lstrSql = lstrSql & "                 " & lstrMontaGrupo & vbCrLf
            End If

            ' The class filter is applied to the subquery's ft alias, not to the bills themselves.
            lstrSql = lstrSql & MontaFiltroClasse("ft")

            lstrSql = lstrSql & "                  LIMIT 0, 1) "
            ' Grouping by unid_id gives one row per unit, which matches the primary key of
            ' Aux_fatabe_grafica.
            lstrSql = lstrSql & " GROUP BY `nh`.`unid_id` "

            lent3.QUERY_NAME = lstrSql
            lrs = lrepo3.Consultar(lent3)

            If lrs.Rows.Count > 0 Then
                BarraProgresso(ProgressBarFatAbe, lblPercFatAbe, lblInfoFatAbe, 0, lrs.Rows.Count, " Fat.Abertas ")
                lintContaReg = 0

                lent4.QUERY_NAME = "START TRANSACTION"
                lrepo4.Execute(lent4)

                ' Insert prefix; the accumulated value tuples are appended to it when the
                ' statement is sent.
                lstrSql = "INSERT INTO `Aux_fatabe_grafica` (`unid_id`, `qtde`, `valor`) VALUES "

                For Each row As DataRow In lrs.Rows

                    lintUnid_id = IIf(IsDBNull(row("unid_id")), 0, row("unid_id"))
                    ldblValor = IIf(IsDBNull(row("valor")), 0, row("valor"))
                    lintQtde = IIf(IsDBNull(row("qtde")), 0, row("qtde"))

                    lstrValues = lstrValues & "("
                    lstrValues = lstrValues & lintUnid_id & ", "
                    lstrValues = lstrValues & lintQtde & ", "
                    ' valor is turned into text using the current culture. Replacing the comma
                    ' with a dot keeps a value such as 1234,5 valid in SQL as 1234.5.
                    lstrValues = lstrValues & Replace(ldblValor, ",", ".") & " "
                    lstrValues = lstrValues & ")"

                    BarraProgresso(ProgressBarFatAbe, lblPercFatAbe, lblInfoFatAbe, 1, 0, " Fat.Abertas ")

                    If lintContaReg >= 300 Then
                        lent4.QUERY_NAME = lstrSql & lstrValues
                        lrepo4.Execute(lent4)
                        lstrValues = ""
                        lintContaReg = 0
                    Else
                        lstrValues = lstrValues & "," & vbCrLf
                    End If

                Next

                If lstrValues <> "" Then
                    ' This strips the trailing comma and CRLF before the remaining tuples are
                    ' sent.
                    lstrValues = Mid(lstrValues, 1, Len(lstrValues) - 3)
                    lent4.QUERY_NAME = lstrSql & lstrValues
                    lrepo4.Execute(lent4)
                End If

                lent4.QUERY_NAME = "COMMIT"
                lrepo4.Execute(lent4)

                lblInfoFatAbe.Text = lblInfoFatAbe.Text & " *** Finalizado *** "
                lblInfoFatAbe.Refresh()

                lblnOk = True

                FaturasEmAbertos = lblnOk

                ' Para dar tempo de mensagem de barra de progresso "Finalizado" ficar visível
                Application.DoEvents()

                Cursor = Cursors.Default

            End If

        Catch ex As Exception
            If UCase(Err.Source) = "MYSQL.DATA" Then
                lent4.QUERY_NAME = "ROLLBACK"
                lrepo4.Execute(lent4)
            End If

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FaturasEmAbertos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Sets istrCaminho to the folder part of the text in txtArquivo. It reverses the text, drops
    ''' everything up to and including the first backslash, then reverses back, so
    ''' "C:\saida\arq.txt" becomes "C:\saida". If there is no backslash, InStr returns 0 and Mid
    ''' from position 1 keeps the whole text.
    ''' </summary>
    Private Sub txtArquivo_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        'retira o nome do arquivo

        istrCaminho = StrReverse(txtArquivo.Text)
        istrCaminho = Mid(istrCaminho, InStr(1, istrCaminho, "\") + 1)

        istrCaminho = StrReverse(istrCaminho)

    End Sub

    Private Sub AjustaDeclaracaoDebito()

    End Sub

End Class
