' Lets a user pick a billing month, an invoice group (A or B) and either a set of route prefixes
' or a single zona/livro/conta, then processes the matching invoices for Pix charging. The form
' opens only when the PIX.ATIVO setting reads True and the certificate check returns empty text.
' Checking chkporrota switches to route mode, where Processar fills LVRota through BuscaRota and
' Gerar then uses the checked routes. Gerar runs GeraPixGrupoA or GeraPixGrupoB, which build a
' filter fragment and fetch invoices from the nf or nftransicao side. For new nf invoices with a
' positive total they resolve the billing bank through CarregaDadosBanco and call
' GerarBoletoHibrido, GerarPix or BancoNaoImplementado, which add rows to a shared DataTable that
' GerarTxtPixNaoGerado writes as a semicolon-separated file; on the nftransicao side each
' invoice's pix row is deleted and rewritten instead.
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class FrmEnviarBcosPix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Last accepted month/year text. Load stores the raw configuration value here before
    ''' fdataBanco reformats the box, and txtMesAno_Leave replaces it whenever the box text differs;
    ''' within this form only that Leave handler reads it.
    ''' </summary>
    Dim istrMesAnoAnt As String


    ''' <summary>
    ''' Gatekeeper for the screen: the Pix module flag is checked first, then the company
    ''' certificate, and only then is the month loaded and the controls put into account mode (Gerar
    ''' on, route controls off).
    ''' </summary>
    Private Sub FrmEnviarBcos_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Only the exact text True enables the module; any other value the configuration
            ' returns takes the Else branch, which shows the notice and closes the form.
            Dim validaPix As Boolean = IIf(GetConfig("PIX.ATIVO") = "True", True, False)


            If validaPix = True Then

                ' ValidaCertificadoDigitalEmpresa is treated as returning an error message: empty
                ' text means the certificate passed, and any non-empty text is shown to the user
                ' before the form is closed.
                If Not String.IsNullOrEmpty(ValidaCertificadoDigitalEmpresa()) Then
                    MessageBox.Show($"{ValidaCertificadoDigitalEmpresa()}", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                End If

                ' The billing month comes from configuration, is kept in istrMesAnoAnt as read,
                ' and is then passed through fdataBanco, the same call txtMesAno_Leave applies
                ' after editing.
                txtMesAno.Text = GetConfig("mes.ano.faturamento")
                istrMesAnoAnt = txtMesAno.Text

                txtMesAno.Text = fdataBanco(txtMesAno.Text)

                ' The progress bar starts at zero; DoEvents lets the form repaint before the user
                ' acts.
                pgb.Value = 0
                Application.DoEvents()

                ' Initial mode is account mode: Gerar is usable at once with zona/livro/conta,
                ' while the route list, its select-all box and Processar stay disabled until
                ' chkporrota is checked.
                cmdGerar.Enabled = True
                cbProcessar.Enabled = False
                LVRota.Enabled = False
                chktodas.Enabled = False
            Else
                MessageBox.Show("Para acessar esta tela, o módulo PIX precisa estar ativado na tabela de configurações.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End If


        Catch ex As Exception
            ' Every handler in this form follows this pattern: the exception is reported in a
            ' dialog naming the routine and is not rethrown.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmEnviarBcos_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Normalizes the typed month with fdataBanco when focus leaves; text that is blank after
    ''' trimming keeps the user in the box with a warning, otherwise the new value becomes the
    ''' remembered istrMesAnoAnt.
    ''' </summary>
    Private Sub txtMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Leave
        Try

            txtMesAno.Text = fdataBanco(txtMesAno.Text)

            If Len(Trim(txtMesAno.Text)) < 1 Then
                MsgBox("Mês/ano inválidos!", MsgBoxStyle.Exclamation, "Aviso !")
                txtMesAno.Focus()
            ElseIf Len(Trim(txtMesAno.Text)) > 0 Then
                If istrMesAnoAnt <> txtMesAno.Text Then
                    istrMesAnoAnt = txtMesAno.Text
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selecting the whole text on entry makes the next keystroke replace the old month instead of
    ''' appending to it; the zona, conta and livro boxes do the same.
    ''' </summary>
    Private Sub txtMesAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Enter
        Try
            txtMesAno.SelectionStart = 0
            txtMesAno.SelectionLength = Len(txtMesAno.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try
            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Digit-only filter: Backspace (code 8) and the characters 0 through 9 (codes 48 to 57) pass;
    ''' any other key is turned into code 0 and marked Handled, so it never reaches the box. The
    ''' conta and livro boxes use the same filter.
    ''' </summary>
    Private Sub txtZona_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtZona.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            ' The possibly zeroed code is written back before Handled is decided, so an accepted
            ' key keeps its original character.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pads the zona to three digits on leaving, for example 7 becomes 007, so it matches the width
    ''' used in the FATURAS.ZONA filter of the Gera routines.
    ''' </summary>
    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try
            With txtZona
                .Text = VB6.Format(.Text, "000")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try
            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConta.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pads the conta to six digits on leaving, for example 42 becomes 000042.
    ''' </summary>
    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try
            With txtConta
                .Text = VB6.Format(.Text, "000000")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try
            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLivro.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pads the livro to two digits on leaving, for example 3 becomes 03.
    ''' </summary>
    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try
            With txtLivro
                .Text = VB6.Format(.Text, "00")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Switches between the two selection modes. Checked means route mode: the route list,
    ''' select-all, chkTrans and Processar open up, the account boxes close, and Gerar waits until
    ''' BuscaRota finds routes. Unchecked returns to account mode and empties the route list;
    ''' chkTrans is not disabled again on that path.
    ''' </summary>
    Private Sub chkporrota_CheckStateChanged(sender As Object, e As EventArgs) Handles chkporrota.CheckStateChanged
        Try
            If chkporrota.CheckState = CheckState.Checked Then
                LVRota.Enabled = True
                chktodas.Enabled = True
                chkTrans.Enabled = True
                cbProcessar.Enabled = True
                cmdGerar.Enabled = False
                txtZona.Enabled = False
                txtLivro.Enabled = False
                txtConta.Enabled = False
            Else
                cbProcessar.Enabled = False
                LVRota.Enabled = False
                chktodas.Enabled = False
                cbProcessar.Enabled = False
                cmdGerar.Enabled = True
                ' ListView.Clear removes the items and the columns, so a later BuscaRota starts
                ' from an empty list.
                LVRota.Clear()
                txtZona.Enabled = True
                txtLivro.Enabled = True
                txtConta.Enabled = True

            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkporrota_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the select-all box onto every item of LVRota, checking or unchecking each route.
    ''' </summary>
    Private Sub chktodas_CheckedChanged(sender As Object, e As EventArgs) Handles chktodas.CheckedChanged
        Try

            Dim i As Short
            If chktodas.Checked = True Then

                For i = 0 To LVRota.Items.Count - 1
                    LVRota.Items(i).Checked = True
                Next i

            ElseIf chktodas.Checked = False Then

                For i = 0 To LVRota.Items.Count - 1
                    LVRota.Items(i).Checked = False
                Next i

            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chktodas_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFechar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Route lookup needs a month; with an empty box nothing happens. The list is cleared first so
    ''' routes from an earlier search are not mixed with the new result.
    ''' </summary>
    Private Sub cbProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbProcessar.Click

        Try
            If Len(txtMesAno.Text) > 0 Then

                LVRota.Clear()
                BuscaRota()

            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cbProcessar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Only optA selects group A; any other state, including optB, runs the group B routine.
    ''' </summary>
    Private Sub cmdGerar_Click(sender As Object, e As EventArgs) Handles cmdGerar.Click
        Try

            If optA.Checked Then

                Call GeraPixGrupoA()

            Else

                Call GeraPixGrupoB()

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGerar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter (code 13) is handed to TabEnter together with the event arguments; if the code is 0
    ''' afterwards, the keystroke is marked Handled and suppressed.
    ''' </summary>
    Private Sub FrmEnviarBcos_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmEnviarBcos_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FrmEnviarBcos_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmEnviarBcos_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills LVRota with the route prefixes that have invoices for the month and group, taken from
    ''' nf or nftransicao, and enables or disables Gerar depending on whether any were found.
    ''' </summary>
    Private Sub BuscaRota()
        Dim ocx As ListViewItem
        Dim strSql As String
        Dim entidade As New entidadeAtualizaBancoDados
        Dim repositório As New repositorioAtualizaBancoDados
        Dim dt As DataTable

        Try
            txtZona.Text = String.Empty
            txtLivro.Text = String.Empty
            txtConta.Text = String.Empty

            strSql = String.Empty

            ' Groups invoices by the first four characters of rota cast to decimal, with their
            ' total value and count. A rota starting 0012 therefore becomes the number 12, losing
            ' its leading zeros, which is why the Gera routines pad the list text back to four
            ' digits.
            strSql &= "SELECT Distinct cast(LEFT(F.rota,4) as decimal) as rotagrupo, SUM(F.valortot) total, COUNT(*) qtde  "

            ' CheckState is used as a Boolean here, so Checked and Indeterminate both read as True
            ' and select nftransicao; only Unchecked selects nf.
            If chkTrans.CheckState Then
                strSql &= " FROM nftransicao as f "
            Else
                strSql &= " FROM nf as f "
            End If

            ' Single quotes inside the month text are doubled before it is placed between single
            ' quotes, so a quote in the box stays part of the literal.
            strSql &= " WHERE f.mesano = '" & Replace(txtMesAno.Text, "'", "''") & "' "

            ' With neither option checked, no group clause is added and routes of every group are
            ' returned.
            If optA.Checked = True Then
                strSql &= "  AND f.grupo = 'A' "
            ElseIf optB.Checked = True Then
                strSql &= "  AND f.grupo = 'B' "
            End If

            If Len(Trim(txtZona.Text)) > 0 Then
                strSql &= "  AND f.zona = '" & Replace(txtZona.Text, "'", "''") & "' "
            End If

            If Len(Trim(txtLivro.Text)) > 0 Then
                strSql &= "  AND f.livro = '" & Replace(txtLivro.Text, "'", "''") & "' "
            End If

            If Len(Trim(txtConta.Text)) > 0 Then
                strSql &= "  AND f.conta = '" & Replace(txtConta.Text, "'", "''") & "' "
            End If

            ' Ascending order makes the list show routes from lowest to highest prefix.
            strSql &= " GROUP BY rotagrupo ORDER BY rotagrupo ASC"

            ' The repository receives the whole statement through QUERY_NAME and returns the
            ' result as a DataTable.
            entidade.QUERY_NAME = strSql

            dt = repositório.Consultar(entidade)

            ' A non-zero row count converts to True. Only the rotagrupo value becomes list text;
            ' the total and qtde columns are read but not displayed, and rows with a null prefix
            ' are skipped.
            If dt.Rows.Count Then
                For Each row As DataRow In dt.Rows
                    If Not IsDBNull(row("rotagrupo")) Then
                        ocx = LVRota.Items.Add(IIf(IsDBNull(row("rotagrupo")), "", row("rotagrupo")))
                    End If
                Next
                LVRota.Enabled = True
                cmdGerar.Enabled = True
                chktodas.Enabled = True
            Else
                ' No routes for the filter: the user is told and the route controls and Gerar are
                ' disabled, so generation cannot run on an empty selection.
                MsgBox("Não há rotas a serem processadas!", MsgBoxStyle.OkOnly, "Fatwin")
                LVRota.Enabled = False
                cmdGerar.Enabled = False
                chktodas.Enabled = False
            End If


            Cursor = Cursors.Default

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaRota", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Group A generation. A configuration row decides whether invoices that already hold AGENCIA
    ''' and CONTA_CORRENTE are skipped. A filter fragment (month, group, then either the checked
    ''' routes or one account) is handed to the repository through TA. Each invoice is then
    ''' processed on the nf or nftransicao side depending on chkTrans.
    ''' </summary>
    Private Sub GeraPixGrupoA()
        Dim typeScope As String = String.Empty
        Dim strBaura As String
        Dim strBanco As String
        Dim strSQL As String
        Dim objConfig As entidadeConfiguracoes = Nothing
        Dim repoConfig As repositorioConfiguracoes = Nothing
        Dim objBanco As entidadeBanco = Nothing
        Dim objNf As entidadeNf = Nothing
        Dim repoNf As repositorioNf = Nothing
        Dim objNfTrans As entidadeNfTransicao = Nothing
        Dim repoNfTrans As repositorioNfTransicao = Nothing
        Dim objNfPix As entidadeNfPix = Nothing
        Dim repoNfPix As repositorioNfPix = Nothing
        Dim objNfTransicaoPix As entidadeNfTransicaoPix = Nothing
        Dim repoNfTransicaoPix As repositorioNfTransicaoPix = Nothing

        Try

            objConfig = New entidadeConfiguracoes
            repoConfig = New repositorioConfiguracoes

            objBanco = New entidadeBanco

            objNf = New entidadeNf
            repoNf = New repositorioNf

            objNfTrans = New entidadeNfTransicao
            repoNfTrans = New repositorioNfTransicao

            objNfPix = New entidadeNfPix
            repoNfPix = New repositorioNfPix

            objNfTransicaoPix = New entidadeNfTransicaoPix
            repoNfTransicaoPix = New repositorioNfTransicaoPix

            objConfig.NOME = "gerar.debitoautomatico.pix"


            ' Looks up whether a configuration row named gerar.debitoautomatico.pix exists at all;
            ' its value is fetched separately through GetConfig below.
            Dim dadosConfig = repoConfig.Select(objConfig)

            ' True when at least one matching row was found.
            Dim configInutilizado As Boolean = IIf(dadosConfig.Count <> 0, True, False)

            ' With the row present, its trimmed value is used; without it the default is N. Only
            ' the value N turns on the skip of invoices that already have both keys, so a row with
            ' any other value processes every fetched invoice.
            Dim validaDbConfig As Object = IIf(configInutilizado = True, Trim(GetConfig("gerar.debitoautomatico.pix")), "N")

            ' Only a fully Checked state (1) selects the transition table; Unchecked and
            ' Indeterminate fall back to nf.
            strBaura = IIf(chkTrans.CheckState = 1, "nftransicao", "nf")
            strSQL = String.Empty

            ' Turns month text of the form MM/YYYY into the integer YYYYMM by joining the last
            ' four characters with the first two. Text that does not yield a number makes CInt
            ' throw, which ends the routine in the Catch below before any invoice is touched.
            strSQL &= "  AND FATURAS.ANOMES_FAT  = """ & CInt(Microsoft.VisualBasic.Right(txtMesAno.Text, 4) & Microsoft.VisualBasic.Left(txtMesAno.Text, 2)) & """ "

            strSQL &= "  AND FATURAS.GRUPO = 'A' "

            ' Route mode builds an IN list from the checked routes; account mode needs all three
            ' account boxes.
            If chkporrota.CheckState = 1 Then
                Dim strCod As String = String.Empty
                Dim i As Integer

                If LVRota.Items.Count Then
                    For i = 0 To LVRota.Items.Count - 1
                        If LVRota.Items(i).Checked Then
                            ' Each checked route is padded to four digits and wrapped in double
                            ' quotes, with embedded double quotes doubled. The trailing ", " is cut
                            ' below, so routes 12 and 15 give "0012", "0015".
                            strCod &= """" & Replace(VB6.Format(LVRota.Items(i).Text, "0000"), """", """""") & """, "
                        End If
                    Next i
                    ' If no route is checked, strCod stays empty and no route clause is added, so
                    ' every route of the month and group is fetched.
                    If Len(Trim(strCod)) > 0 Then
                        strCod = Microsoft.VisualBasic.Left(strCod, Len(strCod) - 2)

                        strSQL &= "    AND MID(FATURAS.ROTA,1,4) IN(" & strCod & ") " & vbNewLine
                    End If
                End If
            Else
                ' All three boxes must be filled for the account filter; if any is blank, no
                ' account clause is added and the whole group for the month is fetched. The three
                ' tests use And, so each is evaluated.
                If Not String.IsNullOrWhiteSpace(txtZona.Text) And Not String.IsNullOrWhiteSpace(txtLivro.Text) And Not String.IsNullOrWhiteSpace(txtConta.Text) Then
                    strSQL &= " AND FATURAS.ZONA = """ & Replace(txtZona.Text, """", """""") & """ " & vbNewLine
                    strSQL &= " AND FATURAS.LIVRO = """ & Replace(txtLivro.Text, """", """""") & """ " & vbNewLine
                    strSQL &= " AND FATURAS.CONTA = """ & Replace(txtConta.Text, """", """""") & """ " & vbNewLine
                End If
            End If

            Dim objNotas
            Dim dt As DataTable

            ' nf side: invoices come from SelectOthersTables_7 with the fragment in TA.
            If strBaura.ToUpper = "NF" Then
                objNf.TA = strSQL
                objNotas = repoNf.SelectOthersTables_7(objNf)

                If objNotas.Count <> 0 Then

                    ' Seven columns in the exact order GerarBoletoHibrido, GerarPix and
                    ' BancoNaoImplementado pass values to Rows.Add; adding, removing or reordering
                    ' a column must be matched in those three methods.
                    dt = New DataTable
                    dt.Columns.Add("ZONA", GetType(String))
                    dt.Columns.Add("LIVRO", GetType(String))
                    dt.Columns.Add("CONTA", GetType(String))
                    dt.Columns.Add("NUMNF", GetType(Double))
                    dt.Columns.Add("MESANO", GetType(String))
                    dt.Columns.Add("GRUPO", GetType(String))
                    dt.Columns.Add("MENSAGEM", GetType(String))

                    ' The bar's maximum is the invoice count. Invoices skipped by Continue For do
                    ' not advance it, so it can stop short of the end.
                    pgb.Value = 0
                    pgb.Minimum = 0
                    pgb.Maximum = objNotas.Count

                    For Each oNota As entidadeNf In objNotas

                        ' When the configuration resolves to N, invoices whose AGENCIA and
                        ' CONTA_CORRENTE are both non-empty are left untouched; a null in either
                        ' counts as empty and the invoice is processed.
                        If validaDbConfig = "N" Then

                            Dim chavePix As String = IIf(IsDBNull(oNota.AGENCIA) = True, String.Empty, oNota.AGENCIA)
                            Dim chaveQrCode As String = IIf(IsDBNull(oNota.CONTA_CORRENTE) = True, String.Empty, oNota.CONTA_CORRENTE)

                            If Not String.IsNullOrEmpty(chavePix) And Not String.IsNullOrEmpty(chaveQrCode) Then
                                Continue For
                            End If

                        End If

                        ' objNfPix is reused for every invoice, and these three fields are
                        ' overwritten each time to look up an existing pix record for the same
                        ' month, group A and invoice number.
                        objNfPix.MESANO = IIf(IsDBNull(oNota.MESANO) = True, "", oNota.MESANO)
                        objNfPix.GRUPO = "A"
                        objNfPix.NUMNF = IIf(IsDBNull(oNota.NUMNF) = True, 0, oNota.NUMNF)

                        Dim dadosPix = repoNfPix.Select(objNfPix)

                        ' Only invoices without an existing pix record are generated, so running
                        ' the screen again for the same month does not create a second charge for
                        ' an invoice already recorded.
                        If dadosPix.Count = 0 Then

                            ' Invoices with a zero or negative total are skipped without any call
                            ' or CSV row.
                            If oNota.VALORTOT > 0 Then

                                ' BANCO_FATUR holds the internal bank id. A null becomes empty
                                ' text, and Convert.ToInt32 of empty or non-numeric text throws,
                                ' which ends the whole loop in the Catch with no CSV written.
                                strBanco = "" : strBanco = IIf(IsDBNull(oNota.BANCO_FATUR) = True, String.Empty, oNota.BANCO_FATUR)

                                objBanco = New entidadeBanco
                                objBanco.BAN_ID = Convert.ToInt32(strBanco)

                                ' CarregaDadosBanco replaces the object with the stored bank row,
                                ' whose NRBCO is the bank code used below.
                                objBanco = CarregaDadosBanco(objBanco)
                                strBanco = objBanco.NRBCO

                                ' Only the codes 756, 001, 104 and 237 map to a bank label; any
                                ' other code gives empty text and later goes to
                                ' BancoNaoImplementado.
                                If strBanco = "756" Then
                                    strBanco = "SICOOB"
                                ElseIf strBanco = "001" Then
                                    strBanco = "BANCO DO BRASIL"
                                ElseIf strBanco = "104" Then
                                    strBanco = "CAIXA ECONOMICA"
                                ElseIf strBanco = "237" Then
                                    strBanco = "BRADESCO"
                                Else
                                    strBanco = String.Empty
                                End If

                                ' For the 756 bank the scope comes from the TYPE.SCOPE.SICOOB
                                ' setting; only boletoHibrido or pix trigger a call, and any other
                                ' value produces neither a charge nor a CSV row for that invoice.
                                If strBanco = "SICOOB" Then

                                    typeScope = GetConfig("TYPE.SCOPE.SICOOB")

                                    If typeScope = "boletoHibrido" Then
                                        Call GerarBoletoHibrido(oNota, strBanco, objBanco, "A", dt, typeScope)
                                    ElseIf typeScope = "pix" Then
                                        Call GerarPix(oNota, strBanco, objBanco, "A", dt, typeScope)
                                    End If

                                ElseIf strBanco = "BANCO DO BRASIL" Then

                                    ' The 001, 237 and 104 banks always use the hybrid boleto path
                                    ' and pass empty text as the scope.
                                    Call GerarBoletoHibrido(oNota, strBanco, objBanco, "A", dt, String.Empty)

                                ElseIf strBanco = "BRADESCO" Then

                                    Call GerarBoletoHibrido(oNota, strBanco, objBanco, "A", dt, String.Empty)

                                ElseIf strBanco = "CAIXA ECONOMICA" Then

                                    Call GerarBoletoHibrido(oNota, strBanco, objBanco, "A", dt, String.Empty)

                                Else
                                    strBanco = String.Empty
                                    ' Unknown bank codes are still listed in the CSV with an
                                    ' explanatory message.
                                    BancoNaoImplementado(oNota, objBanco, "A", dt)
                                End If

                            End If

                        End If

                        pgb.Value += 1

                    Next

                    ' The CSV is written only if a helper added rows, that is a non-blank result
                    ' from generation or an unsupported bank.
                    If dt.Rows.Count > 0 Then
                        Call GerarTxtPixNaoGerado(dt)
                    End If

                End If

            ElseIf strBaura.ToUpper = "NFTRANSICAO" Then

                ' Transition side: invoices come from SelectOthersTables_2 and no API is called.
                ' Each invoice's NfTransicaoPix row is deleted and, for a positive total,
                ' re-inserted with the bank and scope, so reruns replace rows rather than skip
                ' them.
                objNfTrans.TA = strSQL
                objNotas = repoNfTrans.SelectOthersTables_2(objNfTrans)

                If objNotas.Count <> 0 Then

                    pgb.Value = 0
                    pgb.Minimum = 0
                    pgb.Maximum = objNotas.Count

                    For Each oNota As entidadeNfTransicao In objNotas

                        If validaDbConfig = "N" Then

                            Dim chavePix As String = IIf(IsDBNull(oNota.AGENCIA) = True, String.Empty, oNota.AGENCIA)
                            Dim chaveQrCode As String = IIf(IsDBNull(oNota.CONTA_CORRENTE) = True, String.Empty, oNota.CONTA_CORRENTE)

                            If Not String.IsNullOrEmpty(chavePix) And Not String.IsNullOrEmpty(chaveQrCode) Then
                                Continue For
                            End If

                        End If

                        objNfTransicaoPix.MESANO = IIf(IsDBNull(oNota.MESANO) = True, "", oNota.MESANO)
                        objNfTransicaoPix.GRUPO = "A"
                        objNfTransicaoPix.NUMNF = IIf(IsDBNull(oNota.NUMNF) = True, 0, oNota.NUMNF)

                        ' The delete runs before the total check, so an invoice whose total is
                        ' zero or negative ends with its earlier row removed and nothing inserted.
                        repoNfTransicaoPix.Delete(objNfTransicaoPix)

                        If oNota.VALORTOT > 0 Then

                            objNfTransicaoPix.MESANO = IIf(IsDBNull(oNota.MESANO) = True, "", oNota.MESANO)
                            objNfTransicaoPix.GRUPO = "A"
                            objNfTransicaoPix.NUMNF = IIf(IsDBNull(oNota.NUMNF) = True, 0, oNota.NUMNF)
                            ' The new row starts with empty PIXLEITURA and NOSSONUMERO; this
                            ' routine fills neither.
                            objNfTransicaoPix.PIXLEITURA = String.Empty
                            objNfTransicaoPix.ROTA = Trim(IIf(IsDBNull(oNota.ROTA) = True, "", oNota.ROTA))
                            objNfTransicaoPix.NOSSONUMERO = String.Empty

                            strBanco = "" : strBanco = IIf(IsDBNull(oNota.BANCO_FATUR) = True, String.Empty, oNota.BANCO_FATUR)


                            objBanco = New entidadeBanco
                            objBanco.BAN_ID = Convert.ToInt32(strBanco)

                            objBanco = CarregaDadosBanco(objBanco)

                            strBanco = objBanco.NRBCO

                            If strBanco = "756" Then
                                strBanco = "SICOOB"
                            ElseIf strBanco = "001" Then
                                strBanco = "BANCO DO BRASIL"
                            ElseIf strBanco = "104" Then
                                strBanco = "CAIXA ECONOMICA"
                            ElseIf strBanco = "237" Then
                                strBanco = "BRADESCO"
                            Else
                                strBanco = String.Empty
                            End If

                            ' Group A stores the internal BAN_ID as BANARREC when the code maps to
                            ' a known bank and Nothing otherwise.
                            If strBanco <> String.Empty Then
                                objNfTransicaoPix.BANARREC = objBanco.BAN_ID
                            Else
                                objNfTransicaoPix.BANARREC = Nothing
                            End If

                            objNfTransicaoPix.BANIDENT = strBanco

                            ' Scope for the stored row: the 756 bank takes the configured value,
                            ' the other three known banks boletoHibrido, and unknown banks empty
                            ' text.
                            If strBanco = "SICOOB" Then
                                typeScope = GetConfig("TYPE.SCOPE.SICOOB")
                            ElseIf strBanco = "BANCO DO BRASIL" Then
                                typeScope = "boletoHibrido"
                            ElseIf strBanco = "BRADESCO" Then
                                typeScope = "boletoHibrido"
                            ElseIf strBanco = "CAIXA ECONOMICA" Then
                                typeScope = "boletoHibrido"
                            Else
                                strBanco = String.Empty
                                typeScope = ""
                            End If

                            objNfTransicaoPix.TYPESCOPE = typeScope

                            repoNfTransicaoPix.Insert(objNfTransicaoPix)
                        End If

                        pgb.Value += 1

                    Next
                End If

            End If

            ' Shown after either branch, including when the query returned no invoices; an
            ' exception skips it and shows the error dialog instead.
            MessageBox.Show("Arquivos gerados com sucesso.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GeraPixGrupoA", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Group B generation, same flow as GeraPixGrupoA, except that it filters FATURAS.MESANO_REF,
    ''' uses the SelectOthersTables_8 and SelectOthersTables_3 queries, stores NRBCO as BANARREC on
    ''' the transition side, and reports the number of CSV rows and the output folder after writing
    ''' the file.
    ''' </summary>
    Private Sub GeraPixGrupoB()

        Dim typeScope As String = String.Empty
        Dim strBaura As String
        Dim strBanco As String
        Dim strSQL As String
        Dim objConfig As entidadeConfiguracoes = Nothing
        Dim repoConfig As repositorioConfiguracoes = Nothing
        Dim objBanco As entidadeBanco = Nothing
        Dim objNf As entidadeNf = Nothing
        Dim repoNf As repositorioNf = Nothing
        Dim objNfTrans As entidadeNfTransicao = Nothing
        Dim repoNfTrans As repositorioNfTransicao = Nothing
        Dim objNfPix As entidadeNfPix = Nothing
        Dim repoNfPix As repositorioNfPix = Nothing
        Dim objNfTransicaoPix As entidadeNfTransicaoPix = Nothing
        Dim repoNfTransicaoPix As repositorioNfTransicaoPix = Nothing

        Try

            objConfig = New entidadeConfiguracoes
            repoConfig = New repositorioConfiguracoes

            objBanco = New entidadeBanco

            objNf = New entidadeNf
            repoNf = New repositorioNf

            objNfTrans = New entidadeNfTransicao
            repoNfTrans = New repositorioNfTransicao

            objNfPix = New entidadeNfPix
            repoNfPix = New repositorioNfPix

            objNfTransicaoPix = New entidadeNfTransicaoPix
            repoNfTransicaoPix = New repositorioNfTransicaoPix

            objConfig.NOME = "gerar.debitoautomatico.pix"


            Dim dadosConfig = repoConfig.Select(objConfig)

            Dim configInutilizado As Boolean = IIf(dadosConfig.Count <> 0, True, False)

            ' Same rule as group A: without the configuration row the value is N, which turns on
            ' the skip of invoices that already have both keys.
            Dim validaDbConfig As Object = IIf(configInutilizado = True, Trim(GetConfig("gerar.debitoautomatico.pix")), "N")

            strBaura = IIf(chkTrans.CheckState = 1, "nftransicao", "nf")
            strSQL = String.Empty

            ' Month text of the form MM/YYYY becomes the integer YYYYMM, compared here against
            ' MESANO_REF.
            strSQL &= "  AND FATURAS.MESANO_REF = """ & CInt(Microsoft.VisualBasic.Right(txtMesAno.Text, 4) & Microsoft.VisualBasic.Left(txtMesAno.Text, 2)) & """ " & vbNewLine

            strSQL &= "  AND FATURAS.GRUPO = 'B' "

            If chkporrota.CheckState = 1 Then
                Dim strCod As String = String.Empty
                Dim i As Integer

                If LVRota.Items.Count Then
                    For i = 0 To LVRota.Items.Count - 1
                        If LVRota.Items(i).Checked Then
                            ' Each checked route is padded to four digits, wrapped in double
                            ' quotes and followed by a comma; the final comma and space are cut
                            ' off below.
                            strCod &= """" & Replace(VB6.Format(LVRota.Items(i).Text, "0000"), """", """""") & """, "
                        End If
                    Next i
                    If Len(Trim(strCod)) > 0 Then
                        strCod = Microsoft.VisualBasic.Left(strCod, Len(strCod) - 2)

                        strSQL &= "    AND MID(FATURAS.ROTA,1,4) IN(" & strCod & ") " & vbNewLine
                    End If
                End If
            Else
                ' All three account boxes must be filled; with any blank, the whole group for the
                ' month is fetched.
                If Not String.IsNullOrWhiteSpace(txtZona.Text) And Not String.IsNullOrWhiteSpace(txtLivro.Text) And Not String.IsNullOrWhiteSpace(txtConta.Text) Then
                    strSQL &= " AND FATURAS.ZONA = """ & Replace(txtZona.Text, """", """""") & """ " & vbNewLine
                    strSQL &= " AND FATURAS.LIVRO = """ & Replace(txtLivro.Text, """", """""") & """ " & vbNewLine
                    strSQL &= " AND FATURAS.CONTA = """ & Replace(txtConta.Text, """", """""") & """ " & vbNewLine
                End If
            End If

            Dim objNotas
            Dim dt As DataTable

            If strBaura.ToUpper = "NF" Then
                objNf.TA = strSQL
                ' nf side for group B; the DataTable below keeps the same seven-column order the
                ' helper methods rely on.
                objNotas = repoNf.SelectOthersTables_8(objNf)

                If objNotas.Count <> 0 Then

                    dt = New DataTable
                    dt.Columns.Add("ZONA", GetType(String))
                    dt.Columns.Add("LIVRO", GetType(String))
                    dt.Columns.Add("CONTA", GetType(String))
                    dt.Columns.Add("NUMNF", GetType(Double))
                    dt.Columns.Add("MESANO", GetType(String))
                    dt.Columns.Add("GRUPO", GetType(String))
                    dt.Columns.Add("MENSAGEM", GetType(String))

                    pgb.Value = 0
                    pgb.Minimum = 0
                    pgb.Maximum = objNotas.Count

                    For Each oNota As entidadeNf In objNotas

                        If validaDbConfig = "N" Then

                            Dim chavePix As String = IIf(IsDBNull(oNota.AGENCIA) = True, String.Empty, oNota.AGENCIA)
                            Dim chaveQrCode As String = IIf(IsDBNull(oNota.CONTA_CORRENTE) = True, String.Empty, oNota.CONTA_CORRENTE)

                            If Not String.IsNullOrEmpty(chavePix) And Not String.IsNullOrEmpty(chaveQrCode) Then
                                Continue For
                            End If


                        End If

                        objNfPix.MESANO = IIf(IsDBNull(oNota.MESANO) = True, "", oNota.MESANO)
                        objNfPix.GRUPO = "B"
                        objNfPix.NUMNF = IIf(IsDBNull(oNota.NUMNF) = True, 0, oNota.NUMNF)

                        ' Existing pix records for the month, group B and invoice number make the
                        ' invoice count as already generated.
                        Dim dadosPix = repoNfPix.Select(objNfPix)

                        If dadosPix.Count = 0 Then

                            If oNota.VALORTOT > 0 Then

                                strBanco = "" : strBanco = IIf(IsDBNull(oNota.BANCO_FATUR) = True, String.Empty, oNota.BANCO_FATUR)

                                objBanco = New entidadeBanco
                                ' Empty or non-numeric BANCO_FATUR makes Convert.ToInt32 throw and
                                ' ends the run in the Catch.
                                objBanco.BAN_ID = Convert.ToInt32(strBanco)

                                objBanco = CarregaDadosBanco(objBanco)

                                strBanco = objBanco.NRBCO

                                If strBanco = "756" Then
                                    strBanco = "SICOOB"
                                ElseIf strBanco = "001" Then
                                    strBanco = "BANCO DO BRASIL"
                                ElseIf strBanco = "104" Then
                                    strBanco = "CAIXA ECONOMICA"
                                ElseIf strBanco = "237" Then
                                    strBanco = "BRADESCO"
                                Else
                                    strBanco = String.Empty
                                End If

                                ' The 756 bank follows the TYPE.SCOPE.SICOOB setting; other known
                                ' banks always go to the hybrid boleto path.
                                If strBanco = "SICOOB" Then
                                    typeScope = GetConfig("TYPE.SCOPE.SICOOB")

                                    If typeScope = "boletoHibrido" Then
                                        Call GerarBoletoHibrido(oNota, strBanco, objBanco, "B", dt, typeScope)
                                    ElseIf typeScope = "pix" Then
                                        Call GerarPix(oNota, strBanco, objBanco, "B", dt, typeScope)
                                    End If

                                ElseIf strBanco = "BANCO DO BRASIL" Then

                                    Call GerarBoletoHibrido(oNota, strBanco, objBanco, "B", dt, String.Empty)

                                ElseIf strBanco = "BRADESCO" Then

                                    Call GerarBoletoHibrido(oNota, strBanco, objBanco, "B", dt, String.Empty)

                                ElseIf strBanco = "CAIXA ECONOMICA" Then

                                    Call GerarBoletoHibrido(oNota, strBanco, objBanco, "B", dt, String.Empty)

                                Else
                                    strBanco = String.Empty
                                    BancoNaoImplementado(oNota, objBanco, "B", dt)
                                End If

                            End If

                        End If

                        pgb.Value += 1

                    Next


                    If dt.Rows.Count > 0 Then
                        Call GerarTxtPixNaoGerado(dt)

                        ' Reports the CSV row count and the configured folder; the count covers
                        ' every row the helpers added, whatever text they put in MENSAGEM.
                        MessageBox.Show($"{dt.Rows.Count} arquivos não foram gerados pix, pois se encontra fora dos requisitos minimos , favor verificar a pasta {GetConfig("CAMINHO.PIX.NAO.GERADO")}", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    End If

                End If

            ElseIf strBaura.ToUpper = "NFTRANSICAO" Then

                objNfTrans.TA = strSQL
                objNotas = repoNfTrans.SelectOthersTables_3(objNfTrans)

                If objNotas.Count <> 0 Then

                    pgb.Value = 0
                    pgb.Minimum = 0
                    pgb.Maximum = objNotas.Count

                    For Each oNota As entidadeNfTransicao In objNotas

                        If validaDbConfig = "N" Then

                            Dim chavePix As String = IIf(IsDBNull(oNota.AGENCIA) = True, String.Empty, oNota.AGENCIA)
                            Dim chaveQrCode As String = IIf(IsDBNull(oNota.CONTA_CORRENTE) = True, String.Empty, oNota.CONTA_CORRENTE)

                            If Not String.IsNullOrEmpty(chavePix) And Not String.IsNullOrEmpty(chaveQrCode) Then
                                Continue For
                            End If

                        End If

                        objNfTransicaoPix.MESANO = IIf(IsDBNull(oNota.MESANO) = True, "", oNota.MESANO)
                        objNfTransicaoPix.GRUPO = "B"
                        objNfTransicaoPix.NUMNF = IIf(IsDBNull(oNota.NUMNF) = True, 0, oNota.NUMNF)

                        ' The old transition row is deleted first, so a rerun leaves exactly the
                        ' newly inserted row for a positive total, and none for a zero or negative
                        ' total.
                        repoNfTransicaoPix.Delete(objNfTransicaoPix)

                        If oNota.VALORTOT > 0 Then

                            objNfTransicaoPix.MESANO = IIf(IsDBNull(oNota.MESANO) = True, "", oNota.MESANO)
                            objNfTransicaoPix.GRUPO = "B"
                            objNfTransicaoPix.NUMNF = IIf(IsDBNull(oNota.NUMNF) = True, 0, oNota.NUMNF)
                            objNfTransicaoPix.PIXLEITURA = String.Empty
                            objNfTransicaoPix.ROTA = Trim(IIf(IsDBNull(oNota.ROTA) = True, "", oNota.ROTA))
                            objNfTransicaoPix.NOSSONUMERO = String.Empty

                            strBanco = "" : strBanco = IIf(IsDBNull(oNota.BANCO_FATUR) = True, String.Empty, oNota.BANCO_FATUR)

                            objBanco = New entidadeBanco
                            objBanco.BAN_ID = Convert.ToInt32(strBanco)

                            objBanco = CarregaDadosBanco(objBanco)

                            strBanco = objBanco.NRBCO

                            If strBanco = "756" Then
                                strBanco = "SICOOB"
                            ElseIf strBanco = "001" Then
                                strBanco = "BANCO DO BRASIL"
                            ElseIf strBanco = "104" Then
                                strBanco = "CAIXA ECONOMICA"
                            ElseIf strBanco = "237" Then
                                strBanco = "BRADESCO"
                            Else
                                strBanco = String.Empty
                            End If

                            If strBanco <> String.Empty Then
                                ' Group B stores the bank code NRBCO as BANARREC when the code
                                ' maps to a known bank, and Nothing otherwise.
                                objNfTransicaoPix.BANARREC = objBanco.NRBCO
                            Else
                                objNfTransicaoPix.BANARREC = Nothing
                            End If

                            objNfTransicaoPix.BANIDENT = strBanco

                            If strBanco = "SICOOB" Then
                                typeScope = GetConfig("TYPE.SCOPE.SICOOB")
                            ElseIf strBanco = "BANCO DO BRASIL" Then
                                typeScope = "boletoHibrido"
                            ElseIf strBanco = "BRADESCO" Then
                                typeScope = "boletoHibrido"
                            ElseIf strBanco = "CAIXA ECONOMICA" Then
                                typeScope = "boletoHibrido"
                            Else
                                strBanco = String.Empty
                                typeScope = ""
                            End If

                            objNfTransicaoPix.TYPESCOPE = typeScope

                            repoNfTransicaoPix.Insert(objNfTransicaoPix)
                        End If

                        pgb.Value += 1

                    Next

                End If

            End If

            MessageBox.Show("Arquivos gerados com sucesso.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GeraPixGrupoB", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the DataTable as a semicolon-separated file in the folder named by
    ''' CAMINHO.PIX.NAO.GERADO: first the column names, then one line per row, each value followed
    ''' by a semicolon. The header is ZONA;LIVRO;CONTA;NUMNF;MESANO;GRUPO;MENSAGEM; with a trailing
    ''' separator.
    ''' </summary>
    Private Sub GerarTxtPixNaoGerado(ByRef dt As DataTable)
        Try

            ' The file name carries a 14-digit timestamp built from the database date (year,
            ' month, day, hour, minute, second), so runs in different seconds get different files.
            Dim arq As String = GetConfig("CAMINHO.PIX.NAO.GERADO") & "\ListagemPixNaoGerado_" & VB6.Format(BuscaDataBD(), "yyyymmddHHMMSS") & ".CSV"

            Dim varsaida As Short = FreeFile()

            ' OpenMode.Output creates the file or overwrites one with the same name.
            FileOpen(varsaida, arq, OpenMode.Output)

            Dim linha_arquivo As String = String.Empty

            For Each dc As DataColumn In dt.Columns
                linha_arquivo &= IIf(IsDBNull(dc.ColumnName) = True, "", dc.ColumnName) & ";"
            Next

            PrintLine(varsaida, linha_arquivo)

            For Each dr As DataRow In dt.Rows

                linha_arquivo = String.Empty

                Dim auxcolun As Integer = 0

                For Each dc As DataColumn In dt.Columns
                    ' Values are read by column position, kept in step with the column loop by
                    ' auxcolun; DBNull cells become empty text between separators.
                    linha_arquivo &= IIf(IsDBNull(dr.Item(auxcolun)) = True, "", dr.Item(auxcolun)) & ";"
                    auxcolun += 1
                Next

                PrintLine(varsaida, linha_arquivo)

            Next

            FileClose(varsaida)


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarTxtPixNaoGerado", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the bank by the BAN_ID set on the passed object. When rows come back, the last one
    ''' enumerated is returned (each pass overwrites objBanco); with none, the passed object is
    ''' returned unchanged, carrying only what the caller set. Because the parameter is ByRef, the
    ''' caller's variable is also repointed to the found row.
    ''' </summary>
    Private Function CarregaDadosBanco(ByRef objBanco As entidadeBanco) As entidadeBanco
        Dim repoBanco As New repositorioBanco
        Dim banco = repoBanco.Select_2(objBanco)

        If banco.Count > 0 Then

            For Each oBanco As entidadeBanco In banco
                Try
                    objBanco = oBanco
                Catch ex As Exception

                End Try
            Next

        End If

        Return objBanco
    End Function

    ''' <summary>
    ''' Builds a hybrid boleto request from an nf invoice and its consumer and billing-unit data,
    ''' fills a short CEP from the company record, and calls the API method for the bank label. A
    ''' non-blank returned string becomes a CSV row in the seven-column order of the caller's
    ''' DataTable.
    ''' </summary>
    Sub GerarBoletoHibrido(ByVal objNf As entidadeNf, ByVal strBanco As String, ByVal objBanco As entidadeBanco, ByVal grupo As String, ByRef dt As DataTable, ByRef typeScope As String)
        Dim objBoleto As New entidadeBoletoHibrido
        Dim repoBoleto As New classAPIBoletoHibrido

        ' Null fields become neutral values: 0 for numbers, empty text for strings, and the
        ' current moment for a missing due date.
        objBoleto.NUMNF = IIf(IsDBNull(objNf.NUMNF) = True, 0, objNf.NUMNF)
        objBoleto.ROTA = Trim(IIf(IsDBNull(objNf.ROTA) = True, "", objNf.ROTA))
        objBoleto.VALOR = IIf(IsDBNull(objNf.VALORLIQ) = True, 0, objNf.VALORLIQ)
        objBoleto.DATAVENCIMENTO = IIf(IsDBNull(objNf.DATAVENC) = True, Date.Now, objNf.DATAVENC)
        objBoleto.CPFCNPJ = Trim(IIf(IsDBNull(objNf.entidadeCONSUM.CPF_CNPJ) = True, "", objNf.entidadeCONSUM.CPF_CNPJ))
        objBoleto.NOME = Trim(IIf(IsDBNull(objNf.entidadeUCFATURAMENTO.NOME) = True, "", objNf.entidadeUCFATURAMENTO.NOME))
        objBoleto.ENDERECO = Trim(IIf(IsDBNull(objNf.entidadeUCFATURAMENTO.END) = True, "", objNf.entidadeUCFATURAMENTO.END))
        objBoleto.NUMERO = Trim(IIf(IsDBNull(objNf.entidadeUCFATURAMENTO.NUMERO) = True, "", objNf.entidadeUCFATURAMENTO.NUMERO))
        objBoleto.BAIRRO = Trim(IIf(IsDBNull(objNf.entidadeUCFATURAMENTO.BAIRRO) = True, "", objNf.entidadeUCFATURAMENTO.BAIRRO))
        objBoleto.CIDADE = Trim(IIf(IsDBNull(objNf.entidadeUCFATURAMENTO.CIDADE) = True, "", objNf.entidadeUCFATURAMENTO.CIDADE))
        objBoleto.CEP = Trim(IIf(IsDBNull(objNf.entidadeUCFATURAMENTO.CEP) = True, "", objNf.entidadeUCFATURAMENTO.CEP))
        objBoleto.UF = Trim(IIf(IsDBNull(objNf.entidadeUCFATURAMENTO.UF) = True, "", objNf.entidadeUCFATURAMENTO.UF))
        objBoleto.GRUPO = grupo
        objBoleto.MESANO = IIf(IsDBNull(objNf.MESANO) = True, "", objNf.MESANO)
        objBoleto.CODBARRAS = IIf(IsDBNull(objNf.CODBARRA_IMAGEM) = True, "", objNf.CODBARRA_IMAGEM)
        objBoleto.IMAGEMCODBARRAS = IIf(IsDBNull(objNf.CODBARRA) = True, "", objNf.CODBARRA)

        ' A CEP that is blank or shorter than 8 characters, such as a 7-character value, is
        ' replaced by the company CEP.
        If String.IsNullOrWhiteSpace(objBoleto.CEP) Or objBoleto.CEP.Length < 8 Then
            Dim objEmpresa As New entidadeEmpresa
            Dim repoEmpresa As New repositorioEmpresa

            objEmpresa.CNPJ = String.Empty
            Dim dadoEmpresa = repoEmpresa.Select_1(objEmpresa)
            ' Only a single company row is used; zero or several leave the short CEP in place.
            If dadoEmpresa.Count = 1 Then
                For Each dados As entidadeEmpresa In dadoEmpresa
                    objBoleto.CEP = dados.CEP
                Next
            End If
        End If

        Dim codIdentificacao As String = String.Empty

        ' The label is compared in upper case against the four names the callers assign; any other
        ' label leaves codIdentificacao empty, so no row is added. Only the 756 call passes the
        ' configured scope.
        Select Case strBanco.ToUpper()
            Case "SICOOB"
                codIdentificacao = repoBoleto.GerarCodBarrasEPixSicoob(objBoleto, objBanco.BAN_ID, False, typeScope)
            Case "BANCO DO BRASIL"
                codIdentificacao = repoBoleto.GerarCodBarrasEPixBancoDoBrasil(objBoleto, objBanco.BAN_ID, False)
            Case "BRADESCO"
                codIdentificacao = repoBoleto.GerarCodBarrasEPixBradesco(objBoleto, objBanco.BAN_ID, False)
            Case "CAIXA ECONOMICA"
                codIdentificacao = repoBoleto.GerarCodBarrasEPixCaixaEconomica(objBoleto, objBanco.BAN_ID, False)
        End Select

        ' The API result is stored in the MENSAGEM column; blank results add nothing to the CSV.
        If Not String.IsNullOrWhiteSpace(codIdentificacao) Then
            dt.Rows.Add(objNf.ZONA, objNf.LIVRO, objNf.CONTA, objNf.NUMNF, objNf.MESANO, grupo, codIdentificacao)
        End If
    End Sub

    ''' <summary>
    ''' Builds a smaller Pix-only request (no address) and calls the Pix API; the callers in this
    ''' form reach it only for the 756 bank when its scope setting is pix.
    ''' </summary>
    Sub GerarPix(ByVal objNf As entidadeNf, ByVal strBanco As String, ByVal objBanco As entidadeBanco, ByVal grupo As String, ByRef dt As DataTable, ByRef typeScope As String)
        Dim objPix As New entidadePix
        Dim repoPix As New classAPIPix

        objPix.NUMNF = IIf(IsDBNull(objNf.NUMNF) = True, 0, objNf.NUMNF)
        objPix.ROTA = Trim(IIf(IsDBNull(objNf.ROTA) = True, "", objNf.ROTA))
        objPix.VALOR = IIf(IsDBNull(objNf.VALORLIQ) = True, 0, objNf.VALORLIQ)
        objPix.DATAVENCIMENTO = IIf(IsDBNull(objNf.DATAVENC) = True, Date.Now, objNf.DATAVENC)
        objPix.CPFCNPJ = Trim(IIf(IsDBNull(objNf.entidadeCONSUM.CPF_CNPJ) = True, "", objNf.entidadeCONSUM.CPF_CNPJ))
        objPix.NOME = Trim(IIf(IsDBNull(objNf.entidadeUCFATURAMENTO.NOME) = True, "", objNf.entidadeUCFATURAMENTO.NOME))
        objPix.GRUPO = grupo
        objPix.MESANO = IIf(IsDBNull(objNf.MESANO) = True, "", objNf.MESANO)

        Dim codIdentificacao As String = String.Empty

        Select Case strBanco.ToUpper()
            Case "SICOOB"
                ' The QR code validity comes from the validade.qrcode.pix.sicoob setting, with 60
                ' passed as GetConfig's second argument.
                objPix.VALIDADE_PIX = GetConfig("validade.qrcode.pix.sicoob", 60)
                codIdentificacao = repoPix.GerarPixSicoob(objPix, objBanco.BAN_ID, False, typeScope)
            Case "BANCO DO BRASIL"
            Case "BRADESCO"
            Case "CAIXA ECONOMICA"
        End Select

        ' Like the hybrid boleto path, only a non-blank result adds a CSV row.
        If Not String.IsNullOrWhiteSpace(codIdentificacao) Then
            dt.Rows.Add(objNf.ZONA, objNf.LIVRO, objNf.CONTA, objNf.NUMNF, objNf.MESANO, grupo, codIdentificacao)
        End If
    End Sub

    ''' <summary>
    ''' Adds a CSV row for an invoice whose bank code maps to no supported label. The message embeds
    ''' NRBCO, so the file shows which code was not handled; the row is always added.
    ''' </summary>
    Sub BancoNaoImplementado(ByVal objNf As entidadeNf, ByVal objBanco As entidadeBanco, ByVal grupo As String, ByRef dt As DataTable)

        Dim postMensagem As String = String.Empty

        postMensagem = $"No momento o Pix não está implementado para este banco. Código do Banco - {objBanco.NRBCO}"

        dt.Rows.Add(objNf.ZONA, objNf.LIVRO, objNf.CONTA, objNf.NUMNF, objNf.MESANO, grupo, postMensagem)

    End Sub

End Class
