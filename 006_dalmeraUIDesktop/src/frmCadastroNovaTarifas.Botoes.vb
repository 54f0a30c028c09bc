' Handles the buttons and the Esc key of the new-tariff form. Searching loads the tariffs for the
' date in cmbData and spreads each record over one of four grids. The grid is chosen by the prefix
' of the tariff code, and the cell by a lookup in the matching codes grid. Saving asks for
' confirmation when that date already has tariffs, then passes each codes grid and its values grid
' to MontaTarifa in a fixed order. A counter reset at the start and read at the end picks the
' closing message. Both handlers disable the controls with LigDes(False) and enable them again on
' success and on failure.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE


Partial Friend Class frmCadastroNovaTarifas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the four grids empty and fills them from the tariffs stored for the date in
    ''' cmbData.
    ''' </summary>
    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        ' As used with set_TextMatrix, X is the grid row and Y the grid column; PegaRowColGrade is
        ' expected to set both.
        Dim X As Integer, Y As Integer
        Dim vCodigoTarifa As String
        Dim objEntidadeTarifa As New entidadeTarifa
        Dim objRepositorioTarifa As New repositorioTarifa
        Dim objResultadoConsulta As Object
        Dim cp1 As Double
        Dim cp1a As Double
        Dim cp1v As Double
        Dim tuda As Double
        Dim tudsi As Double
        Dim tusd As Double

        Try
            ' The cursor and LigDes(False) are undone both at the end of the Try and in the Catch,
            ' so the form never stays locked.
            Me.Cursor = Cursors.WaitCursor
            LigDes(False)
            ' The flag stays False while the four Prepare calls rebuild the grids and turns True
            ' before any value is written.
            vPrepararFlexGrid = False

            Me.txtValorGrupoA.Visible = False

            Me.txtValorGrupoBCn.Visible = False
            Me.txtValorGrupoBBx.Visible = False
            Me.txtValorGrupoBBr.Visible = False


            PrepararFlexGridGrupoA()

            PrepararFlexGridGrupoBCN()
            PrepararFlexGridGrupoBBX()
            PrepararFlexGridGrupoBBR()


            vPrepararFlexGrid = True
            Me.lblInfo.Text = " Aguarde buscando as tarifas..."
            ' Refresh repaints the label at once, because the handler holds the UI thread until
            ' the loop ends.
            Me.lblInfo.Refresh()
            ' Text that is not a valid date throws here and falls into the generic error message.
            objEntidadeTarifa.REFERENCIA = Convert.ToDateTime(Me.cmbData.Text)
            ' The result is declared as Object, so Count and the For Each enumeration are resolved
            ' at run time.
            objResultadoConsulta = objRepositorioTarifa.Select_3(objEntidadeTarifa)


            ' With no records the grids stay as the Prepare calls left them.
            If objResultadoConsulta.Count > 0 Then
                Call BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, objResultadoConsulta.Count, "")
                ' The loop variable reuses the filter entity, so after the query it holds each
                ' returned record in turn.
                For Each objEntidadeTarifa In objResultadoConsulta
                    ' A DBNull code becomes an empty string, which matches no prefix; the record
                    ' only advances the progress bar.
                    vCodigoTarifa = Trim(IIf(IsDBNull(objEntidadeTarifa.NUM), "", objEntidadeTarifa.NUM))
                    ' DBNull values become 0. The optional columns below skip zero, so a stored
                    ' zero and a missing value are treated alike.
                    cp1 = Convert.ToDouble(IIf(IsDBNull(objEntidadeTarifa.VALOR), 0, objEntidadeTarifa.VALOR))
                    cp1a = Convert.ToDouble(IIf(IsDBNull(objEntidadeTarifa.VALOR_AMARELA), 0, objEntidadeTarifa.VALOR_AMARELA))
                    cp1v = Convert.ToDouble(IIf(IsDBNull(objEntidadeTarifa.VALOR_VERMELHA), 0, objEntidadeTarifa.VALOR_VERMELHA))
                    tuda = Convert.ToDouble(IIf(IsDBNull(objEntidadeTarifa.VALOR_BASE_ECONOMICA), 0, objEntidadeTarifa.VALOR_BASE_ECONOMICA))
                    tudsi = Convert.ToDouble(IIf(IsDBNull(objEntidadeTarifa.VALOR_SEM_SUBSIDIO), 0, objEntidadeTarifa.VALOR_SEM_SUBSIDIO))
                    tusd = Convert.ToDouble(IIf(IsDBNull(objEntidadeTarifa.VALOR_TUSD_FIO_B), 0, objEntidadeTarifa.VALOR_TUSD_FIO_B))
                    ' Routing: 01A codes and 01BU codes go to the group A grid; the other 01B
                    ' codes go to one of three group B grids, picked by their first six
                    ' characters.
                    If Strings.Left(vCodigoTarifa, 3) = "01A" Then
                        If Strings.Left(vCodigoTarifa, 4) = "01AU" Then
                            ' The lookup key for 01AU codes is 01BU. For example, 01AU05 becomes
                            ' 01BU05 after Replace, and Left(…, 4) gives 01BU, so both kinds share
                            ' one key.
                            Call PegaRowColGrade(Me.mfgGrupoACodigos, vCodigoTarifa, Y, X, Strings.Left(Replace(vCodigoTarifa, "01AU", "01BU"), 4))
                            ' A value is written only when the lookup found both a row and a
                            ' column.
                            If (Y > 0 And X > 0) Then
                                ' The main value goes in column Y. "#,##0.00" gives two decimals
                                ' with thousands grouping; the separators follow the current
                                ' culture.
                                Me.mfgGrupoA.set_TextMatrix(X, Y, Format(cp1, "#,##0.00"))
                                'CP1a
                                If cp1a <> 0 Then
                                    ' Columns 7 and 8 are fixed and do not depend on Y.
                                    Me.mfgGrupoA.set_TextMatrix(X, 7, Format(cp1a, "#,##0.00"))
                                End If

                                'CP1v
                                If cp1v <> 0 Then
                                    Me.mfgGrupoA.set_TextMatrix(X, 8, Format(cp1v, "#,##0.00"))
                                End If

                                ' The other values sit at fixed offsets from Y. For Y = 4: tuda
                                ' goes to column 9, tudsi to 12 and tusd to 15. For Y = 5: 10, 13
                                ' and 16.
                                If tuda <> 0 Then
                                    Me.mfgGrupoA.set_TextMatrix(X, Y + 5, Format(tuda, "#,##0.00"))
                                End If
                                ' tudsi is written only when the base column is above 3.
                                If tudsi <> 0 And Y > 3 Then
                                    Me.mfgGrupoA.set_TextMatrix(X, Y + 8, Format(tudsi, "#,##0.00"))
                                End If
                                ' tusd is written only when the base column is 4 or 5.
                                If tusd <> 0 And Y > 3 And Y < 6 Then
                                    Me.mfgGrupoA.set_TextMatrix(X, Y + 11, Format(tusd, "#,##0.00"))
                                End If
                                ' The row total is recomputed after every record written to that
                                ' row.
                                Call TotalizaValorGrade(Me.mfgGrupoA, X)
                                ' Resetting means a lookup that leaves X and Y untouched cannot
                                ' reuse the position of the previous record.
                                X = 0
                                Y = 0

                            End If


                        Else
                            ' Other 01A codes are looked up by their first six characters.
                            Call PegaRowColGrade(Me.mfgGrupoACodigos, vCodigoTarifa, Y, X, Strings.Left(vCodigoTarifa, 6))
                            If (Y > 0 And X > 0) Then
                                Me.mfgGrupoA.set_TextMatrix(X, Y, Format(cp1, "#,##0.00"))
                                'CP1a
                                If cp1a <> 0 Then
                                    Me.mfgGrupoA.set_TextMatrix(X, 7, Format(cp1a, "#,##0.00"))
                                End If

                                'CP1v
                                If cp1v <> 0 Then
                                    Me.mfgGrupoA.set_TextMatrix(X, 8, Format(cp1v, "#,##0.00"))
                                End If

                                If tuda <> 0 Then
                                    Me.mfgGrupoA.set_TextMatrix(X, Y + 5, Format(tuda, "#,##0.00"))
                                End If
                                If tudsi <> 0 And Y > 3 Then
                                    Me.mfgGrupoA.set_TextMatrix(X, Y + 8, Format(tudsi, "#,##0.00"))
                                End If
                                If tusd <> 0 And Y > 3 And Y < 6 Then
                                    Me.mfgGrupoA.set_TextMatrix(X, Y + 11, Format(tusd, "#,##0.00"))
                                End If
                                Call TotalizaValorGrade(Me.mfgGrupoA, X)
                                X = 0
                                Y = 0

                            End If
                        End If
                    ElseIf Strings.Left(vCodigoTarifa, 3) = "01B" Then
                        ' 01BU codes also land in the group A grid, not in a group B grid.
                        If Strings.Left(vCodigoTarifa, 4) = "01BU" Then
                            Call PegaRowColGrade(Me.mfgGrupoACodigos, vCodigoTarifa, Y, X, Strings.Left(vCodigoTarifa, 4))
                            If (Y > 0 And X > 0) Then
                                Me.mfgGrupoA.set_TextMatrix(X, Y, Format(cp1, "#,##0.00"))
                                'CP1a
                                If cp1a <> 0 Then
                                    Me.mfgGrupoA.set_TextMatrix(X, 7, Format(cp1a, "#,##0.00"))
                                End If

                                'CP1v
                                If cp1v <> 0 Then
                                    Me.mfgGrupoA.set_TextMatrix(X, 8, Format(cp1v, "#,##0.00"))
                                End If

                                If tuda <> 0 Then
                                    Me.mfgGrupoA.set_TextMatrix(X, Y + 5, Format(tuda, "#,##0.00"))
                                End If
                                If tudsi <> 0 And Y > 3 Then
                                    Me.mfgGrupoA.set_TextMatrix(X, Y + 8, Format(tudsi, "#,##0.00"))
                                End If
                                If tusd <> 0 And Y > 3 And Y < 6 Then
                                    Me.mfgGrupoA.set_TextMatrix(X, Y + 11, Format(tusd, "#,##0.00"))
                                End If
                                Call TotalizaValorGrade(Me.mfgGrupoA, X)
                                X = 0
                                Y = 0

                            End If


                        Else
                            ' Each list sends codes to one grid. A 01B code outside all three
                            ' lists gets no cell and only advances the progress bar.
                            Select Case Strings.Left(vCodigoTarifa, 6)
                                Case "01B101", "01B201", "01B202", "01B203", "01B310", "01B401", "01B402"
                                    Call PegaRowColGrade(Me.mfgGrupoBCNCodigos, vCodigoTarifa, Y, X, Strings.Left(vCodigoTarifa, 6))
                                    If (Y > 0 And X > 0) Then
                                        Me.mfgGrupoBCN.set_TextMatrix(X, Y, Format(cp1, "#,##0.00"))
                                        ' Unlike group A, the group B grids write columns 7, 8 and
                                        ' Y+5 even when the value is zero, so they show 0.00.
                                        Me.mfgGrupoBCN.set_TextMatrix(X, 7, Format(cp1a, "#,##0.00"))
                                        Me.mfgGrupoBCN.set_TextMatrix(X, 8, Format(cp1v, "#,##0.00"))
                                        Me.mfgGrupoBCN.set_TextMatrix(X, Y + 5, Format(tuda, "#,##0.00"))
                                        If tudsi <> 0 And Y > 3 Then
                                            Me.mfgGrupoBCN.set_TextMatrix(X, Y + 8, Format(tudsi, "#,##0.00"))
                                        End If
                                        If tusd <> 0 And Y > 3 And Y < 6 Then
                                            Me.mfgGrupoBCN.set_TextMatrix(X, Y + 11, Format(tusd, "#,##0.00"))
                                        End If
                                        Call TotalizaValorGrade(Me.mfgGrupoBCN, X)
                                        X = 0
                                        Y = 0
                                    End If
                                Case "01B102"
                                    ' Only the single code 01B102 is routed to this grid.
                                    Call PegaRowColGrade(Me.mfgGrupoBBXCodigos, vCodigoTarifa, Y, X, Strings.Left(vCodigoTarifa, 6))
                                    If (Y > 0 And X > 0) Then
                                        Me.mfgGrupoBBX.set_TextMatrix(X, Y, Format(cp1, "#,##0.00"))
                                        Me.mfgGrupoBBX.set_TextMatrix(X, 7, Format(cp1a, "#,##0.00"))
                                        Me.mfgGrupoBBX.set_TextMatrix(X, 8, Format(cp1v, "#,##0.00"))
                                        Me.mfgGrupoBBX.set_TextMatrix(X, Y + 5, Format(tuda, "#,##0.00"))
                                        If tudsi <> 0 And Y > 3 Then
                                            Me.mfgGrupoBBX.set_TextMatrix(X, Y + 8, Format(tudsi, "#,##0.00"))
                                        End If
                                        If tusd <> 0 And Y > 3 And Y < 6 Then
                                            Me.mfgGrupoBBX.set_TextMatrix(X, Y + 11, Format(tusd, "#,##0.00"))
                                        End If
                                        Call TotalizaValorGrade(Me.mfgGrupoBBX, X)
                                        X = 0
                                        Y = 0
                                    End If
                                Case "01B191", "01B291", "01B292", "01B293", "01B391"
                                    Call PegaRowColGrade(Me.mfgGrupoBBRCodigos, vCodigoTarifa, Y, X, Strings.Left(vCodigoTarifa, 6))
                                    If (Y > 0 And X > 0) Then
                                        Me.mfgGrupoBBR.set_TextMatrix(X, Y, Format(cp1, "#,##0.00"))
                                        Me.mfgGrupoBBR.set_TextMatrix(X, 7, Format(cp1a, "#,##0.00"))
                                        Me.mfgGrupoBBR.set_TextMatrix(X, 8, Format(cp1v, "#,##0.00"))
                                        Me.mfgGrupoBBR.set_TextMatrix(X, Y + 5, Format(tuda, "#,##0.00"))
                                        If tudsi <> 0 And Y > 3 Then
                                            Me.mfgGrupoBBR.set_TextMatrix(X, Y + 8, Format(tudsi, "#,##0.00"))
                                        End If
                                        If tusd <> 0 And Y > 3 And Y < 6 Then
                                            Me.mfgGrupoBBR.set_TextMatrix(X, Y + 11, Format(tusd, "#,##0.00"))
                                        End If
                                        Call TotalizaValorGrade(Me.mfgGrupoBBR, X)
                                        X = 0
                                        Y = 0
                                    End If


                            End Select
                        End If

                    End If
                    ' The bar steps once per record, matched or not, so it ends at the count set
                    ' before the loop.
                    Call BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, "")
                Next
            End If

            Me.lblInfo.Text = String.Empty
            Me.lblInfo.Refresh()
            LigDes(True)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' The status label is not cleared on this path.
            LigDes(True)
            Me.Cursor = Cursors.Default
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the four grids for the date in cmbData, asking first when tariffs already exist for
    ''' it.
    ''' </summary>
    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Dim vExiste As Boolean
        Try
            ' The closing message depends on this counter, so it must start at zero for each save.
            vQtdErros = 0
            Me.Cursor = Cursors.WaitCursor
            LigDes(False)

            ' A True result here leads to the confirmation question below.
            vExiste = VerificaSeExiste("")
            If vExiste Then
                ' vExiste now means "go ahead": only Yes proceeds, while No and Cancel both skip
                ' the save.
                vExiste = MessageBox.Show("Já existe tarifas cadastrada em " & Format(Convert.ToDateTime(Me.cmbData.Text), "dd/MM/yyyy") & "! Deseja continuar mesmo assim?", "Confirmação de Inclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes
            Else
                ' With no existing tariffs the save proceeds without asking.
                vExiste = True
            End If

            If vExiste Then
                ' The range is 4, one step per group, and each step's label names the group about
                ' to be saved.
                Call BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, 4, "")
                Call BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, " Grupo A ")
                ' Each call pairs a codes grid with its values grid, in the order A, B
                ' conventional, B low income, B white.
                Call MontaTarifa(Me.mfgGrupoACodigos, Me.mfgGrupoA)
                Call BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, " Grupo B Convenional ")
                Call MontaTarifa(Me.mfgGrupoBCNCodigos, Me.mfgGrupoBCN)

                Call BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, " Grupo B Baixa Renda ")
                Call MontaTarifa(Me.mfgGrupoBBXCodigos, Me.mfgGrupoBBX)
                Call BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, " Grupo B Branca")
                Call MontaTarifa(Me.mfgGrupoBBRCodigos, Me.mfgGrupoBBR)
            End If
            ' When the user declined, the counter is still zero, so the form just returns without
            ' a success message.
            If vQtdErros = 0 Then
                Me.lblInfo.Text = String.Empty
                Me.lblInfo.Refresh()
                If vExiste Then
                    MessageBox.Show("Gravação concluída com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ' This message appears instead of the success message whenever the counter is
                ' nonzero.
                MessageBox.Show("Gravação concluída com erros, favor verificar a digitação.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            LigDes(True)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            LigDes(True)
            Me.Cursor = Cursors.Default
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Opens the tariff composition form and gives it a reference to this form.
    ''' </summary>
    Private Sub cmdComposicao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdComposicao.Click
        Dim frm As frmCadastroComposicaoTarifa
        Try
            ' This uses the default instance of the form, so frm and the name used in Show are the
            ' same object.
            frm = frmCadastroComposicaoTarifa
            ' The parameters are set before Show, so the other form has this form's reference when
            ' it first appears.
            Call frm.SetaParametros(Me)
            frmCadastroComposicaoTarifa.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Esc closes the form through the same path as the close button.
    ''' </summary>
    Private Sub frmCadTarifas_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Code 27 is Esc; the close handler is called directly with a new, empty EventArgs.
            If KeyAscii = 27 Then cmdFechar_Click(cmdFechar, New System.EventArgs())
            ' The character is written back unchanged, so other keys pass through as typed.
            eventArgs.KeyChar = Chr(KeyAscii)
            ' A null character is marked handled, so it is not processed further.
            If KeyAscii = 0 Then eventArgs.Handled = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
