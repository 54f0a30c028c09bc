' Builds and runs the MySQL query behind an invoice report from the filter controls of frmImpFat,
' and keeps those controls in states the query builder relies on. The Click handler of cmdVisual
' first picks a base query, titles and header fields by the service in impServ. It then appends
' one condition for each visible or enabled filter frame, builds the GROUP BY and ORDER BY
' clauses, and passes the text to the repository through objAtualizaBancoDados. The rows go into
' the shared dtGlobal, which a builder routine then reads for two of the services. The small event
' handlers tie the group boxes, due-day combo and bank options to one another.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Threading.Thread
Imports dalmera.DAL
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmImpFat
    Inherits System.Windows.Forms.Form

#Disable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
#Disable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
#Disable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
#Enable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
#Enable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
#Enable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
    Public WithEvents ProgressBarReaviso As System.Windows.Forms.ProgressBar
    Public WithEvents lblInfoReaviso As System.Windows.Forms.Label
    Public WithEvents lblPercReaviso As System.Windows.Forms.Label

#Disable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
#Disable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
    ''' <summary>
    ''' With the handler of chkGrupoB, this keeps at least one of the two group boxes checked:
    ''' unchecking A while B is clear checks B again, so the query builder never sees both boxes
    ''' clear.
    ''' </summary>
    Private Sub chkGrupoA_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGrupoA.CheckStateChanged
#Enable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
#Enable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
        If chkGrupoA.CheckState = CheckState.Unchecked Then
            If chkGrupoB.CheckState = CheckState.Unchecked Then
                chkGrupoB.CheckState = CheckState.Checked
            End If
        End If
        If chkGrupoA.CheckState = CheckState.Unchecked Then
        Else
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the group A handler: unchecking B while A is clear checks A again.
    ''' </summary>
    Private Sub chkGrupoB_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGrupoB.CheckStateChanged
        If chkGrupoB.CheckState = CheckState.Unchecked Then
            If chkGrupoA.CheckState = CheckState.Unchecked Then
                chkGrupoA.CheckState = CheckState.Checked
            End If
        End If
    End Sub
    ''' <summary>
    ''' Due-day selection only applies with the due-date filter on. Turning the filter off disables
    ''' the combo and puts it back to "GERAL", the value the query builder reads as no day range.
    ''' </summary>
    Private Sub chkVencimento_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkVencimento.CheckStateChanged
        If chkVencimento.CheckState = CheckState.Checked Then
            lblDias.Enabled = True
            cmbDias.Enabled = True
        Else
            lblDias.Enabled = False
            cmbDias.Enabled = False
            cmbDias.Text = "GERAL"
        End If
    End Sub
    ''' <summary>
    ''' An empty bank means all banks, so the synthetic option is disabled, the analytic one is
    ''' forced and grouping by bank is cleared. The TextChanged handler below repeats this so typed
    ''' text and list picks leave the form in the same state.
    ''' </summary>
    Private Sub cmbBancos_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBancos.SelectedIndexChanged
        If cmbBancos.Text <> "" Then
            OptSin.Enabled = True
        Else
            OptSin.Enabled = False
            OptAnal.Checked = True
            OptGrupoBan.CheckState = CheckState.Unchecked
        End If
    End Sub
    ''' <summary>
    ''' Same rule as on selection, for text typed into the combo or deleted from it.
    ''' </summary>
    Private Sub cmbBancos_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBancos.TextChanged
        If cmbBancos.Text <> "" Then
            OptSin.Enabled = True
        Else
            OptSin.Enabled = False
            OptAnal.Checked = True
            OptGrupoBan.CheckState = CheckState.Unchecked
        End If
    End Sub
    ''' <summary>
    ''' Stores the text left in the KWh combo in its Tag when focus moves away.
    ''' </summary>
    Private Sub cmbKWh_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbKWh.Leave
        cmbKWh.Tag = cmbKWh.Text
    End Sub
    Private Sub cmdProcConsID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcConsID.Click

    End Sub
    Private Sub cmdProcZLC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcZLC.Click

    End Sub
#Disable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
#Disable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
#Disable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
#Disable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
#Disable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
    ''' <summary>
    ''' Runs the whole report query, and its steps must stay in this order. The per-service block
    ''' sets strAux and the titles, the filter blocks append " and ..." conditions, and the grouping
    ''' blocks build GROUP BY and ORDER BY; only then is the text sent. The button stays disabled
    ''' from the start until a normal end, so a second click can't begin a run on top of this one.
    ''' </summary>
    Private Sub cmdVisual_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVisual.Click
#Enable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
#Enable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
#Enable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
#Enable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
#Enable Warning BC42105 ' Funções não retornam valor em todos os caminhos de código. Você quis dizer "Function"?
        Try
            Dim strAux As String
            Dim strAuxTot As String
            Dim strSQLGroupBy As String
            Dim strSQLSubTot As String
            Dim strAux1 As String
            Dim strAux2 As String

            ' Shows the wait cursor and lets the form repaint before the database work blocks the
            ' UI thread.
            Cursor = Cursors.WaitCursor
            Application.DoEvents()

            cmdVisual.Enabled = False
            'mensagem do campo impServ
            Select Case impServ

                ' Only these seven service names are handled. The inner Select picks each one's
                ' base query, and any other name falls to the message in Case Else.
                Case "Cart11", "Cart65", "Cart96", "Cart98", "Convênios e Diversos", "Reserva", "Serviços Taxados"
                    Select Case impServ
                        Case "Cart11"
                            ' Every base query already ends in a WHERE clause, so each filter
                            ' below can simply append " and ...". Cart11 leaves out rows whose
                            ' flgst is 'X'.
                            strAux = "select * from `nf` where flgst<> 'X' "
                            strTitulo = Me.Text
                            Call queGrupoTitulo()
                            Call queClasseSubTitulo2()
                            booLandCab = False
                            strTamCab = "3"
                        Case "Cart65"
                            ' Only rows with flgst 'P' are taken here, as for Cart98.
                            strAux = "select * from `nf` where flgst='P'"

                            strTitulo = Me.Text & " - Total - "

                            If txtPeriodoIni.Text <> "" Then
                                If txtPeriodoFin.Text <> "" Then
                                    strSubtitulo = "Arrecadação referente a " & txtPeriodoIni.Text & " até " & _
                                                   txtPeriodoFin.Text
                                Else
                                    ' With a start date but no end date, the start is cleared and
                                    ' the subtitle falls back to general. The period filter
                                    ' further down needs both dates, so no date condition is added
                                    ' either.
                                    txtPeriodoIni.Text = ""
                                    strSubtitulo = "Arrecadação geral"
                                End If
                            Else
                                strSubtitulo = "Arrecadação geral"
                            End If
                            Call queClasseSubTitulo2()
                            booLandCab = False
                            strTamCab = "4"

                        Case "Convênios e Diversos"
                            Dim strqueryEXEC As String = ""
                            ' The scratch tables are per machine: the name gets the computer name
                            ' as fSufixoEstacao gives it. For example, PC-FATURA01 gives
                            ' AUX_CONVENIOS_DIVERSOSPC_FATURA01. Both tables are emptied before
                            ' the query runs, even if the query later finds no rows.
                            strqueryEXEC = "DELETE FROM AUX_CONVENIOS_DIVERSOS" & fSufixoEstacao()
                            ' The same objExecAtualizaBancoDados object serves both statements;
                            ' QUERY_NAME is overwritten before each Execute.
                            objExecAtualizaBancoDados.QUERY_NAME = strqueryEXEC
                            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)

                            strqueryEXEC = ""
                            strqueryEXEC = "DELETE FROM AUX_CONVENIOS_DIVERSOS_2" & fSufixoEstacao()
                            objExecAtualizaBancoDados.QUERY_NAME = strqueryEXEC
                            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)

                            strAux = "select * from `nf` where flgst<>'X'"
                            strTitulo = Me.Text & " - Total - "
                            If txtPeriodoIni.Text <> "" Then
                                If txtPeriodoFin.Text <> "" Then
                                    strSubtitulo = "Referente a " & txtPeriodoIni.Text & " até " & _
                                                   txtPeriodoFin.Text
                                Else
                                    txtPeriodoIni.Text = ""
                                    strSubtitulo = "Geral"
                                End If
                            Else
                                strSubtitulo = "Geral"
                            End If
                            Call queClasseSubTitulo2()
                            booLandCab = False
                            strTamCab = "4"

                        Case "Serviços Taxados"
                            Dim strqueryEXEC As String = ""
                            ' The station's scratch table for taxed services is emptied before the
                            ' report query runs, even when that query later finds no rows.
                            strqueryEXEC = "DELETE FROM AUX_SERVICOS_TAXADOS" & fSufixoEstacao()
                            objExecAtualizaBancoDados.QUERY_NAME = strqueryEXEC
                            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)

                            strAux = "select * from `nf` where flgst<>'X'"
                            strTitulo = Me.Text & " - Total - "
                            If txtPeriodoIni.Text <> "" Then
                                If txtPeriodoFin.Text <> "" Then
                                    strSubtitulo = "Referente a " & txtPeriodoIni.Text & " até " & _
                                                   txtPeriodoFin.Text
                                Else
                                    txtPeriodoIni.Text = ""
                                    strSubtitulo = "Geral"
                                End If
                            Else
                                strSubtitulo = "Geral"
                            End If
                            Call queClasseSubTitulo2()
                            booLandCab = False
                            strTamCab = "4"

                        Case "Cart96" ' Ressarcimento SC - Teresina 
                            ' Cart96 takes rows whose flgst is blank after trimming.
                            strAux = "select * from `nf` where trim(flgst)=''"
                            strTitulo = Me.Text
                            Call queGrupoTitulo()
                            Call queClasseSubTitulo2()
                            booLandCab = False
                            strTamCab = "3"
                        Case "Cart98"
                            strAux = "select * from `nf` where flgst='P'"
                            strTitulo = Me.Text
                            Call queGrupoTitulo()
                            Call queClasseSubTitulo2()
                            booLandCab = False
                            strTamCab = "3"
                        Case "Reserva"
                            ' Reserva has no query of its own yet: it is told to be under analysis, as
                            ' a service not listed is, and nothing is run.
                            MsgBox("Em análise", MsgBoxStyle.Exclamation, "SELTEZA-Construção")
                            cmdVisual.Enabled = True
                            Exit Sub
                    End Select

                Case Else
                    ' An unhandled service only gets a message and its button back; no query is
                    ' run.
                    MsgBox("Em análise", MsgBoxStyle.Exclamation, "SELTEZA-Construção")
                    cmdVisual.Enabled = True
                    Exit Sub
            End Select

            ' strSubTitulo2 was set by queClasseSubTitulo2, which every branch that reaches this
            ' point calls; from here it is only appended to. The class text drops its first three
            ' characters, the two-character code and the one after it, so "01 RESIDENCIAL" gives
            ' "RESIDENCIAL".
            strSubTitulo2 = strSubTitulo2 & "   Grupo: " & Mid(cmbClasse.Text, 4, Len(cmbClasse.Text) - 3) & "    KWh: " & cmbKWh.Text & ""

            ' Consumed or billed is only named when both KWh options are shown.
            If OptKWhC.Visible = True And OptKWhF.Visible = True Then
                If OptKWhC.Checked Then
                    strSubTitulo2 = strSubTitulo2 & " Consumido   "
                Else
                    strSubTitulo2 = strSubTitulo2 & " Faturado   "
                End If
            End If

            strSubTitulo2 = strSubTitulo2 & " Fase: " & cmbFase.Text

            ' Both boxes checked adds no condition, and the handlers above keep both from being
            ' clear. Otherwise the third character of ta must be 'A' or 'B'.
            If chkGrupoA.CheckState = CheckState.Checked And chkGrupoB.CheckState = CheckState.Checked Then
            ElseIf chkGrupoA.CheckState = CheckState.Checked Then
                strAux = strAux & " and substring(ta,3,1)='A'"
                strAuxTot = strAuxTot & " and substring(ta,3,1)='A'"
            ElseIf chkGrupoB.CheckState = CheckState.Checked Then
                strAux = strAux & " and substring(ta,3,1)='B'"
                strAuxTot = strAuxTot & " and substring(ta,3,1)='B'"
            End If

            If FrameMesAno.Visible = True Then
                If OptPeriodo.Checked Then
                    If txtPeriodoFin.Text <> "" And _
                       txtPeriodoIni.Text <> "" Then
                        ' Dates are formatted as yyyy-MM-dd to compare as MySQL date literals, and
                        ' like every typed value they pass through EscaparTextoSql.
                        strAux = strAux & " and datapag >= '" & EscaparTextoSql(VB6.Format(txtPeriodoIni.Text, "yyyy-MM-dd")) & "' and datapag <= '" & EscaparTextoSql(VB6.Format(txtPeriodoFin.Text, "yyyy-MM-dd")) & "'"
                        strAuxTot = strAuxTot & " and datapag >= '" & EscaparTextoSql(VB6.Format(txtPeriodoIni.Text, "yyyy-MM-dd")) & "' and datapag <= '" & EscaparTextoSql(VB6.Format(txtPeriodoFin.Text, "yyyy-MM-dd")) & "'"
                    End If
                End If
            End If

            If FrameFatUni.Visible = True Then
                If OptUniFat.Checked Then
                    ' The invoice number is read as a five-character mesano followed by numnf,
                    ' with its last character left out. For example, "0123456789" gives mesano
                    ' '01234' and numnf = Mid(text, 6, 4) = '5678'.
                    If Len(txtNumFat.Text) > 4 Then
                        strAux = strAux & " and mesano='" & EscaparTextoSql(Mid(txtNumFat.Text, 1, 5)) & "' and numnf='" & _
                                 EscaparTextoSql(Mid(txtNumFat.Text, 6, Len(txtNumFat.Text) - 6)) & "'"
                        strAuxTot = strAuxTot & " and mesano='" & EscaparTextoSql(Mid(txtNumFat.Text, 1, 5)) & "' and numnf='" & _
                                 EscaparTextoSql(Mid(txtNumFat.Text, 6, Len(txtNumFat.Text) - 6)) & "'"
                    End If
                End If
            End If

            If FrameMesanoBase.Visible = True Then
                If OptPeriodo.Checked Then
                    If txtMesano.Text <> "" Then
                        ' The same txtMesano also feeds the due-date filters further down, where
                        ' it is formatted as a date instead of used as mesano text.
                        strAux = strAux & " and mesano = '" & EscaparTextoSql(txtMesano.Text) & "'"
                        strAuxTot = strAuxTot & " and mesano = '" & EscaparTextoSql(txtMesano.Text) & "'"
                    End If
                End If
            End If

            If FrameBan.Visible = True Then
                If cmbBancos.Text <> "" Then
                    ' An entry starting with "XX" means all banks, so no bank condition is added.
                    ' The condition uses the selected item's ItemData, not its text, so that value
                    ' does not pass through EscaparTextoSql.
                    If Mid(cmbBancos.Text, 1, 2) <> "XX" Then
                        strAux = strAux & " and banarrec='" & VB6.GetItemData(cmbBancos, cmbBancos.SelectedIndex) & "'"
                        strAuxTot = strAuxTot & " and banarrec='" & VB6.GetItemData(cmbBancos, cmbBancos.SelectedIndex) & "'"
                    End If
                End If
            End If

            If FrameUC.Enabled = True Then
                If txtUCsol.Enabled = True Then
                    If txtUCsol.Text <> "" Then
                        ' Prefix match on zona, livro and conta joined: "0102" matches every
                        ' account whose joined key starts with 0102.
                        strAux = strAux & " and concat(zona,livro,conta) like '" & EscaparTextoSql(txtUCsol.Text) & "%'"
                        strAuxTot = strAuxTot & " and concat(zona,livro,conta) like '" & EscaparTextoSql(txtUCsol.Text) & "%'"
                    End If
                End If
                If cmbCidade.Enabled = True Then
                    If cmbCidade.Text <> "" Then
                        strAux = strAux & " and cidade='" & EscaparTextoSql(cmbCidade.Text) & "'"
                        strAuxTot = strAuxTot & " and cidade='" & EscaparTextoSql(cmbCidade.Text) & "'"
                    End If
                End If
            End If

            If FrameClasse.Enabled = True Then
                If cmbClasse.Text <> "" And Mid(cmbClasse.Text, 1, 2) <> "XX" Then
                    ' Only the two-character class code is used, and it may match anywhere in ta.
                    strAux = strAux & " and ta like '%" & EscaparTextoSql(Mid(cmbClasse.Text, 1, 2)) & "%'"
                    strAuxTot = strAuxTot & " and ta like '%" & EscaparTextoSql(Mid(cmbClasse.Text, 1, 2)) & "%'"
                End If
            End If

            If FrameConsum.Enabled = True Then
                If txtConsID.Text <> "" Then
                    ' The consumer id must match exactly, unlike the account prefix match above.
                    strAux = strAux & " and cons_id='" & EscaparTextoSql(txtConsID.Text) & "'"
                    strAuxTot = strAuxTot & " and cons_id='" & EscaparTextoSql(txtConsID.Text) & "'"
                End If
            End If

            If FrameTitulos.Enabled = True Then
                If OptVencidos.Checked Then
                    If txtMesano.Text <> "" Then
                        ' OptVencidos keeps bills due on or before the date in txtMesano;
                        ' OptVencer keeps those due on or after it.
                        strAux = strAux & " and datavenc <= '" & EscaparTextoSql(VB6.Format(txtMesano.Text, "yyyy-MM-dd")) & "'"
                        strAuxTot = strAuxTot & " and datavenc <= '" & EscaparTextoSql(VB6.Format(txtMesano.Text, "yyyy-MM-dd")) & "'"
                    End If
                End If
                If OptVencer.Checked Then
                    If txtMesano.Text <> "" Then
                        strAux = strAux & " and datavenc >= '" & EscaparTextoSql(VB6.Format(txtMesano.Text, "yyyy-MM-dd")) & "'"
                        strAuxTot = strAuxTot & " and datavenc >= '" & EscaparTextoSql(VB6.Format(txtMesano.Text, "yyyy-MM-dd")) & "'"
                    End If
                End If
            End If

            If chkVencimento.CheckState = CheckState.Checked Then
                If OptVencidos.Checked Then
                    If cmbDias.Enabled = True Then
                        If cmbDias.Text <> "GERAL" Then
                            ' Builds the overdue-days filter from strAux1 and strAux2. When they
                            ' differ they bound a range: with 30 and 60, a bill due 45 days ago
                            ' passes, since today is later than due date plus 30 and not later
                            ' than due date plus 60.
                            If strAux1 <> strAux2 Then
                                strAux = strAux & " and curdate() > DATE_ADD(DATAVENC, INTERVAL '" & strAux1 & "' DAY)"
                                strAux = strAux & " AND curdate() <= DATE_ADD(DATAVENC, INTERVAL '" & strAux2 & "' DAY)"
                                strAuxTot = strAuxTot & " and curdate() > DATE_ADD(DATAVENC, INTERVAL '" & strAux1 & "' DAY)"
                                strAuxTot = strAuxTot & " AND curdate() <= DATE_ADD(DATAVENC, INTERVAL '" & strAux2 & "' DAY)"
                            Else
                                ' When the two are equal, strAux1 is read as an operator followed
                                ' by a day count. ">=30" gives "curdate() >= DATE_ADD(DATAVENC,
                                ' INTERVAL '30' DAY)", ">30" takes the count from the second
                                ' character on, and "=30" tests the exact day. Any other first
                                ' character adds no condition and only warns.
                                Select Case Mid(strAux1, 1, 1)
                                    Case Is = ">"
                                        If Mid(strAux1, 2, 1) = "=" Then
                                            strAux = strAux & " and curdate() >= DATE_ADD(DATAVENC, INTERVAL '" & Mid(strAux1, 3, Len(strAux1) - 2) & "' DAY)"
                                            strAuxTot = strAuxTot & " and curdate() >= DATE_ADD(DATAVENC, INTERVAL '" & Mid(strAux1, 3, Len(strAux1) - 2) & "' DAY)"
                                        Else
                                            strAux = strAux & " and curdate() > DATE_ADD(DATAVENC, INTERVAL '" & Mid(strAux1, 2, Len(strAux1) - 1) & "' DAY)"
                                            strAuxTot = strAuxTot & " and curdate() > DATE_ADD(DATAVENC, INTERVAL '" & Mid(strAux1, 2, Len(strAux1) - 1) & "' DAY)"
                                        End If
                                    Case Is = "<"
                                        If Mid(strAux1, 2, 1) = "=" Then
                                            strAux = strAux & " and curdate() <= DATE_ADD(DATAVENC, INTERVAL '" & Mid(strAux1, 3, Len(strAux1) - 2) & "' DAY)"
                                            strAuxTot = strAuxTot & " and curdate() <= DATE_ADD(DATAVENC, INTERVAL '" & Mid(strAux1, 3, Len(strAux1) - 2) & "' DAY)"
                                        Else
                                            strAux = strAux & " and curdate() < DATE_ADD(DATAVENC, INTERVAL '" & Mid(strAux1, 2, Len(strAux1) - 1) & "' DAY)"
                                            strAuxTot = strAuxTot & " and curdate() < DATE_ADD(DATAVENC, INTERVAL '" & Mid(strAux1, 2, Len(strAux1) - 1) & "' DAY)"
                                        End If
                                    Case Is = "="
                                        strAux = strAux & " and curdate() = DATE_ADD(DATAVENC, INTERVAL '" & Mid(strAux1, 2, Len(strAux1) - 1) & "' DAY)"
                                        strAuxTot = strAuxTot & " and curdate() = DATE_ADD(DATAVENC, INTERVAL '" & Mid(strAux1, 2, Len(strAux1) - 1) & "' DAY)"
                                    Case Else
                                        MsgBox("Dias de vencimento ignorado!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                                End Select
                            End If
                        End If
                    End If
                Else
                    ' With the due-date box checked but OptVencidos not checked, every bill
                    ' already past its due date is taken, with no day range.
                    strAux = strAux & " and curdate() > DATAVENC"
                    strAuxTot = strAuxTot & " and curdate() > DATAVENC"
                End If
            End If

            If FrameFase.Enabled = True Then
                ' "Todas" and an empty phase both mean no phase filter.
                If cmbFase.Text <> "Todas" And cmbFase.Text <> "" Then
                    strAux = strAux & " and fase='" & EscaparTextoSql(cmbFase.Text) & "'"
                    strAuxTot = strAuxTot & " and fase='" & EscaparTextoSql(cmbFase.Text) & "'"
                End If
            End If

            ' Item 0 of LvClasses acts as all classes; when it is unchecked, the checked items are
            ' ORed inside one parenthesised group. Tag works as a flag: it is 0 until the first
            ' match opens the parenthesis, then 1, so later matches add "or" and the group gets
            ' closed. Val takes the leading number of each item's text. For example, items "1 ..."
            ' and "3 ..." checked give " and (tipouc='1' or tipouc='3')", and with none checked no
            ' condition is added.
            If LvClasses.Items(0).Checked = False Then
                LvClasses.Tag = CStr(0)
                For ilngConta = 1 To LvClasses.Items.Count - 1
                    If LvClasses.Items(ilngConta).Checked = True Then
                        If CDbl(LvClasses.Tag) = 0 Then
                            strAux = strAux & " and (tipouc='" & Val(LvClasses.Items(ilngConta).Text) & "'"
                        Else
                            strAux = strAux & " or tipouc='" & Val(LvClasses.Items(ilngConta).Text) & "'"
                        End If
                        LvClasses.Tag = CStr(1)
                    End If
                Next
                If CDbl(LvClasses.Tag) = 1 Then strAux = strAux & ")"
            End If

            'monta grupamento banco
            If FrameBan.Enabled = True Then
                ' Bank grouping only applies when no single bank is chosen. strSQLGroupBy and
                ' strSQLSubTot start as Nothing, which VB compares equal to "". So the first
                ' clause writes the "group by" or "Order By" keyword, and each later one appends
                ' with a comma.
                If cmbBancos.Text = "" Or Mid(cmbBancos.Text, 1, 2) = "XX" Then
                    'agrupamento por banco
                    If OptGrupoBan.CheckState = CheckState.Checked Then
                        strSQLGroupBy = strSQLGroupBy & " group by banident"
                    Else
                        strSQLGroupBy = ""
                    End If
                End If
            End If
            'monta grupamento classe
            If FrameClasse.Enabled = True Then
                If cmbClasse.Text = "" Or Mid(cmbClasse.Text, 1, 2) = "XX" Then
                    'agrupamento por classe
                    If OptGrupoClas.CheckState = CheckState.Checked Then
                        If strSQLGroupBy <> "" Then
                            strSQLGroupBy = strSQLGroupBy & ",codclas"
                        Else
                            strSQLGroupBy = " group by codclas"
                        End If
                        If strSQLSubTot <> "" Then
                            strSQLSubTot = strSQLSubTot & ",codclas"
                        Else
                            strSQLSubTot = " Order By codclas"
                        End If
                    End If
                End If
            End If

            If FrameAGrupa.Enabled = True Then
                If OptAGIdent.Checked Then
                    If strSQLGroupBy <> "" Then
                        strSQLGroupBy = strSQLGroupBy & ",zona,livro,conta"
                    Else
                        strSQLGroupBy = " group by zona,livro,conta"
                    End If
                    If strSQLSubTot <> "" Then
                        strSQLSubTot = strSQLSubTot & ",zona,livro,conta"
                    Else
                        strSQLSubTot = " Order By zona,livro,conta"
                    End If
                End If
            End If

            ' Grouping by due date only adds to the order, not to GROUP BY; grouping by payment
            ' date adds to both.
            If OptAGvenc.Checked Then
                If strSQLSubTot <> "" Then
                    strSQLSubTot = strSQLSubTot & ",datavenc"
                Else
                    strSQLSubTot = " Order By datavenc"
                End If
            End If
            If OptAGpag.Checked Then
                If strSQLGroupBy <> "" Then
                    strSQLGroupBy = strSQLGroupBy & ",datapag"
                Else
                    strSQLGroupBy = " group by datapag"
                End If
                If strSQLSubTot <> "" Then
                    strSQLSubTot = strSQLSubTot & ",datapag"
                Else
                    strSQLSubTot = " Order By datapag"
                End If
            End If
            'monta ordem de impressão
            If FrameOrdem.Enabled = True Then
                ' The print order is appended after any grouping columns, so rows sort by the
                ' grouping columns first.
                If OpOrfat.Checked Then
                    If strSQLSubTot <> "" Then
                        strSQLSubTot = strSQLSubTot & ",numnf"
                    Else
                        strSQLSubTot = " Order By numnf"
                    End If
                ElseIf OpOrVenc.Checked Then
                    If strSQLSubTot <> "" Then
                        strSQLSubTot = strSQLSubTot & ",datavenc"
                    Else
                        strSQLSubTot = " Order By datavenc"
                    End If
                ElseIf OpOrpag.Checked Then
                    If strSQLSubTot <> "" Then
                        strSQLSubTot = strSQLSubTot & ",datapag"
                    Else
                        strSQLSubTot = " Order By datapag"
                    End If
                End If
            End If

            ' codclas always ends the ORDER BY, so it can appear twice. For example, bank grouping
            ' with no bank chosen, class grouping with "XX" and order by invoice give " group by
            ' banident,codclas Order By codclas,numnf,codclas".
            If strSQLSubTot <> "" Then
                strSQLSubTot = strSQLSubTot & ",codclas"
            Else
                strSQLSubTot = " Order By codclas"
            End If

            ' Filters come first, then GROUP BY, then ORDER BY, the order SQL requires.
            strAux = strAux & strSQLGroupBy & strSQLSubTot
            objAtualizaBancoDados.QUERY_NAME = strAux
            ' The rows are kept in dtGlobal, which the builder routines called below share.
            dtGlobal = repositorioAtualizaBancosDados.Consultar(objAtualizaBancoDados)

            If dtGlobal.Rows.Count > 0 Then
                ' Only Serviços Taxados and Convênios e Diversos go on to a builder here; the
                ' other services end once the rows are loaded.
                Select Case impServ
                    Case Is = "Cart65"

                    Case Is = "Serviços Taxados"
                        Call montaServTax()
                    Case Is = "Convênios e Diversos"
                        Call montaConvDiv()
                    Case Is = "Cart11"

                    Case Else
                        If chkSimples.CheckState = CheckState.Unchecked Then
                        Else
                        End If
                End Select
            Else
                ' With no rows, only a message is shown; any scratch table emptied above stays
                ' empty.
                MsgBox("Não existem dados relativos a consulta!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
            End If
            'fim mensagem do campo impserv
            cmdVisual.Enabled = True
        Catch ex As Exception
            ' Inside a Catch block VB fills Err from the caught exception, so Err.Description
            ' carries its message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdVisual_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Makes typed text fit inside a single-quoted MySQL literal. Backslashes are doubled because
    ''' MySQL reads them as escapes by default, and single quotes are doubled, so O'Neil\A becomes
    ''' O''Neil\\A.
    ''' </summary>
    Private Function EscaparTextoSql(ByVal strTexto As String) As String
        Return Replace(Replace(strTexto, "\", "\\"), "'", "''")
    End Function
End Class
