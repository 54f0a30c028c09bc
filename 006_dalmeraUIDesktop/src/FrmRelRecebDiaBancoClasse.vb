' Builds a payments report for a date range, grouped by payment day, bank and class. On load the
' form derives table names unique to the machine and login, then recreates three work tables. A
' print clears those tables first. RelatorioPaisagemMontaTabela_MG then reads the matching
' invoices with any reserve rows and writes one row per invoice to the main table, plus one row
' per classified service item to the _itens table. ImprimeResumoDiario reads the main table back
' grouped by date, bank and class and inserts each group into the _aux table, which lPrint copies
' into a DataSet for the report viewer. The steps share the table name, the flag bValidacao and
' the DataTable field dt, so they must run in that order; the tables are dropped when the form
' closes.
Option Explicit On
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports CrystalDecisions.CrystalReports.Engine
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' This form builds a temporary per-invoice table from the paid invoices in a range, collapses it
''' by day, bank and class into a per-session AUX table, and prints that table.
''' </summary>
Friend Class FrmRelRecebDiaBancoClasse
	''' <summary>
	''' Base name of the work tables, set in the Load handler; the _aux and _itens tables add a
	''' suffix to it, so every SQL statement in the form depends on it being set before any other
	''' handler runs.
	''' </summary>
	Dim istrTabela As String
	''' <summary>
	''' Layout strings handed to RelatorioPaisagemPadraoColunas before each build; istrCabTit is
	''' assigned the grouping caption only on a build that found rows.
	''' </summary>
	Dim istrCabecTotal, istrCabec, istrTamCol, istrBranco, istrTemp As String, istrNomClass, istrCondicao As Object, istrCabTit As String
	''' <summary>
	''' Set by RelatorioPaisagemMontaTabela_MG: True when the invoice query returned rows and the
	''' build finished, False when it found none or threw. cmdImprimir_Click reads it right after
	''' that call to choose between printing and the no-data message.
	''' </summary>
	Dim bValidacao As Boolean
	''' <summary>
	''' Twenty-two slots each, indexes 0 to 21; TotalResumoDiario reads indexes 1 to 21 only.
	''' </summary>
	Dim idblTotal(21), idblTotalAnt(21), idblTotalBancos(21), idblColuna(21) As Double
    ''' <summary>
    ''' This pair is used for reads through Consultar, and the Exec pair below for statements
    ''' through Execute. Each call sends whatever QUERY_NAME holds at that moment, so the property
    ''' is assigned right before every call.
    ''' </summary>
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    ''' <summary>
    ''' Kept apart from the pair above, so setting a statement here never overwrites a query text
    ''' prepared there.
    ''' </summary>
    Dim objExecAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    ''' <summary>
    ''' dt is shared: RelatorioPaisagemSelecionaNFs_MG, RelatorioPaisagemMontaTabela_MG,
    ''' ImprimeResumoDiario and ImprimeTotalResumoDiario all overwrite it with their latest query
    ''' result, so after calling another of them a method cannot expect dt to still hold its own
    ''' earlier rows.
    ''' </summary>
    Dim dt, dt1, dt2, dt3, dt4 As DataTable
    ''' <summary>
    ''' LImagem and the company strings below are passed to sDadosEmpresa in cmdImprimir_Click and
    ''' read in lPrint, where the image is copied onto every report row and the strings become
    ''' report parameters.
    ''' </summary>
    Dim LImagem() As Byte
    Dim sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa As String

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        ' Closing raises FormClosed, which drops the work tables.
        Me.Close()
    End Sub

    Private Sub FrmRelRecebDiaBancoClasse_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Try

            ' Asc gives the character code; Escape arrives as 27, the value of Keys.Escape, and
            ' Enter as 13.
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

            If KeyAscii = System.Windows.Forms.Keys.Escape Then
                Me.Close()
            ElseIf KeyAscii = 13 Then
                ' Enter is handed to TabEnter together with the code; whatever code is left
                ' afterwards is written back below.
                Call TabEnter(KeyAscii, eventArgs)
            End If

            ' Writing KeyAscii back lets TabEnter replace or cancel the key; a code of 0 also
            ' marks the event handled so the focused control does not act on it.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch excp As Exception
            ' In a Catch block Err.Description carries the caught exception's message; every
            ' handler in the form reports this way, naming its routine, and then returns normally
            ' to its caller.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: FrmRelRecebDiaBancoClasse_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FrmRelRecebDiaBancoClasse_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Anything but ASCII letters and digits is stripped so the name can be used unquoted
            ' as a table identifier. Example: computer "PC-07" and login "User.1" give
            ' "temp_recbtos_bancos_classePC07user1"; the login is lowercased before stripping,
            ' while the computer name keeps its case.
            Dim vNomeComputador As String = System.Text.RegularExpressions.Regex.Replace(My.Computer.Name, "[^a-zA-Z0-9]", "")
            ' This table is separate per machine and login, and so is the AUX table named from
            ' it.
            istrTabela = "temp_recbtos_bancos_classe" & vNomeComputador & System.Text.RegularExpressions.Regex.Replace(vUsuario.LOGIN.ToLower, "[^a-z0-9]", "")
            ' The formatted text is turned back into a Date on assignment; the change may also
            ' raise dtpIni_ValueChanged, which sets dtpFim the same way the next line does.
            dtpIni.Value = VB6.Format(Date.Now, "dd/mm/yyyy")
            ' The end date is the last day of the start month, built as day/month/year text and
            ' converted on assignment. Example: if UltimoDiaMes returns 30 for month 4 of year Y,
            ' the text is "30/4/Y".
            dtpFim.Value = UltimoDiaMes(Month(dtpIni.Value), Year(dtpIni.Value)) & "/" & Month(dtpIni.Value) & "/" & Year(dtpIni.Value)

            ' The tables are created once per form load; each print only deletes their rows.
            sCriaTabelaAuxiliar()
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: FrmRelRecebDiaBancoClasse_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Drops all three work tables by the names derived from istrTabela, so it relies on Load
    ''' having set that field.
    ''' </summary>
    Private Sub FrmRelRecebDiaBancoClasse_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' IF EXISTS keeps each drop from failing when a table is already gone, for example if
            ' creation failed on load.
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & istrTabela
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            ' The AUX table belongs to this session only.
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & istrTabela & "_aux"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & istrTabela & "_itens"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: FrmRelRecebDiaBancoClasse_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
	''' <summary>
	''' Runs a whole print in order: empty the work tables, check the dates, build the per-invoice
	''' rows, collapse them into _aux, then show the report.
	''' </summary>
	Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
        Try

            Dim vQuery As String = ""
            ' Rows from any earlier print are removed before the date check, so even a rejected
            ' range leaves all three tables empty.
            vQuery = "DELETE FROM " & istrTabela & "_aux"

            objExecAtualizaBancoDados.QUERY_NAME = vQuery
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            objExecAtualizaBancoDados.QUERY_NAME = "DELETE FROM " & istrTabela
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            objExecAtualizaBancoDados.QUERY_NAME = "DELETE FROM " & istrTabela & "_itens"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' A start after the end stops here, before the inputs are disabled or the cursor
            ' changes; equal dates pass.
            If DateTime.Compare(dtpIni.Value, dtpFim.Value) > 0 Then
                MsgBox("a data inicial está maior que a data final!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                dtpIni.Focus()
                Exit Sub
            End If

            ' The wait cursor stays until one of the two branches below finishes.
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor


            ' From here the inputs stay disabled until one of the branches below calls
            ' LigDes(True).
            LigDes(False)
            RelatorioPaisagemPadraoColunas(istrTamCol, istrCabec, istrTemp, istrBranco, istrNomClass, istrCondicao, 0, Nothing, Nothing, Nothing)
            ' The label is refreshed by hand because the whole build runs inside this click
            ' handler on the UI thread, so the form would not repaint on its own.
            lblInfo.Text = " limpando as tabelas auxiliares..."
            lblInfo.Refresh()

            '---------------------------------------------------------------------------------------------------------------
            '# 1 SELECIONA DADOS
            '---------------------------------------------------------------------------------------------------------------
            lblInfo.Text = " localizando as faturas do período informado..."
            lblInfo.Refresh()
            ' aintTipoRel 1 makes each row carry its real payment date (other values write
            ' '0000-00-00'), which ImprimeResumoDiario needs for its date filter and grouping. The
            ' checkbox switches the invoice query to reserve mode, and on return bValidacao tells
            ' whether any invoice was found.
            Call RelatorioPaisagemMontaTabela_MG(1, istrTabela, ProgressBar, lblInfo, lblPerc, dtpIni.Value, dtpFim.Value, chkReserva.CheckState = System.Windows.Forms.CheckState.Checked)

            '---------------------------------------------------------------------------------------------------------------
            '# 4 MONTA RELATORIO
            '---------------------------------------------------------------------------------------------------------------
            If bValidacao Then
                lblInfo.Text = " montando relatório..."
                lblInfo.Refresh()
                ' istrCabTit is only assigned on this path, where there is data.
                istrCabTit = "(dia/banco/classe)"
                ' Collapses the per-invoice table into the _aux table that lPrint reads, so it
                ' must run before lPrint; its own errors are shown but not passed back, and lPrint
                ' then prints whatever _aux holds.
                ImprimeResumoDiario()

                ' Company name, address and logo are fetched on every print into the form fields
                ' passed here; the last two arguments are empty strings.
                Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

                ' lPrint shows the viewer modally, so LigDes(True) runs only after the viewer is
                ' closed.
                lPrint("rptRelRecebimentoDiaBancoClasse")
                LigDes(True)
            Else
                ' Shown whenever bValidacao is False, which includes a build that stopped on an
                ' error after showing its own message.
                MsgBox("não existem recebimentos no intervalo selecionado!", MsgBoxStyle.Information, "Mensagem do Sistema")
                LigDes(True)
                dtpIni.Focus()
                lblInfo.Text = ""
                lblInfo.Refresh()
            End If

            Me.Cursor = System.Windows.Forms.Cursors.Default

        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmdImprimir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

	''' <summary>
	''' Reads the per-invoice table grouped by payment day, bank and class and inserts each group as
	''' one row into the _aux table that lPrint prints. Values are read by column name from the
	''' grouped result, so they depend on the names RelatorioPaisagemSelecionaDados gives to the
	''' columns of layout 5.
	''' </summary>
	Private Sub ImprimeResumoDiario()
		Dim dblvlrkWh, dblvlrkWhF, dblvlrBandeira, dblvlrICMS, dblvlrREAT, dblvlrTIP, dblvlrDIF_ELERBR, dblvlrECE, dblvlrICMS_ECE, dblvlrMULTA_ECE, dblvlrPIS, dblvlrCOFINS, dblvlrICMSPISCOF, dblvlrTAXADOS, dblvlrDIVERSOS, dblvlrCONVENIOS, dblvlrRETENCAO, dblvlrVKWH_DEV_P, dblvlrVKWH_DEV_FP, dblvlrVKWH_UTR_P, dblvlrVKWH_UTR_FP, dblvlrICMS_ST, dblvlrPIS_ST, dblvlrCOFINS_ST, dblvlrREVERSO, dblvlrREVERSOIMPORTE, dblvlrTOTAL As Double
		Dim datepag, datedat As Date
        Dim strBanco, strNmBanco, strClasses, strTA, strComando As String
		Dim intBanco, intNumNf As Double
        Try

			' RelatorioPaisagemSelecionaDados supplies the SELECT part for layout 5 over the
			' per-invoice table, with the name "BancoClasseDia"; the WHERE and GROUP BY are
			' appended here, so the text it returns has to end where a WHERE clause may follow.
			strComando = RelatorioPaisagemSelecionaDados(5, strComando, istrTabela, 0, "BancoClasseDia")

            ' DATAPAG was written as yyyy-MM-dd text, and text in that form sorts like the dates
            ' it names, so BETWEEN on the VARCHAR column keeps exactly the days in range, both
            ' ends included.
            strComando = strComando & " WHERE (`datapag` BETWEEN '" & VB6.Format(dtpIni.Value, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtpFim.Value, "yyyy-MM-dd") & "') "
            ' One result row per payment date, bank code, bank name and class; each becomes one
            ' _aux row.
            strComando = strComando & " GROUP BY `datapag` ASC, `banco` ASC, `nmbanco` ASC, `classes` ASC "
            objAtualizaBancoDados.QUERY_NAME = strComando
            ' The grouped rows replace whatever dt held, including the invoice rows left there by
            ' the build.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

			datedat = CDate("01/01/1950")

			strClasses = ""

			' With no grouped rows nothing is inserted, and lPrint later shows its no-records
			' message.
			If dt.Rows.Count > 0 Then

                ' The progress helper is first called with the row count, then once per row with a
                ' step of 1.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")
                For Each tDataRow As DataRow In dt.Rows
                    ' A null date becomes the text "1900-01-01" converted to a Date; the value is
                    ' later concatenated as a Date, so its text in _aux follows the current
                    ' culture's date format rather than yyyy-MM-dd.
                    datepag = IIf(IsDBNull(tDataRow.Item("datapag")) = True, "1900-01-01", tDataRow.Item("datapag"))
                    strNmBanco = Trim(IIf(IsDBNull(tDataRow.Item("nmbanco")) = True, "", tDataRow.Item("nmbanco")))
                    ' Trim returns text, which is converted back to a number on assignment using
                    ' the current culture.
                    intBanco = Trim(IIf(IsDBNull(tDataRow.Item("banco")) = True, 0, tDataRow.Item("banco")))
                    ' Mid from position 3 drops the first two characters of the grouped class,
                    ' e.g. "AB5201" becomes "5201"; the result is written to both CLASSE and TA.
                    strClasses = Mid(Trim(IIf(IsDBNull(tDataRow.Item("classes")) = True, "", tDataRow.Item("classes"))), 3)
                    ' Every amount below follows the same pattern: null becomes 0, otherwise the
                    ' grouped value is converted to Double.
                    dblvlrkWh = Trim(IIf(IsDBNull(tDataRow.Item("KWHF")) = True, 0, tDataRow.Item("KWHF")))
                    dblvlrkWhF = Trim(IIf(IsDBNull(tDataRow.Item("CONSUMO")) = True, 0, tDataRow.Item("CONSUMO")))
                    dblvlrBandeira = Trim(IIf(IsDBNull(tDataRow.Item("BANDEIRA")) = True, 0, tDataRow.Item("BANDEIRA")))
                    dblvlrICMS = Trim(IIf(IsDBNull(tDataRow.Item("ICMS")) = True, 0, tDataRow.Item("ICMS")))
                    dblvlrREAT = Trim(IIf(IsDBNull(tDataRow.Item("REATIVO")) = True, 0, tDataRow.Item("REATIVO")))
                    dblvlrTIP = Trim(IIf(IsDBNull(tDataRow.Item("TIP")) = True, 0, tDataRow.Item("TIP")))
                    dblvlrDIF_ELERBR = Trim(IIf(IsDBNull(tDataRow.Item("ELETROBRAS")) = True, 0, tDataRow.Item("ELETROBRAS")))
                    dblvlrECE = Trim(IIf(IsDBNull(tDataRow.Item("ECE")) = True, 0, tDataRow.Item("ECE")))
                    dblvlrPIS = Trim(IIf(IsDBNull(tDataRow.Item("PIS")) = True, 0, tDataRow.Item("PIS")))
                    dblvlrCOFINS = Trim(IIf(IsDBNull(tDataRow.Item("COFINS")) = True, 0, tDataRow.Item("COFINS")))
                    dblvlrICMSPISCOF = Trim(IIf(IsDBNull(tDataRow.Item("KWHF")) = True, 0, tDataRow.Item("KWHF")))
                    dblvlrTAXADOS = Trim(IIf(IsDBNull(tDataRow.Item("TAXADOS")) = True, 0, tDataRow.Item("TAXADOS")))
                    dblvlrDIVERSOS = Trim(IIf(IsDBNull(tDataRow.Item("DIVERSOS")) = True, 0, tDataRow.Item("DIVERSOS")))
                    dblvlrCONVENIOS = Trim(IIf(IsDBNull(tDataRow.Item("CONVENIOS")) = True, 0, tDataRow.Item("CONVENIOS")))
                    dblvlrRETENCAO = Trim(IIf(IsDBNull(tDataRow.Item("RETENCAO")) = True, 0, tDataRow.Item("RETENCAO")))
                    ' These six columns have no source in the grouped query and are written as 0
                    ' for every _aux row.
                    dblvlrVKWH_DEV_P = 0
                    dblvlrVKWH_DEV_FP = 0
                    dblvlrVKWH_UTR_P = 0
                    dblvlrVKWH_UTR_FP = 0
                    dblvlrICMS_ECE = 0
                    dblvlrMULTA_ECE = 0
                    strTA = 0
                    dblvlrICMS_ST = Trim(IIf(IsDBNull(tDataRow.Item("ICMS_ST")) = True, 0, tDataRow.Item("ICMS_ST")))
                    dblvlrPIS_ST = Trim(IIf(IsDBNull(tDataRow.Item("PIS_ST")) = True, 0, tDataRow.Item("PIS_ST")))
                    dblvlrCOFINS_ST = Trim(IIf(IsDBNull(tDataRow.Item("COFINS_ST")) = True, 0, tDataRow.Item("COFINS_ST")))
                    dblvlrREVERSO = Trim(IIf(IsDBNull(tDataRow.Item("REVERSO")) = True, 0, tDataRow.Item("REVERSO")))
                    dblvlrREVERSOIMPORTE = Trim(IIf(IsDBNull(tDataRow.Item("IMPORTE")) = True, 0, tDataRow.Item("IMPORTE")))
                    dblvlrTOTAL = Trim(IIf(IsDBNull(tDataRow.Item("TOTAL")) = True, 0, tDataRow.Item("TOTAL")))
                    intNumNf = Trim(IIf(IsDBNull(tDataRow.Item("NCONS")) = True, 0, tDataRow.Item("NCONS")))

                    ' Each value is quoted and concatenated into the statement; only the bank name
                    ' has its single quotes doubled, so a quote inside a name is stored as one
                    ' quote instead of ending the string.
                    strComando = "INSERT INTO " & istrTabela & "_aux SET "
                    strComando = strComando & "NCONS = '" & intNumNf & "' ,"
                    ' TIPO receives the payment date here, while in the per-invoice table TIPO
                    ' holds the 1 or 2 reserve flag.
                    strComando = strComando & "TIPO = '" & datepag & "' ,"
                    strComando = strComando & "DATAPAG = '" & datepag & "',"
                    strComando = strComando & "CLASSE = '" & strClasses & "',"
                    strComando = strComando & "TA = '" & strClasses & "',"
                    strComando = strComando & "BANCO = '" & intBanco & "',"
                    strComando = strComando & "NMBANCO = '" & Replace(strNmBanco, "'", "''") & "',"
                    strComando = strComando & "KWH_FAT = '" & dblvlrkWh & "',"
                    strComando = strComando & "CONSUMO = '" & dblvlrkWhF & "',"
                    strComando = strComando & "BANDEIRA = '" & dblvlrBandeira & "',"
                    strComando = strComando & "ICMS = '" & dblvlrICMS & "',"
                    strComando = strComando & "REATIVO = '" & dblvlrREAT & "',"
                    strComando = strComando & "TIP = '" & dblvlrTIP & "',"
                    strComando = strComando & "DIF_ELERBR = '" & dblvlrDIF_ELERBR & "' ,"
                    strComando = strComando & "ECE = '" & dblvlrECE & "',"
                    strComando = strComando & "ICMS_ECE = '" & dblvlrICMS_ECE & "',"
                    strComando = strComando & "MULTA_ECE = '" & dblvlrMULTA_ECE & "',"
                    strComando = strComando & "PIS = '" & dblvlrPIS & "',"
                    strComando = strComando & "COFINS = '" & dblvlrCOFINS & "',"
                    strComando = strComando & "ICMSPISCOF = '" & dblvlrICMSPISCOF & "',"
                    strComando = strComando & "TAXADOS = '" & dblvlrTAXADOS & "',"
                    strComando = strComando & "DIVERSOS = '" & dblvlrDIVERSOS & "',"
                    strComando = strComando & "CONVENIOS = '" & dblvlrCONVENIOS & "',"
                    strComando = strComando & "RETENCAO = '" & dblvlrRETENCAO & "',"
                    strComando = strComando & "VKWH_DEV_P = '" & dblvlrVKWH_DEV_P & "',"
                    strComando = strComando & "VKWH_DEV_FP = '" & dblvlrVKWH_DEV_FP & "' ,"
                    strComando = strComando & "VKWH_UTR_P = '" & dblvlrVKWH_UTR_P & "',"
                    strComando = strComando & "VKWH_UTR_FP = '" & dblvlrVKWH_UTR_FP & "',"
                    strComando = strComando & "ICMS_ST = '" & dblvlrICMS_ST & "',"
                    strComando = strComando & "PIS_ST = '" & dblvlrPIS_ST & "',"
                    strComando = strComando & "COFINS_ST = '" & dblvlrCOFINS_ST & "',"
                    strComando = strComando & "REVERSO = '" & dblvlrREVERSO & "',"
                    strComando = strComando & "REVERSOIMPORTE = '" & dblvlrREVERSOIMPORTE & "',"
                    ' TOTAL is the last assignment, so it has no trailing comma.
                    strComando = strComando & "TOTAL = '" & dblvlrTOTAL & "'"
                    objExecAtualizaBancoDados.QUERY_NAME = strComando
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    ' The progress step is taken after each insert.
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next

            End If
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: ImprimeResumoDiario", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a query over the per-invoice table grouped by bank code and name for the selected
    ''' range, with an empty layout name, and leaves the result in the field dt. No return value is
    ''' assigned, so a caller receives Nothing.
    ''' </summary>
    Private Function ImprimeTotalResumoDiario()
        Try

            Dim strComando As String

            ' strComando has no value yet when passed, so the helper's result is the whole query
            ' text.
            strComando = RelatorioPaisagemSelecionaDados(5, strComando, istrTabela, 0, "")

            strComando = strComando & " WHERE (`datapag` BETWEEN '" & VB6.Format(dtpIni.Value, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtpFim.Value, "yyyy-MM-dd") & "') "
            ' Grouping by bank alone collapses every day and class into one row per bank.
            strComando = strComando & " GROUP BY `banco` ASC, `nmbanco` ASC "

            objAtualizaBancoDados.QUERY_NAME = strComando
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: ImprimeTotalResumoDiario", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
	''' <summary>
	''' Works only when astrTemp is non-empty; it then replaces the three strings with one line each
	''' of pipe-separated totals from idblTotal, idblTotalAnt and idblTotalBancos.
	''' </summary>
	Private Sub TotalResumoDiario(ByRef astrTemp As String, ByRef astrTempTotalAnt As String, ByRef astrTempTotalBancos As String)
		Dim i As Integer
		Dim strFormat As String
		Try

			' An empty astrTemp means there is no line to close, so the totals are kept for a
			' later call.
			If Len(astrTemp) > 0 Then
				' &&* Constroi linhas com os totais das colunas ==============================================================================
				astrTemp = ""
				astrTempTotalAnt = ""
				astrTempTotalBancos = ""
				' Index 0 is never read; UBound is 21, so i runs from 1 to 21.
				For i = 1 To UBound(idblTotal, 1)
					' Index 1 is printed with no decimals, every other index with two, using the
					' current culture's separators.
					If (i = 1) Then
						strFormat = "#,##0"
					Else
						strFormat = "#,##0.00"
					End If
					' Indexes 1 to 17 and 21 give one field each, and 21, the last field, gets no
					' trailing pipe. Indexes 18 to 20 are merged into one field written at 18,
					' while 19 and 20 write nothing, so each line has 19 fields. Example: 1, 2.5
					' and 0.25 in slots 18 to 20 print as the single field 3.75.
					If ((i >= 1) And (i <= 17)) Or (i = 21) Then

						astrTemp = astrTemp & VB6.Format(idblTotal(i), strFormat) & IIf(i < 21, "|", "")
						astrTempTotalAnt = astrTempTotalAnt & VB6.Format(idblTotalAnt(i), strFormat) & IIf(i < 21, "|", "")
						astrTempTotalBancos = astrTempTotalBancos & VB6.Format(idblTotalBancos(i), strFormat) & IIf(i < 21, "|", "")
					ElseIf i = 18 Then
						astrTemp = astrTemp & VB6.Format(idblTotal(18) + idblTotal(19) + idblTotal(20), strFormat) & "|"
						astrTempTotalAnt = astrTempTotalAnt & VB6.Format(idblTotalAnt(18) + idblTotalAnt(19) + idblTotalAnt(20), strFormat) & "|"
						astrTempTotalBancos = astrTempTotalBancos & VB6.Format(idblTotalBancos(18) + idblTotalBancos(19) + idblTotalBancos(20), strFormat) & "|"
					End If
				Next i

				' zera os totais
				For i = 1 To UBound(idblTotal, 1)
					' Only the running totals in idblTotal are reset; idblTotalAnt and
					' idblTotalBancos keep accumulating across calls.
					idblTotal(i) = 0
				Next i

			End If

		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: TotalResumoDiario", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Enables or disables the date pickers, the reserve checkbox and both buttons together.
	''' Disabling cmdFechar as well keeps the close button from running FormClosed's drops while the
	''' tables are being filled.
	''' </summary>
	Private Sub LigDes(ByVal ablnMode As Boolean)
		Try

			dtpIni.Enabled = ablnMode
			dtpFim.Enabled = ablnMode
			cmdImprimir.Enabled = ablnMode
			cmdFechar.Enabled = ablnMode
			chkReserva.Enabled = ablnMode
		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
    End Sub

    Private Sub dtpIni_ValueChanged(sender As Object, e As EventArgs) Handles dtpIni.ValueChanged
        ' Every change of the start date resets the end date to the last day of that month, so the
        ' start has to be picked first; an end date chosen before it is overwritten.
        dtpFim.Value = UltimoDiaMes(Month(dtpIni.Value), Year(dtpIni.Value)) & "/" & Month(dtpIni.Value) & "/" & Year(dtpIni.Value)
    End Sub

    ''' <summary>
    ''' Copies every _aux row into a DataTable of text columns plus the logo bytes, wraps it in a
    ''' DataSet and hands it to the typed report, then shows it modally in frmViewRelatorios. Only
    ''' the name "rptRelRecebimentoDiaBancoClasse" is handled; any other name just resets the
    ''' cursor.
    ''' </summary>
    Private Sub lPrint(vNomeRPT As String)

        Dim dt1 As DataTable
        Dim dc1 As DataColumn
        Dim ds1 As DataSet
        Dim strQuery As String
        Dim objEmpresa As New entidadeEmpresa
        Dim repositorioEmpresa As New repositorioEmpresa

        Try
            Dim rptRel As New ReportDocument
            If vNomeRPT = "rptRelRecebimentoDiaBancoClasse" Then


                ' Columns are added in the same order as the Rows.Add arguments below, which are
                ' matched by position, so both lists must change together.
                dt1 = New DataTable
                dt1.Columns.Add("TIPO", GetType(String))
                dt1.Columns.Add("DATAPAG", GetType(String))
                dt1.Columns.Add("CLASSE", GetType(String))
                dt1.Columns.Add("TA", GetType(String))
                dt1.Columns.Add("BANCO", GetType(String))
                dt1.Columns.Add("NMBANCO", GetType(String))
                dt1.Columns.Add("KWH_FAT", GetType(String))
                dt1.Columns.Add("CONSUMO", GetType(String))
                dt1.Columns.Add("BANDEIRA", GetType(String))
                dt1.Columns.Add("ICMS", GetType(String))
                dt1.Columns.Add("REATIVO", GetType(String))
                dt1.Columns.Add("TIP", GetType(String))
                dt1.Columns.Add("DIF_ELERBR", GetType(String))
                dt1.Columns.Add("ECE", GetType(String))
                dt1.Columns.Add("ICMS_ECE", GetType(String))
                dt1.Columns.Add("MULTA_ECE", GetType(String))
                dt1.Columns.Add("PIS", GetType(String))
                dt1.Columns.Add("COFINS", GetType(String))
                dt1.Columns.Add("ICMSPISCOF", GetType(String))
                dt1.Columns.Add("TAXADOS", GetType(String))
                dt1.Columns.Add("DIVERSOS", GetType(String))
                dt1.Columns.Add("CONVENIOS", GetType(String))
                dt1.Columns.Add("RETENCAO", GetType(String))
                dt1.Columns.Add("VKWH_DEV_P", GetType(String))
                dt1.Columns.Add("VKWH_DEV_FP", GetType(String))
                dt1.Columns.Add("VKWH_UTR_P", GetType(String))
                dt1.Columns.Add("VKWH_UTR_FP", GetType(String))
                dt1.Columns.Add("ICMS_ST", GetType(String))
                dt1.Columns.Add("PIS_ST", GetType(String))
                dt1.Columns.Add("COFINS_ST", GetType(String))
                dt1.Columns.Add("REVERSO", GetType(String))
                dt1.Columns.Add("REVERSOIMPORTE", GetType(String))
                dt1.Columns.Add("TOTAL", GetType(String))
                dt1.Columns.Add("NCONS", GetType(String))
                ' IMAGEM holds the company logo bytes, repeated on every row.
                dt1.Columns.Add("IMAGEM", GetType(Byte()))

                ds1 = New DataSet

                strQuery = ""
                strQuery = "SELECT * FROM " & istrTabela & "_aux "

                objAtualizaBancoDados.QUERY_NAME = strQuery
                ' Read through the Consultar pair; _aux was filled by ImprimeResumoDiario earlier
                ' in the same print.
                Dim dtAux As DataTable = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


                ' Rows are copied only when _aux has any; otherwise the count check below reports
                ' that there are no records.
                If dtAux.Rows.Count > 0 Then
                    For Each row As DataRow In dtAux.Rows


                        ' Values are read by column name from _aux, where NCONS comes first, but
                        ' placed by position into dt1, where NCONS is second to last.
                        dt1.Rows.Add(row("TIPO"),
                                    row("DATAPAG"),
                                    row("CLASSE"),
                                    row("TA"),
                                    row("BANCO"),
                                    row("NMBANCO"),
                                    row("KWH_FAT"),
                                    row("CONSUMO"),
                                    row("BANDEIRA"),
                                    row("ICMS"),
                                    row("REATIVO"),
                                    row("TIP"),
                                    row("DIF_ELERBR"),
                                    row("ECE"),
                                    row("ICMS_ECE"),
                                    row("MULTA_ECE"),
                                    row("PIS"),
                                    row("COFINS"),
                                    row("ICMSPISCOF"),
                                    row("TAXADOS"),
                                    row("DIVERSOS"),
                                    row("CONVENIOS"),
                                    row("RETENCAO"),
                                    row("VKWH_DEV_P"),
                                    row("VKWH_DEV_FP"),
                                    row("VKWH_UTR_P"),
                                    row("VKWH_UTR_FP"),
                                    row("ICMS_ST"),
                                    row("PIS_ST"),
                                    row("COFINS_ST"),
                                    row("REVERSO"),
                                    row("REVERSOIMPORTE"),
                                    row("TOTAL"),
                                    row("NCONS"),
                                    LImagem)

                    Next
                End If

                ds1.Tables.Add(dt1)
                ' SetDataSource matches the DataSet's tables to the report's tables by name, so
                ' this name has to stay as the report expects.
                ds1.Tables(0).TableName = "REL_RECEBIMENTO_DIA_BANCO_CLASSE"

                ' With no rows the method leaves before the report is created, and the viewer is
                ' not opened.
                If ds1.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The ReportDocument created at the top is replaced here by the typed report
                ' class.
                rptRel = New rptRelRecebimentoDiaBancoClasse

                rptRel.SetDataSource(ds1)
                ' The company fields filled by sDadosEmpresa become report parameters; each name
                ' must match a parameter defined in the report.
                rptRel.SetParameterValue("nomeempresa", sNomeEmpresa)
                rptRel.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rptRel.SetParameterValue("cepempresa", sCepEmpresa)
                rptRel.SetParameterValue("ufempresa", sUFempresa)
                rptRel.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rptRel.SetParameterValue("bairroempresa", sBairroEmpresa)
                rptRel.SetParameterValue("foneempresa", sFoneEmpresa)
                rptRel.SetParameterValue("websiteempresa", sWebEmpresa)
                ' The period caption uses the pickers' default Date-to-text conversion.
                rptRel.SetParameterValue("NomeRel", "Período de: " & dtpIni.Value & " Até: " & dtpFim.Value)
                frmViewRelatorios.rpt = rptRel
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório de Baixa Renda"
                ' ShowDialog blocks until the viewer is closed.
                frmViewRelatorios.ShowDialog()

            End If
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Drops and recreates the three work tables. The main table's 33 columns must keep their
    ''' order, because RelatorioPaisagemMontaTabela_MG inserts by position without a column list.
    ''' _aux starts with NCONS and is filled by column name. _itens holds one row per classified
    ''' service item. Every column is VARCHAR, so amounts are stored as text.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        Dim strComandoSQL As String


        Try
            '*# Cria tabela auxiliar ==
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & istrTabela
            ' Dropping first lets a repeated load on the same machine and login start from a fresh
            ' table instead of failing on an existing name.
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strComandoSQL = ""
            strComandoSQL = "create table " & istrTabela & "("
            ' TIPO receives the 1 or 2 reserve flag and DATAPAG the yyyy-MM-dd payment date.
            strComandoSQL = strComandoSQL & "TIPO VARCHAR(20),"
            strComandoSQL = strComandoSQL & "DATAPAG VARCHAR(20),"
            strComandoSQL = strComandoSQL & "CLASSE  VARCHAR(20),"
            strComandoSQL = strComandoSQL & "TA VARCHAR(20),"
            strComandoSQL = strComandoSQL & "BANCO VARCHAR(20),"
            ' NMBANCO allows 50 characters; the other columns allow 20.
            strComandoSQL = strComandoSQL & "NMBANCO VARCHAR(50),"
            strComandoSQL = strComandoSQL & "KWH_FAT VARCHAR(20),"
            strComandoSQL = strComandoSQL & "CONSUMO VARCHAR(20),"
            strComandoSQL = strComandoSQL & "BANDEIRA VARCHAR(20),"
            strComandoSQL = strComandoSQL & "ICMS VARCHAR(20),"
            strComandoSQL = strComandoSQL & "REATIVO VARCHAR(20),"
            strComandoSQL = strComandoSQL & "TIP VARCHAR(20),"
            strComandoSQL = strComandoSQL & "DIF_ELTRBR VARCHAR(20),"
            strComandoSQL = strComandoSQL & "ECE VARCHAR(20),"
            strComandoSQL = strComandoSQL & "ICMS_ECE VARCHAR(20),"
            strComandoSQL = strComandoSQL & "MULTA_ECE VARCHAR(20),"
            strComandoSQL = strComandoSQL & "PIS VARCHAR(20),"
            strComandoSQL = strComandoSQL & "COFINS VARCHAR(20),"
            strComandoSQL = strComandoSQL & "ICMSPISCOF VARCHAR(20),"
            strComandoSQL = strComandoSQL & "TAXADOS VARCHAR(20),"
            strComandoSQL = strComandoSQL & "DIVERSOS VARCHAR(20),"
            strComandoSQL = strComandoSQL & "CONVENIOS VARCHAR(20),"
            strComandoSQL = strComandoSQL & "RETENCAO VARCHAR(20),"
            strComandoSQL = strComandoSQL & "VKWH_DEV_P VARCHAR(20),"
            strComandoSQL = strComandoSQL & "VKWH_DEV_FP VARCHAR(20),"
            strComandoSQL = strComandoSQL & "VKWH_UTR_P VARCHAR(20),"
            strComandoSQL = strComandoSQL & "VKWH_UTR_FP VARCHAR(20),"
            strComandoSQL = strComandoSQL & "ICMS_ST VARCHAR(20),"
            strComandoSQL = strComandoSQL & "PIS_ST VARCHAR(20),"
            strComandoSQL = strComandoSQL & "COFINS_ST VARCHAR(20),"
            strComandoSQL = strComandoSQL & "REVERSO VARCHAR(20),"
            strComandoSQL = strComandoSQL & "REVERSOIMPORTE VARCHAR(20),"
            strComandoSQL = strComandoSQL & "TOTAL VARCHAR(20))"

            objExecAtualizaBancoDados.QUERY_NAME = strComandoSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            ' _aux is rebuilt the same way, dropped and then created.
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & istrTabela & "_aux"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strComandoSQL = ""
            strComandoSQL = "create table " & istrTabela & "_aux ("
            strComandoSQL = strComandoSQL & "NCONS VARCHAR(20),"
            strComandoSQL = strComandoSQL & "TIPO VARCHAR(20),"
            strComandoSQL = strComandoSQL & "DATAPAG VARCHAR(20),"
            strComandoSQL = strComandoSQL & "CLASSE  VARCHAR(20),"
            strComandoSQL = strComandoSQL & "TA VARCHAR(20),"
            strComandoSQL = strComandoSQL & "BANCO VARCHAR(20),"
            strComandoSQL = strComandoSQL & "NMBANCO VARCHAR(50),"
            strComandoSQL = strComandoSQL & "KWH_FAT VARCHAR(20),"
            strComandoSQL = strComandoSQL & "CONSUMO VARCHAR(20),"
            strComandoSQL = strComandoSQL & "BANDEIRA VARCHAR(20),"
            strComandoSQL = strComandoSQL & "ICMS VARCHAR(20),"
            strComandoSQL = strComandoSQL & "REATIVO VARCHAR(20),"
            strComandoSQL = strComandoSQL & "TIP VARCHAR(20),"
            strComandoSQL = strComandoSQL & "DIF_ELERBR VARCHAR(20),"
            strComandoSQL = strComandoSQL & "ECE VARCHAR(20),"
            strComandoSQL = strComandoSQL & "ICMS_ECE VARCHAR(20),"
            strComandoSQL = strComandoSQL & "MULTA_ECE VARCHAR(20),"
            strComandoSQL = strComandoSQL & "PIS VARCHAR(20),"
            strComandoSQL = strComandoSQL & "COFINS VARCHAR(20),"
            strComandoSQL = strComandoSQL & "ICMSPISCOF VARCHAR(20),"
            strComandoSQL = strComandoSQL & "TAXADOS VARCHAR(20),"
            strComandoSQL = strComandoSQL & "DIVERSOS VARCHAR(20),"
            strComandoSQL = strComandoSQL & "CONVENIOS VARCHAR(20),"
            strComandoSQL = strComandoSQL & "RETENCAO VARCHAR(20),"
            strComandoSQL = strComandoSQL & "VKWH_DEV_P VARCHAR(20),"
            strComandoSQL = strComandoSQL & "VKWH_DEV_FP VARCHAR(20),"
            strComandoSQL = strComandoSQL & "VKWH_UTR_P VARCHAR(20),"
            strComandoSQL = strComandoSQL & "VKWH_UTR_FP VARCHAR(20),"
            strComandoSQL = strComandoSQL & "ICMS_ST VARCHAR(20),"
            strComandoSQL = strComandoSQL & "PIS_ST VARCHAR(20),"
            strComandoSQL = strComandoSQL & "COFINS_ST VARCHAR(20),"
            strComandoSQL = strComandoSQL & "REVERSO VARCHAR(20),"
            strComandoSQL = strComandoSQL & "REVERSOIMPORTE VARCHAR(20),"
            strComandoSQL = strComandoSQL & "TOTAL VARCHAR(20))"

            objExecAtualizaBancoDados.QUERY_NAME = strComandoSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            '*# Cria tabela auxiliar ==

            '*# Cria tabela auxiliar itens ==
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & istrTabela & "_itens"
            ' _itens is rebuilt the same way.
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strComandoSQL = ""
            ' DATAPAG VARCHAR(10) is exactly the ten characters of a yyyy-MM-dd date; CODIGO holds
            ' the service code and VALOR its amount.
            strComandoSQL = "create table " & istrTabela & "_itens ("
            strComandoSQL = strComandoSQL & "TIPO VARCHAR(10),"
            strComandoSQL = strComandoSQL & "DATAPAG VARCHAR(10),"
            strComandoSQL = strComandoSQL & "CODIGO  VARCHAR(50),"
            strComandoSQL = strComandoSQL & "VALOR  VARCHAR(20))"

            objExecAtualizaBancoDados.QUERY_NAME = strComandoSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            '*# Cria tabela auxiliar itens ==
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: sCriaTabelaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same invoice query as RelatorioPaisagemMontaTabela_MG and returns True when it
    ''' finds any row, leaving the rows in the field dt. On an exception it shows the message and
    ''' returns False, the default of a Boolean function whose result was never set.
    ''' </summary>
    Public Function RelatorioPaisagemSelecionaNFs_MG(adteIni As Date, adteFim As Date, Optional ablnReserva As Boolean = False, Optional ablnSomenteMicroGeradoras As Boolean = False, Optional ablnSomenteMicroGeradorasSefaz As Boolean = False, Optional ablnSomenteMicroGeradorasNaoSefaz As Boolean = False) As Boolean
        Dim objNf As New entidadeNf
        Dim repositorioNf As New repositorioNf

        Try

            Dim vquery = ""

            vquery = ""

            vquery = vquery & "SELECT " & vbNewLine
            vquery = vquery & "       `nf`.`numnf`, " & vbNewLine
            vquery = vquery & "       `nf`.`mesano`, " & vbNewLine
            vquery = vquery & "       `nf`.`mesano_ref`, " & vbNewLine
            vquery = vquery & "       `nf`.`rota`, " & vbNewLine
            vquery = vquery & "       `nf`.`zona`, " & vbNewLine
            vquery = vquery & "       `nf`.`livro`, " & vbNewLine
            vquery = vquery & "       `nf`.`conta`, " & vbNewLine
            vquery = vquery & "       `nf`.`cons_id`, " & vbNewLine
            vquery = vquery & "       `nf`.`unid_id`, " & vbNewLine
            vquery = vquery & "       `nf`.`flgst`, " & vbNewLine
            vquery = vquery & "       `nf`.`datapag`, " & vbNewLine
            vquery = vquery & "       `nf`.`datavenc`, " & vbNewLine
            vquery = vquery & "       `nf`.`datast`, " & vbNewLine
            vquery = vquery & "       `nf`.`codclas`, " & vbNewLine
            vquery = vquery & "       `nf`.`ta`, " & vbNewLine
            vquery = vquery & "       `nf`.`grupo`, " & vbNewLine
            vquery = vquery & "       `nf`.`itensserv`, " & vbNewLine
            vquery = vquery & "       `nf`.`valorliq`, " & vbNewLine
            vquery = vquery & "       `nf`.`valortot`, " & vbNewLine
            vquery = vquery & "       `nf`.`banarrec`, " & vbNewLine
            vquery = vquery & "       `nf`.`micro_geracao_convenio_sefaz`, " & vbNewLine
            vquery = vquery & "       `reserva`.`numnf`   `reserva_numnf`, " & vbNewLine
            vquery = vquery & "       `reserva`.`mesano`  `reserva_mesano`, " & vbNewLine
            vquery = vquery & "       `reserva`.`datares` `reserva_datares`" & vbNewLine
            vquery = vquery & "  FROM (`nf` " & vbNewLine
            vquery = vquery & "        LEFT JOIN `reserva` " & vbNewLine
            ' The LEFT JOIN keeps every invoice; a reserve row is attached only when its numnf and
            ' mesano match and its datares is on or before the end date, otherwise the reserva_
            ' columns are null.
            vquery = vquery & "               ON((`reserva`.`numnf` = `nf`.`numnf` AND `reserva`.`mesano` = `nf`.`mesano` AND `reserva`.`datares` <= '" & Format(adteFim, "yyyy-MM-dd") & "')))" & vbNewLine
            ' Normal mode takes invoices with flgst 'P' paid within the range. Reserve mode takes
            ' invoices with flgst 'R' paid in range, or any other status whose joined reserve date
            ' is in range, which needs a joined reserve row.
            If Not ablnReserva Then
                vquery = vquery & "   WHERE (`nf`.`flgst` = 'P' AND `datapag` BETWEEN '" & Format(adteIni, "yyyy-MM-dd") & "' AND '" & Format(adteFim, "yyyy-MM-dd") & "') " & vbNewLine
            Else
                vquery = vquery & "   WHERE ((`nf`.`flgst` = 'R' AND `datapag` BETWEEN '" & Format(adteIni, "yyyy-MM-dd") & "' AND '" & Format(adteFim, "yyyy-MM-dd") & "') OR (`nf`.`flgst` <> 'R' AND `reserva`.`datares` BETWEEN '" & Format(adteIni, "yyyy-MM-dd") & "' AND '" & Format(adteFim, "yyyy-MM-dd") & "')) "
            End If
            ' The WHERE condition is wrapped in parentheses, so these ANDs filter both reserve
            ' branches. ablnSomenteMicroGeradorasSefaz wins over ablnSomenteMicroGeradorasNaoSefaz
            ' when both are True; with neither, both values of micro_geracao_convenio_sefaz pass.
            If ablnSomenteMicroGeradoras Then
                vquery = vquery & "   AND (`nf`.`micro_geracao` = 1 OR `nf`.`micro_geracao_distribuida` = 1) "
                If ablnSomenteMicroGeradorasSefaz Then
                    vquery = vquery & "  AND `nf`.`micro_geracao_convenio_sefaz`  = 1"
                ElseIf ablnSomenteMicroGeradorasNaoSefaz Then
                    vquery = vquery & "  AND `nf`.`micro_geracao_convenio_sefaz`  = 0"
                End If
            End If

            ' The result is left in the field dt for the caller.
            objAtualizaBancoDados.QUERY_NAME = vquery.ToString
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                RelatorioPaisagemSelecionaNFs_MG = True
            Else
                RelatorioPaisagemSelecionaNFs_MG = False
            End If

        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: RelatorioPaisagemSelecionaNFs_MG", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Reads the invoices for the range and derives 27 amounts from each invoice's item string. It
    ''' writes one row per invoice to astrTabela, in INSERTs of up to 300 rows, plus one _itens row
    ''' for every service item it classifies. It ends by setting bValidacao, which its caller reads.
    ''' </summary>
    Public Sub RelatorioPaisagemMontaTabela_MG(ByVal aintTipoRel As Integer,
                                                ByRef astrTabela As String, ByRef aProgressBar As System.Windows.Forms.ProgressBar, ByRef alblInfo As System.Windows.Forms.Label, ByRef alblPerc As System.Windows.Forms.Label,
                                                 adteIni As Date, adteFim As Date, Optional ablnReserva As Boolean = False,
                                                 Optional ablnSomenteMicroGeradoras As Boolean = False, Optional ablnSomenteMicroGeradorasSefaz As Boolean = False, Optional ablnSomenteMicroGeradorasNaoSefaz As Boolean = False,
                                                 Optional ablnPdd As Boolean = False,
                                                 Optional ByVal adblDiasRe As Double = 0, Optional ByVal adblDiasBx As Double = 0, Optional ByVal adblDiasRu As Double = 0, Optional ByVal adblDiasIn As Double = 0, Optional ByVal adblDiasCo As Double = 0, Optional ByVal adblDiasPP As Double = 0, Optional ByVal adblDiasIP As Double = 0, Optional ByVal adblDiasSP As Double = 0, Optional ByVal adblDiasCP As Double = 0,
                                                 Optional ByVal astrSituacao As String = "LDCI", Optional ByVal aintSomenteMicroGeradoras As Integer = 0)

        Dim strComando, strSqiSqc As String
        Dim lngNumInserts As Long
        Dim blnNota As Boolean
        Dim bytFlgLidoItens As Boolean
        Dim intReserva_NumNf As Integer
        Dim dblReserva_NumNf As Double
        Dim strItensServ As String
        Dim dblvlrkWh, dblvlrkWhF, dblvlrkWhComp, dblvlrECE, dblvlrICMS, dblvlrICMS_ECE, dblAuxVlrItem1, dblAuxVlrItem2, vl1, vl2, vl4 As Double
        Dim dblvlrREAT, dblvlrRETENCAO, dblvlrDIVERSOS, dblvlrCONVENIOS, dblvlrPIS_ST, dblvlrICMS_ST, dblvlrTOTAL As Double
        Dim dblvlrPIS_COFINS1, dblvlrPIS_COFINS2, dblvlrPIS_COFINS3, dblvlrPIS_COFINS4 As Double
        Dim dblvlrVKWH_UTR_P, dblvlrVKWH_UTR_FP, dblvlrACERTO As Double
        Dim dblVlrKwhAT_INJETADA_TE, dblVlrKwhAT_INJETADA_TUSD, dblVlrKwhAT_INJETADA, dblVlrKwhAT_COMPENSADO_TE, dblVlrKwhAT_COMPENSADO_TUSD, dblVlrKwhAT_COMPENSADO As Double
        Dim intNumNf As Double
        Dim strMesAno As String
        Dim intMesAno_Ref As Long
        Dim strZona2, strLivro2, strConta2 As String
        Dim intUnid_Id As Long
        Dim strCons_Id As String
        Dim datdat1, datDataSt, dtBaixa As Date
        Dim strCodClas, strTA, strFlgst, vBanarrec, vNmBanarrec, vlivre As String
        Dim intMicroGeracoesSefaz As Integer
        Dim dblValorTot As Double
        Dim datDatacad As Date

        Try

            alblInfo.Refresh()

            ' datDatacad is the fallback date for invoices with no datapag or datavenc.
            datDatacad = Date.Now

            ' lngNumInserts counts the rows in the INSERT being built in strComando; the same
            ' string first holds the SELECT text.
            lngNumInserts = 0
            blnNota = True

            '*# । Parametros de pesquisa ==============================================================================
            strComando = ""
            ' Same SELECT as RelatorioPaisagemSelecionaNFs_MG; both have to change together for
            ' their results to stay equal.
            strComando = strComando & "SELECT " & vbNewLine
            strComando = strComando & "       `nf`.`numnf`, " & vbNewLine
            strComando = strComando & "       `nf`.`mesano`, " & vbNewLine
            strComando = strComando & "       `nf`.`mesano_ref`, " & vbNewLine
            strComando = strComando & "       `nf`.`rota`, " & vbNewLine
            strComando = strComando & "       `nf`.`zona`, " & vbNewLine
            strComando = strComando & "       `nf`.`livro`, " & vbNewLine
            strComando = strComando & "       `nf`.`conta`, " & vbNewLine
            strComando = strComando & "       `nf`.`cons_id`, " & vbNewLine
            strComando = strComando & "       `nf`.`unid_id`, " & vbNewLine
            strComando = strComando & "       `nf`.`flgst`, " & vbNewLine
            strComando = strComando & "       `nf`.`datapag`, " & vbNewLine
            strComando = strComando & "       `nf`.`datavenc`, " & vbNewLine
            strComando = strComando & "       `nf`.`datast`, " & vbNewLine
            strComando = strComando & "       `nf`.`codclas`, " & vbNewLine
            strComando = strComando & "       `nf`.`ta`, " & vbNewLine
            strComando = strComando & "       `nf`.`grupo`, " & vbNewLine
            strComando = strComando & "       `nf`.`itensserv`, " & vbNewLine
            strComando = strComando & "       `nf`.`valorliq`, " & vbNewLine
            strComando = strComando & "       `nf`.`valortot`, " & vbNewLine
            strComando = strComando & "       `nf`.`banarrec`, " & vbNewLine
            strComando = strComando & "       `nf`.`micro_geracao_convenio_sefaz`, " & vbNewLine
            strComando = strComando & "       `reserva`.`numnf`   `reserva_numnf`, " & vbNewLine
            strComando = strComando & "       `reserva`.`mesano`  `reserva_mesano`, " & vbNewLine
            strComando = strComando & "       `reserva`.`datares` `reserva_datares`" & vbNewLine
            strComando = strComando & "  FROM (`nf` " & vbNewLine
            strComando = strComando & "        LEFT JOIN `reserva` " & vbNewLine
            ' Dates are written as yyyy-MM-dd text; the end date bounds both the reserve join and
            ' the date filters.
            strComando = strComando & "               ON((`reserva`.`numnf` = `nf`.`numnf` AND `reserva`.`mesano` = `nf`.`mesano` AND `reserva`.`datares` <= '" & Format(adteFim, "yyyy-MM-dd") & "')))" & vbNewLine
            If Not ablnReserva Then
                strComando = strComando & "   WHERE (`nf`.`flgst` = 'P' AND `datapag` BETWEEN '" & Format(adteIni, "yyyy-MM-dd") & "' AND '" & Format(adteFim, "yyyy-MM-dd") & "') " & vbNewLine
            Else
                strComando = strComando & "   WHERE ((`nf`.`flgst` = 'R' AND `datapag` BETWEEN '" & Format(adteIni, "yyyy-MM-dd") & "' AND '" & Format(adteFim, "yyyy-MM-dd") & "') OR (`nf`.`flgst` <> 'R' AND `reserva`.`datares` BETWEEN '" & Format(adteIni, "yyyy-MM-dd") & "' AND '" & Format(adteFim, "yyyy-MM-dd") & "')) "
            End If
            If ablnSomenteMicroGeradoras Then
                strComando = strComando & "   AND (`nf`.`micro_geracao` = 1 OR `nf`.`micro_geracao_distribuida` = 1) "
                If ablnSomenteMicroGeradorasSefaz Then
                    strComando = strComando & "  AND `nf`.`micro_geracao_convenio_sefaz`  = 1"
                ElseIf ablnSomenteMicroGeradorasNaoSefaz Then
                    strComando = strComando & "  AND `nf`.`micro_geracao_convenio_sefaz`  = 0"
                End If
            End If
            objAtualizaBancoDados.QUERY_NAME = strComando.ToString
            ' The invoices are kept in the field dt and walked below.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                ' The progress bar is sized to the number of invoices.
                Call BarraProgresso(aProgressBar, alblPerc, alblInfo, 0, dt.Rows.Count, "")
                For Each tDataRow As DataRow In dt.Rows
                    intNumNf = Convert.ToDouble(IIf(IsDBNull(tDataRow.Item("numnf")) = True, 0, tDataRow.Item("numnf")))
                    strMesAno = Trim(IIf(IsDBNull(tDataRow.Item("mesano")) = True, "", tDataRow.Item("mesano")))
                    intMesAno_Ref = CLng(IIf(IsDBNull(tDataRow.Item("mesano_ref")) = True, 0, tDataRow.Item("mesano_ref")))
                    strZona2 = Trim(IIf(IsDBNull(tDataRow.Item("zona")) = True, "", tDataRow.Item("zona")))
                    strLivro2 = Trim(IIf(IsDBNull(tDataRow.Item("livro")) = True, "", tDataRow.Item("livro")))
                    strConta2 = Trim(IIf(IsDBNull(tDataRow.Item("conta")) = True, "", tDataRow.Item("conta")))
                    intUnid_Id = CLng(IIf(IsDBNull(tDataRow.Item("unid_id")) = True, 0, tDataRow.Item("unid_id")))
                    strCons_Id = CLng(IIf(IsDBNull(tDataRow.Item("cons_id")) = True, 0, tDataRow.Item("cons_id")))
                    ' A missing payment date falls back to the moment the build started, so that
                    ' invoice is grouped under the current day.
                    datdat1 = Convert.ToDateTime(IIf(IsDBNull(tDataRow.Item("datapag")) = True, datDatacad, tDataRow.Item("datapag")))
                    datDataSt = Convert.ToDateTime(Convert.ToDateTime(IIf(IsDBNull(tDataRow.Item("datavenc")) = True, datDatacad, tDataRow.Item("datavenc"))))
                    ' A null class becomes "0000", which the class test further down reads as 0.
                    strCodClas = Trim(IIf(IsDBNull(tDataRow.Item("codclas")) = True, "0000", tDataRow.Item("codclas")))
                    ' Characters 3 and 4 of ta, upper-cased, give the two-letter type that is
                    ' tested below by its first letter (A or B) or by both letters (AL, AV, AX).
                    ' Example: "01al" gives "AL"; a null ta defaults to "00I0" and gives "I0".
                    strTA = UCase(Mid(Trim(IIf(IsDBNull(tDataRow.Item("ta")) = True, "00I0", tDataRow.Item("ta"))), 3, 2))
                    strFlgst = Trim(IIf(IsDBNull(tDataRow.Item("flgst")) = True, "", tDataRow.Item("flgst")))
                    dtBaixa = Convert.ToDateTime(IIf(IsDBNull(tDataRow.Item("datast")) = True, "1900-01-01", tDataRow.Item("datast")))
                    intMicroGeracoesSefaz = Convert.ToInt32(IIf(IsDBNull(tDataRow.Item("micro_geracao_convenio_sefaz")) = True, 0, tDataRow.Item("micro_geracao_convenio_sefaz")))
                    ' A null bank code becomes "000"; the bank name is looked up from the code
                    ' text either way.
                    vBanarrec = Trim(IIf(IsDBNull(tDataRow.Item("banarrec")) = True, "000", tDataRow.Item("banarrec")))
                    vNmBanarrec = BuscaNMBanco(vBanarrec)
                    strItensServ = Trim(IIf(IsDBNull(tDataRow.Item("itensserv")) = True, "", tDataRow.Item("itensserv")))
                    dblReserva_NumNf = Convert.ToDouble(IIf(IsDBNull(tDataRow.Item("reserva_numnf")) = True, 0, tDataRow.Item("reserva_numnf")))
                    ' 1 when no reserve row joined (null or zero reserva_numnf), 2 when one did;
                    ' this number is the first value of both the invoice row and its item rows.
                    intReserva_NumNf = IIf(dblReserva_NumNf > 0, 2, 1)

                    dblValorTot = 0
                    ' valorliq is preferred, and valortot is used only when valorliq is null or
                    ' zero. Example: valorliq null and valortot 87.3 give 87.3.
                    dblValorTot = Convert.ToDouble(IIf(IsDBNull(tDataRow.Item("valorliq")) = True, 0, tDataRow.Item("valorliq")))
                    If dblValorTot = 0 Then dblValorTot = Convert.ToDouble(IIf(IsDBNull(tDataRow.Item("valortot")) = True, 0, tDataRow.Item("valortot")))

                    If blnNota Then
                        ' These four lookups are taken before the batching step and written near
                        ' the end of the row.
                        dblvlrPIS_COFINS1 = BuscaVlrItem(strItensServ, "0302020041")
                        dblvlrPIS_COFINS2 = BuscaVlrItem(strItensServ, "0302020042")
                        dblvlrPIS_COFINS3 = BuscaVlrItem(strItensServ, "0302020043")
                        dblvlrPIS_COFINS4 = BuscaVlrItem(strItensServ, "0302020044")

                        ' Once 300 rows are pending, the batch is sent and a new INSERT starts.
                        ' Example: 650 invoices send rows 1-300 when row 301 arrives, rows 301-600
                        ' when row 601 arrives, and rows 601-650 after the loop.
                        If lngNumInserts >= 300 Then
                            objExecAtualizaBancoDados.QUERY_NAME = strComando
                            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                            lngNumInserts = 0
                            strComando = ""
                        End If

                        If lngNumInserts = 0 Then
                            ' There is no column list: each value lands in the column at the same
                            ' position in the table built by sCriaTabelaAuxiliar, so the order of
                            ' the appends below is the column order.
                            strComando = "INSERT INTO " & astrTabela & " VALUES ("
                        Else
                            strComando = strComando & ",("
                        End If

                        ' Position 1, TIPO.
                        strComando = strComando & intReserva_NumNf & ","

                        If aintTipoRel = 1 Then
                            ' Position 2, DATAPAG, as yyyy-MM-dd text.
                            strComando = strComando & "'" & Format(datdat1, "yyyy-MM-dd") & "',"
                        Else
                            strComando = strComando & "'0000-00-00',"
                        End If

                        ' Position 3, CLASSE; position 4 follows as TA, with vlivre appended for
                        ' AL types.
                        strComando = strComando & "'" & strCodClas & "',"

                        If Strings.Left(strTA, 2) = "AL" Then
                            ' For AL types BuscaLivreEspecial, given the unit id, supplies the
                            ' suffix appended to TA; other types get none.
                            vlivre = BuscaLivreEspecial(intUnid_Id)
                        Else
                            vlivre = ""
                        End If

                        strComando = strComando & "'" & strTA & vlivre & "',"

                        ' Position 5, BANCO: a numeric code loses its leading zeros ("041" becomes
                        ' 41), and anything non-numeric becomes 0. Position 6 is the bank name
                        ' with its quotes doubled.
                        strComando = strComando & "'" & Convert.ToInt32(IIf(IsNumeric(vBanarrec) = True, vBanarrec, 0)) & "',"
                        strComando = strComando & "'" & Replace(vNmBanarrec, "'", "''") & "',"

                        dblvlrkWh = 0
                        ' Position 7, KWH_FAT: the sum of five item lookups for types starting
                        ' with A, else of four. Example: lookups of 10, 0, 2.5 and 0 on a non-A
                        ' invoice give 12.5.
                        If Strings.Left(strTA, 1) = "A" Then

                            'Letra A = '0302010010', '0302010011' e '0302010060', '0302010061'
                            dblvlrkWh = BuscaVlrItem(strItensServ, "0302010009")
                            dblAuxVlrItem1 = BuscaVlrItem(strItensServ, "0302010010") + BuscaVlrItem(strItensServ, "0302010060")
                            dblAuxVlrItem2 = BuscaVlrItem(strItensServ, "0302010011") + BuscaVlrItem(strItensServ, "0302010061")

                            dblvlrkWh = dblvlrkWh + dblAuxVlrItem1 + dblAuxVlrItem2
                        Else
                            dblvlrkWh = dblvlrkWh + BuscaVlrItem(strItensServ, "030201009") + BuscaVlrItem(strItensServ, "030201019") + BuscaVlrItem(strItensServ, "030201029") + BuscaVlrItem(strItensServ, "030201039")
                        End If
                        ' Amounts are written unquoted, with the comma swapped for a dot because
                        ' CStr follows the current culture; 1234,5 is written as 1234.5. CStr adds
                        ' no thousands separators, so only the decimal mark changes.
                        strComando = strComando & " " & Replace(CStr(dblvlrkWh), ",", ".") & ","


                        ' The accumulators for the next columns are reset for each invoice. vl1
                        ' and vl2 are the exception: they are reset only in the A branch below,
                        ' and the item loop reads them again for class 5201.
                        dblvlrkWh = 0
                        vl4 = 0
                        dblvlrkWhComp = 0
                        dblvlrkWhF = 0
                        dblvlrECE = 0
                        dblvlrICMS = 0
                        dblvlrICMS_ECE = 0

                        If Strings.Left(strTA, 1) = "A" Then

                            vl1 = 0
                            vl2 = 0

                            'Letra A = '0302020010', '0302020011' e '0302020060', '0302020061'
                            vl1 = BuscaVlrItem(strItensServ, "0302020010") + BuscaVlrItem(strItensServ, "0302020060")
                            vl2 = BuscaVlrItem(strItensServ, "0302020011") + BuscaVlrItem(strItensServ, "0302020061")

                            dblvlrICMS = BuscaVlrItem(strItensServ, "0302120010")
                            dblvlrICMS_ECE = BuscaVlrItem(strItensServ, "0302120011")
                            dblvlrkWh = BuscaVlrItem(strItensServ, "0302020009")
                            dblvlrECE = BuscaVlrItem(strItensServ, "0302120009")

                            dblvlrkWh = dblvlrkWh + vl1
                            dblvlrkWh = dblvlrkWh + vl2

                            ' verde
                            dblvlrkWh = dblvlrkWh + BuscaVlrItem(strItensServ, "0302020015") + BuscaVlrItem(strItensServ, "0302020021") + BuscaVlrItem(strItensServ, "0302020023") + BuscaVlrItem(strItensServ, "0302020018") + BuscaVlrItem(strItensServ, "0302020022") + BuscaVlrItem(strItensServ, "0302020026")

                            ' kWhF, which ends up at position 32, is filled only when
                            ' micro_geracao_convenio_sefaz is 0; otherwise it stays 0 for type A
                            ' invoices.
                            If intMicroGeracoesSefaz = 0 Then
                                ' separar quando sefaz cadastrado (TE e TUSD)
                                dblvlrkWhF = BuscaVlrItem(strItensServ, "0302020994") ' compensado
                                dblvlrkWhF = dblvlrkWhF + BuscaVlrItem(strItensServ, "0302020993")   ' injetado

                                dblvlrkWhF = dblvlrkWhF + BuscaVlrItem(strItensServ, "0302022010") ' TE
                                dblvlrkWhF = dblvlrkWhF + BuscaVlrItem(strItensServ, "0302022110") ' TE
                                dblvlrkWhF = dblvlrkWhF + BuscaVlrItem(strItensServ, "0302022011") ' TUSD
                                dblvlrkWhF = dblvlrkWhF + BuscaVlrItem(strItensServ, "0302022111") ' TUSD
                            End If

                        Else

                            ' calculo do kwh fat para faturas antes de 2016 01 (TE - Compensado)
                            Dim vlB1, vlB2, vlB3 As Double

                            ' vlB1 to vlB3 feed only the kWhComp fallback below.
                            vlB1 = BuscaVlrItem(strItensServ, "030302009")
                            vlB2 = BuscaVlrItem(strItensServ, "030402009")
                            vlB3 = BuscaVlrItem(strItensServ, "030412009")

                            vl4 = BuscaVlrItem(strItensServ, "030202009") + BuscaVlrItem(strItensServ, "030202019") + BuscaVlrItem(strItensServ, "030202029") + BuscaVlrItem(strItensServ, "030202039")
                            ' For non-A types ECE sums four lookups and is used both at position 9
                            ' and in the fallback below.
                            dblvlrECE = BuscaVlrItem(strItensServ, "030212009") + BuscaVlrItem(strItensServ, "0302120190") + BuscaVlrItem(strItensServ, "0302120290") + BuscaVlrItem(strItensServ, "0302120390")

                            If intMicroGeracoesSefaz = 0 Then
                                ' separar quando sefaz cadastrado (TE e TUSD)
                                dblvlrkWhF = BuscaVlrItem(strItensServ, "0302020994") ' compensado
                                dblvlrkWhF = dblvlrkWhF + BuscaVlrItem(strItensServ, "0302020993")   ' injetado

                                dblvlrkWhF = dblvlrkWhF + BuscaVlrItem(strItensServ, "0302022010") ' TE
                                dblvlrkWhF = dblvlrkWhF + BuscaVlrItem(strItensServ, "0302022110") ' TE
                                dblvlrkWhF = dblvlrkWhF + BuscaVlrItem(strItensServ, "0302022011") ' TUSD
                                dblvlrkWhF = dblvlrkWhF + BuscaVlrItem(strItensServ, "0302022111") ' TUSD
                            Else

                                ' With aintSomenteMicroGeradoras set to 1, kWhComp starts from the
                                ' two lookups; with 0, as in this form's call, it starts at 0.
                                If aintSomenteMicroGeradoras = 1 Then

                                    dblvlrkWhComp = BuscaVlrItem(strItensServ, "0302020994") ' compensado
                                    dblvlrkWhComp = dblvlrkWhComp + BuscaVlrItem(strItensServ, "0302020993")   ' injetado
                                End If

                            End If

                            ' Fallback when nothing was found above: vl4 minus (vlB1 + vlB2), plus
                            ' (ECE - vlB3) only when that difference is positive. Example: vl4
                            ' 100, vlB1 30, vlB2 20, ECE 15, vlB3 5 give 50 + 10 = 60; with vl4 40
                            ' the result is -10 and nothing is added.
                            If dblvlrkWhComp = 0 Then

                                If vlB1 + vlB2 > 0 Then

                                    dblvlrkWhComp = vl4 - (vlB1 + vlB2)

                                    If vl4 - (vlB1 + vlB2) > 0 Then
                                        dblvlrkWhComp = dblvlrkWhComp + (dblvlrECE - vlB3)
                                    End If
                                End If
                            End If


                            ' kwh ponta e fora ponta
                            If aintSomenteMicroGeradoras = 0 Then
                                ' mesano_ref is compared with "201601" as a number, so 201512
                                ' keeps its value while 201601 or later is zeroed; this applies
                                ' only when aintSomenteMicroGeradoras is 0.
                                If intMesAno_Ref >= "201601" Then dblvlrkWhComp = 0
                            End If

                            ' For non-A types position 8 is just vl4, since dblvlrkWh was reset to
                            ' 0 above.
                            dblvlrkWh = dblvlrkWh + vl4
                        End If

                        ' AL types adjust position 8: of the codes 0302020051 to 0302020058, those
                        ' ending in 4 and 8 are added and the other six subtracted. This matches
                        ' the sign rule the item loop applies to the same codes.
                        If Strings.Left(strTA, 2) = "AL" Then
                            dblvlrkWh = dblvlrkWh + BuscaVlrItem(strItensServ, "0302060021") ' sso - loc inferior beneficiada
                            dblvlrkWh = dblvlrkWh + BuscaVlrItem(strItensServ, "0302060025") ' sso - loc inferior beneficiada
                            dblvlrkWh = dblvlrkWh - BuscaVlrItem(strItensServ, "0302020051") ' ene injetada
                            dblvlrkWh = dblvlrkWh - BuscaVlrItem(strItensServ, "0302020052") ' ene injetada
                            dblvlrkWh = dblvlrkWh - BuscaVlrItem(strItensServ, "0302020053") ' ene injetada
                            dblvlrkWh = dblvlrkWh + BuscaVlrItem(strItensServ, "0302020054") ' ene injetada
                            dblvlrkWh = dblvlrkWh - BuscaVlrItem(strItensServ, "0302020055") ' ene injetada
                            dblvlrkWh = dblvlrkWh - BuscaVlrItem(strItensServ, "0302020056") ' ene injetada
                            dblvlrkWh = dblvlrkWh - BuscaVlrItem(strItensServ, "0302020057") ' ene injetada
                            dblvlrkWh = dblvlrkWh + BuscaVlrItem(strItensServ, "0302020058") ' ene injetada
                        End If

                        If Strings.Left(strTA, 2) = "AV" Then
                            dblvlrkWh = dblvlrkWh + BuscaVlrItem(strItensServ, "0302060023") ' ene injetada
                        End If

                        ' Position 8, CONSUMO. Position 9, BANDEIRA, follows and receives ICMS +
                        ' ICMS_ECE + ECE; for non-A types the first two are 0, so only the ECE sum
                        ' remains.
                        strComando = strComando & " " & Replace(CStr(dblvlrkWh), ",", ".") & ","
                        strComando = strComando & " " & Replace(CStr(dblvlrICMS + dblvlrICMS_ECE + dblvlrECE), ",", ".") & ","


                        dblvlrkWh = 0
                        ' Position 10 is the sum of these three lookups.
                        dblvlrkWh = BuscaVlrItem(strItensServ, "0302030009") + BuscaVlrItem(strItensServ, "0302062009") ' bandeiras
                        dblvlrkWh = dblvlrkWh + BuscaVlrItem(strItensServ, "0302030010") ' bandeiras
                        strComando = strComando & " " & Replace(CStr(dblvlrkWh), ",", ".") & ","


                        ' Position 11: code 0302020012 counts only for types starting with A or B;
                        ' the other five codes count for every type.
                        dblvlrkWh = 0
                        If Strings.Left(strTA, 1) = "A" Then
                            dblvlrkWh = BuscaVlrItem(strItensServ, "0302020012")
                        End If
                        dblvlrkWh = dblvlrkWh + BuscaVlrItem(strItensServ, "0302020031") ' icms/reserva

                        dblvlrkWh = dblvlrkWh + BuscaVlrItem(strItensServ, "0302020013") ' alibnfb 02
                        dblvlrkWh = dblvlrkWh + BuscaVlrItem(strItensServ, "0302020014") ' alibnfb 02
                        dblvlrkWh = dblvlrkWh + BuscaVlrItem(strItensServ, "0302020027") ' alibnfb 02
                        dblvlrkWh = dblvlrkWh + BuscaVlrItem(strItensServ, "0302020028") ' alibnfb 02
                        dblvlrkWh = dblvlrkWh + BuscaVlrItem(strItensServ, "0302990044") ' alibnfb 99
                        If Strings.Left(strTA, 1) = "B" Then
                            dblvlrkWh = dblvlrkWh + BuscaVlrItem(strItensServ, "0302020012") ' alerj
                        End If
                        strComando = strComando & " " & Replace(CStr(dblvlrkWh), ",", ".") & ","


                        dblvlrkWh = 0
                        ' Positions 12 to 19 are single or paired lookups, one per column, in the
                        ' table's order.
                        dblvlrkWh = BuscaVlrItem(strItensServ, "0301000003") ' reativo
                        strComando = strComando & " " & Replace(CStr(dblvlrkWh), ",", ".") & ","


                        dblvlrkWh = 0
                        dblvlrkWh = BuscaVlrItem(strItensServ, "0302990041") ' eletrobras (tip)
                        strComando = strComando & " " & Replace(CStr(dblvlrkWh), ",", ".") & ","


                        dblvlrkWh = 0
                        dblvlrkWh = BuscaVlrItem(strItensServ, "0302070002") ' private
                        strComando = strComando & " " & Replace(CStr(dblvlrkWh), ",", ".") & ","


                        dblvlrkWh = 0
                        dblvlrkWh = BuscaVlrItem(strItensServ, "0302030006") ' icms
                        strComando = strComando & " " & Replace(CStr(dblvlrkWh), ",", ".") & ","


                        dblvlrkWh = 0
                        dblvlrkWh = BuscaVlrItem(strItensServ, "0302050004") ' irpj
                        strComando = strComando & " " & Replace(CStr(dblvlrkWh), ",", ".") & ","


                        dblvlrkWh = 0
                        dblvlrkWh = BuscaVlrItem(strItensServ, "0302020029") + BuscaVlrItem(strItensServ, "0302062029") ' multas
                        strComando = strComando & " " & Replace(CStr(dblvlrkWh), ",", ".") & ","


                        dblvlrkWh = 0
                        dblvlrkWh = BuscaVlrItem(strItensServ, "0302020030") + BuscaVlrItem(strItensServ, "0302062030") ' juros
                        strComando = strComando & " " & Replace(CStr(dblvlrkWh), ",", ".") & ","


                        dblvlrkWh = 0
                        dblvlrkWh = BuscaVlrItem(strItensServ, "0302030012") ' tsee
                        strComando = strComando & " " & Replace(CStr(dblvlrkWh), ",", ".") & ","

                        '
                        ' a partir daqui são variaveis zeradas
                        '
                        dblvlrRETENCAO = 0
                        dblvlrREAT = 0
                        dblvlrDIVERSOS = 0
                        dblvlrCONVENIOS = 0
                        dblvlrPIS_ST = 0
                        dblvlrICMS_ST = 0
                        dblvlrVKWH_UTR_P = 0
                        dblvlrVKWH_UTR_FP = 0
                        dblvlrACERTO = 0
                        dblVlrKwhAT_INJETADA_TE = 0
                        dblVlrKwhAT_INJETADA_TUSD = 0
                        dblVlrKwhAT_COMPENSADO_TE = 0
                        dblVlrKwhAT_COMPENSADO_TUSD = 0
                        dblVlrKwhAT_INJETADA = 0
                        dblVlrKwhAT_COMPENSADO = 0

                        ' The loop runs while IndCodServ stays within the trimmed length of the
                        ' item string. Each pass hands IndCodServ to BuscaCodItem and then reads
                        ' CodServ and VlrCodServ, so the classification below depends on what that
                        ' call leaves in them.
                        Dim vTam As Long = Len(Trim(strItensServ))

                        IndCodServ = 1
                        Do While IndCodServ <= vTam

                            ' Reset for each item, so that only a match on this item writes an
                            ' _itens row.
                            bytFlgLidoItens = False

                            BuscaCodItem(IndCodServ, strItensServ)

                            dblvlrTOTAL = Convert.ToDouble(Replace(CStr(IIf(IsNumeric(VlrCodServ) = True, VlrCodServ, 0)), ".", ","))
                            ' Negative amounts are made positive, except for codes starting with
                            ' 9080 and any item of an AX invoice. Example: -12.5 on a 9030 code
                            ' adds 12.5 to DIVERSOS, while -3 on a 9080 code stays -3 in RETENCAO.
                            If dblvlrTOTAL < 0 And Mid(CodServ, 1, 4) <> "9080" And strTA <> "AX" Then
                                dblvlrTOTAL = dblvlrTOTAL * (-1)
                            End If

                            ' In these single-line Ifs the part after the colon belongs to Then,
                            ' so the flag is set only when the code matches. 9070000088 is kept
                            ' out of CONVENIOS and goes to PIS_ST instead.
                            If Mid(CodServ, 1, 4) = "9040" Or Mid(CodServ, 1, 4) = "9050" Then dblvlrREAT = dblvlrREAT + dblvlrTOTAL : bytFlgLidoItens = True ' valor do reativo
                            If CodServ = "0302020032" Then dblvlrICMS_ST = dblvlrICMS_ST + dblvlrTOTAL : bytFlgLidoItens = True
                            If Mid(CodServ, 1, 4) = "9080" Then dblvlrRETENCAO = dblvlrRETENCAO + dblvlrTOTAL : bytFlgLidoItens = True
                            If Mid(CodServ, 1, 4) = "9030" Then dblvlrDIVERSOS = dblvlrDIVERSOS + dblvlrTOTAL : bytFlgLidoItens = True
                            If Mid(CodServ, 1, 4) = "9070" And CodServ <> "9070000088" Then dblvlrCONVENIOS = dblvlrCONVENIOS + dblvlrTOTAL : bytFlgLidoItens = True
                            If CodServ = "9070000088" Or Mid(CodServ, 1, 4) = "9090" Then dblvlrPIS_ST = dblvlrPIS_ST + dblvlrTOTAL : bytFlgLidoItens = True
                            ' The injection codes are flagged for _itens, and all but those ending
                            ' in 4 or 8 are written there as negative. This sign change comes
                            ' after the sums above, so it affects only the _itens value.
                            If CodServ = "0302020051" Or CodServ = "0302020052" Or CodServ = "0302020053" Or CodServ = "0302020054" Or CodServ = "0302020055" Or CodServ = "0302020056" Or CodServ = "0302020057" Or CodServ = "0302020058" Then
                                If Not CDbl(Strings.Right(CodServ, 1)) = 4 And Not CDbl(Strings.Right(CodServ, 1)) = 8 Then
                                    If dblvlrTOTAL > 0 Then dblvlrTOTAL = dblvlrTOTAL * (-1)
                                End If
                                bytFlgLidoItens = True
                            End If

                            ' For these three codes the accumulator adds two lookups over the
                            ' whole item string each time the code is met, rather than the item's
                            ' own amount.
                            If CodServ = "0602020001" Or CodServ = "0602020002" Or CodServ = "0602020003" Then
                                If CodServ = "0602020001" Then
                                    dblvlrVKWH_UTR_P = dblvlrVKWH_UTR_P + BuscaVlrItem(strItensServ, "0602020001") + BuscaVlrItem(strItensServ, "0604020001")
                                ElseIf CodServ = "0602020002" Then
                                    dblvlrVKWH_UTR_FP = dblvlrVKWH_UTR_FP + BuscaVlrItem(strItensServ, "0602020002") + BuscaVlrItem(strItensServ, "0604020002")
                                ElseIf CodServ = "0602020003" Then
                                    dblvlrACERTO = dblvlrACERTO + BuscaVlrItem(strItensServ, "0602020003") + BuscaVlrItem(strItensServ, "0604020003")
                                End If
                                bytFlgLidoItens = True
                            End If

                            ' CDbl of a non-numeric class throws and ends the whole build through
                            ' the Catch, with bValidacao False. For class 5201 every item is
                            ' flagged, so all of its items reach _itens.
                            If CDbl(strCodClas) = 5201 Then
                                If CodServ = "0302020010" Then
                                    dblVlrKwhAT_INJETADA_TE = vl1 + BuscaVlrItem(strItensServ, "0302020010")
                                ElseIf CodServ = "0302020011" Then
                                    dblVlrKwhAT_INJETADA_TUSD = vl2 + BuscaVlrItem(strItensServ, "0302020011") + BuscaVlrItem(strItensServ, "0302020008")
                                ElseIf CodServ = "0302020021" Then
                                    dblVlrKwhAT_COMPENSADO_TE = dblVlrKwhAT_COMPENSADO_TE + BuscaVlrItem(strItensServ, "0302020021")
                                ElseIf CodServ = "0302020023" Then
                                    dblVlrKwhAT_COMPENSADO_TUSD = dblVlrKwhAT_COMPENSADO_TUSD + BuscaVlrItem(strItensServ, "0302020023") + BuscaVlrItem(strItensServ, "0302020015")
                                ElseIf CodServ = "0302020029" Then
                                    dblVlrKwhAT_INJETADA = dblVlrKwhAT_INJETADA + BuscaVlrItem(strItensServ, "0302020029")
                                ElseIf CodServ = "0302020030" Then
                                    dblVlrKwhAT_COMPENSADO = dblVlrKwhAT_COMPENSADO + BuscaVlrItem(strItensServ, "0302020030")
                                End If

                                bytFlgLidoItens = True

                            End If

                            ' Item rows are sent one statement at a time as they are found, while
                            ' invoice rows wait in the batch; _itens TIPO and DATAPAG use the same
                            ' values as the invoice row.
                            If bytFlgLidoItens = True Then

                                strSqiSqc = "INSERT INTO " & astrTabela & "_itens VALUES ( "
                                strSqiSqc = strSqiSqc & intReserva_NumNf & ","
                                If aintTipoRel = 1 Then
                                    strSqiSqc = strSqiSqc & "'" & Format(datdat1, "yyyy-MM-dd") & "',"
                                Else
                                    strSqiSqc = strSqiSqc & "'0000-00-00',"
                                End If
                                ' The amount is written with a dot decimal, after any sign change
                                ' made above for injection codes.
                                strSqiSqc = strSqiSqc & "'" & CodServ & "'," & Replace(CStr(dblvlrTOTAL), ",", ".") & ")"

                                objExecAtualizaBancoDados.QUERY_NAME = strSqiSqc
                                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                            End If

                            ' IndCodServ advances by one after each pass.
                            IndCodServ = IndCodServ + 1

                        Loop

                        ' Positions 20 to 33 close the row: the reactive sum, RETENCAO + ICMS_ST -
                        ' CONVENIOS, DIVERSOS, PIS_ST, the four lookups taken before batching, the
                        ' three 0602 accumulators, kWhComp, kWhF and the invoice value. Example:
                        ' RETENCAO 4, ICMS_ST 1 and CONVENIOS 2 write 3 at position 21.
                        strComando = strComando & " " & Replace(CStr(dblvlrREAT), ",", ".") & ","
                        strComando = strComando & " " & Replace(CStr(dblvlrRETENCAO + dblvlrICMS_ST - dblvlrCONVENIOS), ",", ".") & ","

                        strComando = strComando & " " & Replace(CStr(dblvlrDIVERSOS), ",", ".") & ","
                        strComando = strComando & " " & Replace(CStr(dblvlrPIS_ST), ",", ".") & ","
                        strComando = strComando & " " & Replace(CStr(dblvlrPIS_COFINS1), ",", ".") & ","
                        strComando = strComando & " " & Replace(CStr(dblvlrPIS_COFINS2), ",", ".") & ","
                        strComando = strComando & " " & Replace(CStr(dblvlrPIS_COFINS3), ",", ".") & ","
                        strComando = strComando & " " & Replace(CStr(dblvlrPIS_COFINS4), ",", ".") & ","

                        strComando = strComando & " " & Replace(CStr(dblvlrVKWH_UTR_P), ",", ".") & ","
                        strComando = strComando & " " & Replace(CStr(dblvlrVKWH_UTR_FP), ",", ".") & ","
                        strComando = strComando & " " & Replace(CStr(dblvlrACERTO), ",", ".") & ","
                        strComando = strComando & " " & Replace(CStr(dblvlrkWhComp), ",", ".") & ","
                        strComando = strComando & " " & Replace(CStr(dblvlrkWhF), ",", ".") & ","
                        strComando = strComando & " " & Replace(CStr(dblValorTot), ",", ".") & ")"

                        ' A row counts toward the 300-row limit only once it is complete.
                        lngNumInserts = lngNumInserts + 1

                    End If

                    ' The progress step is taken for every invoice.
                    Call BarraProgresso(aProgressBar, alblPerc, alblInfo, 1, 0, "")

                Next

                ' Sends the rows still pending after the loop, between one and 300 of them.
                If Trim(strComando) <> "" Then
                    objExecAtualizaBancoDados.QUERY_NAME = strComando
                    repositorioExecAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)
                End If

                ' bValidacao is a form field. It is set on these two paths and cleared in the
                ' Catch below.
                bValidacao = True
            Else

                ' With no invoices nothing is written, and the caller shows its no-data message.
                bValidacao = False

            End If

        Catch excp As Exception
            ' An error in any invoice abandons the rest; rows already sent stay in the tables
            ' until the next print clears them.
            bValidacao = False
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: RelatorioPaisagemMontaTabela_MG", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
