' Imports a fixed-width text file of consumer records for one chosen month into the MySQL table
' `precomediolivre`, creating that table on load if it is missing. The file name is always rebuilt
' from the company CNPJ and the picked period, and only the folder comes from the dialog. The
' import counts the lines first and checks that the name's period matches the picker. It asks
' before overwriting a file already loaded for that period, then parses each line. For each line
' it looks up the consumer and unit ids, then updates or inserts the row keyed by period and CNPJ.
' The form-level name, DataTables and repositories are shared across these routines.
Imports System.IO.StringReader
Imports GemBox.Spreadsheet
Imports System.Data
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports System.Linq
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmImportarDadosLivreSef
    Inherits System.Windows.Forms.Form
	
	' Nome do arquivo
	Dim istrNmArq As String
    ''' <summary>
    ''' Shared result tables; `dt` is overwritten by both `VerificaSeExiste` and the per-line
    ''' consumer lookup, so its contents only hold until the next query.
    ''' </summary>
    Dim dt, dt2, dt3, dt4 As DataTable
    ''' <summary>
    ''' This pair serves SELECT queries through `Consultar`; the pair below runs DDL and writes
    ''' through `Execute`.
    ''' </summary>
    Private objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados

    Private objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

	''' <summary>
	''' The dialog result is ignored, so `MontaNomeArquivo` runs even on cancel; only the chosen
	''' folder is kept and the file name is replaced by `istrNmArq`.
	''' </summary>
	Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
		
		Try
			
			dialArqOpen.FileName = My.Application.Info.DirectoryPath & "\" & istrNmArq
			dialArqOpen.ShowDialog()
			
			Call MontaNomeArquivo()
			
		Catch excp As Exception
			
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			
		End Try
		
	End Sub
	
	Private Sub cmdImporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImporta.Click
		
		Dim lngAux As Integer
		Dim lngLinhas As Integer
		Dim strCNPJ As String
		Dim strIE As String
		Dim strNome As String
		Dim strLogradouro As String
		Dim dblConsumo As Double
		Dim lngCons_id As Int32
		Dim lngUnid_id As Int32
		Dim strSQL, strLinhaArquivo As String
        Dim shtNumArq As Short
		Dim blnAux As Boolean
		
		Try
			
			' Period as a six-digit year-then-month integer; it is the `referencia` value written
			' for every line and the key for the existence checks.
			lngAux = CInt(VB6.Format(dtpPeriodo.Value, "YYYYMM"))
			
			If Trim(txtArquivo.Text) = "" Then
				
				MsgBox("Você deve selecionar um local e o nome do arquivo que deseja gravar!" & vbCrLf & "Ex: C:\" & gstrEmpresa_CNPJ & "_" & VB6.Format(dtpPeriodo.Value, "YYMM") & dialArqOpen.DefaultExt, MsgBoxStyle.Critical, "Mensagem do Sistema")
				
			Else
				
				' Returns 0 for an empty file or after a read error, in which case nothing is
				' imported.
				lngLinhas = PegaNumLinhas(txtArquivo.Text)
				
				If lngLinhas > 0 Then
					
					' Verifica se o período do arquivo está compatível com o informado
					If Not VerificaPeriodoArquivo(lngAux, istrNmArq) Then
						MsgBox("O período do arquivo não esta igual ao período informado!", MsgBoxStyle.Critical, "Mensagem do Sistema")
					Else
					
						' Verifica se este arquivo desta competência já foi importado
						blnAux = True
						' Detects a previous load by period plus file name; the default button is
						' No, so pressing Enter cancels.
						If VerificaSeExiste(lngAux, istrNmArq) Then
							blnAux = MsgBox("Este arquivo deste período já foi carregado. Deseja sobrescrever?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem do Sistema") = MsgBoxResult.Yes
						End If
						
						If blnAux Then
							
							' Controls stay disabled for the whole loop; the Finally block
							' re-enables them.
							Call LigDes(False)
							
							' Abre o arquivo
							shtNumArq = CShort(FreeFile())
							' define que irá ler o arquivo selecionado
							FileOpen(shtNumArq, txtArquivo.Text, OpenMode.Input)
							
							' Called once with the total line count before the loop and with a
							' step of 1 after each line.
							BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, lngLinhas, "")
							
							' Executa até o fim do arquivo
							Do While Not EOF(shtNumArq)
								
								' A cada laço lê uma linha, se quiser, pode tratar ela dentro do Do Loop
								strLinhaArquivo = LineInput(shtNumArq)
								strLinhaArquivo = Trim(strLinhaArquivo)
								
								' Fixed columns, counted after trimming: CNPJ 1-14, IE 15-23, name
								' 24-73, address 74-323, value 324-336.
								strCNPJ = Mid(strLinhaArquivo, 1, 14)
								strIE = Mid(strLinhaArquivo, 15, 9)
								strNome = Mid(strLinhaArquivo, 24, 50)
								strLogradouro = Mid(strLinhaArquivo, 74, 250)
								' A non-numeric value field becomes 0; the parsed value is halved,
								' e.g. "350" stores 175.
								dblConsumo = CDbl(IIf(IsNumeric(Mid(strLinhaArquivo, 324, 13)), Mid(strLinhaArquivo, 324, 13), 0)) / 2
								
								'Pega o id do Consumidor
								lngCons_id = 0
								lngUnid_id = 0
								strSQL = ""
	                            strSQL = strSQL & "SELECT "
	                            strSQL = strSQL & "       `consreg`, "
	                            strSQL = strSQL & "       `cgc`, "
	                            strSQL = strSQL & "       `nome` "
	                            strSQL = strSQL & "  FROM `consum` "
	                            strSQL = strSQL & " WHERE `cgc` = '" & EscapaTexto(strCNPJ) & "' "
	                            objAtualizaBancoDados.QUERY_NAME = strSQL
	                            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
	                            If dt.Rows.Count > 0 Then
	                                ' When several consumers share the CNPJ, the last row returned
	                                ' wins.
	                                For Each rovCli As DataRow In dt.Rows
	                                    lngCons_id = CInt(IIf(IsDBNull(rovCli("consreg")), 0, rovCli("consreg")))
	                                Next
	                            End If
	
	                            'Pega o id da Unidade
	                            If lngCons_id > 0 Then
	                                strSQL = ""
	                                strSQL = strSQL & "SELECT "
	                                strSQL = strSQL & "       `id`, "
	                                strSQL = strSQL & "       `cons_id`, "
	                                strSQL = strSQL & "       `nome`, "
	                                strSQL = strSQL & "       `cpf_cnpj` "
	                                strSQL = strSQL & "  FROM `uc_faturamento` "
	                                strSQL = strSQL & " WHERE `cons_id` = " & lngCons_id & " "
	                                objAtualizaBancoDados.QUERY_NAME = strSQL
	                                dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
	                                If dt2.Rows.Count > 0 Then
	                                    For Each rovUni As DataRow In dt2.Rows
	                                        lngUnid_id = CInt(IIf(IsDBNull(rovUni("id")), 0, rovUni("id")))
	                                    Next
	                                End If
	                            End If
	
	                            blnAux = False
	                            strSQL = ""
	                            strSQL = strSQL & "SELECT "
	                            strSQL = strSQL & "       `referencia`, "
	                            strSQL = strSQL & "       `cnpj`, "
	                            strSQL = strSQL & "       `cons_id`, "
	                            strSQL = strSQL & "       `unid_id` "
	                            strSQL = strSQL & "  FROM `precomediolivre` "
	                            strSQL = strSQL & " WHERE `referencia` = " & lngAux & " "
	                            ' A CNPJ that is not numeric throws here, ending the loop through
	                            ' the outer Catch; lines already written stay in the table.
	                            ' Leading zeros are lost because the column is numeric.
	                            strSQL = strSQL & "   AND `cnpj`    = " & CDbl(Trim(strCNPJ)) & " "
	                            objAtualizaBancoDados.QUERY_NAME = strSQL
	                            dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
	                            ' Whether to UPDATE or INSERT is decided by period and cnpj,
	                            ' which form the table's primary key.
	                            blnAux = dt3.Rows.Count > 0
	
								' Both statements use MySQL's `SET col = value` form, so the
								' column list below is shared by INSERT and UPDATE.
								If blnAux Then
									strSQL = "UPDATE "
	                            Else
	                                strSQL = "INSERT INTO "
	                            End If
	
	                            strSQL = strSQL & "`precomediolivre` SET "
	                            strSQL = strSQL & "`referencia`      = " & lngAux & ", "
	                            strSQL = strSQL & "`cnpj`            = " & CDbl(Trim(strCNPJ)) & ", "
	                            strSQL = strSQL & "`ie`              = '" & EscapaTexto(strIE) & "', "
	                            strSQL = strSQL & "`nome`            = '" & EscapaTexto(strNome) & "', "
	                            strSQL = strSQL & "`logradouro`      = '" & EscapaTexto(strLogradouro) & "', "
	                            ' `CStr` follows the current culture's decimal separator, so a
	                            ' comma is turned into the dot SQL expects.
	                            strSQL = strSQL & "`preco_medio_mwh` = " & Replace(CStr(dblConsumo), ",", ".") & ", "
	                            strSQL = strSQL & "`nomearquivo`     = '" & EscapaTexto(istrNmArq) & "', "
	                            strSQL = strSQL & "`cons_id`         = " & lngCons_id & ", "
	                            strSQL = strSQL & "`unid_id`         = " & lngUnid_id & " "
	
	                            ' Only the UPDATE gets a WHERE; it matches the primary key checked
	                            ' above.
	                            If blnAux Then
	                                strSQL = strSQL & " WHERE `referencia` = " & lngAux & " "
	                                strSQL = strSQL & "   AND `cnpj`       = " & CDbl(Trim(strCNPJ)) & " "
	                            End If
	
	                            objExecAtualizaBancoDados.QUERY_NAME = strSQL
	                            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
	
								BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
								
							Loop 
							
						End If
						
					End If
					
				End If
				
			End If

			
		Catch excp As Exception
			
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImporta_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			
		Finally
			
            ' `shtNumArq` is still 0 when the failure happened before the file was opened.
            If shtNumArq <> 0 Then FileClose(shtNumArq)

            ' Runs on success and on error, also when `LigDes(False)` was never reached.
            Call LigDes(True)
			
		End Try
		
	End Sub
	
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
	End Sub
	
	Private Sub frmImportarDadosLivreSef_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim strSQL As String
		
		Try
			
			' Define nome padrão para o arquivo a ser exportado
            istrNmArq = "PME-" & VB6.Format(gstrEmpresa_CNPJ, New String("0"c, 14)) & "_" & VB6.Format(dtpPeriodo.Value, "YYMM") & "." & dialArqOpen.DefaultExt
			
			' The name built just above used the designer's `DefaultExt`; it is rebuilt with "TXT"
			' by `MontaNomeArquivo` below.
			With dialArqOpen
				.DefaultExt = "TXT"
				' Filter with an empty description, showing only files with the default extension.
				.Filter = "|*." & .DefaultExt
				.Title = "Arquivo de Importação da Portaria SEF nº 342/12, Art. 6º, inciso II"
				.FileName = My.Application.Info.DirectoryPath & "\" & istrNmArq
				txtArquivo.Text = .FileName
			End With

			' Changing the value raises `ValueChanged`, which rebuilds the name; the explicit call
			' covers the case where the value did not change.
			dtpPeriodo.Value = Now
			MontaNomeArquivo()

			strSQL = ""
			' Runs on every load; the `(referencia, cnpj)` primary key is what the import's
			' UPDATE/INSERT choice relies on.
			strSQL = strSQL & "CREATE TABLE IF NOT EXISTS `precomediolivre`(" 
			strSQL = strSQL & "`referencia`      int(11)      NOT NULL DEFAULT 0," 
			strSQL = strSQL & "`cnpj`            bigint(14)   NOT NULL DEFAULT 0," 
			strSQL = strSQL & "`ie`              varchar(25)  NULL DEFAULT ''," 
			strSQL = strSQL & "`nome`            varchar(50)  NULL DEFAULT ''," 
			strSQL = strSQL & "`logradouro`      varchar(250) NULL DEFAULT ''," 
			strSQL = strSQL & "`preco_medio_mwh` double(11,2) NULL DEFAULT 0.00," 
			strSQL = strSQL & "`nomearquivo`     varchar(200) NULL DEFAULT ''," 
			strSQL = strSQL & "`cons_id`         int(11)      NOT NULL DEFAULT 0," 
			strSQL = strSQL & "`unid_id`         int(11)      NOT NULL DEFAULT 0," 
			strSQL = strSQL & "PRIMARY KEY (`referencia`,`cnpj`)," 
			strSQL = strSQL & "KEY `idx_cons_id` (`cons_id`)," 
			strSQL = strSQL & "KEY `idx_unid_id` (`unid_id`)," 
			strSQL = strSQL & "KEY `idx_nomearquivo` (`nomearquivo`)" 
            strSQL = strSQL & ") ENGINE=InnoDB DEFAULT CHARSET=latin1 ROW_FORMAT=COMPACT"
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

		Catch excp As Exception
			
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmImportarDadosLivreSef_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Name format is "PME-" + the 14-digit zero-padded CNPJ + "_" + YYMM + "." + extension.
	''' </summary>
	Private Sub MontaNomeArquivo()
		
		Dim strTexto As String
		
		Try
			
			' Define nome padrão para o arquivo a ser exportado
            istrNmArq = "PME-" & VB6.Format(gstrEmpresa_CNPJ, New String("0"c, 14)) & "_" & VB6.Format(dtpPeriodo.Value, "YYMM") & "." & dialArqOpen.DefaultExt
			
			' Reversing makes the first backslash found the last one of the path; e.g.
			' "C:\dados\x.txt" reversed has "\" at position 6, and reversing back yields
			' "C:\dados\" to which the name is appended.
			strTexto = StrReverse(dialArqOpen.FileName)
			' A path with no backslash gives `InStr` 0, `Mid` throws on a start of 0, and the
			' Catch shows the error without changing the name.
			strTexto = Mid(strTexto, InStr(1, strTexto, "\"))
			strTexto = StrReverse(strTexto) & istrNmArq
			
			dialArqOpen.FileName = strTexto
			
			txtArquivo.Text = dialArqOpen.FileName
			
		Catch excp As Exception
			
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaNomeArquivo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			
		End Try
		
	End Sub
	
	''' <summary>
	''' True enables and False disables the period picker and all three buttons together.
	''' </summary>
	Private Sub LigDes(ByVal ablnModo As Boolean)
		
		dtpPeriodo.Enabled = ablnModo
		cmdArquivo.Enabled = ablnModo
		cmdImporta.Enabled = ablnModo
		cmdFechar.Enabled = ablnModo
		
	End Sub

	''' <summary>
	''' Keeps the file name's YYMM in step with the picker, which `VerificaPeriodoArquivo` depends
	''' on.
	''' </summary>
	Private Sub dtpPeriodo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpPeriodo.ValueChanged
		MontaNomeArquivo()
	End Sub
	
	''' <summary>
	''' Full pre-read only to size the progress bar; `DoEvents` keeps the form repainting during
	''' long files.
	''' </summary>
	Private Function PegaNumLinhas(ByRef astrArquivo As String) As Integer
		Try
			
			Dim shtNumArq As Short
			Dim lngLinhas As Integer
            Dim strLinha As String
			
			lngLinhas = 0
			
			shtNumArq = CShort(FreeFile())
			FileOpen(shtNumArq, astrArquivo, OpenMode.Input) ' Abre o arquivo
			
			Do While Not EOF(shtNumArq)
				strLinha = LineInput(shtNumArq)
				lngLinhas = lngLinhas + 1
				System.Windows.Forms.Application.DoEvents()
			Loop 
			
			FileClose(shtNumArq)
			
			PegaNumLinhas = lngLinhas
			
		Catch excp As Exception
			
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PegaNumLinhas", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			
		End Try
		
	End Function
	
	''' <summary>
	''' True when any row of this period was saved under the same file name; on a query error it
	''' shows the message and returns False.
	''' </summary>
	Private Function VerificaSeExiste(ByVal alngPeriodo As Int32, ByVal astrArquivo As String) As Boolean
		
		Dim SQL As String
		
		Try
			
            Dim blnRetorno As Boolean
			
			SQL = ""
            SQL = SQL & "SELECT "
            SQL = SQL & "       `referencia`, "
            SQL = SQL & "       `cnpj`, "
            SQL = SQL & "       `cons_id`, "
            SQL = SQL & "       `unid_id`, "
            SQL = SQL & "       `nomearquivo` "
            SQL = SQL & "  FROM `precomediolivre` "
            SQL = SQL & " WHERE `referencia` = " & alngPeriodo & " "
            SQL = SQL & "   AND `nomearquivo` = '" & EscapaTexto(astrArquivo) & "' "

            objAtualizaBancoDados.QUERY_NAME = SQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            blnRetorno = dt.Rows.Count > 0
			
			VerificaSeExiste = blnRetorno
			
		Catch excp As Exception
			
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaSeExiste", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			
		End Try
		
	End Function
	
	''' <summary>
	''' Strips the last four characters (dot plus three-letter extension) and reads the four before
	''' them as YYMM.
	''' </summary>
	Private Function VerificaPeriodoArquivo(ByVal alngPeriodo As Int32, ByVal astrArquivo As String) As Boolean
		
        Try

            Dim strArqAux As String
            Dim lngArq_Periodo As Int32

            strArqAux = Strings.Left(astrArquivo, Len(astrArquivo) - 4)
            lngArq_Periodo = CInt(Strings.Right(strArqAux, 4))

            ' Compares the last four digits of YYYYMM, i.e. YYMM, with that value; a non-numeric
            ' part throws and the function returns False after the message.
            VerificaPeriodoArquivo = CInt(Strings.Right(CStr(alngPeriodo), 4)) = lngArq_Periodo

        Catch excp As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaPeriodoArquivo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
		
	End Function
	
	''' <summary>
	''' Backslashes are doubled before quotes are escaped so the added escapes are not doubled
	''' again; e.g. O'Neil becomes O\'Neil, and Nothing becomes an empty string.
	''' </summary>
	Private Function EscapaTexto(ByVal astrValor As String) As String
		If astrValor Is Nothing Then Return ""
		Return astrValor.Replace("\", "\\").Replace("'", "\'")
	End Function
	
End Class
