' Builds and fills the form's MSFlexGrid grids. The MontaGrid routines reset a grid to a header
' row and a fixed column layout. cmdIns_Click_1 appends a row to the grid of the active tab from
' that tab's input controls, then a SomaGrid routine recomputes that grid's total text box from
' column 3. A grid must be built before rows are added, because the insert writes columns 1 to 9
' by index. Each routine catches any exception itself and shows a message naming the routine
' instead of passing the error on.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports MSFlexGridLib

Partial Friend Class frmConvenios
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes the debts total from column 3 of every data row. Row 0 is the header, so the loop
    ''' starts at 1 and does nothing on an empty grid.
    ''' </summary>
    Private Sub SomaGridDiv()

        Try

            Dim intx As Integer

            ' The running total is kept in the text box itself, so it must start at zero before
            ' the loop reads it back with CDbl.
            txtVlrTotalDiv.Text = 0

            With msfDiv
                If .Rows > 1 Then
                    For intx = 1 To .Rows - 1
                        ' Each step reads the previous formatted total back, adds the cell and
                        ' reformats it with two decimals. Under a comma-decimal culture, rows
                        ' "150,50" and "20" give "150,50" and then "170,50". A non-numeric cell
                        ' throws, which leaves the partial sum shown.
                        txtVlrTotalDiv.Text = VB6.Format(CDbl(txtVlrTotalDiv.Text) + CDbl(.TextMatrix(intx, 3)), "Standard")
                    Next
                End If
            End With

        Catch ex As System.Exception
            ' Err.Description is filled with the caught exception's message inside a Catch block,
            ' so the message box shows the real error text.
            MessageBox.Show("Ocorreu o Erro: " + Err.Description() + " - Rotina: SomaGridDiv", "Aviso de Erro",
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same running-sum scheme as SomaGridDiv, applied to the fees grid and its own total box.
    ''' </summary>
    Private Sub SomaGridTax()

        Try

            Dim intx As Integer

            txtVlrTotalTax.Text = 0

            With msftax
                If .Rows > 1 Then
                    For intx = 1 To .Rows - 1
                        txtVlrTotalTax.Text = VB6.Format(CDbl(txtVlrTotalTax.Text) + CDbl(.TextMatrix(intx, 3)), "Standard")
                    Next
                End If
            End With

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description() + " - Rotina: SomaGridTax", "Aviso de Erro",
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Double-clicking the agreements grid opens the edit action, but only when a data row is
    ''' selected (RowSel 0 is the header) and the grid holds at least one data row.
    ''' </summary>
    Private Sub msfConv_DblClick(sender As Object, e As System.EventArgs) Handles msfConv.DblClick

        Dim UF As Short

        Try

            If msfConv.RowSel > 0 Then
                If msfConv.Rows > 1 Then
                    cmdAlt_Click(cmdAlt, New System.EventArgs)
                End If
            End If

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description() + " - Rotina: msfConv_DblClick", "Aviso de Erro",
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the debts grid to one header row and 18 columns. The column order matches the indexes
    ''' cmdIns_Click_1 writes, so the header and the insert must change together.
    ''' </summary>
    Private Sub MontaGridDiv()

        Try

            With msfDiv
                .Clear()
                .Cols = 18
                .Rows = 1
                ' A width of 0 hides a column. Here that hides column 0, the ID in column 8, and
                ' the change, cancel and removal dates in columns 10 to 12, while their data can
                ' still be read through TextMatrix.
                .ColWidth(0) = 0
                .ColWidth(1) = 1200
                .ColWidth(2) = 3800
                .ColWidth(3) = 1000
                .ColWidth(4) = 1200
                .ColWidth(5) = 1200
                .ColWidth(6) = 900
                ' In MSFlexGrid, alignment 1 is left-centered, for the status and reference
                ' columns.
                .ColAlignment(6) = 1
                .ColAlignment(7) = 1
                .ColWidth(7) = 3930
                .ColWidth(8) = 0
                .ColWidth(9) = 1600
                .ColWidth(10) = 0
                .ColWidth(11) = 0
                .ColWidth(12) = 0
                .ColWidth(13) = 1600
                .ColWidth(14) = 1600
                .ColWidth(15) = 1600
                .ColWidth(16) = 1600
                .ColWidth(17) = 1600

                .TextMatrix(0, 0) = ""
                .TextMatrix(0, 1) = "Código"
                .TextMatrix(0, 2) = "Descrição"
                .TextMatrix(0, 3) = "Valor"
                .TextMatrix(0, 4) = "Data Início"
                .TextMatrix(0, 5) = "Data Término"
                .TextMatrix(0, 6) = "Status"
                .TextMatrix(0, 7) = "Referência"
                .TextMatrix(0, 8) = "ID"
                .TextMatrix(0, 9) = "Data Cadastro"
                .TextMatrix(0, 10) = "Data Alteracao"
                .TextMatrix(0, 11) = "Data Cancelado"
                .TextMatrix(0, 12) = "Data Removido"
                .TextMatrix(0, 13) = "Usuário Cadastro"
                .TextMatrix(0, 14) = "Usuário Alteracão"
                .TextMatrix(0, 15) = "Usuário Cancelado"
                .TextMatrix(0, 16) = "Usuário Removido"
                .TextMatrix(0, 17) = "Motivo"

            End With

            ' Clearing the grid also sets its total box to a formatted zero, so the box and the
            ' empty grid agree.
            txtVlrTotalDiv.Text = VB6.Format(0, "Standard")

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description() + " - Rotina: MontaGridDiv", "Aviso de Erro",
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The value box's text under the comma decimal the grids are summed with: a point typed as the
    ''' decimal mark of a value with no comma ("150.50") is read as the comma ("150,50"); a value with a
    ''' comma ("1.500,50") is kept as it is.
    ''' </summary>
    Private Function TextoValor(ByVal astrValor As String) As String
        ' IIf evaluates both branches, so Replace always runs, but its result is used only when
        ' the text holds no comma.
        Return IIf(InStr(astrValor, ",") = 0, Replace(astrValor, ".", ","), astrValor)
    End Function

    ''' <summary>
    ''' Adds one row to the grid of the selected tab. Tab 0 uses msfConv, tab 1 msfDiv and tab 2
    ''' msftax. The tab index also selects the matching element of the txtValor, cmbCodigos and
    ''' txtReferencia control arrays.
    ''' </summary>
    Private Sub cmdIns_Click_1(sender As System.Object, e As System.EventArgs) Handles cmdIns.Click

        Dim intx As Short
        Dim blnAchei As Boolean
        Dim blnAchar As Boolean

        Try

            ' Nothing can be added until both a consumer and a unit are set. Focus returns to the
            ' zone field and the grids stay unchanged.
            If ilngConsId = 0 Or ilngUnidId = 0 Then
                MsgBox("Você precisa informar uma unidade consumidora!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                txtZona.Focus()
                Exit Sub
            End If

            ' The same index drives the branch choice, the control arrays and the final
            ' LimpaCampos call.
            intx = sstConvDivTaxas.SelectedIndex

            If intx = 0 Then ' CONVENIOS

                With msfConv
                    ' The check and the cell read the text alike (TextoValor), so "150.50" is
                    ' 150,50 in both.
                    If IsNumeric(TextoValor(txtValor(intx).Text)) Then
                        ' On a duplicate code the user decides. blnAchar stays False unless they
                        ' answer Yes, and a code that is not found passes through blnAchei =
                        ' False.
                        blnAchei = VerificaCodigoGrid(cmbCodigos(intx).Text, intx)
                        If blnAchei = True Then
                            blnAchar = (MsgBox("Este convênio já foi solicitado! Deseja incluí-lo mesmo assim?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Mensagem do Sistema") = MsgBoxResult.Yes)
                        End If
                        If blnAchei = False Or blnAchar = True Then
                            .Rows = .Rows + 1
                            ' The combo text carries the code in its first 10 characters and the
                            ' description from character 14 onward, skipping characters 11 to 13.
                            ' With "0000000123" in characters 1 to 10, the code cell gets
                            ' "0000000123".
                            .TextMatrix(.Rows - 1, 1) = Mid(cmbCodigos(intx).Text, 1, 10)
                            .TextMatrix(.Rows - 1, 2) = Mid(cmbCodigos(intx).Text, 14)
                            .TextMatrix(.Rows - 1, 3) = TextoValor(txtValor(intx).Text)
                            .TextMatrix(.Rows - 1, 4) = VB6.Format(dtConvIni.Value, "dd/mm/yyyy")
                            .TextMatrix(.Rows - 1, 5) = VB6.Format(dtConvFim.Value, "dd/mm/yyyy")
                            .TextMatrix(.Rows - 1, 6) = "Novo"
                            .TextMatrix(.Rows - 1, 7) = txtReferencia(intx).Text
                            ' A row created here is marked with status "Novo" and ID "0" in the
                            ' hidden ID column. The registration date comes from gDtBcoDados, not
                            ' the local clock.
                            .TextMatrix(.Rows - 1, 8) = "0"
                            .TextMatrix(.Rows - 1, 9) = VB6.Format(gDtBcoDados, "dd/mm/yyyy")
                            .HighLight = HighLightSettings.flexHighlightAlways
                            ' The agreements total is recomputed by SomaGridConv, the counterpart
                            ' of SomaGridDiv and SomaGridTax for this grid.
                            SomaGridConv()
                        End If
                    Else
                        ' On a non-numeric value, focus goes to the value box and the routine
                        ' exits before LimpaCampos, so the user's input is kept for correction.
                        txtValor(intx).Focus()
                        Exit Sub
                    End If
                End With

            ElseIf intx = 1 Then ' DIVIDAS

                With msfDiv
                    ' Same steps as the agreements branch, but with the debt dates and the debt
                    ' total.
                    If IsNumeric(TextoValor(txtValor(intx).Text)) Then
                        blnAchei = VerificaCodigoGrid(cmbCodigos(intx).Text, intx)
                        If blnAchei = True Then
                            blnAchar = (MsgBox("Este convênio já foi solicitado! Deseja incluí-lo mesmo assim?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Mensagem do Sistema") = MsgBoxResult.Yes)
                        End If
                        If blnAchei = False Or blnAchar = True Then
                            .Rows = .Rows + 1
                            .TextMatrix(.Rows - 1, 1) = Mid(cmbCodigos(intx).Text, 1, 10)
                            .TextMatrix(.Rows - 1, 2) = Mid(cmbCodigos(intx).Text, 14)
                            .TextMatrix(.Rows - 1, 3) = TextoValor(txtValor(intx).Text)
                            .TextMatrix(.Rows - 1, 4) = VB6.Format(dtDivIni.Value, "dd/mm/yyyy")
                            .TextMatrix(.Rows - 1, 5) = VB6.Format(dtDivFim.Value, "dd/mm/yyyy")
                            .TextMatrix(.Rows - 1, 6) = "Novo"
                            .TextMatrix(.Rows - 1, 7) = txtReferencia(intx).Text
                            .TextMatrix(.Rows - 1, 8) = "0"
                            .TextMatrix(.Rows - 1, 9) = VB6.Format(gDtBcoDados, "dd/mm/yyyy")
                            .HighLight = HighLightSettings.flexHighlightAlways
                            SomaGridDiv()
                        End If
                    Else
                        txtValor(intx).Focus()
                        Exit Sub
                    End If
                End With

            ElseIf intx = 2 Then  'TAX

                With msftax
                    ' Same steps again for fees, using the fee dates and SomaGridTax.
                    If IsNumeric(TextoValor(txtValor(intx).Text)) Then
                        blnAchei = VerificaCodigoGrid(cmbCodigos(intx).Text, intx)
                        If blnAchei = True Then
                            blnAchar = (MsgBox("Este convênio já foi solicitado! Deseja incluí-lo mesmo assim?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Mensagem do Sistema") = MsgBoxResult.Yes)
                        End If
                        If blnAchei = False Or blnAchar = True Then
                            .Rows = .Rows + 1
                            .TextMatrix(.Rows - 1, 1) = Mid(cmbCodigos(intx).Text, 1, 10)
                            .TextMatrix(.Rows - 1, 2) = Mid(cmbCodigos(intx).Text, 14)
                            .TextMatrix(.Rows - 1, 3) = TextoValor(txtValor(intx).Text)
                            .TextMatrix(.Rows - 1, 4) = VB6.Format(dtTaxIni.Value, "dd/mm/yyyy")
                            .TextMatrix(.Rows - 1, 5) = VB6.Format(dtTaxFim.Value, "dd/mm/yyyy")
                            .TextMatrix(.Rows - 1, 6) = "Novo"
                            .TextMatrix(.Rows - 1, 7) = txtReferencia(intx).Text
                            .TextMatrix(.Rows - 1, 8) = "0"
                            .TextMatrix(.Rows - 1, 9) = VB6.Format(gDtBcoDados, "dd/mm/yyyy")
                            .HighLight = HighLightSettings.flexHighlightAlways
                            SomaGridTax()
                        End If
                    Else
                        txtValor(intx).Focus()
                        Exit Sub
                    End If
                End With

            End If

            ' The fields are also cleared when the user declines a duplicate, because that path
            ' falls through here without adding a row.
            Call LimpaCampos(intx)

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description() + " - Rotina: cmdIns_Click_1", "Aviso de Erro",
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same 18-column layout as MontaGridDiv, with narrower code, value and date columns. It resets
    ''' the fees total box.
    ''' </summary>
    Private Sub MontaGridTax()

        Try

            With msftax
                .Clear()
                .Cols = 18
                .Rows = 1
                .ColWidth(0) = 0
                .ColWidth(1) = 1100
                .ColWidth(2) = 3800
                .ColWidth(3) = 800
                .ColWidth(4) = 1100
                .ColWidth(5) = 1100
                .ColWidth(6) = 900
                .ColAlignment(6) = 1
                .ColAlignment(7) = 1
                .ColWidth(7) = 3930
                .ColWidth(8) = 0
                .ColWidth(9) = 1600
                .ColWidth(10) = 0
                .ColWidth(11) = 0
                .ColWidth(12) = 0
                .ColWidth(13) = 1600
                .ColWidth(14) = 1600
                .ColWidth(15) = 1600
                .ColWidth(16) = 1600
                .ColWidth(17) = 1600

                .TextMatrix(0, 0) = ""
                .TextMatrix(0, 1) = "Código"
                .TextMatrix(0, 2) = "Descrição"
                .TextMatrix(0, 3) = "Valor"
                .TextMatrix(0, 4) = "Data Início"
                .TextMatrix(0, 5) = "Data Término"
                .TextMatrix(0, 6) = "Status"
                .TextMatrix(0, 7) = "Referência"
                .TextMatrix(0, 8) = "ID"
                .TextMatrix(0, 9) = "Data Cadastro"
                .TextMatrix(0, 10) = "Data Alteracao"
                .TextMatrix(0, 11) = "Data Cancelado"
                .TextMatrix(0, 12) = "Data Removido"
                .TextMatrix(0, 13) = "Usuário Cadastro"
                .TextMatrix(0, 14) = "Usuário Alteracão"
                .TextMatrix(0, 15) = "Usuário Cancelado"
                .TextMatrix(0, 16) = "Usuário Removido"
                .TextMatrix(0, 17) = "Motivo"

            End With

            txtVlrTotalTax.Text = VB6.Format(0, "Standard")

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description() + " - Rotina: MontaGridTax", "Aviso de Erro",
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the installments grid to a header row and 13 columns. It has no total box to reset.
    ''' </summary>
    Private Sub MontaGridParc()

        Try

            With msfParc
                .Clear()
                .Cols = 13
                .Rows = 1

                .ColAlignment(1) = 4
                .ColAlignment(2) = 4
                .ColAlignment(3) = 4
                ' This second assignment to column 3 overrides the one just above it, so the
                ' column ends up left-centered (1), not centered (4).
                .ColAlignment(3) = 1
                ' Alignment 7 right-centers the value column. The other listed columns use 4,
                ' which is centered.
                .ColAlignment(4) = 7
                .ColAlignment(5) = 4
                .ColAlignment(6) = 4
                .ColAlignment(7) = 4

                .ColWidth(0) = 0
                .ColWidth(1) = 1600
                .ColWidth(2) = 1600
                .ColWidth(3) = 1000
                .ColWidth(4) = 1200
                .ColWidth(5) = 1200
                .ColWidth(6) = 1800
                .ColWidth(7) = 1200
                ' Columns 8 to 10 and column 0 are hidden by a width of 0.
                .ColWidth(8) = 0
                .ColWidth(9) = 0
                .ColWidth(10) = 0
                .ColWidth(11) = 1600
                .ColWidth(12) = 1600

                .TextMatrix(0, 0) = ""
                .TextMatrix(0, 1) = "Data Cadastro"
                .TextMatrix(0, 2) = "Data Referência"
                .TextMatrix(0, 3) = "Referência"
                .TextMatrix(0, 4) = "Valor"
                .TextMatrix(0, 5) = "Pagamento"
                .TextMatrix(0, 6) = "Ano/Mês Fatura"
                .TextMatrix(0, 7) = "Nº Parcela"
                .TextMatrix(0, 9) = "Usuário Cadastro"
                .TextMatrix(0, 10) = "Data Alterado"
                .TextMatrix(0, 11) = "Usuário Alterado"
                .TextMatrix(0, 12) = "Motivo"

            End With

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description() + " - Rotina: MontaGridParc", "Aviso de Erro",
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the fines-and-interest grid to a header row and 9 columns. Only column 0 is hidden.
    ''' </summary>
    Private Sub MontaGridMultJur()

        Try

            With msfMultJur
                .Clear()
                .Cols = 9
                .Rows = 1

                .ColAlignment(1) = 4
                .ColAlignment(2) = 4
                .ColAlignment(3) = 4
                ' The fine and interest amount columns (4 and 5) are right-centered, and the
                ' others are centered.
                .ColAlignment(4) = 7
                .ColAlignment(5) = 7
                .ColAlignment(6) = 4
                .ColAlignment(7) = 4
                .ColAlignment(8) = 4

                .ColWidth(0) = 0
                .ColWidth(1) = 1100
                .ColWidth(2) = 1100
                .ColWidth(3) = 1100
                .ColWidth(4) = 1200
                .ColWidth(5) = 1200
                .ColWidth(6) = 1100
                .ColWidth(7) = 1600
                .ColWidth(8) = 1600

                .TextMatrix(0, 0) = ""
                .TextMatrix(0, 1) = "Num. NF"
                .TextMatrix(0, 2) = "Mês/Ano"
                .TextMatrix(0, 3) = "Dias Atraso"
                .TextMatrix(0, 4) = "Valor Multa"
                .TextMatrix(0, 5) = "Valor Juros"
                .TextMatrix(0, 6) = "Cobrado"
                .TextMatrix(0, 7) = "Data Processamento"
                .TextMatrix(0, 8) = "Mes/Ano Fatura"

            End With

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description() + " - Rotina: MontaGridMultJur", "Aviso de Erro",
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
