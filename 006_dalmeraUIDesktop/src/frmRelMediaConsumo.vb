' Builds a per-class consumption report in the mfgDados grid from `nf` rows. The user picks a
' month range and an optional livro, and cmdProcessar runs GeraPorClasse. GeraPorClasse resets the
' grid through MontaGrade and sums item values over the range into the MT, BT and total columns.
' It divides those sums by the month count in txtQtdeMeses, then counts the final month's rows
' into the Qtde columns. The date pickers' handlers keep the range ordered and txtQtdeMeses equal
' to the inclusive month span. Both queries pass their SQL text through
' objExecAtualizaBancoDados.QUERY_NAME to repositorioExecAtualizaBancoDados.Consultar, which
' returns a DataTable.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Data.OleDb
Imports dalmera.BLL.Repositorio
Friend Class frmRelMediaConsumo
	Inherits System.Windows.Forms.Form

    Dim objAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
    ''' <summary>
    ''' Reused by both queries in GeraPorClasse: QUERY_NAME is overwritten with the SQL text before
    ''' each Consultar call.
    ''' </summary>
    Dim objExecAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
    ''' <summary>
    ''' dt holds the range query's rows and dt1 the final month's rows, each replaced on every run.
    ''' </summary>
    Private dt, dt1, dt2 As DataTable
	

	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' The controls are disabled so the range and month count can't change mid-run. DoEvents lets
	''' the disabled state paint before the long loop. They are re-enabled only when GeraPorClasse
	''' returns normally, which it does even after its own error handler runs.
	''' </summary>
	Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
		Try
			
			cmdProcessar.Enabled = False
			cmdFechar.Enabled = False
            dtpInicial.Enabled = False
            dtpFinal.Enabled = False
            txtQtdeMeses.Enabled = False
			mfgDados.Enabled = False
			
			System.Windows.Forms.Application.DoEvents()
			
			GeraPorClasse()
			
			cmdProcessar.Enabled = True
			cmdFechar.Enabled = True
            dtpInicial.Enabled = True
            dtpFinal.Enabled = True
            txtQtdeMeses.Enabled = True
			mfgDados.Enabled = True
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Resets the grid to a 7x7 layout: header row, five class rows (1 Residencial to 5 Outras) and
	''' total row 6. GeraPorClasse relies on these fixed row indices and on every cell starting as a
	''' numeric "0" or "0,00000".
	''' </summary>
	Private Sub MontaGrade()

        Try
            With Me.mfgDados

                .Clear()
                .Redraw = False
                .Rows = 7

                .Width = VB6.TwipsToPixelsX(8850)
                .TextMatrix(0, 0) = "Classe"
                .TextMatrix(0, 1) = "Média KWh MT"
                .TextMatrix(0, 2) = "Qtde MT"
                .TextMatrix(0, 3) = "Média KWh BT"
                .TextMatrix(0, 4) = "Qtde BT"
                .TextMatrix(0, 5) = "Média KWh Total"
                .TextMatrix(0, 6) = "Qtde Total"

                .ColWidth(0) = 1000
                .ColWidth(1) = 1600
                .ColWidth(2) = 1000
                .ColWidth(3) = 1600
                .ColWidth(4) = 1000
                .ColWidth(5) = 1600
                .ColWidth(6) = 1000

                .TextMatrix(1, 0) = "Residencial"
                .TextMatrix(2, 0) = "Industrial"
                .TextMatrix(3, 0) = "Comercial"
                .TextMatrix(4, 0) = "Rural"
                .TextMatrix(5, 0) = "Outras"
                .TextMatrix(6, 0) = "Total"

                .TextMatrix(1, 1) = "0,00000"
                .TextMatrix(2, 1) = "0,00000"
                .TextMatrix(3, 1) = "0,00000"
                .TextMatrix(4, 1) = "0,00000"
                .TextMatrix(5, 1) = "0,00000"
                .TextMatrix(6, 1) = "0,00000"
                .TextMatrix(1, 3) = "0,00000"
                .TextMatrix(2, 3) = "0,00000"
                .TextMatrix(3, 3) = "0,00000"
                .TextMatrix(4, 3) = "0,00000"
                .TextMatrix(5, 3) = "0,00000"
                .TextMatrix(6, 3) = "0,00000"
                .TextMatrix(1, 5) = "0,00000"
                .TextMatrix(2, 5) = "0,00000"
                .TextMatrix(3, 5) = "0,00000"
                .TextMatrix(4, 5) = "0,00000"
                .TextMatrix(5, 5) = "0,00000"
                .TextMatrix(6, 5) = "0,00000"
                .TextMatrix(1, 2) = "0"
                .TextMatrix(2, 2) = "0"
                .TextMatrix(3, 2) = "0"
                .TextMatrix(4, 2) = "0"
                .TextMatrix(5, 2) = "0"
                .TextMatrix(6, 2) = "0"
                .TextMatrix(1, 4) = "0"
                .TextMatrix(2, 4) = "0"
                .TextMatrix(3, 4) = "0"
                .TextMatrix(4, 4) = "0"
                .TextMatrix(5, 4) = "0"
                .TextMatrix(6, 4) = "0"
                .TextMatrix(1, 6) = "0"
                .TextMatrix(2, 6) = "0"
                .TextMatrix(3, 6) = "0"
                .TextMatrix(4, 6) = "0"
                .TextMatrix(5, 6) = "0"
                .TextMatrix(6, 6) = "0"

                ' With flexFillRepeat, the following format calls apply to the whole selected
                ' block. The blocks are the total row (all columns) and the total columns 5 and 6
                ' (rows 1 to 5). FillStyle is then set back so later cell edits touch single
                ' cells.
                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                .Col = 0
                .Row = .Rows - 1
                .ColSel = .Cols - 1
                .CellFontBold = True
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                .Col = 5
                .Row = 1
                .RowSel = .Rows - 2
                .CellFontBold = True
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                .Col = 6
                .Row = 1
                .RowSel = .Rows - 2
                .CellFontBold = True
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                .Row = 1
                .Col = 1
                .Redraw = True

            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

	End Sub

    ''' <summary>
    ''' Runs in two passes over `nf`, skipping rows whose flgst is 'C'. Pass one fills the average
    ''' columns 1, 3 and 5, and pass two fills the count columns 2, 4 and 6 for the final month
    ''' only. Any runtime error, such as a non-numeric txtQtdeMeses or a codclas whose first
    ''' character is not a digit, jumps to EraErro.
    ''' </summary>
    Private Sub GeraPorClasse()
        On Error GoTo EraErro
        '-------------------------------------------------------------
        Dim strClasse, strGrupo, strItensServ, strSQL As String
        Dim i As Integer
        Dim QtdeG, VlrA, VlrB, VlrG, VlrI As Double
        Dim j As Short

        ' Month divisor for the averages. It must be read before the variable is reused as a
        ' column index in the second pass.
        i = CInt(txtQtdeMeses.Text)

        Call MontaGrade()

        '------------------
        strSQL = ""
        strSQL = strSQL & " SELECT "
        strSQL = strSQL & "        `codclas`, "
        strSQL = strSQL & "        `zona`, "
        strSQL = strSQL & "        `livro`, "
        strSQL = strSQL & "        `conta`, "
        strSQL = strSQL & "        `numnf`, "
        strSQL = strSQL & "        `flgst`, "
        strSQL = strSQL & "        `mesano_ref`, "
        strSQL = strSQL & "        `grupo`, "
        strSQL = strSQL & "        `itensserv` "
        strSQL = strSQL & "  FROM `nf` "
        strSQL = strSQL & " WHERE `flgst` <> 'C' "
        ' mesano_ref is compared as a yyyymm integer. For example, Mar 2024 to Jun 2024 gives
        ' BETWEEN 202403 AND 202406.
        strSQL = strSQL & "    AND `mesano_ref` BETWEEN " & CInt(VB6.Format(dtpInicial.Value, "yyyymm")) & " AND " & CInt(VB6.Format(dtpFinal.Value, "yyyymm")) & " "
        If (txtLivro.Text <> "") Then
            ' The whole text of txtLivro becomes a single quoted literal. For example, "01,02"
            ' yields IN('01,02'), not two values.
            strSQL = strSQL & "    AND livro IN('" & TextoSql(txtLivro.Text) & "') "
        End If

        lblInfo.Text = " Segregando e totalizando..."
        lblInfo.Refresh()

        objExecAtualizaBancoDados.QUERY_NAME = strSQL

        dt = repositorioExecAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)

        mfgDados.Redraw = False

        If (dt.Rows.Count > 0) Then

            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " Segregando e totalizando")

            For Each Registro As DataRow In dt.Rows



                ' A null grupo counts as group B.
                strGrupo = UCase(Trim(VB.IIf(IsDBNull(Registro("grupo")), "B", Registro("grupo"))))
                ' A null codclas defaults to "6000", whose first digit 6 lands in the Outras row.
                strClasse = Trim(VB.IIf(IsDBNull(Registro("codclas")), "6000", Registro("codclas")))

                ' The row is chosen by the first character of codclas: 9 gives row 1, 0 to 3 give
                ' row 2, 4 gives row 3, 5 gives row 4, and 6 to 8 give row 5. For example, "4120"
                ' goes to Comercial.
                If CShort(VB.Left(strClasse, 1)) = 9 Then
                    strClasse = "Residencial"
                    j = 1
                Else
                    If CShort(VB.Left(strClasse, 1)) < 4 Then
                        strClasse = "Industrial"
                        j = 2
                    Else
                        If CShort(VB.Left(strClasse, 1)) = 4 Then
                            strClasse = "Comercial"
                            j = 3
                        Else
                            If CShort(VB.Left(strClasse, 1)) = 5 Then
                                strClasse = "Rural"
                                j = 4
                            Else
                                strClasse = "Outras"
                                j = 5
                            End If
                        End If
                    End If
                End If
                '-----------------------------------------------

                strItensServ = Trim(VB.IIf(IsDBNull(Registro("itensserv")), "", Registro("itensserv")))

                ' Group B adds one item value into column 3 (the BT average). Group A adds three
                ' item values into column 1 (the MT average). Rows in any other group add nothing.
                If strGrupo = "B" Then
                    VlrB = BuscaVlrItem(strItensServ, "030201009")
                    VlrA = 0
                    VlrI = 0
                    VlrG = 0
                    ' QtdeG is the target grid column, not a quantity.
                    QtdeG = 3
                Else
                    If strGrupo = "A" Then
                        VlrB = 0
                        VlrA = BuscaVlrItem(strItensServ, "0302010009")
                        VlrI = BuscaVlrItem(strItensServ, "0302010010")
                        VlrG = BuscaVlrItem(strItensServ, "0302010011")
                        QtdeG = 1
                    End If
                End If

                If strGrupo = "A" Or strGrupo = "B" Then
                    With mfgDados
                        ' Each value is added to the class row and total row 6, in both the
                        ' group's column and column 5. Row 6 and column 5 therefore always equal
                        ' the sums of their parts before averaging.
                        .TextMatrix(j, QtdeG) = CDbl(VB.IIf(IsNumeric(.TextMatrix(j, QtdeG)), .TextMatrix(j, QtdeG), 0)) + VlrA + VlrB + VlrI + VlrG
                        .TextMatrix(j, 5) = CDbl(VB.IIf(IsNumeric(.TextMatrix(j, 5)), .TextMatrix(j, 5), 0)) + VlrA + VlrB + VlrI + VlrG
                        .TextMatrix(6, QtdeG) = CDbl(VB.IIf(IsNumeric(.TextMatrix(6, QtdeG)), .TextMatrix(6, QtdeG), 0)) + VlrA + VlrB + VlrI + VlrG
                        .TextMatrix(6, 5) = CDbl(VB.IIf(IsNumeric(.TextMatrix(6, 5)), .TextMatrix(6, 5), 0)) + VlrA + VlrB + VlrI + VlrG
                    End With
                End If

                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Segregando e totalizando")
            Next

            With mfgDados
                ' Runs only when the range query returned rows, so an empty result leaves the
                ' "0,00000" placeholders. Example: a column total of 1200 with i = 12 becomes 100
                ' shown with 5 decimals.
                For j = 1 To 6
                    .TextMatrix(j, 1) = FormatNumber(CDbl(VB.IIf(IsNumeric(.TextMatrix(j, 1)), .TextMatrix(j, 1), 0)) / i, 5)
                    .TextMatrix(j, 3) = FormatNumber(CDbl(VB.IIf(IsNumeric(.TextMatrix(j, 3)), .TextMatrix(j, 3), 0)) / i, 5)
                    .TextMatrix(j, 5) = FormatNumber(CDbl(VB.IIf(IsNumeric(.TextMatrix(j, 5)), .TextMatrix(j, 5), 0)) / i, 5)
                Next
            End With

        End If

        mfgDados.Redraw = True

        lblInfo.Text = " Pronto!"
        lblInfo.Refresh()

        System.Windows.Forms.Application.DoEvents()

        '------------------
        strSQL = ""
        strSQL = strSQL & " SELECT "
        strSQL = strSQL & "        `codclas`, "
        strSQL = strSQL & "        `zona`, "
        strSQL = strSQL & "        `livro`, "
        strSQL = strSQL & "        `conta`, "
        strSQL = strSQL & "        `numnf`, "
        strSQL = strSQL & "        `mesano_ref`, "
        strSQL = strSQL & "        `grupo`, "
        strSQL = strSQL & "        `flgst` "
        strSQL = strSQL & "  FROM `nf` "
        strSQL = strSQL & " WHERE `flgst` <> 'C' "
        ' The count pass uses only the final picker's month, e.g. 202412, regardless of the start
        ' date.
        strSQL = strSQL & "    AND `mesano_ref` = " & CInt(VB6.Format(dtpFinal.Value, "yyyymm")) & " "
        If (txtLivro.Text <> "") Then
            strSQL = strSQL & "    AND livro IN('" & TextoSql(txtLivro.Text) & "') "
        End If

        lblInfo.Text = " Quantificando o último mês..."
        lblInfo.Refresh()

        objExecAtualizaBancoDados.QUERY_NAME = strSQL

        dt1 = repositorioExecAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)

        mfgDados.Redraw = False

        If (dt1.Rows.Count > 0) Then

            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt1.Rows.Count, " Quantificando o último mês")

            For Each Registro As DataRow In dt1.Rows

                strGrupo = UCase(Trim(VB.IIf(IsDBNull(Registro("grupo")), "B", Registro("grupo"))))
                strClasse = Trim(VB.IIf(IsDBNull(Registro("codclas")), "6000", Registro("codclas")))

                If CShort(VB.Left(strClasse, 1)) = 9 Then
                    strClasse = "Residencial"
                    j = 1
                Else
                    If CShort(VB.Left(strClasse, 1)) < 4 Then
                        strClasse = "Industrial"
                        j = 2
                    Else
                        If CShort(VB.Left(strClasse, 1)) = 4 Then
                            strClasse = "Comercial"
                            j = 3
                        Else
                            If CShort(VB.Left(strClasse, 1)) = 5 Then
                                strClasse = "Rural"
                                j = 4
                            Else
                                strClasse = "Outras"
                                j = 5
                            End If
                        End If
                    End If
                End If
                '-----------------------------------------------

                If strGrupo = "B" Then
                    ' i now holds the count column: 4 (Qtde BT) for group B, 2 (Qtde MT) for group
                    ' A. The averages above are already computed, so this reuse cannot affect
                    ' them.
                    i = 4
                Else
                    If strGrupo = "A" Then
                        i = 2
                    End If
                End If

                If strGrupo = "A" Or strGrupo = "B" Then
                    With mfgDados
                        ' Each row adds 1 to its class and group column, to the class's column 6,
                        ' and to row 6 of both columns. The counts are written back with no
                        ' decimals.
                        .TextMatrix(j, i) = VB.FormatNumber(CDbl(VB.IIf(IsNumeric(.TextMatrix(j, i)), .TextMatrix(j, i), 0)) + 1, 0)
                        .TextMatrix(j, 6) = VB.FormatNumber(CDbl(VB.IIf(IsNumeric(.TextMatrix(j, 6)), .TextMatrix(j, 6), 0)) + 1, 0)
                        .TextMatrix(6, i) = VB.FormatNumber(CDbl(VB.IIf(IsNumeric(.TextMatrix(6, i)), .TextMatrix(6, i), 0)) + 1, 0)
                        .TextMatrix(6, 6) = VB.FormatNumber(CDbl(VB.IIf(IsNumeric(.TextMatrix(6, 6)), .TextMatrix(6, 6), 0)) + 1, 0)
                    End With
                End If


                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Quantificando o último mês")
            Next

        End If

        lblInfo.Text = " Pronto!"
        lblInfo.Refresh()

        mfgDados.Redraw = True

        Exit Sub
' Turns redraw back on so the grid is not left frozen after a failure part-way through either
' pass.
EraErro:
        mfgDados.Redraw = True
        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so the value stays inside one quoted SQL literal. For
    ''' example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Function TextoSql(ByVal valor As String) As String
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

	
	''' <summary>
	''' Initializes the grid and sets the range to the current calendar year. With that range,
	''' txtQtdeMeses is 12.
	''' </summary>
	Private Sub frmRelMediaConsumo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			

            Call MontaGrade()

            dtpInicial.Value = Date.Now
            ' The date literals are built in day/month/year order, so "31/12/" parses only under a
            ' culture that reads dates that way.
            dtpInicial.Value = CDate("01/01/" & Year(dtpInicial.Value))
            dtpFinal.Value = CDate("31/12/" & Year(dtpInicial.Value))
            ' Both dates are in the same year, so the year term of the general formula is
            ' unnecessary here. Setting the pickers above has already triggered their ValueChanged
            ' handlers.
            txtQtdeMeses.Text = Month(dtpFinal.Value) - Month(dtpInicial.Value) + 1

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	
    ''' <summary>
    ''' Keeps the final date at or after the initial one by moving the final date up. Setting
    ''' dtpFinal re-enters this handler through dtpFinal_ValueChanged once, and the condition is
    ''' then false.
    ''' </summary>
    Private Sub dtpInicial_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpInicial.ValueChanged
		Try
			
            If dtpInicial.Value > dtpFinal.Value Then
                dtpFinal.Value = dtpInicial.Value
            End If

            ' Inclusive month span across years. For example, Nov 2023 to Feb 2024 gives 1*12 + 2
            ' - 11 + 1 = 4.
            txtQtdeMeses.Text = (Year(dtpFinal.Value) - Year(dtpInicial.Value)) * 12 + Month(dtpFinal.Value) - Month(dtpInicial.Value) + 1

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
    Private Sub dtpFinal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFinal.ValueChanged
        ' Delegates so a change to either picker applies the same ordering rule and month recount.
        ' A final date moved before the initial one is pushed back up to it.
        Call dtpInicial_ValueChanged(dtpInicial, New System.EventArgs())
    End Sub

End Class
