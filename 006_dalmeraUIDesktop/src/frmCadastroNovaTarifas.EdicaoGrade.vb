' Turns four MSFlexGrid grids into editable tables of numbers by placing one text box over the
' current cell of each grid and copying values between the box and the grid. A cell change or
' click on a grid runs its EnterCell handler, which moves, shows and fills that grid's box. The
' box's KeyPress handler accepts only digits, backspace and one decimal comma. Enter or leaving
' the box passes the grid and box to AtualizaValorGrade, and Enter also moves the grid to its next
' cell. All of this runs only while vPrepararFlexGrid is True, and the file also validates the
' date combo and handles the close button.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCadastroNovaTarifas
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Key filter for the editor over mfgGrupoBCN, and the pattern the other three editor KeyPress
	''' handlers repeat for their own grids. Enter writes the value to the grid and advances. Digits
	''' and backspace pass unchanged. A '.' or ',' becomes a single decimal comma, and every other
	''' key is dropped.
	''' </summary>
	Private Sub txtValorGrupoBCn_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValorGrupoBCn.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            ' Enter (13) writes the box's text into the grid through AtualizaValorGrade before the
            ' current cell moves, so the value lands in the cell that was being edited and not in
            ' the next one.
            If KeyAscii = 13 Then
                AtualizaValorGrade(mfgGrupoBCN, txtValorGrupoBCn)
                With mfgGrupoBCN
                    ' Focus leaves the text box for the grid before the cell moves, so the grid is
                    ' the active control when its current cell changes.
                    Call .Focus()
                    ' Moves across, then down, then wraps. Example with 1 fixed column, Cols = 4,
                    ' 1 fixed row and Rows = 3: from Col 2 it goes to Col 3. From Col 3, Row 1 it
                    ' goes to Col 1, Row 2. From Col 3, Row 2 it wraps to Col 1, Row 1, the first
                    ' editable cell.
                    If .Col < .Cols - 1 Then
                        .Col = .Col + 1
                    Else
                        .Col = .FixedCols
                        If .Row < .Rows - 1 Then
                            .Row = .Row + 1
                        Else
                            .Col = .FixedCols
                            ' At the last cell of the last row, editing wraps back to the first
                            ' editable row, so repeated Enter keeps cycling through the grid and
                            ' never runs off its end.
                            .Row = .FixedRows
                        End If
                    End If
                End With
            ElseIf (KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57)) Then
                ' The point (46) is rewritten as a comma (44), so either key gives the decimal
                ' comma. Typing "12.5" shows "12,5".
                If KeyAscii = 46 Then KeyAscii = 44
                If KeyAscii <> 44 Then
                    KeyAscii = 0
                Else
                    ' Only one comma is allowed. The check looks at the whole Text, including any
                    ' selected part. With "3,50" fully selected after EnterCell, a ',' typed first
                    ' is refused even though it would have replaced the selection.
                    If InStr(1, txtValorGrupoBCn.Text, ",") > 0 Then KeyAscii = 0
                End If
            End If
            ' Writes the possibly rewritten character back, which is how a '.' reaches the box as
            ' ','.
            eventArgs.KeyChar = Chr(KeyAscii)
            ' Handled must be set for a rejected key to be discarded; changing KeyChar to Chr(0)
            ' on its own does not stop the key.
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception

            ' The exception is swallowed after the message. If it is raised before KeyChar is
            ' written back, the original key reaches the box unchanged.
            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' On entering the box, its current text is selected so typing replaces it. This happens only
	''' while vPrepararFlexGrid is True; otherwise the handler does nothing.
	''' </summary>
	Private Sub txtValorGrupoBBr_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorGrupoBBr.Enter
        Try
            If vPrepararFlexGrid = True Then
                With txtValorGrupoBBr
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                End With
            End If
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' Same key filter and Enter navigation as the mfgGrupoBCN editor, applied to txtValorGrupoBBr
	''' and mfgGrupoBBR.
	''' </summary>
	Private Sub txtValorGrupoBBr_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValorGrupoBBr.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = 13 Then
                AtualizaValorGrade(mfgGrupoBBR, txtValorGrupoBBr)
                With mfgGrupoBBR
                    ' Moving focus to the grid raises txtValorGrupoBBr_Leave, which calls
                    ' AtualizaValorGrade again with the same box and grid, so Enter writes the
                    ' value twice.
                    Call .Focus()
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
            ElseIf (KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57)) Then
                If KeyAscii = 46 Then KeyAscii = 44
                If KeyAscii <> 44 Then
                    KeyAscii = 0
                Else
                    If InStr(1, txtValorGrupoBBr.Text, ",") > 0 Then KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' Writes the box's text to mfgGrupoBBR whenever focus leaves the box, so a value also reaches
	''' the grid when the user tabs or clicks away without pressing Enter.
	''' </summary>
	Private Sub txtValorGrupoBBr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorGrupoBBr.Leave
        Try
            AtualizaValorGrade(mfgGrupoBBR, txtValorGrupoBBr)
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' Selects the whole text on entry while vPrepararFlexGrid is True. Unlike the B-grid boxes, it
	''' also calls Focus on itself first.
	''' </summary>
	Private Sub txtValorGrupoA_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorGrupoA.Enter
        Try
            If vPrepararFlexGrid = True Then
                With txtValorGrupoA
                    .Focus()
                    .SelectionStart = 0
                    .SelectionLength = .Text.Length
                End With
            End If
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' Same key filter and Enter navigation as the mfgGrupoBCN editor, applied to txtValorGrupoA
	''' and mfgGrupoA. Here too the Focus call raises txtValorGrupoA_Leave and a second
	''' AtualizaValorGrade call.
	''' </summary>
	Private Sub txtValorGrupoA_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValorGrupoA.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = 13 Then
                AtualizaValorGrade(mfgGrupoA, txtValorGrupoA)
                With mfgGrupoA
                    Call .Focus()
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
            ElseIf (KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57)) Then
                If KeyAscii = 46 Then KeyAscii = 44
                If KeyAscii <> 44 Then
                    KeyAscii = 0
                Else
                    If InStr(1, txtValorGrupoA.Text, ",") > 0 Then KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' Writes the box's text to mfgGrupoA whenever focus leaves the box, covering exits other than
	''' Enter.
	''' </summary>
	Private Sub txtValorGrupoA_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorGrupoA.Leave
        Try
            AtualizaValorGrade(mfgGrupoA, txtValorGrupoA)
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub

	''' <summary>
	''' Selects the whole text of txtValorGrupoBBx on entry, but only while vPrepararFlexGrid is
	''' True.
	''' </summary>
	Private Sub txtValorGrupoBBx_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorGrupoBBx.Enter
        Try
            If vPrepararFlexGrid = True Then
                With txtValorGrupoBBx
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                End With
            End If
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' Same key filter and Enter navigation as the mfgGrupoBCN editor, applied to txtValorGrupoBBx
	''' and mfgGrupoBBX.
	''' </summary>
	Private Sub txtValorGrupoBBx_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValorGrupoBBx.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = 13 Then
                AtualizaValorGrade(mfgGrupoBBX, txtValorGrupoBBx)
                With mfgGrupoBBX
                    Call .Focus()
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
            ElseIf (KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57)) Then
                If KeyAscii = 46 Then KeyAscii = 44
                If KeyAscii <> 44 Then
                    KeyAscii = 0
                Else
                    If InStr(1, txtValorGrupoBBx.Text, ",") > 0 Then KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' Writes the box's text to mfgGrupoBBX whenever focus leaves the box.
	''' </summary>
	Private Sub txtValorGrupoBBx_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorGrupoBBx.Leave
        Try
            AtualizaValorGrade(mfgGrupoBBX, txtValorGrupoBBx)
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' A click is passed to the EnterCell handler so the editor opens even when the click lands on
	''' the cell that is already current. In that case the grid raises no EnterCell of its own.
	''' </summary>
	Private Sub mfgGrupoA_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgGrupoA.ClickEvent
        Try
            mfgGrupoA_EnterCell(mfgGrupoA, New System.EventArgs())
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' Places txtValorGrupoA over the current cell of mfgGrupoA and loads that cell's text into it.
	''' The grid reports cell geometry in twips, so each value gets a fixed twip offset and is then
	''' converted to pixels. Example at 96 DPI (15 twips per pixel): CellLeft 900 + 100 = 1000
	''' twips, about 67 px; CellWidth 1200 = 80 px.
	''' </summary>
	Private Sub mfgGrupoA_EnterCell(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgGrupoA.EnterCell
        Try
            If vPrepararFlexGrid = True Then
                With mfgGrupoA
                    ' Grupo A uses offsets of 100 and 1480 twips. The three B grids use 160 and
                    ' 1640. Width and height are taken from the cell unchanged.
                    Call txtValorGrupoA.SetBounds(VB6.TwipsToPixelsX(.CellLeft + 100), VB6.TwipsToPixelsY(.CellTop + 1480), VB6.TwipsToPixelsX(.CellWidth), VB6.TwipsToPixelsY(.CellHeight))
                    ' The box is made visible on every cell entry; none of the handlers here hides
                    ' it again.
                    txtValorGrupoA.Visible = True
                    Call txtValorGrupoA.Focus()
                    ' The box's text is replaced before the selection is set, so the first key
                    ' typed replaces the whole value.
                    txtValorGrupoA.Text = .TextMatrix(.Row, .Col)
                    txtValorGrupoA.SelectionStart = 0
                    txtValorGrupoA.SelectionLength = txtValorGrupoA.Text.Length
                End With
            End If
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' While vPrepararFlexGrid is True, Enter on the grid itself is cancelled by setting keyAscii
	''' to 0. Other keys reach the grid unchanged.
	''' </summary>
	Private Sub mfgGrupoA_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSFlexGridLib.DMSFlexGridEvents_KeyPressEvent) Handles mfgGrupoA.KeyPressEvent
        Try
            If vPrepararFlexGrid = True Then
                If eventArgs.keyAscii = 13 Then eventArgs.keyAscii = 0
            End If
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' Forwards clicks to the EnterCell handler so the editor reopens on the current cell of
	''' mfgGrupoBBR.
	''' </summary>
	Private Sub mfgGrupoBBr_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgGrupoBBR.ClickEvent
        Try
            mfgGrupoBBr_EnterCell(mfgGrupoBBR, New System.EventArgs())
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' Same positioning and loading as grupo A's EnterCell, for txtValorGrupoBBr over mfgGrupoBBR.
	''' It uses the 160/1640 twip offsets.
	''' </summary>
	Private Sub mfgGrupoBBr_EnterCell(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgGrupoBBR.EnterCell
        Try
            If vPrepararFlexGrid = True Then
                With mfgGrupoBBR
                    Call txtValorGrupoBBr.SetBounds(VB6.TwipsToPixelsX(.CellLeft + 160), VB6.TwipsToPixelsY(.CellTop + 1640), VB6.TwipsToPixelsX(.CellWidth), VB6.TwipsToPixelsY(.CellHeight))
                    txtValorGrupoBBr.Visible = True
                    Call txtValorGrupoBBr.Focus()
                    txtValorGrupoBBr.Text = .TextMatrix(.Row, .Col)
                    txtValorGrupoBBr.SelectionStart = 0
                    txtValorGrupoBBr.SelectionLength = txtValorGrupoBBr.Text.Length
                End With
            End If
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' Cancels Enter on mfgGrupoBBR while vPrepararFlexGrid is True.
	''' </summary>
	Private Sub mfgGrupoBBr_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSFlexGridLib.DMSFlexGridEvents_KeyPressEvent) Handles mfgGrupoBBR.KeyPressEvent
        Try
            If vPrepararFlexGrid = True Then
                If eventArgs.keyAscii = 13 Then eventArgs.keyAscii = 0
            End If
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' Forwards clicks to the EnterCell handler so the editor reopens on the current cell of
	''' mfgGrupoBBX.
	''' </summary>
	Private Sub mfgGrupoBBx_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgGrupoBBX.ClickEvent
        Try
            mfgGrupoBBx_EnterCell(mfgGrupoBBX, New System.EventArgs())
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' Places txtValorGrupoBBx over mfgGrupoBBX's current cell with the 160/1640 twip offsets, then
	''' fills the box and selects its text.
	''' </summary>
	Private Sub mfgGrupoBBx_EnterCell(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgGrupoBBX.EnterCell
        Try
            If vPrepararFlexGrid = True Then
                With mfgGrupoBBX
                    Call txtValorGrupoBBx.SetBounds(VB6.TwipsToPixelsX(.CellLeft + 160), VB6.TwipsToPixelsY(.CellTop + 1640), VB6.TwipsToPixelsX(.CellWidth), VB6.TwipsToPixelsY(.CellHeight))
                    txtValorGrupoBBx.Visible = True
                    Call txtValorGrupoBBx.Focus()
                    txtValorGrupoBBx.Text = .TextMatrix(.Row, .Col)
                    txtValorGrupoBBx.SelectionStart = 0
                    txtValorGrupoBBx.SelectionLength = txtValorGrupoBBx.Text.Length
                End With
            End If
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub

	''' <summary>
	''' Cancels Enter on mfgGrupoBBX while vPrepararFlexGrid is True.
	''' </summary>
	Private Sub mfgGrupoBBx_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSFlexGridLib.DMSFlexGridEvents_KeyPressEvent) Handles mfgGrupoBBX.KeyPressEvent
        Try
            If vPrepararFlexGrid = True Then
                If eventArgs.keyAscii = 13 Then eventArgs.keyAscii = 0
            End If
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' Forwards clicks to the EnterCell handler so the editor reopens on the current cell of
	''' mfgGrupoBCN.
	''' </summary>
	Private Sub mfgGrupoBCn_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgGrupoBCN.ClickEvent
        Try
            mfgGrupoBCn_EnterCell(mfgGrupoBCN, New System.EventArgs())
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
	
	''' <summary>
	''' Places txtValorGrupoBCn over mfgGrupoBCN's current cell with the 160/1640 twip offsets, then
	''' fills the box and selects its text.
	''' </summary>
	Private Sub mfgGrupoBCn_EnterCell(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgGrupoBCN.EnterCell
		
        Try
            If vPrepararFlexGrid = True Then
                With mfgGrupoBCN
                    Call txtValorGrupoBCn.SetBounds(VB6.TwipsToPixelsX(.CellLeft + 160), VB6.TwipsToPixelsY(.CellTop + 1640), VB6.TwipsToPixelsX(.CellWidth), VB6.TwipsToPixelsY(.CellHeight))
                    txtValorGrupoBCn.Visible = True
                    Call txtValorGrupoBCn.Focus()
                    Call txtValorGrupoBCn.Focus()
                    txtValorGrupoBCn.Text = .TextMatrix(.Row, .Col)
                    txtValorGrupoBCn.SelectionStart = 0
                    txtValorGrupoBCn.SelectionLength = txtValorGrupoBCn.Text.Length
                End With
            End If
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' Cancels Enter on mfgGrupoBCN while vPrepararFlexGrid is True.
	''' </summary>
	Private Sub mfgGrupoBCn_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSFlexGridLib.DMSFlexGridEvents_KeyPressEvent) Handles mfgGrupoBCN.KeyPressEvent
        Try
            If vPrepararFlexGrid = True Then
                If eventArgs.keyAscii = 13 Then eventArgs.keyAscii = 0
            End If
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
	
	''' <summary>
	''' On leaving the date combo, its text is passed through FData and then checked. Non-empty text
	''' that IsDate rejects is reported and cleared. Empty text selects the first list entry.
	''' </summary>
	Private Sub cmbData_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbData.Leave
        Try
            With cmbData
                .Text = FData((.Text))
                ' The length test runs on FData's result, so the empty branch depends on what
                ' FData returns and not on what was typed.
                If CShort(Len(.Text)) > 0 Then
                    If IsDate((.Text)) = False Then
                        Call MessageBox.Show("O valor informado não é uma data válida!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' The cleared text stays empty. It is not reset to the first entry until
                        ' the next time the combo is left.
                        .Text = String.Empty
                    End If
                Else
                    ' Setting SelectedIndex to 0 needs at least one item in the list. With an
                    ' empty list it throws, and the exception ends in the error message below.
                    .SelectedIndex = 0
                End If
            End With
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
	''' <summary>
	''' Date entry accepts only digits, backspace and '/' (47); Enter is handed to TabEnter.
	''' </summary>
	Private Sub cmbData_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbData.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = 13 Then
                ' TabEnter receives KeyAscii and the event args. Whatever value KeyAscii holds
                ' afterwards is written back below, and a 0 marks the key as handled.
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf (KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57)) Then
                If KeyAscii <> 47 Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
	End Sub
	
    ''' <summary>
    ''' The close button only calls lClose. Any exception it raises is shown as the generic error
    ''' and the form stays open.
    ''' </summary>
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            Call lClose()
        Catch ex As Exception

            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
End Class
