' Maintains the tariff composition for one reference date: the user picks or types a date in
' cmbData, loads its values into a grid with one data row through cmdLocalizar, edits cells
' through a TextBox laid over the current cell, and saves or deletes by date through the
' repository classes. PrepararFlexGrid rebuilds the grid and clears vPrepararFlexGrid while it
' does, so the cell-editing handlers act only on a fully built grid. AtualizaValorGrade writes
' each edited value back and recomputes two columns: Energia Real as Energia minus Perdas, and
' Total as the sum of every column except Energia. Saving wraps a delete of the date's records and
' a fresh insert in one transaction. SetaParametros disables the calling form until this one
' closes.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmCadastroComposicaoTarifa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' False while PrepararFlexGrid clears and rebuilds the grid and True afterwards; the
    ''' EnterCell, KeyPressEvent and txtPercentual_Enter handlers check it, so they do nothing
    ''' before the first build or against a half-built grid.
    ''' </summary>
    Private vPrepararFlexGrid As Boolean

    ' Para Excluir

    Private vResp As Short

    Private Sub frmCadComposicaoTarifa_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Resets the inputs and builds the empty grid before the combo is filled with dates, so
        ' the form opens with no date selected and no values shown.
        Try
            ' Preencher combo
            cmbData.SelectedIndex = -1

            txtDescricao.Text = String.Empty

            PrepararFlexGrid()

            PreencheCombobox()

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub cmbData_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbData.KeyPress
        ' Works on the character code so the filter below can set it to zero; a zero code is
        ' written back and marked Handled, which discards the key.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try

            ' Enter is passed to TabEnter with the event args; other keys are limited to backspace
            ' (8), digits (48 to 57) and '/' (47), so digits and slashes can be typed but letters
            ' are dropped.
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            Else

                If KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                    If KeyAscii <> 47 Then
                        KeyAscii = 0
                    End If
                End If

            End If

            eventArgs.KeyChar = Chr(KeyAscii)

            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cmbData_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbData.Leave
        Try

            With Me.cmbData
                ' The text is run through FData before validation; whatever FData returns must
                ' pass IsDate or the field is cleared with a message.
                .Text = FData(.Text)

                If Len(.Text) > 0 Then
                    If Not IsDate(.Text) Then
                        MessageBox.Show("O valor informado não é uma data válida!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        .Text = String.Empty
                    End If
                Else
                    ' An empty entry moves any selection past the first item back to index 0.
                    If .SelectedIndex > 0 Then
                        .SelectedIndex = 0
                    End If
                End If

            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub mfgDados_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgDados.ClickEvent
        Try

            ' A click runs the same overlay placement as entering a cell, so the editor appears on
            ' every click and not only when the current cell changes.
            mfgDados_EnterCell(mfgDados, New System.EventArgs())

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub mfgDados_EnterCell(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgDados.EnterCell
        Try

            If vPrepararFlexGrid Then

                With mfgDados

                    ' CellLeft and CellTop are twips relative to the grid, while the grid's Left
                    ' and Top are form pixels; the grid origin is converted to twips, the cell
                    ' offset is added, and the sum is converted back to pixels, so the TextBox
                    ' covers exactly the current cell.
                    txtPercentual.SetBounds(CInt(VB6.TwipsToPixelsX(.CellLeft + VB6.PixelsToTwipsX(.Left))), CInt(VB6.TwipsToPixelsY(.CellTop + VB6.PixelsToTwipsY(.Top))), CInt(VB6.TwipsToPixelsX(.CellWidth)), CInt(VB6.TwipsToPixelsY(.CellHeight)))
                    txtPercentual.Visible = True
                    ' The editor starts with the cell's formatted text, group separators included;
                    ' AtualizaValorGrade reads it back when editing ends.
                    txtPercentual.Text = .TextMatrix(.Row, .Col)
                    txtPercentual.Focus()

                End With
            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub mfgDados_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSFlexGridLib.DMSFlexGridEvents_KeyPressEvent) Handles mfgDados.KeyPressEvent
        Try
            If vPrepararFlexGrid Then
                ' Enter is swallowed on the grid itself; moving between cells with Enter is
                ' handled in txtPercentual_KeyPress.
                If eventArgs.keyAscii = 13 Then
                    eventArgs.keyAscii = 0
                End If
            End If
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub txtPercentual_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPercentual.Enter

        Try

            If vPrepararFlexGrid Then
                With txtPercentual
                    ' Selecting the whole text means the first key typed replaces the old value
                    ' instead of appending to it.
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                End With
            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub txtPercentual_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPercentual.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            If KeyAscii = 13 Then
                ' Enter commits the value into the current cell, then returns focus to the grid
                ' and moves right. From the last column it wraps to the first editable column
                ' (FixedCols, 2) on the next row, and from the last row it goes back to the first
                ' data row. With the two-row grid, Enter in column 8 lands on row 1, column 2.
                AtualizaValorGrade(mfgDados, txtPercentual)
                With mfgDados
                    .Focus()
                    If .Col < .Cols - 1 Then
                        .Col = .Col + 1
                    Else
                        .Col = .FixedCols
                        If .Row < .Rows - 1 Then
                            .Row = .Row + 1
                        Else
                            .Col = .FixedCols
                            .Row = .FixedRows
                        End If
                    End If
                End With
            Else

                ' Besides digits and backspace, only a decimal comma is accepted. A '.' key (46)
                ' is turned into ',' (44), and a comma is refused when the text already holds one,
                ' so typing 12.5 gives 12,5 and a second '.' is ignored.
                If KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                    If KeyAscii = 46 Then
                        KeyAscii = 44
                    End If
                    If KeyAscii <> 44 Then
                        KeyAscii = 0
                    Else
                        If InStr(1, txtPercentual.Text, ",") > 0 Then
                            KeyAscii = 0
                        End If
                    End If
                End If

            End If

            eventArgs.KeyChar = Chr(KeyAscii)

            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub txtPercentual_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPercentual.Leave
        Try

            ' Leaving the editor also commits, so a value is kept when the user clicks elsewhere
            ' instead of pressing Enter.
            AtualizaValorGrade(mfgDados, txtPercentual)

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click

        Dim objTarifaComposicao As New entidadeTarifaComposicao
        Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
        Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

        Dim i As Integer
        Dim vEnergiaReal
        Dim vEnergia
        Dim vTransmissao
        Dim vDistribuicao
        Dim vEncSetoriais
        Dim vPerdas
        Dim vTribICMS
        Dim vTribPISCOFINS

        Try

            ' Nothing is written unless the combo holds a date and the description is not empty;
            ' each check has its own message.
            If IsDate(Me.cmbData.Text) Then

                If Me.txtDescricao.Text <> String.Empty Then

                    With Me.mfgDados

                        ' Row 0 holds the headers, so data starts at row 1; with the grid built by
                        ' PrepararFlexGrid this loop handles a single row. Each pass deletes and
                        ' reinserts the date's records, and any failure ends the save at that row
                        ' through Exit Sub.
                        For i = 1 To .Rows - 1

                            ' Non-numeric cells count as 0. The '.' characters are removed because
                            ' the grid text carries them as group separators from the
                            ' #,#####0.00000 format, leaving ',' as the decimal mark that the
                            ' keypress filter produces; for example, 1.234,50000 becomes
                            ' 1234,50000 before CDec.
                            vEnergiaReal = Replace(IIf(IsNumeric(.TextMatrix(i, 1)), .TextMatrix(i, 1), 0), ".", "")
                            vEnergia = Replace(IIf(IsNumeric(.TextMatrix(i, 2)), .TextMatrix(i, 2), 0), ".", "")
                            vTransmissao = Replace(IIf(IsNumeric(.TextMatrix(i, 3)), .TextMatrix(i, 3), 0), ".", "")
                            vDistribuicao = Replace(IIf(IsNumeric(.TextMatrix(i, 4)), .TextMatrix(i, 4), 0), ".", "")
                            vEncSetoriais = Replace(IIf(IsNumeric(.TextMatrix(i, 5)), .TextMatrix(i, 5), 0), ".", "")
                            vPerdas = Replace(IIf(IsNumeric(.TextMatrix(i, 6)), .TextMatrix(i, 6), 0), ".", "")
                            vTribICMS = Replace(IIf(IsNumeric(.TextMatrix(i, 7)), .TextMatrix(i, 7), 0), ".", "")
                            vTribPISCOFINS = Replace(IIf(IsNumeric(.TextMatrix(i, 8)), .TextMatrix(i, 8), 0), ".", "")

                            objTarifaComposicao.REFERENCIA = CDate(Me.cmbData.Text)
                            ' Each single quote in the description is stored preceded by a
                            ' backslash.
                            objTarifaComposicao.DESCRICAO = Replace(Me.txtDescricao.Text, "'", "\'")
                            objTarifaComposicao.ENERGIA_REAL = CDec(vEnergiaReal)
                            objTarifaComposicao.ENERGIA = CDec(vEnergia)
                            objTarifaComposicao.TRANSMISSAO = CDec(vTransmissao)
                            objTarifaComposicao.DISTRIBUICAO = CDec(vDistribuicao)
                            objTarifaComposicao.ENC_SETORIAIS = CDec(vEncSetoriais)
                            objTarifaComposicao.PERDAS = CDec(vPerdas)
                            objTarifaComposicao.TRIBUTOS_ICMS = CDec(vTribICMS)
                            objTarifaComposicao.TRIBUTOS_PIS_COFINS = CDec(vTribPISCOFINS)


                            ' Existing values for the date are deleted first, so saving replaces
                            ' them. A failed delete stops before any insert; the delete and the
                            ' insert are one transaction, so a failed insert keeps the old values.
                            objExecAtualizaBancoDados.QUERY_NAME = "START TRANSACTION"
                            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                            If Not lDelete(objTarifaComposicao) Then
                                objExecAtualizaBancoDados.QUERY_NAME = "ROLLBACK"
                                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                                MessageBox.Show("Tarifa Composição não pode ser excluida!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else

                                ' The success message follows the commit, so it is shown once for
                                ' each row saved.
                                If lInsert(objTarifaComposicao) Then
                                    objExecAtualizaBancoDados.QUERY_NAME = "COMMIT"
                                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                                    MessageBox.Show("Tarifa Composição criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    objExecAtualizaBancoDados.QUERY_NAME = "ROLLBACK"
                                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                                    MessageBox.Show("Tarifa Composição não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If

                            End If
                        Next

                    End With

                Else
                    MessageBox.Show("Você precisa informar alguma descrição para esta composição!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show("Você precisa informar a data de referência!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click

        Dim objTarifaComposicao As New entidadeTarifaComposicao
        Try

            ' vbYes and vbCancel match the DialogResult values returned here; choosing No falls
            ' through both branches and changes nothing, just like Cancel.
            vResp = MessageBox.Show("Deseja realmente excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If vResp = vbYes Then

                ' Only REFERENCIA is set, so the delete is driven by the date alone; text that is
                ' not a date makes CDate throw and shows the generic error. Unlike saving, this
                ' delete runs without an explicit transaction.
                objTarifaComposicao.REFERENCIA = CDate(Me.cmbData.Text)

                If Not lDelete(objTarifaComposicao) Then
                    MessageBox.Show("Tensão não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else

                    ' After a successful delete, the grid is rebuilt empty and the date and
                    ' description are cleared.
                    MessageBox.Show("Tensão excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Preparar o FlexGrid
                    PrepararFlexGrid()
                    ' Preencher combo
                    cmbData.SelectedIndex = -1

                    txtDescricao.Text = String.Empty

                End If

            ElseIf vResp = vbCancel Then
                Exit Sub
            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        Dim objTarifaComposicao As New entidadeTarifaComposicao

        Dim repTarifaComposicao As New repositorioTarifaComposicao

        Dim vEnergiaReal As Double
        Dim vEnergia As Double
        Dim vTransmissao As Double
        Dim vDistribuicao As Double
        Dim vEncSetoriais As Double
        Dim vPerdas As Double
        Dim vTribICMS As Double
        Dim vTribPISCOFINS As Double

        Dim colTarifaComposicao As Object = Nothing

        Try

            ' The grid is rebuilt first, so a date with no records leaves it empty with
            ' vPrepararFlexGrid set again.
            Me.PrepararFlexGrid()

            ' Combo text that is not a date makes CDate throw, which ends in the generic error
            ' message with the grid already cleared.
            objTarifaComposicao.REFERENCIA = CDate(Me.cmbData.Text)


            colTarifaComposicao = repTarifaComposicao.Select(objTarifaComposicao)

            If colTarifaComposicao.Count > 0 Then

                ' Every record is written to the last row (Rows - 1, which is row 1 here) and to
                ' the description box, so when several records come back, the last one is what
                ' stays shown.
                For Each objComposicao As entidadeTarifaComposicao In colTarifaComposicao

                    ' Database nulls read as 0, or as an empty description; IIf evaluates both
                    ' branches, and the chosen value is converted to Double.
                    vEnergiaReal = IIf(IsDBNull(objComposicao.ENERGIA_REAL), 0, objComposicao.ENERGIA_REAL)
                    vEnergia = IIf(IsDBNull(objComposicao.ENERGIA), 0, objComposicao.ENERGIA)
                    vTransmissao = IIf(IsDBNull(objComposicao.TRANSMISSAO), 0, objComposicao.TRANSMISSAO)
                    vDistribuicao = IIf(IsDBNull(objComposicao.DISTRIBUICAO), 0, objComposicao.DISTRIBUICAO)
                    vEncSetoriais = IIf(IsDBNull(objComposicao.ENC_SETORIAIS), 0, objComposicao.ENC_SETORIAIS)
                    vPerdas = IIf(IsDBNull(objComposicao.PERDAS), 0, objComposicao.PERDAS)
                    vTribICMS = IIf(IsDBNull(objComposicao.TRIBUTOS_ICMS), 0, objComposicao.TRIBUTOS_ICMS)
                    vTribPISCOFINS = IIf(IsDBNull(objComposicao.TRIBUTOS_PIS_COFINS), 0, objComposicao.TRIBUTOS_PIS_COFINS)

                    Me.txtDescricao.Text = IIf(IsDBNull(objComposicao.DESCRICAO), "", objComposicao.DESCRICAO)
                    With Me.mfgDados
                        ' Total is computed as in AtualizaValorGrade: Energia Real plus columns 3
                        ' to 8, with Energia left out. For example, Energia Real 0,40000 and
                        ' Transmissao 0,10000 with the rest 0 give 0,50000.
                        .TextMatrix(.Rows - 1, 0) = Format(((vEnergiaReal + vTransmissao + vDistribuicao + vEncSetoriais + vPerdas + vTribICMS + vTribPISCOFINS)), "#,#####0.00000")
                        .TextMatrix(.Rows - 1, 1) = Format(vEnergiaReal, "#,#####0.00000")
                        .TextMatrix(.Rows - 1, 2) = Format(vEnergia, "#,#####0.00000")
                        .TextMatrix(.Rows - 1, 3) = Format(vTransmissao, "#,#####0.00000")
                        .TextMatrix(.Rows - 1, 4) = Format(vDistribuicao, "#,#####0.00000")
                        .TextMatrix(.Rows - 1, 5) = Format(vEncSetoriais, "#,#####0.00000")
                        .TextMatrix(.Rows - 1, 6) = Format(vPerdas, "#,#####0.00000")
                        .TextMatrix(.Rows - 1, 7) = Format(vTribICMS, "#,#####0.00000")
                        .TextMatrix(.Rows - 1, 8) = Format(vTribPISCOFINS, "#,#####0.00000")
                    End With

                Next objComposicao
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Re-enables the form disabled by SetaParametros; when SetaParametros was never called,
    ''' nothing is re-enabled.
    ''' </summary>
    Private Sub frmCadComposicaoTarifa_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If vfrmOld IsNot Nothing Then
                vfrmOld.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PrepararFlexGrid()

        Try

            ' Cleared for the rebuild, so the cell-editing handlers ignore any events raised while
            ' the grid is being reset.
            vPrepararFlexGrid = False

            With mfgDados

                .Clear()

                ' Nine columns and one data row below one header row. The first two columns, Total
                ' and Energia Real, are fixed because both are computed, so editing starts at
                ' column 2.
                .Cols = 9
                .Rows = 2
                .FixedRows = 1
                .FixedCols = 2
                .TextMatrix(0, 0) = "Total"
                .TextMatrix(0, 1) = "Energia Real"
                .TextMatrix(0, 2) = "Energia"
                .TextMatrix(0, 3) = "Transmissão"
                .TextMatrix(0, 4) = "Distribuição"
                .TextMatrix(0, 5) = "Enc.Setoriais"
                .TextMatrix(0, 6) = "Perdas"
                .TextMatrix(0, 7) = "Trib.Icms"
                .TextMatrix(0, 8) = "Trib.Pis/Cof."

                ' Widths are in twips, like the other MSFlexGrid measurements that
                ' mfgDados_EnterCell converts to pixels.
                .ColWidth(0) = 1000
                .ColWidth(1) = 1000
                .ColWidth(2) = 1000
                .ColWidth(3) = 1000
                .ColWidth(4) = 1000
                .ColWidth(5) = 1000
                .ColWidth(6) = 1000
                .ColWidth(7) = 1000
                .ColWidth(8) = 1000

            End With

            vPrepararFlexGrid = True

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' The caller's form stays disabled until this form closes and FormClosed re-enables it; any
    ''' error here is ignored.
    ''' </summary>
    Public Sub SetaParametros(ByRef frmOld As Form)
        Try
            vfrmOld = frmOld
            vfrmOld.Enabled = False
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Commits the editor text to the current cell in the five-decimal format, storing non-numeric
    ''' text as 0, and then keeps the derived columns in step. Any error is swallowed, leaving
    ''' whatever cells were already written.
    ''' </summary>
    Private Sub AtualizaValorGrade(ByRef mfgAux As AxMSFlexGridLib.AxMSFlexGrid, ByRef txtAux As System.Windows.Forms.TextBox)

        Try

            With mfgAux

                .TextMatrix(.Row, .Col) = Format(CDbl(IIf(IsNumeric(txtAux.Text), txtAux.Text, 0)), "#,#####0.00000")

                ' Editing Perdas or Energia recomputes Energia Real (column 1) as Energia minus
                ' Perdas, with the '.' group separators removed first; if either cell is not
                ' numeric, column 1 keeps its value. For example, Energia 0,50000 and Perdas
                ' 0,05000 give Energia Real 0,45000.
                If .TextMatrix(0, .Col) = "Perdas" Then
                    If IsNumeric(.TextMatrix(.Row, 2)) And IsNumeric(.TextMatrix(.Row, .Col)) Then
                        .TextMatrix(.Row, 1) = Format(CDbl(Replace(.TextMatrix(.Row, 2), ".", "")) - CDbl(Replace(.TextMatrix(.Row, .Col), ".", "")), "#,#####0.00000")
                    End If
                ElseIf .TextMatrix(0, .Col) = "Energia" Then
                    If IsNumeric(.TextMatrix(.Row, 6)) And IsNumeric(.TextMatrix(.Row, .Col)) Then
                        .TextMatrix(.Row, 1) = Format(CDbl(Replace(.TextMatrix(.Row, .Col), ".", "")) - CDbl(Replace(.TextMatrix(.Row, 6), ".", "")), "#,#####0.00000")
                    End If

                End If

                ' Total sums Energia Real and columns 3 to 8, counting each non-numeric cell as 0.
                ' With Energia 0,50000, Perdas 0,05000, Transmissao 0,10000 and the rest 0, Total
                ' is 0,45 + 0,10 + 0,05 = 0,60000, so Perdas cancels out and Total equals Energia
                ' plus the other components.
                .TextMatrix(.Row, 0) = Format(CDbl(IIf(IsNumeric(.TextMatrix(.Row, 1)), .TextMatrix(.Row, 1), 0)) + CDbl(IIf(IsNumeric(.TextMatrix(.Row, 3)), .TextMatrix(.Row, 3), 0)) + CDbl(IIf(IsNumeric(.TextMatrix(.Row, 4)), .TextMatrix(.Row, 4), 0)) + CDbl(IIf(IsNumeric(.TextMatrix(.Row, 5)), .TextMatrix(.Row, 5), 0)) + CDbl(IIf(IsNumeric(.TextMatrix(.Row, 6)), .TextMatrix(.Row, 6), 0)) + CDbl(IIf(IsNumeric(.TextMatrix(.Row, 7)), .TextMatrix(.Row, 7), 0)) + CDbl(IIf(IsNumeric(.TextMatrix(.Row, 8)), .TextMatrix(.Row, 8), 0)), "#,#####0.00000")

            End With

        Catch

        End Try

    End Sub

    Private Sub PreencheCombobox()
        Try
            ' Fills cmbData through PreencherTarifaComposicao; Load calls this only after the
            ' inputs and grid are reset.
            PreencherTarifaComposicao(Me.cmbData)
        Catch
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lClose()
        Try
            ' Closing raises FormClosed, which re-enables the calling form.
            Me.Close()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when Insert raises no exception, and False on any exception, which is swallowed
    ''' here; cmdSalvar uses the result to choose between commit and rollback.
    ''' </summary>
    Private Function lInsert(ByRef objTarifaComposicao As entidadeTarifaComposicao) As Boolean
        Dim objTarifaCompForm As New repositorioTarifaComposicao

        Try

            Call objTarifaCompForm.Insert(objTarifaComposicao)
            lInsert = True

        Catch
            lInsert = False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same pattern for Delete: False means an exception was raised, and the caller
    ''' then rolls back (cmdSalvar) or shows a message (cmdExcluir).
    ''' </summary>
    Private Function lDelete(ByRef objTarifaComposicao As entidadeTarifaComposicao) As Boolean
        Dim objTarifaCompForm As New repositorioTarifaComposicao

        Try

            Call objTarifaCompForm.Delete(objTarifaComposicao)
            lDelete = True

        Catch
            lDelete = False
        End Try
    End Function

End Class
