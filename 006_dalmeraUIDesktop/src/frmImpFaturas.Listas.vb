' Fills and switches the selection controls of the invoice generation form. CarregaListas reads
' either the nftransicao or the nf repository for the chosen month/year and group. It loads the
' route, due-date and tariff list views, each with an "all" entry first, and advances the progress
' bar through BarraProgresso. LigDesPorFatura enables frames and invoice-number boxes to match the
' option buttons, and CheckAllListView sets the check mark on a whole list. Each routine here
' answers an exception by calling lDeleteTempAll for strUsuarioGeradorFatura and then showing
' Err.Description with the routine's name.
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class frmImpFaturas
    Inherits System.Windows.Forms.Form

#Region "Funções de Checar e Checar Lista de Visão"
    ''' <summary>
    ''' Sets Checked to vCheck on every item of vlist, so one call checks or clears a whole list; an
    ''' empty list simply skips the loop.
    ''' </summary>
    Private Sub CheckAllListView(ByRef vlist As ListView, ByVal vCheck As Boolean)
        Dim classeApiGeraFatura As New classAPIGerarFaturas
        Try
            'Marca todos os itens do respectivo ListView 
            For l As Integer = 0 To vlist.Items.Count - 1
                vlist.Items(l).Checked = vCheck
            Next
            Exit Sub
        Catch ex As Exception
            ' Same cleanup-then-message pattern as the other routines here: temporary data for the
            ' generating user is deleted before the error is reported.
            classeApiGeraFatura.lDeleteTempAll(strUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CheckAllListView" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list views through IniciaListaVisao, then enables only the frame whose option
    ''' button is selected, and finally adjusts the controls inside the active mode.
    ''' </summary>
    Private Sub LigDesPorFatura()
        Dim classeApiGeraFatura As New classAPIGerarFaturas
        Try
            Call IniciaListaVisao()

            ' Each frame receives its own option button's Checked value, so the three frames
            ' follow the selection independently.
            Call SetaStatusFrame(fmeSelecao, opbSelecao.Checked)
            Call SetaStatusFrame(fmeZLC, opbZLC.Checked)
            Call SetaStatusFrame(fmeFatura, opbFatura.Checked)

            If opbFatura.Checked = True Then
                With txtNumNf
                    .Enabled = opbAvulsa.Checked
                    ' IIf works on OLE colour integers, which are then turned back into a Color:
                    ' Window when the box can be edited, Control so a disabled box looks greyed.
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(opbAvulsa.Checked = True, System.Drawing.ColorTranslator.ToOle(SystemColors.Window), System.Drawing.ColorTranslator.ToOle(SystemColors.Control)))
                End With

                ' The start and end boxes of a range are always switched together, and only while
                ' opbFaixa is selected.
                With txtNumNfIni
                    .Enabled = opbFaixa.Checked
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(opbFaixa.Checked = True, System.Drawing.ColorTranslator.ToOle(SystemColors.Window), System.Drawing.ColorTranslator.ToOle(SystemColors.Control)))
                End With

                With txtNumNfFim
                    .Enabled = opbFaixa.Checked
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(opbFaixa.Checked = True, System.Drawing.ColorTranslator.ToOle(SystemColors.Window), System.Drawing.ColorTranslator.ToOle(SystemColors.Control)))
                End With
            Else
                If opbZLC.Checked = True Then
                    ' In ZLC mode this check box is usable only while chkOpcional is fully
                    ' Checked; Indeterminate counts as not checked.
                    chkVerificaCriaTempItemFatura.Enabled = chkOpcional.CheckState = CheckState.Checked
                End If
            End If
        Catch ex As Exception
            classeApiGeraFatura.lDeleteTempAll(strUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDesPorFatura" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Rotinas de manipulação de Componentes"
    ''' <summary>
    ''' Clears the three list views and refills them from the table picked by chkNfTrans, filtering
    ''' by month/year, istrGrupo and the complementary-invoice option. Route, due-date and tariff
    ''' lists are loaded in that order, and the later two are loaded only when the route query
    ''' returns rows.
    ''' </summary>
    Private Sub CarregaListas()
        Dim classeApiGeraFatura As New classAPIGerarFaturas
        Dim strRota As String
        Dim MesAno As String
        Dim Data As String
        Dim Tarifa As String

        Dim NfEnt As New Entidade.entidadeNf
        Dim NfRep As New BLL.Repositorio.repositorioNf

        Dim NfTrans As New Entidade.entidadeNfTransicao
        Dim NfTransRep As New BLL.Repositorio.repositorioNfTransicao
        ' Left untyped, so Count and For Each on the repository result are resolved late-bound at
        ' run time.
        Dim arlTmp
        Try
            'Datas No Formato MM/YYYY
            MesAno = VB6.Format(dtpMesAno.Value, "mm/yyyy")

            'Limpa as listas
            lvsRota.Items.Clear()
            lvsVenc.Items.Clear()
            lvsTarifas.Items.Clear()
            ' Lets pending window messages run so the cleared lists repaint before the queries
            ' block the UI thread.
            Application.DoEvents()
            lblInfo.Text = " Buscando as faturas por rota de leitura, aguarde... "
            lblInfo.Refresh()
            ' istrTabela is a class-level field, so the table chosen here stays visible to the
            ' rest of the form after this routine ends.
            istrTabela = IIf(chkNfTrans.CheckState = CheckState.Checked, "nftransicao", "nf")

            'Carrega Rotas 
            If istrTabela.ToUpper = "NFTRANSICAO" Then
                NfTrans.MESANO = MesAno
                NfTrans.GRUPO = istrGrupo
                ' FATURA_COMPLEMENTAR is fixed at 0 while AGENCIA receives the comparison text " >
                ' " or " = ", depending on chkFatComplementar.
                NfTrans.FATURA_COMPLEMENTAR = 0
                If chkFatComplementar.CheckState = CheckState.Checked Then
                    NfTrans.AGENCIA = " > "
                Else
                    NfTrans.AGENCIA = " = "
                End If
                arlTmp = NfTransRep.Select_12(NfTrans)

                ' With no routes the other two queries are not run; the lists stay empty because
                ' they were cleared above.
                If arlTmp.Count <> 0 Then
                    ' BarraProgresso is first called with 0 and the total to set the bar up, then
                    ' once per item with 1 to step it; 40 routes give one setup call and 40 step
                    ' calls.
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, arlTmp.Count, "")
                    ' Putting the "all" entry first means index 0 is the catch-all, and real
                    ' routes start at index 1.
                    lvsRota.Items.Add("Todas as rotas")
                    For Each objNfTrans As Entidade.entidadeNfTransicao In arlTmp
                        ' A null route is listed as "0" rather than left out, so every row still
                        ' produces one list item.
                        strRota = IIf(IsDBNull(objNfTrans.ROTA) = True, "0", objNfTrans.ROTA)
                        lvsRota.Items.Add(strRota)
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Next


                    Application.DoEvents()
                    lblInfo.Text = " Buscando as faturas por vencimento, aguarde... "
                    lblInfo.Refresh()
                    'Carrega Datas de Vencimento
                    NfTrans.MESANO = MesAno
                    NfTrans.GRUPO = istrGrupo
                    NfTrans.FATURA_COMPLEMENTAR = 0
                    If chkFatComplementar.CheckState = CheckState.Checked Then
                        NfTrans.AGENCIA = " > "
                    Else
                        NfTrans.AGENCIA = " = "
                    End If
                    arlTmp = NfTransRep.Select_4(NfTrans)
                    If arlTmp.Count <> 0 Then
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, arlTmp.Count, "")
                        lvsVenc.Items.Add("Todos os vencimentos")
                        For Each objNfTrans As Entidade.entidadeNfTransicao In arlTmp
                            ' A null due date is replaced by 1900-01-01, which formats to
                            ' "01/01/1900" and is then skipped. Nulls never reach the list, but
                            ' they still step the progress bar.
                            Data = VB6.Format(CDate(IIf(IsDBNull(objNfTrans.DATAVENC) = True, "1900-01-01", objNfTrans.DATAVENC)), "dd/mm/yyyy")
                            If Data <> "01/01/1900" Then lvsVenc.Items.Add(Data)
                            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                        Next
                    End If

                    Application.DoEvents()
                    lblInfo.Text = " Buscando as faturas por grupo, aguarde... "
                    lblInfo.Refresh()
                    'Carrega Tarifa
                    NfTrans.MESANO = MesAno
                    NfTrans.GRUPO = istrGrupo
                    NfTrans.FATURA_COMPLEMENTAR = 0
                    If chkFatComplementar.CheckState = CheckState.Checked Then
                        NfTrans.AGENCIA = " > "
                    Else
                        NfTrans.AGENCIA = " = "
                    End If
                    arlTmp = NfTransRep.Select_4(NfTrans)
                    If arlTmp.Count <> 0 Then
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, arlTmp.Count, "")
                        lvsTarifas.Items.Add("Todos os grupos")
                        For Each objNfTrans As Entidade.entidadeNfTransicao In arlTmp
                            ' A null or blank tariff becomes "01A400"; for example "   " trims to
                            ' String.Empty and is then replaced.
                            Tarifa = Trim(IIf(IsDBNull(objNfTrans.TA) = True, "01A400", objNfTrans.TA))
                            If Tarifa = String.Empty Then Tarifa = "01A400"
                            lvsTarifas.Items.Add(Tarifa)
                            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                        Next
                    End If
                Else
                    MessageBox.Show("Não existe faturas para o mês informado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            ElseIf istrTabela.ToUpper = "NF" Then
                NfEnt.MESANO = MesAno
                NfEnt.GRUPO = istrGrupo
                NfEnt.FATURA_COMPLEMENTAR = 0
                If chkFatComplementar.CheckState = CheckState.Checked Then
                    NfEnt.AGENCIA = " > "
                Else
                    NfEnt.AGENCIA = " = "
                End If
                arlTmp = NfRep.Select_23(NfEnt)
                If arlTmp.Count <> 0 Then
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, arlTmp.Count, "")
                    lvsRota.Items.Add("Todas as rotas")
                    For Each objNfEntr As Entidade.entidadeNf In arlTmp
                        strRota = IIf(IsDBNull(objNfEntr.ROTA) = True, "0", objNfEntr.ROTA)
                        lvsRota.Items.Add(strRota)
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Next

                    Application.DoEvents()
                    lblInfo.Text = " Buscando as faturas por vencimento, aguarde... "
                    lblInfo.Refresh()
                    'Carrega Datas de Vencimento
                    NfEnt.MESANO = MesAno
                    NfEnt.GRUPO = istrGrupo
                    NfEnt.FATURA_COMPLEMENTAR = 0
                    If chkFatComplementar.CheckState = CheckState.Checked Then
                        NfEnt.AGENCIA = " > "
                    Else
                        NfEnt.AGENCIA = " = "
                    End If
                    arlTmp = NfRep.Select_8(NfEnt)
                    If arlTmp.Count <> 0 Then
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, arlTmp.Count, "")
                        lvsVenc.Items.Add("Todos os vencimentos")
                        For Each objNfEntr As Entidade.entidadeNf In arlTmp
                            ' Same sentinel handling as the transition branch: a null date is
                            ' turned into "01/01/1900" and dropped from the list.
                            Data = VB6.Format(CDate(IIf(IsDBNull(objNfEntr.DATAVENC) = True, "1900-01-01", objNfEntr.DATAVENC)), "dd/mm/yyyy")
                            If Data <> "01/01/1900" Then lvsVenc.Items.Add(Data)
                            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                        Next
                    End If

                    Application.DoEvents()
                    lblInfo.Text = " Buscando as faturas por grupo, aguarde... "
                    lblInfo.Refresh()
                    'Carrega Tarifa
                    NfEnt.MESANO = MesAno
                    NfEnt.GRUPO = istrGrupo
                    NfEnt.FATURA_COMPLEMENTAR = 0
                    If chkFatComplementar.CheckState = CheckState.Checked Then
                        NfEnt.AGENCIA = " > "
                    Else
                        NfEnt.AGENCIA = " = "
                    End If
                    arlTmp = NfRep.Select_8(NfEnt)
                    If arlTmp.Count <> 0 Then
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, arlTmp.Count, "")
                        lvsTarifas.Items.Add("Todos os grupos")
                        For Each objNfEntr As Entidade.entidadeNf In arlTmp
                            ' A null or blank tariff falls back to "01A400", the same rule as in
                            ' the transition branch.
                            Tarifa = Trim(IIf(IsDBNull(objNfEntr.TA) = True, "01A400", objNfEntr.TA))
                            If Tarifa = String.Empty Then Tarifa = "01A400"
                            lvsTarifas.Items.Add(Tarifa)
                            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                        Next
                    End If
                Else
                    MessageBox.Show("Não existe faturas para o mês informado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            ' Reached after either branch, including when nothing was found, so the status text
            ' never stays on a "buscando" message.
            lblInfo.Text = String.Empty
            lblInfo.Refresh()
        Catch ex As Exception
            classeApiGeraFatura.lDeleteTempAll(strUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaListas" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Hands the e-mail dispatch record to the repository's Insert and reports through its return
    ''' value whether that call finished without an exception.
    ''' </summary>
    Private Function lInsert(ByRef objEnvioEmailFaturas As Entidade.entidadeEnvioEmailFaturas) As Boolean
        Dim classeApiGeraFatura As New classAPIGerarFaturas
        Dim RepEnvioEmailFaturas As New BLL.Repositorio.repositorioEnvioEmailFaturas
        Try
            Call RepEnvioEmailFaturas.Insert(objEnvioEmailFaturas)
            ' True only when Insert returned normally.
            lInsert = True
        Catch ex As Exception
            classeApiGeraFatura.lDeleteTempAll(strUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert  - EnvioEmailFaturas" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' False follows the temp cleanup and the error message, so a caller can stop its flow
            ' without showing a second message.
            lInsert = False
        End Try

    End Function

#End Region


End Class
