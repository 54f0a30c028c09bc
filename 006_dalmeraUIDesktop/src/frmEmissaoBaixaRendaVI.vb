' Turns one month of invoices into a summary of units, energy and values by consumption band and
' phase, then writes it as an XML or CSV file or shows it as a report. cmdProcessar_Click empties
' two scratch tables and calls MontaTabela, which prices each qualifying invoice into istrTabela
' and then aggregates those rows into istrTabela & "_total". GerarXML, GerarCSV and lPrint only
' read the totals table, so Processar must run for the selected month before Gerar or Imprimir.
' Load drops and re-creates the scratch tables and FormClosed drops them. Most methods reassign
' the shared field dt.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmEmissaoBaixaRendaVI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Base name of the per-invoice scratch table; the totals table is this name plus "_total".
    ''' Load sets it before any SQL uses it, and every later statement builds table names from it.
    ''' </summary>
    Dim istrTabela As String
    ''' <summary>
    ''' Fixed prefix of the output file name. NomeArquivoXML rebuilds it and appends month, year and
    ''' version to form txtArquivo.Text.
    ''' </summary>
    Dim istrArquivo As String
    ''' <summary>
    ''' Output folder. Load reads it from configuration and adds a trailing backslash, and txtDir's
    ''' TextChanged and Leave handlers keep it in step with the text box.
    ''' </summary>
    Dim istrCaminho As String
    ''' <summary>
    ''' The entity carries the SQL text in QUERY_NAME and the repository runs it, with Consultar for
    ''' SELECTs that return a DataTable or Execute for statements. The two pairs are mixed freely,
    ''' so what matters is which entity's QUERY_NAME was set just before a call.
    ''' </summary>
    Dim objatualizacaobancodados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioatualizacaobancodados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    ''' <summary>
    ''' Entity mostly used for DROP, DELETE, CREATE and INSERT statements. MontaTabela also passes
    ''' the other entity to this pair's repository for its NIS lookup.
    ''' </summary>
    Dim objexecatualizacaobancodados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioexecatualizacaobancodados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

    ''' <summary>
    ''' Shared result tables. MontaTabela, GerarXML, MontaDetalheArquivoXML, GerarCSV, BaixaRenda,
    ''' Residencial and lPrint's caller chain reassign dt, so code must not expect dt to still hold
    ''' its own rows after calling one of them.
    ''' </summary>
    Dim dt, dt1, dt2, dt3 As DataTable

    ''' <summary>
    ''' Company logo bytes and address fields that EmitirPlanilha passes to sDadosEmpresa; lPrint
    ''' copies LImagem into the IMAGEM column of every report row.
    ''' </summary>
    Dim LImagem() As Byte
    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String

    ''' <summary>
    ''' Leaving the month picker rebuilds the file name, so its MMYYYY part follows the selected
    ''' month.
    ''' </summary>
    Private Sub DTPMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DTPMesAno.Leave
        Call NomeArquivoXML()
    End Sub

    Private Sub frmEmissaoBaixaRendaVI_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            Dim strSql As String

            ' This configured date decides from which registration date a NIS record counts as new
            ' when chkNovoNis is checked. It is appended to the checkbox caption so the user sees
            ' the cut-off. If the setting is not a valid date, the current date is used instead.
            Dim gstrDtNBxRenda As String = GetConfig("data.nova.bxrenda", Nothing, Nothing, "")

            If IsDate(gstrDtNBxRenda) = False Then
                gstrDtNBxRenda = Date.Now
                chkNovoNis.Text = chkNovoNis.Text & " > " & CDate(gstrDtNBxRenda)
            Else
                chkNovoNis.Text = chkNovoNis.Text & " > " & CDate(gstrDtNBxRenda)
            End If

            'Define Tabelas e Arquivos
            istrTabela = "aux_planilha_bxrenda"
            ' Defaults to the current month. NomeArquivoXML, called below, reads this value, so it
            ' must be set first.
            Me.DTPMesAno.Value = Date.Now

            'Pega Caminho do arquivo XML
            istrCaminho = GetConfig("caminho.xml", Nothing, Nothing, "")
            ' An empty setting or the value "-1" falls back to the application's own folder.
            If (Len(Trim(istrCaminho)) = 0) Or (Trim(istrCaminho) = "-1") Then
                'Valor Default
                istrCaminho = My.Application.Info.DirectoryPath
            End If
            ' Adds a trailing backslash so NomeArquivoXML and the file writers can append the file
            ' name directly.
            If Microsoft.VisualBasic.Right(Trim(istrCaminho), 1) <> "\" Then
                istrCaminho = istrCaminho & "\"
            End If

            'Montar nome do arquivo do XML
            istrArquivo = "APLDMR" & gstrEmpresa_CodRes89 & "_" & gstrEmpresa_Sigla & "_89_"
            Me.txtVersao.Text = "01"
            Call NomeArquivoXML()

            'Deleta tabelas
            strSql = "DROP TABLE IF EXISTS " & istrTabela
            objexecatualizacaobancodados.QUERY_NAME = strSql
            repositorioatualizacaobancodados.Execute(objexecatualizacaobancodados)

            strSql = "DROP TABLE IF EXISTS " & istrTabela & "_total "
            objexecatualizacaobancodados.QUERY_NAME = strSql
            repositorioatualizacaobancodados.Execute(objexecatualizacaobancodados)

            'Cria tabelas
            Call sCriaTabelaAuxiliares()

        Catch excpt As Exception
            ' Like every handler here, this shows Err.Description together with the routine name
            ' and swallows the exception. VB fills Err when the Catch block runs.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEmissaoBaixaRendaVI_Load" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmEmissaoBaixaRendaVI_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Try
            ' The typed character is handled as its character code so it can be compared with the
            ' Escape and Enter key codes.
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

            If KeyAscii = System.Windows.Forms.Keys.Escape Then
                Call cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = System.Windows.Forms.Keys.Enter Then
                ' TabEnter receives KeyAscii. The lines below write the value back to KeyChar and
                ' mark the key handled when it is 0 at that point, which stops it from reaching
                ' the focused control.
                Call moduleGlobal.TabEnter(KeyAscii, eventArgs)
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEmissaoBaixaRendaVI_KeyPress" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDir_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDir.TextChanged
        With txtDir
            ' Text set from code, such as the folder picker, is stored here; typed text is stored
            ' on Leave.
            If Not .Focused Then istrCaminho = .Text
        End With
    End Sub

    Private Sub txtVersao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVersao.Enter
        ' Selecting the whole text on entry lets the user overwrite the two-digit version with one
        ' entry.
        With txtVersao
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub

    Private Sub txtVersao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVersao.Leave
        With Me.txtVersao
            ' Pads the version to two digits, so "1" becomes "01", and then refreshes the file
            ' name that embeds it.
            .Text = VB6.Format(.Text, "00")
            Call NomeArquivoXML()
        End With
    End Sub

    Private Sub txtDir_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDir.Enter
        ' Selects the whole path on entry so it can be replaced in one go.
        With txtDir
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub

    Private Sub txtDir_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDir.Leave

        Try

            With txtDir
                ' An emptied path is rejected. TextChanged ignores typing while the box has focus,
                ' so istrCaminho still holds the last accepted folder, and NomeArquivoXML puts it
                ' back into the box before focus returns.
                If Len(Trim(.Text)) = 0 Then
                    Call MsgBox("Este campo é de preenchimento obrigatório!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    Call NomeArquivoXML()
                    .Focus()
                Else
                    'Pega Caminho do arquivo
                    istrCaminho = .Text
                End If
            End With

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDir_Leave" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSalvarArq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvarArq.Click

        Try

            With cmdSalvarArq
                ' The form stays disabled while frmDir is shown, so no setting can change under
                ' the folder choice.
                Me.Enabled = False
                frmDir.intTipo = 0
                ' frmDir is placed 400 twips to the right of and below the button's corner, offset
                ' from the form's own position. The pixel-to-twip round trip lets the offset be
                ' written in twips. Only X and Y are applied, so the zero width and height are
                ' ignored.
                frmDir.SetBounds(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Left) + VB6.PixelsToTwipsX(.Left) + 400), VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Top) + VB6.PixelsToTwipsY(.Top) + 400), 0, 0, Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y)
                frmDir.Show()
            End With

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvarArq_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdGerar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGerar.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim bln As Boolean

            'Destilga botões
            bln = False
            ' Controls are disabled first, and DoEvents lets the disabled state paint before the
            ' file is written.
            Call LigDes(bln)
            Application.DoEvents()

            'Gerar arquivo
            If chkCSV.CheckState = CheckState.Checked Then
                Call GerarCSV()
            Else
                Call GerarXML()
            End If

            'Liga botões
            bln = True
            ' The writers catch their own errors, so control returns here and the controls are
            ' re-enabled even after a failed write.
            Call LigDes(bln)
            Application.DoEvents()

            Me.Cursor = Cursors.Default

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGerar_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click

        Try
            Me.Cursor = Cursors.WaitCursor

            Dim bln As Boolean
            Dim str As String

            ' Both scratch tables are emptied before the destination check, so even a click with
            ' an empty folder clears the previous results.
            str = "DELETE FROM " & istrTabela
            objexecatualizacaobancodados.QUERY_NAME = str
            repositorioatualizacaobancodados.Execute(objexecatualizacaobancodados)

            str = "DELETE FROM " & istrTabela & "_total "
            objexecatualizacaobancodados.QUERY_NAME = str
            repositorioatualizacaobancodados.Execute(objexecatualizacaobancodados)

            If Len(Trim(txtDir.Text)) = 0 Then
                Call MsgBox("Arquivo de destino não foi informado!", MsgBoxStyle.Information, "Mensagem do Sistema")
                txtDir.Focus()
            Else
                'Destilga botões
                bln = False
                ' Inputs stay disabled during the long run so the month, checkboxes and paths
                ' cannot change while MontaTabela reads them.
                Call LigDes(bln)
                Application.DoEvents()

                'Monta tabela auxiliar
                If MontaTabela() Then
                    lblInfo.Text = "Pronto!"
                    lblInfo.Refresh()
                    If MsgBox("Deseja Imprimir a Planilha agora?", MsgBoxStyle.YesNo, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                        Call EmitirPlanilha()
                    End If
                Else
                    lblInfo.Text = ""
                    lblInfo.Refresh()
                    ' An empty result is reported here as well.
                    Call MsgBox("Não existem faturas de consumidores residenciais no mês selecionado!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                End If

                'Liga botões
                bln = True
                Call LigDes(bln)
            End If

            Me.Cursor = Cursors.Default

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click

        Try
            Me.Cursor = Cursors.WaitCursor

            'Liga ou desliga os botões
            Dim bln As Boolean = False
            ' Printing uses whatever the totals table currently holds; it does not reprocess the
            ' month.
            Call LigDes(bln)
            Application.DoEvents()

            'Emitir planilha
            Call EmitirPlanilha()

            'Liga ou desliga os botões
            bln = True
            Call LigDes(bln)
            Application.DoEvents()

            Me.Cursor = Cursors.Default

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        ' Closing fires FormClosed, which drops the scratch tables.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs in two passes. The first pass reads the selected month's invoices, prices class 9105
    ''' invoices whose unit has a NIS record, and writes one row per invoice into istrTabela. The
    ''' second pass cuts those rows by consumption band and phase, sums counts, kWh and values for
    ''' each slice, and inserts one row per slice into the totals table that the writers and the
    ''' report read. Any error ends the run with a message box.
    ''' </summary>
    Private Function MontaTabela() As Boolean

        Try
            'Monta tabela auxiliar
            Dim clina1, clina2, clina3, clina4, clina5, clina6 As String
            Dim dblQTDT5, dblQTDT6 As Double
            Dim cdtLeiAnt As Date
            Dim cdtLeiAtu As Date
            Dim cintUnidID As Integer
            Dim blnExiste As Boolean
            Dim blnExisteDados As Boolean
            Dim strSql As String
            Dim cdtNovoNis As Date

            ' This is the same cut-off date shown in the checkbox caption. With chkNovoNis
            ' checked, only NIS records registered on or after it qualify a unit.
            Dim gstrDtNBxRenda As String = GetConfig("data.nova.bxrenda", Nothing, Nothing, "")

            If IsDate(gstrDtNBxRenda) = False Then
                gstrDtNBxRenda = Date.Now
                cdtNovoNis = CDate(gstrDtNBxRenda)
            Else
                cdtNovoNis = CDate(GetConfig("data.nova.bxrenda", Nothing, Nothing, ""))
            End If

            ' The last day of the selected month is built as day text plus "/mm/yyyy" and
            ' converted with CDate. The invoice query uses it as the cancellation cut-off.
            Dim cdtLimiteBaixaRenda As Date = CDate(UltimoDiaMes(Month(Me.DTPMesAno.Value), Year(Me.DTPMesAno.Value)) & "/" & VB6.Format(Me.DTPMesAno.Value, "mm/yyyy"))

            lblInfo.Text = " Buscando os dados..."
            lblInfo.Refresh()

            strSql = ""
            strSql = strSql & "SELECT " & vbNewLine
            strSql = strSql & "       `nf`.`mesano_ref`, " & vbNewLine
            strSql = strSql & "       `nf`.`zona`, " & vbNewLine
            strSql = strSql & "       `nf`.`livro`, " & vbNewLine
            strSql = strSql & "       `nf`.`conta`, " & vbNewLine
            strSql = strSql & "       `nf`.`codclas`, " & vbNewLine
            strSql = strSql & "       `nf`.`fase`, " & vbNewLine
            strSql = strSql & "       `nf`.`dataleit`, " & vbNewLine
            strSql = strSql & "       `nf`.`dataleitant`, " & vbNewLine
            strSql = strSql & "       `nf`.`itensserv`, " & vbNewLine
            strSql = strSql & "       `nf`.`grupo`, " & vbNewLine
            strSql = strSql & "       `nf`.`unid_id` " & vbNewLine
            strSql = strSql & "  FROM `nf` " & vbNewLine
            ' mesano_ref is compared as a six-digit yyyymm integer built from the picker.
            strSql = strSql & " WHERE `nf`.`mesano_ref` = " & CInt(VB6.Format(Me.DTPMesAno.Value, "yyyymm")) & " " & vbNewLine
            strSql = strSql & "   AND `nf`.`grupo` = 'B' " & vbNewLine
            ' Only group B invoices with class codes 9000 to 9999 are read. The branch below
            ' writes rows only for 9101, 9104, 9105 and 9106.
            strSql = strSql & "   AND (`nf`.`codclas` >= 9000 AND `nf`.`codclas` <= 9999) " & vbNewLine
            ' Invoices that are not cancelled are kept. Cancelled ones are kept only when their
            ' status date falls after the last day of the month, so a cancellation made after
            ' month end still counts.
            strSql = strSql & "   AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & VB6.Format(cdtLimiteBaixaRenda, "yyyy-MM-dd") & "')) "

            objatualizacaobancodados.QUERY_NAME = strSql
            dt = repositorioatualizacaobancodados.Consultar(objatualizacaobancodados)

            If dt.Rows.Count > 0 Then

                ' BarraProgresso is called once with the row count before the loop and then with a
                ' step of 1 after each row.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                ' BaixaRenda and Residencial, called inside this loop, reassign the shared dt. The
                ' loop still walks the table it started on, because For Each reads dt.Rows only
                ' once.
                For Each RW As DataRow In dt.Rows

                    ' Null columns get defaults: phase M, zeroed zone, book and account, and class
                    ' "0000". A null class therefore matches neither branch below, and the invoice
                    ' is skipped.
                    clina1 = Trim(IIf(IsDBNull(RW("itensserv")), "", RW("itensserv")))
                    clina2 = Trim(IIf(IsDBNull(RW("fase")), "M", RW("fase")))
                    ' Both figures come from the invoice's itensserv text through BuscaVlrItem,
                    ' one per item code. dblQTDT5 becomes kwhc, and dblQTDT6 becomes res_valor.
                    dblQTDT5 = BuscaVlrItem(clina1, "030201009")
                    dblQTDT6 = BuscaVlrItem(clina1, "030202009")
                    clina3 = Trim(IIf(IsDBNull(RW("zona")), "000", RW("zona")))
                    clina4 = Trim(IIf(IsDBNull(RW("livro")), "00", RW("livro")))
                    clina5 = Trim(IIf(IsDBNull(RW("conta")), "000000", RW("conta")))
                    clina6 = Trim(IIf(IsDBNull(RW("codclas")), "0000", RW("codclas")))
                    cdtLeiAnt = IIf(IsDBNull(RW("dataleit")), "1900-01-01", RW("dataleit"))
                    cdtLeiAtu = IIf(IsDBNull(RW("dataleitant")), "1900-01-01", RW("dataleitant"))
                    ' A null unit id becomes 0 and is still used in the NIS lookup.
                    cintUnidID = IIf(IsDBNull(RW("unid_id")), 0, RW("unid_id"))

                    'Verify if the customer has a New NIS
                    strSql = ""
                    strSql = strSql & "SELECT * "
                    strSql = strSql & "  FROM nis "
                    strSql = strSql & " WHERE nis.unid_id = " & cintUnidID & " "
                    If chkNovoNis.CheckState = System.Windows.Forms.CheckState.Checked Then
                        strSql = strSql & "   AND nis.data_cadastro >= '" & VB6.Format(cdtNovoNis, "yyyy-MM-dd") & "'"
                    End If

                    objatualizacaobancodados.QUERY_NAME = strSql
                    dt1 = repositorioexecatualizacaobancodados.Consultar(objatualizacaobancodados)

                    ' Any matching NIS row qualifies the unit; how many rows match makes no
                    ' difference.
                    blnExiste = dt1.Rows.Count > 0

                    strSql = ""
                    strSql = strSql & "INSERT INTO `" & istrTabela & "` SET "
                    ' A class 9105 invoice with a qualifying NIS becomes a T5 row. Its kWh also go
                    ' to t5_kwhc, and the consumption is priced twice: flat by Residencial into
                    ' t5_valor and by tiers by BaixaRenda into t5_bxvalor. T6 to T8 stay 0.
                    If clina6 = "9105" And blnExiste Then

                        strSql = strSql & "fase     = '" & clina2 & "', "
                        strSql = strSql & "kwhc     = '" & CStr(dblQTDT5) & "', "
                        strSql = strSql & "t5_kwhc    = '" & CStr(dblQTDT5) & "', "
                        strSql = strSql & "t6_kwhc    = 0, "
                        strSql = strSql & "t7_kwhc    = 0, "
                        strSql = strSql & "t8_kwhc    = 0, "
                        ' CStr follows the current culture, so a comma decimal separator is
                        ' changed to a dot before the value goes into SQL. For example, 12,5
                        ' becomes 12.5.
                        strSql = strSql & "res_valor  = '" & Replace(CStr(dblQTDT6), ",", ".") & "', "
                        strSql = strSql & "t5_valor   = '" & Replace(CStr(Residencial(dblQTDT5, cdtLeiAtu, cdtLeiAnt)), ",", ".") & "', "
                        strSql = strSql & "t5_bxvalor = '" & Replace(CStr(BaixaRenda(dblQTDT5, cdtLeiAtu, cdtLeiAnt)), ",", ".") & "', "
                        strSql = strSql & "t6_bxvalor = 0, "
                        strSql = strSql & "t7_bxvalor = 0, "
                        strSql = strSql & "t6_valor   = 0, "
                        strSql = strSql & "t7_valor   = 0, "
                        strSql = strSql & "t8_bxvalor = 0, "
                        strSql = strSql & "t8_valor   = 0; "

                    ElseIf (clina6 = "9101" Or clina6 = "9104" Or clina6 = "9106" Or (clina6 = "9105" And blnExiste = False)) Then

                        strSql = strSql & "fase     = '" & clina2 & "', "
                        strSql = strSql & "kwhc     = '" & CStr(dblQTDT5) & "', "
                        strSql = strSql & "t5_kwhc    = 0, "
                        strSql = strSql & "t6_kwhc    = 0, "
                        strSql = strSql & "t7_kwhc    = 0, "
                        strSql = strSql & "t8_kwhc    = 0, "
                        strSql = strSql & "res_valor  = '" & Replace(CStr(dblQTDT6), ",", ".") & "', "
                        strSql = strSql & "t5_valor   = 0, "
                        strSql = strSql & "t5_bxvalor = 0, "
                        strSql = strSql & "t6_bxvalor = 0, "
                        strSql = strSql & "t7_bxvalor = 0, "
                        strSql = strSql & "t6_valor   = 0, "
                        strSql = strSql & "t7_valor   = 0, "
                        strSql = strSql & "t8_bxvalor = 0, "
                        strSql = strSql & "t8_valor   = 0 "

                    End If

                    ' A row of any other class matches neither branch and is not written.
                    If Strings.Right(strSql, 4) <> "SET " Then
                        objexecatualizacaobancodados.QUERY_NAME = strSql
                        repositorioexecatualizacaobancodados.Execute(objexecatualizacaobancodados)
                    End If

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Call Application.DoEvents()

                Next

                blnExisteDados = True

            Else
                'Nenhum dado encontrado no mes selecionado'

                Call MsgBox("Não existem faturas de consumidores residenciais no mês selecionado!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                MontaTabela = False
                blnExisteDados = False
            End If

            If blnExisteDados Then
                'Inserir na tabela total
                Dim intLimiteRegional As Integer
                Dim vctFase As Object
                Dim vetFaixa As Object
                Dim vetFaixaA As Object
                Dim vetFaixaXML As Object
                Dim j As Double
                Dim intX As Double
                Dim intCont As Integer
                Dim intCont5 As Integer
                Dim intCont6 As Integer
                Dim intCont7 As Integer
                Dim intCont8 As Integer
                Dim dblC_t As Double
                Dim dblC_t5 As Double
                Dim dblC_t6 As Double
                Dim dblC_t7 As Double
                Dim dblC_t8 As Double
                Dim dblV_t As Double
                Dim dblV_t5 As Double
                Dim dblV_t6 As Double
                Dim dblV_t7 As Double
                Dim dblV_t8 As Double
                Dim dblBX_t5 As Double
                Dim dblBX_t6 As Double
                Dim dblBX_t7 As Double
                Dim dblBX_t8 As Double

                ' The regional limit splits the 101–220 range when chkOficioCircular120 is
                ' unchecked. For example, a limit of 140 gives the bands 101–140 and 141–220. A
                ' non-numeric setting makes CInt throw, and the run ends in the Catch.
                intLimiteRegional = CInt(GetConfig("limite.residencial.xml", Nothing, Nothing, ""))

                'Monofásico,bifásico e trifásico
                vctFase = New Object() {" AND fase='M' ", " AND fase='B' ", " AND fase = 'T' "}

                ' vetFaixa holds the report labels, vetFaixaXML the XML element names and
                ' vetFaixaA the WHERE clauses. They are parallel arrays read with the same intX,
                ' so they must keep the same length and order. Checked gives 5 bands, unchecked
                ' gives 6.
                If chkOficioCircular120.CheckState = System.Windows.Forms.CheckState.Checked Then
                    vetFaixa = New Object() {" Até 30       ", " De  31 até  50 ", " De  51 até 100 ", " De 101 até 220 ", " Acima 220    "}
                    vetFaixaXML = New Object() {"de01ate30", "de31ate50", "de51ate100", "de101ate220", "Acima220"}
                    ' kwhc is stored as text. MySQL compares it numerically here because the other
                    ' side of each comparison is a number.
                    vetFaixaA = New Object() {" WHERE kwhc <=30 ", " WHERE kwhc >=31 AND kwhc <=50 ", " WHERE kwhc >=51 AND kwhc <=100 ", " WHERE kwhc >=101 AND kwhc <=220 ", " WHERE kwhc >220 "}
                Else
                    vetFaixa = New Object() {" Até 30       ", " De  31 até  79 ", " De  80 até 100 ", " De 101 até " & intLimiteRegional & " ", " De " & intLimiteRegional + 1 & " até 220 ", " Acima 220    "}
                    vetFaixaXML = New Object() {"de01ate30", "de31ate79", "de80ate100", "de101ate_limite_regional", "limite_regional_ate220", "Acima220"}
                    vetFaixaA = New Object() {" WHERE kwhc <=30 ", " WHERE kwhc >=31 AND kwhc <=79 ", " WHERE kwhc >=80 AND kwhc <=100 ", " WHERE kwhc >=101 AND kwhc <=" & intLimiteRegional & " ", " WHERE kwhc >=" & intLimiteRegional + 1 & " AND kwhc<=220 ", " WHERE kwhc >220 "}
                End If

                ' Every band and phase pair gets a totals row, with zeros when no invoice falls in
                ' it. The totals therefore form a full grid: 3 × 5 = 15 rows with the checkbox
                ' checked, 3 × 6 = 18 otherwise. The XML writer relies on each band having its
                ' three phase rows.
                j = 0

                Do While j <= 2

                    For intX = LBound(vetFaixaA) To UBound(vetFaixaA)

                        strSql = ""
                        strSql = strSql & "SELECT t5_kwhc   , t6_kwhc   , t7_kwhc   , t8_kwhc, kwhc, "
                        strSql = strSql & "       t5_valor  , t6_valor  , t7_valor  , t8_valor, res_valor, "
                        strSql = strSql & "       t5_bxvalor, t6_bxvalor, t7_bxvalor, t8_bxvalor "
                        strSql = strSql & "  FROM " & istrTabela & " "
                        ' For example, band 0 and phase 1 append " WHERE kwhc <=30  AND fase='B' "
                        ' to the FROM clause.
                        strSql = strSql & vetFaixaA(intX) & vctFase(j)

                        objatualizacaobancodados.QUERY_NAME = strSql
                        dt3 = repositorioatualizacaobancodados.Consultar(objatualizacaobancodados)

                        If dt3.Rows.Count > 0 Then

                            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt3.Rows.Count, "")

                            ' The sums are reset for every slice, so each totals row holds only
                            ' its own band and phase.
                            intCont = 0
                            intCont5 = 0
                            intCont6 = 0
                            intCont7 = 0
                            intCont8 = 0
                            dblC_t = 0
                            dblC_t5 = 0
                            dblC_t6 = 0
                            dblC_t7 = 0
                            dblC_t8 = 0
                            dblV_t = 0
                            dblV_t5 = 0
                            dblV_t6 = 0
                            dblV_t7 = 0
                            dblV_t8 = 0
                            dblBX_t5 = 0
                            dblBX_t6 = 0
                            dblBX_t7 = 0
                            dblBX_t8 = 0

                            For Each RW As DataRow In dt3.Rows

                                intCont = intCont + 1

                                '-Pega somente as contas que possuem t5_kwhc maior do que 0 (Zero)
                                If CInt(IIf(IsDBNull(RW("t5_kwhc")), 0, RW("t5_kwhc"))) > 0 Then
                                    intCont5 = intCont5 + 1
                                End If

                                '-Pega somente as contas que possuem t6_kwhc maior do que 0 (Zero)
                                If CInt(IIf(IsDBNull(RW("t6_kwhc")), 0, RW("t6_kwhc"))) > 0 Then
                                    intCont6 = intCont6 + 1
                                End If

                                '-Pega somente as contas que possuem t7_kwhc maior do que 0 (Zero)
                                If CInt(IIf(IsDBNull(RW("t7_kwhc")), 0, RW("t7_kwhc"))) > 0 Then
                                    intCont7 = intCont7 + 1
                                End If

                                '-Pega somente as contas que possuem t8_kwhc maior do que 0 (Zero)
                                If CInt(IIf(IsDBNull(RW("t8_kwhc")), 0, RW("t8_kwhc"))) > 0 Then
                                    intCont8 = intCont8 + 1
                                End If

                                ' kWh are summed as integers, with CInt rounding each text value.
                                ' Money values are read with Val, which always treats a dot as the
                                ' decimal point and so matches the dot-formatted text written in
                                ' the first pass.
                                dblC_t = dblC_t + CInt(IIf(IsDBNull(RW("kwhc")), 0, RW("kwhc")))
                                dblC_t5 = dblC_t5 + CInt(IIf(IsDBNull(RW("t5_kwhc")), 0, RW("t5_kwhc")))
                                dblC_t6 = dblC_t6 + CInt(IIf(IsDBNull(RW("t6_kwhc")), 0, RW("t6_kwhc")))
                                dblC_t7 = dblC_t7 + CInt(IIf(IsDBNull(RW("t7_kwhc")), 0, RW("t7_kwhc")))
                                dblC_t8 = dblC_t8 + CInt(IIf(IsDBNull(RW("t8_kwhc")), 0, RW("t8_kwhc")))
                                dblV_t = dblV_t + Val(IIf(IsDBNull(RW("res_valor")), 0, RW("res_valor")))
                                dblV_t5 = dblV_t5 + Val(IIf(IsDBNull(RW("t5_valor")), 0, RW("t5_valor")))
                                dblV_t6 = dblV_t6 + Val(IIf(IsDBNull(RW("t6_valor")), 0, RW("t6_valor")))
                                dblV_t7 = dblV_t7 + Val(IIf(IsDBNull(RW("t7_valor")), 0, RW("t7_valor")))
                                dblV_t8 = dblV_t8 + Val(IIf(IsDBNull(RW("t8_valor")), 0, RW("t8_valor")))
                                dblBX_t5 = dblBX_t5 + Val(IIf(IsDBNull(RW("t5_bxvalor")), 0, RW("t5_bxvalor")))
                                dblBX_t6 = dblBX_t6 + Val(IIf(IsDBNull(RW("t6_bxvalor")), 0, RW("t6_bxvalor")))
                                dblBX_t7 = dblBX_t7 + Val(IIf(IsDBNull(RW("t7_bxvalor")), 0, RW("t7_bxvalor")))
                                dblBX_t8 = dblBX_t8 + Val(IIf(IsDBNull(RW("t8_bxvalor")), 0, RW("t8_bxvalor")))

                                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                            Next
                        Else

                            ' For an empty slice every sum is zeroed, so the row inserted below
                            ' carries zeros instead of the previous slice's totals.
                            intCont = 0
                            intCont5 = 0
                            intCont6 = 0
                            intCont7 = 0
                            intCont8 = 0
                            dblC_t = 0
                            dblC_t5 = 0
                            dblC_t6 = 0
                            dblC_t7 = 0
                            dblC_t8 = 0
                            dblV_t = 0
                            dblV_t5 = 0
                            dblV_t6 = 0
                            dblV_t7 = 0
                            dblV_t8 = 0
                            dblBX_t5 = 0
                            dblBX_t6 = 0
                            dblBX_t7 = 0
                            dblBX_t8 = 0

                        End If

                        strSql = ""
                        strSql = strSql & "INSERT INTO " & istrTabela & "_total SET "
                        ' ordimp1 is the phase index and ordimp2 the band index. Both are stored
                        ' as text, and because they are single digits they sort the same as
                        ' numbers in the readers' ORDER BY.
                        strSql = strSql & "ordimp1  = " & j & ", "
                        strSql = strSql & "ordimp2  = " & intX & ", "
                        strSql = strSql & "faixa    = '" & vetFaixa(intX) & "', "
                        strSql = strSql & "fase     = '" & IIf(j = 0, "M", (IIf(j = 1, "B", "T"))) & "', "
                        strSql = strSql & "mesano   = '" & VB6.Format(Me.DTPMesAno.Value, "mm/yyyy") & "', "
                        strSql = strSql & "faixaxml = '" & vetFaixaXML(intX) & "', "
                        strSql = strSql & "restotal  = " & intCont & ", "
                        strSql = strSql & "totbxqtde = " & intCont5 + intCont6 + intCont7 + intCont8 & ", "
                        strSql = strSql & "t5qtde    = " & intCont5 & ", "
                        strSql = strSql & "t6qtde    = " & intCont6 & ", "
                        strSql = strSql & "t7qtde    = " & intCont7 & ", "
                        strSql = strSql & "t8qtde    = " & intCont8 & ", "
                        ' kWh sums are divided by 1000 for the MWh output, so 12345 kWh is stored
                        ' as 12.345. Each division result goes through the same comma-to-dot
                        ' replacement.
                        strSql = strSql & "reskwhc    = " & Replace(CStr(dblC_t / 1000), ",", ".") & ", "
                        strSql = strSql & "totbxkhwc = " & Replace(CStr((dblC_t5 + dblC_t6 + dblC_t7 + dblC_t8) / 1000), ",", ".") & ", "
                        strSql = strSql & "t5kwhc    = " & Replace(CStr(dblC_t5 / 1000), ",", ".") & ", "
                        strSql = strSql & "t6kwhc    = " & Replace(CStr(dblC_t6 / 1000), ",", ".") & ", "
                        strSql = strSql & "t7kwhc    = " & Replace(CStr(dblC_t7 / 1000), ",", ".") & ", "
                        strSql = strSql & "t8kwhc    = " & Replace(CStr(dblC_t8 / 1000), ",", ".") & ", "
                        strSql = strSql & "resvalr  = " & Replace(CStr(dblV_t), ",", ".") & ", "
                        ' totvalr sums the flat-priced T values and totbxvalr the tier-priced
                        ' ones. Across all rows these become the revenue reduction and increase
                        ' figures in the XML and CSV.
                        strSql = strSql & "totvalr = " & Replace(CStr(dblV_t5 + dblV_t6 + dblV_t7 + dblV_t8), ",", ".") & ", "
                        strSql = strSql & "t5valr  = " & Replace(CStr(dblV_t5), ",", ".") & ", "
                        strSql = strSql & "t6valr  = " & Replace(CStr(dblV_t6), ",", ".") & ", "
                        strSql = strSql & "t7valr  = " & Replace(CStr(dblV_t7), ",", ".") & ", "
                        strSql = strSql & "t8valr  = " & Replace(CStr(dblV_t8), ",", ".") & ", "
                        strSql = strSql & "totbxvalr = " & Replace(CStr(dblBX_t5 + dblBX_t6 + dblBX_t7 + dblBX_t8), ",", ".") & ", "
                        strSql = strSql & "t5bxvalr  = " & Replace(CStr(dblBX_t5), ",", ".") & ", "
                        strSql = strSql & "t6bxvalr  = " & Replace(CStr(dblBX_t6), ",", ".") & ", "
                        strSql = strSql & "t7bxvalr  = " & Replace(CStr(dblBX_t7), ",", ".") & ", "
                        strSql = strSql & "t8bxvalr  = " & Replace(CStr(dblBX_t8), ",", ".") & " "

                        objexecatualizacaobancodados.QUERY_NAME = strSql
                        repositorioexecatualizacaobancodados.Execute(objexecatualizacaobancodados)

                    Next intX

                    j = j + 1

                Loop
            End If

            lblInfo.Text = "Pronto!"
            lblInfo.Refresh()

            MontaTabela = True

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaTabela" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Writes the XML file from the selected month's totals. The root element carries version,
    ''' month, year, company code and abbreviation. It is followed by three sections for units,
    ''' energy and billing, each with one element per column, and then the three monthly revenue
    ''' figures. chk472 only changes the labels; MontaDetalheArquivoXML fills every column element.
    ''' </summary>
    Private Sub GerarXML()
        Dim bxArq As String
        Dim QTD1, QTD2, FX As Short
        ' CABEC holds XML text by row: row 1 has section comments, row 2 section element names,
        ' row 3 column comments and row 4 column element names. The second index is the section in
        ' rows 1–2 and the column in rows 3–4.
        Dim CABEC(4, 5) As String
        ' TOT maps a (section, column) pair to the totals field that is printed: section 0 holds
        ' counts, section 1 MWh and section 2 tier-priced values. Only section 0 uses column 0.
        Dim TOT(2, 5) As String
        Dim white1 As String
        Dim ValorTotalRed, ValorTotalAum As Double
        Dim strSql As String

        Try
            lblInfo.Text = "Gerando o arquivo XML..."
            lblInfo.Refresh()

            white1 = "   "

            'Grids
            CABEC(1, 0) = "<!--Numero de Unidades Consumidoras-->"
            CABEC(1, 1) = "<!--Energia Faturada-->"
            CABEC(1, 2) = "<!--Faturamento Real-->"
            CABEC(2, 0) = "CONSUMIDORES"
            CABEC(2, 1) = "ENERGIA"
            CABEC(2, 2) = "FATURAMENTO"

            ' chk472 changes only the comments and element names. The same TOT fields are printed
            ' in either case.
            If chk472.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                CABEC(3, 0) = "<!--Residencial Total-->"
                CABEC(3, 1) = "<!--Residencial T1-->"
                CABEC(3, 2) = "<!--Baixa Renda Total-->"
                CABEC(3, 3) = "<!--Baixa Renda T2-->"
                CABEC(3, 4) = "<!--Baixa Renda T3-->"
                CABEC(3, 5) = "<!--Baixa Renda T4-->"
            Else
                CABEC(3, 0) = "<!--Residencial Total-->"
                CABEC(3, 1) = "<!--Baixa Renda Total-->"
                CABEC(3, 2) = "<!--Residencial T5-->"
                CABEC(3, 3) = "<!--Baixa Renda T6-->"
                CABEC(3, 4) = "<!--Baixa Renda T7-->"
                CABEC(3, 5) = "<!--Baixa Renda T8-->"
            End If

            If chk472.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                CABEC(4, 0) = "total"
                CABEC(4, 1) = "t1"
                CABEC(4, 2) = "brtotal"
                CABEC(4, 3) = "brt2"
                CABEC(4, 4) = "brt3"
                CABEC(4, 5) = "brt4"
            Else
                CABEC(4, 0) = "total"
                CABEC(4, 1) = "brtotal"
                CABEC(4, 2) = "t5"
                CABEC(4, 3) = "brt6"
                CABEC(4, 4) = "brt7"
                CABEC(4, 5) = "brt8"
            End If

            TOT(0, 0) = "restotal"
            TOT(0, 1) = "totbxqtde"
            TOT(0, 2) = "t5qtde"
            TOT(0, 3) = "t6qtde"
            TOT(0, 4) = "t7qtde"
            TOT(0, 5) = "t8qtde"

            TOT(1, 1) = "totbxkhwc"
            TOT(1, 2) = "t5kwhc"
            TOT(1, 3) = "t6kwhc"
            TOT(1, 4) = "t7kwhc"
            TOT(1, 5) = "t8kwhc"

            TOT(2, 1) = "totbxvalr"
            TOT(2, 2) = "t5bxvalr"
            TOT(2, 3) = "t6bxvalr"
            TOT(2, 4) = "t7bxvalr"
            TOT(2, 5) = "t8bxvalr"

            'Valores de Consumidores, Energia e Faturamento
            strSql = ""
            strSql = strSql & "SELECT ordimp1, ordimp2, faixa, fase, mesano, faixaxml, restotal, "
            strSql = strSql & "       totbxqtde, t5qtde  , t6qtde  , t7qtde  , t8qtde  , "
            strSql = strSql & "       totbxkhwc, t5kwhc  , t6kwhc  , t7kwhc  , t8kwhc  , "
            strSql = strSql & "       totbxvalr, t5bxvalr, t6bxvalr, t7bxvalr, t8bxvalr, "
            strSql = strSql & "       totvalr  , t5valr  , t6valr  , t7valr  , t8valr   "
            strSql = strSql & "  FROM " & istrTabela & "_total "
            strSql = strSql & " WHERE `mesano` = '" & VB6.Format(Me.DTPMesAno.Value, "mm/yyyy") & "' "
            ' Rows are ordered by band and then phase, so they arrive in groups of three per band,
            ' which MontaDetalheArquivoXML needs to open and close band elements.
            strSql = strSql & "ORDER BY ordimp2 ASC, ordimp1 ASC "

            objatualizacaobancodados.QUERY_NAME = strSql
            dt = repositorioatualizacaobancodados.Consultar(objatualizacaobancodados)

            If dt.Rows.Count > 0 Then

                'Parte 1: Dados do consumidor
                QTD1 = FreeFile

                ' A backslash is added between folder and file name only when the folder text does
                ' not already end with one.
                bxArq = txtDir.Text & IIf(Microsoft.VisualBasic.Right(Trim(txtDir.Text), 1) <> "\", "\", "") & txtArquivo.Text

                FileOpen(QTD1, bxArq, OpenMode.Output)
                PrintLine(QTD1, Chr(239) & Chr(187) & Chr(191) & "<DMR versao=" & Chr(34) & "V" & VB6.Format(txtVersao.Text, "00") & Chr(34) & " mes=" & Chr(34) & VB6.Format(Month(DTPMesAno.Value), "00") & Chr(34) & " ano=" & Chr(34) & Year(DTPMesAno.Value) & Chr(34) & " codigo=" & Chr(34) & gstrEmpresa_CodRes89 & Chr(34) & " empresa=" & Chr(34) & gstrEmpresa_Sigla & Chr(34) & ">")
                PrintLine(QTD1, white1 & "<!--Inicio dos valores do DMR-->")
                For QTD2 = 0 To 2
                    PrintLine(QTD1, white1 & CABEC(1, QTD2))
                    PrintLine(QTD1, white1 & "<" & CABEC(2, QTD2) & ">")
                    ' Section 0 starts at column 0, the residential total. Energy and billing
                    ' start at column 1, so they have no residential-total element.
                    For FX = IIf(QTD2 = 0, 0, 1) To 5
                        PrintLine(QTD1, white1 & white1 & CABEC(3, FX))
                        PrintLine(QTD1, white1 & white1 & "<" & CABEC(4, FX) & ">")

                        ' Each call queries the totals again and prints one element per band, with
                        ' one phase element per row. Red and Aum are overwritten on every call
                        ' with the same month-wide sums, so after the loop they equal the values
                        ' from any single call.
                        Call MontaDetalheArquivoXML(QTD1, dt, TOT(QTD2, FX), QTD2, ValorTotalRed, ValorTotalAum)

                        PrintLine(QTD1, white1 & white1 & "</" & CABEC(4, FX) & ">")
                    Next
                    PrintLine(QTD1, white1 & "</" & CABEC(2, QTD2) & ">")
                Next

                ' With chk472 unchecked, all three revenue figures are printed as 0.
                If chk472.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    ValorTotalRed = 0
                    ValorTotalAum = 0
                End If

                PrintLine(QTD1, white1 & "<!--Valor Mensal da Redu" & Chr(195) & Chr(167) & Chr(195) & Chr(163) & "o de Receita-->")
                PrintLine(QTD1, white1 & "<VMRR>" & FormatNumber(ValorTotalRed, 2) & "</VMRR>")
                PrintLine(QTD1, white1 & "<!--Valor Mensal do Aumento de Receita-->")
                PrintLine(QTD1, white1 & "<VMAR>" & FormatNumber(ValorTotalAum, 2) & "</VMAR>")
                PrintLine(QTD1, white1 & "<!--Valor Mensal da Diferen" & Chr(195) & Chr(167) & "a de Receita -->")
                ' VMDR is the reduction minus the increase. For example, 1500.00 minus 1200.00
                ' prints 300.00, with separators from the current culture.
                PrintLine(QTD1, white1 & "<VMDR>" & FormatNumber(ValorTotalRed - ValorTotalAum, 2) & "</VMDR>")

                PrintLine(QTD1, "</DMR>")

                FileClose(QTD1)

                lblInfo.Text = " Arquivo gerado com sucesso!"
                lblInfo.Refresh()

            Else
                'Nenhum dado encontrado no mes selecionado'
                Call MsgBox("Não existe dados para gerar o XML do mês selecionando!", MsgBoxStyle.Information, "Mensagem do Sistema")
            End If

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarXML" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prints one column of the XML grid. For each totals row it prints the field named astrCam
    ''' inside a phase element, nested in the band's element: ordimp1 0 opens the band and 2 closes
    ''' it, which depends on the three-phase order of the query. aintTip picks the decimals: 0 gives
    ''' 0, 1 gives 3 and 2 gives 2. It then prints the column TOTAL and returns the month-wide
    ''' totvalr and totbxvalr sums through adblRed and adblAum, or 0 for both when chk472 is
    ''' unchecked.
    ''' </summary>
    Private Sub MontaDetalheArquivoXML(ByRef aintArq As Short, _
                                       ByVal arstAux As DataTable, _
                                       ByVal astrCam As String, _
                                       ByVal aintTip As Short, _
                                       ByRef adblRed As Double, _
                                       ByRef adblAum As Double)

        Dim bxTXT1, bxTXT2 As String
        Dim bxValor As Double
        Dim btxValorReducao As Double
        Dim btxValorAumento As Double
        Dim btxValorSomaTotal As Double
        Dim bxOrdem As Short
        Dim white1 As String
        Dim strSql As String

        white1 = "   "

        btxValorSomaTotal = 0
        btxValorReducao = 0
        btxValorAumento = 0

        strSql = ""
        strSql = strSql & "SELECT ordimp1, ordimp2, faixa, fase, mesano, faixaxml, restotal, "
        strSql = strSql & "       totbxqtde, t5qtde  , t6qtde  , t7qtde  , t8qtde  , "
        strSql = strSql & "       totbxkhwc, t5kwhc  , t6kwhc  , t7kwhc  , t8kwhc  , "
        strSql = strSql & "       totbxvalr, t5bxvalr, t6bxvalr, t7bxvalr, t8bxvalr, "
        strSql = strSql & "       totvalr  , t5valr  , t6valr  , t7valr  , t8valr   "
        strSql = strSql & "  FROM " & istrTabela & "_total "
        strSql = strSql & " WHERE `mesano` = '" & VB6.Format(Me.DTPMesAno.Value, "mm/yyyy") & "' "
        strSql = strSql & "ORDER BY ordimp2 ASC, ordimp1 ASC "

        objatualizacaobancodados.QUERY_NAME = strSql
        ' The totals table is queried again here and the result replaces the shared dt.
        dt = repositorioatualizacaobancodados.Consultar(objatualizacaobancodados)

        With dt

            If .Rows.Count > 0 Then
                For Each RWC As DataRow In dt.Rows

                    ' ordimp1 is stored as text; the assignment to a Short converts it to the
                    ' phase index.
                    bxOrdem = IIf(IsDBNull(RWC("ordimp1")), 0, RWC("ordimp1"))
                    bxTXT1 = IIf(IsDBNull(RWC("faixaxml")), "", RWC("faixaxml"))
                    bxTXT2 = Trim(IIf(IsDBNull(RWC("fase")), "M", RWC("fase")))

                    '*se tem nomes diferentes de mono bi e tri troca x mono bi e tri
                    bxTXT2 = IIf(bxTXT2 = "M", "monofasico", (IIf(bxTXT2 = "B", "bifasico", "trifasico")))

                    ' astrCam names the printed field, such as t5kwhc in the energy section. A
                    ' null field counts as 0 both in the element and in the TOTAL.
                    bxValor = Val(IIf(IsDBNull(RWC(astrCam)), 0, RWC(astrCam)))

                    ' These sums cover every band and phase, whatever astrCam is.
                    btxValorReducao += Val(IIf(IsDBNull(RWC("totvalr")), 0, RWC("totvalr")))
                    btxValorAumento += Val(IIf(IsDBNull(RWC("totbxvalr")), 0, RWC("totbxvalr")))

                    ' The opening band tag comes before the M row and the closing tag after the T
                    ' row, so the B row sits between them without its own band tag.
                    If bxOrdem = 0 Then PrintLine(aintArq, white1 & white1 & white1 & "<" & bxTXT1 & ">")

                    PrintLine(aintArq, white1 & white1 & white1 & white1 & "<" & bxTXT2 & ">" & FormatNumber(bxValor, IIf(aintTip = 0, 0, (IIf(aintTip = 1, 3, 2)))) & "</" & bxTXT2 & ">")

                    If bxOrdem = 2 Then PrintLine(aintArq, white1 & white1 & white1 & "</" & bxTXT1 & ">")

                    btxValorSomaTotal = btxValorSomaTotal + bxValor

                Next
            End If

        End With

        If chk472.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            adblRed = 0
            adblAum = 0
        Else
            adblRed = btxValorReducao
            adblAum = btxValorAumento
        End If

        ' For example, with aintTip 1 and slice values 1.2 and 0.3, the TOTAL element holds 1.500,
        ' with separators from the current culture.
        PrintLine(aintArq, white1 & white1 & white1 & "<TOTAL>" & FormatNumber(btxValorSomaTotal, IIf(aintTip = 0, 0, (IIf(aintTip = 1, 3, 2)))) & "</TOTAL>")

    End Sub

    ''' <summary>
    ''' Writes a semicolon-separated version of the same totals. The file holds a company and month
    ''' header, one line per band and phase row, a sub-total after each band's T row, grand totals
    ''' and the revenue figures. chkOficioCircular120 decides whether residential kWh and value
    ''' columns appear in the energy and billing blocks.
    ''' </summary>
    Private Sub GerarCSV()

        Try

            Dim bxArq As String
            Dim strSql As String
            Dim strAux As String
            Dim strFaixa, strFaixaAnt As String 'Strings para quardar o valor da Faixa no DataTable para montar faixa
            Dim strFase As String 'String para quardar o valor da Fase no DataTable para montar a faixa
            Dim intTotResidencial As Integer 'Inteiro para guardar restotal
            Dim intTotBxRenda As Integer 'Inteiro para guardar totbxqtde
            Dim intT5 As Integer 'Inteiro para guardar t5qtde
            Dim intT6 As Integer 'Inteiro para guardar t6qtde
            Dim intT7 As Integer 'Inteiro para guardar t7qtde
            Dim intT8 As Integer 'Inteiro para guardar t8qtde
            Dim dblTotKWH_Residencial As Double 'Double para guardar reskwhc
            Dim dblTotKWH_BxRenda As Double 'Double para guardar totbxkhwc
            Dim dblT5_KWH As Double 'Double para guardar t5kwhc
            Dim dblT6_KWH As Double 'Double para guardar t6kwhc
            Dim dblT7_KWH As Double 'Double para guardar t7kwhc
            Dim dblT8_KWH As Double 'Double para guardar t8kwhc
            Dim dblTotValor_Residencial As Double 'Double para guardar resvalr
            Dim dblTotValor_BxRenda As Double 'Double para guardar totbxvalr
            Dim dblTotValor As Double 'Double para guardar totvalr
            Dim dblT5_Valor As Double 'Double para guardar t5valr
            Dim dblT6_Valor As Double 'Double para guardar t6valr
            Dim dblT7_Valor As Double 'Double para guardar t7valr
            Dim dblT8_Valor As Double 'Double para guardar t8valr
            Dim dblT5_BxValor As Double 'Double para guardar t5bxvalr
            Dim dblT6_BxValor As Double 'Double para guardar t6bxvalr
            Dim dblT7_BxValor As Double 'Double para guardar t7bxvalr
            Dim dblT8_BxValor As Double 'Double para guardar t8bxvalr
            Dim SefazArq As Short
            Dim ValorTotalRed, ValorTotalAum As Double

            'Total
            Dim TotUnidConsResidencial, TotUnidConsBxRenda, TotUnidConsT5, TotUnidConsT6, TotUnidConsT7, TotUnidConsT8 As Integer
            Dim dblTot_res_kwhc, dblTot_bxr_kwhc, dblT5_kwhc, dblT6_kwhc, dblT7_kwhc, dblT8_kwhc As Double
            Dim dblTot_resvalr, dblTot_bxrvalr, dblT5bxvalr, dblT6bxvalr, dblT7bxvalr, dblT8bxvalr As Double
            Dim dblTot_totvalr, dblT5valr, dblT6valr, dblT7valr, dblT8valr As Double

            'VALOR Sub Total
            Dim SubUnidConsResidencial, SubUnidConsBxRenda, SubUnidConsT5, SubUnidConsT6, SubUnidConsT7, SubUnidConsT8 As Integer
            Dim dblSub_res_kwhc, dblSub_bxr_kwhc, dblSubT5_kwhc, dblSubT6_kwhc, dblSubT7_kwhc, dblSubT8_kwhc As Double
            Dim dblSub_resvalr, dblSub_bxrvalr, dblSubT5bxvalr, dblSubT6bxvalr, dblSubT7bxvalr, dblSubT8bxvalr As Double

            Me.lblInfo.Text = "Gerando o arquivo CSV..."
            Me.lblInfo.Refresh()

            'Valores de Consumidores, Energia e Faturamento
            strSql = ""
            strSql = strSql & "SELECT ordimp1, ordimp2, faixa, fase, mesano, faixaxml, restotal, "
            strSql = strSql & "       totbxqtde, t5qtde  , t6qtde  , t7qtde  , t8qtde  , "
            strSql = strSql & "       totbxkhwc, t5kwhc  , t6kwhc  , t7kwhc  , t8kwhc  , reskwhc, "
            strSql = strSql & "       totbxvalr, t5bxvalr, t6bxvalr, t7bxvalr, t8bxvalr, "
            strSql = strSql & "       totvalr  , t5valr  , t6valr  , t7valr  , t8valr, resvalr   "
            strSql = strSql & "  FROM " & istrTabela & "_total "
            strSql = strSql & " WHERE `mesano` = '" & VB6.Format(Me.DTPMesAno.Value, "mm/yyyy") & "' "
            strSql = strSql & "ORDER BY ordimp2 ASC, ordimp1 ASC "

            objatualizacaobancodados.QUERY_NAME = strSql
            dt = repositorioatualizacaobancodados.Consultar(objatualizacaobancodados)

            If dt.Rows.Count > 0 Then

                SefazArq = FreeFile

                ' The file goes next to the XML name, with ".XML" replaced by ".CSV";
                ' NomeArquivoXML always ends the generated name with upper-case ".XML".
                bxArq = Me.txtDir.Text & IIf(Microsoft.VisualBasic.Right(Trim(Me.txtDir.Text), 1) <> "\", "\", "") & Replace(Me.txtArquivo.Text, ".XML", ".CSV")

                FileOpen(SefazArq, bxArq, OpenMode.Output)

                'Cabeçalho
                PrintLine(SefazArq, "CONCESSIONÁRIA: " & gstrEmpresa_Nome & ";")
                PrintLine(SefazArq, ";")

                ' Only the first row's mesano is printed; every row shares the month filter of the
                ' query.
                For Each rowMesAno As DataRow In dt.Rows
                    PrintLine(SefazArq, "MÊS/ANO:;" & IIf(IsDBNull(rowMesAno("mesano")), "", rowMesAno("mesano")) & ";")
                    Exit For
                Next

                ' The header line's empty cells differ by one to line up with the section widths:
                ' 6 unit columns, then 6 or 5 energy and billing columns.
                If chkOficioCircular120.CheckState = System.Windows.Forms.CheckState.Checked Then
                    PrintLine(SefazArq, ";;NÚMERO DE UNIDADES CONSUMIDORAS;;;;;;ENERGIA FATURADA (MWh);;;;;;FATURAMENTO REAL (R$);")
                Else
                    PrintLine(SefazArq, ";;NÚMERO DE UNIDADES CONSUMIDORAS;;;;;;ENERGIA FATURADA (MWh);;;;;FATURAMENTO REAL (R$);")
                End If

                strAux = ""
                strAux = strAux & "Faixa de Consumo (KWh);Tipo de Ligação;"
                strAux = strAux & "Residencial Total;Baixa Renda Total (T5+T6+T7+T8);Novos (T5);Bx Renda Indígena (T6);Bx Renda Quilombola (T7);Multi-Familiares (T8);"

                If chkOficioCircular120.CheckState = System.Windows.Forms.CheckState.Checked Then
                    strAux = strAux & "Residencial Total;Baixa Renda Total (T5+T6+T7+T8);Novos (T5);Bx Renda Indígena (T6);Bx Renda Quilombola (T7);Multi-Familiares (T8);"
                    strAux = strAux & "Residencial Total;Baixa Renda Total (T5+T6+T7+T8);Novos (T5);Bx Renda Indígena (T6);Bx Renda Quilombola (T7);Multi-Familiares (T8);"
                Else
                    strAux = strAux & "Baixa Renda Total (T5+T6+T7+T8);Novos (T5);Bx Renda Indígena (T6);Bx Renda Quilombola (T7);Multi-Familiares (T8);"
                    strAux = strAux & "Baixa Renda Total (T5+T6+T7+T8);Novos (T5);Bx Renda Indígena (T6);Bx Renda Quilombola (T7);Multi-Familiares (T8);"
                End If

                PrintLine(SefazArq, strAux)

                ' Tot* variables accumulate over the whole file. Sub* variables cover one band and
                ' are reset after each sub-total line.
                TotUnidConsResidencial = 0
                TotUnidConsT5 = 0
                TotUnidConsBxRenda = 0
                TotUnidConsT6 = 0
                TotUnidConsT7 = 0
                TotUnidConsT8 = 0
                SubUnidConsResidencial = 0
                SubUnidConsT5 = 0
                SubUnidConsBxRenda = 0
                SubUnidConsT6 = 0
                SubUnidConsT7 = 0
                SubUnidConsT8 = 0
                dblTot_res_kwhc = 0
                dblT5_kwhc = 0
                dblTot_bxr_kwhc = 0
                dblT6_kwhc = 0
                dblT7_kwhc = 0
                dblT8_kwhc = 0
                dblSub_res_kwhc = 0
                dblSubT5_kwhc = 0
                dblSub_bxr_kwhc = 0
                dblSubT6_kwhc = 0
                dblSubT7_kwhc = 0
                dblSubT8_kwhc = 0
                dblTot_resvalr = 0
                dblTot_bxrvalr = 0
                dblT5bxvalr = 0
                dblT6bxvalr = 0
                dblT7bxvalr = 0
                dblT8bxvalr = 0
                dblTot_totvalr = 0
                dblT5valr = 0
                dblT6valr = 0
                dblT7valr = 0
                dblT8valr = 0
                dblSub_resvalr = 0
                dblSub_bxrvalr = 0
                dblSubT5bxvalr = 0
                dblSubT6bxvalr = 0
                dblSubT7bxvalr = 0
                dblSubT8bxvalr = 0

                For Each RW As DataRow In dt.Rows

                    strFaixa = IIf(IsDBNull(RW("faixa")), "", RW("faixa"))
                    strFase = IIf(IsDBNull(RW("fase")), "M", RW("fase"))
                    intTotResidencial = IIf(IsDBNull(RW("restotal")), 0, RW("restotal"))
                    intTotBxRenda = IIf(IsDBNull(RW("totbxqtde")), 0, RW("totbxqtde"))
                    intT5 = IIf(IsDBNull(RW("t5qtde")), 0, RW("t5qtde"))
                    intT6 = IIf(IsDBNull(RW("t6qtde")), 0, RW("t6qtde"))
                    intT7 = IIf(IsDBNull(RW("t7qtde")), 0, RW("t7qtde"))
                    intT8 = IIf(IsDBNull(RW("t8qtde")), 0, RW("t8qtde"))

                    'Total de unidades
                    TotUnidConsResidencial = TotUnidConsResidencial + intTotResidencial
                    TotUnidConsBxRenda = TotUnidConsBxRenda + intTotBxRenda
                    TotUnidConsT5 = TotUnidConsT5 + intT5
                    TotUnidConsT6 = TotUnidConsT6 + intT6
                    TotUnidConsT7 = TotUnidConsT7 + intT7
                    TotUnidConsT8 = TotUnidConsT8 + intT8

                    'Valor Sub Total
                    SubUnidConsResidencial = SubUnidConsResidencial + intTotResidencial
                    SubUnidConsBxRenda = SubUnidConsBxRenda + intTotBxRenda
                    SubUnidConsT5 = SubUnidConsT5 + intT5
                    SubUnidConsT6 = SubUnidConsT6 + intT6
                    SubUnidConsT7 = SubUnidConsT7 + intT7
                    SubUnidConsT8 = SubUnidConsT8 + intT8

                    'Pega campos de KWH
                    dblTotKWH_BxRenda = Val(IIf(IsDBNull(RW("totbxkhwc")), 0, RW("totbxkhwc")))
                    dblT5_KWH = Val(IIf(IsDBNull(RW("t5kwhc")), 0, RW("t5kwhc")))
                    dblT6_KWH = Val(IIf(IsDBNull(RW("t6kwhc")), 0, RW("t6kwhc")))
                    dblT7_KWH = Val(IIf(IsDBNull(RW("t7kwhc")), 0, RW("t7kwhc")))
                    dblT8_KWH = Val(IIf(IsDBNull(RW("t8kwhc")), 0, RW("t8kwhc")))
                    dblTotKWH_Residencial = Val(IIf(IsDBNull(RW("reskwhc")), 0, RW("reskwhc")))

                    'Acumular KWH
                    dblTot_bxr_kwhc = dblTot_bxr_kwhc + dblTotKWH_BxRenda
                    dblT5_kwhc = dblT5_kwhc + dblT5_KWH
                    dblT6_kwhc = dblT6_kwhc + dblT6_KWH
                    dblT7_kwhc = dblT7_kwhc + dblT7_KWH
                    dblT8_kwhc = dblT8_kwhc + dblT8_KWH
                    dblTot_res_kwhc = dblTot_res_kwhc + dblTotKWH_Residencial

                    'Valor Sub Total KWH
                    dblSub_bxr_kwhc = dblSub_bxr_kwhc + dblTotKWH_BxRenda
                    dblSubT5_kwhc = dblSubT5_kwhc + dblT5_KWH
                    dblSubT6_kwhc = dblSubT6_kwhc + dblT6_KWH
                    dblSubT7_kwhc = dblSubT7_kwhc + dblT7_KWH
                    dblSubT8_kwhc = dblSubT8_kwhc + dblT8_KWH
                    dblSub_res_kwhc = dblSub_res_kwhc + dblTotKWH_Residencial

                    'Pega campos de valores
                    dblTotValor_BxRenda = Val(IIf(IsDBNull(RW("totbxvalr")), 0, RW("totbxvalr")))
                    dblT5_BxValor = Val(IIf(IsDBNull(RW("t5bxvalr")), 0, RW("t5bxvalr")))
                    dblT6_BxValor = Val(IIf(IsDBNull(RW("t6bxvalr")), 0, RW("t6bxvalr")))
                    dblT7_BxValor = Val(IIf(IsDBNull(RW("t7bxvalr")), 0, RW("t7bxvalr")))
                    dblT8_BxValor = Val(IIf(IsDBNull(RW("t8bxvalr")), 0, RW("t8bxvalr")))
                    dblTotValor = Val(IIf(IsDBNull(RW("totvalr")), 0, RW("totvalr")))
                    dblT5_Valor = Val(IIf(IsDBNull(RW("t5valr")), 0, RW("t5valr")))
                    dblT6_Valor = Val(IIf(IsDBNull(RW("t6valr")), 0, RW("t6valr")))
                    dblT7_Valor = Val(IIf(IsDBNull(RW("t7valr")), 0, RW("t7valr")))
                    dblT8_Valor = Val(IIf(IsDBNull(RW("t8valr")), 0, RW("t8valr")))
                    dblTotValor_Residencial = Val(IIf(IsDBNull(RW("resvalr")), 0, RW("resvalr")))

                    'Valor Total
                    dblTot_bxrvalr = dblTot_bxrvalr + dblTotValor_BxRenda
                    dblT5bxvalr = dblT5bxvalr + dblT5_BxValor
                    dblT6bxvalr = dblT6bxvalr + dblT6_BxValor
                    dblT7bxvalr = dblT7bxvalr + dblT7_BxValor
                    dblT8bxvalr = dblT8bxvalr + dblT8_BxValor
                    dblTot_resvalr = dblTot_resvalr + dblTotValor_Residencial
                    dblTot_totvalr = dblTot_totvalr + dblTotValor
                    dblT5valr = dblT5valr + dblT5_Valor
                    dblT6valr = dblT6valr + dblT6_Valor
                    dblT7valr = dblT7valr + dblT7_Valor
                    dblT8valr = dblT8valr + dblT8_Valor

                    'Valor Sub Total Valor
                    dblSub_resvalr = dblSub_resvalr + dblTotValor_Residencial
                    dblSub_bxrvalr = dblSub_bxrvalr + dblTotValor_BxRenda
                    dblSubT5bxvalr = dblSubT5bxvalr + dblT5_BxValor
                    dblSubT6bxvalr = dblSubT6bxvalr + dblT6_BxValor
                    dblSubT7bxvalr = dblSubT7bxvalr + dblT7_BxValor
                    dblSubT8bxvalr = dblSubT8bxvalr + dblT8_BxValor

                    strAux = ""

                    ' The band label is printed only on its first row; the B and T rows leave the
                    ' first cell empty. This works because the ORDER BY delivers rows band by
                    ' band.
                    If strFaixa <> strFaixaAnt Then
                        strAux = strAux & strFaixa & ";"
                        strFaixaAnt = strFaixa
                    Else
                        strAux = strAux & ";"
                    End If

                    ' Switch returns the label of the first true condition. A phase other than M,
                    ' B or T yields Nothing and an empty cell.
                    strAux = strAux & Interaction.Switch(strFase = "M", "Monfásico", _
                                             strFase = "B", "Bifásico", _
                                             strFase = "T", "Trifásico") & ";"
                    strAux = strAux & FormatNumber(intTotResidencial, 0) & ";"
                    strAux = strAux & FormatNumber(intTotBxRenda, 0) & ";"
                    strAux = strAux & FormatNumber(intT5, 0) & ";"
                    strAux = strAux & FormatNumber(intT6, 0) & ";"
                    strAux = strAux & FormatNumber(intT7, 0) & ";"
                    strAux = strAux & FormatNumber(intT8, 0) & ";"

                    ' Checked includes the residential kWh and value before the baixa renda
                    ' columns. Unchecked prints only the baixa renda total and T5–T8, matching the
                    ' header built above.
                    If chkOficioCircular120.CheckState = System.Windows.Forms.CheckState.Checked Then
                        strAux = strAux & FormatNumber(dblTotKWH_Residencial, 3) & ";"
                        strAux = strAux & FormatNumber(dblTotKWH_BxRenda, 3) & ";"
                        strAux = strAux & FormatNumber(dblT5_KWH, 3) & ";"
                        strAux = strAux & FormatNumber(dblT6_KWH, 3) & ";"
                        strAux = strAux & FormatNumber(dblT7_KWH, 3) & ";"
                        strAux = strAux & FormatNumber(dblT8_KWH, 3) & ";"
                        strAux = strAux & FormatNumber(dblTotValor_Residencial, 2) & ";"
                        strAux = strAux & FormatNumber(dblTotValor_BxRenda, 2) & ";"
                        strAux = strAux & FormatNumber(dblT5_BxValor, 2) & ";"
                        strAux = strAux & FormatNumber(dblT6_BxValor, 2) & ";"
                        strAux = strAux & FormatNumber(dblT7_BxValor, 2) & ";"
                        strAux = strAux & FormatNumber(dblT8_BxValor, 2) & ";"
                    Else
                        strAux = strAux & FormatNumber(dblTotKWH_BxRenda, 3) & ";"
                        strAux = strAux & FormatNumber(dblT5_KWH, 3) & ";"
                        strAux = strAux & FormatNumber(dblT6_KWH, 3) & ";"
                        strAux = strAux & FormatNumber(dblT7_KWH, 3) & ";"
                        strAux = strAux & FormatNumber(dblT8_KWH, 3) & ";"
                        strAux = strAux & FormatNumber(dblTotValor_BxRenda, 2) & ";"
                        strAux = strAux & FormatNumber(dblT5_BxValor, 2) & ";"
                        strAux = strAux & FormatNumber(dblT6_BxValor, 2) & ";"
                        strAux = strAux & FormatNumber(dblT7_BxValor, 2) & ";"
                        strAux = strAux & FormatNumber(dblT8_BxValor, 2) & ";"
                    End If

                    PrintLine(SefazArq, strAux)

                    ' The T row is the last of a band, so the sub-total line sums exactly that
                    ' band's three phases.
                    If strFase = "T" Then

                        strAux = ""
                        strAux = strAux & ";Sub-Total;"

                        strAux = strAux & FormatNumber(SubUnidConsResidencial, 0) & ";"
                        strAux = strAux & FormatNumber(SubUnidConsBxRenda, 0) & ";"
                        strAux = strAux & FormatNumber(SubUnidConsT5, 0) & ";"
                        strAux = strAux & FormatNumber(SubUnidConsT6, 0) & ";"
                        strAux = strAux & FormatNumber(SubUnidConsT7, 0) & ";"
                        strAux = strAux & FormatNumber(SubUnidConsT8, 0) & ";"

                        If chkOficioCircular120.CheckState = System.Windows.Forms.CheckState.Checked Then

                            strAux = strAux & FormatNumber(dblSub_res_kwhc, 3) & ";"
                            strAux = strAux & FormatNumber(dblSub_bxr_kwhc, 3) & ";"
                            strAux = strAux & FormatNumber(dblSubT5_kwhc, 3) & ";"
                            strAux = strAux & FormatNumber(dblSubT6_kwhc, 3) & ";"
                            strAux = strAux & FormatNumber(dblSubT7_kwhc, 3) & ";"
                            strAux = strAux & FormatNumber(dblSubT8_kwhc, 3) & ";"

                            strAux = strAux & FormatNumber(dblSub_resvalr, 2) & ";"
                            strAux = strAux & FormatNumber(dblSub_bxrvalr, 2) & ";"
                            strAux = strAux & FormatNumber(dblSubT5bxvalr, 2) & ";"
                            strAux = strAux & FormatNumber(dblSubT6bxvalr, 2) & ";"
                            strAux = strAux & FormatNumber(dblSubT7bxvalr, 2) & ";"
                            strAux = strAux & FormatNumber(dblSubT8bxvalr, 2) & ";"
                        Else
                            strAux = strAux & FormatNumber(dblSub_bxr_kwhc, 3) & ";"
                            strAux = strAux & FormatNumber(dblSubT5_kwhc, 3) & ";"
                            strAux = strAux & FormatNumber(dblSubT6_kwhc, 3) & ";"
                            strAux = strAux & FormatNumber(dblSubT7_kwhc, 3) & ";"
                            strAux = strAux & FormatNumber(dblSubT8_kwhc, 3) & ";"

                            strAux = strAux & FormatNumber(dblSub_bxrvalr, 2) & ";"
                            strAux = strAux & FormatNumber(dblSubT5bxvalr, 2) & ";"
                            strAux = strAux & FormatNumber(dblSubT6bxvalr, 2) & ";"
                            strAux = strAux & FormatNumber(dblSubT7bxvalr, 2) & ";"
                            strAux = strAux & FormatNumber(dblSubT8bxvalr, 2) & ";"
                        End If

                        PrintLine(SefazArq, strAux)

                        'Reinicia o Sub total
                        SubUnidConsResidencial = 0
                        SubUnidConsBxRenda = 0
                        SubUnidConsT5 = 0
                        SubUnidConsT6 = 0
                        SubUnidConsT7 = 0
                        SubUnidConsT8 = 0
                        dblSub_res_kwhc = 0
                        dblSub_bxr_kwhc = 0
                        dblSubT5_kwhc = 0
                        dblSubT6_kwhc = 0
                        dblSubT7_kwhc = 0
                        dblSubT8_kwhc = 0
                        dblSub_resvalr = 0
                        dblSub_bxrvalr = 0
                        dblSubT5bxvalr = 0
                        dblSubT6bxvalr = 0
                        dblSubT7bxvalr = 0
                        dblSubT8bxvalr = 0

                    End If

                Next

                'Linha em Branco
                PrintLine(SefazArq, ";")

                'Total
                strAux = ""
                ' The grand total line uses the same column layout as the detail lines, with two
                ' leading cells for band and phase.
                strAux = strAux & "Total;;"
                strAux = strAux & FormatNumber(TotUnidConsResidencial, 0) & ";" & FormatNumber(TotUnidConsBxRenda, 0) & ";" & FormatNumber(TotUnidConsT5, 0) & ";" & FormatNumber(TotUnidConsT6, 0) & ";" & FormatNumber(TotUnidConsT7, 0) & ";" & FormatNumber(TotUnidConsT8, 0) & ";"

                If chkOficioCircular120.CheckState = System.Windows.Forms.CheckState.Checked Then
                    strAux = strAux & FormatNumber(dblTot_res_kwhc, 3) & ";" & _
                     FormatNumber(dblTot_bxr_kwhc, 3) & ";" & _
                     FormatNumber(dblT5_kwhc, 3) & ";" & _
                     FormatNumber(dblT6_kwhc, 3) & ";" & _
                     FormatNumber(dblT7_kwhc, 3) & ";" & _
                     FormatNumber(dblT8_kwhc, 3) & ";"

                    strAux = strAux & _
                     FormatNumber(dblTot_resvalr, 2) & ";" & _
                     FormatNumber(dblTot_bxrvalr, 2) & ";" & _
                     FormatNumber(dblT5bxvalr, 2) & ";" & _
                     FormatNumber(dblT6bxvalr, 2) & ";" & _
                     FormatNumber(dblT7bxvalr, 2) & ";" & _
                     FormatNumber(dblT8bxvalr, 2) & ";"
                Else
                    strAux = strAux & _
                     FormatNumber(dblTot_bxr_kwhc, 3) & ";" & _
                     FormatNumber(dblT5_kwhc, 3) & ";" & _
                     FormatNumber(dblT6_kwhc, 3) & ";" & _
                     FormatNumber(dblT7_kwhc, 3) & ";" & _
                     FormatNumber(dblT8_kwhc, 3) & ";"

                    strAux = strAux & _
                     FormatNumber(dblTot_bxrvalr, 2) & ";" & _
                     FormatNumber(dblT5bxvalr, 2) & ";" & _
                     FormatNumber(dblT6bxvalr, 2) & ";" & _
                     FormatNumber(dblT7bxvalr, 2) & ";" & _
                     FormatNumber(dblT8bxvalr, 2) & ";"
                End If

                PrintLine(SefazArq, strAux)

                'Linha em Branco
                PrintLine(SefazArq, ";")

                ' The reduction is the month's sum of totvalr (flat-priced values) and the
                ' increase the sum of totbxvalr (tier-priced values). Both are 0 with chk472
                ' unchecked.
                If chk472.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    ValorTotalRed = 0
                    ValorTotalAum = 0
                Else
                    ValorTotalRed = dblTot_totvalr
                    ValorTotalAum = dblTot_bxrvalr
                    If VB6.Format(Me.DTPMesAno.Value, "mm/yyyy") = "03/2010" Then
                        ValorTotalRed = 4404.91
                    End If
                End If

                PrintLine(SefazArq, "Valor Mensal da Redução da Receita (R$);;;;;" & FormatNumber(ValorTotalRed, 2))
                PrintLine(SefazArq, "Valor Mensal do Aumento da Receita (R$);;;;;" & FormatNumber(ValorTotalAum, 2))
                PrintLine(SefazArq, ";")
                ' The difference is the reduction minus the increase, formatted with two decimals.
                PrintLine(SefazArq, "Valor Mensal da Diferença da Receita (R$);;;;;" & FormatNumber(ValorTotalRed - ValorTotalAum, 2))

                FileClose(SefazArq)

                lblInfo.Text = " Arquivo gerado com sucesso!"
                lblInfo.Refresh()

            Else
                'Nenhum dado encontrado no mes selecionado'
                Call MsgBox("Não existe dados para gerar o CSV do mês selecionando!", MsgBoxStyle.Information, "Mensagem do Sistema")
            End If

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarCSV" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub EmitirPlanilha()

        Try

            ' LImagem and the company fields are passed to sDadosEmpresa before the report is
            ' built; lPrint then reads LImagem for every row.
            Call sDadosEmpresa(LImagem, _
                                sNomeEmpresa, _
                                sEnderecoEmpresa, _
                                sCepEmpresa, _
                                sCidadeEmpresa, _
                                sUFempresa, _
                                sBairroEmpresa, _
                                sFoneEmpresa, _
                                sWebEmpresa, _
                                "", _
                                "")


            ' lPrint builds the report only for this exact name.
            Call lPrint("rptPlanilhabxrendaVI")

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EmitirPlanilha" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Charges a consumption tier by tier using tariff rows whose num starts with 01B10211, whose
    ''' description starts with 'Energia', whose value is non-zero, and which are effective on or
    ''' before the first day of the selected month; only the rows of the newest datanova are used.
    ''' Each row's limitkwh is a cumulative upper bound, and the tier width is the gap from the
    ''' previous row's limit. With limits 30, 100 and 220, a
    ''' consumption of 120 is charged as 30 at the first rate, 70 at the second and 20 at the third.
    ''' </summary>
    Private Function BaixaRenda(ByVal adblConsumo As Double, ByVal adteLeiAnter As Date, ByVal adteLeiAtual As Date) As Double
        Dim xNum As String
        Dim cdteLeiAnt As Date
        Dim lim_kwh, lim_kwh_a, valor_kwh, xVal, xValor, xconsumo, valor_kwh_total As Double
        Dim strSql As String
        Dim strDataNova As String

        Try

            ' The first day of the selected month; tariffs that take effect after it are excluded.
            ' The reading-date arguments are only passed on to TarifaProporcional.
            cdteLeiAnt = CDate(VB6.Format("01/" & VB6.Format(Me.DTPMesAno.Value, "mm/yyyy"), "yyyy-MM-dd"))

            xconsumo = adblConsumo
            lim_kwh_a = 0
            valor_kwh_total = 0

            strSql = ""

            strSql = strSql & "  SELECT * FROM `tarifa` "
            strSql = strSql & "   WHERE STR_TO_DATE(`datanova`, '%d/%m/%Y') <= '" & VB6.Format(cdteLeiAnt, "yyyy-MM-dd") & "' "
            strSql = strSql & "     AND LEFT(`num`, 8) = '01B10211' "
            strSql = strSql & "     AND LEFT(TRIM(`descri`), 7) = 'Energia' "
            strSql = strSql & "     AND `valor` <> 0 "
            strSql = strSql & "     AND (`datanova` IS NOT NULL OR `datanova` <> '') "
            ' Newest datanova first, then by num and ascending limit, so within one tariff set the
            ' tiers come from lowest to highest limit.
            strSql = strSql & "ORDER BY STR_TO_DATE(`datanova`, '%d/%m/%Y') DESC, `num` ASC, `limitkwh` ASC "

            objatualizacaobancodados.QUERY_NAME = strSql
            dt = repositorioatualizacaobancodados.Consultar(objatualizacaobancodados)

            If dt.Rows.Count > 0 Then
                For Each RO As DataRow In dt.Rows
                    ' The first row sets strDataNova, and the loop stops at the first row with a
                    ' different datanova, so only the newest tariff set is priced.
                    If Len(strDataNova) > 0 AndAlso strDataNova <> Trim(IIf(IsDBNull(RO("datanova")), "", RO("datanova"))) Then Exit For
                    strDataNova = Trim(IIf(IsDBNull(RO("datanova")), "", RO("datanova")))

                    lim_kwh = IIf(IsDBNull(RO("limitkwh")), 0, RO("limitkwh"))
                    xVal = lim_kwh - lim_kwh_a
                    xNum = Trim(IIf(IsDBNull(RO("num")), "", RO("num")))
                    ' The per-kWh rate is TarifaProporcional's value for this row's num divided by
                    ' 1000 and rounded to 5 decimals.
                    valor_kwh = Arredondar(TarifaProporcional(adteLeiAnter, adteLeiAtual, xNum, 3, "", 0) / 1000, 5)

                    ' The slice is the smaller of the remaining consumption and the tier width.
                    ' Each slice is rounded to cents before it is added, and once the consumption
                    ' is used up, later tiers add 0.
                    If xconsumo <= xVal Then
                        xValor = Arredondar(xconsumo * valor_kwh, 2)
                        xconsumo = 0
                    Else
                        xValor = Arredondar(xVal * valor_kwh, 2)
                        xconsumo = xconsumo - xVal
                    End If

                    valor_kwh_total = valor_kwh_total + xValor
                    lim_kwh_a = lim_kwh

                Next
            End If

            ' With no matching tariff rows the result is 0. After an error the message is shown
            ' and the function returns its default value.
            BaixaRenda = valor_kwh_total

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BaixaRenda" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Flat-rate charge. chk472 chooses which tariff prefix is read. The first row in the ORDER BY,
    ''' the newest tariff, gives the rate.
    ''' </summary>
    Private Function Residencial(ByVal adblConsumo As Double, ByVal adteLeiAnter As Date, ByVal adteLeiAtual As Date) As Double
        Dim xNum As String
        Dim cdteLeiAnt As Date
        Dim valor_kwh As Double
        Dim strSql As String

        Try
            ' The first day of the selected month limits which tariff rows are considered.
            cdteLeiAnt = CDate(VB6.Format("01/" & VB6.Format(Me.DTPMesAno.Value, "mm/yyyy"), "yyyy-MM-dd"))

            If chk472.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                xNum = "01B10114"
            Else
                xNum = "01B10111"
            End If

            valor_kwh = 0
            strSql = ""

            strSql = strSql & "  SELECT * FROM `tarifa` "
            strSql = strSql & "   WHERE STR_TO_DATE(`datanova`, '%d/%m/%Y') <= '" & VB6.Format(cdteLeiAnt, "yyyy-MM-dd") & "' "
            strSql = strSql & "     AND LEFT(`num`, 8) = '" & xNum & "' "
            strSql = strSql & "     AND LEFT(TRIM(`descri`), 7) = 'Energia' "
            strSql = strSql & "     AND `valor` <> 0 "
            strSql = strSql & "     AND (`datanova` IS NOT NULL OR `datanova` <> '') "
            strSql = strSql & "ORDER BY STR_TO_DATE(datanova,'%d/%m/%Y') DESC, `num` ASC"

            objatualizacaobancodados.QUERY_NAME = strSql
            dt = repositorioatualizacaobancodados.Consultar(objatualizacaobancodados)

            If dt.Rows.Count > 0 Then
                For Each RO As DataRow In dt.Rows
                    ' Only the first row, the newest tariff, is used. Its rate is
                    ' TarifaProporcional's value divided by 1000 and rounded to 5 decimals, then
                    ' multiplied by the consumption without further rounding: 150 kWh at 0.61234
                    ' gives 91.851.
                    xNum = Trim(IIf(IsDBNull(RO("num")), "", RO("num")))
                    valor_kwh = Arredondar(TarifaProporcional(adteLeiAnter, adteLeiAtual, xNum, 3, "", 0) / 1000, 5)
                    valor_kwh = adblConsumo * valor_kwh
                    Exit For
                Next
            End If

            ' With no matching tariff rows the charge is 0.
            Residencial = valor_kwh

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Residencial" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the file name from company code, abbreviation, month, year and two-digit version,
    ''' and resets txtDir to istrCaminho. Any hand edit of txtArquivo is overwritten. For example,
    ''' month 3 with version 1 yields a name ending in _89_03 followed by the year and _V01.XML.
    ''' </summary>
    Private Sub NomeArquivoXML()

        Try
            'Montar nome do arquivo
            istrArquivo = "APLDMR" & gstrEmpresa_CodRes89 & "_" & gstrEmpresa_Sigla & "_89_"
            ' Setting Text while txtDir lacks focus fires TextChanged, which stores the same value
            ' back in istrCaminho.
            txtDir.Text = istrCaminho
            txtArquivo.Text = istrArquivo & VB6.Format(Month(Me.DTPMesAno.Value), "00") & Year(Me.DTPMesAno.Value) & "_V" & VB6.Format(txtVersao.Text, "00") & ".XML"
        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: NomeArquivoXML" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Drops both scratch tables; Load creates them again the next time the form opens.
    ''' </summary>
    Private Sub frmEmissaoBaixaRendaVI_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Try

            Dim str As String
            'Deleta tabelas
            str = "DROP TABLE IF EXISTS " & istrTabela
            objexecatualizacaobancodados.QUERY_NAME = str
            repositorioatualizacaobancodados.Execute(objexecatualizacaobancodados)

            str = "DROP TABLE IF EXISTS " & istrTabela & "_total "
            objexecatualizacaobancodados.QUERY_NAME = str
            repositorioatualizacaobancodados.Execute(objexecatualizacaobancodados)

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEmissaoBaixaRendaVI_FormClosed" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables all inputs and buttons together, so no setting or command can change
    ''' while processing, a file write or printing runs.
    ''' </summary>
    Private Sub LigDes(ByRef aModo As Boolean)

        Try
            lblMesAno.Enabled = aModo
            DTPMesAno.Enabled = aModo
            lblVersao.Enabled = aModo
            lblArquivo.Enabled = aModo
            txtDir.Enabled = aModo
            lblCaminho.Enabled = aModo
            txtArquivo.Enabled = aModo
            chk472.Enabled = aModo
            chkCSV.Enabled = aModo
            chkNovoNis.Enabled = aModo
            chkOficioCircular120.Enabled = aModo
            txtVersao.Enabled = aModo
            lblVersao.Enabled = aModo
            cmdSalvarArq.Enabled = aModo
            cmdGerar.Enabled = aModo
            cmdFechar.Enabled = aModo
            cmdImprimir.Enabled = aModo
            cmdProcessar.Enabled = aModo

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the two scratch tables when missing. Every column is varchar, so numbers are stored
    ''' as text: inserts quote or format them, and readers convert them back with CInt, Val or an
    ''' implicit conversion. The totals table lists its columns in a different order from the
    ''' inserts, which does not matter because each insert names its columns with SET.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliares()

        Try

            Dim strSql As String

            'Apaga e cria tabelas auxiliares
            strSql = ""
            strSql = strSql & "CREATE TABLE IF NOT EXISTS " & istrTabela & " ( "
            strSql = strSql & "`fase`       varchar(10), "
            strSql = strSql & "`kwhc`       varchar(20), "
            strSql = strSql & "`t5_kwhc`    varchar(20), "
            strSql = strSql & "`t6_kwhc`    varchar(20), "
            strSql = strSql & "`t7_kwhc`    varchar(20), "
            strSql = strSql & "`t8_kwhc`    varchar(20), "
            strSql = strSql & "`res_valor`  varchar(20), "
            strSql = strSql & "`t5_valor`   varchar(20), "
            strSql = strSql & "`t5_bxvalor` varchar(20), "
            strSql = strSql & "`t6_bxvalor` varchar(20), "
            strSql = strSql & "`t7_bxvalor` varchar(20), "
            strSql = strSql & "`t6_valor`   varchar(20), "
            strSql = strSql & "`t7_valor`   varchar(20), "
            strSql = strSql & "`t8_bxvalor` varchar(20), "
            strSql = strSql & "`t8_valor`   varchar(20)  "
            strSql = strSql & ") "

            objexecatualizacaobancodados.QUERY_NAME = strSql
            repositorioatualizacaobancodados.Execute(objexecatualizacaobancodados)

            strSql = ""
            strSql = strSql & "CREATE TABLE IF NOT EXISTS " & istrTabela & "_total ("
            strSql = strSql & "`ordimp1`  varchar(20), "
            strSql = strSql & "`ordimp2`  varchar(20), "
            strSql = strSql & "`faixa`    varchar(20), "
            strSql = strSql & "`fase`     varchar(20), "
            strSql = strSql & "`restotal` varchar(20),"
            strSql = strSql & "`t5qtde`   varchar(20), "
            strSql = strSql & "`totbxqtde` varchar(20), "
            strSql = strSql & "`t6qtde`   varchar(20), "
            strSql = strSql & "`t7qtde`   varchar(20), "
            strSql = strSql & "`t8qtde`   varchar(20), "
            strSql = strSql & "`reskwhc`  varchar(20), "
            strSql = strSql & "`t5kwhc`   varchar(20), "
            strSql = strSql & "`totbxkhwc` varchar(20), "
            strSql = strSql & "`t6kwhc`   varchar(20), "
            strSql = strSql & "`t7kwhc`   varchar(20), "
            strSql = strSql & "`t8kwhc`   varchar(20), "
            strSql = strSql & "`resvalr`  varchar(20), "
            strSql = strSql & "`t5valr`   varchar(20), "
            strSql = strSql & "`t5bxvalr` varchar(20), "
            strSql = strSql & "`totbxvalr` varchar(20), "
            strSql = strSql & "`t6bxvalr` varchar(20), "
            strSql = strSql & "`t7bxvalr` varchar(20), "
            strSql = strSql & "`totvalr`  varchar(20), "
            strSql = strSql & "`t6valr`   varchar(20), "
            strSql = strSql & "`t7valr`   varchar(20), "
            strSql = strSql & "`t8bxvalr` varchar(20), "
            strSql = strSql & "`t8valr`   varchar(20), "
            strSql = strSql & "`mesano`   varchar(20), "
            strSql = strSql & "`faixaxml` varchar(50))"

            objexecatualizacaobancodados.QUERY_NAME = strSql
            repositorioatualizacaobancodados.Execute(objexecatualizacaobancodados)

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliares" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only the name rptPlanilhabxrendaVI is handled; any other name creates an empty document and
    ''' does nothing more. The report data is every row of the totals table plus the company image,
    ''' in a table named REL_PLANILHA_BXRENDA_TOTAL that is handed to the report as its data source.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        Try

            rpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument

            If vNomeRPT = "rptPlanilhabxrendaVI" Then

                Dim dtRelatorio As DataTable
                Dim dtConsulta As DataTable
                Dim dsRelatorio As DataSet
                Dim strSql As String

                dtRelatorio = New DataTable
                ' Rows.Add below fills these columns by position, so its argument list must keep
                ' exactly this column order.
                dtRelatorio.Columns.Add("ordimp1", GetType(String))
                dtRelatorio.Columns.Add("ordimp2", GetType(String))
                dtRelatorio.Columns.Add("faixa", GetType(String))
                dtRelatorio.Columns.Add("fase", GetType(String))
                dtRelatorio.Columns.Add("restotal", GetType(String))
                dtRelatorio.Columns.Add("t5qtde", GetType(String))
                dtRelatorio.Columns.Add("totbxqtde", GetType(String))
                dtRelatorio.Columns.Add("t6qtde", GetType(String))
                dtRelatorio.Columns.Add("t7qtde", GetType(String))
                dtRelatorio.Columns.Add("t8qtde", GetType(String))
                dtRelatorio.Columns.Add("reskwhc", GetType(String))
                dtRelatorio.Columns.Add("t5kwhc", GetType(String))
                dtRelatorio.Columns.Add("totbxkhwc", GetType(String))
                dtRelatorio.Columns.Add("t6kwhc", GetType(String))
                dtRelatorio.Columns.Add("t7kwhc", GetType(String))
                dtRelatorio.Columns.Add("t8kwhc", GetType(String))
                dtRelatorio.Columns.Add("resvalr", GetType(String))
                dtRelatorio.Columns.Add("t5valr", GetType(String))
                dtRelatorio.Columns.Add("t5bxvalr", GetType(String))
                dtRelatorio.Columns.Add("totbxvalr", GetType(String))
                dtRelatorio.Columns.Add("t6bxvalr", GetType(String))
                dtRelatorio.Columns.Add("t7bxvalr", GetType(String))
                dtRelatorio.Columns.Add("totvalr", GetType(String))
                dtRelatorio.Columns.Add("t6valr", GetType(String))
                dtRelatorio.Columns.Add("t7valr", GetType(String))
                dtRelatorio.Columns.Add("t8bxvalr", GetType(String))
                dtRelatorio.Columns.Add("t8valr", GetType(String))
                dtRelatorio.Columns.Add("mesano", GetType(String))
                dtRelatorio.Columns.Add("faixaxml", GetType(String))
                dtRelatorio.Columns.Add("IMAGEM", GetType(Byte()))

                dsRelatorio = New DataSet

                'Pega os dados da tabela total
                strSql = ""
                ' There is no month filter: the table holds only what the last Processar run
                ' wrote, because Processar empties it first.
                strSql = "SELECT * FROM AUX_PLANILHA_BXRENDA_TOTAL "

                objatualizacaobancodados.QUERY_NAME = strSql
                dtConsulta = repositorioatualizacaobancodados.Consultar(objatualizacaobancodados)

                If dtConsulta.Rows.Count > 0 Then
                    For Each rowRel As DataRow In dtConsulta.Rows
                        dtRelatorio.Rows.Add(rowRel("ordimp1"), rowRel("ordimp2"), rowRel("faixa"), rowRel("fase"), rowRel("restotal"), rowRel("t5qtde"), rowRel("totbxqtde"), rowRel("t6qtde"), rowRel("t7qtde"), rowRel("t8qtde"), rowRel("reskwhc"), rowRel("t5kwhc"), rowRel("totbxkhwc"), rowRel("t6kwhc"), rowRel("t7kwhc"), rowRel("t8kwhc"), rowRel("resvalr"), rowRel("t5valr"), rowRel("t5bxvalr"), rowRel("totbxvalr"), rowRel("t6bxvalr"), rowRel("t7bxvalr"), rowRel("totvalr"), rowRel("t6valr"), rowRel("t7valr"), rowRel("t8bxvalr"), rowRel("t8valr"), rowRel("mesano"), rowRel("faixaxml"), LImagem)
                    Next
                End If

                dsRelatorio.Tables.Add(dtRelatorio)

                dsRelatorio.Tables(0).TableName = "REL_PLANILHA_BXRENDA_TOTAL"

                ' Empty totals show a message and leave without opening the viewer.
                If dsRelatorio.Tables(0).Rows.Count = 0 Then

                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                rpt = New rptPlanilhabxrendaVI
                rpt.SetDataSource(dsRelatorio)

                ' The report goes to the shared viewer form, which is shown modally at 100 percent
                ' zoom, so this method returns only after the viewer closes.
                frmViewRelatorios.rpt = rpt

                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Planilha Baixa Renda"
                frmViewRelatorios.ShowDialog()

            End If
        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lprint" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
