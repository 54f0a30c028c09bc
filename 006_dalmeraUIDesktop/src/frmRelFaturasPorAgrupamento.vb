' Builds an invoice query filtered by a month/year text box and by a checklist of grouping codes,
' where the first checklist entry works as a select-all toggle. On load the form rebuilds the list
' columns and fills the month/year with the current date if it is empty. The print button locks
' the inputs, composes the SQL in strSQL, and re-enables the inputs in the Finally block. The
' iblnMarcando flag is shared by the check handler and the check changes it makes itself, so those
' changes do not re-enter it.
Option Strict Off
Option Explicit On
Imports dalmera.ENTIDADE.Printer
Imports VB = Microsoft.VisualBasic
Friend Class frmRelFaturasPorAgrupamento
	Inherits System.Windows.Forms.Form
	Private istrTamCol As String
	Private istrCabCol As String
	''' <summary>
	''' Set while ItemCheck changes other items, because each programmatic Checked change raises
	''' ItemCheck again.
	''' </summary>
	Private iblnMarcando As Boolean
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Me.Close()
	End Sub

	Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
		
		Dim intCont As Short
		Dim strSQL As String
		Dim objResultOLD As Object
		Dim rs As Object
		
		Dim strItau As String
		Dim strCaixa As String
		Dim strLinhaDigit As String
		Dim strCodBarras As String
		
		' Inputs are disabled so the filters cannot change while the query is composed; the
		' Finally block restores them even after an error.
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		txtMesAno.Enabled = False
		cmdImprimir.Enabled = False
		cmdFechar.Enabled = False
		lsvAgrupa.Enabled = False
		Try
		strSQL = ""
		strSQL = strSQL & "SELECT `nf`.*, "
		' Only one of the two unit joins can match, since each is tied to nf.grupo 'B' or 'A', and
		' IFNULL takes whichever one did.
		strSQL = strSQL & "       IFNULL(`unidb`.`nome`,`unida`.`nome`) `nome_u`, "
		strSQL = strSQL & "       IFNULL(`unidb`.`cons_id`,`unida`.`cons_id`) `cons_id_u`, "
		strSQL = strSQL & "       `consum`.`nome` `nome_c`, "
		strSQL = strSQL & "       `consum`.`email` `email_c`, "
		strSQL = strSQL & "       IFNULL(`agrupa`.`descricao`,'') `descricao_agrupa` "
		strSQL = strSQL & "  FROM `nf` "
		strSQL = strSQL & " LEFT JOIN `unidb` ON(`unidb`.`unid_id` = `nf`.`unid_id` AND `nf`.`grupo` = 'B') "
		strSQL = strSQL & " LEFT JOIN `unida` ON(`unida`.`unid_id` = `nf`.`unid_id` AND `nf`.`grupo` = 'A') "
		strSQL = strSQL & " LEFT JOIN `consum` ON(`consum`.`consreg` = `nf`.`cons_id`) "
		' Adding 0 forces a numeric comparison, so codes stored as '007' and '7' are treated as
		' equal.
		strSQL = strSQL & " LEFT JOIN `agrupa` ON((`agrupa`.`codigo`+0) = (`nf`.`agrupa`+0)) "
		' Backslashes and then single quotes are doubled, so text such as O'X stays inside the
		' quoted literal.
		strSQL = strSQL & " WHERE `nf`.`mesano` = '" & Replace(Replace(txtMesAno.Text, "\", "\\"), "'", "''") & "' "
		Dim strAgrupa As String
		strAgrupa = ""
		With lsvAgrupa
			If .Items.Count > 0 Then
				' When item 0, the select-all entry, is checked, no grouping filter is added and
				' every grouping is included; the loop starts at 1 to skip that entry.
				If Not .Items.Item(0).Checked Then
					For intCont = 1 To .Items.Count - 1
						If .Items.Item(intCont).Checked Then
							' CInt normalises the code text, so "007" becomes '7' and matches the
							' numeric comparison; non-numeric text throws and is reported by the
							' Catch.
							strAgrupa = strAgrupa & "'" & CStr(CInt(.Items.Item(intCont).SubItems(1).Text)) & "',"
						End If
					Next 
					If Len(Trim(strAgrupa)) > 0 Then
						' Strips the trailing comma; codes 3 and 12 give IN ( '3','12'). If no
						' items are checked, no filter is added.
						strSQL = strSQL & " AND `nf`.`agrupa`+0 IN ( " & VB.Left(strAgrupa, Len(strAgrupa) - 1) & ")"
					End If
				End If
			End If
		End With
		strSQL = strSQL & " ORDER BY `nf`.`agrupa` ASC, `nf`.`rota_quatro` ASC "
		
		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Exclamation)
		Finally
		Me.Cursor = System.Windows.Forms.Cursors.Default
		txtMesAno.Enabled = True
		cmdImprimir.Enabled = True
		cmdFechar.Enabled = True
		lsvAgrupa.Enabled = True
		End Try
	End Sub

	Private Sub frmRelFaturasPorAgrupamento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' Esc (27) closes the form, just like the close button.
		If KeyAscii = 27 Then
			Call cmdFechar_Click(cmdFechar, New System.EventArgs())
		ElseIf KeyAscii = 13 Then 
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub frmRelFaturasPorAgrupamento_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Call CarregaAgrupamento()
		Dim datMesAno As Object = Today
		With txtMesAno
			' The date is prefilled as MM/yyyy only when the box is empty, so existing text is
			' kept.
			If Len(Trim(.Text)) < 1 Then .Text = Microsoft.VisualBasic.Compatibility.VB6.Format(datMesAno, "MM/yyyy")
		End With
	End Sub

	Private Sub frmRelFaturasPorAgrupamento_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
	End Sub

	''' <summary>
	''' ItemCheck fires before the state changes, so NewValue is read instead of Checked.
	''' </summary>
	Private Sub lsvAgrupa_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lsvAgrupa.ItemCheck
		Dim intCont As Short
		Dim rsAgrupa As System.Windows.Forms.ListViewItem
		rsAgrupa = lsvAgrupa.Items.Item(eventArgs.Index)
		With lsvAgrupa
			If iblnMarcando Then Exit Sub
			iblnMarcando = True
			' The select-all entry is identified by its text; its new state is copied to every
			' other item.
			If rsAgrupa.Text = "Marcar Todas" Then
				For intCont = 1 To .Items.Count - 1
					.Items.Item(intCont).Checked = (eventArgs.NewValue = System.Windows.Forms.CheckState.Checked)
				Next 
			Else
				If eventArgs.NewValue = System.Windows.Forms.CheckState.Unchecked Then
					' Unchecking any single item clears the select-all entry, so it no longer
					' claims that everything is selected.
					.Items.Item(0).Checked = False
				End If
			End If
			iblnMarcando = False
		End With
	End Sub

	Private Sub txtMesAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Enter
		With txtMesAno
			.SelectionStart = 0
			' All text is selected on entry, so typing replaces it.
			.SelectionLength = Len(.Text)
		End With
	End Sub

	Private Sub txtMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Leave
		With txtMesAno
			' Only emptiness is checked, not the format; focus returns to the box.
			If Len(Trim(.Text)) < 1 Then
				MsgBox("Mês/ano inválidos!", MsgBoxStyle.Exclamation)
				.Focus()
			End If
		End With
	End Sub

	Private Sub CarregaAgrupamento()
		Dim objResultOLD As Object
		Dim rs As Object
		Dim strSQL As String
		With lsvAgrupa
			.Items.Clear()
			.Columns.Clear()
			If .Columns.Count < 2 Then
				' Column widths are given in twips and converted to pixels.
				.Columns.Add("", "Agrupa", CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsX(4790)))
				.Columns.Add("Código", CInt(Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsX(700)), HorizontalAlignment.Right)
			End If
		End With
		strSQL = ""
		strSQL = strSQL & "SELECT `codigo`, " & vbCrLf
		strSQL = strSQL & "       `descricao`"
		strSQL = strSQL & "  FROM `agrupa` " & vbCrLf
		' Adding 0 orders the codes numerically, so 10 sorts after 9.
		strSQL = strSQL & " ORDER BY `codigo`+0 ASC"
		System.Windows.Forms.Application.DoEvents()
		
		
	End Sub

	Function CabecaRel()
		Dim intCont As Short
		Dim strTitulo As String
		
	End Function
End Class
