' Drives the browsing side of a registration form and switches it into edit mode. On load it
' applies the configured account mask to five masked fields, sets the buttons to browse state and
' fills the list. Option buttons choose which kind of record the list shows, and each one rebuilds
' the list through lAtualizaList. Double-clicking a row opens the edit frame and loads that row
' through lEdit, using the item's Name as its key. Each handler catches its own exceptions and
' shows them in a message box, so a failure leaves the form open.
Option Strict Off
Option Explicit On
Imports dalmera.Facade

Partial Friend Class frmCadastroConvenios
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	Public WithEvents lvwConvenios As System.Windows.Forms.ListView
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents txtCredNAssoc As System.Windows.Forms.TextBox
	Public WithEvents cmdLimparCredNassoc As System.Windows.Forms.Button
	Public WithEvents cmdLoccredNassoc As System.Windows.Forms.Button
	Public WithEvents txtCredAssoc As System.Windows.Forms.TextBox
	Public WithEvents cmdLimparCredAssoc As System.Windows.Forms.Button
	Public WithEvents cmdLoccredAssoc As System.Windows.Forms.Button
	Public WithEvents txtCredArrec As System.Windows.Forms.TextBox
	Public WithEvents cmdLimparCredArrec As System.Windows.Forms.Button
	Public WithEvents cmdLoccredArrec As System.Windows.Forms.Button
	Public WithEvents txtDebFat As System.Windows.Forms.TextBox
	Public WithEvents cmdLimparDebFat As System.Windows.Forms.Button
	Public WithEvents cmdLocDebFat As System.Windows.Forms.Button
	Public WithEvents txtDebArrec As System.Windows.Forms.TextBox
	Public WithEvents cmdLimparDebArrec As System.Windows.Forms.Button
	Public WithEvents cmdLocDebArrec As System.Windows.Forms.Button
#End Region 

    Private Sub FrmCadConvenio_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ' One mask read from configuration is applied to all five account fields, so every
            ' account is entered in the same format. Changing the "conta.Mascara" setting
            ' reformats all five fields at once.
            vMascaraConta = GetConfig("conta.Mascara")


            mskCCArrecadacao.Mask = vMascaraConta
            mskCCAssociado.Mask = vMascaraConta
            mskCCNaoAssociado.Mask = vMascaraConta
            mskCDArrecadacao.Mask = vMascaraConta
            mskCDFaturamento.Mask = vMascaraConta

            ' Browse state: the edit frame is hidden and disabled, and the list frame stays
            ' usable. Only Novo starts enabled, because there is no chosen record to edit, save or
            ' delete yet.
            Frame1.Visible = False
            Frame1.Enabled = False
            Frame4.Enabled = True
            cmdNovo.Enabled = True
            cmdEditar.Enabled = False
            cmdSalvar.Enabled = False
            cmdExcluir.Enabled = False
            'Chamada do Procedimento para DEsativar
            Call desativaCampos((2))
            ' The fields are cleared before lAtualizaList fills the list, so the form opens with
            ' empty inputs beside a loaded list.
            Call lClear()
            Call lAtualizaList()

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmCadConvenio_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwConvenios_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwConvenios.ColumnClick
        Dim ch As System.Windows.Forms.ColumnHeader = lvwConvenios.Columns(eventArgs.Column)

        Try
            ' A new comparer is built for the clicked column index each time. It must be assigned
            ' before Sort, because Sort orders the items with whatever ListViewItemSorter is set
            ' at that moment.
            lvwConvenios.ListViewItemSorter = New dalmera.UI.Desktop.ListViewItemComparer(eventArgs.Column)
            lvwConvenios.Sort()

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwConvenios_ColumnClick" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwConvenios_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwConvenios.DoubleClick
        Try
            ' With an empty list nothing happens. This guard comes before any access to the
            ' focused item.
            If lvwConvenios.Items.Count > 0 Then
                Frame1.Visible = True
                Frame1.Enabled = True
                Frame4.Enabled = False

                ' vNew is set to False so that later code in the form can treat this as an edit of
                ' an existing record rather than a new one.
                vNew = False
                Call ativaCampos((1))
                cmdNovo.Enabled = False
                cmdEditar.Enabled = False
                cmdSalvar.Enabled = True
                cmdExcluir.Enabled = False

                txtDescricao.Focus()
                txtDescricao.SelectionStart = 0
                txtDescricao.SelectionLength = Len(txtDescricao.Text)

                ' The row's key is its item Name, trimmed, not its visible text. lEdit runs
                ' between ativaCampos(1) and the later ativaCampos(2)/desativaCampos(1) calls, so
                ' that order decides which fields are enabled while and after the record loads.
                Call lEdit(lvwConvenios.FocusedItem.Name.Trim)

                Call ativaCampos(2)

                Call desativaCampos(1)

            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwConvenios_DoubleClick" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OpConvenio_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpConvenio.CheckedChanged
        Try
            ' Checked is read late-bound from an Object, which Option Strict Off permits. A radio
            ' button raises CheckedChanged both when it is cleared and when it is set, so this
            ' guard makes only the newly selected option act, and the list is rebuilt once per
            ' switch.
            If eventSender.Checked Then
                Frame1.Visible = False
                Frame1.Enabled = False
                Frame4.Enabled = True
                ' The caption is changed before the list is rebuilt, so the header names the kind
                ' of record being loaded.
                Frame6.Text = "Convênios Cadastrados"
                Call lAtualizaList()

                txtCodigo.Enabled = False
                chkIcms.Enabled = False
                cmdNovo.Enabled = True
                cmdEditar.Enabled = False
                cmdExcluir.Enabled = False
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: OpConvenio_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OpTaxa_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpTaxa.CheckedChanged
        Try
            If eventSender.Checked Then
                Frame1.Visible = False
                Frame1.Enabled = False
                Frame4.Enabled = True
                Frame6.Text = "Taxas Cadastradas"
                Call lAtualizaList()

                ' The four record kinds differ only in these lines. Convênios keep the code box
                ' disabled and allow Novo. Diversos and Devoluções enable the code box as well,
                ' and Taxas allow neither.
                txtCodigo.Enabled = False
                chkIcms.Enabled = False
                ' Taxas are the only kind for which Novo is disabled after selection, so new
                ' records cannot be started from this option.
                cmdNovo.Enabled = False
                cmdEditar.Enabled = False
                cmdExcluir.Enabled = False
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: OpTaxa_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OpDiversos_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpDiversos.CheckedChanged
        Try
            If eventSender.Checked Then
                Frame1.Visible = False
                Frame1.Enabled = False
                Frame4.Enabled = True
                Frame6.Text = "Diversos Cadastrados"
                Call lAtualizaList()

                txtCodigo.Enabled = True
                chkIcms.Enabled = False
                cmdNovo.Enabled = True
                cmdEditar.Enabled = False
                cmdExcluir.Enabled = False
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: OpDiversos_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OpDevolucoes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpDevolucoes.CheckedChanged
        Try
            If eventSender.Checked Then
                Frame1.Visible = False
                Frame1.Enabled = False
                Frame4.Enabled = True
                Frame6.Text = "Devoluções Cadastradas"
                Call lAtualizaList()

                txtCodigo.Enabled = True
                chkIcms.Enabled = False
                cmdNovo.Enabled = True
                cmdEditar.Enabled = False
                cmdExcluir.Enabled = False
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: OpDevolucoes_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub optPorCodigo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPorCodigo.CheckedChanged
        Try
            If eventSender.Checked Then
                ' The ordering options only trigger a rebuild; lAtualizaList itself decides what
                ' the checked option means for the list.
                Call lAtualizaList()
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: optPorCodigo_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub optPorDescricao_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPorDescricao.CheckedChanged
        Try
            If eventSender.Checked Then
                Call lAtualizaList()
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: optPorDescricao_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtCredAssoc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCredAssoc.KeyDown
        Try
            ' Exactly one of the five shared flags is set, marking this credit box as the active
            ' account field. The other account boxes each set their own flag in the same pattern.
            vresultCreditoAssoc = True
            vresultCreditoNAssoc = False
            vresultCreditoArrec = False
            vresultDebitoArrec = False
            vresultDebitoFat = False
            ' Enter looks up only numeric text. Any key other than F3 pressed while the box is blank
            ' clears the masked field instead, so F3 opens the search whether or not the box holds text.
            If IsNumeric(txtCredAssoc.Text) And e.KeyCode = Keys.Enter And Trim(txtCredAssoc.Text) <> "" Then
                LocalizarContaDeb(txtCredAssoc.Text)
            ElseIf Trim(txtCredAssoc.Text) = "" And e.KeyCode <> Keys.F3 Then
                mskCCAssociado.Text = ""
            ElseIf e.KeyCode = Keys.F3 Then
                ' The search opens on PLANO_CONTAS, keeps only rows where GRAU = 7 AND TIPO = 'A',
                ' and sorts by ID descending. Me is passed so that the search form has this form
                ' as a reference.
                frmPesquisaSimples.SetParametros("PLANO_CONTAS", "Plano Conta", Me, , "GRAU = 7 AND TIPO = 'A'", "ID DESC")
                frmPesquisaSimples.Show()
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtCredAssoc_KeyDown" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
