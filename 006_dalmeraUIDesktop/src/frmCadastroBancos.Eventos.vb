' Runs the bank registration form's events: it loads and sorts the bank list, opens a bank for
' editing on double-click, and saves or deletes it through lInsert, lUpdate and lDelete. After
' each change it refreshes the list with lAtualizaList and resets the form with LigDesFrame(True).
' The debit and credit account code boxes are filled either by a direct lookup on Enter or through
' the shared frmPesquisaSimples search. vresultDebito and vresultCredito record which side opened
' that search. Each handler traps its own exceptions and shows Err.Description together with the
' routine name, so no error reaches the caller.
Imports System.Windows.Forms
Imports dalmera.ENTIDADE
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports dalmera.UTIL
Partial Friend Class frmCadastroBancos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below can attach to these controls; replacing a
    ''' control instance detaches its old handlers and attaches the new ones.
    ''' </summary>
    Public WithEvents lvwBancos As System.Windows.Forms.ListView
    Public WithEvents cmdLocalizar As System.Windows.Forms.Button
    Public WithEvents cmdNovo As System.Windows.Forms.Button
    Public WithEvents cmdExcluir As System.Windows.Forms.Button
    Public WithEvents cmdSair As System.Windows.Forms.Button
    Public WithEvents cmdSalvar As System.Windows.Forms.Button
    Public WithEvents cmdLimparcred As System.Windows.Forms.Button
    Public WithEvents cmdLocCred As System.Windows.Forms.Button
    Public WithEvents cmdLimpardeb As System.Windows.Forms.Button
    Public WithEvents cmdLocdeb As System.Windows.Forms.Button
    Public WithEvents txtcodcred As TextBox
    Public WithEvents txtcoddeb As TextBox

    Private Sub FrmCadBancos_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            'os comandos foram substituidos por funcoes para melhor visualizacao e execucao
            lAtualizaList()
            ' LigDesFrame(True) puts the form in its browse state after the list is filled; the
            ' same call follows every successful save or delete.
            LigDesFrame(True)

            ' Reads the account mask from configuration with an empty fallback, and applies the
            ' same value to both the debit and credit boxes so the two accounts share one format.
            Me.vMascaraContaDebito = GetConfig("conta.mascara", Nothing, Nothing, "")
            Me.mskContaDebito.Mask = Me.vMascaraContaDebito
            Me.mskContaCredito.Mask = Me.vMascaraContaDebito

            ' The postal code mask comes from its own configuration key, independent of the
            ' account mask.
            Me.vMascaraCep = GetConfig("cep.mascara", Nothing, Nothing, "")
            Me.mskcep.Mask = Me.vMascaraCep


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: FrmCadBancos_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lvwBancos_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwBancos.ColumnClick
        ' Each click builds a new comparer for the clicked column index, so sorting always follows
        ' the last column clicked.
        Dim clickedCol As ColumnHeader = Me.lvwBancos.Columns(eventArgs.Column)

        Try

            'Set the ListView column sorter to a new instance of the ListViewItemComparer class.
            Me.lvwBancos.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)

            ' Perform the sort with these new sort options.
            Me.lvwBancos.Sort()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: lvwBancos_ColumnClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lvwBancos_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwBancos.DoubleClick
        Try
            ' The count check keeps the handler from running on an empty list. The focused item's
            ' Name is used as the record key, trimmed before it goes to lEdit.
            If Me.lvwBancos.Items.Count > 0 Then
                lEdit(Me.lvwBancos.FocusedItem.Name.Trim)
                ' LigDesFrame(False) switches the form into edit mode only after lEdit has loaded
                ' the record.
                LigDesFrame(False)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: lvwBancos_DoubleClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkDebito_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDebito.CheckStateChanged
        Try
            ' The state passed on is read from the checkbox's Enabled property, not from its check
            ' state.
            LigDes(Me.chkDebito.Enabled)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: chkDebito_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub txtB04_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtB04.TextChanged
        ' txtB04 is a control array, so the sender is turned into an index to find which box
        ' raised the event.
        Dim Index As Short = txtB04.GetIndex(eventSender)
        Try
            With Me.txtB04(Index)
                ' When a box fills to its limit it moves on as if Enter were pressed. For example,
                ' with MaxLength 4, typing "0001" gives a trimmed length of 4 and sends Cr to the
                ' form's key handler, which calls TabEnter.
                If Len(Trim(.Text)) = .MaxLength Then
                    FrmCadBancos_KeyPress(Me, New System.Windows.Forms.KeyPressEventArgs(ControlChars.Cr))
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: txtB04_TextChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtcoddeb_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtcoddeb.KeyDown
        Try
            ' The branches are tested in order. Numeric text plus Enter does a direct lookup,
            ' blank text clears the shown account, and F3 opens the search. Because the blank test
            ' comes before F3, F3 opens the search only when the box holds text.
            If IsNumeric(txtcoddeb.Text) And e.KeyCode = Keys.Enter Then
                Me.LocalizarContaDeb(txtcoddeb.Text)
            ElseIf Trim(txtcoddeb.Text) = String.Empty Then
                Me.mskContaDebito.Text = String.Empty
            ElseIf e.KeyCode = Keys.F3 Then
                ' The two flags are set as a pair so that only the debit side is marked as the
                ' requester before the shared search form opens with Me as its owner.
                vresultDebito = True
                vresultCredito = False
                ' The search runs over PLANO_CONTAS, keeps rows matching GRAU = 7 AND TIPO = 'A',
                ' and lists them by ID descending.
                frmPesquisaSimples.SetParametros("PLANO_CONTAS", "Plano Conta", Me, "", "GRAU = 7 AND TIPO = 'A'", "ID DESC", "")
                frmPesquisaSimples.Show()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: txtcoddeb_KeyDown", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtcodcred_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtcodcred.KeyDown
        Try
            ' Works like the debit box. The extra blank check adds nothing, because blank text is
            ' never numeric.
            If IsNumeric(txtcodcred.Text) And e.KeyCode = Keys.Enter And Trim(txtcodcred.Text) <> String.Empty Then
                Me.LocalizarContaCred(txtcodcred.Text)
            ElseIf Trim(txtcodcred.Text) = String.Empty Then
                Me.mskContaCredito.Text = String.Empty
            ElseIf e.KeyCode = Keys.F3 Then
                ' Marks the credit side as the requester, which is the opposite of the debit
                ' handler.
                vresultDebito = False
                vresultCredito = True
                frmPesquisaSimples.SetParametros("PLANO_CONTAS", "Plano Conta", Me, "", "GRAU = 7 AND TIPO = 'A'", "ID DESC", "")
                frmPesquisaSimples.Show()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: txtcodcred_KeyDown", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdLimpardeb_Click(sender As Object, e As System.EventArgs) Handles cmdLimpardeb.Click
        Try
            ' Clearing both the code and the masked account keeps the two debit fields consistent.
            Me.txtcoddeb.Text = String.Empty
            Me.mskContaDebito.Text = String.Empty
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmdLimpardeb_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdLimparcred_Click(sender As Object, e As System.EventArgs) Handles cmdLimparcred.Click
        Try
            Me.txtcodcred.Text = String.Empty
            Me.mskContaCredito.Text = String.Empty
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmdLimparcred_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocdeb_Click(sender As Object, e As System.EventArgs) Handles cmdLocdeb.Click
        Try
            ' Does the same as pressing F3 in the debit code box, but works even when that box is
            ' empty.
            vresultDebito = True
            vresultCredito = False
            frmPesquisaSimples.SetParametros("PLANO_CONTAS", "Plano Conta", Me, "", "GRAU = 7 AND TIPO = 'A'", "ID DESC", "")
            frmPesquisaSimples.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmdLocdeb_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocCred_Click(sender As Object, e As System.EventArgs) Handles cmdLocCred.Click
        Try
            ' Credit counterpart of the search button above.
            vresultDebito = False
            vresultCredito = True
            frmPesquisaSimples.SetParametros("PLANO_CONTAS", "Plano Conta", Me, "", "GRAU = 7 AND TIPO = 'A'", "ID DESC", "")
            frmPesquisaSimples.Show()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmdLocCred_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        Try
            lLocalize()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmdLocalizar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        Try
            lNew()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmdNovo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSair.Click

        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmdSair_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Try
            ' Relabels the exit button as soon as a save is attempted. The ampersand makes F its
            ' keyboard mnemonic.
            Me.cmdSair.Text = "&Fechar"
            ' Both the bank number and the name must be non-blank after trimming. For example,
            ' number "001" with a name of spaces gives a name length of 0, so the warning is shown
            ' and nothing is saved.
            If Len(Trim(txtNrBco.Text)) > 0 And Len(Trim(txtNmBco.Text)) > 0 Then
                ' vNew decides between insert and update. On failure the sub exits without
                ' refreshing, which leaves the form in edit mode so the user can correct the data.
                If vNew Then
                    If lInsert() Then
                        MessageBox.Show("Banco criado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        lAtualizaList()
                        LigDesFrame(True)
                    Else
                        MessageBox.Show("Banco não pode ser criado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    If lUpdate() Then
                        MessageBox.Show("Banco atualizado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        lAtualizaList()
                        LigDesFrame(True)
                    Else
                        MessageBox.Show("Banco não pode ser atualizado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Else
                MessageBox.Show("Faltou informar dados do banco! Favor preenchea-os.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmdSalvar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Dim pBanco As New entidadeBanco
        Try
            ' Yes, No and Cancel are offered. Only Yes deletes; No and Cancel both end without
            ' changes.
            vResp = MessageBox.Show("Deseja Realmente Excluir Este Banco ?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If vResp = MsgBoxResult.Yes Then
                ' The ID comes from txtBanId. Blank or non-numeric text makes Convert.ToInt32
                ' throw, and the catch below reports that error instead of deleting.
                pBanco.BAN_ID = Convert.ToInt32(txtBanId.Text)
                If Not lDelete(pBanco) Then
                    MessageBox.Show("Banco não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                MessageBox.Show("Banco excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' After a successful delete the list is reloaded and the form goes back to browse
                ' mode, the same as after a save.
                lAtualizaList()
                LigDesFrame(True)
            ElseIf vResp = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmdExcluir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FrmCadBancos_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The key is handled as its character code, so Esc is 27 and Enter is 13.
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Try
            If KeyAscii = 27 Then
                ' Esc behaves like clicking the exit button, running lClose through cmdSair_Click.
                Call cmdSair_Click(cmdSair, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                ' Enter is handed to TabEnter, and txtB04_TextChanged also reaches this point by
                ' sending Cr once a box is full.
                TabEnter(KeyAscii, eventArgs)
            End If
            ' The code is written back to the event so any change made above reaches the control.
            eventArgs.KeyChar = Chr(KeyAscii)
            ' A code of 0 marks the key as handled, so the control does not process it.
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: FrmCadBancos_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
