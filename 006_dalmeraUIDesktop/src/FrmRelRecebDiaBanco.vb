' Builds a report of payments received, grouped by payment date and by bank, for the date range
' picked on the form, and shows it in the shared report viewer. Pressing print runs lPrint, which
' first checks through SelecionaNFs that the range has invoices, then has MontaTabela copy every
' invoice into a pair of timestamped temporary tables. RelBancoDiario then reads them back through
' the grouped query from MontaSQL and turns each date into a heading row, one row per bank and a
' total row, all in dt_Relatorio_1. The temporary table name lives in istrTabela, so MontaTabela
' must run before MontaSQL, and both the end of lPrint and FormClosed clear that table pair by
' name. Each step reuses the same entity and repository calls, passing the table name or a full
' SQL text through the TABLE property.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Microsoft.VisualBasic.Compatibility
Imports System
Friend Class FrmRelRecebDiaBanco
    Inherits System.Windows.Forms.Form
	''' <summary>
	''' Running per-date totals shared by the RelBancoDiario loop; only slots 1 to 11 are used, and
	''' being a form field they must be zeroed after each total row so the next date or the next
	''' print starts from zero.
	''' </summary>
	Dim idblTot(15) As Double
	''' <summary>
	''' Set by MontaTabela on each print, so it only ever holds the most recent table name;
	''' FormClosed and MontaSQL both depend on it.
	''' </summary>
	Dim istrTabela As String
	Dim istrTabelaItens As String
	''' <summary>
	''' Rebuilt on every print in lPrint, so rows from an earlier run never carry over into the next
	''' report.
	''' </summary>
	Dim ds_Relatorio As DataSet
	Dim dt_Relatorio_1 As DataTable
	
    ''' <summary>
    ''' Sets the range to today through the last day of the current month; the strings are turned
    ''' into dates by Option Strict Off conversion, so they parse day-first only under a culture
    ''' that reads dates that way.
    ''' </summary>
    Private Sub FrmRelRecebDiaBanco_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            dtpIni.Value = VB6.Format(Now, "dd/mm/yyyy")
            ' The day part comes from UltimoDiaMes and is joined as day/month/year, so the string
            ' matches the dd/mm/yyyy layout used for the start date.
            dtpFim.Value = UltimoDiaMes(dtpIni.Value.Month, dtpIni.Value.Year) & "/" & dtpIni.Value.Month & "/" & dtpIni.Value.Year

        Catch excep As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Close goes through lClose, which raises FormClosed and so triggers the temporary table
    ''' cleanup.
    ''' </summary>
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            lClose()
        Catch excep As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Any exception lPrint rethrows ends here and is shown to the user as a generic error.
    ''' </summary>
    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
        Try
            lPrint()
        Catch excep As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Clears the temporary table pair when the form closes; it only knows the name from the last
    ''' print, so earlier pairs from this session are not touched here.
    ''' </summary>
    Private Sub FrmRelRecebDiaBanco_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Dim lEntTempRecbtosDiaBancoItens As New entidadeTempRecbtosDiaBancoItens
        Dim lRepTempRecbtosDiaBancoItens As New repositorioTempRecbtosDiaBancoItens

        Dim lEntTempRecbtosDiaBanco As New entidadeTempRecbtosDiaBanco
        Dim lRepTempRecbtosDiaBanco As New repositorioTempRecbtosDiaBanco
        Try

            ' When nothing was printed istrTabela is still Nothing, and a placeholder name lets
            ' both Execute_1 calls still run.
            If IsNothing(istrTabela) Then
                istrTabela = "Semtabela"
            End If
            lEntTempRecbtosDiaBanco.TABLE = istrTabela
            lEntTempRecbtosDiaBancoItens.TABLE = istrTabela & "_itens"

            lRepTempRecbtosDiaBanco.Execute_1(lEntTempRecbtosDiaBanco)
            lRepTempRecbtosDiaBancoItens.Execute_1(lEntTempRecbtosDiaBancoItens)

        Catch excep As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Any error from Close is ignored here.
    ''' </summary>
    Private Sub lClose()
        Try

            Me.Close()

        Catch excep As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Drives a whole print: check, header, temporary tables, report rows, viewer, then cleanup,
    ''' restoring the cursor and buttons on every exit path.
    ''' </summary>
    Private Sub lPrint()

        Dim lstrCabecalho As String

        'Entidades e Repositórios
        'temp-recbtos-dia-banco-itens	
        Dim lEntTempRecbtosDiaBancoItens As New entidadeTempRecbtosDiaBancoItens
        Dim lRepTempRecbtosDiaBancoItens As New repositorioTempRecbtosDiaBancoItens

        'temp-recbtos-dia-banco	
        Dim lEntTempRecbtosDiaBanco As New entidadeTempRecbtosDiaBanco
        Dim lRepTempRecbtosDiaBanco As New repositorioTempRecbtosDiaBanco

        'Variáveis de Objetos
        Dim lRptArrecadacaoRecebimentoDiaBanco As New ReportDocument()

        Try

            ' The buttons stay disabled while MontaTabela runs, since it calls DoEvents and would
            ' otherwise accept a second print or a close mid-build.
            Me.Cursor = Cursors.WaitCursor
            cmdImprimir.Enabled = False
            cmdFechar.Enabled = False

            ' SelecionaNFs runs the same Select_15 query as MontaTabela only to check for
            ' invoices. An exception there is passed on to the Catch below.
            If SelecionaNFs() Then

                ' The header is built before MontaTabela so the three header pieces are ready when
                ' RelBancoDiario writes every row.
                lstrCabecalho = CabecaRel()

                ' MontaTabela reports its own errors and does not rethrow, so a failure there
                ' still lets the report be built from whatever rows got inserted.
                MontaTabela()

                ds_Relatorio = New DataSet
                dt_Relatorio_1 = New DataTable

                ' The twelve GRUPO columns take the twelve pipe-separated pieces of each heading,
                ' detail or total line built in RelBancoDiario.
                dt_Relatorio_1.Columns.Add("GRUPO101", GetType(String))
                dt_Relatorio_1.Columns.Add("GRUPO102", GetType(String))
                dt_Relatorio_1.Columns.Add("GRUPO103", GetType(String))
                dt_Relatorio_1.Columns.Add("GRUPO104", GetType(String))
                dt_Relatorio_1.Columns.Add("GRUPO105", GetType(String))
                dt_Relatorio_1.Columns.Add("GRUPO106", GetType(String))
                dt_Relatorio_1.Columns.Add("GRUPO107", GetType(String))
                dt_Relatorio_1.Columns.Add("GRUPO108", GetType(String))
                dt_Relatorio_1.Columns.Add("GRUPO109", GetType(String))
                dt_Relatorio_1.Columns.Add("GRUPO110", GetType(String))
                dt_Relatorio_1.Columns.Add("GRUPO111", GetType(String))
                dt_Relatorio_1.Columns.Add("GRUPO112", GetType(String))
                dt_Relatorio_1.Columns.Add("CABECALHO01", GetType(String))
                dt_Relatorio_1.Columns.Add("CABECALHO02", GetType(String))
                dt_Relatorio_1.Columns.Add("CABECALHO03", GetType(String))
                dt_Relatorio_1.Columns.Add("GRUPO", GetType(String))
                dt_Relatorio_1.Columns.Add("NOMEEMPRESA", GetType(String))
                dt_Relatorio_1.Columns.Add("ENDERECOEMPRESA", GetType(String))
                dt_Relatorio_1.Columns.Add("FONESITEEMPRESA", GetType(String))
                ' Holds the company logo bytes copied onto every row.
                dt_Relatorio_1.Columns.Add("IMAGE", GetType(System.Byte()))

                RelBancoDiario(lstrCabecalho)

                ds_Relatorio.Tables.Add(dt_Relatorio_1)

                ' The report binds to the dataset by table name, so this name must match the table
                ' the report layout uses.
                ds_Relatorio.Tables.Item(0).TableName = "REL_ARRECADACAO_RECEBIMENTO_DIA_BANCO"

                ' SelecionaNFs found invoices, but the report build can still add no rows, for
                ' example when the summary query returns nothing.
                If ds_Relatorio.Tables.Item(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    cmdImprimir.Enabled = True
                    cmdFechar.Enabled = True
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                ' A fresh report object is bound to the freshly built dataset each time.
                lRptArrecadacaoRecebimentoDiaBanco = New rptArrecadacaoRecebimentoDiaBanco

                lRptArrecadacaoRecebimentoDiaBanco.SetDataSource(ds_Relatorio)

                frmViewRelatorios.rpt = lRptArrecadacaoRecebimentoDiaBanco

                frmViewRelatorios.CRViewer.Zoom(100)

                frmViewRelatorios.Text = "Relatório de Arrecadação de Recebimentos por Dia e por Banco "

                ' ShowDialog blocks until the viewer closes, so the cleanup below runs only after
                ' the user is done with the report.
                frmViewRelatorios.ShowDialog()


                'Excluindo informações das tabelas temporárias
                lEntTempRecbtosDiaBanco.TABLE = istrTabela
                lEntTempRecbtosDiaBancoItens.TABLE = istrTabela & "_itens"
                ' This is the same call FormClosed makes on istrTabela, so this pair is cleared
                ' here and again, harmlessly by name, when the form closes.
                lRepTempRecbtosDiaBanco.Execute_1(lEntTempRecbtosDiaBanco)
                lRepTempRecbtosDiaBancoItens.Execute_1(lEntTempRecbtosDiaBancoItens)

                cmdImprimir.Enabled = True
                cmdFechar.Enabled = True
                lblInfo.Text = " Pronto!"
                lblInfo.Refresh()

            Else


                ' SelecionaNFs has already shown its own message when this branch is taken.
                cmdImprimir.Enabled = True
                cmdFechar.Enabled = True
                lblInfo.Text = " Não foi encontrado nenhuma Fatura."
                lblInfo.Refresh()

            End If

            Me.Cursor = Cursors.Default

        Catch excep As Exception

            Me.Cursor = Cursors.Default
            cmdImprimir.Enabled = True
            cmdFechar.Enabled = True
            ' Restores the UI before passing the error up to cmdImprimir_Click.
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Returns the header text from Cabecalho_Relatorio, with the chosen period as dd/mm/yyyy; any
    ''' error leaves the result Nothing.
    ''' </summary>
    Public Function CabecaRel() As String

        CabecaRel = Nothing
        Try

            Dim lstrTitulo01 As String

            ' RelBancoDiario splits this text on | and reads three pieces from it, so the result
            ' must have at least three parts.
            lstrTitulo01 = Cabecalho_Relatorio("Recebimentos por Dia e Banco" _
                                                , "Período de: " & Trim(VB6.Format(Me.dtpIni.Value, "dd/mm/yyyy")) & " até " & Trim(VB6.Format(Me.dtpFim.Value, "dd/mm/yyyy")) _
                                                , "3" _
                                                , False _
                                                , "")

            Return lstrTitulo01

        Catch excep As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns True when Select_15 finds any invoice in the range; otherwise tells the user, moves
    ''' focus to the start date and returns False.
    ''' </summary>
    Private Function SelecionaNFs() As Boolean

        ' Nothing on a Boolean function result is False, the value returned if nothing else is
        ' set.
        SelecionaNFs = Nothing

        'Entidades e Repositórios
        'nf 
        Dim lEntNf As New entidadeNf
        Dim lRepNf As New repositorioNf

        'Variáveis de Objetos
        Dim lrstControle As Object

        Try

            ' Formatting to a date-only string and converting back drops any time of day picked
            ' along with the date.
            lEntNf.DATAINICIAL = CDate(VB6.Format(dtpIni.Value, "YYYY-MM-DD"))
            lEntNf.DATAFINAL = CDate(VB6.Format(dtpFim.Value, "YYYY-MM-DD"))
            lrstControle = lRepNf.Select_15(lEntNf)

            ' Count is resolved at run time on the returned object, which Option Strict Off
            ' allows.
            If lrstControle.Count > 0 Then
                Return True
            Else
                MessageBox.Show("Não existem recebimentos no intervalo " & "selecionado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                dtpIni.Focus()
                Return False
            End If

        Catch excep As Exception

            ' Errors go up to lPrint, which restores the buttons and rethrows.
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Creates a timestamped table pair, then writes one summary row per invoice to the main table
    ''' and one row per matching service item to the _itens table.
    ''' </summary>
    Private Sub MontaTabela()

        Dim lintSeq As Integer
        Dim lstrCodClas As String
        Dim lstrGrupo As String
        Dim lstrItensServ As String 'String para separar o servico dos itens

        Dim ldblVlr_Fornecimento As Double
        Dim ldblVlr_Fornec_PJN As Double
        Dim ldblFornecimento_Modernizacao As Double

        Dim ldblVlr_ArredondFornec As Double
        Dim ldblVlr_Encargos As Double
        Dim ldblVlr_Diversos As Double
        Dim ldblVlr_Total As Double
        Dim ldtmDataPag As Date
        Dim lintReceitaBanco As Integer
        Dim lstrNomeBanco As String

        Dim lblnFound As Boolean

        'Declaração de Objetos  
        Dim lbnkC As Object

        'Declaração de Variáveis
        Dim lstrSQL As String
        Dim lstrSQLItens As String

        'Entidades e Respositórios
        Dim lEntNf As New entidadeNf
        Dim lRepNf As New repositorioNf

        Dim lEntTempRecbtosDiaBancoItens As New entidadeTempRecbtosDiaBancoItens
        Dim lRepTempRecbtosDiaBancoItens As New repositorioTempRecbtosDiaBancoItens

        Dim lEntTempRecbtosDiaBanco As New entidadeTempRecbtosDiaBanco
        Dim lRepTempRecbtosDiaBanco As New repositorioTempRecbtosDiaBanco

        Try

            ' VB6 format reads MM after HH as minutes, so the name carries year, month, day, hour,
            ' minute and second; two runs in the same second share a name.
            istrTabela = "temp_recbtos_dia_banco" & VB6.Format(Now, "yyyymmddHHMMSS")

            lblInfo.Text = " Preparando as tabelas auxiliares..."
            lblInfo.Refresh()

            lEntTempRecbtosDiaBanco.TABLE = istrTabela
            lEntTempRecbtosDiaBancoItens.TABLE = istrTabela & "_itens"
            ' Execute_1 is the call also used to clear the tables after printing and on close;
            ' here it runs on the new names before Execute.
            lRepTempRecbtosDiaBanco.Execute_1(lEntTempRecbtosDiaBanco)
            lRepTempRecbtosDiaBancoItens.Execute_1(lEntTempRecbtosDiaBancoItens)

            lEntTempRecbtosDiaBanco.TABLE = istrTabela
            lRepTempRecbtosDiaBanco.Execute(lEntTempRecbtosDiaBanco)

            lEntTempRecbtosDiaBancoItens.TABLE = istrTabela & "_itens"
            lRepTempRecbtosDiaBancoItens.Execute(lEntTempRecbtosDiaBancoItens)


            'Acumuladores
            lintSeq = 0


            lEntNf.DATAINICIAL = CDate(VB6.Format(dtpIni.Value, "YYYY-MM-DD"))
            lEntNf.DATAFINAL = CDate(VB6.Format(dtpFim.Value, "YYYY-MM-DD"))
            ' The same invoice query SelecionaNFs ran, run again to get the rows themselves.
            lbnkC = lRepNf.Select_15(lEntNf)

            If lbnkC.Count > 0 Then

                ' The progress bar gets the record count once and then one step per record below.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, lbnkC.Count, "")


                For Each lEntNfItem As entidadeNf In lbnkC

                    lstrCodClas = Trim(CStr(IIf(IsDBNull(lEntNfItem.CODCLAS), 0, lEntNfItem.CODCLAS)))

                    ' A missing group counts as B, so it takes the non-A branch; upper-casing
                    ' makes a lower-case a count as A.
                    lstrGrupo = UCase(Trim(CStr(IIf(IsDBNull(lEntNfItem.GRUPO), "B", lEntNfItem.GRUPO))))

                    ' An empty item string makes the inner item loop run zero times.
                    lstrItensServ = CStr(IIf(IsDBNull(lEntNfItem.ITENSSERV), "", lEntNfItem.ITENSSERV))

                    ' A missing payment date becomes 1900-01-01, which RelBancoDiario later groups
                    ' like any other date.
                    ldtmDataPag = CDate(IIf(IsDBNull(lEntNfItem.DATAPAG), "1900-01-01", lEntNfItem.DATAPAG))


                    lintReceitaBanco = CInt(IIf(IsDBNull(lEntNfItem.BANARREC), 0, lEntNfItem.BANARREC))

                    lstrNomeBanco = Trim(CStr(IIf(IsDBNull(lEntNfItem.BANIDENT), "", lEntNfItem.BANIDENT)))

                    ' The net value is used, falling back to the gross value when the net is null
                    ' or zero.
                    ldblVlr_Total = CDbl(IIf(IsDBNull(lEntNfItem.VALORLIQ), 0, lEntNfItem.VALORLIQ))
                    If ldblVlr_Total = 0 Then
                        ldblVlr_Total = CDbl(IIf(IsDBNull(lEntNfItem.VALORTOT), 0, lEntNfItem.VALORTOT))
                    End If

                    ' The flush is checked at the start of the next record, so each batch holds
                    ' exactly 300 rows; with 650 records, batches go at records 301 and 601 and
                    ' the last 50 rows after the loop.
                    If lintSeq >= 300 Then
                        lEntTempRecbtosDiaBanco.TABLE = lstrSQL
                        lRepTempRecbtosDiaBanco.Execute_2(lEntTempRecbtosDiaBanco)
                        lintSeq = 0
                        lstrSQL = ""
                    End If

                    ' The first row of a batch opens the INSERT; later rows append a comma and a
                    ' new tuple to the same statement.
                    If lintSeq = 0 Then
                        lstrSQL = "INSERT INTO " & istrTabela & " VALUES (" & Chr(34)
                    Else
                        lstrSQL = lstrSQL & ",(" & Chr(34)
                    End If


                    'Inserindo dados do arquivo de NF

                    'DATAPAG
                    lstrSQL = lstrSQL & VB6.Format(ldtmDataPag, "yyyy-MM-dd") & Chr(34) & ","
                    'BANCO
                    lstrSQL = lstrSQL & CStr(lintReceitaBanco) & ",""" 'Receita do banco
                    'NMBANCO
                    lstrSQL = lstrSQL & TextoSQL(lstrNomeBanco) & ""","

                    ldblVlr_ArredondFornec = 0

                    ' Group A sums three item codes and any other group one, each through
                    ' BuscaVlrItem on the item string.
                    If lstrGrupo = "A" Then

                        ldblVlr_ArredondFornec = BuscaVlrItem(lstrItensServ, "0302010009")
                        ldblVlr_ArredondFornec = ldblVlr_ArredondFornec + BuscaVlrItem(lstrItensServ, "0302010010")
                        ldblVlr_ArredondFornec = ldblVlr_ArredondFornec + BuscaVlrItem(lstrItensServ, "0302010011")

                    Else
                        ldblVlr_ArredondFornec = ldblVlr_ArredondFornec + BuscaVlrItem(lstrItensServ, "030201009")
                    End If
                    ' CStr follows the current culture, so under a comma-decimal culture 12,5
                    ' becomes 12.5 before it goes into the SQL text.
                    lstrSQL = lstrSQL & Chr(34) & Replace(CStr(ldblVlr_ArredondFornec), ",", ".") & Chr(34) & ","

                    ' Reset on each record because the non-A branch adds onto the running value.
                    ldblVlr_Fornecimento = 0

                    If lstrGrupo = "A" Then
                        ldblVlr_Fornecimento = BuscaVlrItem(lstrItensServ, "0302020009")
                        ldblVlr_Fornecimento = ldblVlr_Fornecimento + BuscaVlrItem(lstrItensServ, "0302120009")
                        ldblVlr_Fornecimento = ldblVlr_Fornecimento + BuscaVlrItem(lstrItensServ, "0302020010")
                        ldblVlr_Fornecimento = ldblVlr_Fornecimento + BuscaVlrItem(lstrItensServ, "0302120010")
                        ldblVlr_Fornecimento = ldblVlr_Fornecimento + BuscaVlrItem(lstrItensServ, "0302020011")
                        ldblVlr_Fornecimento = ldblVlr_Fornecimento + BuscaVlrItem(lstrItensServ, "0302120011")
                        ldblVlr_Fornecimento = ldblVlr_Fornecimento + BuscaVlrItem(lstrItensServ, "0302020015")
                        ldblVlr_Fornecimento = ldblVlr_Fornecimento + BuscaVlrItem(lstrItensServ, "0302020021")
                        ldblVlr_Fornecimento = ldblVlr_Fornecimento + BuscaVlrItem(lstrItensServ, "0302020023")
                        ldblVlr_Fornecimento = ldblVlr_Fornecimento + BuscaVlrItem(lstrItensServ, "0302010018")
                        ldblVlr_Fornecimento = ldblVlr_Fornecimento + BuscaVlrItem(lstrItensServ, "0302020022")
                        ldblVlr_Fornecimento = ldblVlr_Fornecimento + BuscaVlrItem(lstrItensServ, "0302020026")
                    Else
                        ldblVlr_Fornec_PJN = BuscaVlrItem(lstrItensServ, "030302009")
                        ldblFornecimento_Modernizacao = BuscaVlrItem(lstrItensServ, "030402009")

                        ldblVlr_Fornecimento = ldblVlr_Fornecimento + BuscaVlrItem(lstrItensServ, "030202009")
                        ldblVlr_Fornecimento = ldblVlr_Fornecimento + BuscaVlrItem(lstrItensServ, "030212009")
                    End If
                    lstrSQL = lstrSQL & Chr(34) & Replace(CStr(ldblVlr_Fornecimento), ",", ".") & Chr(34) & ","

                    ' Two literal zeros fill the sixth and seventh positions; the INSERT has no
                    ' column list, so the thirteen values must follow the table's column order.
                    lstrSQL = lstrSQL & "0,"
                    lstrSQL = lstrSQL & "0,"

                    ldblVlr_Encargos = 0
                    ldblVlr_Encargos = BuscaVlrItem(lstrItensServ, "0301000003")
                    lstrSQL = lstrSQL & Chr(34) & Replace(CStr(ldblVlr_Encargos), ",", ".") & Chr(34) & ","


                    ldblVlr_Diversos = 0
                    ldblVlr_Diversos = BuscaVlrItem(lstrItensServ, "0302070002")
                    ldblVlr_Diversos = ldblVlr_Diversos + BuscaVlrItem(lstrItensServ, "0302030005")
                    lstrSQL = lstrSQL & Chr(34) & Replace(CStr(ldblVlr_Diversos), ",", ".") & Chr(34) & ","

                    'Buscando os codigos de serviço de uma NF
                    Dim ldblTaxadosSomado As Double
                    Dim ldblTaxadosSubtraido As Double
                    Dim ldblConveniosSomado As Double
                    Dim ldblConveniosSubtraido As Double
                    Dim ldblEscondido As Double
                    Dim ldblTarifaSocial As Double
                    ldblTaxadosSomado = 0
                    ldblTaxadosSubtraido = 0
                    ldblConveniosSomado = 0
                    ldblConveniosSubtraido = 0
                    ldblEscondido = 0
                    ldblTarifaSocial = 0

                    ' Each pass calls BuscaCodItem with IndCodServ and the full item string, then
                    ' reads CodServ and VlrCodServ; the bound is the length of the trimmed string.
                    For IndCodServ = 1 To Len(Trim(lstrItensServ))
                        BuscaCodItem(IndCodServ, lstrItensServ)

                        ' Each code prefix below matches at most one bucket, so a code adds to one
                        ' accumulator at most and is inserted once.
                        lblnFound = False
                        ' CDbl here turns a dot decimal into a comma first, so 12.50 reads as 12.5
                        ' only under a culture that uses comma as decimal separator.
                        If Mid(CodServ, 1, 4) = "9040" Or Mid(CodServ, 1, 4) = "9050" Then
                            'Convênio de subtração
                            ldblTaxadosSubtraido = ldblTaxadosSubtraido + CDbl(Replace(VlrCodServ, ".", ","))
                            lblnFound = True
                        End If

                        If CodServ = "0302020032" Then
                            'Este item entra como uma tarifa social
                            ldblTarifaSocial = ldblTarifaSocial + CDbl(Replace(VlrCodServ, ".", ","))
                            lblnFound = True
                        End If

                        If Mid(CodServ, 1, 4) = "9080" Then
                            'Convênio de soma
                            ldblTaxadosSomado = ldblTaxadosSomado + CDbl(Replace(VlrCodServ, ".", ","))
                            lblnFound = True
                        End If

                        If Mid(CodServ, 1, 4) = "9030" Then
                            'Convênio de soma
                            ldblConveniosSomado = ldblConveniosSomado + CDbl(Replace(VlrCodServ, ".", ","))
                            lblnFound = True
                        End If


                        ' Val always reads a dot as the decimal point, and stripping the minus
                        ' sign adds the size of the value, so -7.25 adds 7.25.
                        If Mid(CodServ, 1, 4) = "9070" And Mid(CodServ, 1, 10) <> "9070000088" Then
                            'Convênio de subtração
                            ldblConveniosSubtraido = ldblConveniosSubtraido + Val(Replace(VlrCodServ, "-", ""))
                            lblnFound = True
                        End If

                        ' This one code is kept out of the branch above and goes to ldblEscondido
                        ' instead.
                        If Mid(CodServ, 1, 10) = "9070000088" Then
                            'Convênio de subtração
                            ldblEscondido = ldblEscondido + Val(Replace(VlrCodServ, "-", ""))
                            lblnFound = True
                        End If

                        If Mid(CodServ, 1, 4) = "9090" Then
                            ldblEscondido = ldblEscondido + Val(Replace(VlrCodServ, "-", ""))
                            lblnFound = True
                        End If

                        ' Matched items are inserted one statement each, straight away, rather
                        ' than batched like the summary rows; the raw code and value text are
                        ' stored as they are.
                        If lblnFound = True Then

                            ' Values are quoted with double quotes, which is why TextoSQL doubles
                            ' embedded double quotes.
                            lstrSQLItens = "INSERT INTO " & istrTabela & "_itens " & "VALUES ( " & Chr(34)

                            lstrSQLItens = lstrSQLItens & TextoSQL(CodServ) & """,""" & TextoSQL(VlrCodServ) & """)"

                            lEntTempRecbtosDiaBancoItens.TABLE = lstrSQLItens
                            lRepTempRecbtosDiaBancoItens.Execute_2(lEntTempRecbtosDiaBancoItens)
                            lstrSQLItens = ""
                        End If
                    Next
                    ' Taxed total is somado plus tarifa social minus escondido and convênios
                    ' subtraídos; for 10, 5, 3 and 2 that gives 10 + 5 - (3 + 2) = 10.
                    lstrSQL = lstrSQL & """" & Replace(CStr(ldblTaxadosSomado + ldblTarifaSocial - (ldblEscondido + ldblConveniosSubtraido)), ",", ".") & ""","
                    lstrSQL = lstrSQL & """" & Replace(CStr(ldblConveniosSomado), ",", ".") & ""","
                    lstrSQL = lstrSQL & """" & Replace(CStr(ldblTaxadosSubtraido), ",", ".") & ""","

                    ' The total closes the tuple opened above.
                    lstrSQL = lstrSQL & """" & Replace(CStr(ldblVlr_Total), ",", ".") & """)"


                    lintSeq = lintSeq + 1
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    ' DoEvents keeps the form repainting the progress during long runs.
                    System.Windows.Forms.Application.DoEvents()

                Next

                ' lintSeq never exceeds 300 here, so it is the non-empty check that decides
                ' whether a last partial batch is sent.
                If lintSeq <= 300 And Trim(lstrSQL) <> "" Then
                    lEntTempRecbtosDiaBanco.TABLE = lstrSQL
                    lRepTempRecbtosDiaBanco.Execute_2(lEntTempRecbtosDiaBanco)
                End If


            End If


        Catch
            ' The error is shown and swallowed, so lPrint goes on to RelBancoDiario with whatever
            ' was inserted.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaTabela" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Doubles backslashes and double quotes so text fits inside a double-quoted SQL literal; ab"c
    ''' becomes ab""c and Nothing becomes empty.
    ''' </summary>
    Private Function TextoSQL(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("\", "\\").Replace("""", """""")
    End Function

    ''' <summary>
    ''' Builds the summary query over istrTabela, so it is only meaningful after MontaTabela has set
    ''' that name; on error it returns Nothing.
    ''' </summary>
    Private Function MontaSQL() As String
        Try

            Dim lstrSQL As String
            lstrSQL = ""
            lstrSQL = lstrSQL & "SELECT DATAPAG, "
            lstrSQL = lstrSQL & "       BANCO, "
            lstrSQL = lstrSQL & "       NMBANCO, "
            lstrSQL = lstrSQL & "       COUNT(*)       AS NCONS, "
            lstrSQL = lstrSQL & "       SUM(KWH_FAT)   AS KWH_FAT, "
            lstrSQL = lstrSQL & "       SUM(CONSUMO)   AS CONSUMO, "
            lstrSQL = lstrSQL & "       SUM(ARREDON)   AS ARREDON, "
            lstrSQL = lstrSQL & "       SUM(SOBTAXA)   AS SOBTAXA, "
            lstrSQL = lstrSQL & "       SUM(ILUM)      AS ILUM,  "
            lstrSQL = lstrSQL & "       SUM(ENCARGOS)  AS ENCARGOS, "
            lstrSQL = lstrSQL & "       SUM(DIVERSOS)  AS DIVERSOS, "
            lstrSQL = lstrSQL & "       SUM(CONVENIOS) AS CONVENIOS, "
            lstrSQL = lstrSQL & "       SUM(TAXADOS)   AS TAXADOS, "
            lstrSQL = lstrSQL & "       SUM(TOTAL)     AS TOTAL "
            lstrSQL = lstrSQL & "  FROM " & istrTabela & " "
            ' One row comes out per date and bank code, and ordering by date keeps each date's
            ' rows together, which the date break in RelBancoDiario relies on.
            lstrSQL = lstrSQL & " GROUP BY DATAPAG, BANCO "
            lstrSQL = lstrSQL & " ORDER BY DATAPAG, BANCO "
            MontaSQL = lstrSQL

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Turns the grouped rows into report rows: on each new date it writes the previous date's
    ''' total, then a heading row, then one detail row per bank, and after the loop the total for
    ''' the last date; any error goes back to lPrint.
    ''' </summary>
    Private Sub RelBancoDiario(ByVal lstrCabecalho As String)

        'Declaração de Objetos  
        Dim lrstControle2 As DataTable = New DataTable

        'Declaração de Variáveis
        Dim lstrSQL As String
        Dim lstrHistorico As String
        Dim lstrLinhaTmp As String
        Dim lintBanco As Integer
        Dim ldtmDataBase As Date
        Dim ldtmDataPag As Date
        Dim lintNcons As Integer
        Dim ldblKwh_Fat As Double
        Dim ldblConsumo As Double
        Dim ldblArredon As Double
        Dim ldblSobtaxa As Double
        Dim ldblIlum As Double
        Dim ldblEncargos As Double
        Dim ldblDiversos As Double
        Dim ldblConvenios As Double
        Dim ldblTaxados As Double
        Dim ldblTotal As Double
        Dim lstrNmBanco As String
        Dim larrLinha2() As String
        Dim larrLinha3() As String
        Dim larrCabeca() As String

        'Entidades e Repositórios
        Dim lEntTempRecbtosDiaBanco As New entidadeTempRecbtosDiaBanco
        Dim lRepTempRecbtosDiaBanco As New repositorioTempRecbtosDiaBanco
        Dim vetLogo() As Byte

        Dim lbnkEMP As Object
        Dim lEntEmpresa As New entidadeEmpresa
        Dim lRepEmpresa As New repositorioEmpresa
        Dim lEntEmpresaItem As entidadeEmpresa

        Try

            ' When several company rows exist, the loop keeps the logo of the last one.
            lbnkEMP = lRepEmpresa.Select(lEntEmpresa)
            If lbnkEMP.Count <> 0 Then

                For Each lEntEmpresaItem In lbnkEMP

                    vetLogo = lEntEmpresaItem.LOGOTIPO

                Next

            End If

            ' With an empty header larrCabeca stays unset, and the Rows.Add calls below then fail
            ' and the error is rethrown to lPrint.
            If lstrCabecalho <> "" Then larrCabeca = lstrCabecalho.Split(CChar("|"))

            lblInfo.Text = " Montando relatório..."
            lblInfo.Refresh()

            lstrSQL = MontaSQL()

            lEntTempRecbtosDiaBanco.TABLE = lstrSQL
            ' Execute_2 also runs the INSERT batches in MontaTabela; with this SELECT it returns
            ' the rows as a DataTable.
            lrstControle2 = lRepTempRecbtosDiaBanco.Execute_2(lEntTempRecbtosDiaBanco)

            If lrstControle2.Rows.Count > 0 Then

                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, lrstControle2.Columns.Count, "")

                ' The starting value marks that no date has been seen; a first group dated
                ' 1900-01-01 matches it and so gets no heading row.
                ldtmDataBase = CDate("01/01/1900")

                For Each lrowControle As DataRow In lrstControle2.Rows

                    ' Null fields fall back to defaults, with numeric defaults given as the string
                    ' 0 and converted by CInt or CDbl.
                    ldtmDataPag = CDate(IIf(IsDBNull(lrowControle("datapag")), "1900-01-01", lrowControle("datapag")))

                    lintBanco = CInt(IIf(IsDBNull(lrowControle("banco")), "0", lrowControle("banco")))

                    lstrNmBanco = Trim(CStr(IIf(IsDBNull(lrowControle("nmbanco")), "", lrowControle("nmbanco"))))

                    lintNcons = CInt(IIf(IsDBNull(lrowControle("ncons")), "0", lrowControle("ncons")))
                    ldblKwh_Fat = CDbl(IIf(IsDBNull(lrowControle("kwh_fat")), "0", lrowControle("kwh_fat")))
                    ldblConsumo = CDbl(IIf(IsDBNull(lrowControle("consumo")), "0", lrowControle("consumo")))
                    ldblArredon = CDbl(IIf(IsDBNull(lrowControle("arredon")), "0", lrowControle("arredon")))
                    ldblSobtaxa = CDbl(IIf(IsDBNull(lrowControle("sobtaxa")), "0", lrowControle("sobtaxa")))
                    ldblIlum = CDbl(IIf(IsDBNull(lrowControle("ilum")), "0", lrowControle("ilum")))
                    ldblEncargos = CDbl(IIf(IsDBNull(lrowControle("encargos")), "0", lrowControle("encargos")))
                    ldblDiversos = CDbl(IIf(IsDBNull(lrowControle("diversos")), "0", lrowControle("diversos")))
                    ldblConvenios = CDbl(IIf(IsDBNull(lrowControle("convenios")), "0", lrowControle("convenios")))
                    ldblTaxados = CDbl(IIf(IsDBNull(lrowControle("taxados")), "0", lrowControle("taxados")))
                    ldblTotal = CDbl(IIf(IsDBNull(lrowControle("total")), "0", lrowControle("total")))

                    If ldtmDataBase <> ldtmDataPag Then

                        ' The first date has no earlier date to total, so the total row is skipped
                        ' there.
                        If ldtmDataBase <> CDate("01/01/1900") Then

                            lstrLinhaTmp = ""
                            lstrLinhaTmp = lstrLinhaTmp & "TOTAL GERAL" & "|"
                            lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(1), 0) & "|"
                            lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(2), 0) & "|"
                            lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(3), 2) & "|"
                            lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(4), 2) & "|"
                            lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(5), 2) & "|"
                            lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(6), 2) & "|"
                            lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(7), 2) & "|"
                            lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(8), 2) & "|"
                            lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(9), 2) & "|"
                            lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(10), 2) & "|"
                            lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(11), 2)

                            If lstrLinhaTmp <> "" Then larrLinha3 = lstrLinhaTmp.Split(CChar("|"))

                            ' The total row carries the previous date in the GRUPO column, so it
                            ' stays with the rows it sums.
                            dt_Relatorio_1.Rows.Add(larrLinha3(0), larrLinha3(1), larrLinha3(2), larrLinha3(3), larrLinha3(4), larrLinha3(5), larrLinha3(6), larrLinha3(7), larrLinha3(8), larrLinha3(9), larrLinha3(10), larrLinha3(11), larrCabeca(0), larrCabeca(1), larrCabeca(2), VB6.Format(ldtmDataBase, "dd/mm/yyyy") _
                                                                   , gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, vetLogo)

                            idblTot(1) = 0
                            idblTot(2) = 0
                            idblTot(3) = 0
                            idblTot(4) = 0
                            idblTot(5) = 0
                            idblTot(6) = 0
                            idblTot(7) = 0
                            idblTot(8) = 0
                            idblTot(9) = 0
                            idblTot(10) = 0
                            idblTot(11) = 0

                        End If


                        ldtmDataBase = ldtmDataPag

                        ' Twelve labels, one per GRUPO column, written as an ordinary data row on
                        ' each new date.
                        lstrHistorico = "Banco|No Cons|Kwh Fat.|Fornecimento|Arredond| Sobre Taxa|Tx. Ilum|Encargos|Diversos|Convenios|Taxados| Total"

                        If lstrHistorico <> "" Then larrLinha2 = lstrHistorico.Split(CChar("|"))

                        dt_Relatorio_1.Rows.Add(larrLinha2(0), larrLinha2(1), larrLinha2(2), larrLinha2(3), larrLinha2(4), larrLinha2(5), larrLinha2(6), larrLinha2(7), larrLinha2(8), larrLinha2(9), larrLinha2(10), larrLinha2(11), larrCabeca(0), larrCabeca(1), larrCabeca(2), VB6.Format(ldtmDataPag, "dd/mm/yyyy") _
                                                               , gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, vetLogo)

                    End If

                    lstrLinhaTmp = ""
                    ' The bank code is padded to three digits, so bank 1 shows as 001 followed by
                    ' the name; the name must not contain | or the split below shifts the later
                    ' columns.
                    lstrLinhaTmp = lstrLinhaTmp & VB6.Format(lintBanco, "000") & " - " & lstrNmBanco & "|"
                    lstrLinhaTmp = lstrLinhaTmp & FormatNumber(lintNcons, 0) & "|"
                    lstrLinhaTmp = lstrLinhaTmp & FormatNumber(ldblKwh_Fat, 0) & "|"
                    ' FormatNumber groups and rounds per the current culture, so 1234.5 with two
                    ' places may show as 1.234,50 or 1,234.50.
                    lstrLinhaTmp = lstrLinhaTmp & FormatNumber(ldblConsumo, 2) & "|"
                    lstrLinhaTmp = lstrLinhaTmp & FormatNumber(ldblArredon, 2) & "|"
                    lstrLinhaTmp = lstrLinhaTmp & FormatNumber(ldblSobtaxa, 2) & "|"
                    lstrLinhaTmp = lstrLinhaTmp & FormatNumber(ldblIlum, 2) & "|"
                    lstrLinhaTmp = lstrLinhaTmp & FormatNumber(ldblEncargos, 2) & "|"
                    lstrLinhaTmp = lstrLinhaTmp & FormatNumber(ldblDiversos, 2) & "|"
                    lstrLinhaTmp = lstrLinhaTmp & FormatNumber(ldblConvenios, 2) & "|"
                    lstrLinhaTmp = lstrLinhaTmp & FormatNumber(ldblTaxados, 2) & "|"
                    lstrLinhaTmp = lstrLinhaTmp & FormatNumber(ldblTotal, 2)

                    If lstrLinhaTmp <> "" Then larrLinha3 = lstrLinhaTmp.Split(CChar("|"))

                    dt_Relatorio_1.Rows.Add(larrLinha3(0), larrLinha3(1), larrLinha3(2), larrLinha3(3), larrLinha3(4), larrLinha3(5), larrLinha3(6), larrLinha3(7), larrLinha3(8), larrLinha3(9), larrLinha3(10), larrLinha3(11), larrCabeca(0), larrCabeca(1), larrCabeca(2), VB6.Format(ldtmDataPag, "dd/mm/yyyy") _
                                                           , gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, vetLogo)


                    'atualizando os totais do dia
                    idblTot(1) = idblTot(1) + lintNcons
                    ' Slots 1 to 11 follow the column order of the detail line, from number of
                    ' consumers through total.
                    idblTot(2) = idblTot(2) + ldblKwh_Fat
                    idblTot(3) = idblTot(3) + ldblConsumo
                    idblTot(4) = idblTot(4) + ldblArredon
                    idblTot(5) = idblTot(5) + ldblSobtaxa
                    idblTot(6) = idblTot(6) + ldblIlum
                    idblTot(7) = idblTot(7) + ldblEncargos
                    idblTot(8) = idblTot(8) + ldblDiversos
                    idblTot(9) = idblTot(9) + ldblConvenios
                    idblTot(10) = idblTot(10) + ldblTaxados
                    idblTot(11) = idblTot(11) + ldblTotal

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")


                Next


                'Totalizando o dia
                lstrLinhaTmp = ""
                ' After the loop ldtmDataPag still holds the last row's date, so the final total
                ' is grouped with that date's rows.
                lstrLinhaTmp = lstrLinhaTmp & "TOTAL GERAL" & "|"
                lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(1), 0) & "|"
                lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(2), 0) & "|"
                lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(3), 2) & "|"
                lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(4), 2) & "|"
                lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(5), 2) & "|"
                lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(6), 2) & "|"
                lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(7), 2) & "|"
                lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(8), 2) & "|"
                lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(9), 2) & "|"
                lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(10), 2) & "|"
                lstrLinhaTmp = lstrLinhaTmp & FormatNumber(idblTot(11), 2)

                If lstrLinhaTmp <> "" Then larrLinha3 = lstrLinhaTmp.Split(CChar("|"))

                dt_Relatorio_1.Rows.Add(larrLinha3(0), larrLinha3(1), larrLinha3(2), larrLinha3(3), larrLinha3(4), larrLinha3(5), larrLinha3(6), larrLinha3(7), larrLinha3(8), larrLinha3(9), larrLinha3(10), larrLinha3(11), larrCabeca(0), larrCabeca(1), larrCabeca(2), VB6.Format(ldtmDataPag, "dd/mm/yyyy") _
                                                       , gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, vetLogo)

                ' Zeroed because idblTot is a form field and would otherwise carry into the next
                ' print.
                idblTot(1) = 0
                idblTot(2) = 0
                idblTot(3) = 0
                idblTot(4) = 0
                idblTot(5) = 0
                idblTot(6) = 0
                idblTot(7) = 0
                idblTot(8) = 0
                idblTot(9) = 0
                idblTot(10) = 0
                idblTot(11) = 0

            Else
                ' No rows are added here, so lPrint then finds zero rows as well and shows its own
                ' message too.
                MessageBox.Show("Não foi encontrado recebimentos no período " & "selecionado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If


        Catch excep As Exception

            Throw

        End Try


    End Sub

End Class
