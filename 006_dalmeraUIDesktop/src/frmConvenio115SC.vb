' Builds fixed-width text files from the invoices of one billing month. cmdGerarMestre_Click
' writes one master record per invoice, with identification, totals and a running item counter.
' cmdGerarCadastro_Click writes one customer and address record per invoice, and
' cmdGerarItens_Click lists qualifying invoice items with computed tariff values in the mfgDados
' grid. All three read `nf` with the same month and filter controls, look up the unit in
' `uc_faturamento` (the first two also read `consum`), and parse the itensserv text through
' BuscaValorItem, buscaValoresItem and BuscaItemNf. TrataCampo fits most fields to fixed widths,
' master and register records end with a database MD5 of their own text from GeraHash, and
' istrNomeArq, rebuilt on load and on each month change, holds the file-name stem shared by the
' three path boxes.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmConvenio115SC
    Inherits System.Windows.Forms.Form
    '
    ' ##################################################################################################################################
    ' #''
    ' #'' Programa.........: Convenio_115_Sao_Carlos
    ' #'' Objetivo.........: Gerar arquivo texto conforme layout da ANEEL.
    ' #''
    ' ##################################################################################################################################
    '
    Private istrNomeArq As String

    ''' <summary>
    ''' Esc (27) runs the close button's handler and Enter (13) is handed to TabEnter; other keys
    ''' pass through. KeyAscii is written back into the event afterwards, and a value of 0 marks the
    ''' key as handled so it is not processed further.
    ''' </summary>
    Private Sub frmConvenio115SC_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

            If KeyAscii = 27 Then
                Call cmdFechar_Click(cmdFechar, New System.EventArgs())
                'Esc
            ElseIf KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
                'enter
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmConvenio115SC_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The month setting is read as month/year text and prefixed with day 01, so the picker lands
    ''' on the first day of the billing month; with Option Strict Off the string converts to a Date
    ''' implicitly, and text that does not parse raises an error that the Catch reports. The date is
    ''' set first because istrNomeArq takes its yymm part from the picker. Setting the picker may
    ''' already run dtpMesAno_ValueChanged, but the three paths are overwritten here afterwards with
    ''' the application folder.
    ''' </summary>
    Private Sub frmConvenio115SC_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            dtpMesAno.Value = "01/" & GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            ' The stem is SCUUU, the two-digit year and month, then N; each path box appends
            ' M.001, D.001 or I.001, so for year yy and month mm the master file is
            ' SCUUUyymmNM.001 in the application folder.
            istrNomeArq = "SCUUU" & VB6.Format(dtpMesAno.Value, "yymm") & "N"
            txtMestre.Text = My.Application.Info.DirectoryPath & "\" & istrNomeArq & "M.001"
            txtCadastro.Text = My.Application.Info.DirectoryPath & "\" & istrNomeArq & "D.001"
            txtItens.Text = My.Application.Info.DirectoryPath & "\" & istrNomeArq & "I.001"
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmConvenio115SC_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The three folder buttons share fbdConvenio, so the dialog opens on the folder picked last.
    ''' Whatever ShowDialog returns, the path is rebuilt from the current SelectedPath, and an empty
    ''' SelectedPath gives a backslash followed by the file name. Only the folder is chosen here;
    ''' the file name always comes from istrNomeArq.
    ''' </summary>
    Private Sub cmdMestre_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMestre.Click
        Try
            fbdConvenio.ShowDialog()
            txtMestre.Text = fbdConvenio.SelectedPath & "\" & istrNomeArq & "M.001"
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdMestre_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the master button, for the register file ending in D.001.
    ''' </summary>
    Private Sub cmdCadastro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCadastro.Click
        Try
            fbdConvenio.ShowDialog()
            txtCadastro.Text = fbdConvenio.SelectedPath & "\" & istrNomeArq & "D.001"
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdCadastro_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as the master button, for the items file ending in I.001.
    ''' </summary>
    Private Sub cmdItens_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdItens.Click
        Try
            fbdConvenio.ShowDialog()
            txtItens.Text = fbdConvenio.SelectedPath & "\" & istrNomeArq & "I.001"
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdItens_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one master record per invoice of the chosen month. For each invoice it reads
    ''' identification fields from `nf`, sums item values out of itensserv with BuscaValorItem,
    ''' fetches uf from `uc_faturamento` and name and insc from `consum`, builds the line with
    ''' TrataCampo and PreparaCampo, and appends a GeraHash of that line. It then counts this
    ''' invoice's item values into the running counter ok, which the next record carries. Nothing is
    ''' written and no message is shown when the query returns no rows.
    ''' </summary>
    Private Sub cmdGerarMestre_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGerarMestre.Click
        Dim lngUnidade, uni_id As Integer
        Dim Zona, Livro, NConta, cpf_cnpj, inscricao, nome, uf, itens_nf, tipo_consumidor, tensao, grupo, strSub, tarifa_fornecimento, dataem, strVenc, strSerieNf, flgst As String
        Dim strNumNf As Double
        Dim strMesAno As String
        Dim vtotal, itens_corrigido, bc_icms, vlr_icms, valor_desconto, isentas, valor_fornecimento, frete, outras, vlISS, valor_abata, serv_anexo As Double
        Dim ok As Integer
        Dim strCodigo As String
        Dim dblArray() As String
        Dim idlin As Integer
        Dim dblCod As Double
        Dim strNor As String
        Dim intArquivo As Short
        Dim strSql As String
        Dim dttDados, dttComp, dttAux, dttConv115 As DataTable
        ' Every query follows one pattern: the SQL text goes into QUERY_NAME of an
        ' entidadeAtualizaBancoDados, and repositorioAtualizaBancoDados.Consultar returns the rows
        ' as a DataTable. One entity and repository pair is reused for every read in this routine.
        Dim objRepOrigem As New entidade.entidadeAtualizaBancoDados
        Dim objRepConsultaOrigem As New BLL.Repositorio.repositorioAtualizaBancoDados
        Dim objRepDestino As New entidade.entidadeAtualizaBancoDados
        Dim objRepConsultaDestino As New BLL.Repositorio.repositorioAtualizaBancoDados

        Try
            ' strMesAno starts as mm/yyyy to match the mesano column text; inside the loop the
            ' same variable is reused for a different form.
            strMesAno = VB6.Format(dtpMesAno.Value, "mm/yyyy")
            ' Only the master path is required here; a blank box shows a message and nothing is
            ' queried.
            If Len(Trim(txtMestre.Text)) > 0 Then
                Me.Cursor = Cursors.WaitCursor
                lblInfo.Text = " Buscando os dados... "
                lblInfo.Refresh()

                ' **********************************************************************************************************************************************************
                '' Buscando dados das faturas e seus itens
                ' **********************************************************************************************************************************************************
                strSql = ""
                strSql = strSql & "SELECT `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `grupo`, "
                strSql = strSql & "       `numnf`, `mesano`, `mesano_ref`, `itensserv`, `valortot`, `valorliq`, "
                strSql = strSql & "       `codclas`, `fase`, `ta`, `tensao`, `flgst`, `datast`, `dataem`, `codhash`, `cpf_cnpj` "
                strSql = strSql & "  FROM `nf` "
                strSql = strSql & " WHERE `mesano` = '" & strMesAno & "' "
                ' The filters combine with AND and are the same in all three generators and in
                ' cmdTeste_Click, so the outputs cover the same invoices in the same numnf order.
                ' txtClasse matches a prefix of codclas of its own length, so 91 matches 9101 and
                ' 9105. txtFiltroNF goes through Val, so text that is not a number becomes 0. The
                ' numnf range applies only when both ends are filled.
                If txtClasse.Text <> "" Then
                    strSql = strSql & " AND LEFT(codclas," & Len(txtClasse.Text) & ") = '" & EscapaSql(txtClasse.Text) & "' "
                End If
                If txtGrupo.Text <> "" Then
                    strSql = strSql & " AND grupo = '" & EscapaSql(txtGrupo.Text) & "' "
                End If
                If Trim(txtFiltroNF.Text) <> "" Then
                    strSql = strSql & " AND numnf = " & Val(txtFiltroNF.Text)
                End If
                If Trim(txtNFinicial.Text) <> "" And Trim(txtnfFinal.Text) <> "" Then
                    strSql = strSql & " AND numnf BETWEEN '" & EscapaSql(txtNFinicial.Text) & "' AND '" & EscapaSql(txtnfFinal.Text) & "' "
                End If
                strSql = strSql & " ORDER BY numnf ASC "
                ' LIMIT 0,n keeps the first n invoices by numnf; Val turns non-numeric text into
                ' 0, which gives LIMIT 0,0 and no rows.
                If Trim(txtFiltroLimite.Text) <> "" Then
                    strSql = strSql & " LIMIT 0," & Val(txtFiltroLimite.Text)
                End If
                objRepOrigem.QUERY_NAME = strSql
                dttDados = objRepConsultaOrigem.Consultar(objRepOrigem)

                ' The file is opened only when invoices were found, so an empty result leaves any
                ' existing master file untouched; OpenMode.Output creates the file or truncates an
                ' existing one.
                If dttDados.Rows.Count > 0 Then
                    intArquivo = FreeFile()
                    FileOpen(intArquivo, txtMestre.Text, OpenMode.Output)
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dttDados.Rows.Count, "")
                    ' ok is set once before the loop and never reset per invoice, so it runs
                    ' across the whole file, and each record carries the count reached before its
                    ' own items are added. If the first invoice has four positive item values and
                    ' no corrected amount, the first record gets 1 and the second gets 5. A
                    ' positive itens_corrigido lowers the following value by one.
                    ok = 1
                    For Each dtrRow_Conta As DataRow In dttDados.Rows
                        ' IIf evaluates both branches, which is harmless here because reading Item
                        ' does not fail on DBNull; the chosen value converts implicitly under
                        ' Option Strict Off. cons_id keys the `consum` lookup and unid_id the
                        ' `uc_faturamento` lookup.
                        lngUnidade = IIf(IsDBNull(dtrRow_Conta.Item("cons_id")) = True, 0, dtrRow_Conta.Item("cons_id"))
                        uni_id = IIf(IsDBNull(dtrRow_Conta.Item("unid_id")) = True, 0, dtrRow_Conta.Item("unid_id"))
                        ' Zona, Livro and NConta are zero-filled on the left and cut to 3, 2 and 6
                        ' characters by keeping the rightmost ones, so 7, 3 and 1234 give 007, 03
                        ' and 001234, while a four-digit zona 1234 would become 234. The same
                        ' padded values are matched against `uc_faturamento` later.
                        Zona = Microsoft.VisualBasic.Right("000" & Trim(IIf(IsDBNull(dtrRow_Conta.Item("zona")) = True, "0", dtrRow_Conta.Item("zona"))), 3)
                        Livro = Microsoft.VisualBasic.Right("00" & Trim(IIf(IsDBNull(dtrRow_Conta.Item("livro")) = True, "0", dtrRow_Conta.Item("livro"))), 2)
                        NConta = Microsoft.VisualBasic.Right("000000" & Trim(IIf(IsDBNull(dtrRow_Conta.Item("conta")) = True, "0", dtrRow_Conta.Item("conta"))), 6)
                        cpf_cnpj = Trim(IIf(IsDBNull(dtrRow_Conta.Item("cpf_cnpj")) = True, "", dtrRow_Conta.Item("cpf_cnpj")))
                        itens_nf = Trim(IIf(IsDBNull(dtrRow_Conta.Item("itensserv")) = True, "", dtrRow_Conta.Item("itensserv")))
                        ' tipo_consumidor is characters 3 and 4 of ta; a null ta uses 01B100,
                        ' which gives B1. Its first letter decides the A-only branches below, and
                        ' it feeds PegaCodGrupoTensao.
                        tipo_consumidor = Mid(Trim(IIf(IsDBNull(dtrRow_Conta.Item("ta")) = True, "01B100", dtrRow_Conta.Item("ta"))), 3, 2)
                        tensao = Trim(IIf(IsDBNull(dtrRow_Conta.Item("tensao")) = True, "380", dtrRow_Conta.Item("tensao")))
                        ' grupo here holds the fase column, not the grupo column; it is written as
                        ' 1 for M, 2 for B and 3 for any other value, and null counts as M.
                        grupo = Trim(IIf(IsDBNull(dtrRow_Conta.Item("fase")) = True, "M", dtrRow_Conta.Item("fase")))
                        strSub = Trim(IIf(IsDBNull(dtrRow_Conta.Item("codclas")) = True, "0000", dtrRow_Conta.Item("codclas")))
                        ' dataem is written as yyyymmdd in an 8-character field.
                        dataem = VB6.Format(IIf(IsDBNull(dtrRow_Conta.Item("dataem")) = True, "00/00/0000", dtrRow_Conta.Item("dataem")), "yyyymmdd")
                        strVenc = "0000-00-00"
                        ' strVenc is the datast text with dashes and slashes removed; the next
                        ' line keeps its last two characters followed by its third and fourth, and
                        ' the result is compared with strMesAno to choose the flgst output.
                        strVenc = Replace(Replace(IIf(IsDBNull(dtrRow_Conta.Item("datast")) = True, "0000-00-00", dtrRow_Conta.Item("datast")), "-", ""), "/", "")
                        strVenc = Microsoft.VisualBasic.Right(strVenc, 2) & Mid(strVenc, 3, 2)
                        strNumNf = IIf(IsDBNull(dtrRow_Conta.Item("numnf")) = True, 0, dtrRow_Conta.Item("numnf"))
                        strMesAno = Trim(IIf(IsDBNull(dtrRow_Conta.Item("mesano")) = True, "", dtrRow_Conta.Item("mesano")))
                        ' mesano text in mm/yyyy form becomes yymm by joining its last two and
                        ' first two characters. This value is compared with strVenc and written as
                        ' a 4-character field. From here on strMesAno no longer holds the query
                        ' month.
                        strMesAno = Microsoft.VisualBasic.Right(strMesAno, 2) & Microsoft.VisualBasic.Left(strMesAno, 2)
                        flgst = Trim(IIf(IsDBNull(dtrRow_Conta.Item("flgst")) = True, "", dtrRow_Conta.Item("flgst")))
                        vtotal = IIf(IsDBNull(dtrRow_Conta.Item("valortot")) = True, 0, dtrRow_Conta.Item("valortot"))
                        ' strSerieNf takes the stored codhash, the value cmdTeste_Click
                        ' recomputes, and is written left-aligned over 32 positions padded with
                        ' zeros.
                        strSerieNf = IIf(IsDBNull(dtrRow_Conta.Item("codhash")) = True, "", dtrRow_Conta.Item("codhash"))

                        ' *****************************************************************************
                        ' Verificando se a conta possui corrigido monetário
                        ' *****************************************************************************
                        itens_corrigido = BuscaValorItem(itens_nf, "0302020032")

                        ' *****************************************************************************
                        ' Somando as base e valor do ICMS
                        ' *****************************************************************************
                        bc_icms = BuscaValorItem(itens_nf, "0302030001") + BuscaValorItem(itens_nf, "0302030003")
                        vlr_icms = BuscaValorItem(itens_nf, "0302030009") + BuscaValorItem(itens_nf, "0302030010")
                        valor_fornecimento = BuscaValorItem(itens_nf, "0302030020")
                        ' *****************************************************************************
                        ' Somando as Outras
                        ' *****************************************************************************
                        frete = BuscaValorItem(itens_nf, "0302030002")
                        outras = BuscaValorItem(itens_nf, "0302020034")
                        ' *****************************************************************************
                        ' Buscando o ISS
                        ' *****************************************************************************
                        vlISS = BuscaValorItem(itens_nf, "9070")
                        ' BuscaValorItem matches codes by prefix and sums every matching item, so
                        ' 9070 picks up all items whose code starts with 9070. The ISS amount is
                        ' taken as a magnitude, so subtracting it below always lowers
                        ' valor_desconto.
                        If vlISS < 0 Then
                            vlISS = vlISS * -1
                        End If
                        ' valor_desconto collects the items prefixed 9030, 9040, 9080 and 9050 and
                        ' the two coded items below, subtracts the ISS magnitude and adds
                        ' valor_fornecimento. With 9030 at -5, 9080 at 2, juros at 1, the others
                        ' 0, ISS 3 and valor_fornecimento 10, the result is -5 + 2 + 1 - 3 + 10 =
                        ' 5.
                        valor_desconto = BuscaValorItem(itens_nf, "9030")
                        valor_desconto = valor_desconto + BuscaValorItem(itens_nf, "9040")
                        valor_desconto = valor_desconto + BuscaValorItem(itens_nf, "9080")
                        valor_desconto = valor_desconto + BuscaValorItem(itens_nf, "9050")

                        'juros de financiamento
                        valor_desconto = valor_desconto + BuscaValorItem(itens_nf, "0301000003")
                        'Outros servicos prestados
                        valor_desconto = valor_desconto + BuscaValorItem(itens_nf, "0302990041")

                        valor_desconto = valor_desconto - valor_abata
                        valor_desconto = valor_desconto - vlISS
                        valor_desconto = valor_desconto + valor_fornecimento

                        ' When frete is zero, isentas takes outras and bc_icms is cleared; if
                        ' outras is also zero and tipo_consumidor starts with A, isentas becomes
                        ' the rest of the total. For example, frete 0, outras 0, type A4, vtotal
                        ' 500 and valor_desconto 20 give isentas 480 and bc_icms 0. With any
                        ' nonzero frete, isentas is 0 and bc_icms keeps its sum.
                        If frete = 0 Then
                            isentas = outras
                            If isentas = 0 Then
                                If Microsoft.VisualBasic.Left(tipo_consumidor, 1) = "A" Then
                                    isentas = vtotal - valor_desconto
                                End If
                            End If
                            bc_icms = 0
                        Else
                            isentas = 0
                        End If

                        ' Only status C whose strVenc equals strMesAno is written as S; any other
                        ' status, including null, becomes N.
                        If flgst = "C" And strVenc = strMesAno Then
                            flgst = "S"
                        Else
                            flgst = "N"
                        End If

                        ' Order matters here: PegaCodGrupoTensao needs the four-character class,
                        ' and strSub is overwritten right after with the one-character code from
                        ' PegaCodClasse. Later tests on Left(strSub, 1) therefore see that code,
                        ' so 6 stands for raw classes beginning with 9 and 7 for those beginning
                        ' with 5.
                        tarifa_fornecimento = PegaCodGrupoTensao(tipo_consumidor, strSub, tensao)
                        strSub = PegaCodClasse(strSub)

                        strSql = ""
                        strSql = strSql & "SELECT `zona`, `livro`, `conta`, `cons_id`, `unid_id`,`uf` "
                        strSql = strSql & "  FROM `uc_faturamento` "
                        uf = ""
                        ' The unit is matched by id and by the padded zona, livro and conta, so
                        ' the stored values must use the same padding. uf is cleared per
                        ' invoice; when no row matches, it is written blank,
                        ' and when several rows match, the last one wins.
                        strSql = strSql & " WHERE `id` = " & uni_id
                        strSql = strSql & "   AND `zona`    = '" & EscapaSql(Zona) & "' "
                        strSql = strSql & "   AND `livro`   = '" & EscapaSql(Livro) & "' "
                        strSql = strSql & "   AND `conta`   = '" & EscapaSql(NConta) & "' "
                        objRepOrigem.QUERY_NAME = strSql
                        dttComp = objRepConsultaOrigem.Consultar(objRepOrigem)
                        If dttComp.Rows.Count > 0 Then
                            For Each DTR_2 As DataRow In dttComp.Rows
                                uf = Trim(IIf(IsDBNull(DTR_2.Item("uf")) = True, "", DTR_2.Item("uf")))
                            Next
                        End If

                        ' Buscar dados do cadastro do cliente
                        strSql = ""
                        strSql = strSql & "SELECT `consreg`, `nome`, `cgc`, `insc` "
                        strSql = strSql & "  FROM `consum` "
                        inscricao = ""
                        nome = ""
                        ' inscricao and nome are cleared per invoice too, so a missing
                        ' consum row leaves them blank.
                        strSql = strSql & " WHERE `consreg` = " & lngUnidade
                        objRepOrigem.QUERY_NAME = strSql
                        dttAux = objRepConsultaOrigem.Consultar(objRepOrigem)

                        If dttAux.Rows.Count > 0 Then
                            For Each DTR_1 As DataRow In dttAux.Rows
                                inscricao = Trim(IIf(IsDBNull(DTR_1.Item("insc")) = True, "", DTR_1.Item("insc")))
                                nome = Trim(IIf(IsDBNull(DTR_1.Item("nome")) = True, "", DTR_1.Item("nome")))
                            Next
                        End If

                        ' *****************************************************************************
                        ' Gerando a linha de dados
                        ' *****************************************************************************
                        strNor = ""
                        ' TrataCampo always returns exactly the requested width for alignment 1 or
                        ' 2, so the first 135 characters are fixed by position. In order they are
                        ' cpf_cnpj and insc right-aligned with zeros over 14 each, nome over 35,
                        ' uf over 2, the class code and the fase code over 1 each, the tariff code
                        ' over 2, the account over 12 and the emission date over 8. The constants
                        ' 06 and UUU, the invoice number over 9 and codhash over 32 follow.
                        strNor = strNor & TrataCampo(cpf_cnpj, 14, "0", 2)
                        strNor = strNor & TrataCampo(inscricao, 14, "0", 2)
                        strNor = strNor & TrataCampo(nome, 35, " ", 1)
                        strNor = strNor & TrataCampo(uf, 2, " ", 1)
                        strNor = strNor & TrataCampo(strSub, 1, "0", 2)
                        strNor = strNor & TrataCampo(IIf(grupo = "M", "1", IIf(grupo = "B", "2", "3")), 1, "0", 2)
                        strNor = strNor & TrataCampo(tarifa_fornecimento, 2, "0", 2)
                        ' Zona, Livro and NConta give 11 characters, so right alignment over 12
                        ' adds one leading zero: 007, 03 and 001234 become 000703001234.
                        strNor = strNor & TrataCampo(Zona & Livro & NConta, 12, "0", 2)
                        strNor = strNor & TrataCampo(dataem, 8, "0", 1)
                        strNor = strNor & TrataCampo("06", 2, "0", 2)
                        strNor = strNor & TrataCampo("UUU", 3, " ", 1)
                        ' CLng converts the Double invoice number, so any fraction is rounded
                        ' before the number is right-aligned over 9 digits with zeros.
                        strNor = strNor & TrataCampo(CLng(strNumNf), 9, "0", 2)
                        strNor = strNor & TrataCampo(strSerieNf, 32, "0", 1)

                        ' Money values are formatted with a thousands group and two decimals, the
                        ' dots are removed, and PreparaCampo fills the result to 12 with zeros.
                        ' Under a culture that groups with dots and uses a comma for decimals,
                        ' 1234.5 becomes 1.234,50 and then 1234,50 before PreparaCampo.
                        strNor = strNor & PreparaCampo(Replace(VB6.Format(CStr(vtotal), "#,##0.00"), ".", ""), 0, 12, "0")
                        strNor = strNor & PreparaCampo(Replace(VB6.Format(CStr(bc_icms), "#,##0.00"), ".", ""), 0, 12, "0")
                        strNor = strNor & PreparaCampo(Replace(VB6.Format(CStr(vlr_icms), "#,##0.00"), ".", ""), 0, 12, "0")
                        ' This field carries isentas plus itens_corrigido, added before
                        ' formatting.
                        strNor = strNor & PreparaCampo(Replace(VB6.Format(CStr(isentas + itens_corrigido), "#,##0.00"), ".", ""), 0, 12, "0")
                        ' A negative valor_desconto is written as a minus sign followed by its
                        ' magnitude in 11 positions, so the sign takes the place of the leading
                        ' digit of the 12-position positive form.
                        If valor_desconto < 0 Then
                            strNor = strNor & "-" & PreparaCampo(Replace(VB6.Format(CStr(valor_desconto * -1), "#,##0.00"), ".", ""), 0, 11, "0")
                        Else
                            strNor = strNor & PreparaCampo(Replace(VB6.Format(CStr(valor_desconto), "#,##0.00"), ".", ""), 0, 12, "0")
                        End If
                        ' flgst is S or N by now, and strMesAno is the 4-character yymm.
                        strNor = strNor & TrataCampo(flgst, 1, "0", 1)
                        strNor = strNor & TrataCampo(strMesAno, 4, "0", 1)

                        ' The running counter ok goes in before this invoice's items are counted
                        ' below, right-aligned over 9 with zeros.
                        strNor = strNor & TrataCampo(ok, 9, "0", 2)
                        strNor = strNor & TrataCampo("", 10, " ", 1)
                        strNor = strNor & TrataCampo("", 3, " ", 1)
                        ' The hash covers everything appended so far and is added last, so
                        ' changing any earlier field or width changes it. Nothing may be appended
                        ' to strNor after this call; only the print follows.
                        strNor = strNor & TrataCampo(GeraHash(strNor), 32, " ", 1)

                        PrintLine(intArquivo, strNor)
                        ' When a single invoice is filtered, a readable totals line follows its
                        ' record in the same file. These totals use the current culture's number
                        ' format, and the ISENTO value leaves out itens_corrigido.
                        If Trim(txtFiltroNF.Text) <> "" Then
                            strNor = ""
                            strNor = strNor & "[TOTAL:] " & VB6.Format(vtotal, "0.00")
                            strNor = strNor & " [BC ICMS:] " & VB6.Format(bc_icms, "0.00")
                            strNor = strNor & " [VLR ICMS:] " & VB6.Format(vlr_icms, "0.00")
                            strNor = strNor & " [ISENTO:] " & VB6.Format(isentas, "0.00")
                            strNor = strNor & " [OUTROS:] " & VB6.Format(valor_desconto, "0.00")
                            PrintLine(intArquivo, strNor)
                        End If

                        ' The code list comes from conv115, limited to rows flagged bxrenda S when
                        ' the tariff code is 08, joined with every `codigos` entry starting with 9
                        ' except those whose first four digits are 9041 or 9090. UNION drops
                        ' duplicate rows across both parts. The list is fetched again for each
                        ' invoice because the bxrenda filter depends on that invoice's tariff
                        ' code.
                        strSql = ""
                        strSql = strSql & "SELECT codigovlr, codigoqtde, descri, bxrenda from conv115 "
                        If tarifa_fornecimento = "08" Then
                            strSql = strSql & " WHERE bxrenda = 'S' "
                        End If
                        strSql = strSql & " UNION "
                        strSql = strSql & "SELECT num AS codigovlr, '' AS codigoqtde, descri AS descri, 'S' AS bxrenda FROM codigos WHERE LEFT(num, 1) = 9 AND LEFT(num, 4) NOT IN('9041', '9090') "
                        objRepOrigem.QUERY_NAME = strSql
                        dttConv115 = objRepConsultaOrigem.Consultar(objRepOrigem)
                        If dttConv115.Rows.Count > 0 Then
                            For Each DTR_1 As DataRow In dttConv115.Rows
                                strCodigo = Trim(IIf(IsDBNull(DTR_1.Item("codigovlr")) = True, "", DTR_1.Item("codigovlr")))
                                If Len(strCodigo) > 0 Then
                                    ' buscaValoresItem returns one string per matching item, an
                                    ' empty array when none match, or the single value 0 for
                                    ' 0502020001 and 0502020002. With an empty array UBound is -1,
                                    ' so the inner loop does not run and nothing is counted.
                                    dblArray = buscaValoresItem(itens_nf, strCodigo)
                                    For idlin = 0 To UBound(dblArray)
                                        ' Each value converts implicitly from text to Double; only
                                        ' its sign matters, because ok rises by one for each value
                                        ' above zero.
                                        dblCod = dblArray(idlin)
                                        ' For code 0302020009 each occurrence's value is replaced
                                        ' by a sum: the 0302020008 items when the tariff code is
                                        ' 05, otherwise every item whose code starts with
                                        ' 030202009.
                                        If strCodigo = "0302020009" Then
                                            If tarifa_fornecimento = "05" Then
                                                dblCod = BuscaValorItem(itens_nf, "0302020008")
                                            Else
                                                dblCod = BuscaValorItem(itens_nf, "030202009")
                                            End If
                                        End If
                                        If strCodigo = "0302020008" Then
                                            dblCod = dblCod
                                        End If

                                        ' These overrides apply only to types that do not start
                                        ' with A; for A types both codes keep the 0 from
                                        ' buscaValoresItem and are not counted. Otherwise
                                        ' 0502020001 is always set to 1. 0502020002 counts only
                                        ' when serv_anexo exceeds 150 for class code 6 or 500 for
                                        ' class code 7, so 200 with class code 6 counts and 200
                                        ' with class code 7 does not.
                                        If Microsoft.VisualBasic.Left(tipo_consumidor, 1) <> "A" Then
                                            If strCodigo = "0502020001" Then
                                                serv_anexo = BuscaValorItem(itens_nf, "030201009")
                                                If (serv_anexo > 150.0 And Microsoft.VisualBasic.Left(strSub, 1) = "6") Or (serv_anexo > 500.0 And Microsoft.VisualBasic.Left(strSub, 1) = "7") Then
                                                    dblCod = 1
                                                Else
                                                    dblCod = 1
                                                End If
                                            End If

                                            If strCodigo = "0502020002" Then
                                                serv_anexo = BuscaValorItem(itens_nf, "030201009")
                                                If (serv_anexo > 150.0 And Microsoft.VisualBasic.Left(strSub, 1) = "6") Or (serv_anexo > 500.0 And Microsoft.VisualBasic.Left(strSub, 1) = "7") Then
                                                    dblCod = 1
                                                End If
                                            End If
                                        End If
                                        If dblCod > 0 Then
                                            ok = ok + 1
                                        End If
                                    Next
                                End If
                                ' DoEvents after each code lets the window repaint and take input
                                ' during the long per-invoice loop.
                                System.Windows.Forms.Application.DoEvents()

                            Next
                            ' An invoice with a positive itens_corrigido takes one off the
                            ' counter, and only when its code list was not empty.
                            If itens_corrigido > 0 Then
                                ok = ok - 1
                            End If
                        End If
                        ' BarraProgresso is called once with the row count before the loop and
                        ' then with a step of 1 after each invoice.
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Next
                    ' The file stays open until every invoice is written; on an exception the
                    ' Catch closes it instead.
                    FileClose(intArquivo)
                    lblInfo.Text = lblInfo.Text & " - Arquivo mestre gerado com sucesso!"
                    lblInfo.Refresh()
                End If
                Me.Cursor = Cursors.Arrow
            Else
                MsgBox("Preenchimento do arquivo Mestre é obrigatório.", vbInformation, "Mensagem do Sistema")
            End If
        Catch ex As Exception
            ' intArquivo is still 0 when the failure comes before FreeFile, so only a file number
            ' that was opened gets closed.
            If intArquivo > 0 Then FileClose(intArquivo)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGerarMestre_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one register record per invoice, using the same month and filters as the master. Each
    ''' record joins the address from `uc_faturamento` with insc, name and phone from `consum`. The
    ''' record is 222 characters of fixed-width fields followed by a 32-character GeraHash of them,
    ''' 254 in all. The success text is added to lblInfo even when no invoice matched and no file
    ''' was opened.
    ''' </summary>
    Private Sub cmdGerarCadastro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGerarCadastro.Click
        Dim intArquivoCadastro As Short
        Dim strTrabalho As String
        Dim intZona, intUnidade As Integer
        Dim objRepOrigem As New entidade.entidadeAtualizaBancoDados
        Dim objRepConsultaOrigem As New BLL.Repositorio.repositorioAtualizaBancoDados
        Dim objRepDestino As New entidade.entidadeAtualizaBancoDados
        Dim objRepConsultaDestino As New BLL.Repositorio.repositorioAtualizaBancoDados
        Dim strSql As String
        Dim strMesAno As String
        Dim dttDados, dttAux, dttComp As DataTable
        Dim strContCad As String
        Dim Zona, Livro, NConta, grupo As String
        Dim strFone As String
        Dim strEmpresa As String
        Dim strEndLot As String
        Dim strUF As String
        Dim strCid As String
        Dim strEndBairro As String
        Dim strEndCep As String
        Dim strEnd As String
        Dim strNumero As String
        Dim strEndCom As String
        Dim strQuadra As String
        Dim strLote As String
        Dim cpf_cnpj As String

        Try
            strMesAno = VB6.Format(dtpMesAno.Value, "mm/yyyy")
            If Len(Trim(txtCadastro.Text)) > 0 Then
                Me.Cursor = Cursors.WaitCursor
                lblInfo.Text = " Buscando os dados... "
                lblInfo.Refresh()

                strTrabalho = ""
                strTrabalho = strTrabalho & "SELECT `numnf`, `mesano`, `mesano_ref`, `grupo`, `zona`, `livro`, `conta`, `cons_id`, `unid_id`, `cpf_cnpj` "
                strTrabalho = strTrabalho & "  FROM `nf` "
                strTrabalho = strTrabalho & " WHERE `mesano` = '" & strMesAno & "'"
                If txtClasse.Text <> "" Then
                    strTrabalho = strTrabalho & " AND LEFT(codclas," & Len(txtClasse.Text) & ") = '" & EscapaSql(txtClasse.Text) & "' "
                End If
                If txtGrupo.Text <> "" Then
                    strTrabalho = strTrabalho & " AND grupo = '" & EscapaSql(txtGrupo.Text) & "' "
                End If
                If Trim(txtFiltroNF.Text) <> "" Then
                    strTrabalho = strTrabalho & " AND numnf = " & Val(txtFiltroNF.Text)
                End If
                If Trim(txtNFinicial.Text) <> "" And Trim(txtnfFinal.Text) <> "" Then
                    strTrabalho = strTrabalho & " AND numnf BETWEEN '" & EscapaSql(txtNFinicial.Text) & "' AND '" & EscapaSql(txtnfFinal.Text) & "' "
                End If
                strTrabalho = strTrabalho & " ORDER BY numnf ASC "
                If Trim(txtFiltroLimite.Text) <> "" Then
                    strTrabalho = strTrabalho & " LIMIT 0," & Val(txtFiltroLimite.Text)
                End If
                objRepOrigem.QUERY_NAME = strTrabalho
                dttDados = objRepConsultaOrigem.Consultar(objRepOrigem)
                If dttDados.Rows.Count > 0 Then
                    intArquivoCadastro = FreeFile()
                    FileOpen(intArquivoCadastro, txtCadastro.Text, OpenMode.Output)
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dttDados.Rows.Count, "")
                    For Each dtrRow_Conta As DataRow In dttDados.Rows
                        intUnidade = IIf(IsDBNull(dtrRow_Conta.Item("cons_id")) = True, 0, dtrRow_Conta.Item("cons_id"))
                        intZona = IIf(IsDBNull(dtrRow_Conta.Item("unid_id")) = True, 0, dtrRow_Conta.Item("unid_id"))
                        Zona = Microsoft.VisualBasic.Right("000" & Trim(IIf(IsDBNull(dtrRow_Conta.Item("zona")) = True, "0", dtrRow_Conta.Item("zona"))), 3)
                        Livro = Microsoft.VisualBasic.Right("00" & Trim(IIf(IsDBNull(dtrRow_Conta.Item("livro")) = True, "0", dtrRow_Conta.Item("livro"))), 2)
                        NConta = Microsoft.VisualBasic.Right("000000" & Trim(IIf(IsDBNull(dtrRow_Conta.Item("conta")) = True, "0", dtrRow_Conta.Item("conta"))), 6)
                        ' strContCad is the 11-character account key, written right-aligned over
                        ' 12 like the master's account field.
                        strContCad = Zona & Livro & NConta
                        grupo = Trim(IIf(IsDBNull(dtrRow_Conta.Item("grupo")) = True, "B", dtrRow_Conta.Item("grupo")))
                        cpf_cnpj = Trim(IIf(IsDBNull(dtrRow_Conta.Item("cpf_cnpj")) = True, "", dtrRow_Conta.Item("cpf_cnpj")))
                        strTrabalho = ""
                        strTrabalho = strTrabalho & "SELECT `zona`, `livro`, `conta`, `cons_id`, `unid_id`, "
                        strTrabalho = strTrabalho & "       `uf`, `cep`, `cidade`, `bairro`, `end`, `numero`, `complement`, `quadra`, `lote` "
                        strTrabalho = strTrabalho & "  FROM `uc_faturamento` "
                        strUF = ""
                        strEndCep = ""
                        strCid = ""
                        strEndBairro = ""
                        strEnd = ""
                        strNumero = ""
                        strQuadra = ""
                        strLote = ""
                        strEndCom = ""
                        strEmpresa = ""
                        strFone = ""
                        strEndLot = ""
                        ' intZona holds unid_id and is matched against uc_faturamento.id. The
                        ' address and phone variables are cleared per invoice, so a missing
                        ' row leaves them blank.
                        strTrabalho = strTrabalho & " WHERE `id` = " & intZona
                        strTrabalho = strTrabalho & "   AND `zona`    = '" & EscapaSql(Zona) & "' "
                        strTrabalho = strTrabalho & "   AND `livro`   = '" & EscapaSql(Livro) & "' "
                        strTrabalho = strTrabalho & "   AND `conta`   = '" & EscapaSql(NConta) & "' "
                        objRepOrigem.QUERY_NAME = strTrabalho
                        dttComp = objRepConsultaOrigem.Consultar(objRepOrigem)
                        If dttComp.Rows.Count > 0 Then
                            For Each DTR_2 As DataRow In dttComp.Rows
                                strUF = Trim(IIf(IsDBNull(DTR_2.Item("uf")) = True, "", DTR_2.Item("uf")))
                                ' Dashes are removed from the CEP; a null CEP uses a 7-digit zero
                                ' default, which right alignment later pads to 8.
                                strEndCep = Replace(Trim(IIf(IsDBNull(DTR_2.Item("cep")) = True, "0000000", DTR_2.Item("cep"))), "-", "")
                                strCid = Trim(IIf(IsDBNull(DTR_2.Item("cidade")) = True, "", DTR_2.Item("cidade")))
                                strEndBairro = Trim(IIf(IsDBNull(DTR_2.Item("bairro")) = True, "", DTR_2.Item("bairro")))
                                strEnd = Trim(IIf(IsDBNull(DTR_2.Item("end")) = True, "", DTR_2.Item("end")))
                                ' A null numero becomes 00000, while SN, S/N and blank become
                                ' 00001. Any other text is kept and later right-aligned over 5
                                ' with zeros, which keeps its last five characters.
                                strNumero = Trim(IIf(IsDBNull(DTR_2.Item("numero")) = True, "00000", DTR_2.Item("numero")))
                                If strNumero = "SN" Or strNumero = "S/N" Or strNumero = "" Then
                                    strNumero = "00001"
                                End If
                                strQuadra = Trim(IIf(IsDBNull(DTR_2.Item("quadra")) = True, "", DTR_2.Item("quadra")))
                                strLote = Trim(IIf(IsDBNull(DTR_2.Item("lote")) = True, "", DTR_2.Item("lote")))
                                strEndCom = Trim(IIf(IsDBNull(DTR_2.Item("complement")) = True, "", DTR_2.Item("complement")))
                                ' Quadra and lote are appended to the complement, with a label
                                ' only when something precedes them. APTO 2, quadra 3 and lote 15
                                ' give APTO 2 - QD: 3 - LT: 15, which the 15-wide field cuts to
                                ' APTO 2 - QD: 3 plus a trailing space. With no complement, quadra
                                ' 3 and lote 15 give 3 - LT: 15.
                                If Len(strQuadra) > 0 Then
                                    strEndCom = strEndCom & IIf(Len(strEndCom) > 0, " - QD: ", "") & strQuadra
                                End If
                                If Len(strLote) > 0 Then
                                    strEndCom = strEndCom & IIf(Len(strEndCom) > 0, " - LT: ", "") & strLote
                                End If
                            Next
                        End If
                        strSql = ""
                        strSql = strSql & "SELECT `consreg`, `nome`, `cgc`, `insc`, `telefone` "
                        strSql = strSql & "  FROM `consum` "
                        strSql = strSql & " WHERE `consreg` = " & intUnidade
                        objRepOrigem.QUERY_NAME = strSql
                        dttAux = objRepConsultaOrigem.Consultar(objRepOrigem)

                        If dttAux.Rows.Count > 0 Then
                            For Each DTR_1 As DataRow In dttAux.Rows
                                ' strEmpresa takes insc and strEndLot takes nome; they fill the
                                ' second and third register fields. The phone loses dashes and
                                ' spaces, and right alignment over 10 keeps its last ten digits,
                                ' so an 11-digit number drops its first digit.
                                strEmpresa = Trim(IIf(IsDBNull(DTR_1.Item("insc")) = True, "", DTR_1.Item("insc")))
                                strFone = Replace(Replace(Trim(IIf(IsDBNull(DTR_1.Item("telefone")) = True, "", DTR_1.Item("telefone"))), "-", ""), " ", "")
                                strEndLot = Trim(IIf(IsDBNull(DTR_1.Item("nome")) = True, "", DTR_1.Item("nome")))
                            Next
                        End If

                        ' Widths in order are 14, 14, 35, 45, 5, 15, 8, 15, 30, 2, 10 and 12, then
                        ' blank fields of 10, 2 and 5, which makes 222 characters before the hash.
                        strTrabalho = ""
                        strTrabalho = strTrabalho & TrataCampo(cpf_cnpj, 14, "0", 2)
                        strTrabalho = strTrabalho & TrataCampo(strEmpresa, 14, "0", 2)
                        strTrabalho = strTrabalho & TrataCampo(strEndLot, 35, " ", 1)
                        strTrabalho = strTrabalho & TrataCampo(strEnd, 45, " ", 1)
                        strTrabalho = strTrabalho & TrataCampo(strNumero, 5, "0", 2)
                        strTrabalho = strTrabalho & TrataCampo(strEndCom, 15, " ", 1)
                        strTrabalho = strTrabalho & TrataCampo(strEndCep, 8, "0", 2)
                        strTrabalho = strTrabalho & TrataCampo(strEndBairro, 15, " ", 1)
                        strTrabalho = strTrabalho & TrataCampo(strCid, 30, " ", 1)
                        strTrabalho = strTrabalho & TrataCampo(strUF, 2, " ", 1)
                        strTrabalho = strTrabalho & TrataCampo(strFone, 10, "0", 2)
                        strTrabalho = strTrabalho & TrataCampo(strContCad, 12, "0", 2)
                        strTrabalho = strTrabalho & TrataCampo("", 10, " ", 1)
                        strTrabalho = strTrabalho & TrataCampo("", 2, " ", 1)
                        strTrabalho = strTrabalho & TrataCampo("", 5, " ", 1)
                        ' As in the master, the hash covers the whole line built so far and must
                        ' be appended last.
                        strTrabalho = strTrabalho & TrataCampo(GeraHash(strTrabalho), 32, " ", 1)

                        PrintLine(intArquivoCadastro, strTrabalho)

                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Next
                    FileClose(intArquivoCadastro)

                End If
                lblInfo.Text = lblInfo.Text & " - Arquivo de cadastro gerado com sucesso!"
                lblInfo.Refresh()
                Me.Cursor = Cursors.Arrow
            Else
                MsgBox("Preenchimento do arquivo de Cadastro é obrigatório.", vbInformation, "Mensagem do Sistema")
            End If
        Catch ex As Exception
            If intArquivoCadastro > 0 Then FileClose(intArquivoCadastro)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGerarCadastro_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lists in the mfgDados grid the items of each group B invoice whose code is flagged S in
    ''' `codigos`. The item coded 030202009 is split at the class limit into two rows priced with
    ''' tariffs from TarifaProporcional, and other flagged items are copied with their value and
    ''' reference. The file named in txtItens is opened for output before the loop and closed after
    ''' it, while the rows themselves go to the grid.
    ''' </summary>
    Private Sub cmdGerarItens_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGerarItens.Click
        Dim lngUnidade, uni_id As Integer
        Dim Zona, Livro, NConta, cpf_cnpj, uf, tipo_consumidor, grupo, tarifa_fornecimento, grtarifaria, tipo_fase, tensao, strSub, cfop, itens_nf As String
        Dim numero_nf As Double
        Dim strMesAno As String
        Dim vtotal As Double
        Dim flgst As String
        Dim dataem, datast As Date
        Dim vlr_icms, icms_excedente, bc_icms, energia_bc, energia_outros, tusd_total, tusd_bc, tusd_outros, vlr_item33, aliq_pis, aliq_cofins, desconto, desconto70, consumo, consumo_social, itens_corrigido As Double
        Dim limite_residencial, limite_rural, limite As Short
        Dim vlr_9030, vlr_9040, vlISS, vlr_9080, vlr_juros, vlr_outros, valor_desconto As Double
        Dim ok As Integer
        Dim strClasIte As String
        Dim varia_iss As Boolean
        Dim vlr_item29, vlr_item30 As Double
        Dim intArquivoItens As Short
        Dim lngPosIni As Integer
        Dim strCodigo, strCodValor, strCodRefer, strFlgConv115 As String
        Dim dataleit, dataleitant As Date
        Dim vlr_tarifa(4) As Double
        Dim strSql As String
        Dim dttDados, dttComp As DataTable
        Dim objRepOrigem As New entidade.entidadeAtualizaBancoDados
        Dim objRepConsultaOrigem As New BLL.Repositorio.repositorioAtualizaBancoDados

        Try
            strMesAno = VB6.Format(dtpMesAno.Value, "mm/yyyy")

            ' The residential and rural limits are read once per run and converted implicitly to
            ' Short. A class starting with 9 uses the residential limit, one starting with 5 uses
            ' the rural limit, and any other class has none.
            limite_residencial = GetConfig("limite.residencial", Nothing, Nothing, "")
            limite_rural = GetConfig("limite.rural", Nothing, Nothing, "")

            ' The grid is emptied and given nine column widths on every run, so rows from a
            ' previous run are discarded; rows are then added one at a time as items qualify.
            With mfgDados
                .Clear()
                .Rows = 0
                .set_ColWidth(0, 1000)
                .set_ColWidth(1, 3000)
                .set_ColWidth(2, 700)
                .set_ColWidth(3, 1000)
                .set_ColWidth(4, 1800)
                .set_ColWidth(5, 1000)
                .set_ColWidth(6, 1000)
                .set_ColWidth(7, 1000)
                .set_ColWidth(8, 1000)
            End With
            If Len(Trim(txtItens.Text)) > 0 Then
                Me.Cursor = Cursors.WaitCursor
                lblInfo.Text = " Buscando os dados... "
                lblInfo.Refresh()
                ' **********************************************************************************************************************************************************
                '' Buscando dados das faturas e seus itens
                ' **********************************************************************************************************************************************************
                strSql = ""
                strSql = strSql & "SELECT `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `grupo`, "
                strSql = strSql & "       `numnf`, `mesano`, `mesano_ref`, `itensserv`, `valortot`, `valorliq`, "
                strSql = strSql & "       `codclas`, `fase`, `ta`, `tensao`, `flgst`, `datast`, `dataem`, `codhash`, `cpf_cnpj`, `cfop`, `dataleit`, `dataleitant` "
                strSql = strSql & "  FROM `nf` "
                strSql = strSql & " WHERE `mesano` = '" & strMesAno & "' "
                If txtClasse.Text <> "" Then
                    strSql = strSql & " AND LEFT(`codclas`," & Len(txtClasse.Text) & ") = '" & EscapaSql(txtClasse.Text) & "' "
                End If
                If txtGrupo.Text <> "" Then
                    strSql = strSql & " AND `grupo` = '" & EscapaSql(txtGrupo.Text) & "' "
                End If
                If Trim(txtFiltroNF.Text) <> "" Then
                    strSql = strSql & " AND `numnf` = " & Val(txtFiltroNF.Text)
                End If
                If Trim(txtNFinicial.Text) <> "" And Trim(txtnfFinal.Text) <> "" Then
                    strSql = strSql & " AND `numnf` BETWEEN '" & EscapaSql(txtNFinicial.Text) & "' AND '" & EscapaSql(txtnfFinal.Text) & "' "
                End If
                strSql = strSql & " ORDER BY numnf ASC "
                If Trim(txtFiltroLimite.Text) <> "" Then
                    strSql = strSql & " LIMIT 0," & Val(txtFiltroLimite.Text)
                End If
                objRepOrigem.QUERY_NAME = strSql
                dttDados = objRepConsultaOrigem.Consultar(objRepOrigem)
                If dttDados.Rows.Count > 0 Then
                    intArquivoItens = FreeFile()

                    FileOpen(intArquivoItens, txtItens.Text, OpenMode.Output)

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dttDados.Rows.Count, "")
                    For Each dtrRow_Conta As DataRow In dttDados.Rows
                        ' These totals are reset for each invoice; the other per-invoice values
                        ' are overwritten from the row each time.
                        ok = 0
                        bc_icms = 0.0
                        energia_bc = 0.0
                        energia_outros = 0.0

                        cpf_cnpj = Trim(IIf(IsDBNull(dtrRow_Conta.Item("cpf_cnpj")) = True, "", dtrRow_Conta.Item("cpf_cnpj")))
                        lngUnidade = IIf(IsDBNull(dtrRow_Conta.Item("cons_id")) = True, 0, dtrRow_Conta.Item("cons_id"))
                        uni_id = IIf(IsDBNull(dtrRow_Conta.Item("unid_id")) = True, 0, dtrRow_Conta.Item("unid_id"))
                        ' Unlike the other two generators, the account parts are padded with
                        ' VB6.Format masks; for numeric values within the mask length the result
                        ' is the same, e.g. zona 7 gives 007.
                        Zona = VB6.Format(IIf(IsDBNull(dtrRow_Conta.Item("zona")) = True, "0", dtrRow_Conta.Item("zona")), "000")
                        Livro = VB6.Format(IIf(IsDBNull(dtrRow_Conta.Item("livro")) = True, "0", dtrRow_Conta.Item("livro")), "00")
                        NConta = VB6.Format(IIf(IsDBNull(dtrRow_Conta.Item("conta")) = True, "0", dtrRow_Conta.Item("conta")), "000000")
                        strSub = Trim(IIf(IsDBNull(dtrRow_Conta.Item("codclas")) = True, "0000", dtrRow_Conta.Item("codclas")))
                        ' Left(strSub, 1) is compared with a number, so the character converts
                        ' implicitly; a non-numeric first character raises an error, and the Catch
                        ' around the loop then ends the whole run.
                        limite = IIf(Microsoft.VisualBasic.Left(strSub, 1) = 9, limite_residencial, IIf(Microsoft.VisualBasic.Left(strSub, 1) = 5, limite_rural, 0))
                        varia_iss = (strSub = "9104") Or (strSub = "9105") Or (strSub = "9106")
                        itens_nf = Trim(IIf(IsDBNull(dtrRow_Conta.Item("itensserv")) = True, "", dtrRow_Conta.Item("itensserv")))
                        tipo_consumidor = Mid(IIf(IsDBNull(dtrRow_Conta.Item("ta")) = True, "01B100", dtrRow_Conta.Item("ta")), 3, 2)
                        grupo = Trim(IIf(IsDBNull(dtrRow_Conta.Item("grupo")) = True, "B", dtrRow_Conta.Item("grupo")))
                        tipo_fase = Trim(IIf(IsDBNull(dtrRow_Conta.Item("fase")) = True, "M", dtrRow_Conta.Item("fase")))
                        tensao = Trim(IIf(IsDBNull(dtrRow_Conta.Item("tensao")) = True, "380", dtrRow_Conta.Item("tensao")))
                        ' cfop and tarifa_fornecimento use the raw four-character class, which
                        ' this routine never replaces with the one-character code.
                        cfop = PegaCFOP(tipo_consumidor, strSub)
                        tarifa_fornecimento = PegaCodGrupoTensao(tipo_consumidor, strSub, tensao)
                        vtotal = IIf(IsDBNull(dtrRow_Conta.Item("valortot")) = True, 0, dtrRow_Conta.Item("valortot"))
                        numero_nf = IIf(IsDBNull(dtrRow_Conta.Item("numnf")) = True, 0, dtrRow_Conta.Item("numnf"))

                        flgst = Trim(IIf(IsDBNull(dtrRow_Conta.Item("flgst")) = True, "", dtrRow_Conta.Item("flgst")))
                        ' Null reading and status dates fall back to a fixed early default text
                        ' that converts to Date. datast decides flgst, and the two reading dates
                        ' bound the proportional tariffs below.
                        dataleit = IIf(IsDBNull(dtrRow_Conta.Item("dataleit")) = True, "1900-01-01", dtrRow_Conta.Item("dataleit"))
                        dataleitant = IIf(IsDBNull(dtrRow_Conta.Item("dataleitant")) = True, "1900-01-01", dtrRow_Conta.Item("dataleitant"))
                        dataem = IIf(IsDBNull(dtrRow_Conta.Item("dataem")) = True, "1900-01-01", dtrRow_Conta.Item("dataem"))
                        datast = IIf(IsDBNull(dtrRow_Conta.Item("datast")) = True, "1900-01-01", dtrRow_Conta.Item("datast"))
                        ' flgst becomes S only for status C whose datast, as mm/yyyy text, equals
                        ' the selected month.
                        If flgst = "C" And VB6.Format(datast, "mm/yyyy") = strMesAno Then
                            flgst = "S"
                        Else
                            flgst = "N"
                        End If

                        ' consumo sums every item whose code starts with 030201009; it is the
                        ' quantity split at the limit below.
                        consumo = BuscaValorItem(itens_nf, "030201009")
                        consumo_social = BuscaValorItem(itens_nf, "030202009")
                        ' *****************************************************************************
                        ' Verificando se a conta possui corrigido monetário
                        ' *****************************************************************************
                        itens_corrigido = BuscaValorItem(itens_nf, "0302020032")
                        energia_bc = BuscaValorItem(itens_nf, "0302030001")
                        energia_outros = BuscaValorItem(itens_nf, "0302030003")
                        bc_icms = energia_bc + energia_outros
                        tusd_bc = BuscaValorItem(itens_nf, "0302030009")
                        tusd_outros = BuscaValorItem(itens_nf, "0302030010")
                        tusd_total = tusd_bc + tusd_outros
                        vlr_item33 = BuscaValorItem(itens_nf, "0302020033")
                        vlr_item29 = BuscaValorItem(itens_nf, "0302020029")
                        vlr_item30 = BuscaValorItem(itens_nf, "0302020030")
                        vlr_icms = BuscaValorItem(itens_nf, "0302030002")
                        icms_excedente = BuscaValorItem(itens_nf, "0302030013")
                        aliq_pis = BuscaValorItem(itens_nf, "0302990303")
                        aliq_cofins = BuscaValorItem(itens_nf, "0302990304")
                        ' Tariffs are computed only for group B invoices, and only group B
                        ' invoices reach the grid, so vlr_tarifa is always refreshed for the
                        ' invoice being listed.
                        If grupo = "B" Then
                            grtarifaria = BuscaGrupoTar(strSub)
                            ' BuscaGrupoTar returns 10 characters except for classes starting with
                            ' 9 and ending in 4, 5 or 6, which get 9. Only that shorter code takes
                            ' the five-tariff branch, querying TarifaProporcional with suffixes 1
                            ' to 5. Any other class uses one tariff for both slots 0 and 1 and
                            ' zeros for slots 2 to 4. Each TarifaProporcional result is divided by
                            ' 1000.
                            If Len(grtarifaria) < 10 Then
                                vlr_tarifa(0) = TarifaProporcional(dataleitant, dataleit, grtarifaria & "1", 3, "", 0) / 1000
                                vlr_tarifa(1) = TarifaProporcional(dataleitant, dataleit, grtarifaria & "2", 3, "", 0) / 1000
                                vlr_tarifa(2) = TarifaProporcional(dataleitant, dataleit, grtarifaria & "3", 3, "", 0) / 1000
                                vlr_tarifa(3) = TarifaProporcional(dataleitant, dataleit, grtarifaria & "4", 3, "", 0) / 1000
                                vlr_tarifa(4) = TarifaProporcional(dataleitant, dataleit, grtarifaria & "5", 3, "", 0) / 1000
                            Else
                                vlr_tarifa(0) = TarifaProporcional(dataleitant, dataleit, grtarifaria, 3, "", 0) / 1000
                                vlr_tarifa(1) = vlr_tarifa(0)
                                vlr_tarifa(2) = 0
                                vlr_tarifa(3) = 0
                                vlr_tarifa(4) = 0
                            End If
                        End If
                        ' These six-digit codes are prefixes, so BuscaValorItem sums every item
                        ' that starts with them; the 904000 and 905000 items share vlr_9040.
                        vlr_9030 = BuscaValorItem(itens_nf, "903000")
                        vlr_9040 = BuscaValorItem(itens_nf, "904000") + BuscaValorItem(itens_nf, "905000")
                        vlISS = BuscaValorItem(itens_nf, "907000")
                        If vlISS < 0 Then
                            vlISS = vlISS * -1
                        End If
                        vlr_9080 = BuscaValorItem(itens_nf, "908000")
                        vlr_juros = BuscaValorItem(itens_nf, "0301000003")
                        vlr_outros = BuscaValorItem(itens_nf, "0302990041")
                        valor_desconto = vlr_9030 + vlr_9040 + vlr_9080 + vlr_juros + vlr_outros - vlISS

                        strSql = ""
                        strSql = strSql & "SELECT `zona`, `livro`, `conta`, `cons_id`, `unid_id`,`uf` "
                        strSql = strSql & "  FROM `uc_faturamento` "
                        strSql = strSql & " WHERE `id` = " & uni_id
                        strSql = strSql & "   AND `zona`    = '" & EscapaSql(Zona) & "' "
                        strSql = strSql & "   AND `livro`   = '" & EscapaSql(Livro) & "' "
                        strSql = strSql & "   AND `conta`   = '" & EscapaSql(NConta) & "' "
                        objRepOrigem.QUERY_NAME = strSql
                        dttComp = objRepConsultaOrigem.Consultar(objRepOrigem)

                        If dttComp.Rows.Count > 0 Then
                            For Each DTR_2 As DataRow In dttComp.Rows
                                uf = Trim(IIf(IsDBNull(DTR_2.Item("uf")) = True, "", DTR_2.Item("uf")))
                            Next
                        End If
                        ' BuscaItemNf moves lngPosIni to the semicolon that ends the item it just
                        ' read, and the For step adds one to reach the next item. In A?1;B?2$r;
                        ' the first call reads A with value 1 and leaves 4; the next starts at 5,
                        ' reads B with value 2 and reference r, and leaves 10, so the step to 11
                        ' ends the loop. The upper bound is the trimmed length, fixed when the
                        ' loop starts.
                        For lngPosIni = 1 To Len(Trim(itens_nf))
                            BuscaItemNf(lngPosIni, itens_nf, strCodigo, strCodValor, strCodRefer)
                            ' PegaFlgConv115Codigo returns the item's flag and fills strClasIte
                            ' with its class; codes missing from `codigos` give N and are skipped.
                            strFlgConv115 = PegaFlgConv115Codigo(strCodigo, strClasIte)
                            If strFlgConv115 = "S" Then
                                If grupo = "B" Then
                                    If Microsoft.VisualBasic.Left(strCodigo, 9) = "030202009" Then
                                        ' consumo is split at the limit: with limite 30 and
                                        ' consumo 100, desconto is 30 and desconto70 is 70; with
                                        ' consumo 20, desconto is 20 and desconto70 is 0. With no
                                        ' limit, all of consumo goes to desconto.
                                        If limite > 0 Then
                                            If consumo > limite Then
                                                desconto = limite
                                                desconto70 = consumo - limite
                                            Else
                                                desconto = consumo
                                                desconto70 = 0
                                            End If
                                        Else
                                            desconto = consumo
                                            desconto70 = 0
                                        End If

                                        ' The first row prices desconto at vlr_tarifa(0). Column 7
                                        ' grosses the tariff up by PIS, COFINS and ICMS taken as
                                        ' percentages: with 1.65, 7.6 and 25 the divisor passed to
                                        ' Truncate is 1 - 0.3425 = 0.6575. Column 8 applies
                                        ' vlr_icms as a percentage to the value in column 3, read
                                        ' back from the grid text.
                                        If desconto > 0 Then
                                            With mfgDados
                                                .Rows = .Rows + 1
                                                .set_TextMatrix(.Rows - 1, 0, strCodigo)
                                                .set_TextMatrix(.Rows - 1, 1, codTodescri(strCodigo))
                                                .set_TextMatrix(.Rows - 1, 2, strClasIte)
                                                .set_TextMatrix(.Rows - 1, 3, Truncate(desconto * vlr_tarifa(0), 2))
                                                .set_TextMatrix(.Rows - 1, 4, "( " & CStr(desconto) & " x " & VB6.Format(vlr_tarifa(0), "#,#####0.00000") & " )")
                                                .set_TextMatrix(.Rows - 1, 5, CStr(desconto))
                                                .set_TextMatrix(.Rows - 1, 6, VB6.Format(vlr_tarifa(0), "#,#####0.00000"))
                                                .set_TextMatrix(.Rows - 1, 7, VB6.Format(vlr_tarifa(0) / Truncate(1 - (aliq_pis / 100 + aliq_cofins / 100 + vlr_icms / 100), 11), "#,#####0.00000"))
                                                .set_TextMatrix(.Rows - 1, 8, Truncate(.get_TextMatrix(.Rows - 1, 3) * (vlr_icms / 100), 2))
                                            End With
                                        End If
                                        ' The part above the limit is listed under the same first
                                        ' nine characters plus 1, priced at vlr_tarifa(1) and
                                        ' taxed with icms_excedente instead of vlr_icms.
                                        ' Overwriting strCodigo here does not affect later items,
                                        ' because BuscaItemNf sets it again for the next one.
                                        If desconto70 > 0 Then
                                            strCodigo = Microsoft.VisualBasic.Left(strCodigo, 9) & "1"
                                            With mfgDados
                                                .Rows = .Rows + 1
                                                .set_TextMatrix(.Rows - 1, 0, strCodigo)
                                                .set_TextMatrix(.Rows - 1, 1, codTodescri(strCodigo))
                                                .set_TextMatrix(.Rows - 1, 2, strClasIte)
                                                .set_TextMatrix(.Rows - 1, 3, Truncate(desconto70 * vlr_tarifa(1), 2))
                                                .set_TextMatrix(.Rows - 1, 4, "( " & CStr(desconto70) & " x " & VB6.Format(vlr_tarifa(1), "#,#####0.00000") & " )")
                                                .set_TextMatrix(.Rows - 1, 5, CStr(desconto70))
                                                .set_TextMatrix(.Rows - 1, 6, VB6.Format(vlr_tarifa(1), "#,#####0.00000"))
                                                .set_TextMatrix(.Rows - 1, 7, VB6.Format(vlr_tarifa(1) / Truncate(1 - (aliq_pis / 100 + aliq_cofins / 100 + icms_excedente / 100), 11), "#,#####0.00000"))
                                                .set_TextMatrix(.Rows - 1, 8, Truncate(.get_TextMatrix(.Rows - 1, 3) * (icms_excedente / 100), 2))
                                            End With
                                        End If
                                    Else
                                        ' Any other flagged item is copied with its value and
                                        ' reference, except items whose code starts with
                                        ' 0302020009, which never reach the grid. Val reads the
                                        ' value with a dot as the decimal separator, which
                                        ' BuscaItemNf has already put in place.
                                        If Microsoft.VisualBasic.Left(strCodigo, 10) <> "0302020009" Then
                                            With mfgDados
                                                .Rows = .Rows + 1
                                                .set_TextMatrix(.Rows - 1, 0, strCodigo)
                                                .set_TextMatrix(.Rows - 1, 1, codTodescri(strCodigo))
                                                .set_TextMatrix(.Rows - 1, 2, strClasIte)
                                                .set_TextMatrix(.Rows - 1, 3, VB6.Format(Val(strCodValor), "#,##0.00"))
                                                .set_TextMatrix(.Rows - 1, 4, Trim(strCodRefer))
                                            End With
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Next
                    ' The items file is closed once every invoice has been processed; on an
                    ' exception the Catch closes it.
                    FileClose(intArquivoItens)
                    lblInfo.Text = lblInfo.Text & " Arquivo gerado!"
                    lblInfo.Refresh()
                Else
                    MsgBox("Não existe dados neste mês!", vbInformation, "Mensagem do Sistema")
                End If
                Me.Cursor = Cursors.Arrow
            Else
                MsgBox("Favor informe o arquivo do Cadastro!", vbInformation, "Mensagem do Sistema")
                txtItens.Focus()
            End If
        Catch ex As Exception
            If intArquivoItens > 0 Then FileClose(intArquivoItens)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGerarItens_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Trims the input and fits it to exactly alngTamanho characters of astrCaracter. Alignment 1
    ''' pads and cuts on the right, so ABCDEFGH over 5 gives ABCDE. Alignment 2 pads and cuts on the
    ''' left, keeping the rightmost characters: 123 over 6 with 0 gives 000123, and 1234567 over 5
    ''' gives 34567. Any other alignment returns the trimmed text at whatever length it has. Numbers
    ''' passed as astrCampo convert to text implicitly.
    ''' </summary>
    Private Function TrataCampo(ByVal astrCampo As String, _
                                ByVal alngTamanho As Integer, _
                                ByVal astrCaracter As String, _
                                Optional ByVal aintAlinhamento As Short = 1) As String
        Dim strTrabalho As String

        Try

            strTrabalho = Trim(astrCampo)

            If aintAlinhamento = 1 Then
                ' Alinhamento a esquerda. Logo, preencho a direita.
                strTrabalho = Microsoft.VisualBasic.Left(strTrabalho & New String(CChar(astrCaracter), (alngTamanho)), (alngTamanho))
            Else
                If aintAlinhamento = 2 Then
                    ' Alinhamento a direita. Logo, preencho a esquerda.
                    strTrabalho = Microsoft.VisualBasic.Right(New String(CChar(astrCaracter), (alngTamanho)) & strTrabalho, (alngTamanho))
                End If
            End If

            TrataCampo = strTrabalho

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: TrataCampo" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Trims Campo in the caller's variable as well, since it is passed ByRef. Type 0 removes
    ''' commas and dots, then pads on the left with Caracter or keeps the leftmost comp digits, so
    ''' 1.234,50 over 10 with 0 gives 0000123450. Type 1 pads on the right or keeps the leftmost
    ''' comp characters. Any other type returns Nothing.
    ''' </summary>
    Private Function PreparaCampoGrafica(ByRef Campo As String, _
                                         ByRef tipo_campo As Short, _
                                         ByRef comp As Short, _
                                         ByRef Caracter As String) As String
        Try

            Campo = Trim(Campo)

            If tipo_campo = 0 Then ' Numérico
                Campo = Replace(Campo, ",", "")
                Campo = Replace(Campo, ".", "")
                If Len(Campo) > comp Then
                    PreparaCampoGrafica = Microsoft.VisualBasic.Left(Campo, comp)
                Else
                    PreparaCampoGrafica = New String(CChar(Caracter), comp - Len(Campo)) & Campo
                End If
            End If

            If tipo_campo = 1 Then ' Literal
                If Len(Campo) > comp Then
                    PreparaCampoGrafica = Microsoft.VisualBasic.Left(Campo, comp)
                Else
                    PreparaCampoGrafica = Campo & New String(CChar(Caracter), comp - Len(Campo))
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreparaCampoGrafica" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Sums the values of every item in astrTexto whose code starts with astrCod; items have the
    ''' form code?value; or code?value$reference;. The scan starts at the first item when the text
    ''' begins with the code, otherwise just after the first ;code, and from each match it jumps to
    ''' the next ;code. For 0302030001?10.50;0302030003?2.00$r; and code 0302030001 it reads 10.50
    ''' once and returns 10.5. When the code is absent, only the first item is checked, it fails the
    ''' prefix test, and the result is 0; empty text also gives 0.
    ''' </summary>
    Private Function BuscaValorItem(ByRef astrTexto As String, ByRef astrCod As String) As Double
        Dim int_a As Short, int_b As Short, int_c As Short, int_d As Short, int_f As Short

        Try
            Dim ret As Double, codigo As String, sst_0081 As String
            Dim texto_itens_novo As Short
            ' Lengths and positions are Short, so text longer than 32767 characters raises an
            ' overflow that the Catch reports, and the function then returns 0.
            texto_itens_novo = Len(astrTexto)
            sst_0081 = ";" & astrCod
            If Microsoft.VisualBasic.Left(astrTexto, Len(astrCod)) = astrCod Then
                int_c = 1
            Else
                int_c = InStr(1, astrTexto, sst_0081, CompareMethod.Binary) + 1
            End If
            ret = 0
            If int_c > 0 Then
                Do While Not int_c > texto_itens_novo
                    int_f = InStr(int_c, astrTexto, ";", CompareMethod.Binary)
                    int_a = InStr(int_f, astrTexto, sst_0081, CompareMethod.Binary)
                    If int_a = 0 Then
                        int_a = texto_itens_novo + 1
                    Else
                        int_a = int_a + 1
                    End If
                    codigo = Mid(astrTexto, int_c, int_f - int_c)
                    int_b = InStr(1, codigo, "?", CompareMethod.Binary)
                    int_d = InStr(1, codigo, "$", CompareMethod.Binary)
                    ' Dots in the value are replaced by commas before the implicit conversion to
                    ' Double, so the conversion follows the current culture's decimal separator.
                    If Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Left(codigo, int_b - 1), Len(astrCod)) = astrCod Then
                        If int_d > 0 Then
                            ret = ret + Replace(Mid(codigo, int_b + 1, int_d - int_b - 1), ".", ",")
                        Else
                            ret = ret + Replace(Mid(codigo, int_b + 1, int_f - int_b - 1), ".", ",")
                        End If
                    End If
                    int_c = int_a
                Loop
            End If
            BuscaValorItem = ret
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaValorItem" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Collects, in order, the values of the items whose code equals astrCod exactly, as strings
    ''' with commas in place of decimal dots. Scanning starts at the first item, or just after the
    ''' first ;astrCod, and then moves through every later item to the end of the text. For
    ''' 0302020009?1.5;0302020009?2; and that code the result is 1,5 and 2. Empty text yields an
    ''' empty array.
    ''' </summary>
    Private Function buscaValoresItem(ByRef astrTexto As String, ByRef astrCod As String) As String()
        Dim intA As Short, intB As Short, intC As Short, int_d As Short, int_f As Short, CodExc As String

        Try
            Dim codigo, codigo_texto As String
            Dim ret As String = ""
            Dim texto_itens_novo As Short
            texto_itens_novo = Len(astrTexto)

            codigo_texto = ";" & astrCod
            If Microsoft.VisualBasic.Left(astrTexto, Len(astrCod)) = astrCod Then
                intC = 1
            Else
                intC = InStr(1, astrTexto, codigo_texto, CompareMethod.Binary) + 1
            End If
            If intC > 0 Then
                Do While Not intC > texto_itens_novo
                    int_f = InStr(intC, astrTexto, ";", CompareMethod.Binary)
                    intA = InStr(int_f, astrTexto, CodExc, CompareMethod.Binary)
                    If intA = 0 Then
                        intA = texto_itens_novo + 1
                    Else
                        intA = intA + 1
                    End If
                    codigo = Mid(astrTexto, intC, int_f - intC)
                    intB = InStr(1, codigo, "?", CompareMethod.Binary)
                    int_d = InStr(1, codigo, "$", CompareMethod.Binary)
                    If Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Left(codigo, intB - 1), CInt(texto_itens_novo)) = astrCod Then
                        If int_d > 0 Then
                            ret = ret & "$" & Replace(Mid(codigo, intB + 1, int_d - intB - 1), ".", ",")
                        Else
                            ret = ret & "$" & Replace(Mid(codigo, intB + 1, int_f - intB - 1), ".", ",")
                        End If
                    End If
                    intC = intA
                Loop
            End If
            If Len(ret) > 1 Then
                ret = Microsoft.VisualBasic.Right(ret, Len(ret) - 1)
            Else
                ret = ""
            End If
            ' For 0502020001 and 0502020002 the items are ignored and a single element 0 is
            ' returned, which the master's overrides then replace or leave uncounted.
            If astrCod = "0502020001" Or astrCod = "0502020002" Then
                buscaValoresItem = Split(0, "$")
            ElseIf ret = "" Then
                ' No item of the code gives no value (Split of "" would give one empty element).
                buscaValoresItem = New String() {}
            Else
                buscaValoresItem = Split(ret, "$")
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: buscaValoresItem" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Computes the MD5 of the text with the database's MD5 function, so each call is one query and
    ''' no hashing happens locally. The text is escaped for the double-quoted literal, and the
    ''' result is converted to latin1 and upper-cased, giving 32 hexadecimal characters. With no row
    ''' it returns an empty string, and after an exception it returns Nothing. The return type is
    ''' Object because none is declared.
    ''' </summary>
    Private Function GeraHash(ByVal astrValor As String)
        Dim strSQL_bd As String
        Dim dttAux As DataTable
        Dim objRepOrigem As New entidade.entidadeAtualizaBancoDados
        Dim objRepConsultaOrigem As New BLL.Repositorio.repositorioAtualizaBancoDados

        Try

            strSQL_bd = "SELECT CONVERT(MD5(""" & EscapaSql(astrValor) & """) USING latin1) as `hash`"
            objRepOrigem.QUERY_NAME = strSQL_bd
            dttAux = objRepConsultaOrigem.Consultar(objRepOrigem)
            If dttAux.Rows.Count > 0 Then
                For Each DTR_1 As DataRow In dttAux.Rows
                    GeraHash = UCase(Trim(IIf(IsDBNull(DTR_1.Item("hash")) = True, "", DTR_1.Item("hash"))))
                Next
            Else
                GeraHash = ""
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GeraHash" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Backslashes are doubled before quotes are escaped, so the backslashes added for quotes are
    ''' not doubled again: a\b' becomes a\\b\'. Every caller places the result inside a single- or
    ''' double-quoted literal.
    ''' </summary>
    Private Function EscapaSql(ByVal astrValor As String) As String
        EscapaSql = Replace(Replace(Replace(astrValor, "\", "\\"), "'", "\'"), """", "\""")
    End Function

    ''' <summary>
    ''' The MouseButtons and Keys flags are divided down so that the left button gives 1 and the
    ''' right gives 2, Shift alone gives 1, Ctrl gives 2 and Shift with Ctrl gives 3. Shift with the
    ''' right button switches the form between 3270 and 5070 twips tall, converting through the VB6
    ''' twip helpers; any height other than 3270 is set to 3270.
    ''' </summary>
    Private Sub frmConvenio115SC_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Try
            Dim Button As Short = eventArgs.Button \ &H100000
            Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
            Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
            Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
            If Shift = 1 And Button = 2 Then
                If VB6.PixelsToTwipsY(Me.Height) = 3270 Then
                    Me.Height = VB6.TwipsToPixelsY(5070)
                Else
                    Me.Height = VB6.TwipsToPixelsY(3270)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmConvenio115SC_MouseUp" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the stored codhash of each invoice that matches the month and filters, writes it
    ''' back where it differs, and counts the updates. The hashed text is cpf_cnpj over 14, the
    ''' invoice number over 9 and three amounts over 12 each, all right-aligned with zeros, 59
    ''' characters in all. Because the master record copies codhash as stored, hashes rewritten here
    ''' appear in the next master file.
    ''' </summary>
    Private Sub cmdTeste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTeste.Click

        Dim cpf_cnpj, strMesAno As String
        Dim numero_nf As Double
        Dim itens_nf As String
        Dim vtotal As Double
        Dim classe As String
        Dim tota_nota, dblTotalCusto As Double
        Dim cod_hash_acertado, cod_hash_calculado, strSql As String
        Dim cont_alt As Double
        Dim dttDados As DataTable
        Dim objRepOrigem As New entidade.entidadeAtualizaBancoDados
        Dim objRepConsultaOrigem As New BLL.Repositorio.repositorioAtualizaBancoDados
        Dim objRepDestino As New entidade.entidadeAtualizaBancoDados
        Dim objRepConsultaDestino As New BLL.Repositorio.repositorioAtualizaBancoDados

        Try
            strMesAno = VB6.Format(dtpMesAno.Value, "mm/yyyy")
            Me.Cursor = Cursors.AppStarting
            lblInfo.Text = " Buscando os dados... "
            lblInfo.Refresh()

            strSql = "SELECT numnf,itensserv, valortot,valorliq,codclas, codhash,cpf_cnpj FROM nf WHERE mesano = '" & strMesAno & "' "
            If txtClasse.Text <> "" Then
                strSql = strSql & " AND LEFT(codclas," & Len(txtClasse.Text) & ") = '" & EscapaSql(txtClasse.Text) & "' "
            End If
            If txtGrupo.Text <> "" Then
                strSql = strSql & " AND grupo = '" & EscapaSql(txtGrupo.Text) & "' "
            End If
            If Trim(txtFiltroNF.Text) <> "" Then
                strSql = strSql & " AND numnf = " & Val(txtFiltroNF.Text)
            End If

            If Trim(txtNFinicial.Text) <> "" And Trim(txtnfFinal.Text) <> "" Then
                strSql = strSql & " AND numnf BETWEEN '" & EscapaSql(txtNFinicial.Text) & "' AND '" & EscapaSql(txtnfFinal.Text) & "' "
            End If
            strSql = strSql & " ORDER BY numnf ASC "
            If Trim(txtFiltroLimite.Text) <> "" Then
                strSql = strSql & " LIMIT 0," & Val(txtFiltroLimite.Text)
            End If
            objRepOrigem.QUERY_NAME = strSql
            dttDados = objRepConsultaOrigem.Consultar(objRepOrigem)
            cont_alt = 0
            If dttDados.Rows.Count > 0 Then
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dttDados.Rows.Count, "")
                For Each DTR_1 As DataRow In dttDados.Rows
                    cod_hash_acertado = IIf(IsDBNull(DTR_1.Item("codhash")) = True, "", DTR_1.Item("codhash"))
                    numero_nf = IIf(IsDBNull(DTR_1.Item("numnf")) = True, 0, DTR_1.Item("numnf"))
                    classe = IIf(IsDBNull(DTR_1.Item("codclas")) = True, "0000", DTR_1.Item("codclas"))
                    vtotal = IIf(IsDBNull(DTR_1.Item("valortot")) = True, 0, DTR_1.Item("valortot"))
                    ' Null itensserv and cpf_cnpj fall back to 0, which converts to the text 0; a
                    ' null cpf_cnpj therefore hashes as fourteen zeros.
                    itens_nf = IIf(IsDBNull(DTR_1.Item("itensserv")) = True, 0, DTR_1.Item("itensserv"))
                    tota_nota = BuscaValorItem(itens_nf, "0302030001") + BuscaValorItem(itens_nf, "0302030003")
                    dblTotalCusto = BuscaValorItem(itens_nf, "0302030009") + BuscaValorItem(itens_nf, "0302030010")
                    ' The first sum is kept only when the second is nonzero; an invoice whose
                    ' 0302030009 and 0302030010 items sum to zero hashes 0.00 for both amounts.
                    If dblTotalCusto = 0 Then
                        tota_nota = 0.0
                    End If
                    cpf_cnpj = IIf(IsDBNull(DTR_1.Item("cpf_cnpj")) = True, 0, DTR_1.Item("cpf_cnpj"))
                    cod_hash_calculado = ""
                    cod_hash_calculado = cod_hash_calculado & TrataCampo(cpf_cnpj, 14, "0", 2)
                    cod_hash_calculado = cod_hash_calculado & TrataCampo(VB6.Format(numero_nf, "0"), 9, "0", 2)
                    ' Amounts are formatted with two decimals and the commas are removed, so with
                    ' a comma decimal separator 12.5 becomes 12,50, then 1250, then 000000001250.
                    cod_hash_calculado = cod_hash_calculado & TrataCampo(Replace(VB6.Format(vtotal, "0.00"), ",", ""), 12, "0", 2)
                    cod_hash_calculado = cod_hash_calculado & TrataCampo(Replace(VB6.Format(tota_nota, "0.00"), ",", ""), 12, "0", 2)
                    cod_hash_calculado = cod_hash_calculado & TrataCampo(Replace(VB6.Format(dblTotalCusto, "0.00"), ",", ""), 12, "0", 2)

                    cod_hash_calculado = GeraHash(cod_hash_calculado)

                    If cod_hash_calculado <> cod_hash_acertado Then
                        ' The update matches by numnf and the query month in mm/yyyy form;
                        ' strMesAno keeps that form throughout this routine.
                        strSql = "UPDATE nf SET codhash = '" & EscapaSql(cod_hash_calculado) & "' WHERE numnf = '" & numero_nf & "' AND mesano = '" & strMesAno & "' "
                        objRepDestino.QUERY_NAME = strSql
                        objRepConsultaDestino.Execute(objRepDestino)
                        cont_alt = cont_alt + 1
                    End If

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    System.Windows.Forms.Application.DoEvents()
                Next
            Else
                MsgBox("Fatura(s) inexistente")
            End If

            lblInfo.Text = " Arquivo gerado!"
            lblInfo.Refresh()
            Me.Cursor = Cursors.Arrow
            MsgBox(" Foram alterados " & CStr(cont_alt) & " Notas Fiscais com Número de hash incorreto", MsgBoxStyle.Information, "Mensagem do Sistema")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdTeste_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Maps the two-character type taken from ta, the class and the tension to a two-digit code. A1
    ''' and A2 give 01 and 02; A3 gives 04 when the tension is numeric and between 30000 and 44000,
    ''' otherwise 03; any other A type gives 05. B1 gives 07 for classes starting with 9 except
    ''' 9104, 9105 and 9106, and 08 for those and every other class. B2 gives 10 for classes
    ''' starting 52, 11 for 55, otherwise 09. B3 gives 12, B4 gives 13 for classes ending in 01 and
    ''' 14 otherwise, and any other type gives 07.
    ''' </summary>
    Private Function PegaCodGrupoTensao(ByVal astrGrTar As String, _
                                        ByVal astrClasse As String, _
                                        ByVal astrTensao As String) As String
        Try
            Dim strRet As String

            If astrGrTar = "A1" Then
                strRet = "01"
            ElseIf astrGrTar = "A2" Then
                strRet = "02"
            ElseIf astrGrTar = "A3" Then
                If IsNumeric(astrTensao) Then
                    ' The tension text is compared with numbers, so it converts implicitly; the
                    ' IsNumeric test above keeps non-numeric text out of this comparison.
                    If astrTensao >= 30000 And astrTensao <= 44000 Then
                        strRet = "04"
                    Else
                        strRet = "03"
                    End If
                Else
                    strRet = "03"
                End If
            ElseIf Microsoft.VisualBasic.Left(astrGrTar, 1) = "A" Then
                strRet = "05"
            ElseIf astrGrTar = "B1" Then
                If Microsoft.VisualBasic.Left(astrClasse, 1) = "9" And (astrClasse <> "9104" And astrClasse <> "9105" And astrClasse <> "9106") Then
                    strRet = "07"
                Else
                    strRet = "08"
                End If
            ElseIf astrGrTar = "B2" Then
                If Microsoft.VisualBasic.Left(astrClasse, 2) = "52" Then
                    strRet = "10"
                ElseIf Microsoft.VisualBasic.Left(astrClasse, 2) = "55" Then
                    strRet = "11"
                Else
                    strRet = "09"
                End If
            ElseIf astrGrTar = "B3" Then
                strRet = "12"
            ElseIf astrGrTar = "B4" Then
                If Microsoft.VisualBasic.Right(astrClasse, 2) = "01" Then
                    strRet = "13"
                Else
                    strRet = "14"
                End If
            Else
                strRet = "07"
            End If

            PegaCodGrupoTensao = strRet

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PegaCodGrupoTensao" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Reduces the class to one digit by its leading characters, tested in this order: 4 gives 1, 8
    ''' gives 2, 64 gives 3, and a first character sorting before 4 (0 to 3, or an empty class)
    ''' gives 4. Then 61 to 63 give 5, 9 gives 6, 5 gives 7 and 7 gives 8. Other classes, such as
    ''' those starting with 65 or a letter, return Nothing, which TrataCampo writes as 0.
    ''' </summary>
    Private Function PegaCodClasse(ByVal astrClasse As String) As String
        Dim strRet As String

        Try

            If Microsoft.VisualBasic.Left(astrClasse, 1) = "4" Then
                strRet = "1"
            ElseIf Microsoft.VisualBasic.Left(astrClasse, 1) = "8" Then
                strRet = "2"
            ElseIf Microsoft.VisualBasic.Left(astrClasse, 2) = "64" Then
                strRet = "3"
            ElseIf Microsoft.VisualBasic.Left(astrClasse, 1) < "4" Then
                strRet = "4"
            ElseIf Microsoft.VisualBasic.Left(astrClasse, 2) = "61" Or _
                   Microsoft.VisualBasic.Left(astrClasse, 2) = "62" Or _
                   Microsoft.VisualBasic.Left(astrClasse, 2) = "63" Then
                strRet = "5"
            ElseIf Microsoft.VisualBasic.Left(astrClasse, 1) = "9" Then
                strRet = "6"
            ElseIf Microsoft.VisualBasic.Left(astrClasse, 1) = "5" Then
                strRet = "7"
            ElseIf Microsoft.VisualBasic.Left(astrClasse, 1) = "7" Then
                strRet = "8"
            End If

            PegaCodClasse = strRet

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PegaCodClasse" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' For B types, picks the code from the class's first one or two characters, compared as
    ''' numbers. Below 4 gives 5252; 4 gives 5253, except 42 gives 5254 and 43 gives 5255; 5 gives
    ''' 5256; 61 to 64, 7 and 9 give 5258; 8 gives 5253. A class starting with 6 but not 61 to 64
    ''' returns Nothing, and every non-B type gives 5257. A non-numeric first character fails the
    ''' numeric comparison, and the Catch reports it.
    ''' </summary>
    Private Function PegaCFOP(ByVal astrGrTar As String, _
                              ByVal astrClasse As String) As String
        Dim strRet As String

        Try
            If Microsoft.VisualBasic.Left(astrGrTar, 1) = "B" Then
                If Microsoft.VisualBasic.Left(astrClasse, 1) < 4 Then
                    strRet = "5252"
                ElseIf Microsoft.VisualBasic.Left(astrClasse, 1) = 4 Then
                    strRet = "5253"
                    If Microsoft.VisualBasic.Left(astrClasse, 2) = 42 Then
                        strRet = "5254"
                    ElseIf Microsoft.VisualBasic.Left(astrClasse, 2) = 43 Then
                        strRet = "5255"
                    End If
                ElseIf Microsoft.VisualBasic.Left(astrClasse, 1) = 5 Then
                    strRet = "5256"
                ElseIf Microsoft.VisualBasic.Left(astrClasse, 2) = 61 Then
                    strRet = "5258"
                ElseIf Microsoft.VisualBasic.Left(astrClasse, 2) = 62 Then
                    strRet = "5258"
                ElseIf Microsoft.VisualBasic.Left(astrClasse, 2) = 63 Then
                    strRet = "5258"
                ElseIf Microsoft.VisualBasic.Left(astrClasse, 2) = 64 Then
                    strRet = "5258"
                ElseIf Microsoft.VisualBasic.Left(astrClasse, 1) = 7 Then
                    strRet = "5258"
                ElseIf Microsoft.VisualBasic.Left(astrClasse, 1) = 8 Then
                    strRet = "5253"
                ElseIf Microsoft.VisualBasic.Left(astrClasse, 1) = 9 Then
                    strRet = "5258"
                End If
            Else
                strRet = "5257"
            End If
            PegaCFOP = strRet
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PegaCFOP" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Reads the item that starts at alngPosicaoInicial and moves that position to the item's
    ''' closing semicolon, for the caller's loop to step past. The code runs up to the ?; the value
    ''' runs up to the $ when a $ comes before the semicolon, otherwise up to the semicolon, with an
    ''' empty reference. Commas in the value become dots so that Val reads them. From position 1 of
    ''' 030201009?150,5$ref; it returns 030201009, 150.5 and ref and leaves the position at 20.
    ''' </summary>
    Private Sub BuscaItemNf(ByRef alngPosicaoInicial As Integer, _
                            ByVal astrItensFatura As String, _
                            ByRef astrCodigo As String, _
                            ByRef astrCodValor As String, _
                            ByRef astrCodRefer As String)

        Dim lngPosCodigoFim As Integer
        Dim lngPosValorFim As Integer
        Dim lngFinalItem As Integer

        Try

            lngPosCodigoFim = InStr(alngPosicaoInicial, Trim(astrItensFatura), "?", CompareMethod.Binary)
            lngPosValorFim = InStr(lngPosCodigoFim, astrItensFatura, "$", CompareMethod.Binary)
            lngFinalItem = InStr(lngPosCodigoFim, astrItensFatura, ";", CompareMethod.Binary)

            astrCodigo = Mid(astrItensFatura, _
                             alngPosicaoInicial, _
                             lngPosCodigoFim - alngPosicaoInicial)

            ' A $ found after the item's semicolon belongs to a later item, so it is ignored here.
            If lngPosValorFim <= lngFinalItem And lngPosValorFim > 0 Then
                astrCodValor = Mid(astrItensFatura, _
                                    lngPosCodigoFim + 1, _
                                    lngPosValorFim - lngPosCodigoFim - 1)
                astrCodRefer = Mid(astrItensFatura, _
                                    lngPosValorFim + 1, _
                                    lngFinalItem - 1 - lngPosValorFim)
            Else
                astrCodValor = Mid(astrItensFatura, _
                                    lngPosCodigoFim + 1, _
                                    lngFinalItem - lngPosCodigoFim - 1)
                astrCodRefer = ""
            End If

            astrCodValor = Replace(astrCodValor, ",", ".")

            alngPosicaoInicial = lngFinalItem

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaItemNf" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    ''' <summary>
    ''' Looks up the code in `codigos` by exact num, returns flgconv115 and fills astrClasIte with
    ''' clasconv115. Null columns and a missing row give N and 0699, and if several rows share the
    ''' num, the last one wins. One such query runs for every item of every invoice in the items
    ''' generator.
    ''' </summary>
    Private Function PegaFlgConv115Codigo(ByVal astrCodigo As String, ByRef astrClasIte As String) As String
        Dim strflgtipo, strSQL_bd As String
        Dim dttAux As DataTable
        Dim objRepOrigem As New entidade.entidadeAtualizaBancoDados
        Dim objRepConsultaOrigem As New BLL.Repositorio.repositorioAtualizaBancoDados

        Try

            strSQL_bd = ""
            strSQL_bd = strSQL_bd & "SELECT * "
            strSQL_bd = strSQL_bd & "  FROM `codigos` "
            strSQL_bd = strSQL_bd & " WHERE `num` = '" & EscapaSql(astrCodigo) & "' "
            objRepOrigem.QUERY_NAME = strSQL_bd
            dttAux = objRepConsultaOrigem.Consultar(objRepOrigem)

            If dttAux.Rows.Count > 0 Then
                For Each DTR_1 As DataRow In dttAux.Rows
                    strflgtipo = Trim(IIf(IsDBNull(DTR_1.Item("flgconv115")) = True, "N", DTR_1.Item("flgconv115")))
                    astrClasIte = Trim(IIf(IsDBNull(DTR_1.Item("clasconv115")) = True, "0699", DTR_1.Item("clasconv115")))
                Next
            Else
                strflgtipo = "N"
                astrClasIte = "0699"
            End If

            PegaFlgConv115Codigo = strflgtipo

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PegaFlgConv115Codigo" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Picks a tariff group code from the class's first digit, which adding 0 turns into a number
    ''' under Option Strict Off. Classes starting with 64 are split by a last digit of 2. Classes
    ''' starting with 9 and ending in 4, 5 or 6 get the 9-character code that sends the items
    ''' generator down its five-tariff branch. A non-numeric first character raises an error that
    ''' the Catch reports.
    ''' </summary>
    Private Function BuscaGrupoTar(ByVal astrClasse As String) As String
        Try
            Dim grupoTarifario As String
            Select Case Microsoft.VisualBasic.Left(astrClasse, 1) + 0
                Case Is < 4
                    grupoTarifario = "01B3101101"
                Case 4
                    grupoTarifario = "01B3301101"
                Case 5
                    grupoTarifario = "01B2011101"
                Case 6
                    If Microsoft.VisualBasic.Left(astrClasse, 2) = "64" Then
                        If Microsoft.VisualBasic.Right(astrClasse, 1) = 2 Then
                            grupoTarifario = "01B4021101"
                        Else
                            grupoTarifario = "01B4011101"
                        End If
                    Else
                        grupoTarifario = "01B3501101"
                    End If
                Case 7
                    grupoTarifario = "01B3201101"
                Case 8
                    grupoTarifario = "01B3401101"
                Case 9
                    If Microsoft.VisualBasic.Right(astrClasse, 1) = 4 Or _
                       Microsoft.VisualBasic.Right(astrClasse, 1) = 5 Or _
                       Microsoft.VisualBasic.Right(astrClasse, 1) = 6 Then
                        grupoTarifario = "01B102110"
                    Else
                        grupoTarifario = "01B1011101"
                    End If
                Case Else
                    grupoTarifario = "01B1011101"
            End Select
            BuscaGrupoTar = grupoTarifario
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaGrupoTar" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds the stem for the new month and keeps each box's folder, meaning everything up to
    ''' and including its last backslash. A path with no backslash keeps no folder, since InStrRev
    ''' gives 0, and becomes just the new name. A path in folder \out\ keeps \out\ and receives the
    ''' new name.
    ''' </summary>
    Private Sub dtpMesAno_ValueChanged(sender As Object, e As EventArgs) Handles dtpMesAno.ValueChanged
        Try

            istrNomeArq = "SCUUU" & VB6.Format(dtpMesAno.Value, "yymm") & "N"
            txtMestre.Text = Microsoft.VisualBasic.Left(txtMestre.Text, InStrRev(txtMestre.Text, "\")) & istrNomeArq & "M.001"
            txtCadastro.Text = Microsoft.VisualBasic.Left(txtCadastro.Text, InStrRev(txtCadastro.Text, "\")) & istrNomeArq & "D.001"
            txtItens.Text = Microsoft.VisualBasic.Left(txtItens.Text, InStrRev(txtItens.Text, "\")) & istrNomeArq & "I.001"
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: dtpMesAno_ValueChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
