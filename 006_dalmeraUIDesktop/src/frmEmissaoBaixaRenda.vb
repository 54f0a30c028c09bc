' Builds a monthly summary of invoice counts, kWh and tariff values, grouped by phase and
' consumption band, and exports it as XML, CSV or a printed report. Processing (cmdProcessar)
' empties two helper tables. MontaTabela then prices each invoice of the chosen month with grupo
' 'B' and codclas 9000–9999 into aux_planilha_baixa_renda, and totals those rows into the _total
' table. Generating and printing only read that _total table, so Processar must run first. The
' form creates the helper tables on load and drops them on close. All SQL goes through two reused
' entity/repository pairs whose QUERY_NAME is set before each call.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' Holds the state the handlers share: the helper table name, the output path and file prefix, the
''' query result fields and the company data for the report. Errors are caught per routine and shown
''' with Err.Description and the routine name, so a failure ends only that routine.
''' MontaDetalheArquivoXML has no handler of its own, so its errors surface in GerarXML's message.
''' </summary>
Friend Class frmEmissaoBaixaRenda
    '----------------------------------------------------
    'Objetivo: Rotinas do Oficio Aneel  nº 0411/2010-SRC/ANEEL
    '----------------------------------------------------

    Dim istrTabela As String   '--- Nome da tabela auxiliar
    ''' <summary>
    ''' Holds only the prefix. NomeArquivoXML appends the two-digit month, the year, _V with the
    ''' version, and .XML.
    ''' </summary>
    Dim istrArquivo As String  '--- Nome do DMR
    ''' <summary>
    ''' Load gives this a trailing backslash. After that it follows whatever txtDir holds, through
    ''' txtDir's TextChanged and Leave handlers.
    ''' </summary>
    Dim istrCaminho As String  '--- Caminho do DMR

    '--- Entidade AtualizaBancoDados
    Private objatualizabancodados As New ENTIDADE.entidadeAtualizaBancoDados
    ''' <summary>
    ''' This pair runs SELECT statements. QUERY_NAME is set on the entity, and Consultar returns the
    ''' rows as a DataTable.
    ''' </summary>
    Private repositorioatualizabancodados As New BLL.Repositorio.repositorioAtualizaBancoDados

    '--- Entidade Executa AtualizaBancoDados
    Private objexecatualizabancodados As New ENTIDADE.entidadeAtualizaBancoDados
    ''' <summary>
    ''' This second pair runs statements that return no rows (DROP, CREATE, DELETE, INSERT) through
    ''' Execute. Both pairs are reused for every statement, so QUERY_NAME must be set right before
    ''' each Consultar or Execute.
    ''' </summary>
    Private repositorioexecatualizabancodados As New BLL.Repositorio.repositorioAtualizaBancoDados

    ''' <summary>
    ''' This result field is shared: MontaTabela, GerarXML, MontaDetalheArquivoXML, GerarCSV,
    ''' BaixaRenda and Residencial all assign it. A For Each already running over dt.Rows keeps its
    ''' rows when a routine it calls reassigns dt, because For Each reads the collection once at the
    ''' start.
    ''' </summary>
    Private dt As DataTable
    ''' <summary>
    ''' Holds one phase/band slice of the detail table while MontaTabela builds the totals.
    ''' </summary>
    Private dt1 As DataTable
    Private dt2 As DataTable
    Private dt3 As DataTable

    ''' <summary>
    ''' Company data that EmitirPlanilha passes to sDadosEmpresa before printing. lPrint puts
    ''' LImagem into the IMAGEM column of each report row.
    ''' </summary>
    Dim LImagem As Byte()
    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'Esta chamada é exigida pelo Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Leaving the month picker rebuilds the suggested file name for the new month. It also resets
    ''' txtDir to istrCaminho.
    ''' </summary>
    Private Sub DTPMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DTPMesAno.Leave
        Call NomeArquivoXML()
    End Sub

    ''' <summary>
    ''' Sets up state in the order NomeArquivoXML needs: the table name, today's month in the
    ''' picker, the path and the file prefix come first, then the version, then the file name. After
    ''' that it drops both helper tables and recreates them, so each opening of the form starts with
    ''' empty tables.
    ''' </summary>
    Private Sub frmEmissaoBaixaRenda_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            '--- Abastece Variaveis
            istrTabela = "aux_planilha_baixa_renda"
            DTPMesAno.Value = Date.Now
            istrCaminho = GetConfig("caminho.xml", Nothing, Nothing, "")
            ' An empty setting, or the value "-1", falls back to the folder of the running
            ' executable.
            If Len(Trim(istrCaminho)) = 0 Or Trim(istrCaminho) = "-1" Then
                istrCaminho = My.Application.Info.DirectoryPath
            End If
            ' Guarantees the trailing backslash, so the path can be joined straight to the file
            ' name. A path ending in "saida" becomes "saida\".
            If Strings.Right(Trim(istrCaminho), 1) <> "\" Then
                istrCaminho = istrCaminho & "\"
            End If
            ' With month 03/2010 and version 01, NomeArquivoXML turns this prefix into a name
            ' ending in _89_032010_V01.XML.
            istrArquivo = "APLDMR" & gstrEmpresa_CodRes89 & "_" & gstrEmpresa_Sigla & "_89_"

            txtVersao.Text = "01"
            NomeArquivoXML()

            'Qualquer rotina que utilize tabela auxiliar deve verificar sua existência,
            'apagando-a e recriando-a ao chamar o módulo que a utiliza.

            Dim strTabela00 As String
            ' sCriaTabelaAuxiliar creates the detail table with a plain CREATE TABLE, which would
            ' fail if a copy were still there. That is why both tables are dropped first.
            strTabela00 = "DROP TABLE IF EXISTS " & istrTabela
            objexecatualizabancodados.QUERY_NAME = strTabela00
            repositorioexecatualizabancodados.Execute(objexecatualizabancodados)

            strTabela00 = "DROP TABLE IF EXISTS " & istrTabela & "_total "
            objexecatualizabancodados.QUERY_NAME = strTabela00
            repositorioexecatualizabancodados.Execute(objexecatualizabancodados)

            Call sCriaTabelaAuxiliar()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEmissaoBaixaRenda_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmEmissaoBaixaRenda_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            ' Esc closes the form through the close button's handler, and Enter is passed to
            ' TabEnter. Afterwards the KeyAscii value is written back to the event. If it is 0,
            ' the key is marked handled so the control does not receive it.
            Select Case KeyAscii
                Case 27
                    Call cmdFechar_Click(cmdFechar, New System.EventArgs())
                Case 13
                    Call TabEnter(KeyAscii, eventArgs)
            End Select
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEmissaoBaixaRenda_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Every change to txtDir updates istrCaminho, including changes made by NomeArquivoXML and by
    ''' the folder dialog. So istrCaminho matches the box after each edit.
    ''' </summary>
    Private Sub txtDir_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDir.TextChanged
        Dim thisTextBox As System.Windows.Forms.TextBox
        thisTextBox = txtDir
        istrCaminho = thisTextBox.Text
        thisTextBox = Nothing
    End Sub

    ''' <summary>
    ''' Selects the whole version text on entry, so typing replaces it instead of adding to it.
    ''' </summary>
    Private Sub txtVersao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVersao.Enter
        Dim thisTextBox As System.Windows.Forms.TextBox
        thisTextBox = txtVersao
        thisTextBox.SelectionStart = 0
        thisTextBox.SelectionLength = Len(thisTextBox.Text)
        thisTextBox = Nothing
    End Sub

    ''' <summary>
    ''' Pads the version to two digits, so "1" becomes "01". It then rebuilds the file name, whose
    ''' _Vnn part comes from this box.
    ''' </summary>
    Private Sub txtVersao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVersao.Leave
        Dim thisTextBox As System.Windows.Forms.TextBox
        thisTextBox = txtVersao
        thisTextBox.Text = VB6.Format(thisTextBox.Text, "00")
        Call NomeArquivoXML()
        thisTextBox = Nothing
    End Sub

    ''' <summary>
    ''' Selects the whole directory text on entry, the same way as for the version box.
    ''' </summary>
    Private Sub txtDir_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDir.Enter
        Dim thisTextBox As System.Windows.Forms.TextBox
        thisTextBox = txtDir
        thisTextBox.SelectionStart = 0
        thisTextBox.SelectionLength = Len(thisTextBox.Text)
        thisTextBox = Nothing
    End Sub

    ''' <summary>
    ''' An empty directory is refused: a message is shown, NomeArquivoXML runs, and focus goes back
    ''' to the box. A non-empty value is stored in istrCaminho, as TextChanged has already done.
    ''' </summary>
    Private Sub txtDir_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDir.Leave
        Try
            Dim thisTextBox As System.Windows.Forms.TextBox
            thisTextBox = txtDir
            If Len(Trim(thisTextBox.Text)) = 0 Then
                MsgBox("Este campo é de preenchimento obrigatório!", MsgBoxStyle.Information, "Mensagem do Sistema")
                Call NomeArquivoXML()
                thisTextBox.Focus()
            Else
                istrCaminho = thisTextBox.Text
            End If
            thisTextBox = Nothing
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDir_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSalvarArq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvarArq.Click
        Try
            Dim thisButton As System.Windows.Forms.Button
            thisButton = cmdSalvarArq

            ' Only an OK result changes the directory. The chosen folder gets a trailing
            ' backslash, and setting txtDir.Text fires txtDir_TextChanged, which updates
            ' istrCaminho.
            If fbdressarcimento.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtDir.Text = fbdressarcimento.SelectedPath & "\"
            End If
            thisButton = Nothing
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvarArq_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the totals already stored in the _total table; it does not run MontaTabela again. If
    ''' processing was never done, or was done for another month, the export finds no rows and shows
    ''' its no-data message.
    ''' </summary>
    Private Sub cmdGerar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGerar.Click
        Try

            Cursor = System.Windows.Forms.Cursors.WaitCursor

            Dim bModo As Boolean
            bModo = False
            ' Disables the inputs and buttons for the length of the export. DoEvents lets the form
            ' repaint them as disabled before the work starts.
            Call LigDes(bModo)
            Application.DoEvents()

            ' Each click writes one format: CSV when the box is checked, XML otherwise. Both take
            ' the file name from txtDir and txtArquivo.
            If chkCSV.CheckState = CheckState.Checked Then
                Call GerarCSV()
            Else
                Call GerarXML()
            End If

            bModo = True
            Call LigDes(bModo)
            Application.DoEvents()

            Cursor = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGerar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Runs the monthly processing. Both helper tables are emptied before the directory check, so
    ''' even a refused run removes the previous run's rows. The _total table therefore only ever
    ''' holds the month processed last.
    ''' </summary>
    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
        Try
            Cursor = System.Windows.Forms.Cursors.WaitCursor

            Dim strTabela01 As String
            Dim bModo As Boolean

            strTabela01 = "DELETE FROM " & istrTabela
            objexecatualizabancodados.QUERY_NAME = strTabela01
            repositorioexecatualizabancodados.Execute(objexecatualizabancodados)

            strTabela01 = "DELETE FROM " & istrTabela & "_total "
            objexecatualizabancodados.QUERY_NAME = strTabela01
            repositorioexecatualizabancodados.Execute(objexecatualizabancodados)

            ' A directory is required before processing, even though MontaTabela itself writes
            ' only to the helper tables.
            If Len(Trim(txtDir.Text)) = 0 Then
                MsgBox("Arquivo de destino não foi informado!", MsgBoxStyle.Information, "Mensagem do Sistema")
                txtDir.Focus()
            Else

                bModo = False
                Call LigDes(bModo)
                Application.DoEvents()

                ' MontaTabela returns True only when the invoice query found rows. It also returns
                ' False after showing its own error message, and in that case the no-invoices
                ' message below follows it.
                If MontaTabela() Then
                    lblInfo.Text = "Pronto!"
                    lblInfo.Refresh()
                    ' Printing is offered right after a successful run. cmdImprimir prints the
                    ' same table later on.
                    If MsgBox("Deseja Imprimir a Planilha agora?", MsgBoxStyle.YesNo, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                        Call EmitirPlanilha()
                    End If
                Else
                    lblInfo.Text = ""
                    lblInfo.Refresh()
                    MsgBox("Não existem faturas de consumidores residenciais no mês selecionado!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                End If


                bModo = True
                Call LigDes(bModo)

            End If

            Cursor = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prints whatever the _total table holds at the moment. Without an earlier Processar the table
    ''' is empty, and lPrint reports that there are no rows.
    ''' </summary>
    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
        Try
            '--- EMITE A PLANILHA
            Cursor = System.Windows.Forms.Cursors.WaitCursor

            Dim bModo As Boolean
            bModo = False
            Call LigDes(bModo)
            Application.DoEvents()

            Call EmitirPlanilha()

            bModo = True
            Call LigDes(bModo)
            Application.DoEvents()

            Cursor = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        '--- FINALIZA O FORMULÁRIO E VOLTA AO MENU
        Close()
    End Sub

    ''' <summary>
    ''' Fills the helper tables for the month in DTPMesAno in two passes. The first pass reads each
    ''' qualifying invoice, prices it with Residencial and BaixaRenda, and inserts a detail row
    ''' whose t1–t4 columns depend on codclas and jul2010. The second pass reads the detail rows
    ''' back for each of 3 phases × 6 bands and inserts one total row per pair, 18 in all. Both
    ''' tables must be empty beforehand, which cmdProcessar ensures. Returns True when invoices were
    ''' found.
    ''' </summary>
    Private Function MontaTabela() As Boolean
        Try
            '--- Quantidades por faixa/fase
            Dim dblQtdeTotal As Double
            Dim dblQtdeT1 As Double
            Dim dblQtdeT2 As Double
            Dim dblQtdeT3 As Double
            Dim dblQtdeT4 As Double

            '--- kWh por faixa/fase
            Dim dblkWhT1 As Double
            Dim dblkWhT2 As Double
            Dim dblkWhT3 As Double
            Dim dblkWhT4 As Double

            '--- Valores por faixa/fase
            Dim dblValorT1 As Double
            Dim dblBxValorT1 As Double
            Dim dblBxValorT2 As Double
            Dim dblValorT2 As Double
            Dim dblBxValorT3 As Double
            Dim dblValorT3 As Double
            Dim dblBxValorT4 As Double
            Dim dblValorT4 As Double

            Dim dblMediakWhc As Double
            Dim dblMediaValor As Double

            Dim dblResidencial As Double
            Dim dblBaixaRenda As Double

            Dim bHouve As Boolean

            Dim strFase As String
            Dim strJul2010 As String
            Dim strBx0402 As String
            Dim DtLeitAtual As Date
            Dim DtLeitAnterior As Date
            Dim strItensServ As String

            Dim strZona As String
            Dim strLivro As String
            Dim strConta As String
            Dim strCodClas As String

            MontaTabela = False
            Dim strMsg As String

            lblInfo.Text = " Buscando os dados..."
            lblInfo.Refresh()

            strMsg = ""
            strMsg = strMsg & "SELECT " & vbNewLine
            strMsg = strMsg & "       `nf`.`mesano_ref`, " & vbNewLine
            strMsg = strMsg & "       `nf`.`zona`, " & vbNewLine
            strMsg = strMsg & "       `nf`.`livro`, " & vbNewLine
            strMsg = strMsg & "       `nf`.`conta`, " & vbNewLine
            strMsg = strMsg & "       `nf`.`codclas`, " & vbNewLine
            strMsg = strMsg & "       `nf`.`fase`, " & vbNewLine
            strMsg = strMsg & "       `nf`.`dataleit`, " & vbNewLine
            strMsg = strMsg & "       `nf`.`dataleitant`, " & vbNewLine
            strMsg = strMsg & "       `nf`.`itensserv`, " & vbNewLine
            strMsg = strMsg & "       `nf`.`grupo`, " & vbNewLine
            strMsg = strMsg & "       IFNULL(`uc_faturamento`.`jul2010`,'N') AS `jul2010`, " & vbNewLine
            strMsg = strMsg & "       IFNULL(`uc_faturamento`.`bx0402`,'N') AS `bx0402` " & vbNewLine
            strMsg = strMsg & "  FROM `nf` " & vbNewLine
            strMsg = strMsg & " LEFT JOIN `uc_faturamento` ON(`uc_faturamento`.`zona` = `nf`.`zona` AND `uc_faturamento`.`livro` = `nf`.`livro` AND `uc_faturamento`.`conta` = `nf`.`conta`) " & vbNewLine
            ' mesano_ref is compared as a number; for March 2010 the filter value is 201003.
            strMsg = strMsg & " WHERE `nf`.`mesano_ref` = " & CInt(VB6.Format(DTPMesAno.Value, "yyyymm")) & " " & vbNewLine ' NUMERICO
            strMsg = strMsg & "   AND `nf`.`grupo` = 'B' " & vbNewLine
            ' When an account has no uc_faturamento row, the IFNULLs make jul2010 and bx0402 'N'.
            ' Such invoices can only take the branch for class 9101 and for 9104–9106 with jul2010
            ' 'N'.
            strMsg = strMsg & "   AND (`nf`.`codclas` >= 9000 AND `nf`.`codclas` <= 9999) "

            objatualizabancodados.QUERY_NAME = strMsg
            dt = repositorioatualizabancodados.Consultar(objatualizabancodados)

            If dt.Rows.Count > 0 Then

                ' bHouve only records that invoices existed. It alone decides whether the totals
                ' pass runs and what is returned, even if no detail row was written.
                bHouve = dt.Rows.Count > 0

                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")
                ' Residencial and BaixaRenda assign the shared dt field for their tariff queries
                ' inside this loop. The loop is not affected, because For Each took dt.Rows before
                ' the first pass.
                For Each item As DataRow In dt.Rows
                    strItensServ = Trim(IIf(IsDBNull(item("itensserv")), "", item("itensserv")))
                    strJul2010 = Trim(IIf(IsDBNull(item("jul2010")), "N", item("jul2010")))
                    strBx0402 = Trim(IIf(IsDBNull(item("bx0402")), "N", item("bx0402")))
                    strFase = Trim(IIf(IsDBNull(item("fase")), "M", item("fase")))
                    ' Two figures are read from the invoice's itensserv text with BuscaVlrItem,
                    ' using different codes. The first is used as the kWh figure everywhere. The
                    ' second is written to the bxvalor columns, but only by the two jul2010 = 'S'
                    ' branches.
                    dblMediakWhc = BuscaVlrItem(strItensServ, "030201009")
                    dblMediaValor = BuscaVlrItem(strItensServ, "030202009")
                    ' Null keys fall back to placeholder text, and null reading dates fall back to
                    ' 1900-01-01, so a null column does not stop the row.
                    strZona = Trim(IIf(IsDBNull(item("zona")), "000", item("zona")))
                    strLivro = Trim(IIf(IsDBNull(item("livro")), "000", item("livro")))
                    strConta = Trim(IIf(IsDBNull(item("conta")), "000", item("conta")))
                    strCodClas = Trim(IIf(IsDBNull(item("codclas")), "0000", item("codclas")))
                    DtLeitAtual = IIf(IsDBNull(item("dataleit")), "1900-01-01", item("dataleit"))
                    DtLeitAnterior = IIf(IsDBNull(item("dataleitant")), "1900-01-01", item("dataleitant"))

                    ' With chkZeraValores checked, classes 9104–9106 are stored with zero kWh and
                    ' zero value. The zero also goes into kwhc, so these rows land in the first
                    ' band (kwhc <= 30) when totals are built.
                    If strCodClas = "9104" Or strCodClas = "9105" Or strCodClas = "9106" Then
                        '--- Zera os Valores da Baixa Renda nas Classes Especiais
                        If chkZeraValores.CheckState = CheckState.Checked Then
                            dblMediakWhc = 0
                            dblMediaValor = 0
                        End If
                    End If

                    '--- Monta o strMsg para gravar na Tabela Auxiliar
                    strMsg = ""
                    ' Each row's statement is finished by one of the three class branches below,
                    ' which append the tN columns and the closing semicolon. Their class and
                    ' jul2010 conditions exclude each other, so at most one of them matches a row.
                    ' A row that none of them matches is not written.
                    strMsg = strMsg & "INSERT INTO " & istrTabela & " SET "
                    strMsg = strMsg & " `fase` = '" & strFase & "', "
                    ' kwhc holds the full consumption of every written row, and the totals pass
                    ' uses it to choose the band. Commas are replaced by dots so the number is
                    ' valid SQL.
                    strMsg = strMsg & " `kwhc` = " & Replace(Arredondar(dblMediakWhc, 0), ",", ".") & ", "
                    strMsg = strMsg & " `zona` = '" & strZona & "', "
                    strMsg = strMsg & " `livro` = '" & strLivro & "', "
                    strMsg = strMsg & " `conta` = '" & strConta & "', "
                    strMsg = strMsg & " `codclas` = '" & strCodClas & "', "
                    strMsg = strMsg & " `bx0402` = '" & strBx0402 & "', "

                    '--- Residencial
                    If strCodClas = "9101" Or (strJul2010 = "N" And (strCodClas = "9104" Or strCodClas = "9105" Or strCodClas = "9106")) Then
                        ' This branch takes class 9101, and 9104–9106 when jul2010 is 'N'. Only
                        ' bx0402 = 'S' gets values. For example, 200 kWh is stored as t1_kwhc 200,
                        ' with t1_valor = Residencial(200, …) and t1_bxvalor = BaixaRenda(200, …).
                        ' Otherwise the row is stored with zeros, but it still counts in restotal.
                        dblResidencial = IIf(strBx0402 = "S", Residencial(dblMediakWhc, DtLeitAnterior, DtLeitAtual), 0)
                        ' For reference month 02/2010, BaixaRenda gets two fixed dates made with
                        ' CDate instead of the reading dates. Every other month uses the invoice's
                        ' own reading dates.
                        dblBaixaRenda = IIf(strBx0402 = "S", BaixaRenda(dblMediakWhc, IIf(VB6.Format(DTPMesAno.Value, "mm/yyyy") = "02/2010", CDate("01/02/2010"), DtLeitAnterior), IIf(VB6.Format(DTPMesAno.Value, "mm/yyyy") = "02/2010", CDate("01/03/2010"), DtLeitAtual)), 0)
                        '--- kWh
                        strMsg = strMsg & " `t1_kwhc` = '" & Replace(Arredondar(IIf(strBx0402 = "S", dblMediakWhc, 0), 0), ",", ".") & "', "
                        strMsg = strMsg & " `t2_kwhc` = '" & Replace(Arredondar(0, 0), ",", ".") & "', "
                        strMsg = strMsg & " `t3_kwhc` = '" & Replace(Arredondar(0, 0), ",", ".") & "', "
                        strMsg = strMsg & " `t4_kwhc` = '" & Replace(Arredondar(0, 0), ",", ".") & "', "
                        '--- R$
                        strMsg = strMsg & " `t1_valor` = '" & Replace(dblResidencial, ",", ".") & "', "
                        strMsg = strMsg & " `t1_bxvalor` = '" & Replace(dblBaixaRenda, ",", ".") & "', "
                        strMsg = strMsg & " `t2_bxvalor` = '" & Replace(0, ",", ".") & "', "
                        strMsg = strMsg & " `t3_bxvalor` = '" & Replace(0, ",", ".") & "', "
                        strMsg = strMsg & " `t2_valor` = '" & Replace(0, ",", ".") & "', "
                        strMsg = strMsg & " `t3_valor` = '" & Replace(0, ",", ".") & "', "
                        strMsg = strMsg & " `t4_bxvalor` = '" & Replace(0, ",", ".") & "', "
                        strMsg = strMsg & " `t4_valor` = '" & Replace(0, ",", ".") & "'; "
                    End If

                    '--- Baixa Renda (9104)
                    If strCodClas = "9104" And strJul2010 = "S" Then
                        ' Class 9104 with jul2010 'S' puts kWh and value in t2, and repeats them
                        ' in t4 when bx0402 is 'S'. For example, 150 kWh with value 40.5 gives
                        ' t2_kwhc and t4_kwhc 150, t2_bxvalor and t4_bxvalor 40.5, and t2_valor
                        ' and t4_valor = Residencial(150, …). With chkZeraValores checked that
                        ' price is 0, since kWh and value were already zeroed above.
                        If chkZeraValores.CheckState = CheckState.Checked Then
                            dblResidencial = 0
                        Else
                            dblResidencial = Residencial(dblMediakWhc, DtLeitAnterior, DtLeitAtual)
                        End If
                        strMsg = strMsg & " `t1_kwhc` = " & Replace(Arredondar(0, 0), ",", ".") & ", "
                        strMsg = strMsg & " `t2_kwhc` = " & Replace(Arredondar(dblMediakWhc, 0), ",", ".") & ", "
                        strMsg = strMsg & " `t3_kwhc` = " & Replace(Arredondar(0, 0), ",", ".") & ", "
                        strMsg = strMsg & " `t4_kwhc` = " & Replace(Arredondar(IIf(strBx0402 = "S", dblMediakWhc, 0), 0), ",", ".") & ", "
                        strMsg = strMsg & " `t1_valor` = " & Replace(0, ",", ".") & ", "
                        strMsg = strMsg & " `t1_bxvalor` = " & Replace(0, ",", ".") & ", "
                        strMsg = strMsg & " `t2_bxvalor` = " & Replace(dblMediaValor, ",", ".") & ", "
                        strMsg = strMsg & " `t3_bxvalor` = " & Replace(0, ",", ".") & ", "
                        strMsg = strMsg & " `t2_valor` = " & Replace(dblResidencial, ",", ".") & ", "
                        strMsg = strMsg & " `t3_valor` = " & Replace(0, ",", ".") & ", "
                        strMsg = strMsg & " `t4_bxvalor` = " & Replace(IIf(strBx0402 = "S", dblMediaValor, 0), ",", ".") & ", "
                        strMsg = strMsg & " `t4_valor` = " & Replace(IIf(strBx0402 = "S", dblResidencial, 0), ",", ".") & "; "
                    End If

                    '--- Baixa Renda (9105 e 9106)
                    If (strCodClas = "9105" Or strCodClas = "9106") And strJul2010 = "S" Then
                        ' Same layout as class 9104, but tier 3 is used instead of tier 2. Tier 4
                        ' again repeats the row when bx0402 is 'S', and the checkbox zeroes the
                        ' price in the same way.
                        If chkZeraValores.CheckState = CheckState.Checked Then
                            dblResidencial = 0
                        Else
                            dblResidencial = Residencial(dblMediakWhc, DtLeitAnterior, DtLeitAtual)
                        End If
                        strMsg = strMsg & " `t1_kwhc` = " & Replace(Arredondar(0, 0), ",", ".") & ", "
                        strMsg = strMsg & " `t2_kwhc` = " & Replace(Arredondar(0, 0), ",", ".") & ", "
                        strMsg = strMsg & " `t3_kwhc` = " & Replace(Arredondar(dblMediakWhc, 0), ",", ".") & ", "
                        strMsg = strMsg & " `t4_kwhc` = " & Replace(Arredondar(IIf(strBx0402 = "S", dblMediakWhc, 0), 0), ",", ".") & ", "
                        strMsg = strMsg & " `t1_valor` = " & Replace(0, ",", ".") & ", "
                        strMsg = strMsg & " `t1_bxvalor` = " & Replace(0, ",", ".") & ", "
                        strMsg = strMsg & " `t2_bxvalor` = " & Replace(0, ",", ".") & ", "
                        strMsg = strMsg & " `t3_bxvalor` = " & Replace(dblMediaValor, ",", ".") & ", "
                        strMsg = strMsg & " `t2_valor` = " & Replace(0, ",", ".") & ", "
                        strMsg = strMsg & " `t3_valor` = " & Replace(dblResidencial, ",", ".") & ", "
                        strMsg = strMsg & " `t4_bxvalor` = " & Replace(IIf(strBx0402 = "S", dblMediaValor, 0), ",", ".") & ", "
                        strMsg = strMsg & " `t4_valor` = " & Replace(IIf(strBx0402 = "S", dblResidencial, 0), ",", ".") & "; "
                    End If
                    ' The statement is sent only if one of the branches closed it; this is found
                    ' by checking its last two characters.
                    If Strings.Right(strMsg, 2) = "; " Then
                        objexecatualizabancodados.QUERY_NAME = strMsg
                        repositorioexecatualizabancodados.Execute(objexecatualizabancodados)
                    End If
                    ' The progress bar moves once per invoice, whether or not a row was inserted.
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next item
            End If

            ' Runs only when invoices were found. It then writes all 18 total rows, and phase/band
            ' pairs with no detail rows get zeros.
            If bHouve Then
                '--- Totaliza por fase (M, B, T) e faixa de consumo
                Dim bLimitRegCentro As Integer
                Dim arrFase(3) As String
                Dim arrLimSupBandaII(6) As String
                Dim arrNomBandas(6) As String
                Dim arrNomBandasxml(6) As String
                Dim intBanda As Double
                Dim intFase As Double

                ' Sets the upper bound of band 4 from configuration; band 5 starts one above it.
                ' With a setting of 140, band 4 is 101–140 and band 5 is 141–220.
                bLimitRegCentro = GetConfig("limite.residencial.xml", Nothing, Nothing, "")

                ' Each phase filter is added after a band WHERE clause, which is why these start
                ' with AND.
                arrFase(1) = " AND fase='M' "
                arrFase(2) = " AND fase='B' "
                arrFase(3) = " AND fase='T' "

                ' The bounds are whole numbers with no overlap: 79 falls in band 2 and 80 in band
                ' 3. kwhc is written through Arredondar with 0 places.
                arrLimSupBandaII(1) = " WHERE kwhc <=30 "
                arrLimSupBandaII(2) = " WHERE kwhc >=31 AND kwhc <=79 "
                arrLimSupBandaII(3) = " WHERE kwhc >=80 AND kwhc <=100 "
                arrLimSupBandaII(4) = " WHERE kwhc >=101 AND kwhc <=" & CStr(bLimitRegCentro) & " "
                arrLimSupBandaII(5) = " WHERE kwhc >=" & CStr(bLimitRegCentro + 1) & " AND kwhc<=220 "
                arrLimSupBandaII(6) = " WHERE kwhc >220 "

                arrNomBandas(1) = " Até 30       "
                arrNomBandas(2) = " De  31 até  79 "
                arrNomBandas(3) = " De  80 até 100 "
                ' Labels use the same bounds, so bands 4 and 5 show the configured limit, e.g. "
                ' De 101 até 140 " and " De 141 até 220 ".
                arrNomBandas(4) = " De 101 até " & CStr(bLimitRegCentro) & " "
                arrNomBandas(5) = " De " & CStr(bLimitRegCentro + 1) & " até 220 "
                arrNomBandas(6) = " Acima 220    "

                arrNomBandasxml(1) = "de01ate30"
                arrNomBandasxml(2) = "de31ate79"
                arrNomBandasxml(3) = "de80ate100"
                arrNomBandasxml(4) = "de101ate_limite_regional"
                ' Unlike the labels, the XML element names for bands 4 and 5 stay the same
                ' whatever the configured limit is.
                arrNomBandasxml(5) = "limite_regional_ate220"
                arrNomBandasxml(6) = "Acima220"

                ' Phase is the outer loop and band the inner one. Storing ordimp1 (phase) and
                ' ordimp2 (band) lets readers sort by band first, as GerarXML and GerarCSV do.
                For intFase = 1 To 3   'M, B, T
                    For intBanda = 1 To 6

                        strMsg = ""
                        strMsg = strMsg & "SELECT `t1_kwhc`, "
                        strMsg = strMsg & "       `t2_kwhc`, "
                        strMsg = strMsg & "       `t3_kwhc`, "
                        strMsg = strMsg & "       `t4_kwhc`, "
                        strMsg = strMsg & "       `t1_valor`, "
                        strMsg = strMsg & "       `t1_bxvalor`, "
                        strMsg = strMsg & "       `t2_bxvalor`, "
                        strMsg = strMsg & "       `t2_valor`, "
                        strMsg = strMsg & "       `t3_bxvalor`, "
                        strMsg = strMsg & "       `t3_valor`, "
                        strMsg = strMsg & "       `t4_bxvalor`, "
                        strMsg = strMsg & "       `t4_valor` "
                        strMsg = strMsg & "  FROM " & istrTabela
                        ' The band clause comes first, then the phase, e.g. " WHERE kwhc >=80 AND
                        ' kwhc <=100  AND fase='B' ".
                        strMsg = strMsg & arrLimSupBandaII(intBanda) & arrFase(intFase)

                        objatualizabancodados.QUERY_NAME = strMsg
                        dt1 = repositorioatualizabancodados.Consultar(objatualizabancodados)

                        ' Every accumulator is reset for each phase/band pair, so each total row
                        ' covers only its own slice.
                        dblQtdeTotal = 0
                        dblQtdeT1 = 0
                        dblQtdeT2 = 0
                        dblQtdeT3 = 0
                        dblQtdeT4 = 0
                        dblkWhT1 = 0
                        dblkWhT2 = 0
                        dblkWhT3 = 0
                        dblkWhT4 = 0
                        dblValorT1 = 0
                        dblBxValorT1 = 0
                        dblBxValorT2 = 0
                        dblValorT2 = 0
                        dblBxValorT3 = 0
                        dblValorT3 = 0
                        dblBxValorT4 = 0
                        dblValorT4 = 0

                        If dt1.Rows.Count > 0 Then
                            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt1.Rows.Count, "")
                            ' The stored text uses dot decimals, and Val reads it the same way
                            ' whatever the regional settings; '152.75' gives 152.75. That is why
                            ' commas were replaced by dots when the rows were inserted.
                            For Each item As DataRow In dt1.Rows
                                dblQtdeTotal = dblQtdeTotal + 1
                                ' A customer counts in a tier when that tier's kWh is above zero.
                                ' dblQtdeTotal counts every row in the slice, including bx0402 'N'
                                ' rows whose tiers are all zero.
                                If (IIf(IsDBNull(item("t1_kwhc")), 0, item("t1_kwhc"))) > 0 Then dblQtdeT1 = dblQtdeT1 + 1
                                If (IIf(IsDBNull(item("t2_kwhc")), 0, item("t2_kwhc"))) > 0 Then dblQtdeT2 = dblQtdeT2 + 1
                                If (IIf(IsDBNull(item("t3_kwhc")), 0, item("t3_kwhc"))) > 0 Then dblQtdeT3 = dblQtdeT3 + 1
                                If (IIf(IsDBNull(item("t4_kwhc")), 0, item("t4_kwhc"))) > 0 Then dblQtdeT4 = dblQtdeT4 + 1
                                '--- kWh
                                dblkWhT1 = dblkWhT1 + Val(IIf(IsDBNull(item("t1_kwhc")), 0, item("t1_kwhc")))
                                dblkWhT2 = dblkWhT2 + Val(IIf(IsDBNull(item("t2_kwhc")), 0, item("t2_kwhc")))
                                dblkWhT3 = dblkWhT3 + Val(IIf(IsDBNull(item("t3_kwhc")), 0, item("t3_kwhc")))
                                dblkWhT4 = dblkWhT4 + Val(IIf(IsDBNull(item("t4_kwhc")), 0, item("t4_kwhc")))
                                '--- Valores
                                dblValorT1 = dblValorT1 + Val(IIf(IsDBNull(item("t1_valor")), 0, item("t1_valor")))
                                dblBxValorT1 = dblBxValorT1 + Val(IIf(IsDBNull(item("t1_bxvalor")), 0, item("t1_bxvalor")))
                                dblBxValorT2 = dblBxValorT2 + Val(IIf(IsDBNull(item("t2_bxvalor")), 0, item("t2_bxvalor")))
                                dblValorT2 = dblValorT2 + Val(IIf(IsDBNull(item("t2_valor")), 0, item("t2_valor")))
                                dblBxValorT3 = dblBxValorT3 + Val(IIf(IsDBNull(item("t3_bxvalor")), 0, item("t3_bxvalor")))
                                dblValorT3 = dblValorT3 + Val(IIf(IsDBNull(item("t3_valor")), 0, item("t3_valor")))
                                dblBxValorT4 = dblBxValorT4 + Val(IIf(IsDBNull(item("t4_bxvalor")), 0, item("t4_bxvalor")))
                                dblValorT4 = dblValorT4 + Val(IIf(IsDBNull(item("t4_valor")), 0, item("t4_valor")))
                                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                            Next item
                        End If

                        strMsg = ""
                        ' One row per phase/band. The totbx fields add tiers 2 and 3 only; tiers 1
                        ' and 4 are kept separately.
                        strMsg = strMsg & "INSERT INTO " & istrTabela & "_total  SET"
                        strMsg = strMsg & " `ordimp1`   = '" & CStr(intFase) & "', "
                        strMsg = strMsg & " `ordimp2`   = '" & CStr(intBanda) & "', "
                        strMsg = strMsg & " `faixa`     = '" & arrNomBandas(intBanda) & "', "
                        strMsg = strMsg & " `fase`      = '" & IIf(intFase = 1, "M", IIf(intFase = 2, "B", "T")) & "', "
                        strMsg = strMsg & " `restotal`  = '" & CStr(dblQtdeTotal) & "', "
                        strMsg = strMsg & " `t1qtde`    = '" & CStr(dblQtdeT1) & "', "
                        strMsg = strMsg & " `totbxqtde` = '" & CStr(dblQtdeT2 + dblQtdeT3) & "', "
                        strMsg = strMsg & " `t2qtde`    = '" & CStr(dblQtdeT2) & "', "
                        strMsg = strMsg & " `t3qtde`    = '" & CStr(dblQtdeT3) & "', "
                        strMsg = strMsg & " `t4qtde`    = '" & CStr(dblQtdeT4) & "', "
                        ' kWh totals are stored divided by 1000, so 150 + 250 kWh is stored as
                        ' 0.4. The CSV header labels this column group MWh.
                        strMsg = strMsg & " `t1kwhc`    = '" & Replace(CStr(dblkWhT1 / 1000), ",", ".") & "', "
                        strMsg = strMsg & " `totbxkhwc` = '" & Replace(CStr((dblkWhT2 + dblkWhT3) / 1000), ",", ".") & "', "
                        strMsg = strMsg & " `t2kwhc`    = '" & Replace(CStr(dblkWhT2 / 1000), ",", ".") & "', "
                        strMsg = strMsg & " `t3kwhc`    = '" & Replace(CStr(dblkWhT3 / 1000), ",", ".") & "', "
                        strMsg = strMsg & " `t4kwhc`    = '" & Replace(CStr(dblkWhT4 / 1000), ",", ".") & "', "
                        strMsg = strMsg & " `t1valr`    = '" & Replace(CStr(dblValorT1), ",", ".") & "', "
                        strMsg = strMsg & " `t1bxvalr`  = '" & Replace(CStr(dblBxValorT1), ",", ".") & "', "
                        strMsg = strMsg & " `totbxvalr` = '" & Replace(CStr(dblBxValorT2 + dblBxValorT3), ",", ".") & "', "
                        strMsg = strMsg & " `t2bxvalr`  = '" & Replace(CStr(dblBxValorT2), ",", ".") & "', "
                        strMsg = strMsg & " `t3bxvalr`  = '" & Replace(CStr(dblBxValorT3), ",", ".") & "', "
                        ' totvalr adds the Residencial prices of tiers 2 and 3, matching
                        ' totbxvalr. Both sums, with the t4 pair, make up the reduction amount in
                        ' the exports.
                        strMsg = strMsg & " `totvalr`   = '" & Replace(CStr(dblValorT2 + dblValorT3), ",", ".") & "', "
                        strMsg = strMsg & " `t2valr`    = '" & Replace(CStr(dblValorT2), ",", ".") & "', "
                        strMsg = strMsg & " `t3valr`    = '" & Replace(CStr(dblValorT3), ",", ".") & "', "
                        strMsg = strMsg & " `t4bxvalr`  = '" & Replace(CStr(dblBxValorT4), ",", ".") & "', "
                        strMsg = strMsg & " `t4valr`    = '" & Replace(CStr(dblValorT4), ",", ".") & "', "
                        ' mesano is stored as MM/yyyy, e.g. 03/2010. GerarXML,
                        ' MontaDetalheArquivoXML and GerarCSV select rows by this exact text.
                        strMsg = strMsg & " `mesano`    = '" & VB6.Format(DateAndTime.Month(DTPMesAno.Value), "00") & "/" & DateAndTime.Year(DTPMesAno.Value) & "', "
                        strMsg = strMsg & " `faixaxml`  = '" & arrNomBandasxml(intBanda) & "' "
                        objexecatualizabancodados.QUERY_NAME = strMsg
                        repositorioexecatualizabancodados.Execute(objexecatualizabancodados)
                    Next intBanda
                Next intFase

            End If
            ' Still False after an exception, because the Catch leaves the value set at the start.
            MontaTabela = bHouve

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaTabela", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Writes the DMR XML file for the month in DTPMesAno from the _total rows. Three groups
    ''' (count, energy, value) each hold subgroups, and MontaDetalheArquivoXML writes each
    ''' subgroup's band and phase elements and its TOTAL. The reduction and increase amounts it
    ''' passes back fill the closing VMRR, VMAR and VMDR elements.
    ''' </summary>
    Private Sub GerarXML()
        Try

            Dim Contador As Short 'Número do arquivo livre
            Dim strNomeArq As String
            Dim dblReducao As Double
            Dim dblAumento As Double
            Dim n As Short
            Dim m As Short

            Dim strGrupoPrincipal(2) As String
            Dim strGrupoSecundario(2) As String

            Dim strSubgrupoPrin(5) As String
            Dim strSubgrupoSec(5) As String

            ' Column names indexed by group (0 count, 1 energy, 2 value) and by subgroup. Entries
            ' (1,0) and (2,0) are left unset because the subgroup loop starts at 1 for those
            ' groups.
            Dim aTotal(2, 5) As String       '--- Campos de cada grupo (0, 1, 2) e subgrupo
            Dim strTabulacao As String

            Dim LCampo As String

            '--- Abre o arquivo de gravação
            lblInfo.Text = "Gerando o arquivo XML..."
            lblInfo.Refresh()

            strTabulacao = "   "

            '************** GRUPOS/totais ****************
            strGrupoPrincipal(0) = "<!--Numero de Unidades Consumidoras-->"
            strGrupoPrincipal(1) = "<!--Energia Faturada-->"
            strGrupoPrincipal(2) = "<!--Faturamento Real-->"

            strGrupoSecundario(0) = "CONSUMIDORES"
            strGrupoSecundario(1) = "ENERGIA"
            strGrupoSecundario(2) = "FATURAMENTO"
            '************** SUB-GRUPOS/Classes ****************
            strSubgrupoPrin(0) = "<!--Residencial Total-->"
            strSubgrupoPrin(1) = "<!--Residencial T1-->"
            strSubgrupoPrin(2) = "<!--Baixa Renda Total-->"
            strSubgrupoPrin(3) = "<!--Baixa Renda T2-->"
            strSubgrupoPrin(4) = "<!--Baixa Renda T3-->"
            strSubgrupoPrin(5) = "<!--Baixa Renda T4-->"

            strSubgrupoSec(0) = "total"
            strSubgrupoSec(1) = "t1"
            strSubgrupoSec(2) = "brtotal"
            strSubgrupoSec(3) = "brt2"
            strSubgrupoSec(4) = "brt3"
            strSubgrupoSec(5) = "brt4"
            '************** CONSUMO/QUANTIDADE ****************
            aTotal(0, 0) = "restotal"
            aTotal(0, 1) = "t1qtde"
            aTotal(0, 2) = "totbxqtde"
            aTotal(0, 3) = "t2qtde"
            aTotal(0, 4) = "t3qtde"
            aTotal(0, 5) = "t4qtde"

            aTotal(1, 1) = "t1kwhc"
            aTotal(1, 2) = "totbxkhwc"
            aTotal(1, 3) = "t2kwhc"
            aTotal(1, 4) = "t3kwhc"
            aTotal(1, 5) = "t4kwhc"


            aTotal(2, 1) = "t1valr"
            aTotal(2, 2) = "totbxvalr"
            aTotal(2, 3) = "t2bxvalr"
            aTotal(2, 4) = "t3bxvalr"
            aTotal(2, 5) = "t4bxvalr"

            '--- Abre a tabela auxiliar
            LCampo = "SELECT ordimp1, ordimp2, faixa, fase, restotal, "
            LCampo = LCampo & " t1qtde, totbxqtde, t2qtde, t3qtde, t4qtde, t1kwhc, totbxkhwc, t2kwhc, t3kwhc, t4kwhc, "
            LCampo = LCampo & " t1valr, t1bxvalr, totbxvalr, t2bxvalr, t3bxvalr, totvalr, t2valr, t3valr, t4bxvalr, t4valr,mesano,faixaxml"
            LCampo = LCampo & " FROM " & istrTabela & "_total"
            ' Only rows stamped with the picker's month are read. Changing the month after
            ' Processar therefore finds no rows and shows the no-data message.
            LCampo = LCampo & " WHERE mesano = '" & VB6.Format(DateAndTime.Month(DTPMesAno.Value), "00") & "/" & DateAndTime.Year(DTPMesAno.Value) & "' ORDER BY ordimp2 ASC, ordimp1 ASC "

            objatualizabancodados.QUERY_NAME = LCampo
            dt = repositorioatualizabancodados.Consultar(objatualizabancodados)

            If dt.Rows.Count > 0 Then

                ' FreeFile gives an unused number for the FileOpen/PrintLine file API.
                ' OpenMode.Output replaces any existing file with the same name.
                Contador = FreeFile()

                ' A backslash is inserted only when the directory text does not already end with
                ' one.
                strNomeArq = txtDir.Text & IIf(Strings.Right(Trim(txtDir.Text), 1) <> "\", "\", "") & txtArquivo.Text

                FileOpen(Contador, strNomeArq, OpenMode.Output)

                ' The root element carries the version (e.g. versao="V01"), the two-digit month,
                ' the year, and the values of gstrEmpresa_CodRes89 and gstrEmpresa_Sigla. Three
                ' explicit character codes are written before it on the same line.
                PrintLine(Contador, Chr(239) & Chr(187) & Chr(191) & "<DMR versao=" & Chr(34) & "V" & VB6.Format(txtVersao.Text, "00") & Chr(34) & " mes=" & Chr(34) & VB6.Format(DateAndTime.Month(DTPMesAno.Value), "00") & Chr(34) & " ano=" & Chr(34) & Year(DTPMesAno.Value) & Chr(34) & " codigo=" & Chr(34) & gstrEmpresa_CodRes89 & Chr(34) & " empresa=" & Chr(34) & gstrEmpresa_Sigla & Chr(34) & ">")
                PrintLine(Contador, strTabulacao & "<!--Inicio dos valores do DMR-->")


                For n = 0 To 2
                    PrintLine(Contador, strTabulacao & strGrupoPrincipal(n))
                    PrintLine(Contador, strTabulacao & "<" & strGrupoSecundario(n) & ">")

                    For m = IIf(n = 0, 0, 1) To 5       'o total (0) só existe para o número de consumidores

                        PrintLine(Contador, strTabulacao & strTabulacao & strSubgrupoPrin(m))
                        PrintLine(Contador, strTabulacao & strTabulacao & "<" & strSubgrupoSec(m) & ">")

                        ' n also serves as aTipo, which picks 0 decimals for counts, 3 for energy
                        ' and 2 for values. The reduction and increase passed ByRef are
                        ' overwritten on every call. Each call sums the same month rows, so the
                        ' values left by the last call are the ones used below.
                        Call MontaDetalheArquivoXML(Contador, dt, aTotal(n, m), n, dblReducao, dblAumento)

                        PrintLine(Contador, strTabulacao & strTabulacao & "</" & strSubgrupoSec(m) & ">")
                    Next m

                    PrintLine(Contador, strTabulacao & "</" & strGrupoSecundario(n) & ">")

                Next n


                ' For reference month 03/2010 the computed reduction is replaced by a fixed
                ' amount, while the increase stays as computed. VMDR then uses the fixed amount.
                If VB6.Format(DTPMesAno.Value, "mm/yyyy") = "03/2010" Then
                    dblReducao = 4404.91
                End If

                ' The accented letters in this comment text are written as explicit character
                ' codes rather than literal characters.
                PrintLine(Contador, strTabulacao & "<!--Valor Mensal da Redu" & Chr(195) & Chr(167) & Chr(195) & Chr(163) & "o de Receita-->")
                PrintLine(Contador, strTabulacao & "<VMRR>" & FormatNumber(dblReducao, 2) & "</VMRR>")

                PrintLine(Contador, strTabulacao & "<!--Valor Mensal do Aumento de Receita-->")
                PrintLine(Contador, strTabulacao & "<VMAR>" & FormatNumber(dblAumento, 2) & "</VMAR>")

                PrintLine(Contador, strTabulacao & "<!--Valor Mensal da Diferen" & Chr(195) & Chr(167) & "a de Receita -->")
                ' VMDR is the reduction minus the increase; 400.00 and 30.00 give 370.00.
                PrintLine(Contador, strTabulacao & "<VMDR>" & FormatNumber(dblReducao - dblAumento, 2) & "</VMDR>")

                PrintLine(Contador, "</DMR>")

                'Fecha o arquivo
                FileClose(Contador)

                lblInfo.Text = " Arquivo gerado com sucesso!"
                lblInfo.Refresh()
            Else
                MsgBox("Não existe dados para gerar o XML do mês selecionando!", MsgBoxStyle.Information, "Mensagem do Sistema")
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarXML", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Writes the body of one subgroup. For each total row of the month, ordered by band then
    ''' phase, it writes a phase element holding aCampo, inside a band element. It ends with a TOTAL
    ''' of all rows. It runs its own query on the _total table, and also recomputes the month's
    ''' reduction and increase into aReducao and aAumento.
    ''' </summary>
    Private Sub MontaDetalheArquivoXML(ByRef aARQ As Short, ByVal arsConsulta As DataTable, ByVal aCampo As String, ByVal aTipo As Short, ByRef aReducao As Double, ByRef aAumento As Double)

        '--- Parametros
        '--- aARQ < recebe o número do arquivo, que está aberto pela Chamada
        '--- aCampo < nome do campo a imprimir, por exemplo: (t1kwhc)
        '--- aTipo < tipo do valor 1 – kWh
        '---                       2 – valor (R$)
        '---                       0 – Contador
        '--- aReducao < variável para cálculo da redução
        '--- aAumento < variável para cálculo do aumento
        '--- Campos:
        '    fase < letra da fase: M, B, T

        '--- Variáveis
        Dim strGrupo As String
        Dim strFase As String

        Dim dblValorAnterior As Double
        Dim strTabulacao As String
        Dim shtOrdem As Short

        Dim dblTotal As Double

        Dim dblkWh1 As Double
        Dim dblkWh2 As Double

        Dim dblR1 As Double
        Dim dblR2 As Double

        Dim dblT1Valor As Double
        Dim dblT1BxValor As Double

        '--- Tabulação
        strTabulacao = "   "

        '--- Zera as Variáveis
        dblTotal = 0

        dblkWh1 = 0
        dblkWh2 = 0

        dblR1 = 0
        dblR2 = 0

        Dim strCampos As String
        strCampos = "SELECT ordimp1, ordimp2, faixa, fase, restotal, "
        strCampos = strCampos & " t1qtde, totbxqtde, t2qtde, t3qtde, t4qtde, t1kwhc, totbxkhwc, t2kwhc, t3kwhc, t4kwhc, "
        strCampos = strCampos & " t1valr, t1bxvalr, totbxvalr, t2bxvalr, t3bxvalr, totvalr, t2valr, t3valr, t4bxvalr, t4valr,mesano,faixaxml"
        strCampos = strCampos & " FROM " & istrTabela & "_total"
        strCampos = strCampos & " WHERE mesano = '" & VB6.Format(DateAndTime.Month(DTPMesAno.Value), "00") & "/" & DateAndTime.Year(DTPMesAno.Value) & "' ORDER BY ordimp2 ASC, ordimp1 ASC "
        objatualizabancodados.QUERY_NAME = strCampos
        dt = repositorioatualizabancodados.Consultar(objatualizabancodados)

        If dt.Rows.Count > 0 Then
            For Each item As DataRow In dt.Rows

                ' The band element wraps its phases by position: ordimp1 1 opens it and 3 closes
                ' it. This depends on the ORDER BY ordimp2, ordimp1 and on every band having all
                ' three phases, which is how MontaTabela writes them.
                shtOrdem = IIf(IsDBNull(item("ordimp1")), 0, item("ordimp1"))

                strGrupo = IIf(IsDBNull(item("faixaxml")), "", item("faixaxml"))

                If shtOrdem = 1 Then
                    PrintLine(aARQ, strTabulacao & strTabulacao & strTabulacao & "<" & strGrupo & ">")
                End If

                strFase = IIf(IsDBNull(item("fase")), "M", item("fase"))
                ' Any phase letter other than M or B is written as trifasico.
                strFase = IIf(strFase = "M", "monofasico", IIf(strFase = "B", "bifasico", "trifasico"))

                ' Val reads the dot-decimal text stored in the table; a null column counts as 0.
                dblValorAnterior = Val(IIf(IsDBNull(item(aCampo)), 0, item(aCampo)))

                ' These four sums and the two below are used after the loop. The reduction is the
                ' sum of totvalr, minus the sum of totbxvalr, minus (the sum of t4valr minus the
                ' sum of t4bxvalr). The increase is the sum of t1valr minus the sum of t1bxvalr.
                ' Example: 1000 − 400 − (300 − 100) = 400, and 50 − 20 = 30.
                dblkWh1 = dblkWh1 + Val(IIf(IsDBNull(item("totvalr")), 0, item("totvalr")))
                dblkWh2 = dblkWh2 + Val(IIf(IsDBNull(item("totbxvalr")), 0, item("totbxvalr")))

                dblR1 = dblR1 + Val(IIf(IsDBNull(item("t4valr")), 0, item("t4valr")))
                dblR2 = dblR2 + Val(IIf(IsDBNull(item("t4bxvalr")), 0, item("t4bxvalr")))

                dblT1Valor = dblT1Valor + Val(IIf(IsDBNull(item("t1valr")), 0, item("t1valr")))
                dblT1BxValor = dblT1BxValor + Val(IIf(IsDBNull(item("t1bxvalr")), 0, item("t1bxvalr")))

                ' aTipo 0 prints no decimals, 1 prints three, and any other value prints two. A
                ' stored energy total of 0.4 therefore prints with three decimals.
                PrintLine(aARQ, strTabulacao & strTabulacao & strTabulacao & strTabulacao & "<" & strFase & ">" & IIf(aTipo = 0, FormatNumber(dblValorAnterior, 0), IIf(aTipo = 1, FormatNumber(dblValorAnterior, 3), FormatNumber(dblValorAnterior, 2))) & "</" & strFase & ">")

                If shtOrdem = 3 Then
                    PrintLine(aARQ, strTabulacao & strTabulacao & strTabulacao & "</" & strGrupo & ">")
                End If
                ' dblTotal adds aCampo over every row read, across all bands and phases. It is
                ' printed as TOTAL with the same decimals as the details.
                dblTotal = dblTotal + dblValorAnterior
            Next item
        End If

        '--- Acumulado
        aReducao = dblkWh1 - dblkWh2 - (dblR1 - dblR2)
        aAumento = dblT1Valor - dblT1BxValor

        '--- Imprime o Acumulado
        PrintLine(aARQ, strTabulacao & strTabulacao & strTabulacao & "<TOTAL>" & IIf(aTipo = 0, FormatNumber(dblTotal, 0), IIf(aTipo = 1, FormatNumber(dblTotal, 3), FormatNumber(dblTotal, 2))) & "</TOTAL>")
    End Sub


    ''' <summary>
    ''' Writes a semicolon-separated version of the month's totals. It contains a header, one line
    ''' per phase/band row with counts, energy and value columns, and a separator line after each
    ''' band. It ends with a grand total line and the reduction, difference and increase amounts.
    ''' The reduction and increase use the same formula as MontaDetalheArquivoXML, built here from
    ''' running sums.
    ''' </summary>
    Private Sub GerarCSV()
        Try
            Dim Contador As Short
            Dim strNomeArq As String

            Dim strFaixa As String
            Dim strFase As String
            Dim strFaixaAnterior As String

            '--- Quantidades da linha
            Dim intResTotal As Integer
            Dim intT1Qtde As Integer
            Dim intTotBxQtde As Integer
            Dim intT2Qtde As Integer
            Dim intT3Qtde As Integer
            Dim intT4Qtde As Integer

            '--- Quantidades acumuladas
            Dim intSomaResTotal As Integer
            Dim intSomaT1Qtde As Integer
            Dim intSomaTotBxQtde As Integer
            Dim intSomaT2Qtde As Integer
            Dim intSomaT3Qtde As Integer
            Dim intSomaT4Qtde As Integer

            '--- kWh da linha
            Dim dblT1kWh As Double
            Dim dblTotBxkWh As Double
            Dim dblT2kWh As Double
            Dim dblT3kWh As Double
            Dim dblT4kWh As Double

            '--- kWh acumulados
            Dim dblSomaT1kWh As Double
            Dim dblSomaTotBxkWh As Double
            Dim dblSomaT2kWh As Double
            Dim dblSomaT3kWh As Double
            Dim dblSomaT4kWh As Double

            '--- Valores da linha
            Dim dblT1Valr As Double
            Dim dblT1BxValr As Double
            Dim dblTotBxValr As Double
            Dim dblTotValr As Double
            Dim dblT2BxValr As Double
            Dim dblT2Valr As Double
            Dim dblT3BxValr As Double
            Dim dblT3Valr As Double
            Dim dblT4BxValr As Double
            Dim dblT4Valr As Double

            '--- Valores acumulados
            Dim dblSomaT1Valr As Double
            Dim dblSomaT1BxValr As Double
            Dim dblSomaTotBxValr As Double
            Dim dblSomaTotValr As Double
            Dim dblSomaT2BxValr As Double
            Dim dblSomaT2Valr As Double
            Dim dblSomaT3BxValr As Double
            Dim dblSomaT3Valr As Double
            Dim dblSomaT4BxValr As Double
            Dim dblSomaT4Valr As Double

            Dim dblReducao As Double
            Dim dblAumento As Double

            '--- Abre o arquivo de gravação
            lblInfo.Text = "Gerando o arquivo CSV..."
            lblInfo.Refresh()

            '--- Abre a tabela auxiliar
            Dim LCampo As String
            LCampo = ""
            LCampo = LCampo & "SELECT ordimp1, ordimp2, faixa, fase, "
            LCampo = LCampo & "       restotal, t1qtde, totbxqtde, t2qtde,   t3qtde,   t4qtde, "
            LCampo = LCampo & "                 t1kwhc, totbxkhwc, t2kwhc,   t3kwhc,   t4kwhc, "
            LCampo = LCampo & "                 t1valr, totbxvalr, t2bxvalr, t3bxvalr, t4bxvalr, "
            LCampo = LCampo & "       t1bxvalr, totvalr, t2valr, t3valr,  t4valr,  mesano, faixaxml "
            LCampo = LCampo & "  FROM " & istrTabela & "_total"
            LCampo = LCampo & " WHERE `mesano` = '" & VB6.Format(DateAndTime.Month(DTPMesAno.Value), "00") & "/" & DateAndTime.Year(DTPMesAno.Value) & "' "
            LCampo = LCampo & "ORDER BY ordimp2 ASC, ordimp1 ASC "

            objatualizabancodados.QUERY_NAME = LCampo
            dt = repositorioatualizabancodados.Consultar(objatualizabancodados)

            If dt.Rows.Count > 0 Then

                Contador = FreeFile()

                ' The CSV takes the XML file name with .XML replaced by .CSV. Replace matches case
                ' here, and NomeArquivoXML ends the name in upper-case .XML.
                strNomeArq = txtDir.Text & IIf(Strings.Right(Trim(txtDir.Text), 1) <> "\", "\", "") & Replace(txtArquivo.Text, ".XML", ".CSV")

                FileOpen(Contador, strNomeArq, OpenMode.Output)

                PrintLine(Contador, "CONCESSIONÁRIA: " & gstrEmpresa_Nome & ";")
                PrintLine(Contador, ";")

                ' Only the first row's mesano is printed; the WHERE clause gives every row the
                ' same month.
                For Each item0 As DataRow In dt.Rows
                    PrintLine(Contador, "MÊS/ANO:;" & IIf(IsDBNull(item0!mesano), "", item0!mesano) & ";")
                    Exit For
                Next item0

                ' The header line and the column-title line below set 18 cells per data line:
                ' band, phase, restotal, five counts, five energy figures and five value figures.
                PrintLine(Contador, ";;NÚMERO DE UNIDADES CONSUMIDORAS;;;;;;ENERGIA FATURADA (MWh);J;K;L;M;FATURAMENTO REAL (R$);")
                Dim memCampos As String
                memCampos = ""
                memCampos = memCampos & "Faixa de Consumo (KWh);Tipo de Ligação;Residencial Total;"
                memCampos = memCampos & "Residencial T1;Baixa Renda Total;Baixa Renda T2;Baixa Renda T3;Baixa Renda T4;"
                memCampos = memCampos & "Residencial T1;Baixa Renda Total;Baixa Renda T2;Baixa Renda T3;Baixa Renda T4;"
                memCampos = memCampos & "Residencial T1;Baixa Renda Total;Baixa Renda T2;Baixa Renda T3;Baixa Renda T4;"
                PrintLine(Contador, memCampos)

                intSomaResTotal = 0
                intSomaT1Qtde = 0
                intSomaTotBxQtde = 0
                intSomaT2Qtde = 0
                intSomaT3Qtde = 0
                intSomaT4Qtde = 0

                dblSomaT1kWh = 0
                dblSomaTotBxkWh = 0
                dblSomaT2kWh = 0
                dblSomaT3kWh = 0
                dblSomaT4kWh = 0

                dblSomaT1Valr = 0
                dblSomaT1BxValr = 0
                dblSomaTotBxValr = 0
                dblSomaTotValr = 0
                dblSomaT2BxValr = 0
                dblSomaT2Valr = 0
                dblSomaT3BxValr = 0
                dblSomaT3Valr = 0
                dblSomaT4BxValr = 0
                dblSomaT4Valr = 0

                For Each item As DataRow In dt.Rows
                    'Faixa
                    strFaixa = IIf(IsDBNull(item("faixa")), "", item("faixa"))
                    'Tipo de Ligação
                    strFase = IIf(IsDBNull(item("fase")), "M", item("fase"))

                    '--- Residencial Total
                    intResTotal = IIf(IsDBNull(item("restotal")), 0, item("restotal"))
                    '--- Residencial T1
                    intT1Qtde = IIf(IsDBNull(item("t1qtde")), 0, item("t1qtde"))
                    '--- Baixa Renda Total
                    intTotBxQtde = IIf(IsDBNull(item("totbxqtde")), 0, item("totbxqtde"))
                    '--- Baixa Renda T2
                    intT2Qtde = IIf(IsDBNull(item("t2qtde")), 0, item("t2qtde"))
                    '--- Baixa Renda T3
                    intT3Qtde = IIf(IsDBNull(item("t3qtde")), 0, item("t3qtde"))
                    '--- Baixa Renda T4
                    intT4Qtde = IIf(IsDBNull(item("t4qtde")), 0, item("t4qtde"))

                    ' Running sums for the Total line. The totvalr and t4valr sums are never
                    ' printed line by line; they are used only in the reduction.
                    intSomaResTotal = intSomaResTotal + intResTotal
                    intSomaT1Qtde = intSomaT1Qtde + intT1Qtde
                    intSomaTotBxQtde = intSomaTotBxQtde + intTotBxQtde
                    intSomaT2Qtde = intSomaT2Qtde + intT2Qtde
                    intSomaT3Qtde = intSomaT3Qtde + intT3Qtde
                    intSomaT4Qtde = intSomaT4Qtde + intT4Qtde

                    '--- kWh
                    dblT1kWh = Val(IIf(IsDBNull(item("t1kwhc")), 0, item("t1kwhc")))
                    dblTotBxkWh = Val(IIf(IsDBNull(item("totbxkhwc")), 0, item("totbxkhwc")))
                    dblT2kWh = Val(IIf(IsDBNull(item("t2kwhc")), 0, item("t2kwhc")))
                    dblT3kWh = Val(IIf(IsDBNull(item("t3kwhc")), 0, item("t3kwhc")))
                    dblT4kWh = Val(IIf(IsDBNull(item("t4kwhc")), 0, item("t4kwhc")))

                    dblSomaT1kWh = dblSomaT1kWh + dblT1kWh
                    dblSomaTotBxkWh = dblSomaTotBxkWh + dblTotBxkWh
                    dblSomaT2kWh = dblSomaT2kWh + dblT2kWh
                    dblSomaT3kWh = dblSomaT3kWh + dblT3kWh
                    dblSomaT4kWh = dblSomaT4kWh + dblT4kWh

                    '--- Valores
                    dblT1Valr = Val(IIf(IsDBNull(item("t1valr")), 0, item("t1valr")))
                    dblT1BxValr = Val(IIf(IsDBNull(item("t1bxvalr")), 0, item("t1bxvalr")))
                    dblTotBxValr = Val(IIf(IsDBNull(item("totbxvalr")), 0, item("totbxvalr")))
                    dblTotValr = Val(IIf(IsDBNull(item("totvalr")), 0, item("totvalr")))
                    dblT2BxValr = Val(IIf(IsDBNull(item("t2bxvalr")), 0, item("t2bxvalr")))
                    dblT2Valr = Val(IIf(IsDBNull(item("t2valr")), 0, item("t2valr")))
                    dblT3BxValr = Val(IIf(IsDBNull(item("t3bxvalr")), 0, item("t3bxvalr")))
                    dblT3Valr = Val(IIf(IsDBNull(item("t3valr")), 0, item("t3valr")))
                    dblT4BxValr = Val(IIf(IsDBNull(item("t4bxvalr")), 0, item("t4bxvalr")))
                    dblT4Valr = Val(IIf(IsDBNull(item("t4valr")), 0, item("t4valr")))

                    dblSomaT1Valr = dblSomaT1Valr + dblT1Valr
                    dblSomaT1BxValr = dblSomaT1BxValr + dblT1BxValr
                    dblSomaTotBxValr = dblSomaTotBxValr + dblTotBxValr
                    dblSomaTotValr = dblSomaTotValr + dblTotValr
                    dblSomaT2BxValr = dblSomaT2BxValr + dblT2BxValr
                    dblSomaT2Valr = dblSomaT2Valr + dblT2Valr
                    dblSomaT3BxValr = dblSomaT3BxValr + dblT3BxValr
                    dblSomaT3Valr = dblSomaT3Valr + dblT3Valr
                    dblSomaT4BxValr = dblSomaT4BxValr + dblT4BxValr
                    dblSomaT4Valr = dblSomaT4Valr + dblT4Valr

                    memCampos = ""
                    ' The band label is printed only on the first row of each band, the M row
                    ' given the sort order. The cell stays empty for B and T.
                    If strFaixaAnterior <> strFaixa Then
                        memCampos = memCampos & strFaixa & ";"
                        strFaixaAnterior = strFaixa
                    Else
                        memCampos = memCampos & ";"
                    End If
                    ' Interaction.Switch turns the phase letter into its label. A letter other
                    ' than M, B or T gives Nothing, which prints as an empty cell.
                    memCampos = memCampos & Interaction.Switch(strFase = "M", "Monfásico", strFase = "B", "Bifásico", strFase = "T", "Trifásico") & ";" & intResTotal & ";"
                    memCampos = memCampos & FormatNumber(intT1Qtde, 0) & ";" & FormatNumber(intTotBxQtde, 0) & ";" & FormatNumber(intT2Qtde, 0) & ";" & FormatNumber(intT3Qtde, 0) & ";" & FormatNumber(intT4Qtde, 0) & ";"
                    memCampos = memCampos & FormatNumber(dblT1kWh, 3) & ";" & FormatNumber(dblTotBxkWh, 3) & ";" & FormatNumber(dblT2kWh, 3) & ";" & FormatNumber(dblT3kWh, 3) & ";" & FormatNumber(dblT4kWh, 3) & ";"
                    ' The value cells hold t1valr, totbxvalr and the three bxvalr tiers. The
                    ' Residencial prices of tiers 2 to 4 appear only through the reduction.
                    memCampos = memCampos & FormatNumber(dblT1Valr, 2) & ";" & FormatNumber(dblTotBxValr, 2) & ";" & FormatNumber(dblT2BxValr, 2) & ";" & FormatNumber(dblT3BxValr, 2) & ";" & FormatNumber(dblT4BxValr, 2) & ";"
                    PrintLine(Contador, memCampos)

                    ' A separator line follows each T row, which closes its band.
                    If strFase = "T" Then
                        PrintLine(Contador, ";")
                    End If

                Next item

                '--- Total
                PrintLine(Contador, ";")

                memCampos = ""
                memCampos = memCampos & "Total;;" & FormatNumber(intSomaResTotal, 0) & ";"
                memCampos = memCampos & FormatNumber(intSomaT1Qtde, 0) & ";" & FormatNumber(intSomaTotBxQtde, 0) & ";" & FormatNumber(intSomaT2Qtde, 0) & ";" & FormatNumber(intSomaT3Qtde, 0) & ";" & FormatNumber(intSomaT4Qtde, 0) & ";"
                memCampos = memCampos & FormatNumber(dblSomaT1kWh, 3) & ";" & FormatNumber(dblSomaTotBxkWh, 3) & ";" & FormatNumber(dblSomaT2kWh, 3) & ";" & FormatNumber(dblSomaT3kWh, 3) & ";" & FormatNumber(dblSomaT4kWh, 3) & ";"
                memCampos = memCampos & FormatNumber(dblSomaT1Valr, 2) & ";" & FormatNumber(dblSomaTotBxValr, 2) & ";" & FormatNumber(dblSomaT2BxValr, 2) & ";" & FormatNumber(dblSomaT3BxValr, 2) & ";" & FormatNumber(dblSomaT4BxValr, 2) & ";"
                PrintLine(Contador, memCampos)

                PrintLine(Contador, ";")

                ' Same formula as the XML export. Example: totvalr 800, totbxvalr 500, t4valr 120
                ' and t4bxvalr 70 give 250. With t1valr 40 and t1bxvalr 15 the increase is 25, so
                ' the difference is 225.
                dblReducao = dblSomaTotValr - dblSomaTotBxValr - (dblSomaT4Valr - dblSomaT4BxValr)
                dblAumento = dblSomaT1Valr - dblSomaT1BxValr

                ' The fixed 03/2010 reduction applies here too, so both exports agree for that
                ' month.
                If VB6.Format(DTPMesAno.Value, "mm/yyyy") = "03/2010" Then
                    dblReducao = 4404.91
                End If

                PrintLine(Contador, "Valor Mensal da Redução da Receita (R$);;;;" & FormatNumber(dblReducao, 2))
                PrintLine(Contador, ";")

                PrintLine(Contador, ";Valor Mensal da Diferença da Receita (R$);;;;;" & FormatNumber(dblReducao - dblAumento, 2))
                PrintLine(Contador, ";")

                PrintLine(Contador, "Valor Mensal do Aumento da Receita (R$);;;;" & FormatNumber(dblAumento, 2))

                '--- Fecha o arquivo
                FileClose(Contador)
                lblInfo.Text = " Arquivo gerado com sucesso!"
                lblInfo.Refresh()
            Else
                MsgBox("Não existe dados para gerar o CSV do mês selecionando!", MsgBoxStyle.Information, "Mensagem do Sistema")
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarCSV", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the company fields through sDadosEmpresa, then builds and shows the report. lPrint
    ''' puts LImagem into each report row.
    ''' </summary>
    Private Sub EmitirPlanilha()
        Try
            Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
            Call lPrint("rptPlanilhaBaixaRenda2")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EmitirPlanilha", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Low-income value of a bill, priced by tiers. Matching tariffs valid on or before the first
    ''' day of the reference month and with a non-zero value are read newest first, then by num and
    ''' limitkwh. Each row of the newest date prices the kWh between the previous row's limitkwh and
    ''' its own, until the consumption is used up.
    ''' </summary>
    Private Function BaixaRenda(ByVal adblkWh As Double, ByVal adteLeituraAnterior As Date, ByVal adteLeituraAtual As Date) As Double
        Try

            '----------------------------------------------------
            'As tarifas 01B10211... reduzem a tarifa acumuladamente
            'conforme o limite de kWh de cada uma
            '----------------------------------------------------
            Dim strNum As String
            Dim dbTarifa As Double
            Dim dblQtdeKwh As Double
            Dim dblMesKwh As Double
            Dim dbValor As Double
            Dim dblLimite As Double
            Dim dblLimiteAnterior As Double
            Dim dblTarifa As Double
            Dim dblValor As Double
            Dim strDataNova As String

            Dim strMsg As String

            ' dblMesKwh is the consumption still to be priced; it shrinks tier by tier until it
            ' reaches 0.
            dblMesKwh = adblkWh
            dblLimiteAnterior = 0
            dblQtdeKwh = 0
            dblValor = 0

            '--- Início das buscas
            strMsg = ""
            strMsg = strMsg & "  SELECT `tarifa`.`num`, `tarifa`.`datanova`, `tarifa`.`limitkwh` "
            strMsg = strMsg & "    FROM `tarifa` "
            ' Tariffs count as valid up to the first day of the picker's month, compared as
            ' '2010-03-01' for 03/2010. datanova is stored as dd/mm/yyyy text and converted with
            ' STR_TO_DATE. The reading dates only affect TarifaProporcional.
            strMsg = strMsg & "   WHERE STR_TO_DATE(`tarifa`.`datanova`,'%d/%m/%Y%') <= '" & VB6.Format(CDate("01/" & VB6.Format(DTPMesAno.Value, "mm/yyyy")), "yyyy-MM-dd") & "' "
            strMsg = strMsg & "     AND LEFT(`tarifa`.`num`, 8) = '01B10211' "
            strMsg = strMsg & "     AND `tarifa`.`valor` <> 0 "
            strMsg = strMsg & "ORDER BY STR_TO_DATE(`tarifa`.`datanova`,'%d/%m/%Y%') DESC, `tarifa`.`num` ASC, `tarifa`.`limitkwh` ASC"

            objatualizabancodados.QUERY_NAME = strMsg
            dt = repositorioatualizabancodados.Consultar(objatualizabancodados)

            If dt.Rows.Count > 0 Then
                For Each item As DataRow In dt.Rows
                    ' Only the tiers of the newest validity date are used.
                    If Len(strDataNova) > 0 AndAlso strDataNova <> Trim(IIf(IsDBNull(item("datanova")), "", item("datanova"))) Then Exit For
                    strDataNova = Trim(IIf(IsDBNull(item("datanova")), "", item("datanova")))
                    strNum = Trim(IIf(IsDBNull(item("num")), "", item("num")))
                    dblLimite = IIf(IsDBNull(item("limitkwh")), 0, item("limitkwh"))
                    ' The result of TarifaProporcional, divided by 1000 and rounded to 5 places,
                    ' is the rate that multiplies kWh.
                    dbTarifa = Arredondar(TarifaProporcional(adteLeituraAnterior, adteLeituraAtual, strNum, 3, "", 0) / 1000, 5)

                    ' Each tier's width is its limit minus the previous limit, and each tier's
                    ' amount is rounded to 2 places. Example with limits 30, 100, 220, rates 0.1,
                    ' 0.2, 0.3 and 50 kWh: 30 × 0.1 = 3.00 leaves 20 kWh, 20 × 0.2 = 4.00 leaves
                    ' 0, and the third tier adds 0, giving 7.00.
                    dbValor = dblLimite - dblLimiteAnterior
                    If dblMesKwh <= dbValor Then
                        dblQtdeKwh = dblMesKwh
                        dblTarifa = Arredondar(dblMesKwh * dbTarifa, 2)
                        dblMesKwh = 0
                    Else
                        dblQtdeKwh = dbValor
                        dblTarifa = (Arredondar(dbValor * dbTarifa, 2))
                        dblMesKwh = dblMesKwh - dbValor
                    End If
                    dblValor = dblValor + dblTarifa
                    dblLimiteAnterior = dblLimite
                Next item
            End If

            ' Returns 0 when no tariff matches. After an error, the message is shown and the
            ' function also returns 0.
            BaixaRenda = dblValor
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BaixaRenda", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Prices the whole consumption at one rate: the newest tariff matching the prefix and valid by
    ''' the first day of the reference month. Unlike BaixaRenda, the product is not rounded; 150 kWh
    ''' at 0.35 gives 52.5. Returns 0 when no tariff matches or an error occurs.
    ''' </summary>
    Private Function Residencial(ByVal adblkWh As Double, ByVal adteLeituraAnterior As Date, ByVal adteLeituraAtual As Date) As Double
        Try
            '----------------------------------------------------
            'Escolhe tarifa para residenciais
            '----------------------------------------------------

            '--- Inicio das Variáveis/constantes
            Dim strNum As String
            Dim dbTarifa As Double
            Dim strMsg As String

            '--- Inicio das Buscas
            strMsg = ""
            strMsg = strMsg & "  SELECT `tarifa`.`num`, `tarifa`.`datanova` "
            strMsg = strMsg & "    FROM `tarifa` "
            strMsg = strMsg & "   WHERE STR_TO_DATE(`tarifa`.`datanova`,'%d/%m/%Y%') <= '" & VB6.Format(CDate("01/" & VB6.Format(DTPMesAno.Value, "mm/yyyy")), "yyyy-MM-dd") & "' "
            strMsg = strMsg & "     AND LEFT(`tarifa`.`num`, 8) = '01B10114' "
            strMsg = strMsg & "     AND `tarifa`.`valor` <> 0 "
            strMsg = strMsg & "ORDER BY STR_TO_DATE(`tarifa`.`datanova`,'%d/%m/%Y%') DESC, `tarifa`.`num` ASC"

            objatualizabancodados.QUERY_NAME = strMsg
            dt = repositorioatualizabancodados.Consultar(objatualizabancodados)

            If dt.Rows.Count > 0 Then
                For Each item As DataRow In dt.Rows
                    strNum = Trim(IIf(IsDBNull(item("num")), "", item("num")))
                    dbTarifa = Arredondar(TarifaProporcional(adteLeituraAnterior, adteLeituraAtual, strNum, 3, "", 0) / 1000, 5)
                    ' The first row, the newest tariff, gives the result.
                    Residencial = adblkWh * dbTarifa
                    Exit For
                Next item
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Residencial", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Resets txtDir to istrCaminho and builds the file name from the prefix, month, year and
    ''' version: prefix + "03" + "2010" + "_V01.XML". Load calls it, as do the month and version
    ''' boxes when they lose focus.
    ''' </summary>
    Private Sub NomeArquivoXML()
        txtDir.Text = istrCaminho
        txtArquivo.Text = istrArquivo & VB6.Format(DateAndTime.Month(DTPMesAno.Value), "00") & Year(DTPMesAno.Value) & "_V" & VB6.Format(txtVersao.Text, "00") & ".XML"
    End Sub


    ''' <summary>
    ''' Drops both helper tables when the form closes, so processed rows do not outlive it; Load
    ''' creates them again on the next opening.
    ''' </summary>
    Private Sub frmEmissaoBaixaRenda_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            Dim strTabela00 As String

            strTabela00 = "DROP TABLE IF EXISTS " & istrTabela
            objexecatualizabancodados.QUERY_NAME = strTabela00
            repositorioexecatualizabancodados.Execute(objexecatualizabancodados)

            strTabela00 = "DROP TABLE IF EXISTS " & istrTabela & "_total "
            objexecatualizabancodados.QUERY_NAME = strTabela00
            repositorioexecatualizabancodados.Execute(objexecatualizabancodados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEmissaoBaixaRenda_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' True enables and False disables the inputs and buttons, including the close button. So the
    ''' form cannot be closed from its button while work is running.
    ''' </summary>
    Private Sub LigDes(ByRef aModo As Boolean)
        Try
            lblMesAno.Enabled = aModo
            DTPMesAno.Enabled = aModo
            lblVersao.Enabled = aModo
            txtVersao.Enabled = aModo
            lblArquivo.Enabled = aModo
            txtDir.Enabled = aModo
            cmdSalvarArq.Enabled = aModo
            cmdProcessar.Enabled = aModo
            cmdImprimir.Enabled = aModo
            cmdGerar.Enabled = aModo
            cmdFechar.Enabled = aModo
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Builds an in-memory table with the columns of aux_planilha_baixa_renda_total plus IMAGEM. It
    ''' fills that table from every row of the total table, with no month filter, and shows it in
    ''' the rptPlanilhaBaixaRenda2 report. Only that report name is handled; any other name does
    ''' nothing.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Dim dtFormula As DataTable
        Dim dtRelatorio As DataTable
        Dim dsImp As DataSet
        Dim strSql As String
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        Try
            rpt = New ReportDocument()

            If vNomeRPT = "rptPlanilhaBaixaRenda2" Then
                dtRelatorio = New DataTable()

                dtRelatorio.Columns.Add("ordimp1", GetType(String))
                dtRelatorio.Columns.Add("ordimp2", GetType(String))
                dtRelatorio.Columns.Add("faixa", GetType(String))
                dtRelatorio.Columns.Add("fase", GetType(String))
                dtRelatorio.Columns.Add("restotal", GetType(String))
                dtRelatorio.Columns.Add("t1qtde", GetType(String))
                dtRelatorio.Columns.Add("totbxqtde", GetType(String))
                dtRelatorio.Columns.Add("t2qtde", GetType(String))
                dtRelatorio.Columns.Add("t3qtde", GetType(String))
                dtRelatorio.Columns.Add("t4qtde", GetType(String))
                dtRelatorio.Columns.Add("reskwhc", GetType(String))
                dtRelatorio.Columns.Add("t1kwhc", GetType(String))
                dtRelatorio.Columns.Add("totbxkhwc", GetType(String))
                dtRelatorio.Columns.Add("t2kwhc", GetType(String))
                dtRelatorio.Columns.Add("t3kwhc", GetType(String))
                dtRelatorio.Columns.Add("t4kwhc", GetType(String))
                dtRelatorio.Columns.Add("resvalr", GetType(String))
                dtRelatorio.Columns.Add("t1valr", GetType(String))
                dtRelatorio.Columns.Add("t1bxvalr", GetType(String))
                dtRelatorio.Columns.Add("totbxvalr", GetType(String))
                dtRelatorio.Columns.Add("t2bxvalr", GetType(String))
                dtRelatorio.Columns.Add("t3bxvalr", GetType(String))
                dtRelatorio.Columns.Add("totvalr", GetType(String))
                dtRelatorio.Columns.Add("t2valr", GetType(String))
                dtRelatorio.Columns.Add("t3valr", GetType(String))
                dtRelatorio.Columns.Add("t4bxvalr", GetType(String))
                dtRelatorio.Columns.Add("t4valr", GetType(String))
                dtRelatorio.Columns.Add("mesano", GetType(String))
                dtRelatorio.Columns.Add("faixaxml", GetType(String))
                dtRelatorio.Columns.Add("IMAGEM", GetType(Byte()))

                dsImp = New DataSet

                strSql = ""
                ' The table name is written out in full here; it has to equal istrTabela followed
                ' by _total.
                strSql = "SELECT * FROM aux_planilha_baixa_renda_total "

                objatualizabancodados.QUERY_NAME = strSql
                dtFormula = repositorioatualizabancodados.Consultar(objatualizabancodados)

                If dtFormula.Rows.Count > 0 Then

                    For Each itemDtFormula As DataRow In dtFormula.Rows

                        ' Values are added by position, so their order must match the columns
                        ' declared above. LImagem is added as the last value of each row.
                        dtRelatorio.Rows.Add(itemDtFormula!ordimp1, itemDtFormula!ordimp2, itemDtFormula!faixa, itemDtFormula!fase, _
                                    itemDtFormula!restotal, itemDtFormula!t1qtde, itemDtFormula!totbxqtde, itemDtFormula!t2qtde, _
                                    itemDtFormula!t3qtde, itemDtFormula!t4qtde, itemDtFormula!reskwhc, itemDtFormula!t1kwhc, _
                                    itemDtFormula!totbxkhwc, itemDtFormula!t2kwhc, itemDtFormula!t3kwhc, itemDtFormula!t4kwhc, _
                                    itemDtFormula!resvalr, itemDtFormula!t1valr, itemDtFormula!t1bxvalr, itemDtFormula!totbxvalr, _
                                    itemDtFormula!t2bxvalr, itemDtFormula!t3bxvalr, itemDtFormula!totvalr, itemDtFormula!t2valr, _
                                    itemDtFormula!t3valr, itemDtFormula!t4bxvalr, itemDtFormula!t4valr, itemDtFormula!mesano, _
                                    itemDtFormula!faixaxml, LImagem)

                    Next
                End If

                dsImp.Tables.Add(dtRelatorio)
                dsImp.Tables(0).TableName = "REL_PLANILHA_BAIXA_RENDA_TOTAL"

                ' An empty total table stops here with a message instead of opening an empty
                ' viewer.
                If dsImp.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                rpt = New rptPlanilhaBaixaRenda2
                rpt.SetDataSource(dsImp)

                ' ShowDialog keeps this routine waiting until the viewer is closed.
                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Planilha Baixa Renda"
                frmViewRelatorios.ShowDialog()

            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lprint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Creates the detail table with a plain CREATE TABLE, so it depends on the drop done in Load.
    ''' The total table uses IF NOT EXISTS. Column names must match the ones MontaTabela inserts and
    ''' the ones GerarXML, GerarCSV and lPrint read.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        Try
            '--- Cria a tabela auxiliar
            Dim strTabela06 As String

            strTabela06 = ""
            strTabela06 = strTabela06 & "CREATE TABLE " & istrTabela & " ( "
            strTabela06 = strTabela06 & "`fase`      varchar(6) default NULL, "
            ' Every figure is stored as text, e.g. '152.75'. The totals
            ' step converts them back to numbers.
            strTabela06 = strTabela06 & "`kwhc`      varchar(20) default '0', "
            strTabela06 = strTabela06 & "`t1_kwhc`   varchar(20) default NULL, "
            strTabela06 = strTabela06 & "`t2_kwhc`   varchar(20) default NULL, "
            strTabela06 = strTabela06 & "`t3_kwhc`   varchar(20) default NULL, "
            strTabela06 = strTabela06 & "`t4_kwhc`   varchar(20) default NULL, "
            strTabela06 = strTabela06 & "`t1_valor`  varchar(20) default '0.00', "
            strTabela06 = strTabela06 & "`t1_bxvalor` varchar(20) default '0.00', "
            strTabela06 = strTabela06 & "`t2_bxvalor` varchar(20) default '0.00', "
            strTabela06 = strTabela06 & "`t3_bxvalor` varchar(20) default '0.00', "
            strTabela06 = strTabela06 & "`t2_valor`  varchar(20) default '0.00', "
            strTabela06 = strTabela06 & "`t3_valor`  varchar(20) default '0.00', "
            strTabela06 = strTabela06 & "`t4_bxvalor` varchar(20) default '0.00', "
            strTabela06 = strTabela06 & "`t4_valor` varchar(20) default '0.00', "
            strTabela06 = strTabela06 & "`zona`     varchar(6) default '', "
            strTabela06 = strTabela06 & "`livro`    varchar(6) default '', "
            strTabela06 = strTabela06 & "`conta`    varchar(6) default '', "
            strTabela06 = strTabela06 & "`codclas`  varchar(4) default '', "
            strTabela06 = strTabela06 & "`bx0402`   varchar(6)default '' )"

            objexecatualizabancodados.QUERY_NAME = strTabela06
            repositorioexecatualizabancodados.Execute(objexecatualizabancodados)

            '--- Total
            strTabela06 = ""
            ' Besides the columns MontaTabela fills, this table has reskwhc and resvalr, which
            ' lPrint also reads.
            strTabela06 = strTabela06 & "CREATE TABLE IF NOT EXISTS " & istrTabela & "_total ("
            strTabela06 = strTabela06 & "`ordimp1`  varchar(20), "
            strTabela06 = strTabela06 & "`ordimp2`  varchar(20), "
            strTabela06 = strTabela06 & "`faixa`    varchar(20), "
            strTabela06 = strTabela06 & "`fase`     varchar(20), "
            strTabela06 = strTabela06 & "`restotal` varchar(20),"
            strTabela06 = strTabela06 & "`t1qtde`   varchar(20), "
            strTabela06 = strTabela06 & "`totbxqtde` varchar(20), "
            strTabela06 = strTabela06 & "`t2qtde`   varchar(20), "
            strTabela06 = strTabela06 & "`t3qtde`   varchar(20), "
            strTabela06 = strTabela06 & "`t4qtde`   varchar(20), "
            strTabela06 = strTabela06 & "`reskwhc`  varchar(20), "
            strTabela06 = strTabela06 & "`t1kwhc`   varchar(20), "
            strTabela06 = strTabela06 & "`totbxkhwc` varchar(20), "
            strTabela06 = strTabela06 & "`t2kwhc`   varchar(20), "
            strTabela06 = strTabela06 & "`t3kwhc`   varchar(20), "
            strTabela06 = strTabela06 & "`t4kwhc`   varchar(20), "
            strTabela06 = strTabela06 & "`resvalr`  varchar(20), "
            strTabela06 = strTabela06 & "`t1valr`   varchar(20), "
            strTabela06 = strTabela06 & "`t1bxvalr` varchar(20), "
            strTabela06 = strTabela06 & "`totbxvalr` varchar(20), "
            strTabela06 = strTabela06 & "`t2bxvalr` varchar(20), "
            strTabela06 = strTabela06 & "`t3bxvalr` varchar(20), "
            strTabela06 = strTabela06 & "`totvalr`  varchar(20), "
            strTabela06 = strTabela06 & "`t2valr`   varchar(20), "
            strTabela06 = strTabela06 & "`t3valr`   varchar(20), "
            strTabela06 = strTabela06 & "`t4bxvalr` varchar(20), "
            strTabela06 = strTabela06 & "`t4valr`   varchar(20), "
            strTabela06 = strTabela06 & "`mesano`   varchar(20), "
            strTabela06 = strTabela06 & "`faixaxml` varchar(50))"

            objexecatualizabancodados.QUERY_NAME = strTabela06
            repositorioexecatualizabancodados.Execute(objexecatualizabancodados)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
