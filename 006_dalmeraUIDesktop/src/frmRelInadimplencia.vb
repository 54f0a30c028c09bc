' Builds a delinquency table per consumer class for a reference month and the 72 months before it,
' then exports it as CSV or XML or prints it. A processing run calls MontaGrade, EncheGrade,
' TotalizaGrade and MontaTabela in that order. Invoices from the nf table are summed into a billed
' grid and an open grid, keyed by class row and month column. Those sums become percentages and
' suspension counts in mfgDados, and all three grids are then stored as rows of temp_inadimplentes
' tagged with this computer's name. The CSV export and the report read that table back, while the
' XML export reads mfgDados directly. The months checked in lsvMeses decide which columns are
' queried, shown and exported.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.UTIL
Friend Class frmRelInadimplencia
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' File name stem set by NomeArquivoCsv or NomeArquivoXML just before the extension is appended
	''' into txtArquivo.
	''' </summary>
	Dim istrNmArq As String
	''' <summary>
	''' EncheGrade fills indexes 1 to 73 with yyyyMM numbers for month offsets 0 to 72, and index 0
	''' is never written; with a reference month of 02/yyyy, index 1 holds yyyy02 and index 4 holds
	''' the previous year's month 11.
	''' </summary>
	Dim ilngPerAno(73) As Integer 'Aqui fica gravado os meses para matriz
	''' <summary>
	''' Set to the current moment when the form loads; it stamps the XML header's generation date
	''' and the XML file name, and is independent of the month picked in dtpMesAno.
	''' </summary>
	Dim idteBase As Date
	''' <summary>
	''' Folder read from the "caminho.xml.tiq" setting, falling back to the application folder, and
	''' always given a trailing backslash by the Load handler.
	''' </summary>
	Dim istrCaminho As String
	
	'Slq
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
	
	Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados
	
	''' <summary>
	''' Shared result table reused by EncheGrade and both exports, each of which sets it to Nothing
	''' when done; lPrint declares its own local dt instead.
	''' </summary>
	Dim dt As DataTable
	Dim dt1 As DataTable
	Dim dt2 As DataTable
	Dim dt3 As DataTable
	''' <summary>
	''' Holds the concorte lookup for one invoice inside VerificaCorte and is released right after
	''' the row count is read.
	''' </summary>
	Dim dtinterno As DataTable
	''' <summary>
	''' Set to True at the start of Load; the two report-type option handlers rebuild the grid and
	''' reset the filter checkboxes only when it is True, so CheckedChanged events raised before
	''' Load skip those steps.
	''' </summary>
	Dim bload As Boolean
	
	'Imagem
	Dim LImagem() As Byte 'Logotipo
	'Endereço
    Dim sNomeEmpresa As String 'Dados
    ''' <summary>
    ''' These company fields and the logo bytes are passed to sDadosEmpresa in cmdImprimir before
    ''' lPrint runs, and lPrint sets the string fields as parameters of the report.
    ''' </summary>
    Dim sEnderecoEmpresa As String 'Dados
    Dim sCepEmpresa As String 'Dados
    Dim sCidadeEmpresa As String 'Dados
    Dim sUFempresa As String 'Dados
    Dim sBairroEmpresa As String 'Dados
    Dim sFoneEmpresa As String 'Dados
    Dim sWebEmpresa As String 'Dados
	
	Dim bValidacao As Boolean
	
	''' <summary>
	''' Copies the folder chosen in fbdInad into txtDir; the dialog result is not inspected, so the
	''' current SelectedPath is copied whichever button closes it.
	''' </summary>
	Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
		
		Try
			fbdInad.ShowDialog()
			txtDir.Text = fbdInad.SelectedPath
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cbSalvarArq_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Chooses the export by the format option buttons; when neither is checked nothing happens.
	''' </summary>
	Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click
		
		Try
			
			If opbCSV.Checked = True Then
				Call ExportaCSV()
			ElseIf opbXML.Checked = True Then 
				Call ExportaXML()
			End If
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExporta_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
	End Sub
	
	''' <summary>
	''' Writes one indicador element per row of inadimplencia_cod_xml, each holding the mfgDados
	''' cell named by that row's linha and coluna. Because the values come from the grid on screen,
	''' the file reflects the last processing run, or zeros if none ran. Both txtDir and txtArquivo
	''' must be non-blank, otherwise only a message appears; when the mapping table is empty no file
	''' is created and no message is shown.
	''' </summary>
	Private Sub ExportaXML()
		
		Dim istrDesc As String
		Dim istrLinha As String
		Dim istrColuna As String
		Dim idblValor As Double
		Dim iint As Short
		Dim istrArquivo As String
		Dim istrQuery As String
		
		Try
			If Trim(txtDir.Text) <> "" And Trim(txtArquivo.Text) <> "" Then
				
				' The ORDER BY on id fixes the order of the indicador elements in the file.
				istrQuery = "SELECT `id`, `sigla`, `linha`, `coluna` FROM `inadimplencia_cod_xml` ORDER BY `id` ASC"
				
				' A backslash is inserted only when the folder text lacks one, so "C:\out" and
				' "C:\out\" both give "C:\out\" followed by the file name.
				istrArquivo = txtDir.Text & IIf(Microsoft.VisualBasic.Right(Trim(txtDir.Text), 1) <> "\", "\", "") & txtArquivo.Text
				
                objAtualizaBancoDados.QUERY_NAME = istrQuery
				dt = repositorioExecAtualizaBancoDados.Consultar(objAtualizaBancoDados)
				
				If dt.Rows.Count > 0 Then
					'Redimensiona a barra de progresso
                    BarraProgresso(ProgressBar(1), lblPerc(1), lblInfo, 0, dt.Rows.Count, " Inadimplência ")
					
					iint = FreeFile
					' OpenMode.Output creates the file or truncates an existing one with the same
					' path.
					FileOpen(iint, istrArquivo, OpenMode.Output)
					PrintLine(iint, "<?xml version=""1.0"" encoding=""ISO8859-1""?>")
					' Sequencial uses the version text exactly as typed, while NomeArquivoXML pads
					' it to two digits, so a version of "1" gives Sequencial="S1" inside a file
					' whose name ends in "_S01.XML".
					PrintLine(iint, "<TIQ Tipo=""indicadores"" CodigoConcessionario=""" & gstrEmpresa_CodRes89 & """ Sigla=""" & gstrEmpresa_Sigla & """ DataGeracaoArquivo=""" & VB6.Format(idteBase, "dd/MM/yyyy") & """ Sequencial=""S" & txtVersao.Text & """>")
					
					For Each dtr As DataRow In dt.Rows
						
						' Null columns become empty strings; a linha or coluna that matches no
						' grid label makes the lookup below return 0.
						istrDesc = IIf(IsDBNull(dtr("sigla")), "", dtr("sigla"))
						istrLinha = IIf(IsDBNull(dtr("linha")), "", dtr("linha"))
						istrColuna = IIf(IsDBNull(dtr("coluna")), "", dtr("coluna"))
						
						idblValor = GetValorLinhaColunaDataFlex(istrLinha, istrColuna)
						
						PrintLine(iint, vbTab & "<indicador>")
						PrintLine(iint, vbTab & vbTab & "<codigo_conjunto/>")
						PrintLine(iint, vbTab & vbTab & "<codigo_UC/>")
						PrintLine(iint, vbTab & vbTab & "<sigla_indice>" & istrDesc & "</sigla_indice>")
						' Replace turns a decimal comma produced by the current culture into a
						' point, so 2,5 is written as 2.5.
						PrintLine(iint, vbTab & vbTab & "<valor_indicador>" & Replace(idblValor, ",", ".") & "</valor_indicador>")
						' The competence month and year come from dtpMesAno, not from idteBase, so
						' they follow the month that was selected.
						PrintLine(iint, vbTab & vbTab & "<periodo_competencia>" & VB6.Format(Month(dtpMesAno.Value), "00") & "</periodo_competencia>")
						PrintLine(iint, vbTab & vbTab & "<ano_competencia>" & VB6.Format(Year(dtpMesAno.Value), "0000") & "</ano_competencia>")
						PrintLine(iint, vbTab & "</indicador>")
						
						'Atualiza a barra de progresso
                        BarraProgresso(ProgressBar(1), lblPerc(1), lblInfo, 1, 0, " Inadimplência ")
					Next 
					
					PrintLine(iint, "</TIQ>")
					FileClose(iint)
					
					MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
				End If
				
				'libera a memória
				dt = Nothing
			Else
				MsgBox("Você deve selecionar o caminho para gerar o XML", MsgBoxStyle.Information, "Mensagem do Sistema")
			End If
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ExportaXML" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
	End Sub
	
	''' <summary>
	''' Looks up a cell of mfgDados by its row label in column 0 and its column header in row 0.
	''' Every row and column is scanned without stopping, so with repeated labels the last match
	''' wins. A missing label, an empty cell or non-numeric text all yield 0, as does an exception
	''' after its message. Month headers have the form "12(%)" and the last column is "Suspensão",
	''' so linha "TOTAL" with coluna "12(%)" returns the total percentage twelve months back. Column
	''' 0 is never matched because the column loop starts at 1.
	''' </summary>
	Private Function GetValorLinhaColunaDataFlex(ByVal astrLinha As String, ByVal astrColuna As String) As Double
		
		Dim iintLin As Short
		Dim iintCol As Short
		Dim idblRetorno As Double
		
		Try
			With mfgDados
				For iintLin = 1 To .Rows - 1
					If .get_TextMatrix(iintLin, 0) = astrLinha Then
						For iintCol = 1 To .Cols - 1
							If .get_TextMatrix(0, iintCol) = astrColuna Then
								idblRetorno = IIf(IsNumeric(.get_TextMatrix(iintLin, iintCol)), .get_TextMatrix(iintLin, iintCol), 0)
							End If
						Next 
					End If
				Next 
            End With

            GetValorLinhaColunaDataFlex = idblRetorno
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GetValorLinhaColunaDataFlex" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
	End Function
	
	''' <summary>
	''' Reads this computer's rows from temp_inadimplentes, so it exports the last stored processing
	''' run rather than the grid on screen. For each stored class row it writes three lines: month
	''' headings, column captions, and the values. A month contributes cells only when its mes_
	''' column is not "00/0000", the marker MontaTabela stores for unchecked months, so the exported
	''' months follow the list as it was at processing time. The suspension cell depends on
	''' opbInadimplencia at export time. A blank folder or file name writes nothing and shows no
	''' message.
	''' </summary>
	Private Sub ExportaCSV()
		
		Dim istrDesc As String
		Dim iintClasse As Integer
		Dim idblpercen As Double
		Dim idblfaturado As Double
		Dim idblAberto As Double
		Dim iintTempo As Short
		Dim istrLinha As String
		Dim iInt As Short
		
		Dim strArq As String
		Dim sQuery As String
		
		Try
			strArq = txtDir.Text & IIf(Microsoft.VisualBasic.Right(Trim(txtDir.Text), 1) <> "\", "\", "") & txtArquivo.Text
			
			If Trim(txtDir.Text) <> "" And Trim(txtArquivo.Text) <> "" Then
				
				'Seleciona o período endividado
				sQuery = ""
				' The column list is built from four loops over offsets 0 to 72 and must name the
				' same columns that CriaTabelaAuxiliar creates.
				sQuery = sQuery & "SELECT "
				sQuery = sQuery & "`nomemaquina`, `classe`, `suspendido`, " & vbCrLf
				For iintTempo = 0 To 72
					sQuery = sQuery & "`mes_" & VB6.Format(iintTempo, "00") & "`, "
				Next 
				sQuery = sQuery & vbCrLf
				For iintTempo = 0 To 72
					sQuery = sQuery & "`per_" & VB6.Format(iintTempo, "00") & "`, "
				Next 
				sQuery = sQuery & vbCrLf
				For iintTempo = 0 To 72
					sQuery = sQuery & "`fat_" & VB6.Format(iintTempo, "00") & "`, "
				Next 
				sQuery = sQuery & vbCrLf
				For iintTempo = 0 To 72
					sQuery = sQuery & "`abe_" & VB6.Format(iintTempo, "00") & "`, "
				Next 
				' Each loop leaves a trailing ", ", and this Left removes the last one before FROM
				' is appended.
				sQuery = Microsoft.VisualBasic.Left(sQuery, Len(sQuery) - 2)
				sQuery = sQuery & "  FROM temp_inadimplentes"
				' Rows are keyed by computer name, so several computers can share the table;
				' single quotes in the name are doubled for the SQL literal.
				sQuery = sQuery & " WHERE `nomemaquina` = '" & Replace(My.Computer.Name, "'", "''") & "' "
				
                objAtualizaBancoDados.QUERY_NAME = sQuery
				dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
				
				If dt.Rows.Count > 0 Then
					'Redimensiona a barra de progresso
                    BarraProgresso(ProgressBar(1), lblPerc(1), lblInfo, 0, dt.Rows.Count, " Gerando Arquivo CSV ")
					
					'Abre o Arquivo
					iInt = FreeFile
					FileOpen(iInt, strArq, OpenMode.Output)
					
					For Each dtr As DataRow In dt.Rows
						
						' mes_00 holds the reference month as "MM/yyyy", so Right 4 yields its
						' year for the first cell of the heading line.
						istrDesc = IIf(IsDBNull(dtr("mes_00")), "", dtr("mes_00"))
						'Monta a Linha dos meses
						istrLinha = ""
						istrLinha = istrLinha & Microsoft.VisualBasic.Right(istrDesc, 4) & ";Mês de referência;;;"
						
						For iintTempo = 0 To 72
							istrDesc = IIf(IsDBNull(dtr("mes_" & VB6.Format(iintTempo, "00"))), "", dtr("mes_" & VB6.Format(iintTempo, "00")))
							' Heading cells use the offset number with " mês " for offset 1 and "
							' meses " otherwise; offset 0 is included because mes_00 never holds
							' the marker, giving "0 meses antes".
							If istrDesc <> "00/0000" Then
								istrLinha = istrLinha & iintTempo & IIf(iintTempo = 1, " mês ", " meses ") & "antes" & ";;;"
							End If
						Next 
						If opbInadimplencia.Checked = True Then
							istrLinha = istrLinha & "Suspendido;"
						End If
						If Len(istrLinha) > 0 Then
							'Imprime Linha no Arquivo
							PrintLine(iInt, istrLinha)
						End If
						
						'Monta a Linha de Percentuais
						istrLinha = ""
						istrLinha = istrLinha & "Dados do faturamento (R$);"
						
						For iintTempo = 0 To 72
							istrDesc = IIf(IsDBNull(dtr("mes_" & VB6.Format(iintTempo, "00"))), "", dtr("mes_" & VB6.Format(iintTempo, "00")))
							If istrDesc <> "00/0000" Then
								' Each active month gets three captions, percentage, billed and
								' billed-but-unpaid up to the reference month, lining up with the
								' three values written per month on the data line.
								istrLinha = istrLinha & "Percentual " & istrDesc & ";Faturamento " & istrDesc & ";" & "Faturamento " & istrDesc & " e não recebido até " & IIf(IsDBNull(dtr("mes_00")), "", dtr("mes_00")) & ";"
							End If
						Next 
						If Len(istrLinha) > 0 Then
							'Imprime Linha no Arquivo
							PrintLine(iInt, istrLinha)
						End If
						
						istrDesc = Trim(IIf(IsDBNull(dtr("classe")), "", dtr("classe")))
						' A null suspendido becomes the string "0", which Option Strict Off
						' converts to the Integer 0.
						iintClasse = IIf(IsDBNull(dtr("suspendido")), "0", dtr("suspendido"))
						
						'Monta a Linha
						istrLinha = ""
						istrLinha = istrLinha & istrDesc & ";"
						For iintTempo = 0 To 72
							
							'Pega os valores e coloca no array
							idblpercen = IIf(IsDBNull(dtr("per_" & VB6.Format(iintTempo, "00"))), 0, dtr("per_" & VB6.Format(iintTempo, "00")))
							idblfaturado = IIf(IsDBNull(dtr("fat_" & VB6.Format(iintTempo, "00"))), 0, dtr("fat_" & VB6.Format(iintTempo, "00")))
							idblAberto = IIf(IsDBNull(dtr("abe_" & VB6.Format(iintTempo, "00"))), 0, dtr("abe_" & VB6.Format(iintTempo, "00")))
							
							istrDesc = IIf(IsDBNull(dtr("mes_" & VB6.Format(iintTempo, "00"))), "", dtr("mes_" & VB6.Format(iintTempo, "00")))
							If istrDesc <> "00/0000" Then
								' Values use the current culture's separators with two decimals;
								' since cells are split by semicolons, a decimal comma stays
								' inside its cell.
								istrLinha = istrLinha & VB6.Format(idblpercen, "#,##0.00") & ";" & VB6.Format(idblfaturado, "#,##0.00") & ";" & VB6.Format(idblAberto, "#,##0.00") & ";"
							End If
						Next 
						If opbInadimplencia.Checked = True Then
							istrLinha = istrLinha & iintClasse & ";"
						End If
						If Len(istrLinha) > 0 Then
							'Imprime Linha no Arquivo
							PrintLine(iInt, istrLinha)
						End If
						
						'Redimensiona a barra de progresso
                        BarraProgresso(ProgressBar(1), lblPerc(1), lblInfo, 1, 0, " Gerando Arquivo CSV ")
					Next 
					
					FileClose(iInt)
					
					MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
				End If
				
				'libera a memória
				dt = Nothing
			End If
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ExportaCSV" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Closing raises FormClosed, which deletes this computer's rows from temp_inadimplentes.
	''' </summary>
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Close()
	End Sub
	
	
	''' <summary>
	''' Prepares the form in a fixed order: lsvMeses must hold its 72 items before MontaGrade reads
	''' them by index, the month picker is set before the file name is computed, and the temporary
	''' table is created last. bload is set first so the option handlers know loading has begun.
	''' </summary>
	Private Sub frmRelInadimplencia_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim iintps As Short
		Dim ilngpos As String
		
		Try
			 
			idteBase = Date.Now
			bload = True
		
			istrCaminho = GetConfig("caminho.xml.tiq", Nothing, Nothing, "")
			' A setting of "-1" or an empty string both fall back to the application folder.
			If istrCaminho = "-1" Then
				istrCaminho = My.Application.Info.DirectoryPath
			ElseIf istrCaminho = "" Then 
				istrCaminho = My.Application.Info.DirectoryPath
			End If
			If Microsoft.VisualBasic.Right(Trim(istrCaminho), 1) <> "\" Then
				istrCaminho = istrCaminho & "\"
			End If
			
			'Coloca a versão default
			txtVersao.Text = "01"
			
			'Limpa a listview
			With lsvMeses
				.Items.Clear()
				' After Clear the column count is 0, so the condition below is met and exactly one
				' "Mês" column is added, 650 twips wide converted to pixels.
				.Columns.Clear()
				'Inicializa
				If .Columns.Count <= 1 Then
					.Columns.Add("", "Mês", CInt(VB6.TwipsToPixelsX(650)))
				End If
			End With
			
			'Coloca Meses na listview
			For iintps = 1 To 72
				lsvMeses.Items.Add(iintps)
				' The two-digit text of the offset is searched in the list, so offsets 1, 3, 6,
				' 12, 18, 21 and 24 start checked; 6 becomes "06" and is found, while 60 becomes
				' "60" and is not.
				If InStr(1, "24,21,18,12,06,03,01", VB6.Format(iintps, "00")) > 0 Then
					lsvMeses.Items(iintps - 1).Checked = True
				Else
					lsvMeses.Items(iintps - 1).Checked = False
				End If
			Next 
			
			'monta a grade
			Call MontaGrade()
			
			'coloca o Mês e Ano Atual
			dtpMesAno.Value = idteBase
			
			'Calcula o Nome do Arquivo de XML
			Call NomeArquivoXML()
			
			'Cria - Caso não exista - a tabela temporária
			Call CriaTabelaAuxiliar()
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelInadimplencia_Load" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
	End Sub
	
	''' <summary>
	''' Runs the whole calculation with the buttons disabled: MontaGrade clears the grids so sums
	''' start from blank cells, EncheGrade accumulates invoice values, TotalizaGrade derives totals
	''' and percentages, and MontaTabela stores the result. Each step catches its own exceptions, so
	''' a failing step shows its message and the following steps still run.
	''' </summary>
	Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
		
		Try
			Call LigDes(False)
			
			Me.Cursor = Cursors.WaitCursor
			'monta a grade
			Call MontaGrade()
			'enche a grade
			Call EncheGrade()
			'totaliza a grade
			Call TotalizaGrade()
			' MontaTabela returns False only when its Catch ran; it is then called once more,
			' starting again from its DELETE, and the second result is not checked.
			If Not MontaTabela() Then
				MontaTabela()
			End If
			
			lblInfo.Text = " Finalizado."
			lblInfo.Refresh()
			Me.Cursor = Cursors.Default
			Call LigDes(True)
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
	End Sub
	
	''' <summary>
	''' Resets the three grids to 12 rows: row 0 holds headers, rows 1 to 11 the class labels below,
	''' and columns 1 to 72 the month offsets. mfgDados also has column 73 for suspension counts.
	''' The billed and open grids get placeholder headers "00" to "72", which EncheGrade replaces
	''' with "MM/yyyy" texts that AdicionaGrade matches, so EncheGrade must run after this. Clearing
	''' here also empties the mfgDados total rows that TotalizaGrade adds into.
	''' </summary>
	Private Sub MontaGrade()
		
		Dim iintTipo As Short
		Dim iintTempo As Short
		
		Try
			With mfgDados
				.Clear()
				' Redraw is off while cells are written, so the grid repaints once when it is
				' turned back on.
				.Redraw = False
				.Rows = 12
				For iintTempo = 0 To 72
					.set_TextMatrix(0, iintTempo, VB6.Format(iintTempo, "00") & "(%)")
					.set_ColWidth(iintTempo, 1200)
					If iintTempo <> 0 Then
						' List item n-1 stands for offset n; unchecked months get width 0, hiding
						' the column without removing it.
						If lsvMeses.Items(iintTempo - 1).Checked = False Then
							.set_ColWidth(iintTempo, 0)
						End If
					End If
				Next 
				' After the loop the counter equals 73, so this names and sizes the suspension
				' column.
				.set_TextMatrix(0, iintTempo, "Suspensão")
				.set_ColWidth(iintTempo, 1200)
				' AdicionaGrade and TotalizaGrade address these rows by number and the XML mapping
				' finds them by label text, so moving or renaming a label changes what both
				' produce.
				.set_TextMatrix(1, 0, "RESIDENCIAL TOTAL")
				.set_TextMatrix(2, 0, "RESIDENCIAL BAIXA RENDA")
				.set_TextMatrix(3, 0, "RESIDENCIAL NORMAL")
				.set_TextMatrix(4, 0, "INDUSTRIAL")
				.set_TextMatrix(5, 0, "COMERCIAL")
				.set_TextMatrix(6, 0, "RURAL")
				.set_TextMatrix(7, 0, "PODER PÚBLICO")
				.set_TextMatrix(8, 0, "ILUMINAÇÃO PÚBLICA")
				.set_TextMatrix(9, 0, "SERVIÇO PÚBLICO")
				.set_TextMatrix(10, 0, "CONSUMO PRÓPRIO")
				.set_TextMatrix(11, 0, "TOTAL")
				
				.Redraw = True
			End With
			
			With mfgFaturado
				.Clear()
				.Redraw = False
				' The billed and open grids copy the row count so the same row index means the
				' same class in all three grids.
				.Rows = mfgDados.Rows
				For iintTempo = 0 To 72
					.set_TextMatrix(0, iintTempo, VB6.Format(iintTempo, "00"))
					.set_ColWidth(iintTempo, 1500)
				Next 
				.Redraw = True
			End With
			
			With mfgAberto
				.Clear()
				.Redraw = False
				.Rows = mfgDados.Rows
				For iintTempo = 0 To 72
					.set_TextMatrix(0, iintTempo, VB6.Format(iintTempo, "00"))
					.set_ColWidth(iintTempo, 1500)
				Next 
				.Redraw = True
			End With
			
			' Column 0 was given "00(%)" in the loop above; this overwrites it with the class
			' heading and widens it.
			mfgDados.set_ColWidth(0, 2200)
			mfgDados.set_TextMatrix(0, 0, "Classe")
			
			'Dá um estilo na coluna e lina de total
			Call ConfigTipo()
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrade" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
	End Sub
	
	''' <summary>
	''' Fills mfgFaturado and mfgAberto from the nf table. It first turns the month offsets into
	''' "MM/yyyy" headers. Then, for each checked offset from 1 to 72, it loads the invoices whose
	''' mesano_ref is that month and adds each invoice's valortot to the billed grid, the open grid,
	''' or both. The reference month itself, column 0, is never queried, so its value cells stay
	''' empty.
	''' </summary>
	Private Sub EncheGrade()

        Dim idblNumNf As Double
        Dim iintps As Short
        Dim istrDesc As String
        Dim iint As Integer
        Dim iintcod As Integer
        Dim iintcons As Integer
        Dim istrta As String
        Dim istrgrupo As String
        Dim idblvalortot As Double
        Dim idblvalorliq As Double
        Dim iintcodclas As Integer
        Dim istrflgst As String
        Dim idtedatast As Date
        Dim idtedatapag As Date
        Dim dtelimite As Date
        Dim idteInad As Date
        Dim ibooInadi As Boolean
        Dim ibooFat As Boolean
        Dim istrTit As String

        Try

            lblInfo.Text = " Buscando os dados aguarde..."
            lblInfo.Refresh()
            ibooInadi = True

            'Coloca o primeiro dia
            dtelimite = "01" & "/" & VB6.Format(dtpMesAno.Value, "MM/yyyy")

            For iintps = 0 To 72
                ' Offset k gives the month k months before the reference month; with reference
                ' 02/yyyy, offset 1 is 01/yyyy and offset 2 is 12 of the previous year.
                ilngPerAno(iintps + 1) = VB6.Format(DateAdd(DateInterval.Month, IIf(iintps = 0, 0, iintps * -1), CType(dtelimite, Date)), "yyyyMM")
                istrTit = Microsoft.VisualBasic.Right(ilngPerAno(iintps + 1), 2) & "/" & Microsoft.VisualBasic.Left(ilngPerAno(iintps + 1), 4)
                mfgFaturado.set_TextMatrix(0, iintps, Microsoft.VisualBasic.Right(ilngPerAno(iintps + 1), 2) & "/" & Microsoft.VisualBasic.Left(ilngPerAno(iintps + 1), 4))
                mfgAberto.set_TextMatrix(0, iintps, Microsoft.VisualBasic.Right(ilngPerAno(iintps + 1), 2) & "/" & Microsoft.VisualBasic.Left(ilngPerAno(iintps + 1), 4))
                mfgAberto.Refresh()
                ' DoEvents lets the form repaint while the 73 headers are written.
                System.Windows.Forms.Application.DoEvents()
            Next iintps
            System.Windows.Forms.Application.DoEvents()

            'Coloca a data base
            dtelimite = UltimoDiaMes(Month(dtpMesAno.Value), Year(dtpMesAno.Value)) & "/" & VB6.Format(dtpMesAno.Value, "MM/yyyy")
            idteInad = dtelimite
            lblAux(2).Text = "Em Aberto até: " & VB6.Format(dtelimite, "dd/MM/yyyy")
            lblAux(2).Refresh()

            'Zera a barra de progresso
            BarraProgresso(ProgressBar(0), lblPerc(0), lblInfo, 0, 73, "")

            lblInfo.Text = " Buscando mês de referência "
            lblInfo.Refresh()
            For iintps = 1 To 72

                'Confir qual foi o tipo que foi pedido para rodar
                If iintps = 0 Then
                    ibooInadi = True
                Else
                    ' The check state of list item n-1 decides whether offset n is queried at all.
                    ibooInadi = lsvMeses.Items(iintps - 1).Checked
                End If

                If ibooInadi Then

                    'Seleciona o tipo
                    lblInfo.Text = " Buscando os dados de " & mfgFaturado.get_TextMatrix(0, iintps) & " aguarde..."
                    lblInfo.Refresh()

                    '************************************************
                    'INADIMPLÊNCIA
                    '************************************************
                    'obtem os valores dos concessionários
                    Dim sQuery As String
                    sQuery = ""
                    sQuery = sQuery & "SELECT numnf, mesano, mesano_ref, ta, zona, livro, conta, cons_id, unid_id, grupo, valortot, valorliq, codclas, flgst, datast, datapag " & vbCrLf
                    sQuery = sQuery & "  FROM nf " & vbCrLf
                    ' The header "MM/yyyy" is rearranged into the integer yyyyMM, so "12/yyyy"
                    ' selects mesano_ref = yyyy12.
                    sQuery = sQuery & " WHERE mesano_ref = " & CInt(Microsoft.VisualBasic.Right(mfgFaturado.get_TextMatrix(0, iintps), 4) & Microsoft.VisualBasic.Left(mfgFaturado.get_TextMatrix(0, iintps), 2))

                    objAtualizaBancoDados.QUERY_NAME = sQuery
                    dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    If dt.Rows.Count > 0 Then

                        'Redimensiona a barra de progresso
                        BarraProgresso(ProgressBar(1), lblPerc(1), lblInfo, 0, dt.Rows.Count, "")

                        For Each dtr As DataRow In dt.Rows

                            idblNumNf = IIf(IsDBNull(dtr("numnf")), 0, dtr("numnf"))
                            istrDesc = Trim(IIf(IsDBNull(dtr("mesano")), "", dtr("mesano")))
                            iint = IIf(IsDBNull(dtr("mesano_ref")), 0, dtr("mesano_ref"))
                            istrTit = Trim(IIf(IsDBNull(dtr("zona")), "", dtr("zona")))
                            istrflgst = Trim(IIf(IsDBNull(dtr("livro")), "", dtr("livro")))
                            istrgrupo = Trim(IIf(IsDBNull(dtr("conta")), "", dtr("conta")))
                            iintcod = IIf(IsDBNull(dtr("cons_id")), 0, dtr("cons_id"))
                            iintcons = IIf(IsDBNull(dtr("unid_id")), 0, dtr("unid_id"))
                            ' A null ta defaults to "B1", grupo to "B", and null dates to
                            ' 1900-01-01, which the open-amount test below treats as not paid.
                            istrta = Trim(IIf(IsDBNull(dtr("ta")), "B1", dtr("ta")))
                            istrgrupo = Trim(IIf(IsDBNull(dtr("grupo")), "B", dtr("grupo")))
                            idblvalortot = IIf(IsDBNull(dtr("valortot")), 0, dtr("valortot"))
                            idblvalorliq = IIf(IsDBNull(dtr("valorliq")), 0, dtr("valorliq"))
                            iintcodclas = IIf(IsDBNull(dtr("codclas")), 0, dtr("codclas"))
                            istrflgst = Trim(IIf(IsDBNull(dtr("flgst")), "", dtr("flgst")))
                            idtedatast = IIf(IsDBNull(dtr("datast")), "1900-01-01", dtr("datast")) 'Verifica o corte
                            idtedatapag = IIf(IsDBNull(dtr("datapag")), "1900-01-01", dtr("datapag"))

                            'Coloca a data base para ver se entrou ou saiu do corte
                            dtelimite = UltimoDiaMes(CShort(Microsoft.VisualBasic.Left(istrDesc, 2)), CShort(Microsoft.VisualBasic.Right(istrDesc, 4))) & "/" & istrDesc

                            'Seta a flag de inclusão
                            ibooFat = True

                            ' Exclusions apply only in irrecuperáveis mode: ta with "AL" at
                            ' characters 3 and 4 is dropped unless chkLivres is checked, and
                            ' codclas from 8001 to 8998 is dropped unless chkConsumoProprio is
                            ' checked. After load, the irrecuperáveis handler unchecks and
                            ' disables both boxes, so these invoices are then always left out.
                            If opbIrrecuperaveis.Checked Then
                                If Mid(istrta, 3, 2) = "AL" Then 'Ilumunação Publica
                                    If chkLivres.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                        ibooFat = False 'Verifica se não é para mostrar os consumidor livre
                                    End If
                                ElseIf iintcodclas > 8000 And iintcodclas < 8999 Then 
                                    If chkConsumoProprio.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                                        ibooFat = False 'Verifica se é consumo próprio
                                    End If
                                End If
                            End If

                            If ibooFat = True Then

                                'Pode considerar os que não tem corte(C)
                                If istrflgst <> "C" Or (istrflgst = "C" And idtedatast > dtelimite) Then
                                    'Adiciona a matriz de Faturado sem a Suspensão
                                    Call AdicionaGrade(0, istrDesc, iintcodclas, idblvalortot, IIf(VerificaCorte(idblNumNf, istrDesc, CType(idteInad, Date)), 1, 0))
                                End If
                                'Serve para gerar as contas não pagas até a data base, ou seja, não def
                                If (idtedatapag = "01/01/1900" Or idtedatapag > CType(idteInad, Date)) And (istrflgst <> "C" Or (istrflgst = "C" And idtedatast > dtelimite)) Then
                                    'Adiciona a Matriz de Aberto no caso do que não foi cortado
                                    Call AdicionaGrade(1, istrDesc, iintcodclas, idblvalortot, 0)
                                End If
                            End If
                            'Atualiza a barra de progresso
                            BarraProgresso(ProgressBar(1), lblPerc(1), lblInfo, 1, 0, " " & istrDesc & " ")
                        Next
                    End If
                    'libera a memória
                    dt = Nothing
                End If

                'Atualiza a barra de progresso
                BarraProgresso(ProgressBar(0), lblPerc(0), lblInfo, 1, 0, "")
            Next

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EncheGrade" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
	
	''' <summary>
	''' Adds one invoice value to a class row and month column of the billed grid (aintTipo 0) or
	''' the open grid (aintTipo 1). When the month is checked, it also adds aintSuspendido to the
	''' mfgDados suspension column. Any other aintTipo changes nothing, because the column stays 0
	''' and the suspension step is skipped. Exceptions are shown and the invoice is not counted.
	''' </summary>
	Private Sub AdicionaGrade(ByVal aintTipo As Short, ByVal astrMesAno As String, ByVal alngCodClas As Integer, ByVal adblValor As Double, ByVal aintSuspendido As Short)
		
		Dim iLin As Integer
		Dim iColDad As Integer
		Dim iColBus As Integer
		
		'aintTipo - = 0 faturado, 1 aberto, 2 Corte
		'alngCodClas - Classe do consumidor
		
		'Focaliza a linha
		
		Try
			' The row comes from the digits of codclas as text: first digit below 4 goes to row 4,
			' 4 to row 5, 5 to row 6, 6 to row 8 when it starts with 64 and row 7 otherwise, 7 to
			' row 9 and 8 to row 10. For 9, a last digit of 2, 4, 5 or 6 goes to row 2 and any
			' other to row 3. The rows carry the labels MontaGrade wrote, so 6412 lands on row 8,
			' 9305 on row 2, and a null codclas of 0 on row 4. A negative code starts with "-",
			' CDbl throws and the invoice is skipped.
			If CDbl(Microsoft.VisualBasic.Left(alngCodClas, 1)) < 4 Then
				iLin = 4 'Resdencial normal
				
			ElseIf CDbl(Microsoft.VisualBasic.Left(alngCodClas, 1)) = 4 Then 
				iLin = 5 'Rural
				
			ElseIf CDbl(Microsoft.VisualBasic.Left(alngCodClas, 1)) = 5 Then 
				iLin = 6 'Industrial
				
			ElseIf CDbl(Microsoft.VisualBasic.Left(alngCodClas, 1)) = 6 Then 
				If CDbl(Microsoft.VisualBasic.Left(alngCodClas, 2)) = 64 Then 'Rural
					iLin = 8
				Else
					iLin = 7 'comercial
				End If
				
			ElseIf CDbl(Microsoft.VisualBasic.Left(alngCodClas, 1)) = 7 Then 
				iLin = 9 'Poder Publico
			ElseIf CDbl(Microsoft.VisualBasic.Left(alngCodClas, 1)) = 8 Then 
				iLin = 10 'ilum publica
			ElseIf CDbl(Microsoft.VisualBasic.Left(alngCodClas, 1)) = 9 Then 
				
				If CDbl(Microsoft.VisualBasic.Right(alngCodClas, 1)) = 2 Or CDbl(Microsoft.VisualBasic.Right(alngCodClas, 1)) = 4 Or CDbl(Microsoft.VisualBasic.Right(alngCodClas, 1)) = 5 Or CDbl(Microsoft.VisualBasic.Right(alngCodClas, 1)) = 6 Then  'liguei o cal= 2 bomb = 4 adju = 5
					iLin = 2 'residencial baixa
				Else
					iLin = 3 ' servico publico
				End If
				
			End If
			
			'Focaliza a Coluna de dados
			iColDad = 0
			
			If aintTipo = 0 Then
				With mfgFaturado
					'Focaliza a coluna de busca
					For iColBus = 0 To 72
						If .get_TextMatrix(0, iColBus) = astrMesAno Then
							iColDad = iColBus
							iColBus = 72
						End If
					Next iColBus
					' The cell text is parsed back, the value added and the result reformatted
					' with two decimals, so a cell holding 100.00 plus 25.5 becomes 125.50; CObj
					' lets the addition bind late under Option Strict Off.
					.set_TextMatrix(iLin, iColDad, VB6.Format(IIf(IsNumeric(.get_TextMatrix(iLin, iColDad)), .get_TextMatrix(iLin, iColDad), 0) + CObj(adblValor), "#,##0.00"))
				End With
				
			ElseIf aintTipo = 1 Then 
				With mfgAberto
					'Focaliza a coluna de busca
					For iColBus = 0 To 72
						If .get_TextMatrix(0, iColBus) = astrMesAno Then
							iColDad = iColBus
							iColBus = 72
						End If
					Next iColBus
					.set_TextMatrix(iLin, iColDad, VB6.Format(IIf(IsNumeric(.get_TextMatrix(iLin, iColDad)), .get_TextMatrix(iLin, iColDad), 0) + CObj(adblValor), "#,##0.00"))
				End With
			End If
			
			'Coloca também a suspensão caso não exista o débito
			If iColDad > 0 Then
				
				With mfgDados
					If lsvMeses.Items(iColDad - 1).Checked Then
						.set_TextMatrix(iLin, 73, VB6.Format(IIf(IsNumeric(.get_TextMatrix(iLin, 73)), .get_TextMatrix(iLin, 73), 0) + CObj(aintSuspendido), "#,##0"))
					End If
				End With
			End If
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AdicionaGrade" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
	End Sub
	
	''' <summary>
	''' Derives totals and percentages from the value grids. It sums rows 2 and 3 into row 1 and
	''' rows 2 to 10 into row 11. It then sets each class's percentage in mfgDados as its open
	''' amount over the month's total billed, and sums those percentages and the suspension counts
	''' into mfgDados rows 1 and 11.
	''' </summary>
	Private Sub TotalizaGrade()
		
		Dim iintps As Integer
		Dim iintCol As Integer
		Dim idblFaturado As Double
		Dim idblAberto As Double
		Dim idblPercen As Double
		
		Try
			
			'Limpa a soma
			For iintps = 0 To 72
				With mfgFaturado
					.set_TextMatrix(1, iintps, "") 'Residencial total
					.set_TextMatrix(11, iintps, "") 'Linha total
				End With
				With mfgAberto
					.set_TextMatrix(1, iintps, "") 'Residencial total
					.set_TextMatrix(11, iintps, "") 'Linha total
				End With
			Next 
			
			'Faz o total das colunas e da linha
			For iintps = 0 To 72
				' Row 1 is kept out of row 11 so residential amounts are not counted twice; with
				' rows 2 and 3 at 100 and 300 and the other classes summing to 600, row 1 becomes
				' 400 and row 11 becomes 1,000.
				For iintCol = 2 To 10
					'Soma a residencial baixa a residencial normal e a total
					If iintCol <= 3 Then
						With mfgFaturado
							
							.set_TextMatrix(1, iintps, VB6.Format(CDbl(IIf(IsNumeric(.get_TextMatrix(1, iintps)), .get_TextMatrix(1, iintps), 0)) + CDbl(IIf(IsNumeric(.get_TextMatrix(iintCol, iintps)), .get_TextMatrix(iintCol, iintps), 0)), "#,##0.00"))
						End With
						With mfgAberto
							
							.set_TextMatrix(1, iintps, VB6.Format(CDbl(IIf(IsNumeric(.get_TextMatrix(1, iintps)), .get_TextMatrix(1, iintps), 0)) + CDbl(IIf(IsNumeric(.get_TextMatrix(iintCol, iintps)), .get_TextMatrix(iintCol, iintps), 0)), "#,##0.00"))
						End With
						
						'Nos demais soma somente a residencial
					End If
					With mfgFaturado
						.set_TextMatrix(11, iintps, VB6.Format(CDbl(IIf(IsNumeric(.get_TextMatrix(11, iintps)), .get_TextMatrix(11, iintps), 0)) + CDbl(IIf(IsNumeric(.get_TextMatrix(iintCol, iintps)), .get_TextMatrix(iintCol, iintps), 0)), "#,##0.00"))
					End With
					With mfgAberto
						.set_TextMatrix(11, iintps, VB6.Format(CDbl(IIf(IsNumeric(.get_TextMatrix(11, iintps)), .get_TextMatrix(11, iintps), 0)) + CDbl(IIf(IsNumeric(.get_TextMatrix(iintCol, iintps)), .get_TextMatrix(iintCol, iintps), 0)), "#,##0.00"))
					End With
				Next 
			Next 
			
			'Pega o faturado e o aberto de telas distintas e faz na Grade de Resultado de Percentual
			For iintps = 1 To 72
				With mfgFaturado
					idblFaturado = IIf(IsNumeric(.get_TextMatrix(11, iintps)), .get_TextMatrix(11, iintps), 0)
				End With
				For iintCol = 2 To 10
					With mfgAberto
						idblAberto = IIf(IsNumeric(.get_TextMatrix(iintCol, iintps)), .get_TextMatrix(iintCol, iintps), 0)
					End With
					If idblFaturado <> 0 Then
						idblPercen = Arredondar((idblAberto / idblFaturado) * 100, 2)
					Else
						idblPercen = 0
					End If
					
					With mfgDados
						.set_TextMatrix(iintCol, iintps, VB6.Format(idblPercen, "#,##0.00"))
					End With
				Next 
			Next 
			
			'Coloca o Residencial Total
			For iintps = 1 To 73
				For iintCol = 2 To 10
					'Soma a residencial baixa a residencial normal
					If iintCol <= 3 Then
						With mfgDados
							' Only column 73, the suspension count, is written with no decimal
							' places.
							.set_TextMatrix(1, iintps, VB6.Format(CDbl(IIf(IsNumeric(.get_TextMatrix(1, iintps)), .get_TextMatrix(1, iintps), 0)) + CDbl(IIf(IsNumeric(.get_TextMatrix(iintCol, iintps)), .get_TextMatrix(iintCol, iintps), 0)), IIf(iintps < 73, "#,##0.00", "#,##0")))
						End With
						
						'Nos demais soma somente a residencial
					End If
					With mfgDados
						.set_TextMatrix(11, iintps, VB6.Format(CDbl(IIf(IsNumeric(.get_TextMatrix(11, iintps)), .get_TextMatrix(11, iintps), 0)) + CDbl(IIf(IsNumeric(.get_TextMatrix(iintCol, iintps)), .get_TextMatrix(iintCol, iintps), 0)), IIf(iintps < 73, "#,##0.00", "#,##0")))
					End With
				Next 
			Next 
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: TotalizaGrade" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
	End Sub
	
	''' <summary>
	''' Replaces this computer's rows in temp_inadimplentes with the grid content, using one DELETE
	''' followed by a single INSERT of 11 rows, one for each class row. It returns True once both
	''' statements run, and the Boolean default of False when the Catch ran.
	''' </summary>
	Private Function MontaTabela() As Boolean
		
		Dim iintps As Short
		Dim iintCol As Integer
		Dim iint As Integer
		Dim bErro As Boolean
		
		Dim sQueryDeleta As String
		Dim sQueryInsert As String
		
		Try
			
			' Deleting first means each processing run replaces, rather than adds to, the rows
			' stored under this computer name.
			sQueryDeleta = "DELETE FROM `temp_inadimplentes` WHERE `nomemaquina` = '" & Replace(My.Computer.Name, "'", "''") & "'"
			
			objExecAtualizaBancoDados.QUERY_NAME = sQueryDeleta
			repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
			
            sQueryInsert = ""
            ' The column order here must match the order in which each tuple's values are appended
            ' below: name, class, suspension, then the 73 mes_, per_, fat_ and abe_ values.
            sQueryInsert = sQueryInsert & "INSERT INTO `temp_inadimplentes` (`nomemaquina`, `classe`, `suspendido`, " & vbCrLf
			For iintps = 0 To 72
				sQueryInsert = sQueryInsert & "`mes_" & VB6.Format(iintps, "00") & "`, "
			Next 
			sQueryInsert = sQueryInsert & vbCrLf
			For iintps = 0 To 72
				sQueryInsert = sQueryInsert & "`per_" & VB6.Format(iintps, "00") & "`, "
			Next 
			sQueryInsert = sQueryInsert & vbCrLf
			For iintps = 0 To 72
				sQueryInsert = sQueryInsert & "`fat_" & VB6.Format(iintps, "00") & "`, "
			Next 
			sQueryInsert = sQueryInsert & vbCrLf
			For iintps = 0 To 72
				sQueryInsert = sQueryInsert & "`abe_" & VB6.Format(iintps, "00") & "`, "
			Next 

            ' The last ", " of the column list is removed before the closing parenthesis and
            ' VALUES.
            sQueryInsert = Microsoft.VisualBasic.Left(sQueryInsert, Len(sQueryInsert) - 2)
            sQueryInsert = sQueryInsert & ") VALUES "
            
			'insere
			With mfgDados
				
				For iint = 1 To .Rows - 1
					
					sQueryInsert = sQueryInsert & vbCrLf & "('" & Replace(My.Computer.Name, "'", "''") & "', "
					sQueryInsert = sQueryInsert & "'" & .get_TextMatrix(iint, 0) & "',"
					' The suspension count from column 73 is converted to a number, and a culture
					' decimal comma is turned into a point for SQL.
					sQueryInsert = sQueryInsert & " " & Replace(CDbl(IIf(IsNumeric(.get_TextMatrix(iint, 73)), .get_TextMatrix(iint, 73), 0)), ",", ".") & ", " & vbCrLf
					For iintCol = 0 To 72
                        ' Column 0 always stores its header; other months store their header only
                        ' when checked and "00/0000" otherwise, the marker the CSV export skips.
                        If iintCol = 0 Then
                            sQueryInsert = sQueryInsert & "'" & mfgFaturado.get_TextMatrix(0, iintCol) & "', "
                        Else
                            If lsvMeses.Items(iintCol - 1).Checked Then
                                sQueryInsert = sQueryInsert & "'" & mfgFaturado.get_TextMatrix(0, iintCol) & "', "
                            Else
                                sQueryInsert = sQueryInsert & "'00/0000', "
                            End If
                        End If
					Next 
					sQueryInsert = sQueryInsert & vbCrLf
					For iintCol = 0 To 72
						If IsNumeric(.get_TextMatrix(iint, iintCol)) Then
                            ' per_00 is always stored as 0; other numeric cells are stored as
                            ' numbers, and non-numeric cell text is placed in the statement
                            ' unchanged.
                            sQueryInsert = sQueryInsert & " " & Replace(IIf(iintCol = 0, 0, CDbl(.get_TextMatrix(iint, iintCol))), ",", ".") & ", "
                        Else
                            sQueryInsert = sQueryInsert & " " & Replace(IIf(iintCol = 0, 0, .get_TextMatrix(iint, iintCol)), ",", ".") & ", "
						End If
					Next 
                    sQueryInsert = sQueryInsert & vbCrLf

					For iintCol = 0 To 72
                        ' Billed and open cells that are not numeric are stored as 0, with any
                        ' decimal comma turned into a point.
                        sQueryInsert = sQueryInsert & " " & Replace(CDbl(IIf(IsNumeric(mfgFaturado.get_TextMatrix(iint, iintCol)), mfgFaturado.get_TextMatrix(iint, iintCol), 0)), ",", ".") & ", "
					Next 
                    sQueryInsert = sQueryInsert & vbCrLf

                    For iintCol = 0 To 72
                        sQueryInsert = sQueryInsert & " " & Replace(CDbl(IIf(IsNumeric(mfgAberto.get_TextMatrix(iint, iintCol)), mfgAberto.get_TextMatrix(iint, iintCol), 0)), ",", ".") & ", "
                    Next
                    ' Each tuple drops its trailing ", " and closes with "),"; after the last
                    ' tuple, the final comma is replaced by ";".
                    sQueryInsert = Microsoft.VisualBasic.Left(sQueryInsert, Len(sQueryInsert) - 2) & "),"
                Next

                sQueryInsert = Microsoft.VisualBasic.Left(sQueryInsert, Len(sQueryInsert) - 1) & ";"

                objExecAtualizaBancoDados.QUERY_NAME = sQueryInsert
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
			End With
			
			'Coloca retorno na função
			MontaTabela = Not (bErro)
			
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaTabela" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Function
	
	''' <summary>
	''' Applies the month selection to all three grids: checked months get width 1200 and unchecked
	''' months width 0. Rows 1 and 11, the residential total and the grand total, are then made bold
	''' across every column.
	''' </summary>
	Private Sub ConfigTipo()
		
		Dim iintTempo As Short
		
		Try
			
			'Dá um estilo na coluna e lina de total
			With mfgDados
				For iintTempo = 1 To 72
					
					.set_ColWidth(iintTempo, 1200)
					mfgFaturado.set_ColWidth(iintTempo, 1200)
					mfgAberto.set_ColWidth(iintTempo, 1200)
					
					If lsvMeses.Items(iintTempo - 1).Checked Then
						
					Else
						
						.set_ColWidth(iintTempo, 0)
						mfgFaturado.set_ColWidth(iintTempo, 0)
						mfgAberto.set_ColWidth(iintTempo, 0)
						
					End If
				Next 
				' The loop leaves the counter at 73, so this restores the width of the mfgDados
				' suspension column.
				.set_ColWidth(iintTempo, 1200)
				
				' With flexFillRepeat, CellFontBold applies to the whole selected range from
				' column 0 to the last column; flexFillSingle is restored so later formatting
				' affects one cell.
				.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
				.Row = 1
				.Col = 0
				.ColSel = .Cols - 1
				.CellFontBold = True
				.Row = 11
				.ColSel = .Cols - 1
				.CellFontBold = True
				.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
			End With
			
			With mfgFaturado
				
				.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
				.Row = 1
				.Col = 0
				.ColSel = .Cols - 1
				.CellFontBold = True
				.Row = 11
				.ColSel = .Cols - 1
				.CellFontBold = True
				.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
				
			End With
			
			With mfgAberto
				
				.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
				.Row = 1
				.Col = 0
				.ColSel = .Cols - 1
				.CellFontBold = True
				.Row = 11
				.ColSel = .Cols - 1
				.CellFontBold = True
				.FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
				
			End With
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ConfigTipo" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' The XML name depends on idteBase and the version, not on the picked month, so only the CSV
	''' name actually changes with the month.
	''' </summary>
	Private Sub dtpMesAno_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpMesAno.ValueChanged
		
		Try
			
			If opbCSV.Checked = True Then
				Call NomeArquivoCsv()
			ElseIf opbXML.Checked = True Then 
				Call NomeArquivoXML()
			End If
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: dtpMesAno_ValueChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Enables or disables the buttons, month picker, option frames and month list together, so
	''' settings cannot change while a processing run is reading them.
	''' </summary>
	Private Sub LigDes(ByVal ablnModo As Boolean)
		
		'ablnmodo = True - Habilita, False = Desabilita
		cmdFechar.Enabled = ablnModo
		cmdProcessar.Enabled = ablnModo
		cmdImprimir.Enabled = ablnModo
		cmdExporta.Enabled = ablnModo
		cmdArquivo.Enabled = ablnModo
		dtpMesAno.Enabled = ablnModo
		fmeAux(0).Enabled = ablnModo
		fmeAux(1).Enabled = ablnModo
		lsvMeses.Enabled = ablnModo
		
	End Sub
	
	''' <summary>
	''' Returns True when concorte has a row for the invoice number and month whose datacorte is
	''' set, not the zero date, and on or before adteBase. A month equal to the column 0 header
	''' skips the query and returns False, as does an exception after its message.
	''' </summary>
	Private Function VerificaCorte(ByVal adblNumNf As Double, ByVal astrMesAno As String, ByVal adteBase As Date) As Boolean
		Dim bAchei As Boolean
		
		Try
			
			bAchei = False
			
			If mfgFaturado.get_TextMatrix(0, 0) <> astrMesAno Then
				Dim sQuery As String
				sQuery = ""
				sQuery = sQuery & "SELECT * "
				sQuery = sQuery & "  FROM `concorte` "
				
                ' The invoice number is written through CStr of a Double, so it appears in the SQL
                ' as the current culture renders that number.
                sQuery = sQuery & " WHERE `numnf`  = " & CStr(adblNumNf) & " "
                sQuery = sQuery & "   AND `mesano` = '" & Replace(astrMesAno, "'", "''") & "' "
				sQuery = sQuery & "   AND `datacorte` IS NOT NULL "
				sQuery = sQuery & "   AND `datacorte` <> '0000-00-00' "
                ' The base date is written as yyyy-MM-dd for the comparison.
                sQuery = sQuery & "   AND `datacorte` <= '" & VB6.Format(adteBase, "yyyy-MM-dd") & "' "

                objAtualizaBancoDados.QUERY_NAME = sQuery
				dtinterno = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
				
				If dtinterno.Rows.Count > 0 Then
					bAchei = True
				End If
				
				'libera a memória
				dtinterno = Nothing
				
			End If
			
			VerificaCorte = bAchei
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaCorte" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function
	
	Private Sub opbCSV_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbCSV.CheckedChanged
		
        ' Only the button that became checked renames the file; the event also fires on the button
        ' being unchecked.
        If eventSender.Checked Then
            Call NomeArquivoCsv()
        End If
	End Sub
	
	
	
	''' <summary>
	''' Restores the inadimplência defaults in the month list (offsets 1, 3, 6, 12, 18, 21 and 24).
	''' After load, it also rebuilds the grid, which clears any figures shown, and enables and
	''' checks both filter boxes; those boxes only affect EncheGrade in irrecuperáveis mode.
	''' </summary>
	Private Sub opbInadimplencia_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbInadimplencia.CheckedChanged
		
		Dim iintps As Short
		
		Try
			
            If eventSender.Checked Then
                'Coloca a lista de Inadimplência
                'Limpa a listview
                With lsvMeses
                    .Items.Clear()
                    .Columns.Clear()
                    'Inicializa
                    If .Columns.Count <= 1 Then
                        .Columns.Add("", "Mês", CInt(VB6.TwipsToPixelsX(650)))
                    End If
                End With
                'Coloca Meses na listview
                For iintps = 1 To 72
                    lsvMeses.Items.Add(iintps)
                    If InStr(1, "24,21,18,12,06,03,01", VB6.Format(iintps, "00")) > 0 Then
                        lsvMeses.Items(iintps - 1).Checked = True
                    Else
                        lsvMeses.Items(iintps - 1).Checked = False
                    End If
                Next

                'monta grade nova
                If bload Then

                    Call MontaGrade()

                    chkLivres.Enabled = True
                    chkConsumoProprio.Enabled = True
                    chkLivres.CheckState = System.Windows.Forms.CheckState.Checked
                    chkConsumoProprio.CheckState = System.Windows.Forms.CheckState.Checked

                End If
            End If

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbInadimplencia_CheckedChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Restores the irrecuperáveis defaults, offsets 1 to 6, 9, 12, 15, 18, 21, 24, 30 and 36.
	''' After load, it rebuilds the grid and unchecks and disables both filter boxes, so EncheGrade
	''' then drops the "AL" and 8001 to 8998 invoices.
	''' </summary>
	Private Sub opbIrrecuperaveis_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbIrrecuperaveis.CheckedChanged
		
		Dim iintps As Short
		
		Try
			
            If eventSender.Checked Then
                'Coloca a lista de Irrecuperáveis
                'Limpa a listview
                With lsvMeses
                    .Items.Clear()
                    .Columns.Clear()
                    'Inicializa
                    If .Columns.Count <= 1 Then
                        .Columns.Add("", "Mês", CInt(VB6.TwipsToPixelsX(650)))
                    End If
                End With
                'Coloca Meses na listview
                For iintps = 1 To 72
                    lsvMeses.Items.Add(iintps)
                    If InStr(1, "36,30,24,21,18,15,12,09,06,05,04,03,02,01", VB6.Format(iintps, "00")) > 0 Then
                        lsvMeses.Items(iintps - 1).Checked = True
                    Else
                        lsvMeses.Items(iintps - 1).Checked = False
                    End If
                Next

                'monta grade nova
                If bload Then

                    Call MontaGrade()

                    chkLivres.Enabled = False
                    chkConsumoProprio.Enabled = False
                    chkLivres.CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkConsumoProprio.CheckState = System.Windows.Forms.CheckState.Unchecked

                End If
            End If

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbIrrecuperaveis_CheckedChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	Private Sub NomeArquivoCsv()
		
		Dim uf As String
		
		Try
			
			' The name is the caption of the selected report-type option followed by month and
			' year of dtpMesAno, so reference month 03 gives the caption plus "03yyyy.CSV".
			istrNmArq = IIf(opbInadimplencia.Checked = True, opbInadimplencia.Text, opbIrrecuperaveis.Text) & VB6.Format(dtpMesAno.Value, "MMyyyy")
			
			txtArquivo.Text = istrCaminho
			txtArquivo.Text = istrNmArq & ".CSV"
			System.Windows.Forms.Application.DoEvents()
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: NomeArquivoCsv" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
	End Sub
	
	''' <summary>
	''' Fills the company fields through sDadosEmpresa first, because lPrint passes those fields to
	''' the report as parameters.
	''' </summary>
	Private Sub cmdImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImprimir.Click
		
		Try
			
			Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
			Call lPrint("rptRelInadimplencia")
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
	End Sub
	
	'Calcula o Nome do Arquivo de XML
	Private Sub NomeArquivoXML()
		
		Try
			
			' The first four characters of the concession code are padded to four digits, and the
			' version to two digits, so version "3" gives a name ending in "_S03.XML", dated by
			' idteBase as ddMMyyyy.
			istrNmArq = "APLTIQ" & VB6.Format(Microsoft.VisualBasic.Left(gstrEmpresa_CodRes89, 4), "0000") & "INDICADORES_"
			
			txtArquivo.Text = istrCaminho
			txtArquivo.Text = istrNmArq & VB6.Format(idteBase, "ddMMyyyy") & "_S" & VB6.Format(txtVersao.Text, "00") & ".XML"
			System.Windows.Forms.Application.DoEvents()
			
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: NomeArquivoXML" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
	End Sub
	
	''' <summary>
	''' Removes this computer's stored rows, so after reopening the form the CSV export and report
	''' have no data until Processar runs again.
	''' </summary>
	Private Sub frmRelInadimplencia_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		Try
			
			objExecAtualizaBancoDados.QUERY_NAME = "DELETE FROM `temp_inadimplentes` WHERE `nomemaquina` = '" & Replace(My.Computer.Name, "'", "''") & "'"
			repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
			 
		Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelInadimplencia_FormClosed" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
	End Sub
	
	''' <summary>
	''' Creates the shared temporary table once, keyed by the computer-name column. mes_ columns are
	''' varchar(7), just wide enough for "MM/yyyy" or the "00/0000" marker, and value columns are
	''' decimal(14,2), matching the two decimals the grids produce.
	''' </summary>
	Private Sub CriaTabelaAuxiliar()
		'Cria a tabela auxiliar -> Se não existir
		
		Dim iintps As Short
		Dim sQuery As String
		
		Try
			
			sQuery = ""
			sQuery = sQuery & "CREATE TABLE IF NOT EXISTS `temp_inadimplentes` ("
            sQuery = sQuery & "`nomemaquina`            varchar(255) DEFAULT NULL, "
            sQuery = sQuery & "`classe`                 varchar(100) DEFAULT NULL, "
            sQuery = sQuery & "`suspendido`             int(11) NOT NULL default '0', "

            For iintps = 0 To 72
				sQuery = sQuery & "`mes_" & VB6.Format(iintps, "00") & "`                 varchar(7) NOT NULL default '', "
			Next 
			For iintps = 0 To 72
				sQuery = sQuery & "`per_" & VB6.Format(iintps, "00") & "`                 decimal(14,2) default NULL, "
			Next 
			For iintps = 0 To 72
				sQuery = sQuery & "`fat_" & VB6.Format(iintps, "00") & "`                 decimal(14,2) default NULL, "
			Next 
			For iintps = 0 To 72
                sQuery = sQuery & "`abe_" & VB6.Format(iintps, "00") & "`                 decimal(14,2) default NULL, "
			Next 
            ' The trailing ", " after the last abe_ column is removed before the closing
            ' parenthesis.
            sQuery = Microsoft.VisualBasic.Left(sQuery, Len(sQuery) - 2) & ")"
			
			objExecAtualizaBancoDados.QUERY_NAME = sQuery
			repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch excep As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CriaTabelaAuxiliar" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
	End Sub
	
	Private Sub opbXML_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbXML.CheckedChanged
		
        If eventSender.Checked Then
            Call NomeArquivoXML()
        End If
	End Sub
	
	Private Sub txtInadiCovid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInadiCovid.Click
		
	End Sub
	
	Private Sub txtVersao_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVersao.TextChanged
		
		' The version only affects the XML name, so typing in it renames the file only while XML
		' is selected.
		If opbXML.Checked Then Call NomeArquivoXML()
	End Sub
	
	'FUNÇAO QUE CHAMA O CRYSTAL REPORT PASSA COMO PARAMETRO O CaminhoPasta E O Local onde se encontra o RPT
	Private Sub lPrint(ByVal vNomeRPT As String)
		
		' Builds the report from this computer's rows in temp_inadimplentes, so it shows the last
		' stored processing run and reports no records if none was stored. The company logo is
		' read from the company repository, the stored rows are loaded into a DataSet, and the
		' report is opened modally in frmViewRelatorios with the company fields as parameters.
		Dim sSql As String
		Dim Foto() As Byte
		Dim rsEmpresa As entidadeEmpresa
        Dim objEmpresaBLL As repositorioEmpresa
		Dim rsT As Object
		
		Dim dt As DataTable
        Dim dtRel As DataTable
        Dim ds As DataSet
		Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
		
		Dim dtc As DataColumn
		
        Try

            'com'entidade
            rsEmpresa = New entidadeEmpresa
            objEmpresaBLL = New repositorioEmpresa

            ' When several company records come back, the loop keeps the logo of the last one.
            rsT = objEmpresaBLL.Select(rsEmpresa)
            If rsT.Count <> 0 Then
                For Each rs As entidadeEmpresa In rsT
                    Foto = rs.LOGOTIPO
                Next
            End If

            rpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument

            If vNomeRPT = "rptRelInadimplencia" Then

                dtRel = New DataTable
                'Cria a estrutura da tabela
                dtRel.Columns.Add("NOMEMAQUINA", GetType(String))
                dtRel.Columns.Add("CLASSE", GetType(String))
                dtRel.Columns.Add("SUSPENDIDO", GetType(String))
                dtRel.Columns.Add("MES_00", GetType(String))
                dtRel.Columns.Add("MES_01", GetType(String))
                dtRel.Columns.Add("MES_02", GetType(String))
                dtRel.Columns.Add("MES_03", GetType(String))
                dtRel.Columns.Add("MES_04", GetType(String))
                dtRel.Columns.Add("MES_05", GetType(String))
                dtRel.Columns.Add("MES_06", GetType(String))
                dtRel.Columns.Add("MES_07", GetType(String))
                dtRel.Columns.Add("MES_08", GetType(String))
                dtRel.Columns.Add("MES_09", GetType(String))
                dtRel.Columns.Add("MES_10", GetType(String))
                dtRel.Columns.Add("MES_11", GetType(String))
                dtRel.Columns.Add("MES_12", GetType(String))
                dtRel.Columns.Add("MES_13", GetType(String))
                dtRel.Columns.Add("MES_14", GetType(String))
                dtRel.Columns.Add("MES_15", GetType(String))
                dtRel.Columns.Add("MES_16", GetType(String))
                dtRel.Columns.Add("MES_17", GetType(String))
                dtRel.Columns.Add("MES_18", GetType(String))
                dtRel.Columns.Add("MES_19", GetType(String))
                dtRel.Columns.Add("MES_20", GetType(String))
                dtRel.Columns.Add("MES_21", GetType(String))
                dtRel.Columns.Add("MES_22", GetType(String))
                dtRel.Columns.Add("MES_23", GetType(String))
                dtRel.Columns.Add("MES_24", GetType(String))
                dtRel.Columns.Add("MES_25", GetType(String))
                dtRel.Columns.Add("MES_26", GetType(String))
                dtRel.Columns.Add("MES_27", GetType(String))
                dtRel.Columns.Add("MES_28", GetType(String))
                dtRel.Columns.Add("MES_29", GetType(String))
                dtRel.Columns.Add("MES_30", GetType(String))
                dtRel.Columns.Add("MES_31", GetType(String))
                dtRel.Columns.Add("MES_32", GetType(String))
                dtRel.Columns.Add("MES_33", GetType(String))
                dtRel.Columns.Add("MES_34", GetType(String))
                dtRel.Columns.Add("MES_35", GetType(String))
                dtRel.Columns.Add("MES_36", GetType(String))
                dtRel.Columns.Add("PER_00", GetType(String))
                dtRel.Columns.Add("PER_01", GetType(String))
                dtRel.Columns.Add("PER_02", GetType(String))
                dtRel.Columns.Add("PER_03", GetType(String))
                dtRel.Columns.Add("PER_04", GetType(String))
                dtRel.Columns.Add("PER_05", GetType(String))
                dtRel.Columns.Add("PER_06", GetType(String))
                dtRel.Columns.Add("PER_07", GetType(String))
                dtRel.Columns.Add("PER_08", GetType(String))
                dtRel.Columns.Add("PER_09", GetType(String))
                dtRel.Columns.Add("PER_10", GetType(String))
                dtRel.Columns.Add("PER_11", GetType(String))
                dtRel.Columns.Add("PER_12", GetType(String))
                dtRel.Columns.Add("PER_13", GetType(String))
                dtRel.Columns.Add("PER_14", GetType(String))
                dtRel.Columns.Add("PER_15", GetType(String))
                dtRel.Columns.Add("PER_16", GetType(String))
                dtRel.Columns.Add("PER_17", GetType(String))
                dtRel.Columns.Add("PER_18", GetType(String))
                dtRel.Columns.Add("PER_19", GetType(String))
                dtRel.Columns.Add("PER_20", GetType(String))
                dtRel.Columns.Add("PER_21", GetType(String))
                dtRel.Columns.Add("PER_22", GetType(String))
                dtRel.Columns.Add("PER_23", GetType(String))
                dtRel.Columns.Add("PER_24", GetType(String))
                dtRel.Columns.Add("PER_25", GetType(String))
                dtRel.Columns.Add("PER_26", GetType(String))
                dtRel.Columns.Add("PER_27", GetType(String))
                dtRel.Columns.Add("PER_28", GetType(String))
                dtRel.Columns.Add("PER_29", GetType(String))
                dtRel.Columns.Add("PER_30", GetType(String))
                dtRel.Columns.Add("PER_31", GetType(String))
                dtRel.Columns.Add("PER_32", GetType(String))
                dtRel.Columns.Add("PER_33", GetType(String))
                dtRel.Columns.Add("PER_34", GetType(String))
                dtRel.Columns.Add("PER_35", GetType(String))
                dtRel.Columns.Add("PER_36", GetType(String))
                dtRel.Columns.Add("FAT_00", GetType(String))
                dtRel.Columns.Add("FAT_01", GetType(String))
                dtRel.Columns.Add("FAT_02", GetType(String))
                dtRel.Columns.Add("FAT_03", GetType(String))
                dtRel.Columns.Add("FAT_04", GetType(String))
                dtRel.Columns.Add("FAT_05", GetType(String))
                dtRel.Columns.Add("FAT_06", GetType(String))
                dtRel.Columns.Add("FAT_07", GetType(String))
                dtRel.Columns.Add("FAT_08", GetType(String))
                dtRel.Columns.Add("FAT_09", GetType(String))
                dtRel.Columns.Add("FAT_10", GetType(String))
                dtRel.Columns.Add("FAT_11", GetType(String))
                dtRel.Columns.Add("FAT_12", GetType(String))
                dtRel.Columns.Add("FAT_13", GetType(String))
                dtRel.Columns.Add("FAT_14", GetType(String))
                dtRel.Columns.Add("FAT_15", GetType(String))
                dtRel.Columns.Add("FAT_16", GetType(String))
                dtRel.Columns.Add("FAT_17", GetType(String))
                dtRel.Columns.Add("FAT_18", GetType(String))
                dtRel.Columns.Add("FAT_19", GetType(String))
                dtRel.Columns.Add("FAT_20", GetType(String))
                dtRel.Columns.Add("FAT_21", GetType(String))
                dtRel.Columns.Add("FAT_22", GetType(String))
                dtRel.Columns.Add("FAT_23", GetType(String))
                dtRel.Columns.Add("FAT_24", GetType(String))
                dtRel.Columns.Add("FAT_25", GetType(String))
                dtRel.Columns.Add("FAT_26", GetType(String))
                dtRel.Columns.Add("FAT_27", GetType(String))
                dtRel.Columns.Add("FAT_28", GetType(String))
                dtRel.Columns.Add("FAT_29", GetType(String))
                dtRel.Columns.Add("FAT_30", GetType(String))
                dtRel.Columns.Add("FAT_31", GetType(String))
                dtRel.Columns.Add("FAT_32", GetType(String))
                dtRel.Columns.Add("FAT_33", GetType(String))
                dtRel.Columns.Add("FAT_34", GetType(String))
                dtRel.Columns.Add("FAT_35", GetType(String))
                dtRel.Columns.Add("FAT_36", GetType(String))
                dtRel.Columns.Add("ABE_00", GetType(String))
                dtRel.Columns.Add("ABE_01", GetType(String))
                dtRel.Columns.Add("ABE_02", GetType(String))
                dtRel.Columns.Add("ABE_03", GetType(String))
                dtRel.Columns.Add("ABE_04", GetType(String))
                dtRel.Columns.Add("ABE_05", GetType(String))
                dtRel.Columns.Add("ABE_06", GetType(String))
                dtRel.Columns.Add("ABE_07", GetType(String))
                dtRel.Columns.Add("ABE_08", GetType(String))
                dtRel.Columns.Add("ABE_09", GetType(String))
                dtRel.Columns.Add("ABE_10", GetType(String))
                dtRel.Columns.Add("ABE_11", GetType(String))
                dtRel.Columns.Add("ABE_12", GetType(String))
                dtRel.Columns.Add("ABE_13", GetType(String))
                dtRel.Columns.Add("ABE_14", GetType(String))
                dtRel.Columns.Add("ABE_15", GetType(String))
                dtRel.Columns.Add("ABE_16", GetType(String))
                dtRel.Columns.Add("ABE_17", GetType(String))
                dtRel.Columns.Add("ABE_18", GetType(String))
                dtRel.Columns.Add("ABE_19", GetType(String))
                dtRel.Columns.Add("ABE_20", GetType(String))
                dtRel.Columns.Add("ABE_21", GetType(String))
                dtRel.Columns.Add("ABE_22", GetType(String))
                dtRel.Columns.Add("ABE_23", GetType(String))
                dtRel.Columns.Add("ABE_24", GetType(String))
                dtRel.Columns.Add("ABE_25", GetType(String))
                dtRel.Columns.Add("ABE_26", GetType(String))
                dtRel.Columns.Add("ABE_27", GetType(String))
                dtRel.Columns.Add("ABE_28", GetType(String))
                dtRel.Columns.Add("ABE_29", GetType(String))
                dtRel.Columns.Add("ABE_30", GetType(String))
                dtRel.Columns.Add("ABE_31", GetType(String))
                dtRel.Columns.Add("ABE_32", GetType(String))
                dtRel.Columns.Add("ABE_33", GetType(String))
                dtRel.Columns.Add("ABE_34", GetType(String))
                dtRel.Columns.Add("ABE_35", GetType(String))
                dtRel.Columns.Add("ABE_36", GetType(String))
                dtRel.Columns.Add("IMAGEM", GetType(Byte()))

                ds = New DataSet

                sSql = ""
                ' Only rows stored under this computer's name are selected, with quotes in the
                ' name doubled.
                sSql = "SELECT * FROM temp_inadimplentes " & _
                       " WHERE NOMEMAQUINA = '" & Replace(My.Computer.Name, "'", "''") & "'"

                objAtualizaBancoDados.QUERY_NAME = sSql
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then

                    For Each dtr As DataRow In dt.Rows
                        dtRel.Rows.Add(dtr("NOMEMAQUINA"), dtr("CLASSE"), dtr("SUSPENDIDO"), _
                        dtr("MES_00"), dtr("MES_01"), dtr("MES_02"), dtr("MES_03"), dtr("MES_04"), dtr("MES_05"), dtr("MES_06"), dtr("MES_07"), dtr("MES_08"), dtr("MES_09"), dtr("MES_10"), dtr("MES_11"), dtr("MES_12"), _
                        dtr("MES_13"), dtr("MES_14"), dtr("MES_15"), dtr("MES_16"), dtr("MES_17"), dtr("MES_18"), dtr("MES_19"), dtr("MES_20"), dtr("MES_21"), dtr("MES_22"), dtr("MES_23"), dtr("MES_24"), _
                        dtr("MES_25"), dtr("MES_26"), dtr("MES_27"), dtr("MES_28"), dtr("MES_29"), dtr("MES_30"), dtr("MES_31"), dtr("MES_32"), dtr("MES_33"), dtr("MES_34"), dtr("MES_35"), dtr("MES_36"), _
                        dtr("PER_00"), dtr("PER_01"), dtr("PER_02"), dtr("PER_03"), dtr("PER_04"), dtr("PER_05"), dtr("PER_06"), dtr("PER_07"), dtr("PER_08"), dtr("PER_09"), dtr("PER_10"), dtr("PER_11"), dtr("PER_12"), _
                        dtr("PER_13"), dtr("PER_14"), dtr("PER_15"), dtr("PER_16"), dtr("PER_17"), dtr("PER_18"), dtr("PER_19"), dtr("PER_20"), dtr("PER_21"), dtr("PER_22"), dtr("PER_23"), dtr("PER_24"), _
                        dtr("PER_25"), dtr("PER_26"), dtr("PER_27"), dtr("PER_28"), dtr("PER_29"), dtr("PER_30"), dtr("PER_31"), dtr("PER_32"), dtr("PER_33"), dtr("PER_34"), dtr("PER_35"), dtr("PER_36"), _
                        dtr("FAT_00"), dtr("FAT_01"), dtr("FAT_02"), dtr("FAT_03"), dtr("FAT_04"), dtr("FAT_05"), dtr("FAT_06"), dtr("FAT_07"), dtr("FAT_08"), dtr("FAT_09"), dtr("FAT_10"), dtr("FAT_11"), dtr("FAT_12"), _
                        dtr("FAT_13"), dtr("FAT_14"), dtr("FAT_15"), dtr("FAT_16"), dtr("FAT_17"), dtr("FAT_18"), dtr("FAT_19"), dtr("FAT_20"), dtr("FAT_21"), dtr("FAT_22"), dtr("FAT_23"), dtr("FAT_24"), _
                        dtr("FAT_25"), dtr("FAT_26"), dtr("FAT_27"), dtr("FAT_28"), dtr("FAT_29"), dtr("FAT_30"), dtr("FAT_31"), dtr("FAT_32"), dtr("FAT_33"), dtr("FAT_34"), dtr("FAT_35"), dtr("FAT_36"), _
                        dtr("ABE_00"), dtr("ABE_01"), dtr("ABE_02"), dtr("ABE_03"), dtr("ABE_04"), dtr("ABE_05"), dtr("ABE_06"), dtr("ABE_07"), dtr("ABE_08"), dtr("ABE_09"), dtr("ABE_10"), dtr("ABE_11"), dtr("ABE_12"), _
                        dtr("ABE_13"), dtr("ABE_14"), dtr("ABE_15"), dtr("ABE_16"), dtr("ABE_17"), dtr("ABE_18"), dtr("ABE_19"), dtr("ABE_20"), dtr("ABE_21"), dtr("ABE_22"), dtr("ABE_23"), dtr("ABE_24"), _
                        dtr("ABE_25"), dtr("ABE_26"), dtr("ABE_27"), dtr("ABE_28"), dtr("ABE_29"), dtr("ABE_30"), dtr("ABE_31"), dtr("ABE_32"), dtr("ABE_33"), dtr("ABE_34"), dtr("ABE_35"), dtr("ABE_36"), Foto)
                    Next
                End If

                ' The query table becomes the DataSet's single table under the name
                ' REL_INADIMPLENCIA; when it has no rows a message is shown and the viewer is not
                ' opened.
                ds.Tables.Add(dt)
                ds.Tables(0).TableName = "REL_INADIMPLENCIA"
                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The report class is created fresh for each print, given the DataSet and the
                ' eight company parameters, then shown modally.
                rpt = New rptRelinadimplencia
                rpt.SetDataSource(ds)
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Grupo A - Livre\Parcial.Cativo"
                frmViewRelatorios.ShowDialog()
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lprint" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
