' Lets an operator record the date a cut-off notice ("reaviso") was delivered for one consumer
' unit, found either by a 28-character barcode or by typed zona, livro and conta. A barcode or the
' typed fields fill the shared identifier fields. BuscaUnidade then loads the unit into the
' labels, and BuscaDadosReaviso fills the grid with its concorte rows. Clicking a grid row copies
' that row into the detail labels, and VerificaSalvar decides whether Salvar may be used.
' cmdSalvar_Click writes the delivery date and the new deadline, logs the event in the unit
' history and reloads everything through BuscaUnidade.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmConfirmaEntrega
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Identifiers shared by every lookup and by the update. ilngConsId and ilngUnidId come from
    ''' the uc_faturamento row, and BuscaDadosReaviso only queries when both are above zero.
    ''' </summary>
    Dim ilngConsId, ilngUnidId As Integer
    ''' <summary>
    ''' istrGrupo holds "A" or "B" and is compared in SQL with the third character of concorte.ta.
    ''' The zona, livro and conta strings are kept zero-padded to 3, 2 and 6 characters by the Leave
    ''' handlers.
    ''' </summary>
    Dim istrGrupo, istrZona, istrLivro, istrConta As String
    ''' <summary>
    ''' Invoice number decoded from a barcode. While it is above zero, BuscaDadosReaviso narrows its
    ''' query to that invoice and istrMesAno, and it stays that way until the barcode box is emptied
    ''' and left.
    ''' </summary>
    Dim idblNumNf As Double
    Dim istrMesAno As String
    ''' <summary>
    ''' Day counts read once at load from configuration. cmdSalvar_Click adds one of them to the
    ''' delivery date to get the new deadline.
    ''' </summary>
    Dim ilngDiasNr, ilngDiasBx As Integer
    ''' <summary>
    ''' This pair is used only for SELECTs through Consultar, in BuscaUnidade and BuscaDadosReaviso.
    ''' </summary>
    Private objAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

    ''' <summary>
    ''' This second pair is used only for the UPDATE in cmdSalvar_Click, through Execute.
    ''' </summary>
    Private objExecAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

    ''' <summary>
    ''' Result table shared by both SELECT routines. BuscaDadosReaviso replaces it while
    ''' BuscaUnidade is still looping over its rows, but the loop keeps going over the first table
    ''' because For Each fetched its Rows once.
    ''' </summary>
    Dim dt As System.Data.DataTable

    ''' <summary>
    ''' Prepares a value for a quoted SQL literal by doubling backslashes, single quotes and double
    ''' quotes. It covers both the '...' and "..." quoting used below, so O'Neil becomes O''Neil.
    ''' The backslash is replaced first, so the backslashes added later are never doubled again.
    ''' </summary>
    Private Function EscapaSql(ByVal valor As String) As String
        Return Replace(Replace(Replace(valor, "\", "\\"), "'", "''"), """", """""")
    End Function

    Private Sub cmdEntregaRota_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEntregaRota.Click
        Try
            frmEntregaReaviso.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdEntregaRota_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the unit search form and hands it this form plus the mode "U". SetaCodigo is the
    ''' public entry point that fills this form from outside.
    ''' </summary>
    Private Sub cmdLocalizarUnidadeConsumidora_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarUnidadeConsumidora.Click
        Try
            frmLocalizaUnidade.Show()
            frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, "")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocalizarUnidadeConsumidora_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Try
            Dim strSql As String
            Dim ilngDias As Integer

            ' lblDtReaviso holds the grid's dd/mm/yyyy text, which CDate parses with the current
            ' culture. If no grid row was clicked the label is empty, CDate throws, and the Catch
            ' below reports it.
            If dtpEntrega.Value < CDate(lblDtReaviso.Text) Then
                MsgBox("A data da entrega do reaviso não pode ser menor que a data do reaviso!", MsgBoxStyle.Critical, "Mensagem do Sistema")
                Exit Sub
            End If


            ' The class code comes from the hidden grid column 11 that was copied into lblClasse.
            ' Class 9105 uses the "tsee" day count and every other class uses the normal one.
            If Trim(lblClasse.Text) = "9105" Then
                ilngDias = ilngDiasBx
            Else
                ilngDias = ilngDiasNr
            End If
            strSql = ""
            strSql = strSql & "UPDATE `concorte` "
            ' The delivery date is written as a quoted date-time literal. The sit expression keeps
            ' a paid ('P') notice as paid and marks any other notice as delivered ('E').
            strSql = strSql & "   SET `concorte`.`dataentrega` = """ & VB6.Format(dtpEntrega.Value, "yyyy-MM-dd hh:mm:ss") & """, "
            strSql = strSql & "       `concorte`.`sit`       = if(`concorte`.`sit`='P',`concorte`.`sit`,'E'), "
            ' New deadline is the delivery date plus ilngDias days. For example, delivery on 10/03
            ' with ilngDias = 15 gives a prazoreav of 25/03 at the same time of day.
            strSql = strSql & "       `concorte`.`prazoreav` = """ & VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, ilngDias, dtpEntrega.Value), "yyyy-MM-dd hh:mm:ss") & """ "
            ' The row is matched on the invoice number with display dots removed, on the
            ' month/year text from the clicked grid row, on the unit identifiers, and on the group
            ' letter found at position 3 of ta (MySQL MID counts from 1).
            strSql = strSql & " WHERE `concorte`.`numnf`  = """ & EscapaSql(Replace(lblNumNf.Text, ".", "")) & """ "
            strSql = strSql & "   AND `concorte`.`mesano` = """ & EscapaSql(lblMesAno.Text) & """ "
            strSql = strSql & "   AND `concorte`.`zona`   = """ & EscapaSql(istrZona) & """ "
            strSql = strSql & "   AND `concorte`.`livro`  = """ & EscapaSql(istrLivro) & """ "
            strSql = strSql & "   AND `concorte`.`conta`  = """ & EscapaSql(istrConta) & """ "
            strSql = strSql & "   AND `concorte`.`unid_id` = " & ilngUnidId
            strSql = strSql & "   AND MID(concorte.ta,3,1) = '" & EscapaSql(istrGrupo) & "' "

            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' Writes a readable history entry for the unit, using the label values and the
            ' delivery date as dd/mm/yyyy.
            ModuloGlobal.AtualizaHistoricoUnidade(ilngUnidId, istrGrupo, "ENTREGUE REAVISO DA FATURA: " & lblNumNf.Text & " " & lblMesAno.Text & " EM: " & VB6.Format(dtpEntrega.Value, "dd/mm/yyyy"))

            ' Reloading clears every label and rebuilds the grid, so the saved row shows its new
            ' state. Salvar stays disabled until a row is clicked again.
            BuscaUnidade()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub frmConfirmaEntrega_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    ''' <summary>
    ''' Bound to TextChanged, so every assignment to lblSitReaviso, including clearing it, rewrites
    ''' the description label. An empty or unknown code shows "Status Indefinido".
    ''' </summary>
    Private Sub lblSitReaviso_Change() Handles lblSitReaviso.TextChanged
        Try
            Select Case lblSitReaviso.Text
                Case "R"
                    lblEstadoReaviso.Text = "Emitido reaviso" '//Reaviso emitido
                Case "E"
                    lblEstadoReaviso.Text = "Entregue reaviso"
                Case "C"
                    lblEstadoReaviso.Text = "U.C. SUSPENDIDA"
                Case "P"
                    lblEstadoReaviso.Text = "Efetivado pagamento"
                Case Else
                    lblEstadoReaviso.Text = "Status Indefinido"
            End Select
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lblSitReaviso_Change", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub opbGrupoA_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbGrupoA.CheckedChanged
        Try
            ' Only the radio button being checked writes istrGrupo. The CheckedChanged that comes
            ' from the other button being unchecked leaves the value alone.
            If eventSender.Checked Then istrGrupo = "A"
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbGrupoA_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub opbGrupoB_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbGrupoB.CheckedChanged
        Try
            If eventSender.Checked Then istrGrupo = "B"
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbGrupoB_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' A barcode and manual entry rule each other out. Any text here locks zona, livro, conta and
    ''' the group buttons, and emptying the box unlocks them and Buscar. The two OLE system colors
    ''' make the locked fields look disabled.
    ''' </summary>
    Private Sub txtBarra_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBarra.TextChanged
        Try
            With txtBarra
                If Len(.Text) = 0 Then
                    txtZona.Enabled = True
                    txtLivro.Enabled = True
                    txtConta.Enabled = True
                    txtZona.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                    txtLivro.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                    txtConta.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                    opbGrupoA.Enabled = True
                    opbGrupoB.Enabled = True
                    cmdBuscar.Enabled = True
                    System.Windows.Forms.Application.DoEvents()
                Else
                    txtZona.Enabled = False
                    txtLivro.Enabled = False
                    txtConta.Enabled = False
                    txtZona.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                    txtLivro.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                    txtConta.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                    opbGrupoA.Enabled = False
                    opbGrupoB.Enabled = False
                    System.Windows.Forms.Application.DoEvents()

                    ' Parsing starts as soon as the trimmed text reaches 28 characters, which lets
                    ' a scanner finish without leaving the field. Leaving the field runs
                    ' VerificaBarras again.
                    If Len(Trim(.Text)) = 28 Then
                        VerificaBarras()
                    End If
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtBarra_TextChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub txtBarra_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBarra.Enter
        Try
            With txtBarra
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtBarra_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub txtBarra_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBarra.Leave
        VerificaBarras()
    End Sub

    ''' <summary>
    ''' Splits a 28-character barcode by fixed positions: 1-3 zona, 4-5 livro, 6-11 conta, 12-20
    ''' invoice number, 21-26 month/year, 27-28 group code. Non-blank text of any other length is
    ''' rejected and focus stays in the box. Blank text clears the decoded values so later lookups
    ''' are not narrowed to an invoice.
    ''' </summary>
    Private Sub VerificaBarras()
        Try
            With txtBarra
                If Len(Trim(.Text)) = 28 Then
                    .Text = Trim(.Text)
                    istrZona = Mid(.Text, 1, 3)
                    istrLivro = Mid(.Text, 4, 2)
                    istrConta = Mid(.Text, 6, 6)
                    ' CDbl throws on non-numeric characters, and the Catch at the end reports it
                    ' with nothing loaded.
                    idblNumNf = CDbl(Mid(.Text, 12, 9))
                    istrMesAno = Mid(.Text, 21, 6)
                    ' Moves the last two characters to the front. Characters "202403" at positions
                    ' 21-26 become "03/2024", the format compared with concorte.mesano.
                    istrMesAno = Microsoft.VisualBasic.Right(istrMesAno, 2) & "/" & Microsoft.VisualBasic.Left(istrMesAno, 4)
                    ' Group code 65 selects group A and any other two-digit value selects B.
                    istrGrupo = IIf(CDbl(Mid(.Text, 27, 2)) = 65, "A", "B")

                    ' B is set before A, so the final radio state matches istrGrupo. Each
                    ' CheckedChanged writes the same letter again.
                    opbGrupoB.Checked = (istrGrupo = "B")
                    opbGrupoA.Checked = (istrGrupo = "A")

                    BuscaUnidade()
                    ' lblRegMax is "0" only when BuscaDadosReaviso found no rows. When a lookup
                    ' was skipped, it keeps the count from the earlier search.
                    If lblRegMax.Text <> "0" Then
                        VerificaSalvar()
                    End If

                    If cmdSalvar.Enabled = True And cmdSalvar.Visible = True Then
                        cmdSalvar.Focus()
                    End If

                    ' When nothing can be saved, the whole barcode is selected again so the next
                    ' scan replaces it.
                    If cmdSalvar.Enabled = False Then
                        txtBarra_Enter(txtBarra, New System.EventArgs())
                    End If
                Else
                    If Len(Trim(.Text)) > 0 Then
                        MsgBox("Código de barra inválido!", MsgBoxStyle.Information, "Mensagem do Sistema")
                        .Focus()
                    Else
                        istrZona = ""
                        istrLivro = ""
                        istrConta = ""
                        idblNumNf = 0
                        istrMesAno = ""
                    End If
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaBarras", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Typing in conta locks the barcode box, and emptying it unlocks the box. Only this field is
    ''' checked, so clearing conta unlocks the barcode box even while zona or livro still hold text.
    ''' The zona and livro handlers below behave the same way.
    ''' </summary>
    Private Sub txtConta_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.TextChanged
        Try
            With txtConta
                If Len(.Text) = 0 Then
                    txtBarra.Enabled = True
                    txtBarra.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                    System.Windows.Forms.Application.DoEvents()
                Else
                    txtBarra.Enabled = False
                    txtBarra.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_TextChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub txtLivro_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.TextChanged
        Try
            With txtLivro
                If Len(.Text) = 0 Then
                    txtBarra.Enabled = True
                    txtBarra.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                    System.Windows.Forms.Application.DoEvents()
                Else
                    txtBarra.Enabled = False
                    txtBarra.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_TextChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub txtZona_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.TextChanged
        Try
            With txtZona
                If Len(.Text) = 0 Then
                    txtBarra.Enabled = True
                    txtBarra.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                    System.Windows.Forms.Application.DoEvents()
                Else
                    txtBarra.Enabled = False
                    txtBarra.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_TextChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try
            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try
            With txtZona
                ' Zero-pads the typed zona to three digits, so "7" becomes "007", the same width
                ' as the barcode's zona part.
                .Text = VB6.Format(.Text, "000")
                istrZona = .Text
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try
            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try
            With txtLivro
                ' Zero-pads livro to two digits, so "3" becomes "03".
                .Text = VB6.Format(.Text, "00")
                istrLivro = .Text
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try
            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try
            With txtConta
                ' Zero-pads conta to six digits, so "42" becomes "000042".
                .Text = VB6.Format(.Text, "000000")
                istrConta = .Text

                ' Leaving conta starts the lookup once all three identifiers are non-blank, so no
                ' click on Buscar is needed.
                If Len(Trim(istrZona)) > 0 And Len(Trim(istrLivro)) > 0 And Len(Trim(istrConta)) > 0 Then BuscaUnidade()
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub cmdBuscar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscar.Click
        Try
            BuscaUnidade()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Main lookup. It disables Salvar, clears all unit and notice fields (which also zeroes
    ''' ilngConsId and ilngUnidId), then looks up the unit by zona, livro and conta. For each row
    ''' found it fills the labels, takes the unit and consumer ids, and loads the notices. Missing
    ''' identifiers or no match show a message and move focus to whichever entry mode is enabled.
    ''' </summary>
    Private Sub BuscaUnidade()
        Try
            Dim strSQL As String
            Dim strCpfCnpj As String
            Dim vlRet As Boolean

            cmdSalvar.Enabled = False

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            LimpaCamposConsumidor()
            If Len(Trim(istrZona)) > 0 And Len(Trim(istrLivro)) > 0 And Len(Trim(istrConta)) > 0 Then
                strSQL = ""
                strSQL = strSQL & "SELECT `nome`, "
                strSQL = strSQL & "       `end`, "
                strSQL = strSQL & "       `numero`, "
                strSQL = strSQL & "       `complement`, "
                strSQL = strSQL & "       `bairro`, "
                strSQL = strSQL & "       `cidade`, "
                strSQL = strSQL & "       `cep`, "
                strSQL = strSQL & "       `uf`, "
                strSQL = strSQL & "       `distrito`, "
                strSQL = strSQL & "       `lote`, "
                strSQL = strSQL & "       `quadra`, "
                strSQL = strSQL & "       `cons_id` , "
                strSQL = strSQL & "       `id`, "
                strSQL = strSQL & "       `cpf_cnpj`, "
                strSQL = strSQL & "       `rg`, "
                strSQL = strSQL & "       `insc`, "
                strSQL = strSQL & "       `situacao` "
                strSQL = strSQL & "  FROM `uc_faturamento` "
                strSQL = strSQL & "   WHERE `zona`  = '" & EscapaSql(istrZona) & "' "
                strSQL = strSQL & "   AND `livro` = '" & EscapaSql(istrLivro) & "' "
                strSQL = strSQL & "   AND `conta` = '" & EscapaSql(istrConta) & "' "

                objAtualizaBancoDados.QUERY_NAME = strSQL

                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then
                    For Each row As DataRow In dt.Rows
                        ' Each label is filled with IIf, which evaluates both branches in every
                        ' case. A null nome shows a placeholder text, and other null columns show
                        ' blank.
                        lblNomeUC.Text = " " & IIf(IsDBNull(row("nome")), "Nome em branco!!!", row("nome"))
                        lblEndereco.Text = " " & IIf(IsDBNull(row("end")), "", row("end"))
                        lblNumero.Text = IIf(IsDBNull(row("numero")), "", row("numero"))
                        lblComplement.Text = " " & IIf(IsDBNull(row("complement")), "", row("complement"))
                        lblBairro.Text = " " & IIf(IsDBNull(row("bairro")), "", row("bairro"))
                        lblCidade.Text = " " & IIf(IsDBNull(row("cidade")), "", row("cidade"))
                        lblLote.Text = IIf(IsDBNull(row("lote")), "", row("lote"))
                        lblQuadra.Text = IIf(IsDBNull(row("quadra")), "", row("quadra"))
                        lblCep.Text = IIf(IsDBNull(row("cep")), "", row("cep"))
                        lblUf.Text = IIf(IsDBNull(row("uf")), "", row("uf"))
                        lblDistrito.Text = " " & IIf(IsDBNull(row("distrito")), "", row("distrito"))

                        strCpfCnpj = IIf(IsDBNull(row("cpf_cnpj")), "", row("cpf_cnpj"))
                        ' A document of 11 or fewer characters is treated as a CPF and paired with
                        ' rg. A longer one is formatted as a CNPJ and paired with insc.
                        If Len(strCpfCnpj) <= 11 Then
                            lblCpfCnpj.Text = moduleGlobal.FormataCPF(strCpfCnpj)
                            lblRgIe.Text = IIf(IsDBNull(row("rg")), "", row("rg"))
                        Else
                            lblCpfCnpj.Text = moduleGlobal.FormataCNPJ(strCpfCnpj)
                            lblRgIe.Text = IIf(IsDBNull(row("insc")), "", row("insc"))
                        End If
                        lblSituacao.Text = IIf(IsDBNull(row("situacao")), "L", row("situacao"))
                        Select Case lblSituacao.Text
                            Case "L"
                                lblSituacao.Text = "LIGADO"
                            Case "D"
                                lblSituacao.Text = "DESLIGADO"
                            Case "C"
                                lblSituacao.Text = "SUSPENDIDO"
                            Case "I"
                                lblSituacao.Text = "DESATIVADO"
                            Case Else
                                lblSituacao.Text = "NÃO LIGADO"
                        End Select
                        ' These ids replace whatever SetaCodigo passed in and are what
                        ' BuscaDadosReaviso and the UPDATE filter on. A null id becomes 0, and
                        ' BuscaDadosReaviso then skips its query.
                        ilngConsId = IIf(IsDBNull(row("cons_id")), 0, row("cons_id"))
                        ilngUnidId = IIf(IsDBNull(row("id")), 0, row("id"))

                        vlRet = BuscaDadosReaviso()

                        ' Right after a lookup, lblSitReaviso is still blank from
                        ' LimpaCamposConsumidor, so this call leaves Salvar disabled. It also
                        ' resets the delivery date picker.
                        If lblRegMax.Text <> "0" Then
                            VerificaSalvar()
                        End If

                        If cmdSalvar.Enabled = True Then
                            cmdSalvar.Focus()
                        End If
                    Next
                Else
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    MsgBox("O identificar " & istrZona & "." & istrLivro & "." & istrConta & ", não foi encontrado", MsgBoxStyle.Information, "Mensagem do Sistema")
                    LimpaCamposConsumidor()
                    If txtZona.Enabled = True Then
                        txtZona.Focus()
                    Else
                        txtBarra.Focus()
                    End If
                    cmdSalvar.Enabled = False
                End If
            Else
                Me.Cursor = System.Windows.Forms.Cursors.Default
                MsgBox("Faltou informar o identificador!!!", MsgBoxStyle.Information, "Mensagem do Sistema")
                LimpaCamposConsumidor()
                If txtZona.Enabled = True Then
                    txtZona.Focus()
                Else
                    txtBarra.Focus()
                End If
            End If

            ' Whenever nothing is saveable, focus goes back to the active entry mode: the typed
            ' fields if they are enabled, otherwise the barcode box.
            If cmdSalvar.Enabled = False Then
                If txtZona.Enabled = True Then
                    txtZona.Focus()
                Else
                    txtBarra.Focus()
                End If
            End If

            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaUnidade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Resets every unit and notice label, cuts the grid down to its header row, and zeroes both
    ''' ids. lblSitReaviso is cleared before lblEstadoReaviso, so the "Status Indefinido" text set
    ''' by the change handler is wiped on the next line. The record counters are not touched here.
    ''' </summary>
    Private Sub LimpaCamposConsumidor()
        Try
            lblNomeUC.Text = ""
            lblEndereco.Text = ""
            lblNumero.Text = ""
            lblComplement.Text = ""

            lblBairro.Text = ""
            lblCidade.Text = ""
            lblUf.Text = ""
            lblLote.Text = ""
            lblQuadra.Text = ""

            lblCep.Text = ""

            lblDistrito.Text = ""
            lblCpfCnpj.Text = ""
            lblRgIe.Text = ""
            lblSituacao.Text = ""
            lblNumNf.Text = ""
            lblMesAno.Text = ""
            lblDtReaviso.Text = ""
            lblDtPrazo.Text = ""
            lblDtEntrega.Text = ""
            lblSitReaviso.Text = ""
            lblEstadoReaviso.Text = ""
            lblDtVecto.Text = ""
            lblValor.Text = ""
            lblDtPagto.Text = ""
            lblClasse.Text = ""
            lblPedidoPrazo.Text = ""
            lblNomeReaviso.Text = ""
            msfReaviso.Rows = 1
            ilngConsId = 0
            ilngUnidId = 0
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LimpaCamposConsumidor", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the concorte notices for the current unit and group into the grid, newest datareav
    ''' first, and sets the record counters. It returns True only when at least one row was found.
    ''' It returns False when an id is zero, when there are no rows, or when an exception is caught,
    ''' because the return value is only assigned at the end.
    ''' </summary>
    Private Function BuscaDadosReaviso() As Boolean
        Try
            Dim vlRet As Boolean = False
            Dim strSql As String
            Dim ilngNumnf As Integer
            Dim strMesano, strDataReav, strPrazoReav, strDataEntrega, strSit As String
            Dim strDataVenc As String
            Dim dblValor As Double
            Dim strDataPag, strCodClas, strDataPrazo As String
            Dim strNome As String

            ' Without both ids nothing is queried, and the grid and counters keep their previous
            ' contents.
            If ilngConsId > 0 And ilngUnidId > 0 Then
                strSql = ""
                strSql = strSql & "SELECT `concorte`.`numnf`, "
                strSql = strSql & "       `concorte`.`mesano`, "
                strSql = strSql & "       `concorte`.`datareav`, "
                strSql = strSql & "       `concorte`.`prazoreav`, "
                strSql = strSql & "       `concorte`.`dataentrega`, "
                strSql = strSql & "       `concorte`.`sit`, "
                strSql = strSql & "       `concorte`.`datavenc`, "
                strSql = strSql & "       `concorte`.`valor`, "
                strSql = strSql & "       `concorte`.`datapag`, "
                strSql = strSql & "       `concorte`.`codclas`, "
                strSql = strSql & "       `concorte`.`dataprazo`, "
                strSql = strSql & "       `concorte`.`nome` "
                strSql = strSql & "  FROM `concorte` "
                strSql = strSql & " WHERE `concorte`.`zona`    = '" & EscapaSql(istrZona) & "' "
                strSql = strSql & "   AND `concorte`.`livro`   = '" & EscapaSql(istrLivro) & "' "
                strSql = strSql & "   AND `concorte`.`conta`   = '" & EscapaSql(istrConta) & "' "
                strSql = strSql & "   AND `concorte`.`unid_id` = " & ilngUnidId & " "
                strSql = strSql & "   AND MID(concorte.ta,3,1) = '" & EscapaSql(istrGrupo) & "'"
                ' A decoded barcode restricts the list to that single invoice and month. Manual
                ' entry, with idblNumNf at 0, lists all notices of the unit.
                If idblNumNf > 0 Then
                    strSql = strSql & "   AND `concorte`.`numnf` = """ & idblNumNf & """ "
                    strSql = strSql & "   AND `concorte`.`mesano` = """ & EscapaSql(istrMesAno) & """ "
                End If
                strSql = strSql & " ORDER BY `concorte`.`datareav` DESC "

                objAtualizaBancoDados.QUERY_NAME = strSql

                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then
                    vlRet = True
                    lblRegMin.Text = 1
                    lblRegMax.Text = dt.Rows.Count
                    lblRegAtu.Text = 1

                    ' Each row is appended below the existing grid rows. LimpaCamposConsumidor
                    ' must have cut the grid to its header first, or old rows would stay on
                    ' screen.
                    For Each row As DataRow In dt.Rows
                        ilngNumnf = IIf(IsDBNull(row("numnf")), "", row("numnf"))
                        strMesano = IIf(IsDBNull(row("mesano")), "", row("mesano"))
                        strDataReav = IIf(IsDBNull(row("datareav")), "", row("datareav"))
                        strPrazoReav = IIf(IsDBNull(row("prazoreav")), "", row("prazoreav"))
                        strDataEntrega = IIf(IsDBNull(row("dataentrega")), "", row("dataentrega"))
                        strSit = IIf(IsDBNull(row("sit")), "", row("sit"))
                        strDataVenc = IIf(IsDBNull(row("datavenc")), "", row("datavenc"))
                        dblValor = IIf(IsDBNull(row("valor")), 0, row("valor"))
                        strDataPag = IIf(IsDBNull(row("datapag")), "", row("datapag"))
                        strCodClas = IIf(IsDBNull(row("codclas")), "", row("codclas"))
                        strDataPrazo = IIf(IsDBNull(row("dataprazo")), "", row("dataprazo"))
                        strNome = IIf(IsDBNull(row("nome")), "", row("nome"))

                        With msfReaviso
                            .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                            .Rows = .Rows + 1
                            .set_TextMatrix(.Rows - 1, 0, strNome)
                            .set_TextMatrix(.Rows - 1, 1, ilngNumnf)
                            .set_TextMatrix(.Rows - 1, 2, strMesano)
                            .set_TextMatrix(.Rows - 1, 3, strSit)
                            ' Dates are formatted as dd/mm/yyyy from their string form. A null
                            ' date was turned into an empty string and fills an empty cell.
                            .set_TextMatrix(.Rows - 1, 4, VB6.Format(strDataReav, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 5, VB6.Format(strPrazoReav, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 6, VB6.Format(strDataEntrega, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 7, VB6.Format(strDataPrazo, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 8, VB6.Format(strDataVenc, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 9, VB6.Format(strDataPag, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 10, dblValor)
                            ' Column 11 holds the class code. MontaGrid gives it zero width, and
                            ' the click handler copies it to lblClasse for the day-count choice in
                            ' cmdSalvar_Click.
                            .set_TextMatrix(.Rows - 1, 11, strCodClas)
                        End With

                    Next
                Else
                    vlRet = False
                    lblRegMin.Text = 0
                    lblRegMax.Text = 0
                    lblRegAtu.Text = 0
                End If
            End If

            BuscaDadosReaviso = vlRet
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaDadosReaviso", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' The delivery date starts as now and stays disabled until VerificaSalvar allows saving. The
    ''' configured day counts are converted to Integer, and the default group is read from the radio
    ''' buttons as designed.
    ''' </summary>
    Private Sub frmConfirmaEntrega_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            dtpEntrega.Value = System.DateTime.Now
            dtpEntrega.Enabled = False

            ilngDiasNr = moduleGlobal.GetConfig("reaviso.prazo.normal.dias", Nothing, Nothing, "")
            ilngDiasBx = moduleGlobal.GetConfig("reaviso.prazo.tsee.dias", Nothing, Nothing, "")
            istrGrupo = IIf(opbGrupoB.Checked = True, "B", "A")

            ilngConsId = 0
            ilngUnidId = 0

            MontaGrid()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmConfirmaEntrega_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Salvar is enabled for a delivered-pending notice ("R") whatever its delivery date. It is
    ''' also enabled for a paid notice ("P") that has no delivery date yet, because And binds
    ''' tighter than Or here. Each call also resets the delivery date to now and ties the picker's
    ''' enabled state to Salvar.
    ''' </summary>
    Private Sub VerificaSalvar()
        Try
            If Trim(lblSitReaviso.Text) = "R" Or (Trim(lblSitReaviso.Text) = "P") And Trim(lblDtEntrega.Text) = "" Then
                cmdSalvar.Enabled = True
            Else
                cmdSalvar.Enabled = False
            End If
            dtpEntrega.Value = System.DateTime.Now
            dtpEntrega.Enabled = cmdSalvar.Enabled
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaSalvar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Form-level keys: Enter (13) goes to the shared TabEnter helper, and Escape (27) closes the
    ''' form. KeyAscii is written back to the event afterwards, and a value of 0 at that point marks
    ''' the key as handled so it is not processed further.
    ''' </summary>
    Private Sub frmConfirmaEntrega_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            Select Case KeyAscii
                Case 13
                    moduleGlobal.TabEnter(KeyAscii, eventArgs)
                Case 27
                    cmdFechar_Click(cmdFechar, New System.EventArgs())
            End Select

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmConfirmaEntrega_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Entry point for other forms. It sets the text boxes and the identifier fields and then runs
    ''' the lookup, so the query uses astrGrupo even before the radio buttons change. Setting the
    ''' text boxes also triggers their TextChanged handlers, which lock the barcode box. The
    ''' ilngUnidId given here is replaced by the id read in BuscaUnidade.
    ''' </summary>
    Public Sub SetaCodigo(ByVal alngUnidId As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String)
        Try
            txtZona.Text = astrZona
            txtLivro.Text = astrLivro
            txtConta.Text = astrConta
            istrZona = astrZona
            istrLivro = astrLivro
            istrConta = astrConta
            ilngUnidId = alngUnidId
            istrGrupo = astrGrupo
            BuscaUnidade()
            ' Group values other than "A" or "B" leave the radio buttons as they were, while
            ' istrGrupo still holds the value passed in.
            If astrGrupo = "A" Then
                opbGrupoA.Checked = True
            ElseIf astrGrupo = "B" Then
                opbGrupoB.Checked = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCodigo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the 12-column grid once, at load. Column 11 has zero width and no header, so the
    ''' class code it holds stays hidden. Redraw is switched off during setup to avoid repainting
    ''' after each change.
    ''' </summary>
    Private Sub MontaGrid()
        Try
            With msfReaviso
                .Cols = 12
                .Redraw = False

                .set_ColWidth(0, 3000)
                .set_ColWidth(1, 800)
                .set_ColWidth(2, 700)
                .set_ColWidth(3, 700)
                .set_ColWidth(4, 1000)
                .set_ColWidth(5, 1000)
                .set_ColWidth(6, 1000)
                .set_ColWidth(7, 1000)
                .set_ColWidth(8, 1000)
                .set_ColWidth(9, 1000)
                .set_ColWidth(10, 1000)
                .set_ColWidth(11, 0)

                .set_TextMatrix(0, 0, "Nome")
                .set_TextMatrix(0, 1, "Fatura")
                .set_TextMatrix(0, 2, "Mês\Ano")
                .set_TextMatrix(0, 3, "Situação")
                .set_TextMatrix(0, 4, "Reaviso")
                .set_TextMatrix(0, 5, "Prazo")
                .set_TextMatrix(0, 6, "Entrega")
                .set_TextMatrix(0, 7, "Pedido Prazo")
                .set_TextMatrix(0, 8, "Vencimento")
                .set_TextMatrix(0, 9, "Pagamento")
                .set_TextMatrix(0, 10, "Valor")

                .Redraw = True
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected grid row into the detail labels by column index. Column 2 (month/year)
    ''' goes to lblMesAno, and column 3 (situation code) goes to lblSitReaviso, which fires its
    ''' change handler. VerificaSalvar then decides from these labels whether Salvar may be used. A
    ''' click on the header row copies the header texts instead of data.
    ''' </summary>
    Private Sub msfReaviso_ClickEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msfReaviso.ClickEvent
        Try
            Dim strNome, strFatura, strStatus, strDataReav, strDataPrazo, strDataEntrega, strDataPedidoPrazo, strDataVencto, strDataPagto, strValor, strSituacaoReav, strClasse As Object

            With msfReaviso
                strNome = .get_TextMatrix(.RowSel, 0)
                strFatura = .get_TextMatrix(.RowSel, 1)
                strStatus = .get_TextMatrix(.RowSel, 2)
                strSituacaoReav = .get_TextMatrix(.RowSel, 3)
                strDataReav = .get_TextMatrix(.RowSel, 4)
                strDataPrazo = .get_TextMatrix(.RowSel, 5)
                strDataEntrega = .get_TextMatrix(.RowSel, 6)
                strDataPedidoPrazo = .get_TextMatrix(.RowSel, 7)
                strDataVencto = .get_TextMatrix(.RowSel, 8)
                strDataPagto = .get_TextMatrix(.RowSel, 9)
                strValor = .get_TextMatrix(.RowSel, 10)
                strClasse = .get_TextMatrix(.RowSel, 11)

                lblNumNf.Text = strFatura
                lblMesAno.Text = strStatus
                lblDtReaviso.Text = strDataReav
                lblDtPrazo.Text = strDataPrazo
                lblDtEntrega.Text = strDataEntrega
                lblSitReaviso.Text = strSituacaoReav
                lblDtVecto.Text = strDataVencto
                lblValor.Text = strValor
                lblDtPagto.Text = strDataPagto
                lblClasse.Text = strClasse
                lblPedidoPrazo.Text = strDataPedidoPrazo
                lblNomeReaviso.Text = strNome

                VerificaSalvar()
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: msfReaviso_ClickEvent", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

End Class
