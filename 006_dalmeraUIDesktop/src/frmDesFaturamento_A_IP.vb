' Reverses the billing of one invoice. The operator looks an invoice up by number for the
' configured billing month. If it is unpaid and belongs to that month, its row moves from the nf
' table back into nftransicao, it is removed from the website database, and the bank is asked to
' cancel any pending boleto or Pix charge. cmdBuscaIndi_Click must run first: it fills the text
' boxes and the ldblValorLiquidoNf and lstrUfNf fields that cmdProcessar_Click later reads, and it
' is the only place that enables cmdProcessar. SQL text travels through the QUERY_NAME property of
' shared entity objects, with one entity and repository pair for reads and another for writes.
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.Util
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data
Imports System.Data.OleDb

Public Class frmDesFaturamento_A_IP

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Net value and state code of the invoice last found by cmdBuscaIndi_Click. They are reset on
    ''' every lookup and copied into the entidadeNf handed to the bank cancellation calls.
    ''' </summary>
    Private ldblValorLiquidoNf As Double = 0
    Private lstrUfNf As String = String.Empty

    ''' <summary>
    ''' dt is overwritten by the lookup query and by both existence checks, so it only holds the
    ''' last result read.
    ''' </summary>
    Private dt As DataTable
    Private dt2 As DataTable
    Private dt3 As DataTable
    Private dt4 As DataTable

    ''' <summary>
    ''' Read pair: QUERY_NAME is set to a SELECT before each Consultar call, which returns a
    ''' DataTable.
    ''' </summary>
    Private objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' Write pair, used only by TransfereFatura for the DELETE, INSERT and UPDATE statements run
    ''' through Execute.
    ''' </summary>
    Private objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the reversal for the invoice shown on screen, then tries to cancel the bank charges
    ''' recorded for it in the Pix table. Bank cancellation happens only after TransfereFatura
    ''' returns True, so a refused or empty transfer leaves the charges untouched.
    ''' </summary>
    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click

        Dim strTypeScope As String = String.Empty
        Dim dblNumNf As Double
        Dim lngMesAno As Long
        Dim lblnFaturou As Boolean

        Dim objNf As entidadeNf = Nothing
        Dim objNfPix As entidadeNfPix = Nothing
        Dim repositorioNfPix As repositorioNfPix = Nothing

        Try

            objNf = New entidadeNf
            objNfPix = New entidadeNfPix
            repositorioNfPix = New repositorioNfPix

            ' txtMesAno holds "MM/yyyy". Right gives the year and Left the month, and + between
            ' two Strings concatenates before the implicit conversion, so "03/2024" becomes "2024"
            ' & "03" = 202403.
            lngMesAno = Microsoft.VisualBasic.Right(txtMesAno.Text, 4) + Microsoft.VisualBasic.Left(txtMesAno.Text, 2)

            ' A row in relatorio_oficializado for this year-month blocks the reversal, whatever
            ' invoice number is entered.
            If VerificaExisteRegistro("relatorio_oficializado", "anomes = " & lngMesAno & "") Then
                MsgBox("Essa(s) fatura(s) não podem mais voltar da arrecadação " _
                       & "pois os relatórios foram oficializados. Por favor, solicite " _
                       & "liberação pela diretoria.", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
            Else

                If IsNumeric(txtNumNf.Text) = True Then
                    dblNumNf = txtNumNf.Text
                    lngMesAno = Microsoft.VisualBasic.Right(txtMesAno.Text, 4) + Microsoft.VisualBasic.Left(txtMesAno.Text, 2)

                    ' False comes back both when the move is refused and when no active nf row
                    ' exists. Only the refusals show a message, so a silent exit here means
                    ' nothing was found to move.
                    lblnFaturou = TransfereFatura(dblNumNf, lngMesAno)
                    If Not lblnFaturou Then
                        Exit Sub
                    End If

                    ' VALORLIQ and UF come from the last lookup, not from the database now. They
                    ' match the row just moved only if cmdBuscaIndi_Click ran for the same number.
                    objNf.NUMNF = dblNumNf
                    objNf.VALORLIQ = ldblValorLiquidoNf
                    objNf.ZONA = txtZona.Text
                    objNf.LIVRO = txtLivro.Text
                    objNf.CONTA = txtConta.Text
                    objNf.MESANO = Convert.ToString(txtMesAno.Text)
                    objNf.UF = lstrUfNf

                    objNfPix.NUMNF = Convert.ToDouble(txtNumNf.Text)
                    objNfPix.MESANO = Convert.ToString(txtMesAno.Text)
                    ' txtTa holds the two characters taken from the ta column, and dropping the
                    ' last one leaves the group letter, e.g. "B1" gives "B". An empty txtTa makes
                    ' Substring throw, which lands in the Catch below.
                    objNfPix.GRUPO = Convert.ToString(txtTa.Text.Substring(0, txtTa.Text.Length - 1))

                    ' Each matching row is one registered charge, so the loop may cancel several.
                    ' Bank names other than the three cases are skipped.
                    Dim listNfPix = repositorioNfPix.Select(objNfPix)
                    If listNfPix.Count <> 0 Then

                        For Each nfPix As entidadeNfPix In listNfPix
                            Select Case nfPix.BANIDENT

                                Case "SICOOB"

                                    ' For this bank, the scope setting chooses between the boleto
                                    ' and the Pix cancellation; any other value cancels nothing.
                                    strTypeScope = GetConfig("TYPE.SCOPE.SICOOB", Nothing, Nothing, "")
                                    If strTypeScope = "boletoHibrido" Then
                                        BaixaBoletoHibrido(nfPix, objNf, strTypeScope)
                                    ElseIf strTypeScope = "pix" Then
                                        BaixaPix(nfPix, objNf, strTypeScope)
                                    End If

                                Case "BANCO DO BRASIL"
                                    BaixaBoletoHibrido(nfPix, objNf, String.Empty)

                                Case "CAIXA ECONOMICA"
                                    BaixaBoletoHibrido(nfPix, objNf, String.Empty)

                            End Select
                        Next
                    End If

                    ' lblnFaturou is always True here because the False case exited earlier. The
                    ' message is shown even when a bank cancellation did not succeed.
                    If lblnFaturou = True Then
                        MsgBox("Fatura " & txtNumNf.Text & " do mês e ano " _
                               & txtMesAno.Text & " transferida para faturamento com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    End If

                Else
                    MsgBox("Por favor, informar um númeração de fatura válida!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    txtNumNf.Focus()
                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click" & "", "Aviso de Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the billing month from configuration; an empty or "-1" value shows a warning and
    ''' closes the form. The process button starts disabled until a lookup approves an invoice.
    ''' </summary>
    Private Sub frmDesFaturamento_A_IP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Dim lstrMesAnoFaturamento = Trim(GetConfig("mes.ano.faturamento", Nothing, Nothing, ""))
            If lstrMesAnoFaturamento = "" Or lstrMesAnoFaturamento = "-1" Then
                MsgBox("Não foi definido o mês e ano de faturamento!", MsgBoxStyle.Information, "Mensagem do Sistema")
                Me.Close()
            End If
            txtMesAno.Text = lstrMesAnoFaturamento

            cmdProcessar.Enabled = False

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmDesFaturamento_A_IP_Load" & "", "Aviso de Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the invoice by number within the configured month, fills the display boxes and
    ''' decides whether processing may be enabled. Fields and boxes are cleared first so values from
    ''' an earlier lookup cannot carry into the next process run.
    ''' </summary>
    Private Sub cmdBuscaIndi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscaIndi.Click

        Try

            ldblValorLiquidoNf = 0
            lstrUfNf = String.Empty

            txtZona.Text = ""
            txtLivro.Text = ""
            txtConta.Text = ""
            txtNome.Text = ""
            txtTa.Text = ""

            ' A non-numeric number does nothing beyond the clearing above.
            If (IsNumeric(txtNumNf.Text)) Then

                Dim lngNumNf As Double = txtNumNf.Text
                ' Same conversion as in cmdProcessar_Click: "03/2024" gives 202403, which is
                ' compared with mesano_ref.
                Dim inMesAno As Integer = Microsoft.VisualBasic.Right(txtMesAno.Text, 4) + Microsoft.VisualBasic.Left(txtMesAno.Text, 2)

                Dim intUnidId As Integer = 0
                Dim strTa As String = ""
                Dim strGr As String = ""
                Dim strZo As String = ""
                Dim strLi As String = ""
                Dim strCo As String = ""
                Dim strNome As String = ""
                Dim dtDataPag As Date = CDate("01/01/1951")
                Dim strDataPag As String
                Dim strAnoMesFat As String
                Dim strAnoMesRef As String
                Dim strTa_Livro_Conta As String
                Dim strEnderImov As String
                Dim strLogra As String
                Dim strNumero As String
                Dim strBairro As String
                Dim strMunicipio As String
                Dim strMensagemUso As String

                Dim strSql As String = ""
                strSql = strSql & "SELECT `nf`.`unid_id`, " & vbCrLf
                strSql = strSql & "       `nf`.`ta`, " & vbCrLf
                strSql = strSql & "       `nf`.`grupo`, " & vbCrLf
                strSql = strSql & "       `nf`.`zona`, " & vbCrLf
                strSql = strSql & "       `nf`.`livro`, " & vbCrLf
                strSql = strSql & "       `nf`.`conta`, " & vbCrLf
                strSql = strSql & "       `nf`.`datapag`, " & vbCrLf
                strSql = strSql & "       `nf`.`flgst`, " & vbCrLf
                strSql = strSql & "       `nf`.`mesano_ref`, " & vbCrLf
                strSql = strSql & "       `nf`.`anomes_fat`, " & vbCrLf
                strSql = strSql & "       `nf`.`mesano`, " & vbCrLf
                strSql = strSql & "       `nf`.`valorliq`, " & vbCrLf
                strSql = strSql & "       `nf`.`uf`, " & vbCrLf
                strSql = strSql & "       `nf`.`numnf` " & vbCrLf
                strSql = strSql & "  FROM `nf` " & vbCrLf
                strSql = strSql & " WHERE `nf`.`mesano_ref` = " & inMesAno & vbCrLf
                strSql = strSql & "   AND `nf`.`numnf`      = " & lngNumNf
                ' LIMIT 0, 1 keeps at most one row, so the loop below runs at most once.
                strSql = strSql & " LIMIT 0, 1"
                objAtualizaBancoDados.QUERY_NAME = strSql

                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then
                    For Each dr As DataRow In dt.Rows
                        intUnidId = IIf(IsDBNull(dr("unid_id")) = True, 0, dr("unid_id"))
                        ' Characters 3 and 4 of the trimmed ta value are kept, e.g. "01B1" (also
                        ' the default for a null) gives "B1".
                        strTa = Microsoft.VisualBasic.Mid(Microsoft.VisualBasic.Trim(IIf(IsDBNull(dr("ta")) = True, "01B1", dr("ta"))), 3, 2)
                        strGr = Microsoft.VisualBasic.Trim(IIf(IsDBNull(dr("grupo")) = True, "B", dr("grupo")))
                        ' Zona, livro and conta are zero-padded to 3, 2 and 6 digits, e.g. a zona
                        ' of 7 shows as "007".
                        strZo = VB6.Format(Microsoft.VisualBasic.Trim(IIf(IsDBNull(dr("zona")) = True, "0", dr("zona"))), "000")
                        strLi = VB6.Format(Microsoft.VisualBasic.Trim(IIf(IsDBNull(dr("livro")) = True, "0", dr("livro"))), "00")
                        strCo = VB6.Format(Microsoft.VisualBasic.Trim(IIf(IsDBNull(dr("conta")) = True, "0", dr("conta"))), "000000")
                        strDataPag = VB6.Format(Microsoft.VisualBasic.Trim(IIf(IsDBNull(dr("datapag")) = True, "0000-00-00", dr("datapag"))), "0000-00-00")
                        strAnoMesFat = VB6.Format(Microsoft.VisualBasic.Trim(IIf(IsDBNull(dr("anomes_fat")) = True, "0", dr("anomes_fat"))), "000000")
                        strAnoMesRef = VB6.Format(Microsoft.VisualBasic.Trim(IIf(IsDBNull(dr("mesano_ref")) = True, "0", dr("mesano_ref"))), "000000")
                        ldblValorLiquidoNf = IIf(IsDBNull(dr("valorliq")) = True, 0, dr("valorliq"))
                        lstrUfNf = Microsoft.VisualBasic.Trim(IIf(IsDBNull(dr("uf")) = True, "", dr("uf")))
                    Next

                End If

                ' strGr stays empty only when no row was found, because a null grupo defaults to
                ' "B"; in that case the name lookup is skipped.
                If Len(Trim(strGr)) > 0 Then

                    strSql = ""
                    strSql = strSql & "SELECT `nome` "
                    strSql = strSql & "  FROM uc_faturamento "
                    strSql = strSql & " WHERE `id` = " & intUnidId
                    objAtualizaBancoDados.QUERY_NAME = strSql

                    dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                    If dt2.Rows.Count > 0 Then
                        For Each dr As DataRow In dt2.Rows
                            strNome = IIf(IsDBNull(dr("nome")) = True, "", dr("nome"))
                        Next
                    Else
                        strNome = ""
                    End If

                Else

                    strNome = ""

                End If

                ' Checked after the name query. A missing row and a row with a null or zero
                ' unid_id both count as absent, and exiting here keeps the still-unassigned date
                ' and month strings from being read.
                If intUnidId = 0 Then
                    MsgBox("Esta fatura não existe na arrecadação!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    Exit Sub
                End If

                txtZona.Text = strZo
                txtLivro.Text = strLi
                txtConta.Text = strCo
                txtNome.Text = strNome
                txtTa.Text = strTa
                ' anomes_fat is padded to yyyyMM, so 202402 is shown as "02/2024".
                txtMesAnoCivil.Text = Mid(strAnoMesFat, 5, 2) & "/" & Mid(strAnoMesFat, 1, 4)

                Dim strMesAnoFaturamento As String = CStr(inMesAno)

                ' Processing is allowed only for an unpaid invoice whose mesano_ref equals the
                ' configured month, e.g. strAnoMesRef "202403" against inMesAno 202403. A paid
                ' invoice or one from another month disables the button.
                If strDataPag <> "0000-00-00" Then
                    MsgBox("Esta Fatura já foi paga, não pode ser faturada!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    cmdProcessar.Enabled = False
                ElseIf strAnoMesRef = strMesAnoFaturamento Then
                    cmdProcessar.Enabled = True
                Else
                    MsgBox("MES/ANO Faturamento já encerrado!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    cmdProcessar.Enabled = False
                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscaIndi_Click" & "", "Aviso de Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Moves one invoice from nf to nftransicao and removes it from the website database, returning
    ''' True only when the statements were issued. Groups A and B first check the NF3e temp table,
    ''' so an invoice already sent there must be cancelled before it can be reversed.
    ''' </summary>
    Private Function TransfereFatura(ByVal adblNumNf As Double, ByVal alngMesAno As Long) As Boolean

        ' Evaluated before the Try, so an empty txtTa throws straight to the caller's handler.
        Dim strga As String = Convert.ToString(txtTa.Text.Substring(0, txtTa.Text.Length - 1))

        Dim lblnRetorno As Boolean = False
        Dim lstrSql As String

        Try

            If strga = "A" Or strga = "B" Then

                ' The table name is built from the group, giving temp_fatura_nf3e_A or
                ' temp_fatura_nf3e_B.
                Dim strTempNf3e = "temp_fatura_nf3e_" & strga
                Dim lblnFaturaNf3e = VerExisteFaturaNF3e(strTempNf3e, adblNumNf, alngMesAno)
                If lblnFaturaNf3e Then
                    MsgBox("Existe fatura NF3e gerada, é necessário realizar o cancelamento!", _
                           MsgBoxStyle.Information, "Mensagem do Sistema")
                    Return lblnRetorno
                End If

            End If

            Dim lblnExisteFatura As Boolean

            ' Both branches need an active nf row; the nftransicao check only decides whether an
            ' older copy is removed first.
            lblnExisteFatura = VerExisteFatura("nftransicao", adblNumNf, alngMesAno)
            If lblnExisteFatura Then

                lblnExisteFatura = VerExisteFatura("nf", adblNumNf, alngMesAno)
                If lblnExisteFatura Then

                    ' The old copy is deleted before the INSERT so nftransicao does not end up
                    ' with two rows for the same number and month.
                    lstrSql = "DELETE FROM nftransicao WHERE mesano_ref = " & alngMesAno & " AND numnf = " & adblNumNf
                    objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    ' The copy must run before the nf row is deleted, otherwise the data would be
                    ' gone. The INSERT uses SELECT * without a column list, so it only works while
                    ' both tables have matching columns in the same order; the copied row is then
                    ' flagged site = 0.
                    lstrSql = "INSERT INTO nftransicao (SELECT * FROM nf WHERE mesano_ref = " & alngMesAno & " AND numnf = " & adblNumNf & ")"
                    objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    lstrSql = "UPDATE nftransicao SET site = 0 where mesano_ref = " & alngMesAno & " AND numnf = " & adblNumNf & ""
                    objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    lstrSql = "DELETE FROM nf WHERE mesano_ref = " & alngMesAno & " AND numnf = " & adblNumNf
                    objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    ' The website copy is removed last, after the local move.
                    lstrSql = SqlApagaFaturaSite(adblNumNf, alngMesAno)
                    objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    lblnRetorno = True

                End If

            Else

                lblnExisteFatura = VerExisteFatura("nf", adblNumNf, alngMesAno)
                If lblnExisteFatura Then

                    lstrSql = "INSERT INTO nftransicao (SELECT * FROM nf WHERE mesano_ref = " & alngMesAno & " AND numnf = " & adblNumNf & ")"
                    objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    lstrSql = "UPDATE nftransicao SET site = 0 where mesano_ref = " & alngMesAno & " AND numnf = " & adblNumNf & ""
                    objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    lstrSql = "DELETE FROM nf WHERE mesano_ref = " & alngMesAno & " AND numnf = " & adblNumNf
                    objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    lstrSql = SqlApagaFaturaSite(adblNumNf, alngMesAno)
                    objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    lblnRetorno = True

                End If

            End If

            ' Reached with False when no active nf row exists, and no message is shown.
            Return lblnRetorno

        Catch ex As Exception
            ' Returns False after showing the error. The existence checks show their own message
            ' before rethrowing, so the user may see two.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: TransfereFatura" & "", "Aviso de Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return lblnRetorno
        End Try

    End Function

    ''' <summary>
    ''' The DELETE that removes the bill from the website database named by vstrBD_Site.
    ''' </summary>
    Private Function SqlApagaFaturaSite(ByVal adblNumNf As Double, ByVal alngMesAno As Long) As String

        ' When gstrEmpresa_Sigla has this one value, the month is matched as "MM/yyyy" text in
        ' mesano. Every other value uses the numeric id_ano_mes and id_numero_fiscal columns.
        If gstrEmpresa_Sigla = "PRITAVEX" Then

            ' alngMesAno is converted to its digits and parsed as yyyyMM, so 202403 becomes 1
            ' March 2024 and then "03/2024". With a null provider the current culture applies, and
            ' "/" in the format is that culture's date separator.
            Dim competencia As DateTime = DateTime.ParseExact(alngMesAno, "yyyyMM", Nothing)

            Return "DELETE FROM " & vstrBD_Site &
              ".selteza_faturasnet WHERE mesano = '" & competencia.ToString("MM/yyyy") & "' AND " &
              "numnf = " & adblNumNf

        End If

        Return "DELETE FROM " & vstrBD_Site & ".selteza_faturasnet WHERE id_ano_mes = " &
            alngMesAno & " AND id_numero_fiscal = " & adblNumNf

    End Function

    ''' <summary>
    ''' Reports whether astrTabela holds a row for the number and month with an empty flgst. Rows
    ''' with any flgst value are ignored here, although the later DELETE and INSERT statements do
    ''' not filter on flgst.
    ''' </summary>
    Private Function VerExisteFatura(ByVal astrTabela As String, ByVal adblNumNf As Double, ByVal alngMesAno As Long) As Boolean

        Try

            Dim lblnRetorno As Boolean = False
            Dim strSql As String

            strSql = ""
            strSql = strSql & "SELECT * "
            strSql = strSql & "  FROM `" & astrTabela & "` "
            strSql = strSql & " WHERE `numnf`      = " & adblNumNf
            strSql = strSql & "   AND `mesano_ref` = " & alngMesAno
            strSql = strSql & "   AND `flgst` = '' "
            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                lblnRetorno = True
            End If

            Return lblnRetorno

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerExisteFatura" & "", "Aviso de Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Rethrows after showing the message, so TransfereFatura's handler shows a second one
            ' and returns False.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same pattern for the NF3e temp table, whose month column is mesanoref. A row counts only if
    ''' enviadonf3e or reenviadonf3e is '1', and the Long month is narrowed to Integer on the call.
    ''' </summary>
    Private Function VerExisteFaturaNF3e(ByVal astrTabela As String, ByVal adblNumNf As Double, ByVal alngMesAno As Integer) As Boolean

        Try

            Dim lblnRetorno As Boolean = False
            Dim strSql As String

            strSql = ""
            strSql = strSql & "SELECT * "
            strSql = strSql & "  FROM `" & astrTabela & "` "
            strSql = strSql & " WHERE `numnf`      = " & adblNumNf
            strSql = strSql & "   AND `mesanoref` = " & alngMesAno
            strSql = strSql & "   AND ((`enviadonf3e` = '1') OR (`reenviadonf3e` = '1')) "

            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                lblnRetorno = True
            End If

            Return lblnRetorno

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerExisteFaturaNF3e" & "", "Aviso de Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        End Try

    End Function

    Private Sub cmdBuscaIndi_KeyPress(ByVal KeyAscii As Integer)
    End Sub

    ''' <summary>
    ''' Asks the bank to cancel a boleto and deletes the Pix table row only when the bank call
    ''' reports success. The per-bank setting must exist and equal "S"; a missing setting is treated
    ''' as "N", so nothing is sent.
    ''' </summary>
    Private Sub BaixaBoletoHibrido(ByVal objNfPix As entidadeNfPix, ByVal objNf As entidadeNf, ByRef typeScope As String)

        Dim repositorioNfPix As New repositorioNfPix
        Dim objConfiguracoes As New entidadeConfiguracoes
        Dim repositorioConfiguracoes As New repositorioConfiguracoes
        Dim objBaixaBanco As New classGlobalBaixaBanco

        Dim lstrConfig As String = String.Empty
        ' Picks the setting that enables automatic cancellation for this bank; an unrecognised
        ' bank returns without doing anything.
        Select Case objNfPix.BANIDENT.ToUpper().Trim()
            Case "SICOOB"
                lstrConfig = "arrecadacao.automatico.sicoob"
            Case "BANCO DO BRASIL"
                lstrConfig = "arrecadacao.automatico.bancodobrasil"
            Case "CAIXA ECONOMICA"
                lstrConfig = "arrecadacao.automatico.caixaeconomica"
            Case Else
                Exit Sub
        End Select

        objConfiguracoes.NOME = lstrConfig

        Dim list = repositorioConfiguracoes.Select(objConfiguracoes)
        ' The setting row is first checked for existence. Only then is GetConfig read, trimmed and
        ' compared with "S".
        Dim retorno = IIf(list.Count <> 0, True, False)

        Dim solicitaBaixaAutomaticoSicoob = If(retorno = True, Trim(GetConfig(lstrConfig, Nothing, Nothing, "")), "N")

        If solicitaBaixaAutomaticoSicoob = "S" Then

            Dim objBoletoHibrido As New entidadeBoletoHibrido
            objBoletoHibrido.NUMNF = objNfPix.NUMNF
            objBoletoHibrido.NOSSONUMERO = objNfPix.NOSSONUMERO

            Dim liquidado As String = String.Empty

            ' Only the first case passes typeScope on; the other two calls take just the boleto
            ' and the invoice.
            Select Case objNfPix.BANIDENT.ToUpper().Trim()

                Case "SICOOB"
                    liquidado = objBaixaBanco.BaixaSicoob(objBoletoHibrido, objNf, typeScope)

                Case "BANCO DO BRASIL"
                    liquidado = objBaixaBanco.BaixaBancoDoBrasil(objBoletoHibrido, objNf)

                Case "CAIXA ECONOMICA"
                    liquidado = objBaixaBanco.BaixaCaixaEconomica(objBoletoHibrido, objNf)

            End Select

            ' Success is recognised only by this exact text. Any other reply, including an empty
            ' one, leaves the row in place.
            If liquidado = "OK - boleto baixado com sucesso" Then
                repositorioNfPix.Delete(objNfPix)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Pix counterpart of BaixaBoletoHibrido, for the single bank handled here. It uses the same
    ''' setting gate and passes the stored NOSSONUMERO as the Pix TXID.
    ''' </summary>
    Private Sub BaixaPix(ByVal objNfPix As entidadeNfPix, ByVal objNf As entidadeNf, ByRef typeScope As String)

        Dim repositorioNfPix As New repositorioNfPix
        Dim objConfiguracoes As New entidadeConfiguracoes
        Dim repositorioConfiguracoes As New repositorioConfiguracoes
        Dim objBaixaBanco As New classGlobalBaixaBanco

        Dim lstrConfig As String = String.Empty
        Select Case objNfPix.BANIDENT.ToUpper().Trim()
            Case "SICOOB"
                lstrConfig = "arrecadacao.automatico.sicoob"
            Case Else
                Exit Sub
        End Select

        objConfiguracoes.NOME = lstrConfig

        Dim list = repositorioConfiguracoes.Select(objConfiguracoes)
        Dim retorno = IIf(list.Count <> 0, True, False)

        Dim solicitaBaixaAutomaticoSicoob = If(retorno = True, Trim(GetConfig(lstrConfig, Nothing, Nothing, "")), "N")
        If solicitaBaixaAutomaticoSicoob <> "S" Then Exit Sub

        Dim objBoletoHibrido As New entidadePix
        objBoletoHibrido.TXID = objNfPix.NOSSONUMERO

        Dim liquidado As String = String.Empty

        Select Case objNfPix.BANIDENT.ToUpper().Trim()

            Case "SICOOB"
                liquidado = objBaixaBanco.BaixaSicoob(objBoletoHibrido, objNf, typeScope)

        End Select

        ' The same exact success text as the boleto path decides whether the Pix table row is
        ' deleted.
        If liquidado = "OK - boleto baixado com sucesso" Then
            repositorioNfPix.Delete(objNfPix)
        End If

    End Sub

End Class
