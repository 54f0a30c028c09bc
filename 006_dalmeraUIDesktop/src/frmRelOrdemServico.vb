' Builds a report of service orders grouped by service code, counting how many orders fall in each
' status and what share of the grand total each count is. Loading the form sets the date range,
' fills the grid with the codes from the codigos table plus a Total row, and creates the work
' table. Processar rebuilds the grid, reads solserv for the chosen date field and statuses, and
' tallies each order into its code row. It then turns the counts into percentages and replaces
' this computer's rows in AUX_ORDEM_SERVICOS. Imprimir reads those stored rows back into a Crystal
' report, so the report reflects the last Processar run on this machine.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Windows.Forms
Imports System.Drawing.Printing

''' <summary>
''' The grid mfgDados holds the shared state. Row 0 holds the headers, then there is one row per
''' code, and the last row reads Total in column 1. Columns 2, 4, 6 and 8 hold counts, and each
''' following odd column holds that count's percentage.
''' </summary>
Friend Class frmRelOrdemServico
	Inherits System.Windows.Forms.Form
	
	Dim dt As DataTable
	Dim dt1 As DataTable
	Dim dt2 As DataTable
	Dim dt3 As DataTable
	
	''' <summary>
	''' This pair runs SELECTs through Consultar; the second pair below runs commands through
	''' Execute.
	''' </summary>
	Dim objAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
	Dim repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
	
	Dim objExecAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
	Dim repositorioExecAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
	
	''' <summary>
	''' Company details given to sDadosEmpresa when printing and then passed to the report as
	''' parameters.
	''' </summary>
	Private LImagem() As Byte
	Private sNomeEmpresa As String
	Private sEnderecoEmpresa As String
	Private sCepEmpresa As String
	Private sCidadeEmpresa As String
	Private sUFempresa As String
	Private sBairroEmpresa As String
	Private sFoneEmpresa As String
	Private sWebEmpresa As String
	
	Dim bValidacao As Boolean
	
	''' <summary>
	''' Together with the two handlers below, this keeps at least one status checked when the user
	''' unchecks one. Unchecking Abertas while Finalizadas is off turns Canceladas on. The status
	''' list built in cmdProcessar needs at least one entry.
	''' </summary>
	Private Sub chkAbertas_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAbertas.CheckStateChanged
		
		On Error GoTo Erro
		
		If chkAbertas.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			If chkFinalizadas.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				chkCanceladas.CheckState = System.Windows.Forms.CheckState.Checked
			End If
		End If
		
		Exit Sub
Erro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkAbertas_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub chkCanceladas_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCanceladas.CheckStateChanged
		
		On Error GoTo Erro
		
		' Unchecking Canceladas while Abertas is off turns Finalizadas on, for example when
		' Canceladas was the only box left.
		If chkCanceladas.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			If chkAbertas.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				chkFinalizadas.CheckState = System.Windows.Forms.CheckState.Checked
			End If
		End If
		
		Exit Sub
Erro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkCanceladas_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub chkFinalizadas_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFinalizadas.CheckStateChanged
		
		On Error GoTo Erro
		
		' Unchecking Finalizadas while Abertas is off turns Canceladas on.
		If chkFinalizadas.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			If chkAbertas.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				chkCanceladas.CheckState = System.Windows.Forms.CheckState.Checked
			End If
		End If
		
		Exit Sub
Erro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkFinalizadas_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
		
		Dim uf As String
		
		On Error GoTo Erro
		
		' The company fields given to sDadosEmpresa are the ones lPrint sends to the report as
		' parameters.
		sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
		
		' lPrint reads AUX_ORDEM_SERVICOS rather than the grid, so the report shows what Processar
		' last stored for this computer.
		Call lPrint("rptPercentuaisOrdemServico")
		
		Exit Sub
Erro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
		
		Dim sProtocolo As String
		Dim iCoor As Integer
		Dim sData As Date
		Dim sHora As Object
		Dim sAtendido As Date
		Dim sHoraAtendimento As Object
		Dim sItensServ As String
		Dim sSituacao As String
		Dim sNumItensServ As String
		Dim sMensagem As String
		
		On Error GoTo Erro
		
		' Rebuilding the grid clears the counts and percentages of any previous run before
		' tallying starts.
		Call MontaGrade()
		
		sMensagem = ""
		sMensagem = sMensagem & "SELECT "
		sMensagem = sMensagem & "       `protocolo`, "
		sMensagem = sMensagem & "       `cod`, "
		sMensagem = sMensagem & "       `zlc`, "
		sMensagem = sMensagem & "       `data_soli`, "
		sMensagem = sMensagem & "       `hora_soli`, "
		sMensagem = sMensagem & "       `datasolu`, "
		sMensagem = sMensagem & "       `horasolu`, "
		sMensagem = sMensagem & "       `itensserv`, "
		sMensagem = sMensagem & "       `sit` "
		sMensagem = sMensagem & "  FROM `solserv` "
		' The same date range filters either the request date or the completion date, depending on
		' which option is chosen.
		If opbSolicitacao.Checked Then
			sMensagem = sMensagem & " WHERE `data_soli` BETWEEN '" & VB6.Format(dtpSolIni.Value, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtpSolFim.Value, "yyyy-MM-dd") & "' "
		ElseIf opbConclusao.Checked Then 
			sMensagem = sMensagem & " WHERE `datasolu` BETWEEN '" & VB6.Format(dtpSolIni.Value, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtpSolFim.Value, "yyyy-MM-dd") & "' "
		End If
		' Each checked status adds a quoted code and a comma, and Left then drops the last comma.
		' For example, Abertas and Canceladas checked give IN( 'A','C').
		sMensagem = sMensagem & "   AND `sit` IN( "
		If chkAbertas.CheckState = System.Windows.Forms.CheckState.Checked Then sMensagem = sMensagem & "'A',"
		If chkFinalizadas.CheckState = System.Windows.Forms.CheckState.Checked Then sMensagem = sMensagem & "'F',"
		If chkCanceladas.CheckState = System.Windows.Forms.CheckState.Checked Then sMensagem = sMensagem & "'C',"
		sMensagem = Microsoft.VisualBasic.Left(sMensagem, Len(sMensagem) - 1)
		sMensagem = sMensagem & ")"
		
		objAtualizaBancoDados.QUERY_NAME = sMensagem
		dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
		
		If dt.Rows.Count > 0 Then
			
			' Called once before the loop with the row count and once per row inside it.
			Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")
			
			For Each objResultAux As DataRow In dt.Rows
				
				sProtocolo = Trim(IIf(IsDBNull(objResultAux("protocolo")) = True, "", objResultAux("protocolo")))
				
				iCoor = IIf(IsDBNull(objResultAux("cod")) = True, 0, objResultAux("cod"))
				
				sData = IIf(IsDBNull(objResultAux("data_soli")) = True, "1900-01-01", objResultAux("data_soli"))
				sHora = Trim(IIf(IsDBNull(objResultAux("hora_soli")) = True, "", Convert.ToString(objResultAux("hora_soli"))))
				sData = CStr(sData) & " " & VB6.Format(sHora, "hh:MM:ss")
				
				sAtendido = IIf(IsDBNull(objResultAux("datasolu")) = True, "1900-01-01", objResultAux("datasolu"))
				sHoraAtendimento = Trim(IIf(IsDBNull(objResultAux("horasolu")) = True, "", Convert.ToString(objResultAux("horasolu"))))
				sAtendido = CStr(sAtendido) & " " & VB6.Format(sHoraAtendimento, "hh:MM:ss")
				
				sItensServ = Trim(IIf(IsDBNull(objResultAux("itensserv")) = True, "", objResultAux("itensserv")))
				' A null status is counted as open.
				sSituacao = Trim(IIf(IsDBNull(objResultAux("sit")) = True, "A", objResultAux("sit")))
				
				' Only the first ten characters of itensserv name the code. Codes starting with
				' 9040 get their tenth digit forced to 1, so 9040123457 becomes 9040123451.
				' MontaGrade folds codes the same way, so the lookup finds the row.
				sNumItensServ = Microsoft.VisualBasic.Left(sItensServ, 10)
				If Microsoft.VisualBasic.Left(sNumItensServ, 4) = "9040" Then sNumItensServ = Microsoft.VisualBasic.Left(sNumItensServ, 9) & "1"
				
				' Each order adds 1 to its row total and 1 to the status column matching A, F or
				' C. Any other status raises only the total.
				Call AdicionaGrade(sNumItensServ, IIf(sSituacao = "A", 1, 0), IIf(sSituacao = "F", 1, 0), IIf(sSituacao = "C", 1, 0))
				
				Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
				
			Next 
			
		End If
		
		' Percentages need the grand total, so they are computed only after every order is
		' counted.
		Call PercentualizaGrade()
		
		Call GravaGrade()
		
		Exit Sub
Erro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' Adds one order to the grid row whose column 0 equals astrTipo, and raises the grand total in
	''' the last row's column 2. Cells hold text, so blank cells are read as 0 before adding.
	''' </summary>
	Private Sub AdicionaGrade(ByVal astrTipo As String, ByVal aintAbertas As Short, ByVal aintFinalizadas As Short, ByVal aintCanceladas As Short)
		
		Dim iX As Integer
		Dim icoor As Integer
		
		On Error GoTo Erro
		
		With mfgDados
			
			icoor = 0
			For iX = 1 To .Rows - 1
				If .get_TextMatrix(iX, 0) = astrTipo Then
					icoor = iX
					' Setting the counter to the last index makes Next end the loop at the first
					' match.
					iX = .Rows - 1
				End If
			Next 
			
			' When no row matches, the order is counted on the last code row, the one just above
			' Total.
			If icoor = 0 Then
				icoor = .Rows - 2
			End If
			
			.set_TextMatrix(icoor, 2, IIf(IsNumeric(.get_TextMatrix(icoor, 2)), .get_TextMatrix(icoor, 2), 0) + 1)
			
			.set_TextMatrix(icoor, 4, IIf(IsNumeric(.get_TextMatrix(icoor, 4)), .get_TextMatrix(icoor, 4), 0) + aintAbertas)
			
			.set_TextMatrix(icoor, 6, IIf(IsNumeric(.get_TextMatrix(icoor, 6)), .get_TextMatrix(icoor, 6), 0) + aintFinalizadas)
			
			.set_TextMatrix(icoor, 8, IIf(IsNumeric(.get_TextMatrix(icoor, 8)), .get_TextMatrix(icoor, 8), 0) + aintCanceladas)
			
			' Only column 2 of the Total row is accumulated, so its status columns stay blank.
			.set_TextMatrix(.Rows - 1, 2, IIf(IsNumeric(.get_TextMatrix(.Rows - 1, 2)), .get_TextMatrix(.Rows - 1, 2), 0) + 1)
			
		End With
		
		Exit Sub
Erro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AdicionaGrade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' Divides each count by the grand total in the Total row, multiplies by 100 and writes the
	''' result with two decimals to the column right after the count. Status shares are taken of the
	''' grand total, not of the row. With 12 orders in all, a row with 3 orders, 1 of them open,
	''' shows 25.00 and 8.33. The Total row itself gets 100.00 in column 3.
	''' </summary>
	Private Sub PercentualizaGrade()
		
		Dim iX As Integer
		' Integer holds counts well beyond 32767, so large date ranges are percentaged in full.
		Dim intValor As Integer
		
		On Error GoTo Erro
		
		With mfgDados
			
			For iX = 1 To .Rows - 1
				
				intValor = IIf(IsNumeric(.get_TextMatrix(iX, 2)), .get_TextMatrix(iX, 2), 0)
				' Zero or blank counts are skipped, which leaves their percentage cell blank.
				' GravaGrade stores those cells as 0.
				If intValor > 0 Then
					.set_TextMatrix(iX, 3, FormatNumber(intValor / (IIf(IsNumeric(.get_TextMatrix(.Rows - 1, 2)), .get_TextMatrix(.Rows - 1, 2), 0)) * 100, 2))
				End If
				
				intValor = IIf(IsNumeric(.get_TextMatrix(iX, 4)), .get_TextMatrix(iX, 4), 0)
				If intValor > 0 Then
					.set_TextMatrix(iX, 5, FormatNumber(intValor / (IIf(IsNumeric(.get_TextMatrix(.Rows - 1, 2)), .get_TextMatrix(.Rows - 1, 2), 0)) * 100, 2))
				End If
				
				intValor = IIf(IsNumeric(.get_TextMatrix(iX, 6)), .get_TextMatrix(iX, 6), 0)
				If intValor > 0 Then
					.set_TextMatrix(iX, 7, FormatNumber(intValor / (IIf(IsNumeric(.get_TextMatrix(.Rows - 1, 2)), .get_TextMatrix(.Rows - 1, 2), 0)) * 100, 2))
				End If
				
				intValor = IIf(IsNumeric(.get_TextMatrix(iX, 8)), .get_TextMatrix(iX, 8), 0)
				If intValor > 0 Then
					.set_TextMatrix(iX, 9, FormatNumber(intValor / (IIf(IsNumeric(.get_TextMatrix(.Rows - 1, 2)), .get_TextMatrix(.Rows - 1, 2), 0)) * 100, 2))
				End If
				
			Next 
			
		End With
		
		Exit Sub
Erro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PercentualizaGrade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' Replaces this computer's rows in the work table with the grid contents. Rows are keyed by
	''' machine name, so each workstation deletes and rewrites only its own results.
	''' </summary>
	Private Sub GravaGrade()
		
		Dim uComando As String
		Dim iX As Integer
		Dim uTotal As Double
		
		On Error GoTo Erro
		
		uComando = "DELETE FROM `AUX_ORDEM_SERVICOS` WHERE `nomemaquina` = '" & My.Computer.Name & "' "
		
		objExecAtualizaBancoDados.QUERY_NAME = uComando
		repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
		
		uComando = ""
		
		With mfgDados
			
			' All code rows go into one multi-row INSERT whose values follow the column order of
			' sCriaTabelaAuxiliar. The Total row is skipped.
			uComando = "INSERT INTO `AUX_ORDEM_SERVICOS` VALUES"
			
			For iX = 1 To .Rows - 1
				
				If Not .get_TextMatrix(iX, 1) = "Total" Then
					
					uComando = uComando & "(""" & My.Computer.Name & ""","
					uComando = uComando & " """ & VB6.Format(dtpSolIni.Value, "yyyy-MM-dd") & ""","
					uComando = uComando & " """ & VB6.Format(dtpSolFim.Value, "yyyy-MM-dd") & ""","
					uComando = uComando & " """ & IIf(opbSolicitacao.Checked, "pela data da solicitação", "pela data da conclusão") & ""","
					' Backslashes are doubled and double quotes repeated so the description stays
					' inside its double-quoted literal.
					uComando = uComando & " """ & Replace(Replace(.get_TextMatrix(iX, 1), "\", "\\"), """", """""") & ""","
					uComando = uComando & " " & IIf(IsNumeric(.get_TextMatrix(iX, 2)), .get_TextMatrix(iX, 2), 0) & ","
					' FormatNumber uses the current culture's decimal separator, so a comma, as in
					' 8,33, is turned into a dot for SQL.
					uComando = uComando & " " & Replace(CStr(IIf(IsNumeric(.get_TextMatrix(iX, 3)), .get_TextMatrix(iX, 3), 0)), ",", ".") & ","
					uComando = uComando & " " & IIf(IsNumeric(.get_TextMatrix(iX, 4)), .get_TextMatrix(iX, 4), 0) & ","
					uComando = uComando & " " & Replace(CStr(IIf(IsNumeric(.get_TextMatrix(iX, 5)), .get_TextMatrix(iX, 5), 0)), ",", ".") & ","
					uComando = uComando & " " & IIf(IsNumeric(.get_TextMatrix(iX, 6)), .get_TextMatrix(iX, 6), 0) & ","
					uComando = uComando & " " & Replace(CStr(IIf(IsNumeric(.get_TextMatrix(iX, 7)), .get_TextMatrix(iX, 7), 0)), ",", ".") & ","
					uComando = uComando & " " & IIf(IsNumeric(.get_TextMatrix(iX, 8)), .get_TextMatrix(iX, 8), 0) & ","
					uComando = uComando & " " & Replace(CStr(IIf(IsNumeric(.get_TextMatrix(iX, 9)), .get_TextMatrix(iX, 9), 0)), ",", ".") & "),"
					
				End If
				
			Next 
			
		End With
		
		' Drops the comma after the last value group.
		uComando = Microsoft.VisualBasic.Left(uComando, Len(uComando) - 1)
		
		objExecAtualizaBancoDados.QUERY_NAME = uComando
		repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
		
		Exit Sub
Erro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GravaGrade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Me.Close()
	End Sub
	
	Private Sub frmRelOrdemServico_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		
		Dim KeyAscii As Short = VB.Asc(eventArgs.KeyChar)
		On Error GoTo Erro
		
		' Enter is accepted and ignored, while Esc closes the form through the Fechar handler.
		If KeyAscii = 13 Then
		ElseIf KeyAscii = 27 Then 
			Call cmdFechar_Click(cmdFechar, New System.EventArgs())
		End If
		
		eventArgs.KeyChar = Chr(KeyAscii)
		
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
		Exit Sub
Erro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelOrdemServico_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub frmRelOrdemServico_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim uf As String
		
		On Error GoTo Erro
		
		' The range defaults to today through the last day of the current month. The end date is
		' built as day/month/year text from UltimoDiaMes.
		dtpSolIni.Value = Date.Now
		dtpSolFim.Value = CStr(UltimoDiaMes(Microsoft.VisualBasic.DateAndTime.Month(dtpSolIni.Value), Microsoft.VisualBasic.DateAndTime.Year(dtpSolIni.Value))) & "/" & VB6.Format(dtpSolIni.Value, "mm/yyyy")
		
		Call MontaGrade()

		' The work table must exist before Processar deletes from it or inserts into it.
		Call sCriaTabelaAuxiliar()
		
		Exit Sub
Erro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelOrdemServico_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' Resets the grid to the header row only, then adds one row per distinct code in the 9040 and
	''' 9050 ranges of codigos, followed by a Total row. If no code is found, the Total row is not
	''' added either.
	''' </summary>
	Private Sub MontaGrade()
		
		Dim sNum As String
		Dim sUnder As String
		Dim sDescri As String
		Dim sMensagem As String
		
		On Error GoTo Erro
		
		With mfgDados
			
			.Redraw = False
			.Clear()
			.Rows = 1
			.set_TextMatrix(0, 0, "Código")
			.set_TextMatrix(0, 1, "Descrição")
			.set_TextMatrix(0, 2, "Total")
			.set_TextMatrix(0, 3, "%")
			.set_TextMatrix(0, 4, "Abertas")
			.set_TextMatrix(0, 5, "%")
			.set_TextMatrix(0, 6, "Finalizadas")
			.set_TextMatrix(0, 7, "%")
			.set_TextMatrix(0, 8, "Canceladas")
			.set_TextMatrix(0, 9, "%")
			.set_ColWidth(0, 1000)
			.set_ColWidth(1, 4150)
			.set_ColWidth(2, 900)
			.set_ColWidth(3, 900)
			.set_ColWidth(4, 900)
			.set_ColWidth(5, 900)
			.set_ColWidth(6, 900)
			.set_ColWidth(7, 900)
			.set_ColWidth(8, 900)
			.set_ColWidth(9, 900)
			
			sUnder = ""
			
			sMensagem = "SELECT * FROM `codigos` WHERE ((num BETWEEN 9040000000 AND 9040999999) OR (num BETWEEN 9050000000 AND 9050999999)) ORDER BY num ASC "
			
			objAtualizaBancoDados.QUERY_NAME = sMensagem
			dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
			
			If dt1.Rows.Count > 0 Then
				
				For Each objResultAux As DataRow In dt1.Rows
					
					sNum = Trim(IIf(IsDBNull(objResultAux("num")) = True, "0000000000", objResultAux("num")))
					sDescri = Trim(IIf(IsDBNull(objResultAux("descri")) = True, "em branco", objResultAux("descri")))
					
					' Codes starting with 9040 are folded to their first nine digits plus 1. The
					' query orders by num, so folded codes arrive together, and sUnder keeps only
					' the first description of each run.
					If Microsoft.VisualBasic.Left(sNum, 4) = "9040" Then sNum = Microsoft.VisualBasic.Left(sNum, 9) & "1"
					
					If Not sUnder = sNum Then
						.Rows = .Rows + 1
						.set_TextMatrix(.Rows - 1, 0, sNum)
						.set_TextMatrix(.Rows - 1, 1, sDescri)
						sUnder = sNum
					End If
					
				Next objResultAux
				
				.Rows = .Rows + 1
				.set_TextMatrix(.Rows - 1, 0, "")
				.set_TextMatrix(.Rows - 1, 1, "Total")
				
			End If
			
			.Redraw = True
			
		End With
		
		Exit Sub
Erro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' CREATE TABLE IF NOT EXISTS lets every form load run this command again once the table
	''' exists.
	''' </summary>
	Private Sub sCriaTabelaAuxiliar()
		
		Dim uComando As String
		
		On Error GoTo Erro
		
		uComando = ""
		uComando = uComando & "CREATE TABLE IF NOT EXISTS `AUX_ORDEM_SERVICOS`(" & vbNewLine
		uComando = uComando & "  `nomemaquina`        varchar(255)  default '',          " & vbNewLine
		uComando = uComando & "  `inicial`            date          default '0000-00-00'," & vbNewLine
		uComando = uComando & "  `final`              date          default '0000-00-00'," & vbNewLine
		uComando = uComando & "  `tipo_rel`           varchar(30)   default '',          " & vbNewLine
		uComando = uComando & "  `tipo_ordem_servico` varchar(70)   default '',          " & vbNewLine
		uComando = uComando & "  `total`              int(11)       default 0,           " & vbNewLine
		uComando = uComando & "  `percentual`         double        default 0,           " & vbNewLine
		uComando = uComando & "  `abertas`            int(11)       default 0,           " & vbNewLine
		uComando = uComando & "  `perabertas`         double        default 0,           " & vbNewLine
		uComando = uComando & "  `finalizadas`        int(11)       default 0,           " & vbNewLine
		uComando = uComando & "  `perfinalizadas`     double        default 0,           " & vbNewLine
		uComando = uComando & "  `canceladas`         int(11)       default 0,           " & vbNewLine
		uComando = uComando & "  `percanceladas`      double        default 0)           " & vbNewLine

		objExecAtualizaBancoDados.QUERY_NAME = uComando
		repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
		
		Exit Sub
Erro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' Reads this computer's rows from the work table into a DataSet and binds it to the report,
	''' with the company details as parameters, then shows the viewer form modally. Only the report
	''' name rptPercentuaisOrdemServico is handled; any other name only resets the cursor.
	''' </summary>
	Private Sub lPrint(ByVal vNomeRPT As String)
		
		Dim objent As New ENTIDADE.entidadeEmpresa
		Dim rep As New BLL.Repositorio.repositorioEmpresa
		
		Dim dt, dtAux, dtEstoque, dtRel As DataTable
		
		Dim dc As DataColumn
		Dim ds As DataSet
		Dim sDADOS As String
		Dim bImagem() As Byte
		Dim sNomeImage As Object
		
		Dim rpt As ReportDocument

		On Error GoTo Erro

		rpt = New ReportDocument
		
		If vNomeRPT = "rptPercentuaisOrdemServico" Then
			
			dtRel = New DataTable
			dtRel.Columns.Add("NOMEMAQUINA", GetType(String))
			dtRel.Columns.Add("INICIAL", GetType(String))
			dtRel.Columns.Add("FINAL", GetType(String))
			dtRel.Columns.Add("TIPO_REL", GetType(String))
			dtRel.Columns.Add("TIPO_ORDEM_SERVICO", GetType(String))
			dtRel.Columns.Add("TOTAL", GetType(String))
			dtRel.Columns.Add("PERCENTUAL", GetType(String))
			dtRel.Columns.Add("ABERTAS", GetType(String))
			dtRel.Columns.Add("PERABERTAS", GetType(String))
			dtRel.Columns.Add("FINALIZADAS", GetType(String))
			dtRel.Columns.Add("PERFINALIZADAS", GetType(String))
			dtRel.Columns.Add("CANCELADAS", GetType(String))
			dtRel.Columns.Add("PERCANCELADAS", GetType(String))
			
			ds = New DataSet
			
			sDADOS = ""
			
			sDADOS = "SELECT * FROM AUX_ORDEM_SERVICOS WHERE NOMEMAQUINA = '" & My.Computer.Name & "'"

			objAtualizaBancoDados.QUERY_NAME = sDADOS
			' dt1 is the shared field that MontaGrade also fills, so this query replaces the codes
			' table it held.
			dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

			If dt1.Rows.Count > 0 Then
				For Each objResultAux As DataRow In dt1.Rows
					dtRel.Rows.Add(objResultAux("NOMEMAQUINA"), objResultAux("INICIAL"), objResultAux("FINAL"), objResultAux("TIPO_REL"), objResultAux("TIPO_ORDEM_SERVICO"), objResultAux("TOTAL"), objResultAux("PERCENTUAL"), objResultAux("ABERTAS"), objResultAux("PERABERTAS"), objResultAux("FINALIZADAS"), objResultAux("PERFINALIZADAS"), objResultAux("CANCELADAS"), objResultAux("PERCANCELADAS"))
				Next
			End If
			ds.Tables.Add(dt1)
			'ENDEREÇO DO REPORT
			ds.Tables(0).TableName = "REL_ORDEM_SERVICOS"
			
			' With no stored rows, for example before any Processar run on this computer, the user
			' is told and no report is shown.
			If ds.Tables(0).Rows.Count = 0 Then
				MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Exit Sub
			End If
			
			rpt = New rptPercentuaisOrdemServico
			rpt.SetDataSource(ds)
			rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
			rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
			rpt.SetParameterValue("cepempresa", sCepEmpresa)
			rpt.SetParameterValue("ufempresa", sUFempresa)
			rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
			rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
			rpt.SetParameterValue("foneempresa", sFoneEmpresa)
			rpt.SetParameterValue("websiteempresa", sWebEmpresa)
			
			' frmViewRelatorios is used through its default instance, and ShowDialog blocks until
			' the viewer closes.
			frmViewRelatorios.rpt = rpt
			frmViewRelatorios.CRViewer.Zoom(100)
			frmViewRelatorios.Text = "Relatório Consumidor a Vencer"
			
			frmViewRelatorios.ShowDialog()
			
		End If
		
		Me.Cursor = System.Windows.Forms.Cursors.Default
		
		Exit Sub
Erro: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
End Class
