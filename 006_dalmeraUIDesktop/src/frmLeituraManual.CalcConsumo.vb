' Meter-reading consumption calculations and screen helpers for the manual reading form, all
' working on the main grid mfgLeitura and the history grid mfgConsumos. CalcConsumoLido_Caderno
' turns a previous and a current reading into consumption and handles the meter turning over past
' its highest value, while CalcIrriganteConsumo and CalcBrancaConsumo feed text box readings
' through CalcConsumoLido for the secondary registers. AtualizaLabels must call
' PreenncherGridConsumos before TrataMedia, because TrataMedia reads the average that
' PreenncherGridConsumos copies into mfgConsumos. Shared form state (iblnCarga, ilngLinha,
' idblPercentual) controls when labels refresh, which grid row feeds the calculations and how wide
' the average tolerance band is.
Imports VB = Microsoft.VisualBasic   'Biblioteca com funções de tratamento para variaveis
Imports System.Configuration         'Biblioteca para ler o arquivo de parametros do projeto (app.config)

Imports ente = dalmera.ENTIDADE
Imports bll = dalmera.BLL

Partial Friend Class frmLeituraManual
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns adblMedia unchanged when aintGeraMedia is 1, 0 for a negative current reading, and
    ''' otherwise the reading difference times adblConstante plus adblResiduo, passed through
    ''' Arredondar with 0. Any exception is swallowed before the result is assigned, so the function
    ''' then returns the Double default 0.
    ''' </summary>
    Public Function CalcConsumoLido_Caderno(ByVal adblLeiAnt As Double, ByVal adblLeitAtual As Double, ByVal adblConstante As Double, ByVal aintGeraMedia As Short, ByVal adblResiduo As Double, ByVal adblMedia As Double) As Double
        Dim dblConsumo As Double
        Dim dblModula As Double

        Try

            If aintGeraMedia <> 1 Then
                If adblLeitAtual >= 0 Then
                    ' A current reading below the previous one is treated as the meter turning
                    ' over. The number of digits in the previous reading's integer part picks the
                    ' highest value, and the current reading is shifted past it. Example: previous
                    ' 9950 has 4 digits, so current 30 becomes 9999 + 30 + 1 = 10029.
                    If adblLeitAtual - adblLeiAnt < 0 Then
                        Select Case Len(CStr(Truncate(adblLeiAnt, 0)))
                            Case 3
                                dblModula = 999
                                dblModula = dblModula + adblLeitAtual + 1
                            Case 4
                                dblModula = 9999
                                dblModula = dblModula + adblLeitAtual + 1
                            Case 5
                                dblModula = 99999
                                dblModula = dblModula + adblLeitAtual + 1
                            Case 6
                                dblModula = 999999
                                dblModula = dblModula + adblLeitAtual + 1
                            Case 7
                                dblModula = 9999999
                                dblModula = dblModula + adblLeitAtual + 1
                            Case 8
                                dblModula = 99999999
                                dblModula = dblModula + adblLeitAtual + 1
                            Case 9
                                dblModula = 999999999
                                dblModula = dblModula + adblLeitAtual + 1
                        End Select
                    Else
                        'CASO  O CONSUMO EH ZERO MAS LEU (FAZ O CONSUMO SER IGUAL A QUANTIDADE DE DIGITOS PLOTADOS NA CAMERA DO MEDIDOR)
                        If adblLeitAtual = 0 Then
                            adblLeitAtual = dblModula
                        Else
                            dblModula = adblLeitAtual
                        End If
                    End If
                    ' After a matched turnover, dblModula is always above the previous reading, so
                    ' this branch is taken only when dblModula stayed 0. Example: previous 50 and
                    ' current 20 give just the rounded adblResiduo.
                    If adblLeiAnt > dblModula Then
                        dblConsumo = Arredondar(dblModula * adblConstante + adblResiduo, 0)
                    Else
                        ' This is the normal path. Example: previous 1200, current 1350, constant
                        ' 1 and residue 0 give 150. After the turnover above, 10029 - 9950 = 79
                        ' times the constant.
                        dblConsumo = Arredondar((dblModula - adblLeiAnt) * adblConstante + adblResiduo, 0)
                    End If
                Else
                    dblConsumo = 0
                End If
            Else
                dblConsumo = adblMedia
            End If

            CalcConsumoLido_Caderno = dblConsumo

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Passing True enables the search, filter and action controls and restores the default cursor.
    ''' Passing False disables them and shows the wait cursor while work runs.
    ''' </summary>
    Private Sub HabilitaCampo(ByVal ablnTipo As Boolean)

        Try

            'FUNÇÃO QUE HABILITA OU DESABILITA OS CAMPOS

            Me.Cursor = IIf(ablnTipo, System.Windows.Forms.Cursors.Default, System.Windows.Forms.Cursors.WaitCursor)

            cmdBusca.Enabled = ablnTipo

            'Libera o botão de Ocorrência
            cmdOcorrencia.Enabled = CBool(IIf(mfgLeitura.Rows > 1, ablnTipo, False))
            ' These four buttons are set to False whichever value is passed.
            cmdReverso.Enabled = False
            cmdIrrigante.Enabled = False
            cmdTarifaBranca.Enabled = False

            cmdFotoEvidencia.Enabled = False

            cmdImprimir.Enabled = ablnTipo
            cmdGravar.Enabled = ablnTipo
            cmdFechar.Enabled = ablnTipo

            cmbRota.Enabled = ablnTipo
            cmbDiaVenc.Enabled = ablnTipo

            dtpLeitura.Enabled = ablnTipo
            dtpLeituraAnt.Enabled = ablnTipo
            cmbRotaIni.Enabled = ablnTipo
            cmbRotaFim.Enabled = ablnTipo

            chkCortados.Enabled = ablnTipo
            chkDesligados.Enabled = ablnTipo
            chkInativos.Enabled = ablnTipo
            chkLigados.Enabled = ablnTipo
            mfgLeitura.Enabled = ablnTipo
            chkLeituraAnt.Enabled = ablnTipo
            chkAntMaiorAtual.Enabled = ablnTipo
            chkLeituraZerada.Enabled = ablnTipo

            chkpercentualbaixo.Enabled = ablnTipo
            chkpercentual.Enabled = ablnTipo

            ' Lets the form repaint the new enabled states and cursor right away.
            Application.DoEvents()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Paints mfgLeitura rows in alternating colors from column 1 onward, then overlays status
    ''' colors. Redraw is turned off so the per-row repainting does not flicker.
    ''' </summary>
    Private Sub FlexCores(ByVal alngCorPar As Integer, ByVal alngCorImpar As Integer)

        Try

            Dim lintCont As Integer

            With Me.mfgLeitura
                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                .Redraw = False
                'Alterna cores das rotas
                For lintCont = 1 To .Rows - 1
                    .Row = lintCont
                    ' With flexFillRepeat, setting Col to 1 and ColSel to the last column paints
                    ' the whole row range in one assignment.
                    If EImpar(lintCont) = True Then
                        .Col = 1
                        .ColSel = .Cols - 1
                        .CellBackColor = System.Drawing.ColorTranslator.FromOle(alngCorImpar)
                    Else
                        .Col = 1
                        .ColSel = .Cols - 1
                        .CellBackColor = System.Drawing.ColorTranslator.FromOle(alngCorPar)
                    End If

                    ' A positive numeric value in column 17 marks an occurrence. The fill is
                    ' switched to single so that only column 11 is recolored: red (OLE &HFF) when
                    ' column 16 is 1, otherwise green. AtualizaLabels shows column 16 values 0 and
                    ' 1 as "( LIDO )" and "( MÉDIA )".
                    If Val(IIf(IsNumeric(.get_TextMatrix(lintCont, 17)), .get_TextMatrix(lintCont, 17), 0)) > 0 Then
                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle

                        ' Column 16 must hold a number whenever column 17 is positive. Otherwise
                        ' CDbl throws and the catch ends the whole loop.
                        If CDbl(.get_TextMatrix(lintCont, 16)) = 1 Then
                            .Row = lintCont
                            .Col = 11
                            .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
                        Else
                            .Row = lintCont
                            .Col = 11
                            .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF00&)
                        End If
                        ' Restores repeat fill so that the next row's range painting works again.
                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat

                    End If

                    'cor para imóveis que estão com controle de medidores por slots 
                    'vinculado a tabela  'fato_controle_medidor'
                    If Val(.get_TextMatrix(lintCont, 70)) = 1 Or Val(.get_TextMatrix(lintCont, 96)) = 1 Then
                        .Col = 1
                        .ColSel = .Cols - 1
                        .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF8080)
                    End If

                Next

                ' Leaves the grid in single fill with redraw on for later cell-by-cell formatting
                ' elsewhere.
                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                .Redraw = True
            End With

            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Refreshes the history grid and the occurrence, average warning and position labels for the
    ''' current mfgLeitura row. Errors are reported to the user in a message box.
    ''' </summary>
    Private Sub AtualizaLabels()

        'Atualiza ocorrências

        Try

            ' Tratamento para que os labels não sejam atualizados ao carregar o form
            If iblnCarga = True Then
                Exit Sub
            End If

            ' Must run first, because TrataMedia reads the average from mfgConsumos row 1, column
            ' 14, which this call fills from the selected row.
            PreenncherGridConsumos()

            Dim lstrTrataMedia As String

            With mfgLeitura
                If .Rows > 1 Then

                    lblLeitOcorrencias.Text = ""
                    lblOcorrencia.Text = ""

                    ' A column 17 text of "0" means there is no occurrence. Otherwise the column
                    ' 18 text is shown with a suffix that depends on column 16 (0 gives LIDO, 1
                    ' gives MÉDIA, any other value gives nothing).
                    If Trim(.get_TextMatrix(.Row, 17)) <> "0" Then
                        lblLeitOcorrencias.Text = .get_TextMatrix(.Row, 18) & " " & CStr(IIf(CDbl(.get_TextMatrix(.Row, 16)) = 0, "( LIDO )", IIf(CDbl(.get_TextMatrix(.Row, 16)) = 1, "( MÉDIA )", "")))
                    End If

                    ' TrataMedia can return Nothing. Len of Nothing is 0, so no separator is added
                    ' in that case.
                    lstrTrataMedia = TrataMedia()

                    ' The " - " separator is added only when both the occurrence text and the
                    ' warning are present.
                    If Trim(lblLeitOcorrencias.Text) <> "" And Len(lstrTrataMedia) > 0 Then
                        lblLeitOcorrencias.Text = lblLeitOcorrencias.Text & " - "
                    End If
                    lblLeitOcorrencias.Text = lblLeitOcorrencias.Text & lstrTrataMedia

                    lblLeitOcorrencias.Refresh()

                    ' Example: the current row 5 in a grid with 121 rows shows "[ 5 ] de [ 120 ]",
                    ' since the header row is not counted.
                    lblInfo.Text = " Consumidores: [ " & .Row & " ] de [ " & .Rows - 1 & " ]."
                    lblInfo.Refresh()

                    lblOcorrencia.Refresh()

                End If
            End With

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

        End Try

    End Sub

    ''' <summary>
    ''' Compares the current row's consumption (column 11) with a band of plus or minus
    ''' idblPercentual around the average. Example: average 100 and percentage 0.2 give the limits
    ''' 120 and 80, so 130 yields the ACIMA message and 70 yields the ABAIXO message. A consumption
    ''' of 0 or below yields an empty string.
    ''' </summary>
    Private Function TrataMedia() As String

        Dim strMensagem As String

        Try

            ' Tratamento para que os labels não sejam atualizados ao carregar o form
            If iblnCarga = True Then
                ' Leaving here without an assignment returns Nothing. The same happens when the
                ' grid has no data rows.
                Exit Function
            End If

            Dim ldblMedia As Double
            Dim ldblMax As Double
            Dim ldblmin As Double

            With mfgLeitura
                If .Rows > 1 Then

                    ' The average comes from the history grid, so PreenncherGridConsumos must
                    ' already have filled it. The value is formatted with two decimals and is
                    ' parsed back with CDbl under the current culture.
                    ldblMedia = CDbl(mfgConsumos.get_TextMatrix(1, 14))
                    ldblMax = ldblMedia + (ldblMedia * idblPercentual)
                    ldblmin = ldblMedia - (ldblMedia * idblPercentual)

                    If CDbl(.get_TextMatrix(.Row, 11)) > 0 And CDbl(.get_TextMatrix(.Row, 11)) > ldblMax Then
                        strMensagem = "ATENÇÃO! O consumo esta ACIMA dos " & idblPercentual * 100 & "% da média."
                    ElseIf CDbl(.get_TextMatrix(.Row, 11)) > 0 And CDbl(.get_TextMatrix(.Row, 11)) < ldblmin Then
                        strMensagem = "ATENÇÃO! O consumo esta ABAIXO dos " & idblPercentual * 100 & "% da média."
                    Else
                        strMensagem = ""
                    End If
                End If
            End With

            TrataMedia = strMensagem

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)

        End Try

    End Function

    ''' <summary>
    ''' Runs only when both irrigation reading boxes hold text. The third argument to
    ''' CalcConsumoLido is column 12 of row ilngLinha (0 when not numeric), and the fifth is
    ''' txtIrriganteResiduo. If any conversion fails, the exception is swallowed and txtIrrigantekWh
    ''' keeps its previous text.
    ''' </summary>
    Private Sub CalcIrriganteConsumo()

        Dim dblLeitAntIrri As Double
        Dim dblLeitAtualIrri As Double
        Dim dblResiduoIrri As Double

        Try

            With mfgLeitura
                If Trim(txtIrriganteLAtual.Text) <> "" And Trim(txtIrriganteLAnt.Text) <> "" Then
                    dblLeitAntIrri = CDbl(txtIrriganteLAnt.Text)
                    dblLeitAtualIrri = CDbl(txtIrriganteLAtual.Text)
                    dblResiduoIrri = CDbl(IIf(IsNumeric(.get_TextMatrix(ilngLinha, 12)), .get_TextMatrix(ilngLinha, 12), 0))

                    txtIrrigantekWh.Text = CStr(CalcConsumoLido(dblLeitAntIrri, dblLeitAtualIrri, dblResiduoIrri, 0, CDbl(txtIrriganteResiduo.Text), 0))
                End If
            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Computes the three time-band registers and their injected counterparts with CalcConsumoLido.
    ''' Each band's third argument comes from a column of row ilngLinha: ponta from 93,
    ''' intermediário from 94 and fora ponta from 95, with 1 used when the value is not numeric. The
    ''' injected registers reuse the same three columns. A failed conversion stops at that line:
    ''' boxes already computed keep their new values, and the later ones keep their old values.
    ''' </summary>
    Private Sub CalcBrancaConsumo()

        Try

            With mfgLeitura
                txtkWhPonta.Text = CStr(CalcConsumoLido(CDbl(txtLeitAnterPonta.Text), CDbl(txtLeitAtualPonta.Text), CDbl(IIf(IsNumeric(.get_TextMatrix(ilngLinha, 93)), .get_TextMatrix(ilngLinha, 93), 1)), 0, CDbl(txtResPonta.Text), 0))
                txtkWhIntermediario.Text = CStr(CalcConsumoLido(CDbl(txtLeitAnterIntermediario.Text), CDbl(txtLeitAtualIntermediario.Text), CDbl(IIf(IsNumeric(.get_TextMatrix(ilngLinha, 94)), .get_TextMatrix(ilngLinha, 94), 1)), 0, CDbl(txtResIntermediario.Text), 0))
                txtkWhForaPonta.Text = CStr(CalcConsumoLido(CDbl(txtLeitAnterForaPonta.Text), CDbl(txtLeitAtualForaPonta.Text), CDbl(IIf(IsNumeric(.get_TextMatrix(ilngLinha, 95)), .get_TextMatrix(ilngLinha, 95), 1)), 0, CDbl(txtResForaPonta.Text), 0))

                txtkWhInjPonta.Text = CStr(CalcConsumoLido(CDbl(txtLeitAnterInjPonta.Text), CDbl(txtLeitAtualInjPonta.Text), CDbl(IIf(IsNumeric(.get_TextMatrix(ilngLinha, 93)), .get_TextMatrix(ilngLinha, 93), 1)), 0, CDbl(txtResInjPonta.Text), 0))
                txtkWhInjIntermediario.Text = CStr(CalcConsumoLido(CDbl(txtLeitAnterInjIntermediario.Text), CDbl(txtLeitAtualInjIntermediario.Text), CDbl(IIf(IsNumeric(.get_TextMatrix(ilngLinha, 94)), .get_TextMatrix(ilngLinha, 94), 1)), 0, CDbl(txtResInjIntermediario.Text), 0))
                txtkWhInjForaPonta.Text = CStr(CalcConsumoLido(CDbl(txtLeitAnterInjForaPonta.Text), CDbl(txtLeitAtualInjForaPonta.Text), CDbl(IIf(IsNumeric(.get_TextMatrix(ilngLinha, 95)), .get_TextMatrix(ilngLinha, 95), 1)), 0, CDbl(txtResInjForaPonta.Text), 0))
            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds mfgConsumos from the row selected in mfgLeitura (RowSel). Columns 31 to 42 become
    ''' the month headers in row 0. Columns 19 to 30, 43 to 54 and 55 to 66 fill rows 1, 2 and 3 in
    ''' columns 1 to 12, and columns 67 to 69 supply the quantity, average and row 2 total.
    ''' </summary>
    Private Sub PreenncherGridConsumos()

        Try

            Dim lstrCorFundo As String

            With mfgConsumos
                .Cols = 15
                ' Clear wipes the previous consumer's text, so no stale values remain from a row
                ' with fewer entries.
                .Clear()

                .Redraw = False

                lstrCorFundo = System.Drawing.ColorTranslator.ToOle(.CellBackColor).ToString

                'KWH
                .set_TextMatrix(1, 0, "kWH")
                .set_TextMatrix(1, 1, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 19))
                .set_TextMatrix(1, 2, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 20))
                .set_TextMatrix(1, 3, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 21))
                .set_TextMatrix(1, 4, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 22))
                .set_TextMatrix(1, 5, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 23))
                .set_TextMatrix(1, 6, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 24))
                .set_TextMatrix(1, 7, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 25))
                .set_TextMatrix(1, 8, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 26))
                .set_TextMatrix(1, 9, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 27))
                .set_TextMatrix(1, 10, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 28))
                .set_TextMatrix(1, 11, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 29))
                .set_TextMatrix(1, 12, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 30))
                'MESES
                .set_TextMatrix(0, 0, "Meses")
                .set_TextMatrix(0, 1, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 31))
                .set_TextMatrix(0, 2, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 32))
                .set_TextMatrix(0, 3, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 33))
                .set_TextMatrix(0, 4, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 34))
                .set_TextMatrix(0, 5, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 35))
                .set_TextMatrix(0, 6, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 36))
                .set_TextMatrix(0, 7, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 37))
                .set_TextMatrix(0, 8, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 38))
                .set_TextMatrix(0, 9, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 39))
                .set_TextMatrix(0, 10, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 40))
                .set_TextMatrix(0, 11, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 41))
                .set_TextMatrix(0, 12, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 42))
                'OCOR.
                .set_TextMatrix(2, 0, "Ocor.")
                .set_TextMatrix(2, 1, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 43))
                .set_TextMatrix(2, 2, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 44))
                .set_TextMatrix(2, 3, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 45))
                .set_TextMatrix(2, 4, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 46))
                .set_TextMatrix(2, 5, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 47))
                .set_TextMatrix(2, 6, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 48))
                .set_TextMatrix(2, 7, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 49))
                .set_TextMatrix(2, 8, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 50))
                .set_TextMatrix(2, 9, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 51))
                .set_TextMatrix(2, 10, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 52))
                .set_TextMatrix(2, 11, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 53))
                .set_TextMatrix(2, 12, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 54))
                'DESC.
                .set_TextMatrix(3, 0, "Desc.")
                .set_TextMatrix(3, 1, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 55))
                .set_TextMatrix(3, 2, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 56))
                .set_TextMatrix(3, 3, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 57))
                .set_TextMatrix(3, 4, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 58))
                .set_TextMatrix(3, 5, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 59))
                .set_TextMatrix(3, 6, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 60))
                .set_TextMatrix(3, 7, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 61))
                .set_TextMatrix(3, 8, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 62))
                .set_TextMatrix(3, 9, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 63))
                .set_TextMatrix(3, 10, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 64))
                .set_TextMatrix(3, 11, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 65))
                .set_TextMatrix(3, 12, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 66))

                .set_TextMatrix(1, 13, mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 67))

                ' A non-numeric source becomes 0, so TrataMedia's CDbl on this cell always gets a
                ' number, for example "0.00" or "0,00" depending on the culture.
                .set_TextMatrix(1, 14, FormatNumber(IIf(IsNumeric(mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 68)), mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 68), 0), 2))

                .set_TextMatrix(2, 13, FormatNumber(IIf(IsNumeric(mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 69)), mfgLeitura.get_TextMatrix(mfgLeitura.RowSel, 69), 0), 2))

                .set_TextMatrix(0, 13, "Qtde")
                .set_TextMatrix(0, 14, "Média")

                .set_ColWidth(0, 0)
                .set_ColWidth(1, 0)
                .set_ColWidth(2, 0)
                .set_ColWidth(3, 0)
                .set_ColWidth(4, 0)
                .set_ColWidth(5, 0)
                .set_ColWidth(6, 0)
                .set_ColWidth(7, 0)
                .set_ColWidth(8, 0)
                .set_ColWidth(9, 0)
                .set_ColWidth(10, 0)
                .set_ColWidth(11, 0)
                .set_ColWidth(12, 0)
                .set_ColWidth(13, 0)
                .set_ColWidth(14, 0)

                .set_ColWidth(0, 700)
                .set_ColWidth(1, 700)
                .set_ColWidth(2, 700)
                .set_ColWidth(3, 700)
                .set_ColWidth(4, 700)
                .set_ColWidth(5, 700)
                .set_ColWidth(6, 700)
                .set_ColWidth(7, 700)
                .set_ColWidth(8, 700)
                .set_ColWidth(9, 700)
                .set_ColWidth(10, 700)
                .set_ColWidth(11, 700)
                .set_ColWidth(12, 700)
                .set_ColWidth(13, 550)
                ' The average column widens for long values. Up to 6 characters it is 700 twips;
                ' beyond that it gets 124 per character, so an 8-character value gives 992.
                .set_ColWidth(14, CInt(IIf(Len(.get_TextMatrix(1, 14)) <= 6, 700, Len(.get_TextMatrix(1, 14)) * 124)))

                ' Highlights the occurrence cell in row 2 for each month. It is bold red when the
                ' occurrence reads "MÉDIA", otherwise bold green when that month has a description
                ' in row 3.
                For i As Short = 1 To 12
                    If .get_TextMatrix(2, i) = "MÉDIA" Then
                        .Row = 2
                        .Col = i
                        .CellFontBold = True
                        .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
                    ElseIf .get_TextMatrix(3, i) <> "" Then
                        .Row = 2
                        .Col = i
                        .CellFontBold = True
                        .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF00&)
                    End If
                Next

                .Redraw = True
            End With

        Catch ex As Exception

        End Try

    End Sub

End Class
