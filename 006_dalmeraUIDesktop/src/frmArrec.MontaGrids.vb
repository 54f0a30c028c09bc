' Lays out the column widths and header captions of the form's flex grids, and acts on the invoice
' row selected in mfgFaturas. MontaGrids defines the column layout of mfgFaturas, including three
' zero-width columns, and cmdExecutar_Click reads those same column indexes to get the invoice
' number, the month/year and any earlier payment deadline. cmdExecutar_Click then branches on the
' selected SSTab2 tab and the checked option button. It can request a second copy, build a
' statement through classAPIGerarFaturas, or open a centred panel for a deadline request or a
' reason entry. istrGrupo is shared state: it picks the group A or B statement routine and the
' mfgConsumos layout. desabilitaCampos and cmdFecharImp set which tabs, frames and grids are
' usable.
Imports dalmera.dalmeRa.Enumeradores
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmArrec
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Everything is taken from the current row of mfgFaturas. Columns 15, 16 and 17 are hidden in
    ''' MontaGrids, so the grid layout and these indexes must change together. Tabs 0 and 2 offer
    ''' second copy, statement or deadline request. Tab 1 offers statement or reversal. Any other
    ''' tab does nothing.
    ''' </summary>
    Private Sub cmdExecutar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExecutar.Click
        Dim frmF As New frmImpFaturas
        Dim pobjClassFatura As New classAPIGerarFaturas
        Dim pdatPrazoConcedido As Date
        Dim pstrNumFat As String
        Dim pdblNumNf As Double
        Dim blnOK As Boolean
        Dim strDtPgto As String

        Try
            blnOK = True
            With mfgFaturas
                ' Column 15 is converted implicitly into a Double. Non-numeric text raises an
                ' exception that the Catch below turns into a message box, and at that point
                ' nothing has been shown or generated yet.
                pdblNumNf = .get_TextMatrix(.Row, 15)
                pstrNumFat = .get_TextMatrix(.Row, 16)
                ' These labels belong to the deadline panel, filled here so it already shows the
                ' invoice, due date (column 0) and total (column 11). They are set before any
                ' branch runs, so they change even when no panel is opened.
                Me.labelNumNf.Text = CStr(pdblNumNf)
                Me.labelMesAno.Text = pstrNumFat
                Me.labelVencimento.Text = .get_TextMatrix(.Row, 0)
                Me.labelValor.Text = .get_TextMatrix(.Row, 11)

                ' Column 17 is used only when it parses as a date. Otherwise strDtPgto becomes
                ' empty, and the rest of the method treats empty as meaning no deadline has been
                ' given yet.
                strDtPgto = CStr(IIf(IsDate(.get_TextMatrix(.Row, 17)), .get_TextMatrix(.Row, 17), ""))
            End With
            ' Index 0 and index 2 share one branch, and index 1 has its own. The trailing comments
            ' name these tabs open, miscellaneous and paid.
            Select Case SSTab2.SelectedIndex
                Case 0, 2  'Abertas, Diversas
                    ' If no option button is checked, the Select ends without doing anything.
                    If optVia2.Checked = True Then
                        Call CobraSegundaVia(pdblNumNf, pstrNumFat)  'VIA 2

                    ElseIf optDemon.Checked = True Then                             ''Então, é demonstrativo de pagamento...
                        ' The form instance has to be attached to the class before
                        ' GeraFaturaGrupoA/B is called, because that is the form the class uses
                        ' for the report.
                        pobjClassFatura.frmImpFaturas = frmF ' Passando o Handle do Form para uma Classe que manipula o Report...

                        ' Any group other than "B" falls through to the group A routine here. The
                        ' paid tab below checks for "A" explicitly. The last argument is True on
                        ' this open-invoice path and False on the paid path.
                        If UCase(istrGrupo) = "B" Then  'Rotina de demonstrativo para mercado B
                            pobjClassFatura.GeraFaturaGrupoB("FORM", String.Empty, String.Empty, String.Empty, 2, pstrNumFat, pdblNumNf, 0, "nf", "", "", "", True)
                        Else                            ' Para mercado A                           
                            pobjClassFatura.GeraFaturaGrupoA("FORM", String.Empty, String.Empty, String.Empty, 2, pstrNumFat, pdblNumNf, 0, "nf", 0, "", "", "", "", True)
                        End If
                    ElseIf optpPrz.Checked = True Then

                        ' The warning is asked only when txtAviso contains this exact marker text.
                        ' Answering No sets blnOK to False, which skips both the second prompt and
                        ' the panel.
                        If InStr(1, txtAviso.Text, "*** +Inadimplente ***") > 0 Then
                            blnOK = MsgBox("Este consumidor esta na lista dos mais *** INADIMPLENTES ***!" & vbCrLf & _
                                           "Tem certeza que deseja dar prazo mesmo assim?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes
                        End If

                        ' This second prompt runs after the delinquency prompt, and only when
                        ' that prompt was accepted or not shown.
                        If blnOK = True And strDtPgto <> "" Then
                            If IsDate(strDtPgto) = True Then
                                blnOK = MsgBox("Já foi dado o prazo até " & VB6.Format(strDtPgto, "dd/mm/yyyy") & " para esta fatura" & vbCrLf & _
                                                "Tem certeza que deseja dar outro prazo mesmo assim?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes
                            End If
                        End If

                        ' When blnOK is set, the panel is opened with defaults: today's date, the
                        ' current user as requester, and a status line describing any earlier
                        ' deadline.
                        If blnOK = True Then

                            ' Formatting to dd/mm/yyyy and converting back drops the time of day.
                            ' For example, the current moment at 14:30 becomes the same day at
                            ' midnight, so the picker starts on a plain date.
                            Me.dtpPrazo.Value = CDate(VB6.Format(Date.Now, "dd/mm/yyyy"))
                            Me.txtSolicitantePrazo.Text = txtNomeU.Text

                            ' The fixed date 01/01/1900 is the value for no deadline, and the test
                            ' just below relies on it. An empty strDtPgto becomes that date and
                            ' shows "prazo não definido". Any real date is shown in dd/mm/yyyy in
                            ' the status text.
                            pdatPrazoConcedido = CDate(IIf(strDtPgto <> "", strDtPgto, "01/01/1900"))
                            If pdatPrazoConcedido = CDate("01/01/1900") Then
                                Me.labelStatusPrazo.Text = "Status: prazo não definido."
                            Else
                                Me.labelStatusPrazo.Text = "Status: o prazo para esta fatura já foi definido para " & VB6.Format(pdatPrazoConcedido, "dd/mm/yyyy") & "."
                            End If

                            With Me.fmePedidoDePrazo
                                ' The panel is centred by converting the form and frame sizes to
                                ' twips, halving the difference, and converting back to pixels.
                                ' For example, a form 800 pixels wide with a 400-pixel frame gives
                                ' Left = (800 − 400) / 2 = 200 pixels, when both conversions use
                                ' the same scale.
                                .Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(.Width)) / 2)
                                .Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Me.Height) - VB6.PixelsToTwipsY(.Height)) / 2)
                                .Enabled = True
                                .Visible = True
                            End With
                            ' Disabling the tab control and fmeFaturas leaves the deadline panel
                            ' as the only working area. This stops another invoice row or action
                            ' from being picked while the request is being filled in.
                            SSTab2.Enabled = False
                            fmeFaturas.Enabled = False
                            Me.dtpPrazo.Focus()
                        End If
                    End If
                ' Group "A" and group "B" are checked explicitly here, so any other istrGrupo
                ' value produces no statement on this tab.
                Case 1 ' Pagas
                    If optDemon.Checked = True Then
                        pobjClassFatura.frmImpFaturas = frmF ' Passando o Handle do Form para uma Classe que manipula o Report...

                        If UCase(istrGrupo) = "B" Then  'Rotina de demonstrativo para mercado B
                            pobjClassFatura.GeraFaturaGrupoB("FORM", String.Empty, String.Empty, String.Empty, 2, pstrNumFat, pdblNumNf, 0, "nf", "", "", "", False)
                        ElseIf UCase(istrGrupo) = "A" Then                            ' Para mercado A                           
                            pobjClassFatura.GeraFaturaGrupoA("FORM", String.Empty, String.Empty, String.Empty, 2, pstrNumFat, pdblNumNf, 0, "nf", 0, "", "", "", "", False)
                        End If
                    ElseIf optEstornar.Checked = True Then
                        ' The reason panel is centred with the same twips arithmetic as the
                        ' deadline panel, and the tab control and invoice frame are then disabled
                        ' in the same way.
                        With Me.fmeMotivo
                            .Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(.Width)) / 2)
                            .Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Me.Height) - VB6.PixelsToTwipsY(.Height)) / 2)
                            .Enabled = True
                            .Visible = True
                        End With
                        SSTab2.Enabled = False
                        fmeFaturas.Enabled = False
                        ' The reason text is limited to 79 typed characters, and this limit is set
                        ' again each time the panel opens.
                        txtMotivo.MaxLength = 79
                        txtMotivo.Focus()
                        ' The panel shows the invoice number and month/year so the reason entry is
                        ' visibly tied to the selected row.
                        Me.lblMotNumNf.Text = CStr(pdblNumNf)
                        Me.lblMotMesAno.Text = CStr(pstrNumFat)
                    End If
            End Select
            Exit Sub

        Catch eR As Exception
            ' The error is shown with the routine name and not rethrown. Labels or panels already
            ' changed before the failure stay as they are.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExecutar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdExpRet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExpRet.Click

    End Sub

    ''' <summary>
    ''' Reverses the state used while the invoice frame is open: it re-enables the button frame and
    ''' the three invoice grids and hides fmeFaturas.
    ''' </summary>
    Private Sub cmdFecharImp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFecharImp.Click


        Try
            fmeBotoes.Enabled = True
            fmeFaturas.Visible = False
            mfgAbertas.Enabled = True
            mfgPagas.Enabled = True
            mfgReserva.Enabled = True


        Catch eR As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFecharImp_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Enables and shows the first four SSTab2 pages and the three option buttons. Pages 4, 5 and 6
    ''' are disabled and hidden, and fmeAux(8) and fmeAux(9) are shown.
    ''' </summary>
    Private Sub desabilitaCampos()

        Try

            With SSTab2
                .TabPages(0).Enabled = True
                .TabPages(0).Visible = True
                mfgAbertas.Visible = True

                .TabPages(1).Enabled = True
                .TabPages(1).Visible = True

                .TabPages(2).Enabled = True
                .TabPages(2).Visible = True

                .TabPages(3).Enabled = True
                .TabPages(3).Visible = True

                ' Pages 4 to 6 are set both disabled and invisible, so they can't be reached by
                ' clicking or by keyboard.
                .TabPages(4).Enabled = False
                .TabPages(4).Visible = False

                .TabPages(5).Enabled = False
                .TabPages(6).Enabled = False
                .TabPages(5).Visible = False
                .TabPages(6).Visible = False

            End With

            ' These three option buttons pick the action taken on tabs 0 and 2 in
            ' cmdExecutar_Click, so enabling them makes each of those actions available again.
            optDemon.Enabled = True
            optVia2.Enabled = True
            optpPrz.Enabled = True

            fmeAux(8).Visible = True
            fmeAux(9).Visible = True

        Catch eR As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: desabilitaCampos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Writes row 0 captions and column widths for eight grids. Hidden columns get width 0, and
    ''' their cells can still be read with get_TextMatrix. mfgConsumos is laid out according to
    ''' istrGrupo, so that value has to be set before this runs. A grid is cleared only where Clear
    ''' or Rows = 1 appears.
    ''' </summary>
    Private Sub MontaGrids()


        Try
            With mfgAbertas
                ' Clear also erases the header text, so the captions below must be written after
                ' it. Rows = 1 then leaves only the header row.
                .Clear()
                .Rows = 1
                .ScrollBars = 2
                .set_ColWidth(0, 700)
                .set_ColWidth(1, 1000)
                .set_ColWidth(2, 1300)
                .set_ColWidth(3, 980)
                .set_ColWidth(4, 600)
                .set_ColWidth(5, 850)
                .set_ColWidth(6, 1000)
                .set_ColWidth(7, 10000)

                .set_TextMatrix(0, 0, "Mês/Ano")
                .set_TextMatrix(0, 1, "Vencimento")
                .set_TextMatrix(0, 2, "Valor (R$)")
                .set_TextMatrix(0, 3, "Fatura")
                .set_TextMatrix(0, 4, "Dias")
                .set_TextMatrix(0, 5, "Reaviso")
                .set_TextMatrix(0, 6, "Ped. Prazo")
                .set_TextMatrix(0, 7, "Nome")
            End With

            ' mfgReserva uses the same widths and captions as mfgAbertas but is neither cleared
            ' nor cut back to one row, so any rows it already holds remain.
            With mfgReserva
                .set_ColWidth(0, 700)
                .set_ColWidth(1, 1000)
                .set_ColWidth(2, 1300)
                .set_ColWidth(3, 980)
                .set_ColWidth(4, 600)
                .set_ColWidth(5, 850)
                .set_ColWidth(6, 1000)
                .set_ColWidth(7, 10000)

                .set_TextMatrix(0, 0, "Mês/Ano")
                .set_TextMatrix(0, 1, "Vencimento")
                .set_TextMatrix(0, 2, "Valor (R$)")
                .set_TextMatrix(0, 3, "Fatura")
                .set_TextMatrix(0, 4, "Dias")
                .set_TextMatrix(0, 5, "Reaviso")
                .set_TextMatrix(0, 6, "Ped. Prazo")
                .set_TextMatrix(0, 7, "Nome")
            End With

            ' The paid-invoice grid has nine columns. Payment date, bank and status take the
            ' places used for days and reminder in the open-invoice layout.
            With mfgPagas
                .set_ColWidth(0, 900)
                .set_ColWidth(1, 1000)
                .set_ColWidth(2, 1500)
                .set_ColWidth(3, 1100)
                .set_ColWidth(4, 1000)
                .set_ColWidth(5, 1500)
                .set_ColWidth(6, 1000)
                .set_ColWidth(7, 3100)
                .set_ColWidth(8, 1000)

                .set_TextMatrix(0, 0, "Mês/Ano")
                .set_TextMatrix(0, 1, "Vencimento")
                .set_TextMatrix(0, 2, "Valor (R$)")
                .set_TextMatrix(0, 3, "Fatura")
                .set_TextMatrix(0, 4, "Pagamento")
                .set_TextMatrix(0, 5, "Banco")
                .set_TextMatrix(0, 6, "Ped. Prazo")
                .set_TextMatrix(0, 7, "Nome")
                .set_TextMatrix(0, 8, "Situação")
            End With

            With mfgConsumos
                ' Group A gets 12 columns with peak and off-peak consumption and demand, while
                ' group B gets 11. For any other istrGrupo value the column count and captions of
                ' mfgConsumos are left untouched.
                If UCase(istrGrupo) = "A" Then
                    .Cols = 12
                    .ScrollBars = 2
                    .set_ColWidth(0, 750)
                    .set_ColWidth(1, 1000)
                    .set_ColWidth(2, 1000)
                    .set_ColWidth(3, 1000)
                    .set_ColWidth(4, 1000)
                    .set_ColWidth(5, 1000)
                    .set_ColWidth(6, 1000)
                    .set_ColWidth(7, 1000)
                    .set_ColWidth(8, 500)
                    .set_ColWidth(9, 1000)
                    .set_ColWidth(10, 1000)
                    .set_ColWidth(11, 10000)
                    .set_TextMatrix(0, 0, "Mês/Ano")
                    .set_TextMatrix(0, 1, "Consumo P")
                    .set_TextMatrix(0, 2, "Consumo FP")
                    .set_TextMatrix(0, 3, "Demanda P")
                    .set_TextMatrix(0, 4, "Demanda FP")
                    .set_TextMatrix(0, 5, "Data Leitura")
                    .set_TextMatrix(0, 6, "Leitura")
                    .set_TextMatrix(0, 7, "Leitura Anterior")
                    .set_TextMatrix(0, 8, "Dias")
                    .set_TextMatrix(0, 9, "Fatura")
                    .set_TextMatrix(0, 10, "kWh")
                    .set_TextMatrix(0, 11, " ")
                ElseIf UCase(istrGrupo) = "B" Then
                    .Cols = 11
                    .ScrollBars = 2
                    .set_ColWidth(0, 1000)
                    .set_ColWidth(1, 1000)
                    .set_ColWidth(2, 1000)
                    .set_ColWidth(3, 1000)
                    .set_ColWidth(4, 1000)
                    .set_ColWidth(5, 1000)
                    .set_ColWidth(6, 1000)
                    .set_ColWidth(7, 1000)
                    ' Columns 8 and 9 are present in group B but hidden and have empty captions,
                    ' so group B keeps the same column count as its data. The last column is wide
                    ' and blank, which fills the remaining grid width.
                    .set_ColWidth(8, 0)
                    .set_ColWidth(9, 0)
                    .set_ColWidth(10, 10000)
                    .set_TextMatrix(0, 0, "Mês/Ano")
                    .set_TextMatrix(0, 1, "kWh Lido")
                    .set_TextMatrix(0, 2, "kWh Fat.")
                    .set_TextMatrix(0, 3, "Data Leitura")
                    .set_TextMatrix(0, 4, "Leitura")
                    .set_TextMatrix(0, 5, "Leitura Ant.")
                    .set_TextMatrix(0, 6, "Dias")
                    .set_TextMatrix(0, 7, "Fatura")
                    .set_TextMatrix(0, 8, "")
                    .set_TextMatrix(0, 9, "")
                    .set_TextMatrix(0, 10, "")
                End If

            End With


            ' Column 0 (due date) and column 11 (total) are read by cmdExecutar_Click. It also
            ' reads the zero-width columns 15 (invoice number), 16 (month/year) and 17 (deadline).
            ' Changing any of these indexes means changing that method as well.
            With mfgFaturas
                .set_ColWidth(0, 1200)  'Data de Vencimento
                .set_ColWidth(1, 1200)  'Data Apresentação
                .set_ColWidth(2, 1000) 'Leitura
                .set_ColWidth(3, 1000) 'Leitura Anterior
                .set_ColWidth(4, 1000) 'Base ICMS
                .set_ColWidth(5, 1000)  'Aliquota ICMS
                .set_ColWidth(6, 1000) 'Valor ICMS
                .set_ColWidth(7, 1000)  'Consumo
                .set_ColWidth(8, 1000)  'Arredondamento
                .set_ColWidth(9, 500)  'CIP
                .set_ColWidth(10, 800)  'Classe
                .set_ColWidth(11, 1000)   'Total
                .set_ColWidth(12, 1000)   'KWH Consumido
                .set_ColWidth(13, 1200) 'Data Pagamento
                .set_ColWidth(14, 1000) 'Arrecadador

                ' Zero width hides these three columns from the user while keeping their values
                ' available to code reading the selected row.
                .set_ColWidth(15, 0) 'NumNf
                .set_ColWidth(16, 0) 'MesAno
                .set_ColWidth(17, 0) 'Pedido Prazo

                .set_TextMatrix(0, 0, "Vencimento")
                .set_TextMatrix(0, 1, "Apresentação")
                .set_TextMatrix(0, 2, "Leitura")
                .set_TextMatrix(0, 3, "Leitura Anterior")
                .set_TextMatrix(0, 4, "Base ICMS")
                .set_TextMatrix(0, 5, "Alíquota ICMS")
                .set_TextMatrix(0, 6, "Valor ICMS")
                .set_TextMatrix(0, 7, "Consumo")
                .set_TextMatrix(0, 8, "Arredondamento")
                .set_TextMatrix(0, 9, "CIP")
                .set_TextMatrix(0, 10, "Classe")
                .set_TextMatrix(0, 11, "Total (R$)")
                .set_TextMatrix(0, 12, "kWh Consumido")
                .set_TextMatrix(0, 13, "Data Pagamento")
                .set_TextMatrix(0, 14, "Arrecadador")

                .set_TextMatrix(0, 15, "NumNf")
                .set_TextMatrix(0, 16, "MesAno")
                .set_TextMatrix(0, 17, "Pedido Prazo")

            End With

            ' The service-request grid is cleared down to its header and has 20 columns. Only the
            ' code, protocol, request date, description, requester, completion date, priority and
            ' status columns have visible widths.
            With msfgSolServ
                .Clear()
                .Rows = 1
                .ScrollBars = 2
                .set_ColWidth(0, 0)
                .set_ColWidth(1, 1000)
                .set_ColWidth(2, 1400)
                .set_ColWidth(3, 1000)
                .set_ColWidth(4, 3050)
                .set_ColWidth(5, 0)
                .set_ColWidth(6, 2900)
                .set_ColWidth(7, 0)
                .set_ColWidth(8, 0)
                .set_ColWidth(9, 1000)
                .set_ColWidth(10, 0)
                .set_ColWidth(11, 0)
                .set_ColWidth(12, 850)
                .set_ColWidth(13, 0)
                .set_ColWidth(14, 0)
                .set_ColWidth(15, 1000)
                .set_ColWidth(16, 0)
                .set_ColWidth(17, 0)
                .set_ColWidth(18, 0)
                .set_ColWidth(19, 0)

                .set_TextMatrix(0, 0, "Identificação")
                .set_TextMatrix(0, 1, "Código")
                .set_TextMatrix(0, 2, "Protocolo")
                .set_TextMatrix(0, 3, "Data Ped.")
                .set_TextMatrix(0, 4, "Descrição do Serviço")
                .set_TextMatrix(0, 5, "Valor (R$)")
                .set_TextMatrix(0, 6, "Solicitante")
                .set_TextMatrix(0, 7, "Unid_ID")
                .set_TextMatrix(0, 8, "Grupo")
                .set_TextMatrix(0, 9, "Data Concl.")
                .set_TextMatrix(0, 10, "Hora Solicitação")
                .set_TextMatrix(0, 11, "Hora Conclusão")
                .set_TextMatrix(0, 12, "Prioridade")
                .set_TextMatrix(0, 13, "Feito Por")
                .set_TextMatrix(0, 14, "Região")
                .set_TextMatrix(0, 15, "Situação")
                .set_TextMatrix(0, 16, "Descrição Serviço")
                .set_TextMatrix(0, 17, "Nome Unidade")
                .set_TextMatrix(0, 18, "Fase")
                .set_TextMatrix(0, 19, "Classe")
            End With

            ' The complaint grid is cut back to the header row without Clear, and then gets 25
            ' captions. Most columns are hidden, and only dates, times, complaint type, priority,
            ' status and the procedente column are shown.
            With msfgReclam
                .Rows = 1
                .ScrollBars = 2
                .set_ColWidth(0, 1000)
                .set_ColWidth(1, 1400)
                .set_ColWidth(2, 940)
                .set_ColWidth(3, 510)
                .set_ColWidth(4, 940)
                .set_ColWidth(5, 510)
                .set_ColWidth(6, 0)
                .set_ColWidth(7, 0)
                .set_ColWidth(8, 0)
                .set_ColWidth(9, 0)
                .set_ColWidth(10, 0)
                .set_ColWidth(11, 3950)
                .set_ColWidth(12, 0)
                .set_ColWidth(13, 0)
                .set_ColWidth(14, 0)
                .set_ColWidth(15, 0)
                .set_ColWidth(16, 0)
                .set_ColWidth(17, 850)
                .set_ColWidth(18, 0)
                .set_ColWidth(19, 0)
                .set_ColWidth(20, 0)
                .set_ColWidth(21, 0)
                .set_ColWidth(22, 0)
                .set_ColWidth(23, 1000)
                .set_ColWidth(24, 950)

                .set_TextMatrix(0, 0, "Código")
                .set_TextMatrix(0, 1, "Protocolo")
                .set_TextMatrix(0, 2, "Pedido")
                .set_TextMatrix(0, 3, "Hora")
                .set_TextMatrix(0, 4, "Conclusão")
                .set_TextMatrix(0, 5, "Hora")
                .set_TextMatrix(0, 6, "Cancelado")
                .set_TextMatrix(0, 7, "Hora")
                .set_TextMatrix(0, 8, "Estorno")
                .set_TextMatrix(0, 9, "Hora")
                .set_TextMatrix(0, 10, "Código Tipo Reclamação")
                .set_TextMatrix(0, 11, "Tipo Reclamação")
                .set_TextMatrix(0, 12, "Texto da Reclamação")
                .set_TextMatrix(0, 13, "Texto da Conclusão")
                .set_TextMatrix(0, 14, "Texto do Cancelamento")
                .set_TextMatrix(0, 15, "Texto do Estorno")
                .set_TextMatrix(0, 16, "Código Prioridade")
                .set_TextMatrix(0, 17, "Prioridade")
                .set_TextMatrix(0, 18, "Código Origem")
                .set_TextMatrix(0, 19, "Origem")
                .set_TextMatrix(0, 20, "Código Região")
                .set_TextMatrix(0, 21, "Região")
                .set_TextMatrix(0, 22, "Código Situação")
                .set_TextMatrix(0, 23, "Situação")
                .set_TextMatrix(0, 24, "Procedente")

            End With
            ' The consumer open-invoice grid copies the mfgAbertas layout and is also cleared down
            ' to its header. Its last column is captioned "ZLC" and has its alignment set through
            ' set_ColAlignment.
            With mfgAbertasConsumidor
                .Clear()
                .Rows = 1
                .ScrollBars = 2
                .set_ColWidth(0, 700)
                .set_ColWidth(1, 1000)
                .set_ColWidth(2, 1300)
                .set_ColWidth(3, 980)
                .set_ColWidth(4, 600)
                .set_ColWidth(5, 850)
                .set_ColWidth(6, 1000)
                .set_ColWidth(7, 10000)
                .set_ColAlignment(7, 1)

                .set_TextMatrix(0, 0, "Mês/Ano")
                .set_TextMatrix(0, 1, "Vencimento")
                .set_TextMatrix(0, 2, "Valor (R$)")
                .set_TextMatrix(0, 3, "Fatura")
                .set_TextMatrix(0, 4, "Dias")
                .set_TextMatrix(0, 5, "Reaviso")
                .set_TextMatrix(0, 6, "Ped. Prazo")
                .set_TextMatrix(0, 7, "ZLC")
            End With
        Catch eR As Exception
            ' A failure leaves every grid configured before that point as it is, and the grids
            ' after it are not set up at all.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrids", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

End Class
