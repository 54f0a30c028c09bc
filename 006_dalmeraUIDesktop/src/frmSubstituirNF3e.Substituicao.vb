' Backs a form that replaces (substitutes) an NF3e invoice. It validates the form's inputs, asks
' the user to confirm, then calls GerarArquivo. It can also restore the SEFAZ-authorized JSON into
' the temp_fatura_nf3e_a and temp_fatura_nf3e_b tables, and it rewrites SEFAZ rejection texts into
' short user messages. A detail frame opens on double-click and locks the list and control groups
' until it is closed. State shared across members includes strSql, vCodigo, listNF3eSelecionada
' and the query objects. Every update helper reports failure as False rather than throwing.
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.Util.Util

Partial Public Class frmSubstituirNF3e
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Thin wrapper around the repository's Update_3. Any exception from it is swallowed and
    ''' reported as False, so callers must check the result.
    ''' </summary>
    Private Function lUpdate_3(ByRef objTempFaturaNF3EB As entidadeTempFaturaNF3EB) As Boolean
        Dim db As New repositorioTempFaturaNF3EB
        Try
            db.Update_3(objTempFaturaNF3EB)
            Return True
        Catch ex As Exception

            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same contract as lUpdate_3 but calls Update_2: True on success, False on any exception.
    ''' </summary>
    Private Function lUpdate_2(ByRef objTempFaturaNF3EB As entidadeTempFaturaNF3EB) As Boolean
        Dim db As New repositorioTempFaturaNF3EB
        Try
            db.Update_2(objTempFaturaNF3EB)
            Return True
        Catch ex As Exception

            Return False
        End Try
    End Function
    ''' <summary>
    ''' Two-step restore for table b. First it looks up numnf and mesanoref by invoice number and
    ''' billing month. Then it writes the original JSON back over the current one, keyed by those
    ''' looked-up values.
    ''' </summary>
    Private Function lUpdate_TabSub(ByRef objTempFaturaNF3EB As entidadeTempFaturaNF3EB) As Boolean

        Try
            Dim dt As DataTable
            Dim linha = 0

            Dim vNumNF As String = ""
            Dim vMesAnoRef As String = ""

            strSql = "Select numnf, mesanoref "
            strSql &= "From temp_fatura_nf3e_b "
            strSql &= "Where 1 = 1 "
            strSql &= "And numnf = '" & Replace(objTempFaturaNF3EB.NUMNF, "'", "''") & "' "
            strSql &= "And anomes_fat = '" & Replace(objTempFaturaNF3EB.ANOMES_FAT, "'", "''") & "' "

            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' With several matching rows the loop keeps the last row's values. A null column
            ' yields the number 0, which is stored as the string "0" and still passes the
            ' non-empty test below.
            If dt.Rows.Count > 0 Then

                For Each dr As DataRow In dt.Rows
                    vNumNF = IIf(IsDBNull(dr("numnf")) = True, 0, dr("numnf"))
                    vMesAnoRef = IIf(IsDBNull(dr("mesanoref")) = True, 0, dr("mesanoref"))
                Next
            Else

                vNumNF = ""
                vMesAnoRef = ""
            End If

            ' Returns False only when the lookup found nothing. Found rows whose original JSON
            ' lacks the authorization text are left untouched, and the method still returns True.
            If vNumNF <> "" And vMesAnoRef <> "" Then

                'PROCURA JSON ORIGINAL (AUTORIZADA PELA SEFAZ)
                If (Replace(objTempFaturaNF3EB.JSONDADOSSEFAZ_ORI, "'", "")) Like "*Autorizado o uso da NF3e*" Then

                    strSql = "Update temp_fatura_nf3e_b Set "

                    'ATUALIZAÇÃO DOS DADOS ORIGINAIS NO JSON ATUAL
                    If objTempFaturaNF3EB.REENVIADONF3E = 1 Or objTempFaturaNF3EB.REENVIADONF3E = True Then
                        strSql &= "reenviadonf3e = 1, "
                    Else
                        strSql &= "reenviadonf3e = 0, "
                    End If

                    'VOLTA DADOS JSON Original
                    strSql &= "jsondadossefaz_ori = '" & SetStringMySql(objTempFaturaNF3EB.JSONDADOSSEFAZ_ORI, False) & "', "
                    ' The current JSON is overwritten with the original one, escaped for the SQL
                    ' literal as frmExportaNF3E stores it, so it keeps its apostrophes and backslashes.
                    strSql &= "jsondadossefaz = '" & SetStringMySql(objTempFaturaNF3EB.JSONDADOSSEFAZ_ORI, False) & "', "
                    ' The timestamp is written as year-month-day, a literal T, then 24-hour
                    ' hours:minutes:seconds, with no time zone.
                    strSql &= "data_aut_sefaz = '" & Format(objTempFaturaNF3EB.DATAAUTSEFAZ, "yyyy-MM-dd") & "T" & Format(objTempFaturaNF3EB.DATAAUTSEFAZ, "HH:mm:ss") & "' "

                    ' The update is keyed by mesanoref from the lookup, not by anomes_fat. It
                    ' therefore affects every row sharing that invoice number and reference month.
                    strSql &= "Where 1 = 1 "
                    strSql &= "And numnf = '" & Replace(vNumNF, "'", "''") & "' "
                    strSql &= "And mesanoref = '" & Replace(vMesAnoRef, "'", "''") & "' "

                    objExecAtualizaBancoDados.QUERY_NAME = strSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                End If

            Else

                Return False
            End If

            Return True

        Catch ex As Exception

            Return False
        End Try
    End Function
    ''' <summary>
    ''' Mirror of lUpdate_TabSub for table a, with the same lookup, guard, restore and return rules.
    ''' Both JSON columns receive the escaped original JSON.
    ''' </summary>
    Private Function lUpdate_TabSubA(ByRef objTempFaturaNF3EA As entidadeTempFaturaNF3EA) As Boolean

        Try
            Dim dt As DataTable
            Dim linha = 0

            Dim vNumNF As String = ""
            Dim vMesAnoRef As String = ""

            strSql = "Select numnf, mesanoref "
            strSql &= "From temp_fatura_nf3e_a "
            strSql &= "Where 1 = 1 "
            strSql &= "And numnf = '" & Replace(objTempFaturaNF3EA.NUMNF, "'", "''") & "' "
            strSql &= "And anomes_fat = '" & Replace(objTempFaturaNF3EA.ANOMES_FAT, "'", "''") & "' "

            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' As in the b variant, the last row wins, and a null column becomes "0", which is
            ' treated as present.
            If dt.Rows.Count > 0 Then

                For Each dr As DataRow In dt.Rows
                    vNumNF = IIf(IsDBNull(dr("numnf")) = True, 0, dr("numnf"))
                    vMesAnoRef = IIf(IsDBNull(dr("mesanoref")) = True, 0, dr("mesanoref"))
                Next
            Else

                vNumNF = ""
                vMesAnoRef = ""
            End If

            If vNumNF <> "" And vMesAnoRef <> "" Then

                ' With no authorization phrase nothing is written, yet the method returns True
                ' because a row was found.
                If (Replace(objTempFaturaNF3EA.JSONDADOSSEFAZ_ORI, "'", "")) Like "*Autorizado o uso da NF3e*" Then

                    strSql = "Update temp_fatura_nf3e_a Set "

                    'ATUALIZAÇÃO DOS DADOS ORIGINAIS NO JSON ATUAL
                    If objTempFaturaNF3EA.REENVIADONF3E = 1 Or objTempFaturaNF3EA.REENVIADONF3E = True Then
                        strSql &= "reenviadonf3e = 1, "
                    Else
                        strSql &= "reenviadonf3e = 0, "
                    End If

                    'VOLTA DADOS JSON Original
                    strSql &= "jsondadossefaz = '" & SetStringMySql(objTempFaturaNF3EA.JSONDADOSSEFAZ_ORI, False) & "', "
                    strSql &= "jsondadossefaz_ori = '" & SetStringMySql(objTempFaturaNF3EA.JSONDADOSSEFAZ_ORI, False) & "', "
                    ' Same timestamp layout as table b: date, "T", then 24-hour time.
                    strSql &= "data_aut_sefaz = '" & Format(objTempFaturaNF3EA.DATAAUTSEFAZ, "yyyy-MM-dd") & "T" & Format(objTempFaturaNF3EA.DATAAUTSEFAZ, "HH:mm:ss") & "' "

                    strSql &= "Where 1 = 1 "
                    strSql &= "And numnf = '" & Replace(vNumNF, "'", "''") & "' "
                    strSql &= "And mesanoref = '" & Replace(vMesAnoRef, "'", "''") & "' "

                    objExecAtualizaBancoDados.QUERY_NAME = strSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                End If

            Else

                Return False
            End If

            Return True

        Catch ex As Exception

            Return False
        End Try
    End Function
    ''' <summary>
    ''' Maps a raw SEFAZ rejection text to a readable message. Each message is prefixed with the
    ''' account and customer name when they are given. The first matching pattern wins, and
    ''' unmatched texts are returned unchanged without any prefix.
    ''' </summary>
    Friend Shared Function MensagemRetorno(strMensagem As String, strConta As String, strNome As String) As String

        MensagemRetorno = String.Empty
        Dim strMensagemErro As String = String.Empty
        Dim strContaZona As String = String.Empty
        Dim strNomeCliente As String = String.Empty

        ' Static locals keep the shared message fragments for the lifetime of the class.
        Static sNF3e As String = "NF3e Rejeitada. Erro: "
        Static sInv As String = " inválido(a)!"

        Try

            ' An empty account adds no prefix, since strContaZona stays empty on that branch.
            If strConta <> "" Then
                strContaZona = "Zona-Livro-Conta: " & strConta.Trim & ". "
            Else
                strConta = ""
            End If

            ' Example: strNome " abc " gives "Nome: ABC. ". Upper-casing happens before trimming,
            ' which gives the same result.
            If strNome <> "" Then
                strNomeCliente = "Nome: " & strNome.ToUpper.Trim & ". "
            Else
                strNomeCliente = ""
            End If

            'PREENCHIMENTO INCORRETO EMAIL
            If strMensagem Like "*for type 'TEmail'*" Then
                strMensagemErro = strContaZona & strNomeCliente & sNF3e & "Email do destinatário" & sInv
                MensagemRetorno = strMensagemErro
                Exit Function
            End If

            'PREENCHIMENTO INCORRETO IE
            If strMensagem Like "*IE do Destinatário*" Then
                strMensagemErro = strContaZona & strNomeCliente & sNF3e & "IE do destinatário" & sInv
                MensagemRetorno = strMensagemErro
                Exit Function
            End If

            'PREENCHIMENTO INCORRETO CNPJ
            If strMensagem Like "*CNPJ do Destinatário*" Then
                strMensagemErro = strContaZona & strNomeCliente & sNF3e & "CNPJ do Destinatário" & sInv
                MensagemRetorno = strMensagemErro
                Exit Function
            End If

            'PREENCHIMENTO INCORRETO CPF
            If strMensagem Like "*CPF do Destinatário*" Then
                strMensagemErro = strContaZona & strNomeCliente & sNF3e & "CPF do Destinatário" & sInv
                MensagemRetorno = strMensagemErro
                Exit Function
            End If

            'DUPLICIDADE
            If strMensagem Like "*Duplicidade de NF3e*" Then
                ' Duplicates get a fixed sentence, without the "inválido(a)!" suffix.
                strMensagemErro = strContaZona & strNomeCliente & sNF3e & "Duplicidade de NF3e."
                MensagemRetorno = strMensagemErro
                Exit Function
            End If

            ' Every matched case exits early, so reaching here means no pattern matched and the
            ' raw text is returned.
            If strMensagemErro = "" Then
                strMensagemErro = strMensagem
            End If

            MensagemRetorno = strMensagemErro

        Catch ex As Exception

            ' On any failure the caller still gets the original text, never an empty string.
            MensagemRetorno = strMensagem
        End Try
    End Function
    ''' <summary>
    ''' Opens a folder picker rooted at My Computer. Cancelling clears the directory, which later
    ''' makes VerificarParametros refuse to proceed.
    ''' </summary>
    Private Sub btnDiretorio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDiretorio.Click
        Dim fBrowser As FolderBrowserDialog
        Try
            fBrowser = New FolderBrowserDialog()
            fBrowser.Description = ("Selecione um diretório para realizar a geração")
            fBrowser.RootFolder = (Environment.SpecialFolder.MyComputer)
            fBrowser.ShowNewFolderButton = True

            If (fBrowser.ShowDialog = Windows.Forms.DialogResult.OK) Then
                txtDiretorio.Text = fBrowser.SelectedPath
            Else
                txtDiretorio.Text = String.Empty
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Resets the selected invoice number and key, loads the substitution reasons, and starts with
    ''' the detail frame hidden and the main controls enabled.
    ''' </summary>
    Private Sub frmSubstituirNF3e_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        listNF3eSelecionada = ""
        chaveNF3eSelecionada = ""

        CarregarMotivoSubstituicao()
        SetaFrameDados(False)

    End Sub

    ''' <summary>
    ''' The context menu is attached only once the list has items. It stays attached after that,
    ''' even if the list is later emptied.
    ''' </summary>
    Private Sub lvNF3e_MouseDown(sender As Object, e As MouseEventArgs) Handles lvNF3e.MouseDown
        If lvNF3e.Items.Count = 0 Then Exit Sub
        lvNF3e.ContextMenu = Me.ContextMenu1
    End Sub
    ''' <summary>
    ''' Collects every missing input into one message, so the user sees all problems at once. vFlag
    ''' marks that at least one item is already listed, which decides whether a separator is needed.
    ''' The cursor is restored on every exit path.
    ''' </summary>
    Function VerificarParametros() As Boolean

        Try
            Dim cMensagem As String = String.Empty
            Dim vFlag As Integer = 0

            Me.Cursor = Cursors.WaitCursor

            ' Example: an empty list and a blank directory produce "Fatura NF3e, " then a new
            ' line, then "Diretório", followed by the closing period.
            If lvNF3e.Items.Count = 0 Then
                vFlag = 1
                cMensagem = cMensagem + "Fatura NF3e"
            End If

            If dtpMesAno.Text = "" Then
                If vFlag = 1 Then
                    cMensagem = cMensagem + ", " & vbNewLine + "Referência"
                Else
                    cMensagem = cMensagem + "Referência"
                End If
                vFlag = 1
            End If

            If (txtDiretorio.Text = "") Then

                If vFlag = 1 Then
                    cMensagem = cMensagem + ", " + vbNewLine + "Diretório"
                Else
                    cMensagem = cMensagem + "Diretório"
                End If
                vFlag = 1

            End If

            ' SelectedIndex -1 means no substitution reason was chosen.
            If cboMotivoSubstituicao.SelectedIndex = -1 Then
                If vFlag = 1 Then
                    cMensagem = cMensagem + ", " & vbNewLine + "Motivo da substituição"
                Else
                    cMensagem = cMensagem + "Motivo da substituição"
                End If
                vFlag = 1
            End If

            If vFlag = 1 Then
                MsgBox("Campos abaixo não foram preenchidos/ selecionados, não é possível prosseguir:" & vbNewLine & vbNewLine & cMensagem & ".", MsgBoxStyle.Critical, "Faturamento.Net")
                Me.Cursor = Cursors.Default
                ' Focus goes to the invoice search box whichever field was missing.
                txtNF3e.Focus()
                Return False
            End If

            Me.Cursor = Cursors.Default
            Return True

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Context-menu path to the substitution: validate, confirm using the selected invoice number,
    ''' then GerarArquivo. Exceptions from GerarArquivo surface here as an error box.
    ''' </summary>
    Private Sub mnuSubstituirNF3e_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSubstituirNF3e.Click
        Try
            If VerificarParametros() = True Then

                If MsgBox("Tem certeza de que deseja substituir a fatura NF3e de número " + listNF3eSelecionada + "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Faturamento.Net") = MsgBoxResult.Yes Then
                    GerarArquivo()
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub
    Private Sub btnLimparDiretorio_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        txtDiretorio.Text = ""
    End Sub
    ''' <summary>
    ''' Closing goes through lClose; any error is shown with the routine name rather than
    ''' propagated.
    ''' </summary>
    Private Sub btFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description + " - Rotina: btnFechar_Click" & vbNullString, "Aviso de Erro",
               MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnLimpar_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLimpar.Click
        Limpar()
    End Sub

    ''' <summary>
    ''' Button path to the same validate, confirm and GerarArquivo sequence as the context-menu
    ''' handler.
    ''' </summary>
    Private Sub btnGerar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGerar.Click
        Try
            If VerificarParametros() = True Then

                If MsgBox("Tem certeza que deseja substituir a fatura NF3e " + listNF3eSelecionada + "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Faturamento.Net") = MsgBoxResult.Yes Then
                    GerarArquivo()
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Closing the detail frame only hides it and re-enables the list and control groups; the
    ''' filled text boxes are kept.
    ''' </summary>
    Private Sub cmdFechar_Click(sender As Object, e As EventArgs) Handles cmdFechar.Click
        Try
            SetaFrameDados(False)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description + " - Rotina: cmdFechar_Click" & vbNullString, "Aviso de Erro",
                           MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' The frame and the two groups are mutually exclusive: while the detail frame is visible, the
    ''' list and controls are disabled.
    ''' </summary>
    Private Sub SetaFrameDados(ByVal modo As Boolean)

        Try
            frameDados1.Enabled = modo
            frameDados1.Visible = modo
            If modo Then
                gbControles.Enabled = False
                gbList.Enabled = False
            ElseIf Not modo Then
                gbControles.Enabled = True
                gbList.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description + " - Rotina: SetaFrameDados" & vbNullString, "Aviso de Erro",
               MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the detail frame from the first list item whose text equals the code, using sub-items
    ''' 1, 2 and 7. If nothing matches, the boxes stay blank but the frame still opens.
    ''' </summary>
    Private Sub PreencherValoresFrame(ByRef Items As String)
        Dim varx As ListViewItem
        vCodigo = Items

        Try
            txtZLC.Text = ""
            txtNF.Text = ""
            txtMensagem.Text = ""

            For Each varx In lvNF3e.Items
                If varx.Text = vCodigo Then
                    ' Each item needs at least eight columns. Otherwise the exception is caught
                    ' and reported before SetaFrameDados runs, so the frame stays hidden.
                    txtZLC.Text = varx.SubItems(1).Text
                    txtNF.Text = varx.SubItems(2).Text
                    txtMensagem.Text = varx.SubItems(7).Text 'Msg Retorno
                    Exit For
                End If
            Next
            varx = Nothing
            SetaFrameDados(True)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description + " - Rotina: PreencherValoresList" & vbNullString, "Aviso de Erro",
               MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the focused item's trimmed text as the code. PreencherValoresFrame compares it with
    ''' untrimmed item texts, so items with surrounding spaces find no match.
    ''' </summary>
    Private Sub lvNF3e_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvNF3e.DoubleClick
        Dim lCodPed As String

        Try

            If lvNF3e.Items.Count > 0 Then
                lCodPed = lvNF3e.FocusedItem.Text
                lCodPed = lCodPed.Trim
                lEdit(lCodPed)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description + " - Rotina: lvNF3e_DoubleClick" & vbNullString, "Aviso de Erro",
               MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the code in the shared vCodigo and delegates to PreencherValoresFrame, which sets
    ''' vCodigo again itself.
    ''' </summary>
    Private Sub lEdit(ByRef Item As String)

        vCodigo = Item
        Try
            PreencherValoresFrame(vCodigo)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description + " - Rotina: lEdit" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
