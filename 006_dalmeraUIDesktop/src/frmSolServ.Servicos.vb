' Partial form code for a service request screen. On load it fills the fixed option combos.
' SetaCodigo is the entry point that receives a consumer unit: it stores the unit's zone, book,
' account, group and situation, reloads the executor and service combos from the database, selects
' the first entries, prices the selected service and runs the consultation. Picking a service
' rebuilds istrNumCodigo and looks up its price. Services with prefix 9040 use a code adjusted by
' group and phase; those with prefix 9050 use the full code. Every query shares
' objAtualizaBancoDados and the form-level dt, and istrGrupo (set by the radio buttons or
' SetaCodigo) steers the pricing and phase queries.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmSolServ
    Inherits System.Windows.Forms.Form

    '============================================================================================================
    '============================================================================================================

    '============================================================================================================
    Private Sub frmSolServ_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ifrmCargaInstalada = New frmCargaInstalada()
            '=========== preenche combo Prioridade
            With cmbPriori
                .Items.Add("Urgente")
                .Items.Add("Normal")
                ' Index 1 makes "Normal" the default priority.
                .SelectedIndex = 1
            End With

            '=========== preenche combo Solicitação
            With cmbSolicit
                .Items.Add("Pessoalmente")
                .Items.Add("Fone")
                .Items.Add("E -mail")
                .Items.Add("Site")
                .Items.Add("Outro")
                ' Index 0 makes "Pessoalmente" the default request channel.
                .SelectedIndex = 0
            End With

            '=========== preenche combo Região
            With cmbRegiao
                .Items.Add("Urbana")
                .Items.Add("Rural")
                .SelectedIndex = 0
            End With

            '=========== preenche combo Padrão
            With cmbPadrao
                .Items.Add("Padrão")
                .Items.Add("Provisório")
                .Items.Add("Temporário")
                .SelectedIndex = 0
            End With

            '=========== preenche combo Tipo de Ligação
            With cmbTpLigacao
                .Items.Add("Aéreo")
                .Items.Add("Subterrâneo")
                .SelectedIndex = 0
            End With

            ' Runs after the combos are filled, inside the same Try, so a failure here is reported
            ' through the same load error message.
            sCriaTabelaAuxiliares()
        Catch excep As Exception
            ' In a VB Catch block, Err is filled from the caught exception, so Err.Description
            ' shows that exception's message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmSolServ_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmSolServ_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The key is handled as a character code: 27 (Esc) closes the form through the Fechar
        ' button handler, and 13 (Enter) goes to TabEnter.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            If KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            End If
            ' Writes KeyAscii back into the event so a changed code reaches the control; a code of
            ' zero is then marked handled, which discards the keystroke.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmSolServ_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '============================================================================================================
    Private Sub EncheComboExecutor()
        Try
            Dim lngCod As Integer
            Dim strQuery, strDescricao As String

            strQuery = ""

            strQuery += "  SELECT `executor`.`cod`, "
            strQuery += "         `executor`.`descricao` "
            strQuery += "    FROM `executor` "
            strQuery += "ORDER BY `descricao` ASC"

            ' The query text travels on the shared objAtualizaBancoDados, and the result
            ' overwrites the form-level dt that the other lookups also use.
            objAtualizaBancoDados.QUERY_NAME = strQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If (dt.Rows.Count > 0) Then
                For Each dr As DataRow In dt.Rows
                    ' A null code becomes 0, and a null description becomes an empty string before
                    ' trimming.
                    lngCod = IIf((IsDBNull(dr("cod"))), 0, dr("cod"))
                    strDescricao = Trim(IIf((IsDBNull(dr("descricao"))), "", dr("descricao")))

                    With cmbExecutor
                        ' Item text is "code - description", for example "7 - Equipe", and item
                        ' data holds 7, so callers can read the code without parsing the text.
                        .Items.Add(lngCod & " - " & strDescricao)
                        VB6.SetItemData(cmbExecutor, cmbExecutor.Items.Count - 1, lngCod)
                    End With
                Next
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EncheComboExecutor", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub encheComboServicos()
        Try
            Dim blnFlag As Boolean
            Dim strSituac As String
            Dim strNum, strDescri, strQuery As String

            strQuery = ""

            strQuery += "  SELECT `codigos`.`num`, "
            strQuery += "         `codigos`.`descri`, "
            strQuery += "         `codigos`.`situacao`, "
            strQuery += "         `codigos`.`flgsituc` "
            strQuery += "    FROM `codigos` "
            ' Keeps only codes with prefix 9040 or 9050, dropping the two all-zero base codes and
            ' 9050000002, and only active rows with flgproc 'O'. GROUP BY descri leaves one row
            ' per description.
            strQuery += "   WHERE (LEFT(`codigos`.`num`, 4) = '9040' OR LEFT(`codigos`.`num`, 4) = '9050') AND `codigos`.`num` <> '9050000002' "
            strQuery += "     AND (`codigos`.`num` <> '9040000000' AND `codigos`.`num` <> '9050000000') "
            strQuery += "     AND `situacao` = 'A' AND `flgproc` = 'O' "
            strQuery += "GROUP BY `descri` "
            strQuery += "ORDER BY `descri` ASC, LEFT(`num`, 4) ASC "

            objAtualizaBancoDados.QUERY_NAME = strQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    blnFlag = True
                    strNum = IIf((IsDBNull(dr("num"))), "", dr("num"))
                    strDescri = Trim(IIf((IsDBNull(dr("descri"))), "", dr("descri")))
                    ' A null flgsituc counts as "L". A row is kept only when the first character
                    ' of istrSitUc occurs in flgsituc. For example, flgsituc "LD" with a situation
                    ' starting "D" is kept, while flgsituc "L" with that same situation is
                    ' dropped.
                    strSituac = Trim(IIf((IsDBNull(dr("flgsituc"))), "L", dr("flgsituc")))
                    If InStr(1, strSituac, Strings.Left(istrSitUc, 1)) = 0 Then
                        blnFlag = False
                    End If
                    If blnFlag = True Then
                        With cmbServDescri
                            .Items.Add(strDescri & " - " & Strings.Left(strNum, 4))
                            VB6.SetItemData(cmbServDescri, cmbServDescri.Items.Count - 1, CInt(Val(Strings.Right(strNum, 6))))
                        End With
                    End If
                Next
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: encheComboServicos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbServDescri_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbServDescri.TextChanged
        ' Edits to the combo text rerun the selection handler, which exits when nothing is
        ' selected.
        cmbServDescri_SelectedIndexChanged(cmbServDescri, New System.EventArgs())
    End Sub

    Private Sub cmbServDescri_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbServDescri.SelectedIndexChanged
        Try
            With cmbServDescri
                ' With no selection the previous istrNumCodigo and value are kept.
                If .SelectedIndex < 0 Then Exit Sub
                ' Rebuilds the 10-digit code from the text's last four characters plus the item
                ' data padded to six digits. For example, "X - 9040" with data 123 gives
                ' "9040000123".
                istrNumCodigo = Strings.Right(VB6.GetItemString(cmbServDescri, .SelectedIndex), 4) & VB6.Format(VB6.GetItemData(cmbServDescri, .SelectedIndex), "000000")
                ' The 4-character string is compared with numeric cases. Fixed services (9040)
                ' lock the value box after filling it, variable ones (9050) are filled but stay
                ' editable, and anything else clears the box.
                Select Case Strings.Right(VB6.GetItemString(cmbServDescri, .SelectedIndex), 4)
                    Case 9040 'fixo
                        txtValor.Enabled = False
                        txtValor.Text = PegaValorServicoFixo(istrNumCodigo)
                    Case 9050 'variavel
                        txtValor.Enabled = True
                        txtValor.Text = PegaValorServicoVariavel(istrNumCodigo)
                    Case Else
                        txtValor.Text = ""
                        txtValor.Enabled = True
                End Select
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbServDescri_SelectedIndexChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function PegaValorServicoFixo(ByVal astrCodServico As String) As String
        Try
            Dim dblvalor As Double
            Dim strMedBai, strQuery, strCodServ As String
            ' The unit's phase is fetched first because group B picks the last code digit from it.
            strMedBai = checaFase(txtZona.Text, txtLivro.Text, txtConta.Text)
            ' Keeps the first nine digits and swaps the tenth for a group/phase digit. For
            ' "9040000123", group A queries "9040000124", and group B with phase "B" queries
            ' "9040000122" ("M" gives 1, "T" gives 3).
            strCodServ = Strings.Left(astrCodServico, 9)
            strQuery = ""
            strQuery += "SELECT `codigos`.`valor` "
            strQuery += "  FROM `codigos` "
            strQuery += " WHERE `codigos`.`num` = '" & strCodServ

            If UCase(istrGrupo) = "A" Then
                strQuery += "4'"
            ElseIf UCase(istrGrupo) = "B" Then
                If strMedBai = "M" Then
                    strQuery += "1'"
                ElseIf strMedBai = "B" Then
                    strQuery += "2'"
                ElseIf strMedBai = "T" Then
                    strQuery += "3'"
                End If
            End If

            objAtualizaBancoDados.QUERY_NAME = strQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' If several rows match, the last one wins. "standard" formatting gives two decimals
            ' with digit grouping, and no match returns the literal "0,00".
            If (dt.Rows.Count > 0) Then
                For Each dr As DataRow In dt.Rows
                    dblvalor = IIf((IsDBNull(dr("valor"))), 0, dr("valor"))
                    PegaValorServicoFixo = VB6.Format(dblvalor, "standard")
                Next
            Else
                PegaValorServicoFixo = "0,00"
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PegaValorServicoFixo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    Private Function checaFase(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String) As String
        Try
            Dim strQuery As String

            strQuery = ""

            strQuery += "SELECT `uc`.`fase` "
            strQuery += "  FROM `uc_faturamento` as `uc` "
            ' Zone, book and account go through EscapaSql before being embedded, and the group is
            ' uppercased to match the stored value.
            strQuery += " WHERE `uc`.`zona`  = '" & EscapaSql(astrZona) & "' "
            strQuery += "   AND `uc`.`livro` = '" & EscapaSql(astrLivro) & "' "
            strQuery += "   AND `uc`.`conta` = '" & EscapaSql(astrConta) & "' "
            strQuery += "   AND `uc`.`Grupo` = '" + UCase(istrGrupo) + "' "

            objAtualizaBancoDados.QUERY_NAME = strQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' Defaults to "M" both when no unit row matches and when fase is null, so callers
            ' always get a phase letter on success.
            If (dt.Rows.Count > 0) Then
                For Each dr As DataRow In dt.Rows
                    checaFase = Trim(IIf((IsDBNull(dr("fase"))), "M", dr("fase")))
                Next
            Else
                checaFase = "M"
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: checaFase", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function EscapaSql(ByVal astrValor As String) As String
        ' Doubles backslashes and then single quotes, so O'Neil\x becomes O''Neil\\x inside the
        ' quoted literal.
        Return Replace(Replace(astrValor, "\", "\\"), "'", "''")
    End Function


    Private Function PegaValorServicoVariavel(ByVal astrCodServico As String) As String
        Try
            Dim dblvalor As Double
            Dim strQuery, strCodVar As String
            ' Unlike the fixed lookup, the full 10-digit code is used unchanged.
            strCodVar = astrCodServico
            strQuery = ""

            strQuery += "SELECT `codigos`.`valor` "
            strQuery += "  FROM `codigos` "
            strQuery += " WHERE `codigos`.`num` = '" & strCodVar & "' "

            objAtualizaBancoDados.QUERY_NAME = strQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' Same result rules as the fixed price: the last matching row wins, "Standard" format
            ' is used, and "0,00" is returned when nothing matches.
            If (dt.Rows.Count > 0) Then
                For Each dr As DataRow In dt.Rows
                    dblvalor = IIf((IsDBNull(dr("valor"))), 0, dr("valor"))
                    PegaValorServicoVariavel = VB6.Format(dblvalor, "Standard")
                Next
            Else
                PegaValorServicoVariavel = "0,00"
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PegaValorServicoVariavel", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub opbGrupoA_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbGrupoA.CheckedChanged
        Try
            ' Both option buttons raise CheckedChanged on every toggle; only the one becoming
            ' checked writes istrGrupo, so the unchecking event is ignored. Checked is read
            ' late-bound from the sender.
            If eventSender.Checked Then
                istrGrupo = "A"
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbGrupoA_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub opbGrupoB_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbGrupoB.CheckedChanged
        Try
            If eventSender.Checked Then
                istrGrupo = "B"
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbGrupoB_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        Try
            ' Opens the unit locator and passes it "U", this form and an empty string.
            Call frmLocalizaUnidade.Show()
            Call frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, "")
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocalizar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFiltrar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFiltrar.Click
        Try
            ' Zone, book and account must all be non-blank after trimming before the consultation
            ' runs.
            If Len(Trim(txtZona.Text)) > 0 And Len(Trim(txtLivro.Text)) > 0 And Len(Trim(txtConta.Text)) > 0 Then
                Call encheConsulta()
            Else
                MsgBox("Falta informar o identificador da unidade consumidora!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFiltrar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub SetaCodigo(ByVal alngUnidId As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String, Optional ByVal astrSituacao As String = "")
        Try
            ilngUnidId = alngUnidId
            txtZona.Text = astrZona
            txtLivro.Text = astrLivro
            txtConta.Text = astrConta
            ' A group other than A or B leaves istrGrupo and the option buttons as they were.
            If UCase(astrGrupo) = "A" Then
                istrGrupo = "A"
                opbGrupoA.Checked = True
            ElseIf UCase(astrGrupo) = "B" Then
                istrGrupo = "B"
                opbGrupoB.Checked = True
            End If
            ' Must be set before encheComboServicos, whose situation filter reads istrSitUc.
            istrSitUc = astrSituacao

            ' In VB6 format, "mm" after "dd" means month and "MM" after "HH" means minutes, so
            ' these stamp the current date and time.
            txtDataSol.Text = VB6.Format(Date.Now, "dd/mm/yyyy")
            txtHoraSol.Text = VB6.Format(Date.Now, "HH:MM")

            ' Both combos are cleared before refilling so repeated calls do not duplicate items.
            cmbExecutor.Items.Clear()
            cmbServDescri.Items.Clear()
            Call EncheComboExecutor()
            Call encheComboServicos()

            If cmbExecutor.Items.Count > 0 Then
                cmbExecutor.SelectedIndex = 0
            End If

            If cmbServDescri.Items.Count > 0 Then
                cmbServDescri.SelectedIndex = 0
            End If

            ' Called explicitly so the code and value match the current selection whether or not
            ' the assignments above raised the event; with an empty service list it returns at
            ' once.
            Call cmbServDescri_SelectedIndexChanged(cmbServDescri, New System.EventArgs())

            ' Runs the consultation directly, without the blank-field check done by the Filtrar
            ' button.
            Call encheConsulta()

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCodigo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
