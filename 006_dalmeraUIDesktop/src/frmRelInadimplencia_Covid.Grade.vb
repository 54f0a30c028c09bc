' Builds a month-by-class delinquency report in three MSFlexGrids that share one layout:
' mfgFaturado holds billed amounts, mfgAberto holds open amounts, and mfgDados holds
' open-as-percent-of-billed plus a suspended count in column 73. Rows 2 to 10 are class rows, row
' 1 is the subtotal of rows 2 and 3, and row 11 is the grand total. Grid column i pairs with
' lsvMeses item i, and that item's check state decides whether the month is shown and exported.
' AdicionaGrade accumulates raw values and TotalizaGrade derives the totals and percentages from
' them. MontaTabela then copies all three grids into the per-machine table temp_inadimplentes,
' which is cleared when the form closes.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports MSFlexGridLib
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Friend Class frmRelInadimplencia_Covid
	Inherits System.Windows.Forms.Form

	#Region "Declarações do Cabeçalho Micro"

	#End Region

	''' <summary>
	''' Adds one value to the billed grid (aintTipo 0) or the open grid (aintTipo 1). The row comes
	''' from the class code and the column is the one whose header in row 0 equals astrMesAno. When
	''' the month is checked, aintSuspendido is also added to column 73 of mfgDados. Any other
	''' aintTipo leaves both grids unchanged.
	''' </summary>
	Private Sub AdicionaGrade(	ByVal aintTipo As Short,
															ByVal astrMesAno As String,
															ByVal alngCodClas As Integer,
															ByVal adblValor As Double,
															ByVal aintSuspendido As Short)

		Dim lintLinha As Integer
		Dim lintColuna As Integer
		Dim i As Integer
		
		' The row is chosen from the leading digit of the code. For example, 3xxx maps to row 4
		' and 6401 maps to row 8, because its first two digits are 64. A code starting with 9 is
		' split by its last digit: 9012 maps to row 2 and 9013 maps to row 3.
		If CDbl(VB.Left(alngCodClas, 1)) < 4 Then
			lintLinha = 4
        ElseIf CDbl(VB.Left(alngCodClas, 1)) = 4 Then
            lintLinha = 5
        ElseIf CDbl(VB.Left(alngCodClas, 1)) = 5 Then
            lintLinha = 6
        ElseIf CDbl(VB.Left(alngCodClas, 1)) = 6 Then
            If CDbl(VB.Left(alngCodClas, 2)) = 64 Then
                lintLinha = 8
            Else
                lintLinha = 7
            End If
        ElseIf CDbl(VB.Left(alngCodClas, 1)) = 7 Then
            lintLinha = 9
        ElseIf CDbl(VB.Left(alngCodClas, 1)) = 8 Then
            lintLinha = 10
        ElseIf CDbl(VB.Left(alngCodClas, 1)) = 9 Then
            If CDbl(VB.Right(alngCodClas, 1)) = 2 Or CDbl(VB.Right(alngCodClas, 1)) = 4 Or CDbl(VB.Right(alngCodClas, 1)) = 5 Or CDbl(VB.Right(alngCodClas, 1)) = 6 Then
                lintLinha = 2
            Else
                lintLinha = 3
            End If
        End If

        lintcoluna = 0
        If aintTipo = 0 Then
            With mfgFaturado
                ' Setting i to 72 ends the search after the first match. If no header matches,
                ' lintcoluna stays 0.
                For i = 0 To 72
                    If .TextMatrix(0, i) = astrMesAno Then
                        lintcoluna = i
                        i = 72
                    End If
                Next i
                ' The existing cell text is reused only if it is numeric, so an empty cell counts
                ' as 0. The sum is stored back as formatted text, which is why every later read
                ' parses it again.
                .TextMatrix(lintLinha, lintcoluna) = VB6.Format(vb.IIf(IsNumeric(.TextMatrix(lintLinha, lintcoluna)), .TextMatrix(lintLinha, lintcoluna), 0) + adblValor, "#,##0.00")
            End With
        ElseIf aintTipo = 1 Then
            With mfgAberto
                For i = 0 To 72
                    If .TextMatrix(0, i) = astrMesAno Then
                        lintcoluna = i
                        i = 72
                    End If
                Next i
                .TextMatrix(lintLinha, lintcoluna) = VB6.Format(vb.IIf(IsNumeric(.TextMatrix(lintLinha, lintcoluna)), .TextMatrix(lintLinha, lintcoluna), 0) + adblValor, "#,##0.00")
            End With
        End If
        ' The suspended count is only added for a matched month column greater than 0 whose
        ' lsvMeses item is checked.
        If lintcoluna > 0 Then
            With mfgDados
                'Verifica se Mês Marcado
                If lsvMeses.Items(lintcoluna).Checked Then
                    .TextMatrix(lintLinha, 73) = VB6.Format(vb.IIf(IsNumeric(.TextMatrix(lintLinha, 73)), .TextMatrix(lintLinha, 73), 0) + aintSuspendido, "#,##0")
                End If
            End With
        End If
	End Sub

	Private Sub TotalizaGrade()

		Dim lintCol As Integer
		Dim lintLin As Integer
		Dim ldblPercent As Double
		Dim ldblFaturamento As Double
		Dim ldblAberto As Double

        ' In this loop and the next, lintLin walks the columns (0 to 72) and lintCol walks the
        ' rows. Rows 1 and 11 are cleared first so the totals do not add onto a previous run.
        For lintLin = 0 To 72
            mfgFaturado.TextMatrix(01, lintLin) = ""
            mfgFaturado.TextMatrix(11, lintLin) = ""
            mfgAberto.TextMatrix(01, lintLin) = ""
            mfgAberto.TextMatrix(11, lintLin) = ""
        Next lintLin


        For lintLin = 0 To 72
            ' Each class row 2 to 10 is added into row 11, but only rows 2 and 3 go into the row 1
            ' subtotal.
            For lintCol = 2 To 10
                If lintCol <= 3 Then
                    With mfgFaturado
                        .TextMatrix(01, lintLin) = VB6.Format(CDbl(VB.IIf(IsNumeric(.TextMatrix(01, lintLin)), .TextMatrix(01, lintLin), 0)) + CDbl(VB.IIf(IsNumeric(.TextMatrix(lintCol, lintLin)), .TextMatrix(lintCol, lintLin), 0)), "#,##0.00")
                    End With

                    With mfgAberto
                        .TextMatrix(01, lintLin) = VB6.Format(CDbl(VB.IIf(IsNumeric(.TextMatrix(01, lintLin)), .TextMatrix(01, lintLin), 0)) + CDbl(VB.IIf(IsNumeric(.TextMatrix(lintCol, lintLin)), .TextMatrix(lintCol, lintLin), 0)), "#,##0.00")
                    End With
                End If
                With mfgFaturado
                    .TextMatrix(11, lintLin) = VB6.Format(CDbl(VB.IIf(IsNumeric(.TextMatrix(11, lintLin)), .TextMatrix(11, lintLin), 0)) + CDbl(VB.IIf(IsNumeric(.TextMatrix(lintCol, lintLin)), .TextMatrix(lintCol, lintLin), 0)), "#,##0.00")
                End With

                With mfgAberto
                    .TextMatrix(11, lintLin) = VB6.Format(CDbl(VB.IIf(IsNumeric(.TextMatrix(11, lintLin)), .TextMatrix(11, lintLin), 0)) + CDbl(VB.IIf(IsNumeric(.TextMatrix(lintCol, lintLin)), .TextMatrix(lintCol, lintLin), 0)), "#,##0.00")
                End With
            Next lintCol
        Next lintLin

		' Each percentage uses the same column's row 11 billed total as its denominator. For
		' example, an open amount of 250 against a billed total of 10,000 gives 2.50. A zero
		' billed total yields 0 instead of dividing.
		For lintLin = 1 To 72
			With mfgFaturado
                ldblFaturamento = CDbl(VB.IIf(IsNumeric(.TextMatrix(11, lintLin)), .TextMatrix(11, lintLin), 0))
			End With
			For lintCol = 2 To 10
				With mfgAberto
                    ldblAberto = CDbl(VB.IIf(IsNumeric(.TextMatrix(lintCol, lintLin)), .TextMatrix(lintCol, lintLin), 0))
                End With
                If ldblFaturamento <> 0 Then
                    ldblPercent = Arredondar((ldblAberto / ldblFaturamento) * 100, 2)
                Else
                    ldblPercent = 0
                End If
                With mfgDados
                    .TextMatrix(lintCol, lintLin) = VB6.Format(ldblPercent, "#,##0.00")
                End With
            Next lintCol
		Next lintLin

		' The column limit goes up to 73 so the suspended-count column also gets its row 1 and row
		' 11 totals. Only the suspended-count column 73 is written without decimals.
		For lintLin = 1 To 73
			' The totals in mfgDados are sums of percentages that share one denominator, so row 11
			' equals the column's total open amount over its total billed amount, apart from
			' per-cell rounding. Unlike the other two grids, rows 1 and 11 here are not cleared
			' first.
			For lintCol = 2 To 10
				If lintCol <= 3 Then
					With mfgDados
                        .TextMatrix(01, lintLin) = VB6.Format(CDbl(VB.IIf(IsNumeric(.TextMatrix(01, lintLin)), .TextMatrix(01, lintLin), 0)) + CDbl(VB.IIf(IsNumeric(.TextMatrix(lintCol, lintLin)), .TextMatrix(lintCol, lintLin), 0)), VB.IIf(lintLin < 73, "#,##0.00", "#,##0"))
                    End With
                End If
                With mfgDados
                    .TextMatrix(11, lintLin) = VB6.Format(CDbl(VB.IIf(IsNumeric(.TextMatrix(11, lintLin)), .TextMatrix(11, lintLin), 0)) + CDbl(VB.IIf(IsNumeric(.TextMatrix(lintCol, lintLin)), .TextMatrix(lintCol, lintLin), 0)), VB.IIf(lintLin < 73, "#,##0.00", "#,##0"))
                End With
            Next lintCol
		Next lintLin

    End Sub

    ''' <summary>
    ''' Sends every mfgDados data row to temp_inadimplentes in a single multi-row INSERT. Any
    ''' runtime error jumps to SAIR.
    ''' </summary>
    Private Function MontaTabela() As Boolean

        Dim lblnErro As Boolean
        Dim lstrSql As String
        Dim lintCol As Integer
        Dim lintLin As Integer
        Dim lintInt As Short

        On Error GoTo SAIR

        lstrSql = ""
        ' The column list has nomemaquina, classe and suspendido, followed by four blocks of 73
        ' columns each (mes_, per_, fat_ and abe_, numbered 00 to 72). Each VALUES tuple below
        ' must emit its values in exactly this order.
        lstrSql = lstrSql & "INSERT INTO `temp_inadimplentes` (`nomemaquina`, `classe`, `suspendido`, " & vbCrLf
        For lintInt = 0 To 72
            lstrSql = lstrSql & "`mes_" & VB6.Format(lintInt, "00") & "`, "
        Next lintInt
        lstrSql = lstrSql & vbCrLf
        For lintInt = 0 To 72
            lstrSql = lstrSql & "`per_" & VB6.Format(lintInt, "00") & "`, "
        Next lintInt
        lstrSql = lstrSql & vbCrLf
        For lintInt = 0 To 72
            lstrSql = lstrSql & "`fat_" & VB6.Format(lintInt, "00") & "`, "
        Next lintInt
        lstrSql = lstrSql & vbCrLf
        For lintInt = 0 To 72
            lstrSql = lstrSql & "`abe_" & VB6.Format(lintInt, "00") & "`, "
        Next lintInt
        ' This removes the trailing ", " left after abe_72.
        lstrSql = VB.Left(lstrSql, Len(lstrSql) - 2)
        lstrSql = lstrSql & ") VALUES "
        For lintLin = 1 To mfgDados.Rows - 1
            lstrSql = lstrSql & vbCrLf & "('" & My.Computer.Name & "', "
            lstrSql = lstrSql & "'" & mfgDados.TextMatrix(lintLin, 0) & "',"
            ' CStr follows the current culture, so a comma decimal separator is turned into a
            ' period for the SQL literal. For example, 12,5 becomes 12.5.
            lstrSql = lstrSql & " " & Replace(CStr(CDbl(VB.IIf(IsNumeric(mfgDados.TextMatrix(lintLin, 73)), mfgDados.TextMatrix(lintLin, 73), 0))), ",", ".") & ", " & vbCrLf

            For lintCol = 0 To 72
                If lintCol = 0 Then
                    lstrSql = lstrSql & "'" & mfgFaturado.TextMatrix(0, lintCol) & "', "
                Else
                    ' Unchecked months are sent as '00/0000' instead of their header text, so the
                    ' stored row still has all 73 mes_ values.
                    If lsvMeses.Items(lintCol).Checked Then
                        lstrSql = lstrSql & "'" & mfgFaturado.TextMatrix(0, lintCol) & "', "
                    Else
                        lstrSql = lstrSql & "'00/0000', "
                    End If
                End If
            Next lintCol

            lstrSql = lstrSql & vbCrLf
            For lintCol = 0 To 72
                If IsNumeric(mfgDados.TextMatrix(lintLin, lintCol)) Then
                    ' Column 0 of the percentage block is always sent as 0. That column holds the
                    ' class label, not a number.
                    lstrSql = lstrSql & " " & Replace(CStr(VB.IIf(lintCol = 0, 0, CDbl(mfgDados.TextMatrix(lintLin, lintCol)))), ",", ".") & ", "
                Else
                    lstrSql = lstrSql & " " & Replace(CStr(VB.IIf(lintCol = 0, 0, mfgDados.TextMatrix(lintLin, lintCol))), ",", ".") & ", "
                End If
            Next lintCol

            lstrSql = lstrSql & vbCrLf
            For lintCol = 0 To 72
                lstrSql = lstrSql & " " & Replace(CStr(CDbl(VB.IIf(IsNumeric(mfgFaturado.TextMatrix(lintLin, lintCol)), mfgFaturado.TextMatrix(lintLin, lintCol), 0))), ",", ".") & ", "
            Next lintCol

            lstrSql = lstrSql & vbCrLf
            For lintCol = 0 To 72
                lstrSql = lstrSql & " " & Replace(CStr(CDbl(VB.IIf(IsNumeric(mfgAberto.TextMatrix(lintLin, lintCol)), mfgAberto.TextMatrix(lintLin, lintCol), 0))), ",", ".") & ", "
            Next lintCol

            ' This drops the last ", " of the tuple and closes it. The final trailing comma of the
            ' statement is replaced by ";" after the loop.
            lstrSql = VB.Left(lstrSql, Len(lstrSql) - 2) & "),"

        Next lintLin
        lstrSql = VB.Left(lstrSql, Len(lstrSql) - 1) & ";"
        objExecAtualizaBancoDados.QUERY_NAME = lstrSql
        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

SAIR:
        If lblnErro Then
            CriaTabelaAuxiliar()
        Else
            If Err.Number > 0 Then
            End If
        End If
        Return Not lblnErro
    End Function

	''' <summary>
	''' Applies the month selection to the grids. Checked months get a width of 1200 in all three
	''' grids and unchecked months get a width of 0.
	''' </summary>
	Private Sub ConfigTipo()

		Dim i As Short

		With mfgDados
			For i = 1 To 72
				.ColWidth(i) = 1200
                mfgFaturado.ColWidth(i) = 1200
                mfgAberto.ColWidth(i) = 1200
                ' Column i matches list item i. An unchecked month is hidden by setting its
                ' width to 0 in all three grids.
                If Not lsvMeses.Items(i).Checked Then
                    .ColWidth(i) = 0
                    mfgFaturado.ColWidth(i) = 0
                    mfgAberto.ColWidth(i) = 0
                End If
            Next i
			' After the loop i is 73, so this widens only the suspended-count column of mfgDados.
			.ColWidth((i - 1) + 1) = 1200
		End With


		With mfgDados
			' With flexFillRepeat, CellFontBold applies to the whole selection from Row/Col to
			' RowSel/ColSel. ColSel is set again after changing Row because setting Row resets the
			' selection. flexFillSingle is restored at the end so later cell formatting affects
			' one cell only.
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

    End Sub

	''' <summary>
	''' Pass False to lock the buttons, date pickers, frames and month list together, and True to
	''' release them.
	''' </summary>
	Private Sub LigDes(ByVal ablnModo As Boolean)

		cmdFechar.Enabled = ablnModo
		cmdProcessar.Enabled = ablnModo
		cmdImprimir.Enabled = ablnModo
		cmdExporta.Enabled = ablnModo
		cmdArquivo.Enabled = ablnModo
		dtpDiaMesAno.Enabled = ablnModo
		fmeAux(0).Enabled = ablnModo
		fmeAux(1).Enabled = ablnModo
		lsvMeses.Enabled = ablnModo
		dtpDiaMesAnoInicial.Enabled = ablnModo
		dtpMesAnoInicial.Enabled = ablnModo
		dtpMesAno.Enabled = ablnModo

	End Sub

	''' <summary>
	''' Returns True when concorte has a cut date for this invoice and month that is set, is not the
	''' zero date and falls on or before adteBase. No query runs, and the result is False, when
	''' astrMesAno equals the header in cell (0,0) of mfgFaturado. The result set is left in the
	''' shared dtinterno.
	''' </summary>
	Private Function VerificaCorte(	ByVal adblNumNf As Double,
									ByVal astrMesAno As String,
                                    ByVal adteBase As Date) As Boolean

        Dim lblnCorte As Boolean = False
        Dim lstrSql As String

        If mfgFaturado.TextMatrix(0, 0) <> astrMesAno Then
            lstrSql = ""
            lstrSql = lstrSql & "SELECT * "
            lstrSql = lstrSql & "  FROM `concorte` "
            lstrSql = lstrSql & " WHERE `numnf`  = " & adblNumNf & " "
            lstrSql = lstrSql & "   AND `mesano` = '" & Replace(astrMesAno, "'", "''") & "' "
            lstrSql = lstrSql & "   AND `datacorte` IS NOT NULL "
            lstrSql = lstrSql & "   AND `datacorte` <> '0000-00-00' "
            lstrSql = lstrSql & "   AND `datacorte` <= '" & VB6.Format(adteBase, "yyyy-MM-dd") & "' "
            objAtualizaBancoDados.QUERY_NAME = lstrSql
            dtinterno = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            lblnCorte = CBool(dtinterno.Rows.Count > 0)
        End If

        Return lblnCorte

    End Function

	Private Sub frmRelInadimplencia_Covid_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

		'***************************************************************************************************************************
		'*** EXCLUI TODAS AS LINHAS DA TABELA TEMPORÁRIA REFERENTE AO USUÁRIO
		'***************************************************************************************************************************
        objExecAtualizaBancoDados.QUERY_NAME = "DELETE FROM `temp_inadimplentes` WHERE `nomemaquina` = '" & Replace(My.Computer.Name, "'", "''") & "'"
        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
    End Sub

	Private Sub lsvMeses_ItemCheck(	ByVal eventSender As System.Object,
									ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lsvMeses.ItemCheck

		Dim lstrMesAno As System.Windows.Forms.ListViewItem

		lstrMesAno = lsvMeses.Items(eventArgs.Index)
    End Sub

	Private Sub opbCSV_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles opbCSV.CheckedChanged
		' CheckedChanged also fires on the option being cleared, so the file name is rebuilt only
		' for the one becoming selected.
		If eventSender.Checked Then

			NomeArquivoCsv()

		End If
	End Sub

	Private Sub opbInadimplencia_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles opbInadimplencia.CheckedChanged

		Dim i As Short

		If eventSender.Checked Then
			With lsvMeses
				For i = 1 To 72
                    If InStr(1, "24,21,18,12,06,03,01", VB6.Format(i, "00")) > 0 Then
                    Else
                    End If
                Next i

            End With

			' Selecting this report rebuilds the grid and turns on and checks chkLivres and
			' chkConsumoProprio, which the irrecoverable option disables.
			MontaGrade()

			chkLivres.Enabled = True
			chkConsumoProprio.Enabled = True
			chkLivres.CheckState = System.Windows.Forms.CheckState.Checked
			chkConsumoProprio.CheckState = System.Windows.Forms.CheckState.Checked

		End If

	End Sub

	Private Sub opbIrrecuperaveis_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles opbIrrecuperaveis.CheckedChanged
		If eventSender.Checked Then
			With lsvMeses
				For i As Short = 1 To 72
                    ' The month index is padded to two digits and looked up in the list, so
                    ' exactly the 14 listed months are checked. For example, 9 becomes "09" and is
                    ' checked, while 10 is not in the list.
                    If InStr(1, "36,30,24,21,18,15,12,09,06,05,04,03,02,01", VB6.Format(i, "00")) > 0 Then
                        .Items(i).Checked = True
                    Else
                        .Items(i).Checked = False
                    End If
                Next i
            End With

			chkLivres.Enabled = False
			chkConsumoProprio.Enabled = False
			chkLivres.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkConsumoProprio.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub

    Private Sub NomeArquivoCsv()

        ' The file name is the company abbreviation plus the dtpDiaMesAno date as day, month and
        ' four-digit year with no separators.
        istrNmArq = "Dados COVID ANEEL - " & gstrEmpresa_Sigla & " - " & VB6.Format(dtpDiaMesAno.Value, "ddMMyyyy")

        txtArquivo.Text = istrCaminho
        ' This overwrites the path assigned just above, so the text box ends up showing only the
        ' file name with ".CSV". DoEvents lets the box repaint immediately.
        txtArquivo.Text = istrNmArq & ".CSV"

        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub NomeArquivoXML()

        ' The first four characters of the company code are formatted to four digits. The version
        ' text is formatted to two digits, so 3 gives "_S03.XML".
        istrNmArq = "APLTIQ" & VB6.Format(VB.Left(gstrEmpresa_CodRes89, 4), "0000") & "INDICADORES_"

        txtArquivo.Text = istrCaminho
        txtArquivo.Text = istrNmArq & VB6.Format(idteBase, "ddMMyyyy") & "_S" & VB6.Format(txtVersao.Text, "00") & ".XML"

        System.Windows.Forms.Application.DoEvents()


    End Sub

End Class
