' Keeps the tariff grids' calculated cells in step with values typed by the user.
' AtualizaValorGrade writes a text box's value into the grid's current cell, fills the two cells
' to its right when that cell is in column 6, and then calls TotalizaValorGrade for the row.
' TotalizaValorGrade sets column 2 from column 4 and column 3 from columns 5 plus 6. When the grid
' is named "mfgGrupoBBX" and row 6 changes, it first recomputes rows 3 to 5 from row 6 before
' totalling them. Any exception is swallowed, which can leave a grid partly updated.
Partial Friend Class frmCadastroNovaTarifas
    Inherits System.Windows.Forms.Form

    Private Sub TotalizaValorGrade(ByRef mfgAux As AxMSFlexGridLib.AxMSFlexGrid, ByVal alngRow As Integer)
        ' Any cell text that is not numeric counts as 0 throughout, so blank cells never stop the
        ' totals.
        Try
            Dim alngCol As Integer
            With mfgAux
                If .Name = "mfgGrupoBBX" Then
                    ' Row 6 of this grid is the base row, and rows 3, 4 and 5 are derived from it
                    ' by their own percentage in column 1.
                    If alngRow = 6 Then
                        alngCol = 4
                        Do While alngCol <= 16
                            ' Each derived cell is the base value less its percentage, rounded to
                            ' 2 places. For example, a base of 100 with "10%" in column 1 gives
                            ' 100 - 100 * 10 / 100 = 90, shown as "90.00".
                            .TextMatrix(alngRow - 1, alngCol) = Format(Arredondar(CDbl(IIf(IsNumeric(.TextMatrix(alngRow, alngCol)), .TextMatrix(alngRow, alngCol), 0)) - CDbl(IIf(IsNumeric(.TextMatrix(alngRow, alngCol)), .TextMatrix(alngRow, alngCol), 0)) * (CDbl(IIf(IsNumeric(Replace(.TextMatrix(alngRow - 1, 1), "%", "")), Replace(.TextMatrix(alngRow - 1, 1), "%", ""), 0)) / 100), 2), "#,##0.00")
                            .TextMatrix(alngRow - 2, alngCol) = Format(Arredondar(CDbl(IIf(IsNumeric(.TextMatrix(alngRow, alngCol)), .TextMatrix(alngRow, alngCol), 0)) - CDbl(IIf(IsNumeric(.TextMatrix(alngRow, alngCol)), .TextMatrix(alngRow, alngCol), 0)) * (CDbl(IIf(IsNumeric(Replace(.TextMatrix(alngRow - 2, 1), "%", "")), Replace(.TextMatrix(alngRow - 2, 1), "%", ""), 0)) / 100), 2), "#,##0.00")
                            .TextMatrix(alngRow - 3, alngCol) = Format(Arredondar(CDbl(IIf(IsNumeric(.TextMatrix(alngRow, alngCol)), .TextMatrix(alngRow, alngCol), 0)) - CDbl(IIf(IsNumeric(.TextMatrix(alngRow, alngCol)), .TextMatrix(alngRow, alngCol), 0)) * (CDbl(IIf(IsNumeric(Replace(.TextMatrix(alngRow - 3, 1), "%", "")), Replace(.TextMatrix(alngRow - 3, 1), "%", ""), 0)) / 100), 2), "#,##0.00")
                            alngCol += 1
                        Loop
                    End If
                End If
                ' Column 2 copies column 4 and column 3 sums columns 5 and 6. For example, 40 and
                ' 15 give "55.00".
                .TextMatrix(alngRow, 2) = Format(CDbl(IIf(IsNumeric(.TextMatrix(alngRow, 4)), .TextMatrix(alngRow, 4), 0)), "#,##0.00")
                .TextMatrix(alngRow, 3) = Format(CDbl(IIf(IsNumeric(.TextMatrix(alngRow, 5)), .TextMatrix(alngRow, 5), 0)) + CDbl(IIf(IsNumeric(.TextMatrix(alngRow, 6)), .TextMatrix(alngRow, 6), 0)), "#,##0.00")
                ' This runs after the derivation loop so that the derived rows are totalled from
                ' their freshly written values.
                If .Name = "mfgGrupoBBX" Then
                    If alngRow = 6 Then
                        .TextMatrix(alngRow - 1, 2) = Format(CDbl(IIf(IsNumeric(.TextMatrix(alngRow - 1, 4)), .TextMatrix(alngRow - 1, 4), 0)), "#,##0.00")
                        .TextMatrix(alngRow - 1, 3) = Format(CDbl(IIf(IsNumeric(.TextMatrix(alngRow - 1, 5)), .TextMatrix(alngRow - 1, 5), 0)) + CDbl(IIf(IsNumeric(.TextMatrix(alngRow - 1, 6)), .TextMatrix(alngRow - 1, 6), 0)), "#,##0.00")
                        .TextMatrix(alngRow - 2, 2) = Format(CDbl(IIf(IsNumeric(.TextMatrix(alngRow - 2, 4)), .TextMatrix(alngRow - 2, 4), 0)), "#,##0.00")
                        .TextMatrix(alngRow - 2, 3) = Format(CDbl(IIf(IsNumeric(.TextMatrix(alngRow - 2, 5)), .TextMatrix(alngRow - 2, 5), 0)) + CDbl(IIf(IsNumeric(.TextMatrix(alngRow - 2, 6)), .TextMatrix(alngRow - 2, 6), 0)), "#,##0.00")
                        .TextMatrix(alngRow - 3, 2) = Format(CDbl(IIf(IsNumeric(.TextMatrix(alngRow - 3, 4)), .TextMatrix(alngRow - 3, 4), 0)), "#,##0.00")
                        .TextMatrix(alngRow - 3, 3) = Format(CDbl(IIf(IsNumeric(.TextMatrix(alngRow - 3, 5)), .TextMatrix(alngRow - 3, 5), 0)) + CDbl(IIf(IsNumeric(.TextMatrix(alngRow - 3, 6)), .TextMatrix(alngRow - 3, 6), 0)), "#,##0.00")
                    End If
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Commits the edit text box into the cell at the grid's current Row and Col, so the caller
    ''' must position the grid before calling.
    ''' </summary>
    Private Sub AtualizaValorGrade(ByRef mfgAux As AxMSFlexGridLib.AxMSFlexGrid, ByRef txtAux As TextBox)
        Try
            With mfgAux
                .TextMatrix(.Row, .Col) = Format(CDbl(IIf(IsNumeric(txtAux.Text), txtAux.Text, 0)), "#,##0.00")
                If .Col = 6 Then
                    ' A positive entry in column 6 sets columns 7 and 8 to fixed offsets above it.
                    ' For example, 100 gives 125.00 and 155.00.
                    If IIf(IsNumeric(txtAux.Text), txtAux.Text, 0) > 0 Then
                        .TextMatrix(.Row, .Col + 1) = Format(CDbl(IIf(IsNumeric(txtAux.Text), txtAux.Text, 0)) + 25, "#,##0.00")
                        .TextMatrix(.Row, .Col + 2) = Format(CDbl(IIf(IsNumeric(txtAux.Text), txtAux.Text, 0)) + 55, "#,##0.00")
                    Else
                        ' A zero, negative or non-numeric entry clears both follow-on cells to
                        ' 0.00.
                        .TextMatrix(.Row, .Col + 1) = Format(CDbl(0), "#,##0.00")
                        .TextMatrix(.Row, .Col + 2) = Format(CDbl(0), "#,##0.00")
                    End If
                End If
                ' Totals are recalculated last, once the cell and its follow-on cells hold their
                ' new values.
                TotalizaValorGrade(mfgAux, .Row)

            End With
        Catch ex As Exception
        End Try
    End Sub
End Class
