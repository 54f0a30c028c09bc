' Implements the behaviour of a duplicate-payment report form. BuscaNome finds a customer name in
' up to three database lookups: the nf table fills in missing location and id values, then
' uc_faturamento, then consum. The Load handler prepares the grid and proposes a timestamped CSV
' path, and the close handler drops the AUX_DUPLICIDADE_PAGAMENTO table. The keyboard handlers
' limit each manual-entry box to digits and one separator, and the Leave handlers reformat the
' text. Every lookup overwrites objAtualizaBancoDados.QUERY_NAME immediately before calling
' Consultar and keeps its result in a form-level table field, so lookups must not interleave.
Imports System.Windows.Forms
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRelDuplicidadePagto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resolves a name in stages, and each stage can feed the next. The ByRef location and id
    ''' arguments are overwritten from the nf row when one matches, so the caller also gets those
    ''' filled-in values. The function returns an empty string when no stage finds a name. If an
    ''' exception occurs it only shows a message, so BuscaNome is never assigned and the caller
    ''' receives Nothing.
    ''' </summary>
    Private Function BuscaNome(ByRef astrGrupo As String _
                             , ByRef astrZona As String _
                             , ByRef astrLivro As String _
                             , ByRef astrConta As String _
                             , ByRef alngConsId As Integer _
                             , ByRef alngUnidId As Integer _
                             , ByVal adblNumNf As Double _
                             , ByVal astrMesAno As String _
                             ) As String

        Dim strNome As String
        Dim strSQL As String


        Try

            '   Primeiro verifica se já tem o nome de quem teve o débito na mesma fatura, para não buscar pelo número da Fatura, visto ser o mesmo débito e
            '   isso faz com que ocorra um tempo muito grande, em uma NF com mais de 1.000 registros, pode demorar mais de 20 minutos, com esse processo o tempo é de Segundos
            If adblNumNf > 0 And astrMesAno <> "" Then
                ' Stage one runs only when both an invoice number and a month/year are supplied.
                ' Without them, the later stages use the arguments exactly as passed.
                strSQL = ""
                strSQL = strSQL & "SELECT `numnf`, `mesano`, `mesano_ref`, `zona`, `livro`, `conta`, `cons_id`, `unid_id`, `grupo` "
                strSQL = strSQL & "  FROM `nf` "
                strSQL = strSQL & " WHERE `numnf`  =  " & adblNumNf & " "
                ' Each single quote is doubled so that a value containing a quote stays inside the
                ' SQL string literal.
                strSQL = strSQL & "   AND `mesano` = '" & Replace(astrMesAno, "'", "''") & "' "
                ' An empty string or zero id means "no filter", so each condition is appended only
                ' when its value is present. For example, zona "01" with an empty livro and conta
                ' adds only the zona condition.
                If astrZona <> "" Then
                    strSQL = strSQL & "   AND `zona`  = '" & Replace(astrZona, "'", "''") & "' "
                End If
                If astrLivro <> "" Then
                    strSQL = strSQL & "   AND `livro` = '" & Replace(astrLivro, "'", "''") & "' "
                End If
                If astrConta <> "" Then
                    strSQL = strSQL & "   AND `conta` = '" & Replace(astrConta, "'", "''") & "' "
                End If
                If astrGrupo <> "" Then
                    strSQL = strSQL & "   AND `grupo` = '" & Replace(astrGrupo, "'", "''") & "' "
                End If
                If alngConsId > 0 Then
                    strSQL = strSQL & "   AND `cons_id` = " & alngConsId & " "
                End If
                If alngUnidId > 0 Then
                    strSQL = strSQL & "   AND `unid_id` = " & alngUnidId & " "
                End If
                objAtualizaBancoDados.QUERY_NAME = strSQL
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt.Rows.Count > 0 Then
                    ' If several nf rows match, each pass overwrites the ByRef arguments, so the
                    ' values of the last row returned are the ones kept.
                    For Each dr As DataRow In dt.Rows()
                        astrZona = Trim(IIf(IsDBNull(dr("zona")), "", dr("zona")))
                        astrLivro = Trim(IIf(IsDBNull(dr("livro")), "", dr("livro")))
                        astrConta = Trim(IIf(IsDBNull(dr("conta")), "", dr("conta")))
                        ' A null id becomes 0, and 0 later turns off the matching cons_id or
                        ' unid_id filter in stage two.
                        alngConsId = IIf(IsDBNull(dr("cons_id")), 0, dr("cons_id"))
                        alngUnidId = IIf(IsDBNull(dr("unid_id")), 0, dr("unid_id"))
                        astrGrupo = Trim(IIf(IsDBNull(dr("grupo")), "", dr("grupo")))
                    Next
                End If
                dt = Nothing

            End If

            '** primeiramente procura pelo zona/livro/conta.  
            '   serve para zona muito antiga, que os dados não estão no banco atendimento, são só no uc_faturamento.
            strNome = ""
            ' Stage two runs only when grupo is non-empty, whether the caller passed it or stage
            ' one filled it in.
            If astrGrupo <> "" Then
                strSQL = ""
                strSQL = strSQL & "SELECT `zona`, `livro`, `conta`, `unid_id`, `cons_id`, `nome` "
                strSQL = strSQL & "  FROM `uc_faturamento` "
                ' The constant true condition lets every optional filter below start with AND,
                ' whichever of them are present.
                strSQL = strSQL & " WHERE 1 = 1 "
                If alngUnidId <> 0 Then
                    ' The unit id is compared with the id column of uc_faturamento, not with a
                    ' unid_id column.
                    strSQL = strSQL & "   AND id = " & alngUnidId & " "
                End If
                If alngConsId <> 0 Then
                    strSQL = strSQL & "   AND cons_id = " & alngConsId & " "
                End If
                If astrZona <> "" Then
                    strSQL = strSQL & "   AND zona = '" & Replace(astrZona, "'", "''") & "' "
                End If
                If astrLivro <> "" Then
                    strSQL = strSQL & "   AND livro = '" & Replace(astrLivro, "'", "''") & "' "
                End If
                If astrConta <> "" Then
                    strSQL = strSQL & "   AND conta = '" & Replace(astrConta, "'", "''") & "' "
                End If
                objAtualizaBancoDados.QUERY_NAME = strSQL
                dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt1.Rows.Count > 0 Then
                    For Each dr1 As DataRow In dt1.Rows()
                        ' When several rows match, the name from the last row read wins, and a
                        ' null name counts as not found.
                        strNome = Trim(IIf(IsDBNull(dr1("nome")), "", dr1("nome")))
                    Next
                End If
                dt1 = Nothing
            End If

            '   acabo a pesquisa no cadastro. 
            '      se não foi econtrado, procuro pelo cons_id
            If strNome = "" Then
                ' This fallback runs whenever stages one and two left the name empty. It matches
                ' consreg against the current cons_id, which is still 0 if no id was ever supplied
                ' or found.
                strSQL = ""
                strSQL = strSQL & "SELECT `consreg`, `nome` "
                strSQL = strSQL & "  FROM `consum` "
                strSQL = strSQL & " WHERE `consreg` = " & alngConsId & " "
                objAtualizaBancoDados.QUERY_NAME = strSQL
                dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt2.Rows.Count > 0 Then
                    For Each dr2 As DataRow In dt2.Rows()
                        strNome = Trim(IIf(IsDBNull(dr2("nome")), "", dr2("nome")))
                    Next
                End If
                dt2 = Nothing
            End If

            BuscaNome = strNome

        Catch ex As Exception
            ' The message uses Err.Description, which the VB runtime fills from the caught
            ' exception.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaNome", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Esc (27) closes the form and Enter (13) is handed to moduleGlobal.TabEnter. Whatever
    ''' KeyAscii holds afterwards is written back to the event, and a zero marks the key as handled.
    ''' </summary>
    Private Sub frmRelDuplicidadePagto_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try

            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            If KeyAscii = 27 Then
                Me.Close()
            ElseIf KeyAscii = 13 Then
                moduleGlobal.TabEnter(KeyAscii, eventArgs)
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelDuplicidadePagto_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The sequence is: set the date pickers, build the grid, call sCriaTabelaAuxiliar and LigDes,
    ''' then compute the default output file name.
    ''' </summary>
    Private Sub frmRelDuplicidadePagto_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            dtpMesAno.Value = DateTime.Now
            ' The manual-payment date starts equal to the report month, which is the current date
            ' and time.
            dtpPagtoManualDevolucao.Value = dtpMesAno.Value

            MontaGrade()

            sCriaTabelaAuxiliar()
            LigDes(False, True)


            ' A configured value of "-1" or an empty value means no directory is set, and the
            ' application folder is used instead.
            istrCaminho = Trim(GetConfig("dir.duplicidade.pagamento", Nothing, Nothing, ""))
            If istrCaminho = "-1" Or Len(istrCaminho) = 0 Then
                istrCaminho = My.Application.Info.DirectoryPath
                ' The path gets a trailing backslash, and then every backslash is doubled. For
                ' example, C:\App becomes C:\App\ and then C:\\App\\.
                istrCaminho = istrCaminho & IIf(Microsoft.VisualBasic.Right(istrCaminho, 1) = "\", "", "\")
                istrCaminho = Replace(istrCaminho, "\", "\\")

                'aplicação esta rodando em ambiente de Desenvolvimento
            End If
            ' A separator is added only if the path does not already end in a backslash. In the
            ' format string, NN means minutes, which keeps it apart from MM for the month. For
            ' example, a configured D:\rel gives D:\rel\Duplicidade_Pagamento_ followed by 14
            ' digits and .CSV.
            txtArquivo.Text = istrCaminho & IIf(Microsoft.VisualBasic.Right(istrCaminho, 1) = "\", "", "\") & "Duplicidade_Pagamento_" & VB6.Format(Now(), "YYYYMMDDHHNNSS") & ".CSV"
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelDuplicidadePagto_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the payment grid to its header row and defines the column layout. Any code that fills
    ''' or reads mfgPagtoManualDados must use these same column indices.
    ''' </summary>
    Private Sub MontaGrade()
        Try
            With mfgPagtoManualDados
                ' Keeping one row leaves only the header, and Clear then erases all cell text
                ' before the headers are written again.
                .Rows = 1
                .Clear()

                ' MSFlexGrid widths are in twips. Column 8, the name, is the widest at 6000.
                .set_ColWidth(0, 1050)
                .set_ColAlignment(0, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)

                .set_ColWidth(1, 750)
                .set_ColAlignment(1, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)

                .set_ColWidth(2, 1000)
                .set_ColAlignment(2, MSFlexGridLib.AlignmentSettings.flexAlignRightCenter)

                .set_ColWidth(3, 1000)
                .set_ColAlignment(3, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)

                .set_ColWidth(4, 1000)
                .set_ColAlignment(4, MSFlexGridLib.AlignmentSettings.flexAlignRightCenter)

                .set_ColWidth(5, 450)
                .set_ColAlignment(5, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)

                .set_ColWidth(6, 450)
                .set_ColAlignment(6, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)

                .set_ColWidth(7, 650)
                .set_ColAlignment(7, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)

                .set_ColWidth(8, 6000)

                ' Columns 9 to 15 have zero width. They are hidden from the user but still hold
                ' row data: anomes, the ids, vecto, pagto, grupo and id.
                .set_ColWidth(9, 0)
                .set_ColWidth(10, 0)
                .set_ColWidth(11, 0)
                .set_ColWidth(12, 0)
                .set_ColWidth(13, 0)

                .set_ColWidth(14, 0)
                .set_ColWidth(15, 0)


                .set_TextMatrix(0, 0, "Fatura")
                .set_TextMatrix(0, 1, "Mês/Ano")
                .set_TextMatrix(0, 2, "Valor")
                .set_TextMatrix(0, 3, "Devolução")
                .set_TextMatrix(0, 4, "Devolvido")
                .set_TextMatrix(0, 5, "Zona")
                .set_TextMatrix(0, 6, "Livro")
                .set_TextMatrix(0, 7, "Conta")
                .set_TextMatrix(0, 8, "Nome")
                .set_TextMatrix(0, 9, "anomes")
                .set_TextMatrix(0, 10, "cons_id")
                .set_TextMatrix(0, 11, "unid_id")
                .set_TextMatrix(0, 12, "vecto")
                .set_TextMatrix(0, 13, "pagto")
                .set_TextMatrix(0, 14, "grupo")
                .set_TextMatrix(0, 15, "id")

                ' Columns 16 and 17 are visible again and hold the cancellation flag and its
                ' reason.
                .set_ColWidth(16, 500)
                .set_ColWidth(17, 1000)

                .set_TextMatrix(0, 16, "cancelado")
                .set_TextMatrix(0, 17, "motivo_cancelamento")

            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub



    ''' <summary>
    ''' Saving and deleting are possible only when at least one data row exists below the header
    ''' row.
    ''' </summary>
    Private Sub mfgPagtoManualDados_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgPagtoManualDados.RowColChange
        With mfgPagtoManualDados
            cmdPagtoManualGrava.Enabled = .Rows > 1
            cmdPagtoManualExclui.Enabled = .Rows > 1
        End With

    End Sub

    ''' <summary>
    ''' Selecting the whole text on entry means the first key typed replaces the old value.
    ''' </summary>
    Private Sub txtPagtoManualDevolvido_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPagtoManualDevolvido.Enter
        With txtPagtoManualDevolvido
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With

    End Sub

    ''' <summary>
    ''' Backspace (8) always passes. A period (46) or comma (44) is entered as a comma, the decimal
    ''' separator, and only one is allowed. Digits pass, and any other key becomes 0, which is then
    ''' marked as handled. For example, typing 12.5 produces 12,5, and a later period is ignored.
    ''' </summary>
    Private Sub txtPagtoManualDevolvido_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPagtoManualDevolvido.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            If KeyAscii <> 8 Then
                Select Case KeyAscii
                    Case 46, 44
                        KeyAscii = 44
                        If InStr(1, txtPagtoManualDevolvido.Text, ",") > 0 Then KeyAscii = 0

                    Case 48 To 57
                        'Número pode

                    Case Else
                        'Não permite outro caracter
                        KeyAscii = 0
                End Select
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtPagtoManualDevolvido_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtPagtoManualDevolvido_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPagtoManualDevolvido.Leave
        ' The value is reformatted to two decimals with group separators. Under a culture that
        ' uses a comma for decimals, 1234,5 becomes 1.234,50.
        txtPagtoManualDevolvido.Text = VB6.Format(txtPagtoManualDevolvido.Text, "#,##0.00")
    End Sub

    ''' <summary>
    ''' Selects all the text on entry so that typing replaces the invoice number.
    ''' </summary>
    Private Sub txtPagtoManualFatura_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPagtoManualFatura.Enter
        With txtPagtoManualFatura
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With

    End Sub

    ''' <summary>
    ''' Allows only digits and backspace. Unlike the other key handlers, this one has no error
    ''' handler.
    ''' </summary>
    Private Sub txtPagtoManualFatura_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPagtoManualFatura.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii <> 8 Then
            Select Case KeyAscii
                Case 48 To 57
                    'Número pode

                Case Else
                    'Não permite outro caracter
                    KeyAscii = 0
            End Select
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtPagtoManualFatura_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPagtoManualFatura.Leave
        ' The commas in the mask request thousands grouping, so 1234567 is shown with group
        ' separators in the current culture.
        txtPagtoManualFatura.Text = VB6.Format(txtPagtoManualFatura.Text, "###,###0")
    End Sub

    ''' <summary>
    ''' Selects all the text on entry so that typing replaces the month/year.
    ''' </summary>
    Private Sub txtPagtoManualMesAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPagtoManualMesAno.Enter
        With txtPagtoManualMesAno
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With

    End Sub

    ''' <summary>
    ''' Allows digits, backspace and a single slash (47). A second slash is dropped.
    ''' </summary>
    Private Sub txtPagtoManualMesAno_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPagtoManualMesAno.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            If KeyAscii <> 8 Then
                Select Case KeyAscii
                    Case 47
                        'Permite
                        If InStr(1, txtPagtoManualMesAno.Text, "/") > 0 Then KeyAscii = 0

                    Case 48 To 57
                        'Número pode

                    Case Else
                        'Não permite outro caracter
                        KeyAscii = 0
                End Select
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtPagtoManualMesAno_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtPagtoManualMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPagtoManualMesAno.Leave
        With txtPagtoManualMesAno
            ' The box's text is replaced by what FormataData returns when given this box and 1.
            .Text = FormataData(txtPagtoManualMesAno, 1)
        End With
    End Sub

    ''' <summary>
    ''' Selects all the text on entry so that a new value replaces the old one.
    ''' </summary>
    Private Sub txtSaldoAnteriorAberto_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSaldoAnteriorAberto.Enter
        With txtSaldoAnteriorAberto
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With

    End Sub

    ''' <summary>
    ''' Uses the same rule as the returned-amount box: digits, backspace and one comma, with a
    ''' period turned into a comma.
    ''' </summary>
    Private Sub txtSaldoAnteriorAberto_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSaldoAnteriorAberto.KeyPress
        Try

            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            If KeyAscii <> 8 Then
                Select Case KeyAscii
                    Case 46, 44
                        KeyAscii = 44
                        If InStr(1, txtSaldoAnteriorAberto.Text, ",") > 0 Then KeyAscii = 0

                    Case 48 To 57
                        'Número pode

                    Case Else
                        'Não permite outro caracter
                        KeyAscii = 0
                End Select
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtSaldoAnteriorAberto_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtSaldoAnteriorAberto_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSaldoAnteriorAberto.Leave
        ' Reformats to two decimal places with grouping, as the other amount boxes do.
        txtSaldoAnteriorAberto.Text = VB6.Format(txtSaldoAnteriorAberto.Text, "#,##0.00")
    End Sub

    ''' <summary>
    ''' Selects all the text on entry so that typing replaces the previous balance.
    ''' </summary>
    Private Sub txtSaldoAnteriorContabil_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSaldoAnteriorContabil.Enter
        With txtSaldoAnteriorContabil
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With

    End Sub

    ''' <summary>
    ''' Uses the same filter as the other amount boxes: a period becomes a comma, and only one comma
    ''' is accepted.
    ''' </summary>
    Private Sub txtSaldoAnteriorContabil_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSaldoAnteriorContabil.KeyPress
        Try

            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            If KeyAscii <> 8 Then
                Select Case KeyAscii
                    Case 46, 44
                        KeyAscii = 44
                        If InStr(1, txtSaldoAnteriorContabil.Text, ",") > 0 Then KeyAscii = 0

                    Case 48 To 57
                        'Número pode

                    Case Else
                        'Não permite outro caracter
                        KeyAscii = 0
                End Select
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtSaldoAnteriorContabil_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtSaldoAnteriorContabil_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSaldoAnteriorContabil.Leave
        ' Reformats the balance to two decimal places with group separators when focus leaves the
        ' box.
        txtSaldoAnteriorContabil.Text = VB6.Format(txtSaldoAnteriorContabil.Text, "#,##0.00")
    End Sub

    ''' <summary>
    ''' IF EXISTS keeps the drop from raising an error if the table was never created or was already
    ''' removed. The statement goes through the execute repository rather than the query repository.
    ''' </summary>
    Private Sub frmRelDuplicidadePagto_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            '   Deletar tabela temporária
            Dim strSQL As String = ""
            strSQL = strSQL & "DROP TABLE IF EXISTS AUX_DUPLICIDADE_PAGAMENTO"

            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelDuplicidadePagto_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' sender is declared as Object, so Checked is resolved at run time. This works because the
    ''' handler is wired only to chkCancelar.
    ''' </summary>
    Private Sub chkCancelar_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCancelar.CheckedChanged
        txtMotivoCancelamento.Enabled = sender.Checked

    End Sub

End Class
