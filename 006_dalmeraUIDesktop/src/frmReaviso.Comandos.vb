' Runs the user commands of the frmReaviso screen: the filter, process, print and close buttons,
' the selection-mode radio buttons, and the formatting and key filtering of its text boxes. Load
' prepares the grids, lists and auxiliary table, and in automatic mode runs filtering and then
' processing back to back behind a wait window. ExecuteFiltrar, ExecuteProcessar and the print
' handler share one pattern: disable the command buttons and LigDes, show a status line, do the
' work, then re-enable. The sTerminouExecucao flag, set only when filtering finishes, decides
' whether the automatic run goes on to processing.
Option Strict Off
Option Explicit On

Imports dalmera.Domain.Core.Enumerators
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmReaviso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These controls are declared WithEvents so the Handles clauses below can attach to them; the
    ''' radio-button handlers enable or disable the three text boxes and the search button together.
    ''' </summary>
    Public WithEvents dtpVecto As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpReaviso As System.Windows.Forms.DateTimePicker
    Public WithEvents cmdBuscaUc As System.Windows.Forms.Button
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtConta As System.Windows.Forms.TextBox
    Public WithEvents opbIndividual As System.Windows.Forms.RadioButton

    Private Sub lsvBancos_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lsvBancos.ItemCheck

    End Sub

    ''' <summary>
    ''' Double-clicking a row moves it from mfgDados to mfgNaoEntrou and renumbers the rows.
    ''' Example: mfgDados has a header and 3 data rows and row 2 is selected; columns 1 to 14 go
    ''' into a new last row of mfgNaoEntrou, row 2 is removed, and the old row 3 becomes row 2 with
    ''' column 0 set to "2".
    ''' </summary>
    Private Sub mfgDados_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgDados.DblClick
        Try

            Dim i As Short
            Dim X As Integer
            Dim lrow As Integer

            With mfgDados
                ' Painting is switched off while rows are copied and removed so the grid is
                ' redrawn once at the end instead of after each cell change.
                .Redraw = False
                If .RowSel > 0 Then
                    ' When only the header and one data row remain, the grid is cut back to its
                    ' header row and the row is not copied to mfgNaoEntrou.
                    If .Rows > 2 Then
                        mfgNaoEntrou.Rows = mfgNaoEntrou.Rows + 1
                        ' Column 0 of each grid holds the row's own index as text, used as a
                        ' running number.
                        mfgNaoEntrou.TextMatrix(mfgNaoEntrou.Rows - 1, 0) = CStr(mfgNaoEntrou.Rows - 1)
                        '<colocar_se_houver_nova coluna grayed=true>
                        For i = 1 To 14
                            mfgNaoEntrou.TextMatrix(mfgNaoEntrou.Rows - 1, i) = .TextMatrix(.RowSel, i)
                        Next
                        lrow = .RowSel
                        .RemoveItem(.RowSel)
                        For X = lrow To .Rows - 1
                            .TextMatrix(X, 0) = CStr(X)
                        Next
                    Else
                        .Rows = 1
                    End If
                End If
                .Redraw = True
                ' The label shows the rows left in mfgDados against the total of both grids; "+"
                ' binds tighter than "&", so 3 rows left and 2 moved gives " Procesado: 3 de 5".
                lblInfo.Text = " Procesado: " & (.Rows - 1) & " de " & (.Rows - 1) + (mfgNaoEntrou.Rows - 1)
                lblInfo.Refresh()
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: mfgDados_DblClick" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Both radio handlers fire when the selection changes, but only the one becoming checked acts.
    ''' eventSender.Checked is late bound, which Option Strict Off allows. Individual mode enables
    ''' the zona, livro and conta boxes and the search button; route mode enables only lsvRotas.
    ''' </summary>
    Private Sub opbIndividual_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbIndividual.CheckedChanged
        Try
            If eventSender.Checked Then
                txtZona.Enabled = opbIndividual.Checked
                txtLivro.Enabled = opbIndividual.Checked
                txtConta.Enabled = opbIndividual.Checked
                cmdBuscaUc.Enabled = opbIndividual.Checked
                lsvRotas.Enabled = opbRota.Checked
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbIndividual_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub opbRota_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbRota.CheckedChanged
        Try
            If eventSender.Checked Then
                lsvRotas.Enabled = opbRota.Checked
                txtZona.Enabled = opbIndividual.Checked
                txtLivro.Enabled = opbIndividual.Checked
                txtConta.Enabled = opbIndividual.Checked
                cmdBuscaUc.Enabled = opbIndividual.Checked
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbRota_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Selecting the whole text on entry lets a new value replace the old one without clearing it
    ''' first.
    ''' </summary>
    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try
            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        ' On leaving, the account is zero-padded to six digits, so "123" becomes "000123".
        txtConta.Text = VB6.Format(txtConta.Text, "000000")
    End Sub

    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try
            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        ' The livro value is zero-padded to two digits, so "5" becomes "05".
        txtLivro.Text = VB6.Format(txtLivro.Text, "00")
    End Sub

    Private Sub txtValor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Enter
        Try
            With txtValor
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtValor_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lets through only digits, backspace, Enter and a single decimal comma, with a period turned
    ''' into a comma. Example: with "12" in the box, typing "." gives "12,", and a second "." is
    ''' dropped because a comma is already there. Enter is handed to TabEnter.
    ''' </summary>
    Private Sub txtValor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf Not KeyAscii = 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                If KeyAscii = 46 Then
                    'VIRGULA ATRAVES DO PONTO
                    KeyAscii = 44
                End If
                If Not KeyAscii = 44 Then
                    KeyAscii = 0
                Else
                    'EVITA MAIS DE UMA VIRGULA
                    If InStr(1, txtValor.Text, ",") > 0 Then
                        KeyAscii = 0
                    End If
                End If
            End If
            ' A code of 0 marks the key as handled, so the rejected character never reaches the
            ' box.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtValor_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try
            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        ' The zona value is zero-padded to three digits, so "7" becomes "007".
        txtZona.Text = VB6.Format(txtZona.Text, "000")
    End Sub

    Private Sub frmReaviso_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            ' Esc (27) closes the form, and Enter (13) is passed to TabEnter.
            If KeyAscii = 27 Then
                Me.Close()
            ElseIf KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmReaviso_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Process and print stay disabled until a filter has run. The grid layout, the route and bank
    ''' lists and the auxiliary table are all set up before any automatic run uses them.
    ''' </summary>
    Private Sub frmReaviso_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            cmdProcessar.Enabled = False
            cmdImprimir.Enabled = False
            lblInfo.Text = " "
            lblInfo.Refresh()
            ' The due date starts as the current date and time, passed through VB6.Format and back
            ' through CDate.
            dtpVecto.Value = CDate(VB6.Format(Now, "dd/mm/yyyy hh:mm:ss"))

            Call MontaGrid()
            Call CarregaRotas()
            Call CarregaBancos()
            Call sCriaTabelaAuxiliar()

            ' Executa em modo automático?
            If sExecutaAutomatico Then
                ' Pegar a data de 1 dia antes
                dtpVecto.Value = CDate(VB6.Format(DateAdd(DateInterval.Day, -1, Now), "dd/mm/yyyy hh:mm:ss"))
                ' Marcar a opção que inclui os clientes cortados
                chkIncluirCortados.Checked = True
                ' Group A accounts are excluded only when the company acronym is "PRITAVEX". Every
                ' other company includes them.
                chkIncluirGrupoA.Checked = If(gstrEmpresa_Sigla = "PRITAVEX", False, True)
                chkIncluirIlumPub.Checked = True
                chkIncluirPublico.Checked = True

                ' Alerta ao usuário entre as etapas
                Dim sfrmAguarde = New frmAguarde
                sfrmAguarde.lbMensagem.Text = "Processando Reavisos"
                ' Show(Me) opens the wait window without blocking and makes this form its owner,
                ' so ExecutaAutomatico runs while the window is visible.
                sfrmAguarde.Show(Me)

                ' Executa a pesquisa
                Call ExecutaAutomatico()
                ' Closed here as .NET closes an owned window with its owner (Mono leaves it open).
                sfrmAguarde.Close()
                ' The close button is enabled again when the automatic run ends, whether or not
                ' processing took place.
                cmdFechar.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmReaviso_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Processing runs only if sTerminouExecucao is set. ExecuteFiltrar sets it only after
    ''' CarregarGrid returns, and it is not cleared here, so it keeps any value it already had.
    ''' </summary>
    Private Sub ExecutaAutomatico()
        Try

            Call ExecuteFiltrar()

            If sTerminouExecucao Then
                ' Processa
                Call ExecuteProcessar()
            End If


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmReaviso_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Every command button is disabled before the search, so no second command can start while it
    ''' runs. Afterwards print stays disabled, which means a printout is possible only after
    ''' processing.
    ''' </summary>
    Private Sub ExecuteFiltrar()
        Try

            Me.Cursor = Cursors.WaitCursor

            cmdProcessar.Enabled = False
            cmdImprimir.Enabled = False
            cmdFechar.Enabled = False
            cmdFiltrar.Enabled = False

            LigDes(False)
            lblInfo.Text = " Aguarde, buscando faturas vencidas com os filtros selecionados acima..."
            lblInfo.Refresh()
            ' DoEvents handles pending messages so the status text and the wait window are painted
            ' before the long CarregarGrid call; the buttons were disabled beforehand, so queued
            ' clicks cannot start another run.
            Application.DoEvents()

            Call CarregarGrid()
            LigDes(True)

            cmdFiltrar.Enabled = True
            cmdFechar.Enabled = True
            cmdProcessar.Enabled = True
            Me.Cursor = Cursors.Default
            sTerminouExecucao = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFiltrar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Uses the same disable, work and re-enable pattern as filtering, around ProcessarReaviso. It
    ''' is the only path shown that enables cmdImprimir.
    ''' </summary>
    Private Sub ExecuteProcessar()

        Try

            Me.Cursor = Cursors.WaitCursor

            cmdFiltrar.Enabled = False
            cmdFechar.Enabled = False
            cmdImprimir.Enabled = False
            cmdProcessar.Enabled = False

            LigDes(False)
            lblInfo.Text = " Aguarde, processando..."
            lblInfo.Refresh()
            Application.DoEvents()

            Call ProcessarReaviso()

            LigDes(True)

            cmdProcessar.Enabled = True
            cmdFiltrar.Enabled = True
            cmdImprimir.Enabled = True
            cmdFechar.Enabled = True

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub cmdFiltrar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFiltrar.Click
        ' The button and the automatic run share this routine, so any change to it affects both.
        ExecuteFiltrar()
    End Sub

    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
        ExecuteProcessar()
    End Sub

    ''' <summary>
    ''' Print disables the commands, calls sDadosEmpresa with the company fields, chooses the report
    ''' name and hands it to lPrint.
    ''' </summary>
    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click

        Try
            Me.Cursor = Cursors.WaitCursor

            cmdFiltrar.Enabled = False
            cmdFechar.Enabled = False
            cmdImprimir.Enabled = False
            cmdProcessar.Enabled = False

            LigDes(False)
            Call sDadosEmpresa(Limagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

            ' A checked chkModelo2 selects the "grupo_A" report layout; otherwise the default
            ' report is used.
            If chkModelo2.CheckState = CheckState.Checked Then
                sNomeRelatorio = "rptReavisoPritavex_grupo_A"
            Else
                sNomeRelatorio = "rptReavisoPritavex"
            End If

            lPrint(sNomeRelatorio)
            LigDes(True)

            cmdProcessar.Enabled = True
            cmdFiltrar.Enabled = True
            cmdImprimir.Enabled = True
            cmdFechar.Enabled = True
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub
End Class
