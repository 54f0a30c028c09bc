' Looks up a consumer unit by zona, livro, conta and group, shows its registration data, and lists
' up to twelve of its newest invoices with their notice and cut records, so the user can register
' a cut date against one of them. cmdBuscar_Click reads uc_faturamento, fills the labels and the
' unit ids, then calls BuscaDados, which rebuilds the grid through MontaGrade and fills it from a
' join of nf and concorte. Double-clicking a row checks the unit situation and the row dates,
' keeps the row's regnum in idblRegNum and calls LigDes(False) to show the registration panel.
' cmdSalvar_Click writes the cut date, history and situation, calls LigDes(True) and runs the
' search again. The fields idteBase, ilngConsId, ilngUnidId, idblRegNum and istrGrupo carry state
' between these handlers.
Imports System.ComponentModel
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmConfirmaCorteEspecial
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set to Date.Now on load, time included; it is "today" for the notice deadline check in
	''' msfgDados_DblClick and goes into the history text on save.
	''' </summary>
	Dim idteBase As Date
	Dim ilngConsId As Integer 'ID Consumidor
	Dim ilngUnidId As Integer 'ID Unidade
	''' <summary>
	''' Regnum of the grid row chosen for registration, read from hidden column 15; it is the only
	''' key of the concorte UPDATE and LimpaCamposConsumidor resets it to 0.
	''' </summary>
	Dim idblRegNum As Double
	''' <summary>
	''' "A" or "B". It follows the option buttons and SetaCodigo, filters the invoice query and is
	''' passed to the history and situation routines.
	''' </summary>
	Dim istrGrupo As String
	Dim ifrmLocalizaUnidade As frmLocalizaUnidade
    ''' <summary>
    ''' Carries the SELECT text for Consultar; both queries reuse it by overwriting QUERY_NAME.
    ''' </summary>
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    ''' <summary>
    ''' Carries the UPDATE text that cmdSalvar_Click passes to Execute.
    ''' </summary>
    Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados
	''' <summary>
	''' Result of the last query. BuscaDados reassigns it inside the For Each in cmdBuscar_Click,
	''' but that loop keeps enumerating the row collection it started with.
	''' </summary>
	Dim dt As DataTable
	
	''' <summary>
    ''' Procedimento Click do botao cmdBuscar
	''' </summary>
    Private Sub cmdBuscar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscar.Click
	Dim intContador As Integer 'Variável usada no loop 
	Dim strSql As String
	Dim sCPF_CNPJ As String
		
		' Any runtime error jumps to the message at the end, and the rest of the search is
		' skipped.
		On Error GoTo Err_cmdBuscar_Click
		
		
		' The group is read again from the option buttons on every search, so it overrides any
		' value stored earlier, including one from SetaCodigo.
		If optGrupoB.Checked Then 
			istrGrupo = "B"
		Else 
			istrGrupo = "A"
		End If 
		
		' Labels and ids, idblRegNum included, are cleared before querying, so a search that fails
		' or finds nothing leaves no earlier unit selected.
		LimpaCamposConsumidor()
		
		' All three key parts must be non-blank after trimming; otherwise nothing is queried.
		If Len(Trim(txtZona.Text)) > 0 And Len(Trim(txtLivro.Text)) > 0 And Len(Trim(txtConta.Text)) > 0 Then 
			strSql = ""
			strSql = strSql & "SELECT `u`.`nome`, "
			strSql = strSql & "       `u`.`end`, "
			strSql = strSql & "       `u`.`numero`, "
			strSql = strSql & "       `u`.`complement`, "
			strSql = strSql & "       `u`.`bairro`, "
			strSql = strSql & "       `u`.`cidade`, "
			strSql = strSql & "       `u`.`cep`, "
			strSql = strSql & "       `u`.`uf`, "
			strSql = strSql & "       `u`.`distrito`, "
			strSql = strSql & "       `u`.`lote`, "
			strSql = strSql & "       `u`.`quadra`, "
			strSql = strSql & "       `u`.`cons_id` , "
			strSql = strSql & "       `u`.`id`, "
			strSql = strSql & "       `u`.`cpf_cnpj`, "
			strSql = strSql & "       `u`.`rg`, "
			strSql = strSql & "       `u`.`insc`, "
			strSql = strSql & "       `u`.`situacao` "
			strSql = strSql & "  FROM `uc_faturamento` AS `u` "
			' Values go inside double quotes, and EscapaSql doubles embedded quotes and
			' backslashes. The backtick identifiers are MySQL syntax.
			strSql = strSql & " WHERE `u`.`zona`  = """ & EscapaSql(txtZona.Text) & """ "
			strSql = strSql & "   AND `u`.`livro` = """ & EscapaSql(txtLivro.Text) & """ "
			strSql = strSql & "   AND `u`.`conta` = """ & EscapaSql(txtConta.Text) & """ "

            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' Saving is enabled only once a unit is found. The registration panel itself opens
            ' only through a grid double-click.
            If dt.Rows.Count > 0 Then
                cmdSalvar.Enabled = True
                ' If several units match, the labels end with the last row's values and BuscaDados
                ' runs once per row, rebuilding the grid each time, so the grid shows the last
                ' unit's invoices.
                For Each r As DataRow In dt.Rows()
                    'Carrega Nome
                    lblNomeUC.Text = " " & IIf(IsDBNull(r.Item("nome")), "Nome em branco!!!", r.Item("nome"))

                    'Carrega Endereco
                    lblEndereco.Text = " " & IIf(IsDBNull(r.Item("end")), "", r.Item("end"))

                    'Carrega Numero
                    lblNumero.Text = IIf(IsDBNull(r.Item("numero")), "", r.Item("numero"))

                    'Carrega Complemento
                    lblComplement.Text = " " & IIf(IsDBNull(r.Item("complement")), "", r.Item("complement"))

                    'Carrega Bairro
                    lblBairro.Text = " " & IIf(IsDBNull(r.Item("bairro")), "", r.Item("bairro"))

                    'Carrega Cidade
                    lblCidade.Text = " " & IIf(IsDBNull(r.Item("cidade")), "", r.Item("cidade"))

                    'Carrega Lote
                    lblLote.Text = IIf(IsDBNull(r.Item("lote")), "", r.Item("lote"))

                    'Carrega Quadra
                    lblQuadra.Text = IIf(IsDBNull(r.Item("quadra")), "", r.Item("quadra"))

                    'Carrega Cep
                    lblCep.Text = IIf(IsDBNull(r.Item("cep")), "", r.Item("cep"))

                    'Carrag Uf
                    lblUf.Text = IIf(IsDBNull(r.Item("uf")), "", r.Item("uf"))

                    'Carrega Distrito
                    lblDistrito.Text = " " & IIf(IsDBNull(r.Item("distrito")), "", r.Item("distrito"))

                    '################### Carrega CNPJ/CPF e Insc/Rg
                    sCPF_CNPJ = IIf(IsDBNull(r.Item("cpf_cnpj")), "", r.Item("cpf_cnpj"))
                    '================== PESSOA FISICA 
                    If Len(sCPF_CNPJ) <= 11 Then
                        ' Documents of up to 11 characters are shown as CPF with RG, and longer
                        ' ones as CNPJ with state registration. An empty or null document has
                        ' length 0 and takes the CPF branch.
                        lblCpf.Text = FormataCPF(sCPF_CNPJ)
                        lblRg.Text = IIf(IsDBNull(r.Item("rg")), "", r.Item("rg"))
                    Else
                        '================== PESSOA JURIDICA
                        lblCnj.Text = FormataCNPJ(sCPF_CNPJ)
                        lblIe.Text = IIf(IsDBNull(r.Item("insc")), "", r.Item("insc"))
                    End If

                    'Carrega Situacao da Unidade
                    lblSituacao.Text = IIf(IsDBNull(r.Item("situacao")), "L", r.Item("situacao"))
                    ' A null situation defaults to "L", and any unknown code shows "NÃO LIGADO".
                    ' msfgDados_DblClick compares against these exact words ("LIGADO", "CORTADO"),
                    ' so renaming them changes which units can be cut.
                    Select Case lblSituacao.Text
                        Case "L"
                            lblSituacao.Text = "LIGADO"
                        Case "D"
                            lblSituacao.Text = "DESLIGADO"
                        Case "C"
                            lblSituacao.Text = "CORTADO"
                        Case "I"
                            lblSituacao.Text = "DESATIVADO"
                        Case Else
                            lblSituacao.Text = "NÃO LIGADO"
                    End Select

                    'Carrega Cons_Id, Zona, Livro e Conta
                    ilngConsId = IIf(IsDBNull(r.Item("cons_id")), 0, r.Item("cons_id"))
                    ilngUnidId = IIf(IsDBNull(r.Item("id")), 0, r.Item("id"))

                    'Carrega as Faturas emitidas
                    BuscaDados()
                Next
            Else
                'NAO ENCONTROU NENHUM REGISTRO '
                MsgBox("O identificar " & txtZona.Text & "." & txtLivro.Text & "." & txtConta.Text & ", não foi encontrado", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
                ' Not found: clear everything, return focus to zona and block saving.
                LimpaCamposConsumidor()
                txtZona.Focus()
                cmdSalvar.Enabled = False
            End If
        Else
            ' Incomplete key: nothing is queried, and cmdSalvar keeps whatever state it had.
            MsgBox("Faltou informar o identificador!!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
            LimpaCamposConsumidor()
            txtZona.Focus()
        End If
        ''''''''''''''''''''''''''''''''''''''''''' fim da funcionalidade cmdBuscar ''''''''''''''''''''''''''''''''''''''''''''''''
		
		Exit Sub
		
Err_cmdBuscar_Click: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Me.Close()
	End Sub
	
	Private Sub cmdProc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProc.Click
		On Error GoTo Err_cmdProc_Click
		' Opens the lookup form's default instance and passes "U", this form and the current
		' group. SetaCodigo is the public entry that fills the key fields and searches.
		frmLocalizaUnidade.Show()
		frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, istrGrupo)
		Exit Sub
Err_cmdProc_Click: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProc_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
		Dim strSql As String
		
		On Error GoTo Err_cmdSalvar_Click
		
        ' The picker starts at the payment date, which is also the upper limit here. When the
        ' payment date was null, the grid shows 01/01/1900 and the save is refused.
        If dtpCorte.Value > CDate(lblDtPagto.Text) Or CDate(lblDtPagto.Text) = CDate("01/01/1900") Then
			MsgBox("A data do corte não pode ser superior a data de pagamento!!!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
			Exit Sub
		End If 
		
        ''''''''''''''''''''''''''''''''''''''''''' Registra o Corte '''''''''''''''''''''''
        ' 1. Atualiza tabela concorte , preenchendo o campo data do corte
        strSql = ""
        ' Only the concorte row whose regnum was taken from the chosen grid row is updated, with
        ' the picker date written as yyyy-MM-dd.
        strSql = strSql & "UPDATE `concorte` "
        strSql = strSql & "   SET `datacorte` = '" & VB6.Format(dtpCorte.Value, "yyyy-MM-dd") & "' "
        strSql = strSql & " WHERE `regnum`  = " & idblRegNum & " "

        objExecAtualizaBancoDados.QUERY_NAME = strSql
        ' The three steps run in order with no rollback. An error in a later step shows the
        ' message and leaves the earlier writes in place.
        repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        ' 2. Atualiza historuc
        Call AtualizaHistoricoUnidade(ilngUnidId, istrGrupo, "CORTADO PELA FATURA: " & lblNumNf.Text & " " & lblMesAno.Text & " EM: " & VB6.Format(idteBase, "dd/MM/yyyy") & " CORTE: " & VB6.Format(dtpCorte.Value, "dd/MM/yyyy"))
		
        ' 3. Atualiza a situacao do consumidor
        Call AtualizaSituacaoUnidade(ilngUnidId, istrGrupo, "C", dtpCorte.Value, "OS", "N")
        ' Both situation routines get the same arguments: unit id, group, code "C", the cut date,
        ' "OS" and "N".
        Call AtualizaSituacaoUnidadeLC(ilngUnidId, istrGrupo, "C", dtpCorte.Value, "OS", "N")

        MsgBox("Unidade consumidora cortada com sucesso!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
        ' Returns to search mode before the refresh, so the rebuilt grid is visible again.
        LigDes(True)
        'Atualiza grid com dados
        cmdBuscar_Click(cmdBuscar, New System.EventArgs())
		
		Exit Sub
		
Err_cmdSalvar_Click: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' Leaves registration mode without writing anything.
	''' </summary>
	Private Sub cmdVoltar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVoltar.Click
		LigDes(True)
	End Sub
	
	Private Sub frmConfirmaCorteEspecial_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		' Asc gives the character code. KeyAscii is written back to the event after the Select, so
		' a routine that changes it changes the key delivered.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		On Error GoTo Err_frmConfirmaCorteEspecial_KeyPress
		
		Select Case KeyAscii
			Case 13 'Enter
				' Enter goes to TabEnter with KeyAscii and the event. If KeyAscii comes back as 0,
				' the keystroke is marked handled.
				Call TabEnter(KeyAscii, eventArgs)
			Case 27 'ESC
				' ESC closes the form by calling the close handler directly.
				Call cmdFechar_Click(cmdFechar, New System.EventArgs())
		End Select
		
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then eventArgs.Handled = True
		
		Exit Sub
		
Err_frmConfirmaCorteEspecial_KeyPress: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmConfirmaCorteEspecial_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub frmConfirmaCorteEspecial_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo Err_frmConfirmaCorteEspecial_Load
		
		' 6000 twips are converted to pixels for the form height.
		Me.Height = VB6.TwipsToPixelsY(6000)
		' Includes the time of day. A deadline equal to today parses as midnight, which is earlier
		' than Now, so a notice due today already counts as expired.
		idteBase = Date.Now
		Me.dtpCorte.Value = idteBase
		
		' Draws the header-only grid before any search.
		Call MontaGrade()
		
		Exit Sub
		
Err_frmConfirmaCorteEspecial_Load: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmConfirmaCorteEspecial_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub msfgDados_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msfgDados.DblClick
		Dim lngCnt As Integer
		Dim bln1Corte As Boolean
		Dim blnContinua As Boolean
		
		On Error GoTo Err_MSFlexGrid2_DblClick
		
		'Obtem os dados selecionados da msfgDados
		blnContinua = True
		' Only a unit shown as "LIGADO" can be cut. Every other situation sets blnContinua to
		' False and only shows a message.
		If lblSituacao.Text = "LIGADO" Then 
            With msfgDados
                '############### Verifica se ja esta com data de corte
                If lblSituacao.Text = "LIGADO" Then
                    ' Column 4 is the cut date. BuscaDados leaves it blank for situation "C" rows
                    ' and for null dates, so only a real cut date blocks here.
                    If IsDate(.get_TextMatrix(.RowSel, 4)) Then
                        MsgBox("Já foi registrado o corte por esta fatura!!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
                        blnContinua = False
                    End If
                End If
                '############### Fim verificacao
                '############## Verificar se o prazo foi vencido
                If blnContinua Then
                    ' Column 6 is the notice deadline. A null deadline is shown as 01/01/1900,
                    ' which is a date earlier than today, so it passes this check.
                    If IsDate(.get_TextMatrix(.RowSel, 6)) Then
                        If CDate(.get_TextMatrix(.RowSel, 6)) >= idteBase Then
                            MsgBox("O prazo deste reaviso ainda não venceu!!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
                            blnContinua = False
                        End If
                    End If
                End If
                '############## Verificar se e' diferente de uma deste as duas faturas mais novas
                If blnContinua And .RowSel > 1 Then
                    bln1Corte = False
                    For lngCnt = 1 To .RowSel - 1
                        If IsDate(.get_TextMatrix(lngCnt, 4)) Then
                            bln1Corte = True
                        End If
                    Next
                    If bln1Corte Then
                        MsgBox("Esta unidade foi cortada por faturas mais novas não podendo ser cortado novamente por faturas anteriores!!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
                        blnContinua = False
                    End If
                End If
            End With
        Else
            blnContinua = False
            If lblSituacao.Text = "CORTADO" Then
                MsgBox("Esta unidade consumidora já esta com a situação cortada!!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
            Else
                MsgBox("Esta unidade consumidora esta com desligada ou desativada!!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
            End If
        End If

        If blnContinua Then
            ' The registration frame is moved to the invoice frame's position, since LigDes hides
            ' one and shows the other.
            fmeRegistra.Top = fmeFaturas.Top
            ' Regnum comes from hidden column 15 and the payment date from column 3. If column 3
            ' is not a date, CDate raises and the handler leaves the form in search mode.
            idblRegNum = CDbl(msfgDados.get_TextMatrix(msfgDados.RowSel, 15))
            lblNumNf.Text = msfgDados.get_TextMatrix(msfgDados.RowSel, 0)
            lblMesAno.Text = msfgDados.get_TextMatrix(msfgDados.RowSel, 1)
            lblDtPagto.Text = msfgDados.get_TextMatrix(msfgDados.RowSel, 3)
            ' The picker starts at the payment date, which cmdSalvar_Click then uses as the upper
            ' limit.
            dtpCorte.Value = CDate(msfgDados.get_TextMatrix(msfgDados.RowSel, 3))
            LigDes(False)
        End If

        Exit Sub

Err_MSFlexGrid2_DblClick:
        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: msfgDados_DblClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
	
	Private Sub optGrupoA_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optGrupoA.CheckedChanged
		On Error GoTo Err_optGrupoA_CheckedChanged
		
		' eventSender is late-bound to read Checked. Both handlers fire when the choice changes,
		' but only the newly checked button assigns the group.
		If eventSender.Checked Then
			istrGrupo = "A"
		End If
		
		Exit Sub
		
Err_optGrupoA_CheckedChanged: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: optGrupoA_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub optGrupoB_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optGrupoB.CheckedChanged
		On Error GoTo Err_optGrupoB_CheckedChanged
		
		If eventSender.Checked Then
			istrGrupo = "B"
		End If
		
		Exit Sub
		
Err_optGrupoB_CheckedChanged: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: optGrupoB_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
		
		On Error GoTo Err_txtConta_Enter
		
		With txtConta
			' Selecting all text on entry lets typing replace the previous value.
			.SelectionStart = 0
			.SelectionLength = Len(.Text)
		End With
		
		Exit Sub
		
Err_txtConta_Enter: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
		On Error GoTo Err_txtConta_Leave
		
		' Pads to six digits, e.g. "123" becomes "000123", before the key check.
		txtConta.Text = VB6.Format(txtConta.Text, "000000")
		
		If Len(Trim(txtZona.Text)) > 0 And Len(Trim(txtLivro.Text)) > 0 And Len(Trim(txtConta.Text)) > 0 Then 
			' Leaving conta with all three parts filled runs the search automatically.
			cmdBuscar_Click(cmdBuscar, New System.EventArgs())
		End If 
		
		Exit Sub
		
Err_txtConta_Leave: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
		On Error GoTo Err_txtLivro_Enter
		
		With txtLivro
			.SelectionStart = 0
			.SelectionLength = Len(.Text)
		End With
		
		Exit Sub
		
Err_txtLivro_Enter: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
		' Pads to two digits, e.g. "7" becomes "07".
		txtLivro.Text = VB6.Format(txtLivro.Text, "00")
	End Sub
	
	Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
		On Error GoTo Err_txtZona_Enter
		
		With txtZona
			.SelectionStart = 0
			.SelectionLength = Len(.Text)
		End With
		
		Exit Sub
		
Err_txtZona_Enter: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
		' Pads to three digits, e.g. "5" becomes "005".
		txtZona.Text = VB6.Format(txtZona.Text, "000")
	End Sub
	
	
	Private Sub LimpaCamposConsumidor()
		On Error GoTo Err_LimpaCamposConsumidor
		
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
        lblCpf.Text = ""
        lblCnj.Text = ""
        lblRg.Text = ""
        lblIe.Text = ""
		lblSituacao.Text = ""
		
		' Resetting the ids stops a later BuscaDados or save from using the previous unit's ids.
		ilngConsId = 0
		ilngUnidId = 0
		idblRegNum = 0
		
		Exit Sub
		
Err_LimpaCamposConsumidor: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LimpaCamposConsumidor", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
    Private Sub BuscaDados()
        Dim strSql As String
        Dim dblMsgBox_numnf As Double
        Dim strMSGBox_mesano As String
        Dim intMSGBox_mesanoRef As Integer
        Dim strMsgBox_zona As String
        Dim strMsgBox_livro As String
        Dim strMsgBox_conta As String
        Dim intMsgBox_cons_id As Integer
        Dim intMsgBox_unid_id As Integer
        Dim strMsgBox_grupo As String
        Dim dteMsgBox_Datareav As Date
        Dim dteMsgBox_Prazoreav As Date
        Dim dteMsgBox_Dataent As Date
        Dim dteMsgBox_Datavenc As Date
        Dim dteMsgBox_Datapag As Date
        Dim dteMsgBox_Datacorte As Date
        Dim dblMsgBox_Valor As Double
        Dim strMsgBox_Situacao As String
        Dim dblMsgBox_RegNum As Double

        On Error GoTo Err_BuscaDados

        ' The grid is rebuilt first, so repeated calls replace rows instead of appending them.
        MontaGrade()

        strSql = ""
        strSql = strSql & "SELECT "
        strSql = strSql & "       `nf`.`numnf` `fatura_numnf`, "
        strSql = strSql & "       `nf`.`mesano` `fatura_mesano`, "
        strSql = strSql & "       `nf`.`mesano_ref` `fatura_mesanoref`, "
        strSql = strSql & "       `nf`.`zona` `fatura_zona`, "
        strSql = strSql & "       `nf`.`livro` `fatura_livro`, "
        strSql = strSql & "       `nf`.`conta` `fatura_conta`, "
        strSql = strSql & "       `nf`.`cons_id` `fatura_cons_id`, "
        strSql = strSql & "       `nf`.`unid_id` `fatura_unid_id`, "
        strSql = strSql & "       `nf`.`grupo` `fatura_grupo`, "
        '============== Reaviso
        strSql = strSql & "       `concorte`.`datareav` `corte_datareav`, "
        strSql = strSql & "       `concorte`.`prazoreav` `corte_prazoreav`, "
        strSql = strSql & "       `concorte`.`dataentrega` `corte_dataentrega`, "
        strSql = strSql & "       `concorte`.`datavenc` `corte_datavenc`, "
        strSql = strSql & "       `concorte`.`datapag` `corte_datapag`, "
        strSql = strSql & "       `concorte`.`datacorte` `corte_datacorte`, "
        strSql = strSql & "       `concorte`.`valor` `corte_valor`, "
        strSql = strSql & "       `concorte`.`sit` `corte_situacao`, "
        strSql = strSql & "       `concorte`.`regnum` `corte_regnum` "
        strSql = strSql & "  FROM `nf`, `concorte`  "
        strSql = strSql & " WHERE `nf`.`zona`    = '" & EscapaSql(txtZona.Text) & "' "
        strSql = strSql & "   AND `nf`.`livro`   = '" & EscapaSql(txtLivro.Text) & "' "
        strSql = strSql & "   AND `nf`.`conta`   = '" & EscapaSql(txtConta.Text) & "' "
        ' The numeric ids come from the fields set by cmdBuscar_Click and go into the SQL
        ' unquoted.
        strSql = strSql & "   AND `nf`.`cons_id` =  " & ilngConsId & " "
        strSql = strSql & "   AND `nf`.`unid_id` =  " & ilngUnidId & " "
        strSql = strSql & "   AND `nf`.`grupo`   = '" & EscapaSql(istrGrupo) & "' "
        ' Keeps invoices with flgst 'P', plus invoices with a blank flgst whose concorte situation
        ' is 'C'.
        strSql = strSql & "   AND (`nf`.`flgst` = 'P' OR (`nf`.`flgst`='' AND `concorte`.`sit` = 'C') ) "
        ' nf and concorte are joined on seven key columns through the WHERE clause.
        strSql = strSql & "   AND `concorte`.`numnf`   = `nf`.`numnf` "
        strSql = strSql & "   AND `concorte`.`mesano`  = `nf`.`mesano` "
        strSql = strSql & "   AND `concorte`.`zona`    = `nf`.`zona` "
        strSql = strSql & "   AND `concorte`.`livro`   = `nf`.`livro` "
        strSql = strSql & "   AND `concorte`.`conta`   = `nf`.`conta` "
        strSql = strSql & "   AND `concorte`.`unid_id` = `nf`.`unid_id` "
        strSql = strSql & "   AND `concorte`.`cons_id` = `nf`.`cons_id` "
        ' Returns at most the 12 newest invoices by mesano_ref. The newest-first order is what the
        ' double-click check relies on.
        strSql = strSql & " ORDER BY `nf`.`mesano_ref` DESC LIMIT 0, 12"

        objAtualizaBancoDados.QUERY_NAME = strSql
        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

        If dt.Rows.Count > 0 Then
            With msfgDados
                ' Redraw stays off while rows are added and is turned back on after the loop.
                .Redraw = False
                For Each r As DataRow In dt.Rows()
                    dblMsgBox_numnf = IIf(IsDBNull(r.Item("fatura_numnf")), 0, r.Item("fatura_numnf"))
                    strMSGBox_mesano = IIf(IsDBNull(r.Item("fatura_mesano")), "", r.Item("fatura_mesano"))
                    intMSGBox_mesanoRef = IIf(IsDBNull(r.Item("fatura_mesanoref")), 0, r.Item("fatura_mesanoref"))
                    strMsgBox_zona = IIf(IsDBNull(r.Item("fatura_zona")), "", r.Item("fatura_zona"))
                    strMsgBox_livro = IIf(IsDBNull(r.Item("fatura_livro")), "", r.Item("fatura_livro"))
                    strMsgBox_conta = IIf(IsDBNull(r.Item("fatura_conta")), "", r.Item("fatura_conta"))
                    intMsgBox_cons_id = IIf(IsDBNull(r.Item("fatura_cons_id")), 0, r.Item("fatura_cons_id"))
                    intMsgBox_unid_id = IIf(IsDBNull(r.Item("fatura_unid_id")), 0, r.Item("fatura_unid_id"))
                    strMsgBox_grupo = IIf(IsDBNull(r.Item("fatura_grupo")), "B", r.Item("fatura_grupo"))

                    ' A null date becomes the string 1900-01-01, converted to Date on assignment,
                    ' and is shown in the grid as 01/01/1900.
                    dteMsgBox_Datareav = IIf(IsDBNull(r.Item("corte_datareav")), "1900-01-01", r.Item("corte_datareav"))
                    dteMsgBox_Prazoreav = IIf(IsDBNull(r.Item("corte_prazoreav")), "1900-01-01", r.Item("corte_prazoreav"))
                    dteMsgBox_Dataent = IIf(IsDBNull(r.Item("corte_dataentrega")), "1900-01-01", r.Item("corte_dataentrega"))
                    dteMsgBox_Datavenc = IIf(IsDBNull(r.Item("corte_datavenc")), "1900-01-01", r.Item("corte_datavenc"))
                    dteMsgBox_Datapag = IIf(IsDBNull(r.Item("corte_datapag")), "1900-01-01", r.Item("corte_datapag"))
                    dteMsgBox_Datacorte = IIf(IsDBNull(r.Item("corte_datacorte")), "1900-01-01", r.Item("corte_datacorte"))
                    dblMsgBox_Valor = IIf(IsDBNull(r.Item("corte_valor")), 0, r.Item("corte_valor"))
                    strMsgBox_Situacao = IIf(IsDBNull(r.Item("corte_situacao")), "", r.Item("corte_situacao"))
                    dblMsgBox_RegNum = IIf(IsDBNull(r.Item("corte_regnum")), 0, r.Item("corte_regnum"))


                    .Rows += 1
                    ' Thousands grouping follows the current culture, e.g. 12345 may show as
                    ' "12.345" or "12,345".
                    .set_TextMatrix(.Rows - 1, 0, VB6.Format(dblMsgBox_numnf, "###,#0"))
                    .set_TextMatrix(.Rows - 1, 1, strMSGBox_mesano)
                    .set_TextMatrix(.Rows - 1, 2, VB6.Format(dteMsgBox_Datavenc, "dd/MM/yyyy"))
                    ' For situation "C" the payment column shows the value returned by
                    ' BuscaDataBD, not datapag.
                    If strMsgBox_Situacao = "C" Then
                        '====================================== Caso seja corte ira buscar o pagamento no banco
                        .set_TextMatrix(.Rows - 1, 3, VB6.Format(BuscaDataBD(), "dd/MM/yyyy"))
                    Else
                        '====================================== Caso nao seja corte pega a data que ja esta
                        .set_TextMatrix(.Rows - 1, 3, VB6.Format(dteMsgBox_Datapag, "dd/MM/yyyy"))
                    End If
                    '====================================== Caso nao seja corte nao mostra o corte
                    If dteMsgBox_Datacorte <> CDate("01/01/1900") Then
                        If strMsgBox_Situacao = "C" Then
                            .set_TextMatrix(.Rows - 1, 4, "")
                        Else
                            .set_TextMatrix(.Rows - 1, 4, VB6.Format(dteMsgBox_Datacorte, "dd/MM/yyyy"))
                        End If
                    Else
                        .set_TextMatrix(.Rows - 1, 4, "")
                    End If
                    .set_TextMatrix(.Rows - 1, 5, VB6.Format(dteMsgBox_Datareav, "dd/MM/yyyy"))
                    .set_TextMatrix(.Rows - 1, 6, VB6.Format(dteMsgBox_Prazoreav, "dd/MM/yyyy"))
                    .set_TextMatrix(.Rows - 1, 7, VB6.Format(dteMsgBox_Dataent, "dd/MM/yyyy"))
                    .set_TextMatrix(.Rows - 1, 8, VB6.Format(dblMsgBox_Valor, "#,##0.00"))
                    .set_TextMatrix(.Rows - 1, 9, strMsgBox_zona)
                    .set_TextMatrix(.Rows - 1, 10, strMsgBox_livro)
                    .set_TextMatrix(.Rows - 1, 11, strMsgBox_conta)
                    ' Columns 9 to 15 keep the row keys in hidden columns; msfgDados_DblClick
                    ' reads regnum back from column 15.
                    .set_TextMatrix(.Rows - 1, 12, intMsgBox_cons_id)
                    .set_TextMatrix(.Rows - 1, 13, intMsgBox_unid_id)
                    .set_TextMatrix(.Rows - 1, 14, strMsgBox_grupo)
                    .set_TextMatrix(.Rows - 1, 15, dblMsgBox_RegNum)

                Next
                .Redraw = True
            End With
        End If

        Exit Sub

Err_BuscaDados:

        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaDados", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
	
	Private Sub MontaGrade()
		On Error GoTo Err_MontaGrade
		
		With msfgDados
			.Redraw = False
			' Clear plus Rows = 1 leaves only the header row, which data rows are appended after.
			.Clear()
			.Rows = 1
			.Set_TextMatrix(0, 0, "Fatura")
			.Set_TextMatrix(0, 1, "Mês/Ano")
			.Set_TextMatrix(0, 2, "Vencimento")
			.Set_TextMatrix(0, 3, "Pagamento")
			.Set_TextMatrix(0, 4, "Corte")
			.Set_TextMatrix(0, 5, "Reaviso")
			.Set_TextMatrix(0, 6, "Prazo")
			.Set_TextMatrix(0, 7, "Entrega")
			.Set_TextMatrix(0, 8, "Valor")
			.Set_TextMatrix(0, 9, "zona")
			.Set_TextMatrix(0, 10, "livro")
			.Set_TextMatrix(0, 11, "conta")
			.Set_TextMatrix(0, 12, "cons_id")
			.Set_TextMatrix(0, 13, "unid_id")
			.Set_TextMatrix(0, 14, "grupo")
			.Set_TextMatrix(0, 15, "regnum")
			' Column 0 keeps its designer width; columns 1 to 8 are sized here.
			.Set_ColWidth(1, 800)
			.Set_ColWidth(2, 960)
			.Set_ColWidth(3, 960)
			.Set_ColWidth(4, 960)
			.Set_ColWidth(5, 960)
			.Set_ColWidth(6, 960)
			.Set_ColWidth(7, 960)
			.Set_ColWidth(8, 1200)
			
			' Zero-width columns are hidden but still hold readable text.
			.Set_ColWidth(9, 0)
			.Set_ColWidth(10, 0)
			.Set_ColWidth(11, 0)
			.Set_ColWidth(12, 0)
			.Set_ColWidth(13, 0)
			.Set_ColWidth(14, 0)
			.Set_ColWidth(15, 0)
			
			' In MSFlexGrid alignment values, 4 centers the date columns and 7 right-aligns the
			' value column.
			.Set_ColAlignment(1, 4)
			.Set_ColAlignment(2, 4)
			.Set_ColAlignment(3, 4)
			.Set_ColAlignment(4, 4)
			.Set_ColAlignment(5, 4)
			.Set_ColAlignment(6, 4)
			.Set_ColAlignment(7, 4)
			.Set_ColAlignment(8, 7)
			
			
			
			.Redraw = True
		End With
		
		Exit Sub
		
Err_MontaGrade: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' True is search mode: filters, grid and invoice frame are enabled and registration is hidden.
	''' False is the reverse, with closing disabled while a cut is being registered.
	''' </summary>
	Private Sub LigDes(ByVal ablnModo As Boolean)
		On Error GoTo Err_LigDes
		
		
		fmeFiltros.Enabled = ablnModo
		txtZona.Enabled = ablnModo
		txtLivro.Enabled = ablnModo
		txtConta.Enabled = ablnModo
		cmdProc.Enabled = ablnModo
		cmdBuscar.Enabled = ablnModo
		cmdFechar.Enabled = ablnModo
		
		fmeDados.Enabled = ablnModo
		
		msfgDados.Enabled = ablnModo
		fmeFaturas.Enabled = ablnModo
		fmeFaturas.Visible = fmeFaturas.Enabled
		
		
		' The registration frame is always the opposite of the invoice frame.
		fmeRegistra.Visible = Not ablnModo
		fmeRegistra.Enabled = fmeRegistra.Visible
		
		Exit Sub
		
Err_LigDes: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' Fills the key fields and group, then searches. cmdBuscar_Click clears ilngUnidId and reads
	''' it back from the query, so the passed id is replaced.
	''' </summary>
	Public Sub SetaCodigo(ByVal alngUnidId As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String)
		On Error GoTo Err_SetaCodigo
		
		txtZona.Text = astrZona
		txtLivro.Text = astrLivro
		txtConta.Text = astrConta
		ilngUnidId = alngUnidId
		istrGrupo = astrGrupo
		
		' Checking a button also fires its CheckedChanged. Any group other than "A" or "B" leaves
		' the buttons as they were, and the search then takes its group from them.
		If astrGrupo = "A" Then
			optGrupoA.Checked = True
		ElseIf astrGrupo = "B" Then 
			optGrupoB.Checked = True
		End If 
		
		Call cmdBuscar_Click(cmdBuscar, New System.EventArgs())
		
		
		Exit Sub
		
Err_SetaCodigo: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCodigo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub

	'Escapa barras e aspas de um valor colocado entre aspas no SQL
	Private Function EscapaSql(ByVal valor As String) As String
		' Each backslash and quote is doubled, e.g. O'Neil becomes O''Neil, a\b becomes a\\b and
		' x"y becomes x""y, so the value stays inside its quotes.
		Return Replace(Replace(Replace(valor, "\", "\\"), "'", "''"), """", """""")
	End Function
End Class
