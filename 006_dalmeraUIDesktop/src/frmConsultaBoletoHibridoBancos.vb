' A Windows form that lists hybrid bank slips (boletos) for one billing month and shows the
' current status of each slip as returned by the Sicoob service. The month and optional zone, book
' and account fields become a filter fragment that is handed to the invoice repository, with group
' A or group B chosen by the option buttons. Each invoice found is matched to its slip rows. Each
' slip's collecting bank is then looked up, and each Sicoob slip is queried through a token
' request and then a status request, with configured pauses before each call. Each answer becomes
' one row in the list view, and the progress bar advances once for each invoice that has slips.
#Region "Imports"
Imports dalmera.BLL.Repositorio
Imports dalmera.BLL.RegraNegocio
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
#End Region
Public Class frmConsultaBoletoHibridoBancos
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Receives the last row added by AddListItemSicoob, because CarregarGridSicoob passes this
	''' field ByRef.
	''' </summary>
	Private mItem As ListViewItem
	''' <summary>
	''' Holds the month/year last accepted. Load sets it to the raw configured value before
	''' fdataBanco is applied, and txtMesAno_Leave updates it whenever the formatted text changes.
	''' </summary>
	Private istrMesAnoAnt As String
#Region "Evento(s) do(s) Controle(s) do Formulário"

	''' <summary>
	''' Fills the month/year box from the "mes.ano.faturamento" setting and resets the progress bar.
	''' Any failure here, including a failing GetConfig or fdataBanco call, is reported in a message
	''' box instead of aborting the form load.
	''' </summary>
	Private Sub frmConsultaBoletoHibridoBancos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			Me.txtMesAno.Text = CType(GetConfig("mes.ano.faturamento", Nothing, Nothing, ""), String)
			istrMesAnoAnt = Me.txtMesAno.Text
			Me.txtMesAno.Text = fdataBanco(Me.txtMesAno.Text)
			pgb.Value = 0
			Application.DoEvents()
			Me.cmdConsultar.Enabled = True
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmConsultaBoletoHibridoBancos_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Each click installs a new ListViewItemComparer for the clicked column index and re-sorts the
	''' whole list by that column.
	''' </summary>
	Private Sub lvwBoletoHibrido_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwBoletoHibrido.ColumnClick
		Dim xColumnHeader As System.Windows.Forms.ColumnHeader
		xColumnHeader = lvwBoletoHibrido.Columns(eventArgs.Column) ' Armazena o Objeto de referência
		Try
			lvwBoletoHibrido.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
			lvwBoletoHibrido.Sort()
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwBoletoHibrido_ColumnClick" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Re-applies fdataBanco on exit. If the result is blank, the user is warned and focus is sent
	''' back so the box is not left empty.
	''' </summary>
	Private Sub txtMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Leave
		Try
			Me.txtMesAno.Text = fdataBanco(Me.txtMesAno.Text)
			If Len(Trim(Me.txtMesAno.Text)) < 1 Then
				MsgBox("Mês/ano inválidos!", MsgBoxStyle.Exclamation, "Aviso !")
				Me.txtMesAno.Focus()
			ElseIf Len(Trim(Me.txtMesAno.Text)) > 0 Then
				' se mudou, altera o mes
				If istrMesAnoAnt <> Me.txtMesAno.Text Then
					istrMesAnoAnt = Me.txtMesAno.Text
				End If
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Selects the whole text on entry so that typing replaces the value. The same pattern is used
	''' by the zone, book and account boxes.
	''' </summary>
	Private Sub txtMesAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Enter
		Try
			Dim tb As TextBox = txtMesAno
			With tb
				tb.SelectionStart = 0
				tb.SelectionLength = Len(tb.Text)
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
		Try
			Dim tb As TextBox = txtZona
			With tb
				tb.SelectionStart = 0
				tb.SelectionLength = Len(tb.Text)
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Lets through only backspace (8) and the ASCII digits 0–9 (48–57). Any other key is turned
	''' into character 0 and marked Handled, so it never reaches the box. The book and account boxes
	''' use the same filter.
	''' </summary>
	Private Sub txtZona_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtZona.KeyPress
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
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Left-pads the zone to three digits, so "7" becomes "007". The book box is padded to two
	''' digits and the account box to six.
	''' </summary>
	Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
		Try
			Dim tb As TextBox = txtZona
			tb.Text = VB6.Format(tb.Text, "000")
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
		Try
			Dim tb As TextBox = txtLivro
			With tb
				tb.SelectionStart = 0
				tb.SelectionLength = Len(tb.Text)
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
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
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
		Try
			Dim tb As TextBox = txtLivro
			tb.Text = VB6.Format(tb.Text, "00")
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
		Try
			Dim tb As TextBox = txtConta
			With tb
				tb.SelectionStart = 0
				tb.SelectionLength = Len(tb.Text)
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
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
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
		Try
			Dim tb As TextBox = txtConta
			tb.Text = VB6.Format(tb.Text, "000000")
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try
			Me.Close()
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFechar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Group A is queried when optA is checked; in every other state group B is queried.
	''' </summary>
	Private Sub cmdConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConsultar.Click
		Try
			If optA.Checked = True Then
				Call ConsultarBoletoHibridoGrupoA()
			Else
				Call ConsultarBoletoHibridoGrupoB()
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdConsultar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Enter (13) is passed to TabEnter, which receives KeyAscii by reference. If KeyAscii comes
	''' back as 0, the key press is marked Handled.
	''' </summary>
	Private Sub frmConsultaBoletoHibridoBancos_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			If KeyAscii = 13 Then
				Call TabEnter(KeyAscii, eventArgs)
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmConsultaBoletoHibridoBancos_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub frmConsultaBoletoHibridoBancos_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		Try
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmConsultaBoletoHibridoBancos_FormClosed" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
#End Region
#Region "Métodos"
	''' <summary>
	''' Finds group A invoices for the month, then their slip rows, and asks Sicoob for the status
	''' of each slip. The first slip whose bank code is not "756", or whose query returns a
	''' MENSAGEM, ends the whole run after a message. Rows added before that point stay in the list.
	''' </summary>
	Private Sub ConsultarBoletoHibridoGrupoA()
		Try
			Dim objBanco As New ENTIDADE.entidadeBanco
			Dim objNf As New ENTIDADE.entidadeNf
			Dim RnNf As New BLL.Repositorio.repositorioNf
			Dim colNf As Object
			Dim objNfPix As New ENTIDADE.entidadeNfPix
			Dim RnNfPix As New BLL.Repositorio.repositorioNfPix
			Dim colNfPix As Object
			Dim banco As String
			Dim strTa As String
			Dim objConsultarBoletosSicoob As ENTIDADE.entidadeConsultarBoletosSicoob

			strTa = String.Empty
			' Builds the year-month number by putting the last four characters before the first
			' two. For example, "03/2024" gives "2024" & "03" = 202403. If the text does not
			' follow that layout, the Integer conversion throws and the catch below reports it.
			strTa &= "  AND FATURAS.ANOMES_FAT  = """ & CType(Microsoft.VisualBasic.Right(Me.txtMesAno.Text, 4) & Microsoft.VisualBasic.Left(Me.txtMesAno.Text, 2), Integer) & """ "
			strTa &= "  AND FATURAS.GRUPO = 'A' "
			' The zone, book and account filters are added only when all three boxes are filled.
			' Digits are extracted by SomenteDigitos, so "01-2" becomes "012".
			If Not String.IsNullOrWhiteSpace(Me.txtZona.Text) And Not String.IsNullOrWhiteSpace(Me.txtLivro.Text) And Not String.IsNullOrWhiteSpace(Me.txtConta.Text) Then
				strTa &= " AND FATURAS.ZONA = """ & SomenteDigitos(Me.txtZona.Text) & """ " & vbNewLine
				strTa &= " AND FATURAS.LIVRO = """ & SomenteDigitos(Me.txtLivro.Text) & """ " & vbNewLine
				strTa &= " AND FATURAS.CONTA = """ & SomenteDigitos(Me.txtConta.Text) & """ " & vbNewLine
			End If
			objNf.TA = strTa
			colNf = RnNf.SelectOthersTables_7(objNf)
			If colNf.Count <> 0 Then
				pgb.Value = 0
				pgb.Minimum = 0
				pgb.Maximum = colNf.Count
				' The list is cleared only when invoices were found. If nothing is found, the
				' message below is shown and the previous results stay on screen.
				Call PrepararListView()
				For Each objNf In colNf
					' objNfPix is reused for every invoice, and its key fields are overwritten
					' each pass. A DBNull month becomes "" and a DBNull invoice number becomes 0.
					objNfPix.MESANO = IIf(IsDBNull(objNf.MESANO) = True, "", objNf.MESANO)
					objNfPix.GRUPO = "A"
					objNfPix.NUMNF = IIf(IsDBNull(objNf.NUMNF) = True, 0, objNf.NUMNF)
					colNfPix = RnNfPix.Select(objNfPix)
					If colNfPix.Count <> 0 Then
						For Each objNfPixItem As ENTIDADE.entidadeNfPix In colNfPix
							' objBanco is a new object for each slip, with only BAN_ID set before
							' the lookup.
							objBanco = New ENTIDADE.entidadeBanco
							objBanco.BAN_ID = objNfPixItem.BANARREC

							objBanco = Me.CarregaDadosBanco(objBanco)
							' Only bank code "756" is mapped to SICOOB. Every other code stops the
							' run.
							If objBanco.NRBCO = "756" Then
								banco = "SICOOB"
							Else
								banco = String.Empty
								MessageBox.Show(String.Format("No momento a consulta de boleto hibrido não está implementado para este banco. Codigo do Banco - {0}", objBanco.NRBCO), "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
								Exit Sub
							End If
							If banco = "SICOOB" Then
								' If TYPE.SCOPE.SICOOB is anything other than "boletoHibrido", the
								' slip is skipped silently and no row is added for it.
								Dim typeScope As String = CType(GetConfig("TYPE.SCOPE.SICOOB", Nothing, Nothing, ""), String)
								If typeScope = "boletoHibrido" Then
									objConsultarBoletosSicoob = New ENTIDADE.entidadeConsultarBoletosSicoob
									' NOSSONUMERO goes through Convert.ToInt32, and
									' ConsultarBoletoHibridoSicoob turns it back into text. If it
									' holds leading zeros, such as "00123", it is sent as "123".
									objConsultarBoletosSicoob = Me.ConsultarBoletoHibridoSicoob(Convert.ToInt32(objNfPixItem.NOSSONUMERO), typeScope)
									If objConsultarBoletosSicoob.MENSAGEM = String.Empty Then
										Call Me.CarregarGridSicoob(objNfPixItem.NUMNF, objConsultarBoletosSicoob)
									Else
										MessageBox.Show(String.Format("{0}", objConsultarBoletosSicoob.MENSAGEM), "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
										Exit Sub
									End If
								End If
							End If
						Next
					Else
						' When an invoice has no slip rows, this jump skips the progress step. In
						' that case the bar ends below its Maximum, which is the invoice count.
						GoTo ProximoRegistro
					End If
					pgb.Value = pgb.Value + 1
ProximoRegistro:
				Next
			Else
				MessageBox.Show("Não existe nenhum boleto a ser consultado.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Exit Sub
			End If
			' After a run that added rows, the first row is focused, selected and scrolled into
			' view so that keyboard navigation starts at the top.
			If Me.lvwBoletoHibrido.Items.Count <> 0 Then
				Me.lvwBoletoHibrido.Focus()
				Me.lvwBoletoHibrido.Items.Item(0).Selected = True
				Me.lvwBoletoHibrido.FocusedItem = Me.lvwBoletoHibrido.Items.Item(0)
				Me.lvwBoletoHibrido.Items.Item(0).EnsureVisible()
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ConsultarBoletoHibridoGrupoA" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Same flow as group A, except that it filters on FATURAS.MESANO_REF with GRUPO 'B' and reads
	''' the invoices through SelectOthersTables_8.
	''' </summary>
	Private Sub ConsultarBoletoHibridoGrupoB()
		Try
			Dim objBanco As New ENTIDADE.entidadeBanco
			Dim objNf As New ENTIDADE.entidadeNf
			Dim RnNf As New BLL.Repositorio.repositorioNf
			Dim colNf As Object
			Dim objNfPix As New ENTIDADE.entidadeNfPix
			Dim RnNfPix As New BLL.Repositorio.repositorioNfPix
			Dim colNfPix As Object
			Dim banco As String
			Dim strTa As String
			Dim objConsultarBoletosSicoob As ENTIDADE.entidadeConsultarBoletosSicoob

			strTa = String.Empty
			' The year-month number is formed as in group A, so "11/2023" gives 202311.
			strTa &= "  AND FATURAS.MESANO_REF  = """ & CType(Microsoft.VisualBasic.Right(Me.txtMesAno.Text, 4) & Microsoft.VisualBasic.Left(Me.txtMesAno.Text, 2), Integer) & """ "
			strTa &= "  AND FATURAS.GRUPO = 'B' "
			If Not String.IsNullOrWhiteSpace(Me.txtZona.Text) And Not String.IsNullOrWhiteSpace(Me.txtLivro.Text) And Not String.IsNullOrWhiteSpace(Me.txtConta.Text) Then
				strTa &= " AND FATURAS.ZONA = """ & SomenteDigitos(Me.txtZona.Text) & """ " & vbNewLine
				strTa &= " AND FATURAS.LIVRO = """ & SomenteDigitos(Me.txtLivro.Text) & """ " & vbNewLine
				strTa &= " AND FATURAS.CONTA = """ & SomenteDigitos(Me.txtConta.Text) & """ " & vbNewLine
			End If
			objNf.TA = strTa
			colNf = RnNf.SelectOthersTables_8(objNf)
			If colNf.Count <> 0 Then
				pgb.Value = 0
				pgb.Minimum = 0
				pgb.Maximum = colNf.Count
				Call PrepararListView()
				For Each objNf In colNf
					objNfPix.MESANO = IIf(IsDBNull(objNf.MESANO) = True, "", objNf.MESANO)
					objNfPix.GRUPO = "B"
					objNfPix.NUMNF = IIf(IsDBNull(objNf.NUMNF) = True, 0, objNf.NUMNF)
					colNfPix = RnNfPix.Select(objNfPix)
					If colNfPix.Count <> 0 Then
						For Each objNfPixItem As ENTIDADE.entidadeNfPix In colNfPix
							' A fresh entity is made for each slip, so no bank data from the
							' previous slip can carry over into the lookup.
							objBanco = New ENTIDADE.entidadeBanco
							objBanco.BAN_ID = objNfPixItem.BANARREC
							objBanco = Me.CarregaDadosBanco(objBanco)
							If objBanco.NRBCO = "756" Then
								banco = "SICOOB"
							Else
								banco = String.Empty
								MessageBox.Show(String.Format("No momento a consulta de boleto hibrido não está implementado para este banco. Codigo do Banco - {0}", objBanco.NRBCO), "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
								Exit Sub
							End If
							If banco = "SICOOB" Then
								Dim typeScope As String = CType(GetConfig("TYPE.SCOPE.SICOOB", Nothing, Nothing, ""), String)
								If typeScope = "boletoHibrido" Then
									objConsultarBoletosSicoob = New ENTIDADE.entidadeConsultarBoletosSicoob
									objConsultarBoletosSicoob = Me.ConsultarBoletoHibridoSicoob(Convert.ToInt32(objNfPixItem.NOSSONUMERO), typeScope)
									If objConsultarBoletosSicoob.MENSAGEM = String.Empty Then
										Call Me.CarregarGridSicoob(objNfPixItem.NUMNF, objConsultarBoletosSicoob)
									Else
										MessageBox.Show(String.Format("{0}", objConsultarBoletosSicoob.MENSAGEM), "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
										Exit Sub
									End If
								End If
							End If
						Next
					Else
						' Skips the progress increment for invoices that have no slip rows, as in
						' group A.
						GoTo ProximoRegistro
					End If
					pgb.Value = pgb.Value + 1
ProximoRegistro:
				Next
			Else
				MessageBox.Show("Não existe nenhum boleto a ser consultado.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Exit Sub
			End If
			If Me.lvwBoletoHibrido.Items.Count <> 0 Then
				Me.lvwBoletoHibrido.Focus()
				Me.lvwBoletoHibrido.Items.Item(0).Selected = True
				Me.lvwBoletoHibrido.FocusedItem = Me.lvwBoletoHibrido.Items.Item(0)
				Me.lvwBoletoHibrido.Items.Item(0).EnsureVisible()
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ConsultarBoletoHibridoGrupoB" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Returns only the characters '0' through '9', in their original order. Nothing yields an
	''' empty string, and so does text with no digits, such as "ab".
	''' </summary>
	Private Function SomenteDigitos(ByVal texto As String) As String
		If texto Is Nothing Then Return String.Empty
		Return New String(texto.Where(Function(c) c >= "0"c AndAlso c <= "9"c).ToArray())
	End Function
	''' <summary>
	''' Replaces the caller's object with the last row returned by Select_2, and because the
	''' parameter is ByRef the caller's variable changes too. If no row is found, the input object
	''' is returned with only BAN_ID set.
	''' </summary>
	Private Function CarregaDadosBanco(ByRef objBanco As ENTIDADE.entidadeBanco) As ENTIDADE.entidadeBanco
		Dim objBanco2 As New BLL.Repositorio.repositorioBanco
		Dim colBanco As Object

		colBanco = objBanco2.Select_2(objBanco)
		If colBanco.Count > 0 Then
			For Each objBanco1 As ENTIDADE.entidadeBanco In colBanco

				Try
					objBanco = objBanco1
				Catch ex As Exception
				End Try
			Next
		End If
		Return objBanco
	End Function
	''' <summary>
	''' Reads all Sicoob connection settings on every call, so a new token is requested for each
	''' slip. The numeric settings pass through Convert.ToInt32, and a value that cannot be
	''' converted throws to the caller's catch. Each call makes two service requests, and each is
	''' preceded by a pause of sleepEntreApi milliseconds.
	''' </summary>
	Private Function ConsultarBoletoHibridoSicoob(ByRef nossoNumero As Integer, ByRef typeScope As String) As ENTIDADE.entidadeConsultarBoletosSicoob
		Dim url_TOKEN_SICOOB As String = String.Empty
		Dim clientid_SICOOB As String = String.Empty
		Dim path_CERTIFICADO_SICOOB As String = String.Empty
		Dim password_CERTIFICADO_SICOOB As String = String.Empty
		Dim path_CERTIFICADO_TRUSTEDSERVER_SICOOB As String = String.Empty
		Dim url_GERARBOLETO_SICOOB As String = String.Empty
		Dim numeroContrato_GERARBOLETO_SICOOB As Integer = 0
		Dim modalidade_GERARBOLETO_SICOOB As Integer = 0
		Dim sleepEntreApi As Integer = 0
		Dim token As String = String.Empty
		Dim objbh As ENTIDADE.entidadeBoletoHibrido = New ENTIDADE.entidadeBoletoHibrido
		Dim objConsultarBoletosSicoob As New ENTIDADE.entidadeConsultarBoletosSicoob
		Dim RnSicoob As New BLL.RegraNegocio.regraNegocioSicoob

		sleepEntreApi = Convert.ToInt32(GetConfig("arrecadacao.automatico.sicoob.sleep", Nothing, Nothing, ""))
		url_TOKEN_SICOOB = CType(GetConfig("URL.TOKEN.SICOOB", Nothing, Nothing, ""), String)
		clientid_SICOOB = CType(GetConfig("CLIENTID.SICOOB", Nothing, Nothing, ""), String)
		path_CERTIFICADO_SICOOB = CType(GetConfig("PATH.CERTIFICADO.SICOOB", Nothing, Nothing, ""), String)
		password_CERTIFICADO_SICOOB = CType(GetConfig("PASSWORD.CERTIFICADO.SICOOB", Nothing, Nothing, ""), String)
		path_CERTIFICADO_TRUSTEDSERVER_SICOOB = CType(GetConfig("PATH.CERTIFICADO.TRUSTEDSERVER.SICOOB", Nothing, Nothing, ""), String)
		url_GERARBOLETO_SICOOB = CType(GetConfig("URL.GERARBOLETO.SICOOB", Nothing, Nothing, ""), String)
		numeroContrato_GERARBOLETO_SICOOB = Convert.ToInt32(GetConfig("NUMEROCONTRATO.GERARBOLETO.SICOOB", Nothing, Nothing, ""))
		modalidade_GERARBOLETO_SICOOB = Convert.ToInt32(GetConfig("MODALIDADE.GERARBOLETO.SICOOB", Nothing, Nothing, ""))

		objbh.NOSSONUMERO = CStr(nossoNumero)

		' Tempo de espera entre a chamada de apis
		Call TempoEsperaEntreApi(sleepEntreApi)
		' The token comes from the token URL, the client id, the client certificate with its
		' password, the trusted-server certificate and the requested scope. It is then passed to
		' ConsultarBoleto below.
		token = RnSicoob.GerarToken(url_TOKEN_SICOOB, clientid_SICOOB, path_CERTIFICADO_SICOOB, password_CERTIFICADO_SICOOB, path_CERTIFICADO_TRUSTEDSERVER_SICOOB, typeScope)

		' Tempo de espera entre a chamada de apis
		Call TempoEsperaEntreApi(sleepEntreApi)
		' The status query uses the URL configured for boleto generation, together with the
		' contract number, the modality, and objbh carrying only NOSSONUMERO.
		objConsultarBoletosSicoob = RnSicoob.ConsultarBoleto(token, clientid_SICOOB, path_CERTIFICADO_SICOOB, password_CERTIFICADO_SICOOB, url_GERARBOLETO_SICOOB, numeroContrato_GERARBOLETO_SICOOB, modalidade_GERARBOLETO_SICOOB, objbh)

		Return objConsultarBoletosSicoob
	End Function
	''' <summary>
	''' Blocks the calling thread for the given number of milliseconds; 0 returns at once. Because
	''' it is called from the button handler, the form's thread is what waits.
	''' </summary>
	Private Function TempoEsperaEntreApi(ByRef intTempoEntreApi As Integer) As Object
		System.Threading.Thread.Sleep(intTempoEntreApi)
		Return Nothing
	End Function
	''' <summary>
	''' Clears both the rows and the columns, then rebuilds the two columns: invoice number at width
	''' 50 and slip status at width 200. The row layout in AddListItemSicoob depends on this column
	''' order.
	''' </summary>
	Public Sub PrepararListView()
		Try
			Me.lvwBoletoHibrido.Items.Clear()
			Me.lvwBoletoHibrido.Columns.Clear()

			Me.lvwBoletoHibrido.Columns.Add(String.Empty, "Número Fatura", 50)
			Me.lvwBoletoHibrido.Columns.Add(String.Empty, "Situação do Boleto", 200)

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PrepararListView" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Forwards to AddListItemSicoob with the mItem field, so that after the call mItem refers to
	''' the row just added.
	''' </summary>
	Public Sub CarregarGridSicoob(ByRef numeroNf As Double, ByRef objConsultarBoletosSicoob As ENTIDADE.entidadeConsultarBoletosSicoob)
		Try
			Call Me.AddListItemSicoob(mItem, numeroNf, objConsultarBoletosSicoob)
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregarGridSicoob" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub AddListItemSicoob(ByRef xItem As System.Windows.Forms.ListViewItem, ByRef numeroNf As Double, ByRef objConsultarBoletosSicoob As ENTIDADE.entidadeConsultarBoletosSicoob)
		Try
			' Uses the invoice number's text both as the row key and as the first column, with no
			' image key; for example, 1234 shows as "1234".
			xItem = Me.lvwBoletoHibrido.Items.Add(numeroNf.ToString, numeroNf.ToString, String.Empty)
			' Every row gets a second cell. An empty status is shown as one space, so the status
			' column stays aligned.
			If String.IsNullOrEmpty(objConsultarBoletosSicoob.SITUACAOBOLETO) Then
				xItem.SubItems.Add(Space(1))
			Else
				xItem.SubItems.Add(objConsultarBoletosSicoob.SITUACAOBOLETO)
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddListItemSicoob" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
#End Region
End Class
