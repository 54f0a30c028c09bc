' Builds a twelve-month reading report per consumer unit for the month chosen in dtpMesAno, shows
' it in the mshDados grid and exports the grid to a semicolon-separated file. lProcess does the
' main work. It calls MontaGrid to rebuild the 24-column header, then turns each note returned for
' that month and group B into a grid row with up to twelve month cells, a consumer name and a unit
' address. cmdArquivo_Click only puts a timestamped path into txtArquivo. cmdExporta_Click later
' writes whatever the grid holds, so exporting before processing writes just the header and one
' blank row.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic


''' <summary>
''' Declares no fields of its own; the handlers share state only through the form's controls,
''' chiefly dtpMesAno, chkComMedia, txtArquivo and mshDados.
''' </summary>
Friend Class frmAnaliseLeituraMedia
	Inherits System.Windows.Forms.Form

	Private Sub frmAnaliseLeituraMedia_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			' The picker must hold a value before MontaGrid runs, because the twelve month headers
			' are counted back from it.
			dtpMesAno.Value = Date.Now
			MontaGrid()
			
		Catch excep As System.Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try
			' Escape in the KeyPress handler comes through here too, so both paths close the form
			' the same way.
			lClose()
			
		Catch excep As System.Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
		Try
			Dim lstrNome As String
			
            Dim fileName As String

            ' The timestamp gives year, month, day, hour, minute and second, so each click
            ' proposes a new file name down to the second.
            fileName = "AnaliseLeituraMedia_" & VB6.Format(Date.Now, "yyyymmddHHMMSS")

            With dialArqOpen
                .DefaultExt = "CSV"
                .Filter = .DefaultExt & "(*." & .DefaultExt & ")|*." & .DefaultExt
                If Trim(txtArquivo.Text) <> "" Then
                    ' Reversing the text and cutting at the first backslash keeps the folder with
                    ' its trailing backslash. For example, C:\out\old.csv reversed is
                    ' vsc.dlo\tuo\:C, the backslash is found at position 8, and reversing the cut
                    ' gives C:\out\ before the new name is added. If the text has no backslash,
                    ' InStr returns 0, Mid rejects that start, and the catch shows the error box.
                    .FileName = StrReverse(Mid(StrReverse(txtArquivo.Text), InStr(StrReverse(txtArquivo.Text), "\"))) & fileName & "." & .DefaultExt
                Else
                    ' Without a previous path, the file is proposed in the application's own
                    ' folder.
                    .FileName = My.Application.Info.DirectoryPath & "\" & fileName & "." & .DefaultExt
                End If
                .Title = "Arquivo de exportação da análise de leitura e média "
                ' The dialog result is not read. On cancel, .FileName still holds the path preset
                ' above, so the folder is taken from that.
                .ShowDialog()
                lstrNome = StrReverse(.FileName)
                ' Only the folder of the chosen path is kept. The name typed in the dialog is
                ' always replaced by the generated timestamped name.
                txtArquivo.Text = StrReverse(Mid(lstrNome, InStr(lstrNome, "\"))) & fileName & "." & .DefaultExt
            End With

        Catch excep As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click
		Try
			' Disables the buttons and the picker while the file is written, so processing cannot
			' rebuild the grid in the middle of an export.
			Call LigDes(False)
			
			If Trim(txtArquivo.Text) <> "" Then
				Dim lintArq As Short
				Dim lintLinha, lintCol As Integer
				Dim lstrLinha As String
				lintArq = FreeFile
				FileOpen(lintArq, txtArquivo.Text, OpenMode.Output)
                With mshDados
                    ' Starts at row 0, so the header row with the month labels becomes the first
                    ' line of the file.
                    For lintLinha = 0 To (.Rows - 1) Step 1
                        lstrLinha = ""
                        For lintCol = 0 To (.Cols - 1) Step 1
                            ' Every cell, including the last, is followed by a semicolon, so each
                            ' line of the 24-column grid carries 24 separators.
                            lstrLinha = lstrLinha & .get_TextMatrix(lintLinha, lintCol) & ";"
                        Next
                        PrintLine(lintArq, lstrLinha)
                    Next
                End With
                FileClose(CInt(lintArq))
                MessageBox.Show("Arquivo gerado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Você precisa selecionar o caminho e o arquivo para exportação!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
			
			Call LigDes(True)
			
		Catch excep As System.Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Call LigDes(True)
		End Try
	End Sub
	
	Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
		Try
			lProcess()
			
		Catch excep As System.Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	'UPGRADE_WARNING (2080): Event KeyPress may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub frmAnaliseLeituraMedia_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            ' 27 is Escape, which closes the form; 13 is Enter, which goes to TabEnter.
            If KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then '-031
                Call TabEnter(KeyAscii, eventArgs)
            End If

            ' KeyAscii is written back so that a value of zero can mark the key as handled, and
            ' the form then drops it.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch excep As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Sub lClose()
		
		Try
			
			Me.Close()
			
		Catch excep As System.Exception
			
		End Try
	End Sub
	
	''' <summary>
	''' True enables and False disables the export, close and process buttons and the month picker
	''' together; the file button and the checkbox are not touched.
	''' </summary>
	Private Sub LigDes(ByVal ablnModo As Boolean)
		Try
			
            cmdExporta.Enabled = ablnModo
            cmdFechar.Enabled = ablnModo
            cmdProcessar.Enabled = ablnModo
            dtpMesAno.Enabled = ablnModo
			
		Catch excep As System.Exception
			
		End Try
	End Sub
	
	Private Sub MontaGrid()
		Try
			'montando colunas do grid
			
            Dim lintCont As Integer
            Dim datReferencia As Date
            datReferencia = dtpMesAno.Value
            With mshDados
                .AllowUserResizing = MSFlexGridLib.AllowUserResizeSettings.flexResizeBoth
                ' 24 columns: 12 for identification and address (0 to 11) and 12 month columns (12
                ' to 23).
                .Cols = 24
                ' One header row plus one blank data row; lProcess always writes into the last row
                ' and then adds a new blank one.
                .Rows = 2
                .FixedRows = 1
                ' Clear empties every cell, so labels and results from a previous run do not
                ' survive.
                .Clear()

                .set_TextMatrix(0, 0, "Zona")
                .set_TextMatrix(0, 1, "Livro")
                .set_TextMatrix(0, 2, "Conta")
                .set_TextMatrix(0, 3, "Cod.Uc.")
                .set_TextMatrix(0, 4, "Cod.C.")
                .set_TextMatrix(0, 5, "Nome")
                .set_TextMatrix(0, 6, "Endereço")
                .set_TextMatrix(0, 7, "Numero")
                .set_TextMatrix(0, 8, "Bairro")
                .set_TextMatrix(0, 9, "Cep")
                .set_TextMatrix(0, 10, "Cidade")
                .set_TextMatrix(0, 11, "Uf")

                For lintCont = 1 To 12
                    ' Column 11+n is labelled n-1 months before the picker month. With the picker
                    ' in March, column 12 shows March and column 23 shows April of the year
                    ' before.
                    .set_TextMatrix(0, 11 + lintCont, VB6.Format(DateAdd(DateInterval.Month, (lintCont - 1) * -1, dtpMesAno.Value), "MM/YYYY"))
                Next lintCont

            End With

		Catch excep As System.Exception
		End Try
	End Sub
	
	Private Sub lProcess()
		
		Try
			Dim lstrZona As String
			Dim lstrLivro As String
			Dim lintUnidades As Integer
			Dim liinConsReg As Integer
			Dim lstrGrupo As String
			Dim lstrMesAnoComp As String
			Dim lstrNome As String
			Dim lstrEnd As String
			Dim lstrEndNum As String
			Dim lstrEndCEP As String
			Dim lstrEndBairro As String
            Dim lstrConta As String '-020
			Dim lintCont As Short 'contador  '-020
            Dim lblnProcessarNFC As Boolean '-0038
			Dim lstrItensServ, lstrItem As String
			Dim lstrCidade, lstrUF As String
			Dim adtmNf As New dalmera.ENTIDADE.entidadeNf
			Dim adnNf As New dalmera.BLL.Repositorio.repositorioNf
            Dim adtmConsum As New dalmera.ENTIDADE.entidadeConsum
            Dim adnConsum As New dalmera.BLL.Repositorio.repositorioConsum
            Dim adtmUnid As New dalmera.ENTIDADE.entidadeUCFaturamento
            Dim adnUnid As New dalmera.BLL.Repositorio.repositorioUCFaturamento

            Dim larsNotas As Object
			Dim larsNotasFiscais As Object
			Dim larsConsum As Object
            Dim larsUnidades As Object, llngRow, lintCol As Integer '-051

            'Variável para criar um vetor de itens. '-020
            Dim lstrItens(12) As String        ' Alterado para 12 para armazenar os valores. Incluir para 1º mês
            Dim ldblValUnit(12) As Double '-020
            Dim lstrMotivo(12) As String '-020

			' Rebuilding first discards earlier results, so each run starts from the header plus
			' one blank row.
			MontaGrid()
			
            With mshDados
				'UPGRADE_WARNING (1010): Property REDRAW has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="E9E157F7-EF0C-4016-87B7-7A788B087DC8"'
				.Redraw = False
			End With
			
            adtmNf.MESANO_REF = VB6.Format(dtpMesAno.Value, "YYYYMM")
            adtmNf.GRUPO = "B"
            larsNotas = adnNf.Select_13(adtmNf)
			
            If larsNotas.Count > 0 Then
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, larsNotas.Count, "")

                lblLog.Text = " Registros encontrados " & larsNotas.Count

                For Each lentEntidNota As dalmera.ENTIDADE.entidadeNf In larsNotas

                    If chkComMedia.CheckState = CheckState.Checked Then
                        lblnProcessarNFC = False
                    Else
                        lblnProcessarNFC = True
                    End If

                    lstrZona = Trim(IIf(IsDBNull((lentEntidNota.ZONA)), "", (lentEntidNota.ZONA)))
                    lstrLivro = Trim(IIf(IsDBNull((lentEntidNota.LIVRO)), "", (lentEntidNota.LIVRO)))
                    lstrConta = Trim(IIf(IsDBNull((lentEntidNota.CONTA)), "", (lentEntidNota.CONTA)))
                    lstrGrupo = Trim(IIf(IsDBNull((lentEntidNota.GRUPO)), "B", (lentEntidNota.GRUPO)))
                    lintUnidades = IIf(IsDBNull((lentEntidNota.UNID_ID)), 0, (lentEntidNota.UNID_ID))
                    liinConsReg = IIf(IsDBNull((lentEntidNota.CONS_ID)), 0, (lentEntidNota.CONS_ID))

                    ' Slot 0 of each array is never used; slot n feeds month column 11+n. The
                    ' arrays are recreated for every note so values from the previous note cannot
                    ' leak into this one.
                    lintCont = 1 '-020
                    ReDim lstrItens(12)
                    ReDim ldblValUnit(12)
                    ReDim lstrMotivo(12)
                    '------------------------------------------------------------------------------------------------------
                    ' Analisar as notas fiscais de serviço de comunicação para uc que estão sem a nota fiscal de consumo
                    '------------------------------------------------------------------------------------------------------
                    adtmNf.ZONA = lstrZona
                    adtmNf.LIVRO = lstrLivro
                    adtmNf.CONTA = lstrConta
                    adtmNf.GRUPO = lstrGrupo
                    adtmNf.UNID_ID = lintUnidades
                    adtmNf.MESANO_REF = VB6.Format(dtpMesAno.Value, "YYYYMM")
                    ' Each record returned here fills the next month slot in turn, so the nth
                    ' record ends up under the nth month header.
                    larsNotasFiscais = adnNf.Select_14(adtmNf)
                    If larsNotasFiscais.Count > 0 Then
                        For Each aentEntRef As dalmera.ENTIDADE.entidadeNf In larsNotasFiscais
                            lstrMesAnoComp = VB.Left(Trim(IIf(IsDBNull((aentEntRef.MESANO)), "", (aentEntRef.MESANO))), 2)
                            lstrItensServ = Trim(IIf(IsDBNull((aentEntRef.ITENSSERV)), "", (aentEntRef.ITENSSERV)))

                            If InStr(1, lstrItensServ, "90410000") > 0 Then
                                ' Takes ten characters starting where the item code is found. The
                                ' value and the reference for that item come from BuscaValorItem
                                ' and BuscaRefItem on the full item text.
                                lstrItem = Mid(lstrItensServ, InStr(1, lstrItensServ, "90410000"), 10)
                                lstrItens(lintCont) = lstrItem
                                ldblValUnit(lintCont) = BuscaValorItem(lstrItensServ, lstrItem, "")
                                lstrMotivo(lintCont) = BuscaRefItem(lstrItensServ, lstrItem)
                                'Move a Flag de Processar. '-049
                                lblnProcessarNFC = True '-049
                            Else
                                lstrItens(lintCont) = ""
                                ldblValUnit(lintCont) = 0
                                ' A record without the item is shown as LIDO, with value 0, so its
                                ' cell stays uncoloured.
                                lstrMotivo(lintCont) = "LIDO"
                                 'Não Move a Flag de Processar. '-049
                            End If
                            lintCont = lintCont + 1
                        Next
                    End If

                    '---------------------------------------------------------------------------------------------------------
                    ' Se a nota fiscal de serviço de comunicação estiver com leitura e média, realizar então a 
                    ' recuperação dos dados da nota de consumo, do consumo e das unidades correspondente
                    ' Caso não seja encontrado a nota de consumo pela chave da nota de serviço de comunicação
                    ' verifica localizar a nota de consumo pelo cons_id da nota de serviço de comunicação
                    '----------------------------------------------------------------------------------------------------------
                    If lblnProcessarNFC = True Then
                        adtmConsum.CONSREG = liinConsReg
                        ' If several consumer rows come back, the name from the last one wins.
                        larsConsum = adnConsum.Select(adtmConsum)
                        If larsConsum.Count > 0 Then
                            For Each lentConsum As dalmera.ENTIDADE.entidadeConsum In larsConsum
                                lstrNome = Trim(IIf(IsDBNull((lentConsum.NOME)), "", (lentConsum.NOME)))
                            Next
                        Else
                            lstrNome = ""
                        End If

                        adtmUnid.ZONA = lstrZona
                        adtmUnid.LIVRO = lstrLivro
                        adtmUnid.CONTA = lstrConta
                        ' The group is sent in lower case here, while the note queries use it as
                        ' read.
                        adtmUnid.GRUPO = LCase(lstrGrupo)
                        adtmUnid.UNID_ID = lintUnidades
                        larsUnidades = adnUnid.Select_12(adtmUnid)
                        If larsUnidades.Count > 0 Then
                            For Each lentUnid As dalmera.ENTIDADE.entidadeUCFaturamento In larsUnidades
                                ' The unit's name replaces the consumer name only when the unit
                                ' belongs to the same consumer. The address fields always take the
                                ' values of the last unit returned.
                                If CInt(IIf(IsDBNull((lentUnid.CONS_ID)), 0, (lentUnid.CONS_ID))) = liinConsReg Then
                                    lstrNome = Trim(IIf(IsDBNull((lentUnid.NOME)), "", (lentUnid.NOME)))
                                End If

                                lstrEnd = Trim(IIf(IsDBNull((lentUnid.END)), "", (lentUnid.END)))
                                lstrEndNum = Trim(IIf(IsDBNull((lentUnid.NUMERO)), "", (lentUnid.NUMERO)))
                                lstrEndBairro = Trim(IIf(IsDBNull((lentUnid.BAIRRO)), "", (lentUnid.BAIRRO)))
                                lstrEndCEP = Trim(IIf(IsDBNull((lentUnid.CEP)), "", (lentUnid.CEP)))
                                lstrCidade = Trim(IIf(IsDBNull((lentUnid.CIDADE)), "", (lentUnid.CIDADE))) '-049
                                lstrUF = Trim(IIf(IsDBNull((lentUnid.UF)), "", (lentUnid.UF))) '-049
                            Next
                        Else
                            lstrEnd = ""
                            lstrEndNum = ""
                            lstrEndBairro = ""
                            lstrEndCEP = ""
                            lstrCidade = "" '-049
                            lstrUF = ""
                        End If

                        ' Inclui registro para exportar depois '-051
                        With mshDados

                            .set_TextMatrix(.Rows - 1, 0, lstrZona)
                            .set_TextMatrix(.Rows - 1, 1, lstrLivro)
                            .set_TextMatrix(.Rows - 1, 2, lstrConta)
                            .set_TextMatrix(.Rows - 1, 3, lintUnidades)
                            .set_TextMatrix(.Rows - 1, 4, liinConsReg)
                            .set_TextMatrix(.Rows - 1, 5, lstrNome)
                            .set_TextMatrix(.Rows - 1, 6, lstrEnd)
                            .set_TextMatrix(.Rows - 1, 7, lstrEndNum)
                            .set_TextMatrix(.Rows - 1, 8, lstrEndBairro)
                            .set_TextMatrix(.Rows - 1, 9, lstrEndCEP)
                            .set_TextMatrix(.Rows - 1, 10, lstrCidade)
                            .set_TextMatrix(.Rows - 1, 11, lstrUF)

                            For lintCol = 1 To 12
                                ' A value of exactly 1 marks the month. FillStyle repeat, with Col
                                ' and ColSel on the same column, limits the red to that one cell.
                                If ldblValUnit(lintCol) = 1 Then
                                    .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                                    .Col = 11 + lintCol
                                    .Row = .Rows - 1
                                    .ColSel = 11 + lintCol
                                    .CellBackColor = System.Drawing.Color.Red
                                Else
                                    .Col = 0
                                    .ColSel = .Cols - 1
                                    .Row = .Rows - 1
                                    .CellBackColor = System.Drawing.Color.White
                                End If
                                .set_TextMatrix(.Rows - 1, 11 + lintCol, lstrMotivo(lintCol))
                                ' FillStyle goes back to single after each month, so later
                                ' CellBackColor writes affect only the current cell.
                                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                            Next

                             ' Adds the next blank working row. After three written notes the grid
                             ' has a header, three data rows and one blank row, 5 in total.
                             .Rows = .Rows + 1
                        End With
                    End If

                    ' Called once per note, after the first call that received the total count,
                    ' whether or not the note produced a row.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next
				
				' Removes the trailing blank row: 5 rows become 4. When no row was written, Rows
				' stays 2 so the grid keeps one empty data row.
				If mshDados.Rows > 2 Then mshDados.Rows = mshDados.Rows - 1
				
			End If
			
            With mshDados
				'UPGRADE_WARNING (1010): Property REDRAW has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="E9E157F7-EF0C-4016-87B7-7A788B087DC8"'
				.Redraw = False
				For lintCol = 0 To (.Cols - 1) Step 1
					' Widths are reset to a minimum of 95 per column before being grown from the
					' content.
					.set_ColWidth(lintCol, 95)
				Next
				For llngRow = 0 To (.Rows - 1) Step 1
					For lintCol = 0 To (.Cols - 1) Step 1
						' Allows 95 per character. An 8-character text needs 760, which is more
						' than 95, so the column becomes 95*(8+2)=950. A later 12-character cell
						' needs 1140 and widens it to 1330, while a 9-character cell (855) leaves
						' it unchanged.
						If (95 * Len(.get_TextMatrix(llngRow, lintCol))) > .get_ColWidth(lintCol) Then
							.set_ColWidth(lintCol, 95 * (Len(.get_TextMatrix(llngRow, lintCol)) + 2))
                            If IsDate(.get_TextMatrix(llngRow, lintCol)) Then
                                ' Row 0 is skipped so the MM/YYYY month labels, which also parse
                                ' as dates, are not rewritten. Data dates are reformatted only
                                ' when their cell widened the column.
                                If llngRow > 0 Then '-044
                                    ' Texts longer than 10 characters are taken to carry a time,
                                    ' so the time of day is kept.
                                    .set_TextMatrix(llngRow, lintCol, VB6.Format(.get_TextMatrix(llngRow, lintCol), "DD/MM/YYYY" & IIf(Len(Trim(.get_TextMatrix(llngRow, lintCol))) > 10, " HH:NN:SS", "")))
                                End If
                            End If
						End If
					Next 
				Next 
				'UPGRADE_WARNING (1010): Property REDRAW has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="E9E157F7-EF0C-4016-87B7-7A788B087DC8"'
				.Redraw = True
				
			End With
			
            With mshDados
				'UPGRADE_WARNING (1010): Property REDRAW has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="E9E157F7-EF0C-4016-87B7-7A788B087DC8"'
				.Redraw = True
				
			End With

		Catch excep As System.Exception
			' Turns drawing back on after a failure, since it was switched off before the note
			' loop.
			mshDados.Redraw = True
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
End Class
