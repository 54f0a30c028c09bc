' Supports manual receipt of invoices on frmRecMan. sLocalizaFatura looks up an invoice by number
' and month/year, fills the detail text boxes and warns when the invoice is cancelled, already
' paid or already listed. It then adds a row to mfgDados directly, or, when the unit check fails,
' first shows fmeMotivo so cmbMotivoBaixa_SelectedIndexChanged can add the row with the chosen
' reason. That handler depends on the text boxes and istrFlgst left by the last lookup. Every SQL
' step reuses the shared objExecAtualizaBancoDados or objAtualizaBancoDados by overwriting
' QUERY_NAME just before executing. lPrint reads the auxiliary table that sCriaTabelasAuxiliares
' drops and recreates.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.Util
Imports AxMSFlexGridLib
Imports Microsoft.VisualBasic.Compatibility

Partial Class frmRecMan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes a row to devolucao and, when gstrEmpresa_DevDuplPgtoAuto is "S", also a row to
    ''' convenios. The bank written to banarrec comes from the current cmbBancos selection, not from
    ''' a parameter.
    ''' </summary>
    Private Sub InsereDevolucao(ByVal adblNumNf As Double,
                                ByVal astrMesAno As String,
                                ByVal astrZona As String,
                                ByVal astrLivro As String,
                                ByVal astrConta As String,
                                ByVal alngConsId As Integer,
                                ByVal alngUnidId As Integer,
                                ByVal adtePgto As Date,
                                ByVal adblValor As Double,
                                ByVal adteIni As Date,
                                ByVal adteFim As Date)

        Try

            Dim strSQL As String = ""

            ' Text values have backslashes doubled and then single quotes doubled, so the quoted
            ' SQL literal is not cut short. For example, O'Neil becomes O''Neil.
            strSQL &= "INSERT INTO `devolucao` SET "
            strSQL &= "            `nf`        = " & adblNumNf & ", "
            strSQL &= "            `mesano`    = '" & Replace(Replace(astrMesAno, "\", "\\"), "'", "''") & "', "
            ' dataemis and pagto both take the payment date. The method has no separate issue
            ' date.
            strSQL &= "            `dataemis`  = '" & VB6.Format(adtePgto, "yyyy-MM-dd") & "', "
            ' The Double is turned into text with the current culture and any decimal comma is
            ' swapped for a period. For example, 1234,5 becomes 1234.5, which the SQL parser reads
            ' as a number.
            strSQL &= "            `valor`     =  " & Replace(adblValor, ",", ".") & ", "
            strSQL &= "            `banarrec`  =  " & VB6.GetItemData(Me.cmbBancos, Me.cmbBancos.SelectedIndex) & ", "
            strSQL &= "            `zona`     = '" & Replace(Replace(astrZona, "\", "\\"), "'", "''") & "', "
            strSQL &= "            `livro`    = '" & Replace(Replace(astrLivro, "\", "\\"), "'", "''") & "', "
            strSQL &= "            `conta`    = '" & Replace(Replace(astrConta, "\", "\\"), "'", "''") & "', "
            strSQL &= "            `pagto`    = '" & VB6.Format(adtePgto, "yyyy-MM-dd") & "', "

            ' With the "S" flag the return is recorded as done today with estado 'D'. Otherwise
            ' datadevol is the zero date and estado is NULL.
            If gstrEmpresa_DevDuplPgtoAuto = "S" Then
                strSQL &= "            `datadevol` = '" & VB6.Format(Date.Now, "yyyy-MM-dd") & "', "
                strSQL &= "            `estado`    = 'D' "
            Else
                strSQL &= "            `datadevol` = '0000-00-00', "
                strSQL &= "            `estado`    = NULL "
            End If

            objExecAtualizaBancoDados.QUERY_NAME = strSQL

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' This second insert runs only after the first has succeeded. If it fails, the
            ' devolucao row stays written and the catch below only shows a message.
            If gstrEmpresa_DevDuplPgtoAuto = "S" Then

                strSQL = ""

                strSQL &= "INSERT INTO `convenios` SET "
                strSQL &= "            `zona`     = '" & Replace(Replace(astrZona, "\", "\\"), "'", "''") & "', "
                strSQL &= "            `livro`    = '" & Replace(Replace(astrLivro, "\", "\\"), "'", "''") & "', "
                strSQL &= "            `conta`    = '" & Replace(Replace(astrConta, "\", "\\"), "'", "''") & "', "
                strSQL &= "            `cons_id`  =  " & alngConsId & ", "
                strSQL &= "            `unid_id`  =  " & alngUnidId & ", "
                strSQL &= "            `convenio` = '9070000082', "
                strSQL &= "            `sit` = 'Novo', "
                strSQL &= "            `dt_cadastro` = '" & VB6.Format(Date.Now, "yyyy-MM-dd") & "', "
                strSQL &= "            `valor`    = " & Replace(adblValor, ",", ".") & ", "
                strSQL &= "            `dt_ini`   = '" & VB6.Format(adteIni, "yyyy-MM-dd") & "', "
                strSQL &= "            `dt_fim`   = '" & VB6.Format(adteFim, "yyyy-MM-dd") & "', "
                ' The reference joins the invoice number and the escaped month/year. For example,
                ' nf 123 gives 'Fatura 123 ' followed by that text.
                strSQL &= "            `ref`      = 'Fatura " & adblNumNf & " " & Replace(Replace(astrMesAno, "\", "\\"), "'", "''") & "' "

                objExecAtualizaBancoDados.QUERY_NAME = strSQL

                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            End If

        Catch ex As Exception
            ' Errors are reported through Err.Description and are not rethrown, so the caller
            ' cannot tell that the insert failed.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: InsereDevolucao" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Entering any cell of the grid enables the save button, whatever the cell holds.
    ''' </summary>
    Private Sub mfgDados_EnterCell(sender As Object, e As EventArgs) Handles mfgDados.EnterCell

        Dim blnFlg As Boolean = True

        cmdSalvar.Enabled = True

    End Sub

    ''' <summary>
    ''' Drops and recreates the report's auxiliary table, which leaves it empty each time. Every
    ''' column allows NULL. Dates are stored as varchar(10) text, and IMAGEM is a LongBlob.
    ''' </summary>
    Private Sub sCriaTabelasAuxiliares()

        Try

            Dim strSQL As String = ""

            strSQL = "DROP TABLE IF EXISTS `AUX_REL_RECEBIMENTO_MANUAL`"

            objExecAtualizaBancoDados.QUERY_NAME = strSQL

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSQL = ""
            strSQL &= "CREATE TABLE IF NOT EXISTS `AUX_REL_RECEBIMENTO_MANUAL` (" & vbCrLf
            strSQL &= "  `MESANO`      varchar(20) DEFAULT NULL, " & vbCrLf
            strSQL &= "  `NF`   varchar(20) DEFAULT NULL, " & vbCrLf
            strSQL &= "  `VALOR`  decimal(14,2) DEFAULT NULL,  " & vbCrLf
            strSQL &= "  `DATAVENC`    varchar(10) DEFAULT NULL,  " & vbCrLf
            strSQL &= "  `DATAPAGTO`           varchar(10) DEFAULT NULL,  " & vbCrLf
            strSQL &= "  `ZLC`             varchar(20) DEFAULT NULL, " & vbCrLf
            strSQL &= "  `ESTADO`             varchar(20) DEFAULT NULL, " & vbCrLf
            strSQL &= "  `MOTIVO`   varchar(255) DEFAULT NULL, "
            strSQL &= "  `IMAGEM`   LongBlob DEFAULT NULL) "

            objExecAtualizaBancoDados.QUERY_NAME = strSQL

            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelasAuxiliares" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Prints only when given the name "rptRecebimentoManual". Any other name does nothing.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)

        Try

            Dim rpt2 As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            Dim dt As DataTable
            Dim dt2 As DataTable
            Dim dt3 As DataTable
            Dim dc As DataColumn
            Dim ds As DataSet
            Dim strSQL As String
            Dim rowItens As DataRow

            ' The rows are copied into a new typed table rather than bound straight to the query
            ' result, so that VALOR is a Double and IMAGEM holds bytes.
            If vNomeRPT = "rptRecebimentoManual" Then

                dt3 = New DataTable

                dt3.Columns.Add("MESANO", GetType(String))
                dt3.Columns.Add("NF", GetType(String))
                dt3.Columns.Add("VALOR", GetType(Double))
                dt3.Columns.Add("DATAVENC", GetType(String))
                dt3.Columns.Add("DATAPAGTO", GetType(String))
                dt3.Columns.Add("ZLC", GetType(String))
                dt3.Columns.Add("ESTADO", GetType(String))
                dt3.Columns.Add("MOTIVO", GetType(String))
                dt3.Columns.Add("IMAGEM", GetType(Byte()))

                ds = New DataSet

                strSQL = ""

                strSQL = "SELECT * FROM AUX_REL_RECEBIMENTO_MANUAL"

                objAtualizaBancoDados.QUERY_NAME = strSQL

                dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt2.Rows.Count > 0 Then

                    For Each rowItens In dt2.Rows

                        ' The stored IMAGEM column is ignored. Every row gets the same LImagem
                        ' value.
                        dt3.Rows.Add(rowItens("MESANO"), rowItens("NF"), rowItens("VALOR"), rowItens("DATAVENC"), rowItens("DATAPAGTO"),
                                rowItens("ZLC"), rowItens("ESTADO"), rowItens("MOTIVO"), LImagem)

                    Next

                End If

                ds.Tables.Add(dt3)
                ' The report binds to the table by this name, so it must match the table name the
                ' report was designed with.
                ds.Tables(0).TableName = "REL_RECEBIMENTO_MANUAL"

                ' An empty auxiliary table ends the method here with a message and no report.
                If ds.Tables(0).Rows.Count = 0 Then

                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Exit Sub

                End If

                ' The rpt2 created in the declaration is replaced here. Banco and DataPagamento
                ' come from form-level values sNomeBanco and sDataPagamento.
                rpt2 = New rptRecebimentoManual
                rpt2.SetDataSource(ds)
                rpt2.SetParameterValue("Banco", sNomeBanco)
                rpt2.SetParameterValue("DataPagamento", sDataPagamento)

                frmViewRelatorios.rpt = rpt2
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Recebimento Manual"
                frmViewRelatorios.ShowDialog()

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lprint" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Finds an invoice by number and month/year, shows its details and decides how it can be added
    ''' to the manual-receipt grid.
    ''' </summary>
    Private Sub sLocalizaFatura()

        Dim strSQL As String
        Dim dblNumNf As Double = Nothing
        Dim strMesAno As String = Nothing
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim strTa As String
        Dim strDtaPg As String
        Dim dteDtaStatus As Date
        Dim dteDtaVenc As Date
        Dim intConsId As Integer
        Dim intUnidId As Integer
        Dim objRow As DataRow
        Dim dblValor As Double
        Dim strNomeConsumidor As String
        Dim intBanco As Integer
        Dim blnRet As Boolean

        ' If either field is blank, dblNumNf stays 0. The search below is then skipped and the
        ' invalid-number message is shown as well.
        If Len(Trim(Me.txtFatura.Text)) < 1 Then
            MsgBox("O número da fatura está em branco!", MsgBoxStyle.Information, "Mensagem do Sistema")
            Me.txtFatura.Focus()
        ElseIf Len(Trim(Me.txtMesAno.Text)) < 1 Then
            MsgBox("O mês e ano está em branco!", MsgBoxStyle.Information, "Mensagem do Sistema")
            Me.txtMesAno.Focus()
        Else
            dblNumNf = Me.txtFatura.Text
            strMesAno = Me.txtMesAno.Text
        End If

        ' istrFlgst is cleared so a status from an earlier lookup cannot decide the checks below.
        istrFlgst = ""

        If dblNumNf > 0 And Len(Trim(strMesAno)) > 0 Then

            strSQL = ""
            strSQL &= "SELECT `nf`.`zona`,     " & vbCrLf
            strSQL &= "       `nf`.`livro`,    " & vbCrLf
            strSQL &= "       `nf`.`conta`,    " & vbCrLf
            strSQL &= "       `nf`.`ta`,       " & vbCrLf
            strSQL &= "       `nf`.`flgst`,    " & vbCrLf
            strSQL &= "       `nf`.`datapag`,  " & vbCrLf
            strSQL &= "       `nf`.`datast`,   " & vbCrLf
            strSQL &= "       `nf`.`datavenc`, " & vbCrLf
            strSQL &= "       `nf`.`cons_id`,  " & vbCrLf
            strSQL &= "       `nf`.`unid_id`,  " & vbCrLf
            strSQL &= "       `nf`.`numnf`,    " & vbCrLf
            strSQL &= "       `nf`.`mesano`,   " & vbCrLf
            strSQL &= "       `nf`.`banarrec`, " & vbCrLf
            strSQL &= "       `nf`.`valorliq`, " & vbCrLf
            strSQL &= "       `nf`.`valortot`  " & vbCrLf
            strSQL &= "  FROM `nf` " & vbCrLf

            strSQL &= " WHERE `nf`.`numnf`  = " & dblNumNf & " " & vbCrLf
            strSQL &= "   AND `nf`.`mesano` = '" & Replace(Replace(strMesAno, "\", "\\"), "'", "''") & "' "

            objAtualizaBancoDados.QUERY_NAME = strSQL

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                ' If several rows match, each one overwrites the text boxes, so the last row is
                ' the one shown and used.
                For Each objRow In dt.Rows

                    strZona = IIf(IsDBNull(objRow("zona")), "", objRow("zona"))
                    strLivro = IIf(IsDBNull(objRow("livro")), "", objRow("livro"))
                    strConta = IIf(IsDBNull(objRow("conta")), "", objRow("conta"))

                    ' blnRet decides later whether the invoice goes straight into the grid or
                    ' first needs a reason.
                    blnRet = VericaPermiteUnidade(strZona, strLivro, strConta)

                    ' Takes the third character of ta. When ta is NULL the default "01B" gives
                    ' "B".
                    strTa = Mid(IIf(IsDBNull(objRow("ta")), "01B", objRow("ta")), 3, 1)
                    istrFlgst = UCase(IIf(IsDBNull(objRow("flgst")), "", objRow("flgst")))
                    strDtaPg = IIf(IsDBNull(objRow("datapag")), "", objRow("datapag"))
                    ' NULL dates fall back to the text "1900-01-01", which is converted to a Date
                    ' on assignment.
                    dteDtaStatus = IIf(IsDBNull(objRow("datast")), "1900-01-01", objRow("datast"))
                    dteDtaVenc = IIf(IsDBNull(objRow("datavenc")), "1900-01-01", objRow("datavenc"))
                    intConsId = IIf(IsDBNull(objRow("cons_id")), 0, objRow("cons_id"))
                    intUnidId = IIf(IsDBNull(objRow("unid_id")), 0, objRow("unid_id"))
                    dblNumNf = IIf(IsDBNull(objRow("numnf")), 0, objRow("numnf"))
                    strMesAno = IIf(IsDBNull(objRow("mesano")), "", objRow("mesano"))
                    intBanco = IIf(IsDBNull(objRow("banarrec")), 0, objRow("banarrec"))
                    dblValor = IIf(IsDBNull(objRow("valorliq")), 0, objRow("valorliq"))

                    ' When the net value is zero or negative, the total value is used instead.
                    If dblValor <= 0 Then
                        dblValor = IIf(IsDBNull(objRow("valortot")), 0, objRow("valortot"))
                    End If

                    ' The name is looked up by unit first. The consumer lookup is the fallback
                    ' when that returns an empty string.
                    strNomeConsumidor = BuscaNomeUnidade(intUnidId, intConsId, strTa)

                    If Len(strNomeConsumidor) = 0 Then

                        strNomeConsumidor = BuscaNomeConsumidor(intConsId)

                    End If

                    Me.txtNf.Text = dblNumNf
                    Me.txtMAno.Text = strMesAno
                    ' ZLC is shown as zona.livro.conta joined with periods.
                    Me.txtZLC.Text = strZona & "." & strLivro & "." & strConta
                    Me.txtValor.Text = VB6.Format(dblValor, "#,##0.00")
                    Me.txtVenc.Text = VB6.Format(dteDtaVenc, "dd/mm/yyyy")
                    Me.txtNome.Text = strNomeConsumidor
                    Me.txtConsId.Text = intConsId
                    Me.txtUnidId.Text = intUnidId

                Next

            End If

            ' A status of "C" is treated as a cancelled invoice and nothing is added.
            If istrFlgst <> "C" Then

                ' An empty txtValor is taken to mean no invoice details were loaded, so nothing is
                ' done.
                If Me.txtValor.Text <> "" Then

                    ' Paid status "P", or a datapag that is neither empty nor "00:00:00", only
                    ' triggers a warning. The flow still goes on and the invoice can still be
                    ' added.
                    If istrFlgst = "P" Or (strDtaPg <> "" And strDtaPg <> "00:00:00") Then
                        MsgBox("Esta fatura já foi paga em " & VB6.Format(strDtaPg, "dd/mm/yyyy") & "!" & vbCrLf &
                               "Se você clicar em baixar será gerado uma duplicidade.", MsgBoxStyle.Exclamation, "Mensagem do Sistema")

                    End If

                    ' PesqFatura returning False is taken to mean the invoice is not yet in the
                    ' grid, so it may be added.
                    If PesqFatura() = False Then

                        If blnRet = False Then
                            ' The frame is positioned by converting twips to pixels. For example,
                            ' 3300 twips at 96 DPI is 220 pixels.
                            With Me.fmeMotivo
                                .Left = VB6.TwipsToPixelsX(3300)
                                .Top = VB6.TwipsToPixelsY(2200)
                                .Visible = True
                                .Enabled = True
                                ' The argument is the comparison .Enabled = False, not an
                                ' assignment. Enabled was just set to True, so this passes False.
                                LigDesFrames(.Enabled = False)
                                txtMotivo.Focus()
                            End With

                        Else

                            ' This path uses the typed txtMesAno, while the reason-based path uses
                            ' txtMAno from the database. The flag "S" is passed, and non-numeric
                            ' IDs become 0.
                            AdicionaItensGrid(Me.mfgDados, "BAIXA MANUAL NORMAL", Me.txtMesAno.Text, Me.txtNf.Text, Me.txtValor.Text,
                                              Me.txtVenc.Text, Me.dtpPagamento.Value, Me.txtZLC.Text, istrFlgst, "S",
                                              IIf(IsNumeric(Me.txtConsId.Text), Me.txtConsId.Text, 0),
                                          IIf(IsNumeric(Me.txtUnidId.Text), Me.txtUnidId.Text, 0))

                        End If

                    Else
                        MsgBox("Esta fatura já foi inserida e está na lista!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                    End If
                End If

            Else
                MsgBox("Esta fatura foi cancelada!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
            End If

        Else

            MsgBox("Número da fatura ou do código de barras é inválido!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")

        End If

    End Sub

    ''' <summary>
    ''' Selecting a reason closes fmeMotivo and adds the invoice from the last lookup to the grid.
    ''' </summary>
    Private Sub cmbMotivoBaixa_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMotivoBaixa.SelectedIndexChanged

        Try

            With Me.fmeMotivo
                .Visible = False
                .Enabled = False
                ' Enabled is now False, so the comparison passes True, the reverse of the call
                ' made when the frame was opened.
                LigDesFrames(.Enabled = False)
            End With

            ' An index of -1, meaning the selection was cleared, adds nothing and asks for a
            ' reason instead.
            If Me.cmbMotivoBaixa.SelectedIndex > -1 Then

                ' The description is the reason in upper case, followed by today's date and the
                ' logged-in user's login, so the grid row records who authorised it.
                AdicionaItensGrid(Me.mfgDados, UCase(cmbMotivoBaixa.Text) & " - AUTORIZADO EM " & VB6.Format(Date.Now, "dd/mm/yyyy") & " POR: " & vUsuario.LOGIN, Me.txtMAno.Text, Me.txtNf.Text,
                                  Me.txtValor.Text, Me.txtVenc.Text, Me.dtpPagamento.Value, Me.txtZLC.Text, istrFlgst, "S",
                                  IIf(IsNumeric(Me.txtConsId.Text), Me.txtConsId.Text, 0),
                                  IIf(IsNumeric(Me.txtUnidId.Text), Me.txtUnidId.Text, 0))

            Else

                MsgBox("Para efetuar esta baixa você deve informar o motivo!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                cmbMotivoBaixa.Focus()

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbMotivoBaixa_SelectedIndexChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Logs one reprint of a manual receipt, with bank, reason, payment date, invoice, month/year,
    ''' the current timestamp and the index passed in iret. It has no Try, so any database error
    ''' reaches the caller.
    ''' </summary>
    Private Sub InsereReimpressaoManual(lstrDtaPagto As Date, lstrNumNf As String, lstrMesano As String, lintBanco As Integer, lstrMotivo As String, iret As Integer)
        Dim strSQL As String = ""

        strSQL &= "INSERT INTO `reimpressaobaixamanual` SET "
        strSQL &= "             ID_BANCO = " & lintBanco & " , "
        strSQL &= "             MOTIVO = '" & Replace(Replace(lstrMotivo, "\", "\\"), "'", "''") & "', "
        ' Format here is the VB runtime function, not VB6.Format. The date becomes yyyy-MM-dd, and
        ' the timestamp below also gets a 24-hour time.
        strSQL &= "            `datapagto`     = '" & Format(lstrDtaPagto, "yyyy-MM-dd") & "', "
        ' nf is written as a quoted string, unlike devolucao, where the number is written
        ' unquoted.
        strSQL &= "            `nf`    = '" & Replace(Replace(lstrNumNf, "\", "\\"), "'", "''") & "', "
        strSQL &= "            `mesano`    = '" & Replace(Replace(lstrMesano, "\", "\\"), "'", "''") & "', "
        strSQL &= "            `datahora_etapa`    = '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "', "
        strSQL &= "            `index_impressao`  =  " & iret & " "

        objExecAtualizaBancoDados.QUERY_NAME = strSQL

        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
    End Sub

End Class
