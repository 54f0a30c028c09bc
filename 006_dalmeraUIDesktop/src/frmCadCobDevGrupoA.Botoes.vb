' Loads and saves a correction record tied to one invoice. The search handler reads the invoice
' from `nf` by consumer id, invoice number and month text, fills the quantity, value and tariff
' boxes from item codes in its item text, then looks for a saved row in cobranca_devolucao_grupo_a
' and loads its corrected quantities. idblId is the state the two handlers share: the search
' resets it to 0 or to a found row's id, and the save uses it to choose UPDATE or INSERT and keeps
' the new id after an insert. Each button handler catches any exception and shows the same generic
' error box.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Friend Class frmCadCobDevGrupoA
	Inherits System.Windows.Forms.Form

#Region "Internal"
	''' <summary>
	''' Escapes text for a single-quoted SQL literal by doubling backslashes, then single quotes;
	''' for example a'b\c becomes a''b\\c. Neither replacement adds the other's character, so the
	''' order of the two Replace calls does not change the result.
	''' </summary>
	Private Function SqlTexto(ByVal valor As String) As String
		Return Replace(Replace(valor, "\", "\\"), "'", "''")
	End Function

	''' <summary>
	''' Builds one statement in MySQL's SET form for both branches, so the column list after SET
	''' serves the update and the insert alike.
	''' </summary>
	Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Dim lstrSQL As String
        Dim objEntidadeBD As entidadeAtualizaBancoDados = New entidadeAtualizaBancoDados()
        Dim objRepositorioBD As repositorioAtualizaBancoDados = New repositorioAtualizaBancoDados()
        Try
            ' A positive id means the last search found, or the last save inserted, a correction.
            If idblId > 0 Then
                lstrSQL = "UPDATE "
            Else
                lstrSQL = "INSERT INTO "
            End If
            ' The SET list below is shared, so a column added here is written on both update and
            ' insert.
            lstrSQL = lstrSQL & "cobranca_devolucao_grupo_a SET "
            lstrSQL = lstrSQL & "zona = '" & SqlTexto(txtZona.Text) & "', "
            lstrSQL = lstrSQL & "livro = '" & SqlTexto(txtLivro.Text) & "', "
            lstrSQL = lstrSQL & "conta = '" & SqlTexto(txtConta.Text) & "', "
            ' A non-numeric box becomes 0. CDbl parses with the current culture, and the Double is
            ' turned back into text, so under a comma-decimal culture "1.234,5" becomes 1234.5,
            ' then "1234,5", and the Replace gives the SQL literal 1234.5.
            lstrSQL = lstrSQL & "consumo_p = " & Replace(CDbl(IIf(IsNumeric(txtNQtd_Con_P.Text), txtNQtd_Con_P.Text, 0)), ",", ".") & ", "
            lstrSQL = lstrSQL & "tar_con_p = " & Replace(CDbl(IIf(IsNumeric(txtTar_N_Con_P.Text), txtTar_N_Con_P.Text, 0)), ",", ".") & ", "
            lstrSQL = lstrSQL & "tar_ban_p = " & Replace(CDbl(IIf(IsNumeric(txtTar_N_Ban_P.Text), txtTar_N_Ban_P.Text, 0)), ",", ".") & ", "
            lstrSQL = lstrSQL & "consumo_f = " & Replace(CDbl(IIf(IsNumeric(txtNQtd_Con_F.Text), txtNQtd_Con_F.Text, 0)), ",", ".") & ", "
            lstrSQL = lstrSQL & "tar_con_f = " & Replace(CDbl(IIf(IsNumeric(txtTar_N_Con_F.Text), txtTar_N_Con_F.Text, 0)), ",", ".") & ", "
            lstrSQL = lstrSQL & "tar_ban_f = " & Replace(CDbl(IIf(IsNumeric(txtTar_N_Ban_F.Text), txtTar_N_Ban_F.Text, 0)), ",", ".") & ", "
            lstrSQL = lstrSQL & "demanda_p = " & Replace(CDbl(IIf(IsNumeric(txtNQtd_Dem_P.Text), txtNQtd_Dem_P.Text, 0)), ",", ".") & ", "
            lstrSQL = lstrSQL & "tar_dem_p = " & Replace(CDbl(IIf(IsNumeric(txtTar_N_Dem_P.Text), txtTar_N_Dem_P.Text, 0)), ",", ".") & ", "
            lstrSQL = lstrSQL & "demanda_f = " & Replace(CDbl(IIf(IsNumeric(txtNQtd_Dem_F.Text), txtNQtd_Dem_F.Text, 0)), ",", ".") & ", "
            lstrSQL = lstrSQL & "tar_dem_f = " & Replace(CDbl(IIf(IsNumeric(txtTar_N_Dem_F.Text), txtTar_N_Dem_F.Text, 0)), ",", ".") & ", "
            lstrSQL = lstrSQL & "reativo_p = " & Replace(CDbl(IIf(IsNumeric(txtNQtd_Rea_P.Text), txtNQtd_Rea_P.Text, 0)), ",", ".") & ", "
            lstrSQL = lstrSQL & "tar_rea_p = " & Replace(CDbl(IIf(IsNumeric(txtTar_N_Rea_P.Text), txtTar_N_Rea_P.Text, 0)), ",", ".") & ", "
            lstrSQL = lstrSQL & "reativo_f = " & Replace(CDbl(IIf(IsNumeric(txtNQtd_Rea_F.Text), txtNQtd_Rea_F.Text, 0)), ",", ".") & ", "
            lstrSQL = lstrSQL & "tar_rea_f = " & Replace(CDbl(IIf(IsNumeric(txtTar_N_Rea_F.Text), txtTar_N_Rea_F.Text, 0)), ",", ".") & ", "
            ' Val reads leading digits only, so "12a" gives 12 and empty or non-numeric text gives
            ' 0.
            lstrSQL = lstrSQL & "numero_fiscal = " & Val(txtNumNf.Text) & ", "
            ' Turns month text of the form mm/yyyy into the number yyyymm by putting the last four
            ' characters before the first two; the search filters anomes_ref with this same
            ' conversion.
            lstrSQL = lstrSQL & "anomes_ref = " & Val(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) & ", "
            lstrSQL = lstrSQL & "anomes_fat = " & Val(Strings.Right(txtMesAnoFat.Text, 4) & Strings.Left(txtMesAnoFat.Text, 2)) & " "
            If idblId > 0 Then
                ' Without this clause an UPDATE would rewrite every row of the table, so it
                ' depends on idblId being the found row's id.
                lstrSQL = lstrSQL & " WHERE id = " & idblId
            End If
            objEntidadeBD.QUERY_NAME = lstrSQL
            ' Consultar also runs write statements here; its return value is ignored.
            objRepositorioBD.Consultar(objEntidadeBD)
            If idblId <= 0 Then
                ' After an insert, the new row's id is kept, so a further save updates that row.
                idblId = getLastInsertID("cobranca_devolucao_grupo_a")
            End If
            MessageBox.Show("Registro salvo com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
			' Any failure, including a rejected statement, lands here; if the insert failed,
			' idblId stays at 0 or below, so the next save tries another insert.
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Closing goes through lClose, and any error from it is caught and reported like the other
	''' handlers.
	''' </summary>
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try
            lClose()
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
    End Sub

	''' <summary>
	''' Expects txtNumNf, txtMesAno, txtTa, zona, livro, conta and ilngConsId to be set before the
	''' click.
	''' </summary>
	Private Sub cmdLocalizaFatura_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizaFatura.Click
        Dim lstrSQL As String
        Dim objEntidadeBD As entidadeAtualizaBancoDados = New entidadeAtualizaBancoDados()
        Dim objRepositorioBD As repositorioAtualizaBancoDados = New repositorioAtualizaBancoDados()
        Dim objTributo_DT As DataTable
        Dim objPesquisa As DataTable
        Dim lstrNotaFiscal As String
        Dim dtmData As Date
        Dim dtmDataAnterior As Date
        Dim intParcial_Cativo As Short
        Dim intLivre_Cativo As Short

        Try
            ' Reset first, so if no saved correction is found the next save inserts rather than
            ' updating a row from an earlier search.
            idblId = 0
            lstrSQL = "SELECT * FROM `nf` "
            lstrSQL = lstrSQL & " WHERE `cons_id` = " & ilngConsId & " "
            lstrSQL = lstrSQL & "   AND `numnf` = " & Val(txtNumNf.Text) & " "
            lstrSQL = lstrSQL & "   AND `mesano` = '" & SqlTexto(txtMesAno.Text) & "' "
            objEntidadeBD.QUERY_NAME = lstrSQL
            objTributo_DT = objRepositorioBD.Consultar(objEntidadeBD)
            ' With no invoice row found, the boxes keep their earlier contents and only idblId
            ' changes.
            If objTributo_DT.Rows.Count <> 0 Then
                ' Every matched row writes to the same boxes, so with several rows the last one
                ' wins.
                For Each objRow As DataRow In objTributo_DT.Rows
                    lstrNotaFiscal = IIf(IsDBNull(objRow("itensserv")), "", objRow("itensserv"))
                    ' Null reading dates fall back to a fixed placeholder string that is converted
                    ' implicitly to Date.
                    dtmData = IIf(IsDBNull(objRow("dataleit")), "01/01/1900", objRow("dataleit"))
                    dtmDataAnterior = IIf(IsDBNull(objRow("dataleitant")), "01/01/1900", objRow("dataleitant"))
                    intParcial_Cativo = IIf(IsDBNull(objRow("parcialmente_cativo")), 0, objRow("parcialmente_cativo"))
                    intLivre_Cativo = IIf(IsDBNull(objRow("livre_verde")), 0, objRow("livre_verde"))
                    ' Quantities and values are looked up by fixed item codes in the invoice's
                    ' item text and shown with two decimals.
                    txtQtd_Con_P.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "0302010010", ""), "#,##0.00")
                    txtQtd_Con_F.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "0302010011", ""), "#,##0.00")
                    txtQtd_Dem_P.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "0302010021", ""), "#,##0.00")
                    txtQtd_Dem_F.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "0302010023", ""), "#,##0.00")
                    txtQtd_Rea_P.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "0302010013", ""), "#,##0.00")
                    txtQtd_Rea_F.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "0302010014", ""), "#,##0.00")
                    txtVlr_Con_P.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "0302020010", ""), "#,##0.00")
                    txtVlr_Con_F.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "0302020011", ""), "#,##0.00")
                    txtVlr_Ban_P.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "0302120010", ""), "#,##0.00")
                    txtVlr_Ban_F.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "0302120011", ""), "#,##0.00")
                    txtVlr_Dem_P.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "0302020021", ""), "#,##0.00")
                    txtVlr_Dem_F.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "0302020023", ""), "#,##0.00")
                    txtVlr_Rea_P.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "0302020013", ""), "#,##0.00")
                    txtVlr_Rea_F.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "0302020014", ""), "#,##0.00")
                    ' Tariff codes are built as "01", then txtTa's text, then a suffix, so the
                    ' result depends on txtTa. The formatted text is read back with CDbl, and a
                    ' zero result makes the code below try a second suffix.
                    txtTar_Con_P.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "01" & txtTa.Text & "011101", ""), "#,#####0.00000")
                    If CDbl(txtTar_Con_P.Text) = 0 Then
                        txtTar_Con_P.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "01" & txtTa.Text & "011105", ""), "#,#####0.00000")
                    End If
                    txtTar_Con_F.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "01" & txtTa.Text & "011102", ""), "#,#####0.00000")
                    If CDbl(txtTar_Con_F.Text) = 0 Then
                        txtTar_Con_F.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "01" & txtTa.Text & "011106", ""), "#,#####0.00000")
                    End If
                    txtTar_Ban_P.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "01" & txtTa.Text & "011111", ""), "#,#####0.00000")
                    If CDbl(txtTar_Ban_P.Text) = 0 Then
                        txtTar_Ban_P.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "01" & txtTa.Text & "011115", ""), "#,#####0.00000")
                    End If
                    txtTar_Ban_F.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "01" & txtTa.Text & "011112", ""), "#,#####0.00000")
                    If CDbl(txtTar_Ban_F.Text) = 0 Then
                        txtTar_Ban_F.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "01" & txtTa.Text & "011116", ""), "#,#####0.00000")
                    End If
                    txtTar_Dem_P.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "01" & txtTa.Text & "012101", ""), "#,#####0.00000")
                    txtTar_Dem_F.Text = VB6.Format(BuscaValorItem(lstrNotaFiscal, "01" & txtTa.Text & "012102", ""), "#,#####0.00000")
                    ' Spaces are removed from the item reference, the last eight characters are
                    ' kept, then the last of those is dropped; a compacted reference ending in
                    ' 12345678 yields 1234567.
                    txtTar_Rea_P.Text = VB6.Format(Strings.Left(Strings.Right(Replace(BuscaRefItem(lstrNotaFiscal, "0302020013"), " ", ""), 8), 7), "#,#####0.00000")
                    txtTar_Rea_F.Text = VB6.Format(Strings.Left(Strings.Right(Replace(BuscaRefItem(lstrNotaFiscal, "0302020014"), " ", ""), 8), 7), "#,#####0.00000")
                    ' Called after the tariff boxes are filled, with the current and previous
                    ' reading dates.
                    TarifaHorosazonal(dtmData, dtmDataAnterior, False)
                    ' The saved correction is matched on zona, livro, conta, invoice number and
                    ' reference month, not on the invoice's consumer id.
                    lstrSQL = "SELECT * FROM cobranca_devolucao_grupo_a WHERE "
                    lstrSQL = lstrSQL & "zona = '" & SqlTexto(txtZona.Text) & "' AND "
                    lstrSQL = lstrSQL & "livro = '" & SqlTexto(txtLivro.Text) & "' AND "
                    lstrSQL = lstrSQL & "conta = '" & SqlTexto(txtConta.Text) & "' AND "
                    lstrSQL = lstrSQL & "numero_fiscal = " & Val(txtNumNf.Text) & " AND "
                    lstrSQL = lstrSQL & "anomes_ref = " & Val(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2)) & " "
                    objEntidadeBD.QUERY_NAME = lstrSQL
                    objPesquisa = objRepositorioBD.Consultar(objEntidadeBD)
                    If objPesquisa.Rows.Count <> 0 Then
                        For Each objRow2 As DataRow In objPesquisa.Rows
                            ' A null id gives 0, which makes the next save insert; with several
                            ' matching rows, the last row's id is kept.
                            idblId = IIf(IsDBNull(objRow2("id")), 0, objRow2("id"))
                            txtNQtd_Con_P.Text = VB6.Format(IIf(IsDBNull(objRow2("consumo_p")), 0, objRow2("consumo_p")), "#,##0.00")
                            txtNQtd_Con_F.Text = VB6.Format(IIf(IsDBNull(objRow2("consumo_f")), 0, objRow2("consumo_f")), "#,##0.00")
                            txtNQtd_Dem_P.Text = VB6.Format(IIf(IsDBNull(objRow2("demanda_p")), 0, objRow2("demanda_p")), "#,##0.00")
                            txtNQtd_Dem_F.Text = VB6.Format(IIf(IsDBNull(objRow2("demanda_f")), 0, objRow2("demanda_f")), "#,##0.00")
                            txtNQtd_Rea_P.Text = VB6.Format(IIf(IsDBNull(objRow2("reativo_p")), 0, objRow2("reativo_p")), "#,##0.00")
                            txtNQtd_Rea_F.Text = VB6.Format(IIf(IsDBNull(objRow2("reativo_f")), 0, objRow2("reativo_f")), "#,##0.00")
                            ' Stored as yyyymm and shown as mm/yyyy; a null value gives "0", which
                            ' becomes "0/0".
                            txtMesAnoFat.Text = IIf(IsDBNull(objRow2("anomes_fat")), 0, objRow2("anomes_fat"))
                            txtMesAnoFat.Text = Strings.Right(txtMesAnoFat.Text, 2) & "/" & Strings.Left(txtMesAnoFat.Text, 4)
                            ' Runs after each matched row's corrected quantities are loaded, so it
                            ' sees both the invoice values and the saved corrections.
                            CalcVlr_Dif()
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
    End Sub
#End Region
End Class
