' Writes a fixed-width text file listing the consumer units billed in a chosen month to a folder
' kept in the configuration. Loading fills in the stored folder, falling back to the application
' folder and saving it. It also builds the SORTEIO_yyyymm.TXT name, which the folder picker and
' generation reuse through the strNomeArquivo field. Generation queries matching nf and
' uc_faturamento rows and writes one header line, then one line per unit, with each unit's
' two-character class mapped to a file class code.
Option Strict Off
Option Explicit On
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmSortConsum
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Holds the query text; only GerarArquivo sets and reads it.
	''' </summary>
	Dim istrSql As String
	''' <summary>
	''' File name for the month last used, set on load and again on each generation; GerarArquivo
	''' compares the path in txtDir against it to decide whether that path still ends in a generated
	''' name.
	''' </summary>
	Private strNomeArquivo As String

    Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
        Try

            With cmdArquivo

                If fbdNis.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The file name was built on load or at the last generation, so picking a folder
                ' does not change the month in the name.
                txtDir.Text = fbdNis.SelectedPath & "\" & strNomeArquivo
                End If

            End With

            Exit Sub

        Catch excecao As Exception
            Call MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click" & "", _
             "Aviso de Erro", _
             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmSortConsum_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim strDir As String

        Try

            ' The picker starts at the current month, which fixes the month in the first file name
            ' built below.
            DTPMesAno.Value = DateTime.Now

            strDir = Trim(GetConfig("dir.sorteio", Nothing, Nothing, ""))
            ' A stored value of "-1" and an empty value are both treated as not set: the
            ' application folder, without a trailing backslash, is saved and read back, so the
            ' setting exists on later runs.
            If strDir = "-1" Then
                strDir = My.Application.Info.DirectoryPath
                If Microsoft.VisualBasic.Right(strDir, 1) = "\" Then
                    strDir = Microsoft.VisualBasic.Left(strDir, Len(strDir) - 1)
                End If
                SetConfig("dir.sorteio", "String", strDir, strDir, "Diretório para guardar os arquivos da tela de Sorteio das Unidades Consumidora", 0)
                strDir = Trim(GetConfig("dir.sorteio", Nothing, Nothing, ""))
            Else
                If Len(strDir) = 0 Then
                    strDir = My.Application.Info.DirectoryPath
                    If Microsoft.VisualBasic.Right(strDir, 1) = "\" Then
                        strDir = Microsoft.VisualBasic.Left(strDir, Len(strDir) - 1)
                    End If
                    SetConfig("dir.sorteio", "String", strDir, strDir, "Diretório para guardar os arquivos da tela de Sorteio das Unidades Consumidora", 0)
                    strDir = Trim(GetConfig("dir.sorteio", Nothing, Nothing, ""))
                End If
            End If
			
			'Monto o Nome do Arquivo
			strNomeArquivo = "SORTEIO_" & VB6.Format(DTPMesAno.Value, "yyyymm") & ".TXT"
			txtDir.Text = strDir & "\" & strNomeArquivo
            Exit Sub

        Catch excecao As Exception
            Call MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmSortConsum_Load" & "", _
             "Aviso de Erro", _
             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmSortConsum_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        Try

            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            End If

            ' KeyAscii is written back after TabEnter, and a value of 0 marks the key handled so
            ' the form does not process it further.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
            Exit Sub

        Catch excecao As Exception
            Call MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmSortConsum_KeyPress" & "", _
             "Aviso de Erro", _
             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdGerar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGerar.Click
        Call GerarArquivo()
    End Sub

	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Me.Close()
	End Sub
	
	Private Sub GerarArquivo()
		Dim dtTable1 As DataTable
		Dim strNomeArq As String
		Dim intArqTxt As Short
		Dim strLinhaArq As String
		Dim Zona As String
		Dim livro As String
		Dim Conta As String
		Dim UF As String
		Dim Classe As String
		Dim MesAnoRef As String
		Dim Empresa As String
		Dim Conjunto As String
		
		Dim objAtualizaBanco As New entidadeAtualizaBancoDados
		Dim objDadosAtualizacaoBancoDados As New repositorioAtualizaBancoDados
		
		Try
			
			Conjunto = gstrEmpresa_Conjunto
			
			' A blank path stops here with a message and focus on the folder button; no file is
			' opened.
			If Len(Trim(txtDir.Text)) = 0 Then
				MsgBox("Caminho de destino não foi informado!", 64, "Mensagem do Sistema")
				cmdArquivo.Focus()
			Else
				Dim strNomeAnterior As String = strNomeArquivo
				strNomeArquivo = "SORTEIO_" & VB6.Format(DTPMesAno.Value, "yyyymm") & ".TXT"
				' The name built for the month shown before follows the month chosen now; a name the
				' user typed stays as typed.
				If Trim(txtDir.Text).EndsWith(strNomeAnterior) Then txtDir.Text = Microsoft.VisualBasic.Left(Trim(txtDir.Text), Len(Trim(txtDir.Text)) - Len(strNomeAnterior)) & strNomeArquivo
				' The trimmed path is opened in Output mode, which creates the file or replaces an
				' existing one with the same name.
				strNomeArq = Trim(txtDir.Text)
				intArqTxt = FreeFile()
				FileOpen(intArqTxt, strNomeArq, OpenMode.Output)
				
				lblInfo.Text = " Buscando os consumidores..."
				lblInfo.Refresh()
				
				' Six digits, year then month, the same form as nf.mesano_ref and the file name
				' built above.
				MesAnoRef = VB6.Format(DTPMesAno.Value, "yyyymm")
				
				istrSql = ""
				' Only units with situacao 'L' that have an nf row for the chosen month are
				' returned, sorted by zona, livro and conta; clas is cut to its first two
				' characters as class, which drives the mapping below.
				istrSql = istrSql & "SELECT `uc_faturamento`.`zona`, `uc_faturamento`.`livro`, `uc_faturamento`.`conta`, `uc_faturamento`.`uf`, `uc_faturamento`.`circuito`, LEFT(`uc_faturamento`.`clas`, 2) AS class "
				istrSql = istrSql & "  FROM `nf`, uc_faturamento as `uc_faturamento` " & vbCrLf
				istrSql = istrSql & " WHERE `nf`.`zona`          = `uc_faturamento`.`zona` " & vbCrLf
				istrSql = istrSql & "   AND `nf`.`livro`         = `uc_faturamento`.`livro` " & vbCrLf
				istrSql = istrSql & "   AND `nf`.`conta`         = `uc_faturamento`.`conta` " & vbCrLf
				istrSql = istrSql & "   AND `nf`.`mesano_ref`    = '" & MesAnoRef & "'" & vbCrLf
				istrSql = istrSql & "   AND `uc_faturamento`.`situacao`   = 'L' " & vbCrLf
				istrSql = istrSql & "ORDER BY 1 ASC, 2 ASC, 3 ASC "

				objAtualizaBanco.QUERY_NAME = istrSql
				dtTable1 = objDadosAtualizacaoBancoDados.Consultar(objAtualizaBanco)
				
				If dtTable1.Rows.Count > 0 Then
					Empresa = GetConfig("codigo.empresa", Nothing, Nothing, "")
					' Header line: the company code passed to PreparaCampo with 6 and "0", the
					' year of the chosen month, the row count passed with 8 and "0", then a
					' literal S.
					strLinhaArq = PreparaCampo(Empresa, 0, 6, "0")
					strLinhaArq = strLinhaArq & Year(DTPMesAno.Value)
					strLinhaArq = strLinhaArq & PreparaCampo(dtTable1.Rows.Count, 0, 8, "0")
					strLinhaArq = strLinhaArq & "S"
					
					PrintLine(intArqTxt, strLinhaArq)
					
					strLinhaArq = ""
					
					Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dtTable1.Rows.Count, "")
					
					' Each row appends its fields to strLinhaArq and prints one line, so the
					' string is cleared after every PrintLine.
					For Each myRow As DataRow In dtTable1.Rows
						' Null zona, livro and conta become "0" and are formatted to 3, 2 and 6
						' digits, so a null zona gives "000"; a null uf falls back to the company
						' UF.
						Zona = VB6.Format(Trim(IIf(IsDBNull(myRow("zona")), "0", myRow("zona"))), "000")
						livro = VB6.Format(Trim(IIf(IsDBNull(myRow("livro")), "0", myRow("livro"))), "00")
						Conta = VB6.Format(Trim(IIf(IsDBNull(myRow("conta")), "0", myRow("conta"))), "000000")
						UF = Trim(IIf(IsDBNull(myRow("uf")), gstrEmpresa_UF, myRow("uf")))
						' A null class becomes "0", which the mapping below turns into "02".
						Classe = Trim(IIf(IsDBNull(myRow("class")), "0", myRow("class")))
						
						strLinhaArq = strLinhaArq & PreparaCampo(Conjunto, 0, 6, "0")
						' The first character picks the code, and 5 and 6 also check both
						' characters: "55" gives "09", "57" gives "10", "52" gives "04", "62"
						' gives "05", "68" gives "06". A first character not listed, such as a
						' letter, leaves Classe as read.
						Select Case Microsoft.VisualBasic.Left(Classe, 1)
							Case "9"
								Classe = "01"
							Case "1", "2", "3"
								Classe = "02"
							Case "4"
								Classe = "03"
							Case "5"
								If Classe = "55" Then
									Classe = "09"
								ElseIf Classe = "57" Then 
									Classe = "10"
								Else
									Classe = "04"
								End If
							Case "6"
								If Classe = "61" Or Classe = "62" Or Classe = "63" Then
									Classe = "05"
								Else
									Classe = "06"
								End If
							Case "7"
								Classe = "07"
							Case "8"
								Classe = "08"
							Case "0"
								Classe = "02"
						End Select
						strLinhaArq = strLinhaArq & PreparaCampo(Classe, 0, 2, "0")
						strLinhaArq = strLinhaArq & PreparaCampo(UF, 1, 2, "0")
						' Zona, livro and conta join into an 11-digit key, for example "001", "02"
						' and "000345" give "00102000345", passed to PreparaCampo with 15 and "0";
						' each line ends with a fixed "00".
						strLinhaArq = strLinhaArq & PreparaCampo(Zona & livro & Conta, 0, 15, "0")
						strLinhaArq = strLinhaArq & PreparaCampo("00", 0, 2, "0")
						
						PrintLine(intArqTxt, strLinhaArq)
						
						strLinhaArq = ""
					Next myRow

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                    FileClose(intArqTxt)
                    MsgBox("Processo Concluído! Arquivo gerado: " & Trim(strNomeArq), 64, "Mensagem do Sistema")
                Else
                    ' With no rows the file was already opened for output, so an empty file is
                    ' left at the path and no message is shown.
                    FileClose(intArqTxt)
                End If
            End If

        Catch excecao As Exception
            ' intArqTxt is still 0 when the failure comes before FreeFile, so only a handle that
            ' was obtained gets closed.
            If intArqTxt > 0 Then FileClose(intArqTxt)
            Call MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarArquivo" & "", _
             "Aviso de Erro", _
             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
