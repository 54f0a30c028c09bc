' Builds one row of the lvwNivelTensao list view from a service-order entity and the laudo, UC and
' ressarcimento entities it carries. AddListItemNivelTensao first reads every field into locals,
' turning DBNull into 0, an empty string or a fallback date text. It then fills zero ressarcimento
' values from the laudo, and only afterwards adds the row and its subitems in a fixed column
' order. The last twelve columns depend on the UC tipo and, for "Concluída", on its tipo fase.
' Errors are shown in a message box and are not rethrown to the caller.
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.ENTIDADE

Partial Friend Class frmCalcNivelTensao
    Inherits System.Windows.Forms.Form

#Region "ListView"

    ''' <summary>
    ''' Returns the new row through the ByRef xItem so the caller can use it, for example to set Tag
    ''' or colours. The row has 13 cells: the status text plus twelve common subitems. Each matched
    ''' tipo or tipo fase branch then adds exactly twelve more, for 25 cells, so the columns line up
    ''' across rows. A tipo or fase that matches no Case adds nothing, and that row keeps only 13
    ''' cells.
    ''' </summary>
    Private Sub AddListItemNivelTensao(ByRef xItem As ListViewItem, ByRef objOs As entidadeOs)
        ' If anything throws before the Items.Add call, no row is added. If it throws after, the
        ' partly built row is removed. In both cases the error is shown.
        Dim itemNovo As ListViewItem = Nothing
        Try
            ' IIf evaluates both of its arguments, so each property is read even when it is
            ' DBNull. Every entity reached below (entidadeLAUDOTENSAO, entidadeUC,
            ' entidadeRESSARCIMENTONIVELTENSAO) must therefore be non-Nothing, or the read throws
            ' before any row is added.
            Dim dSeqOs As Double = CDbl(IIf(IsDBNull(objOs.SEQUENCIA_OS), 0, objOs.SEQUENCIA_OS))
            Dim lAno As Double = CDbl(IIf(IsDBNull(objOs.ID), 0, objOs.ID))
            ' CShort throws OverflowException for values outside -32768..32767. Because this
            ' happens before Items.Add, an out-of-range value means no row is added.
            Dim nSubId As Short = CShort(IIf(IsDBNull(objOs.ID_SUB), 0, objOs.ID_SUB))
            ' The fallback literal only matters when it converts to 1 January 1900. That date is
            ' the sentinel the display code below compares against to leave a cell empty.
            Dim dtDataEntrada As DateTime = CDate(IIf(IsDBNull(objOs.DATA), "1900-01-01", objOs.DATA))
            Dim dtDataProjeto As DateTime = CDate(IIf(IsDBNull(objOs.DATA_PROJETO), "1900-01-01 00: 00:00", objOs.DATA_PROJETO))
            Dim dtDataConclusao As DateTime = CDate(IIf(IsDBNull(objOs.DATA_CONCLUSAO), "1900-01-01 00: 00:00", objOs.DATA_CONCLUSAO))
            Dim dtDataReprovacao As DateTime = CDate(IIf(IsDBNull(objOs.DATA_REPROVACAO), "1900-01-01 00: 00:00", objOs.DATA_REPROVACAO))
            Dim dtDataCancelamento As DateTime = CDate(IIf(IsDBNull(objOs.DATA_CANCELAMENTO), "1900-01-01 00: 00:00", objOs.DATA_CANCELAMENTO))
            Dim dtDataSolicitacao As DateTime = CDate(IIf(IsDBNull(objOs.DATA_OCORRENCIA), "1900-01-01 00: 00:00", objOs.DATA_OCORRENCIA))
            Dim strStatus As String = CStr(IIf(IsDBNull(objOs.STATUS), "", objOs.STATUS))
            Dim strSubStatus As String = CStr(IIf(IsDBNull(objOs.STATUS_SUB), "", objOs.STATUS_SUB))

            ' These fields come from the laudo de tensão. The DRP/DRPM/DRC/DRCM values also act as
            ' fallbacks for the ressarcimento values read further down.
            Dim dtDataInicialLT As DateTime = CDate(IIf(IsDBNull(objOs.entidadeLAUDOTENSAO.DATA_INICIAL), "1900-01-01", objOs.entidadeLAUDOTENSAO.DATA_INICIAL))
            Dim dtDataFinalLT As DateTime = CDate(IIf(IsDBNull(objOs.entidadeLAUDOTENSAO.DATA_FINAL), "1900-01-01", objOs.entidadeLAUDOTENSAO.DATA_FINAL))
            Dim nProcedente As Short = CShort(IIf(IsDBNull(objOs.entidadeLAUDOTENSAO.PROCEDENTE), 0, objOs.entidadeLAUDOTENSAO.PROCEDENTE))
            Dim dDRP As Double = CDbl(IIf(IsDBNull(objOs.entidadeLAUDOTENSAO.DRP), 0, objOs.entidadeLAUDOTENSAO.DRP))
            Dim dDRPM As Double = CDbl(IIf(IsDBNull(objOs.entidadeLAUDOTENSAO.DRPM), 0, objOs.entidadeLAUDOTENSAO.DRPM))
            Dim dDRC As Double = CDbl(IIf(IsDBNull(objOs.entidadeLAUDOTENSAO.DRC), 0, objOs.entidadeLAUDOTENSAO.DRC))
            Dim dDRCM As Double = CDbl(IIf(IsDBNull(objOs.entidadeLAUDOTENSAO.DRCM), 0, objOs.entidadeLAUDOTENSAO.DRCM))

            ' These fields come from the UC entity. TIPO and TIPO_FASE choose which of these dates
            ' fills the branch-specific columns.
            Dim dtDataCadastramento As DateTime = CDate(IIf(IsDBNull(objOs.entidadeUC.DATA_CADASTRO), "1900-01-01", objOs.entidadeUC.DATA_CADASTRO))
            Dim dtDataContrato As DateTime = CDate(IIf(IsDBNull(objOs.entidadeUC.DATA_CONTRATO_DEMANDA), "1900-01-01 00: 00:00", objOs.entidadeUC.DATA_CONTRATO_DEMANDA))
            Dim dtDataCorte As DateTime = CDate(IIf(IsDBNull(objOs.entidadeUC.DATA_CORTE), "1900-01-01 00: 00:00", objOs.entidadeUC.DATA_CORTE))
            Dim dtDataDesligamento As DateTime = CDate(IIf(IsDBNull(objOs.entidadeUC.DATA_DESLIGAMENTO), "1900-01-01 00: 00:00", objOs.entidadeUC.DATA_DESLIGAMENTO))
            Dim dtDataAtuacao As DateTime = CDate(IIf(IsDBNull(objOs.entidadeUC.DATA_HORA_USUARIO), "1900-01-01 00: 00:00", objOs.entidadeUC.DATA_HORA_USUARIO))
            Dim strTipo As String = CStr(IIf(IsDBNull(objOs.entidadeUC.TIPO), "", objOs.entidadeUC.TIPO))
            Dim strTipoFase As String = CStr(IIf(IsDBNull(objOs.entidadeUC.TIPO_FASE), "", objOs.entidadeUC.TIPO_FASE))


            ' A DBNull ressarcimento value becomes 0 here, which lets the fallback step below
            ' treat a missing value and a stored zero the same way.
            Dim dRE_DRP As Double = CDbl(IIf(IsDBNull(objOs.entidadeRESSARCIMENTONIVELTENSAO.RE_DRP), 0, objOs.entidadeRESSARCIMENTONIVELTENSAO.RE_DRP))
            Dim dRE_DRPM As Double = CDbl(IIf(IsDBNull(objOs.entidadeRESSARCIMENTONIVELTENSAO.RE_DRPM), 0, objOs.entidadeRESSARCIMENTONIVELTENSAO.RE_DRPM))
            Dim nRE_K1 As Short = CShort(IIf(IsDBNull(objOs.entidadeRESSARCIMENTONIVELTENSAO.RE_K1), 0, objOs.entidadeRESSARCIMENTONIVELTENSAO.RE_K1))
            Dim dRE_DRC As Double = CDbl(IIf(IsDBNull(objOs.entidadeRESSARCIMENTONIVELTENSAO.RE_DRC), 0, objOs.entidadeRESSARCIMENTONIVELTENSAO.RE_DRC))
            Dim dRE_DRCM As Double = CDbl(IIf(IsDBNull(objOs.entidadeRESSARCIMENTONIVELTENSAO.RE_DRCM), 0, objOs.entidadeRESSARCIMENTONIVELTENSAO.RE_DRCM))
            Dim nRE_K2 As Short = CShort(IIf(IsDBNull(objOs.entidadeRESSARCIMENTONIVELTENSAO.RE_K2), 0, objOs.entidadeRESSARCIMENTONIVELTENSAO.RE_K2))


            ' Each zero ressarcimento value is replaced by the matching laudo value. For example,
            ' RE_DRP DBNull (so 0) with DRP 2.5 displays 2.5. A genuinely stored RE_DRP of 0 is
            ' also replaced, so a zero only shows when the laudo value is zero too. RE_K1 and
            ' RE_K2 get no such fallback.
            If dRE_DRP = 0 Then
                dRE_DRP = dDRP
            End If

            If dRE_DRPM = 0 Then
                dRE_DRPM = dDRPM
            End If

            If dRE_DRC = 0 Then
                dRE_DRC = dDRC
            End If

            If dRE_DRCM = 0 Then
                dRE_DRCM = dDRCM
            End If

            ' This overload is Add(key, text, imageKey), so strStatus is both the item key and the
            ' first-column text, and no image is set. The row exists in the list from this point
            ' on, which is why itemNovo is captured right after.
            xItem = Me.lvwNivelTensao.Items.Add(strStatus, strStatus, String.Empty)
            itemNovo = xItem
            xItem.SubItems.Add(strSubStatus)
            ' Numeric values are passed where SubItems.Add expects text, so they are converted
            ' implicitly using the current culture's number format.
            xItem.SubItems.Add(dSeqOs)
            xItem.SubItems.Add(lAno)

            ' A date equal to the 1900 sentinel, meaning the source was DBNull, is shown as an
            ' empty cell instead of a formatted date. The same test is repeated for every date
            ' column below.
            If Not (dtDataEntrada = CDate("01/01/1900 00:00:00")) Then
                xItem.SubItems.Add(VB6.Format(dtDataEntrada, "dd/MM/yyyy hh:mm:ss"))
            Else
                xItem.SubItems.Add(String.Empty)
            End If

            If Not (dtDataConclusao = CDate("01/01/1900 00:00:00")) Then
                xItem.SubItems.Add(VB6.Format(dtDataConclusao, "dd/MM/yyyy hh:mm:ss"))
            Else
                xItem.SubItems.Add(String.Empty)
            End If

            If Not (dtDataSolicitacao = CDate("01/01/1900 00:00:00")) Then
                xItem.SubItems.Add(VB6.Format(dtDataSolicitacao, "dd/MM/yyyy hh:mm:ss"))
            Else
                xItem.SubItems.Add(String.Empty)
            End If

            If Not (dtDataInicialLT = CDate("01/01/1900 00:00:00")) Then
                xItem.SubItems.Add(VB6.Format(dtDataInicialLT, "dd/MM/yyyy hh:mm:ss"))
            Else
                xItem.SubItems.Add(String.Empty)
            End If

            If Not (dtDataFinalLT = CDate("01/01/1900 00:00:00")) Then
                xItem.SubItems.Add(VB6.Format(dtDataFinalLT, "dd/MM/yyyy hh:mm:ss"))
            Else
                xItem.SubItems.Add(String.Empty)
            End If

            ' Any non-zero PROCEDENTE shows "Sim". A DBNull value was turned into 0 above and so
            ' shows "Não".
            xItem.SubItems.Add(IIf(nProcedente = 0, "Não", "Sim"))
            xItem.SubItems.Add(strTipo)
            xItem.SubItems.Add(strTipoFase)

            ' This is the last of the twelve common subitems. Everything after it depends on
            ' strTipo.
            If Not (dtDataCadastramento = CDate("01/01/1900 00:00:00")) Then
                xItem.SubItems.Add(VB6.Format(dtDataCadastramento, "dd/MM/yyyy hh:mm:ss"))
            Else
                xItem.SubItems.Add(String.Empty)
            End If

            ' The match is an exact string comparison, so accents and casing must match the stored
            ' text. For example, "Incluida" without the accent falls through and adds no further
            ' columns.
            Select Case strTipo
                ' This is the only branch that prefixes its date with "Conclusão - ". It leaves
                ' all four trailing columns empty.
                Case "Incluída"
                    If Not (dtDataCorte = CDate("01/01/1900 00:00:00")) Then
                        xItem.SubItems.Add("Conclusão - " + VB6.Format(dtDataCorte, "dd/MM/yyyy hh:mm:ss"))
                    Else
                        xItem.SubItems.Add(String.Empty)
                    End If

                    ' The sub-id and the six ressarcimento values sit in the same columns in every
                    ' branch. The branches differ only in the first date column and in which of
                    ' the four trailing columns, if any, repeats a date.
                    xItem.SubItems.Add(CStr(nSubId))
                    xItem.SubItems.Add(dRE_DRP)
                    xItem.SubItems.Add(dRE_DRPM)
                    xItem.SubItems.Add(nRE_K1)
                    xItem.SubItems.Add(dRE_DRC)
                    xItem.SubItems.Add(dRE_DRCM)
                    xItem.SubItems.Add(nRE_K2)
                    xItem.SubItems.Add(String.Empty)
                    xItem.SubItems.Add(String.Empty)
                    xItem.SubItems.Add(String.Empty)
                    xItem.SubItems.Add(String.Empty)
                Case "Concluída"
                    ' For a concluded UC, the fase chooses the date. Aprovada uses the corte date,
                    ' Reprovada the desligamento date, and Cancelada the date-hora-usuario. Any
                    ' other fase adds no further columns.
                    Select Case strTipoFase
                        Case "Aprovada"
                            If Not (dtDataCorte = CDate("01/01/1900 00:00:00")) Then
                                xItem.SubItems.Add(VB6.Format(dtDataCorte, "dd/MM/yyyy hh:mm:ss"))
                            Else
                                xItem.SubItems.Add(String.Empty)
                            End If

                            xItem.SubItems.Add(CStr(nSubId))
                            xItem.SubItems.Add(dRE_DRP)
                            xItem.SubItems.Add(dRE_DRPM)
                            xItem.SubItems.Add(nRE_K1)
                            xItem.SubItems.Add(dRE_DRC)
                            xItem.SubItems.Add(dRE_DRCM)
                            xItem.SubItems.Add(nRE_K2)
                            xItem.SubItems.Add(String.Empty)
                            xItem.SubItems.Add(String.Empty)
                            xItem.SubItems.Add(String.Empty)

                            ' Aprovada repeats the corte date in the fourth trailing column.
                            If Not (dtDataCorte = CDate("01/01/1900 00:00:00")) Then
                                xItem.SubItems.Add(VB6.Format(dtDataCorte, "dd/MM/yyyy hh:mm:ss"))
                            Else
                                xItem.SubItems.Add(String.Empty)
                            End If

                        Case "Reprovada"
                            If Not (dtDataDesligamento = CDate("01/01/1900 00:00:00")) Then
                                xItem.SubItems.Add(VB6.Format(dtDataDesligamento, "dd/MM/yyyy hh:mm:ss"))
                            Else
                                xItem.SubItems.Add(String.Empty)
                            End If

                            xItem.SubItems.Add(CStr(nSubId))
                            xItem.SubItems.Add(dRE_DRP)
                            xItem.SubItems.Add(dRE_DRPM)
                            xItem.SubItems.Add(nRE_K1)
                            xItem.SubItems.Add(dRE_DRC)
                            xItem.SubItems.Add(dRE_DRCM)
                            xItem.SubItems.Add(nRE_K2)
                            xItem.SubItems.Add(String.Empty)

                            ' Reprovada repeats the desligamento date in the second trailing
                            ' column, then pads with two empties to keep the count at twelve.
                            If Not (dtDataDesligamento = CDate("01/01/1900 00:00:00")) Then
                                xItem.SubItems.Add(VB6.Format(dtDataDesligamento, "dd/MM/yyyy hh:mm:ss"))
                            Else
                                xItem.SubItems.Add(String.Empty)
                            End If

                            xItem.SubItems.Add(String.Empty)
                            xItem.SubItems.Add(String.Empty)

                        Case "Cancelada"
                            If Not (dtDataAtuacao = CDate("01/01/1900 00:00:00")) Then
                                xItem.SubItems.Add(VB6.Format(dtDataAtuacao, "dd/MM/yyyy hh:mm:ss"))
                            Else
                                xItem.SubItems.Add(String.Empty)
                            End If

                            xItem.SubItems.Add(CStr(nSubId))
                            xItem.SubItems.Add(dRE_DRP)
                            xItem.SubItems.Add(dRE_DRPM)
                            xItem.SubItems.Add(nRE_K1)
                            xItem.SubItems.Add(dRE_DRC)
                            xItem.SubItems.Add(dRE_DRCM)
                            xItem.SubItems.Add(nRE_K2)
                            xItem.SubItems.Add(String.Empty)
                            xItem.SubItems.Add(String.Empty)

                            ' Cancelada repeats the date in the third trailing column, the same
                            ' position the "Cancelamento" tipo uses below.
                            If Not (dtDataAtuacao = CDate("01/01/1900 00:00:00")) Then
                                xItem.SubItems.Add(VB6.Format(dtDataAtuacao, "dd/MM/yyyy hh:mm:ss"))
                            Else
                                xItem.SubItems.Add(String.Empty)
                            End If

                            xItem.SubItems.Add(String.Empty)
                    End Select

                ' Uses the same date source and trailing layout as the Cancelada fase, but is
                ' chosen by the UC tipo itself.
                Case "Cancelamento"
                    If Not (dtDataAtuacao = CDate("01/01/1900 00:00:00")) Then
                        xItem.SubItems.Add(VB6.Format(dtDataAtuacao, "dd/MM/yyyy hh:mm:ss"))
                    Else
                        xItem.SubItems.Add(String.Empty)
                    End If

                    xItem.SubItems.Add(CStr(nSubId))
                    xItem.SubItems.Add(dRE_DRP)
                    xItem.SubItems.Add(dRE_DRPM)
                    xItem.SubItems.Add(nRE_K1)
                    xItem.SubItems.Add(dRE_DRC)
                    xItem.SubItems.Add(dRE_DRCM)
                    xItem.SubItems.Add(nRE_K2)
                    xItem.SubItems.Add(String.Empty)
                    xItem.SubItems.Add(String.Empty)

                    If Not (dtDataAtuacao = CDate("01/01/1900 00:00:00")) Then
                        xItem.SubItems.Add(VB6.Format(dtDataAtuacao, "dd/MM/yyyy hh:mm:ss"))
                    Else
                        xItem.SubItems.Add(String.Empty)
                    End If

                    xItem.SubItems.Add(String.Empty)

                ' Like "Incluída", it shows the corte date and leaves the four trailing columns
                ' empty, but without the "Conclusão - " prefix.
                Case "Em Operação"
                    If Not (dtDataCorte = CDate("01/01/1900 00:00:00")) Then
                        xItem.SubItems.Add(VB6.Format(dtDataCorte, "dd/MM/yyyy hh:mm:ss"))
                    Else
                        xItem.SubItems.Add(String.Empty)
                    End If

                    xItem.SubItems.Add(CStr(nSubId))
                    xItem.SubItems.Add(dRE_DRP)
                    xItem.SubItems.Add(dRE_DRPM)
                    xItem.SubItems.Add(nRE_K1)
                    xItem.SubItems.Add(dRE_DRC)
                    xItem.SubItems.Add(dRE_DRCM)
                    xItem.SubItems.Add(nRE_K2)
                    xItem.SubItems.Add(String.Empty)
                    xItem.SubItems.Add(String.Empty)
                    xItem.SubItems.Add(String.Empty)
                    xItem.SubItems.Add(String.Empty)

                ' Uses the contract-demand date, repeated in the second trailing column, the same
                ' position Reprovada uses.
                Case "Em Projeto"
                    If Not (dtDataContrato = CDate("01/01/1900 00:00:00")) Then
                        xItem.SubItems.Add(VB6.Format(dtDataContrato, "dd/MM/yyyy hh:mm:ss"))
                    Else
                        xItem.SubItems.Add(String.Empty)
                    End If

                    xItem.SubItems.Add(CStr(nSubId))
                    xItem.SubItems.Add(dRE_DRP)
                    xItem.SubItems.Add(dRE_DRPM)
                    xItem.SubItems.Add(nRE_K1)
                    xItem.SubItems.Add(dRE_DRC)
                    xItem.SubItems.Add(dRE_DRCM)
                    xItem.SubItems.Add(nRE_K2)
                    xItem.SubItems.Add(String.Empty)

                    If Not (dtDataContrato = CDate("01/01/1900 00:00:00")) Then
                        xItem.SubItems.Add(VB6.Format(dtDataContrato, "dd/MM/yyyy hh:mm:ss"))
                    Else
                        xItem.SubItems.Add(String.Empty)
                    End If

                    xItem.SubItems.Add(String.Empty)
                    xItem.SubItems.Add(String.Empty)
            End Select

        Catch excpt As Exception
            ' The caller's xItem still refers to the removed item after this, because it was
            ' assigned before the failure.
            If itemNovo IsNot Nothing Then itemNovo.Remove()
            MsgBox("Erro ao montar a linha da ordem de serviço: " & excpt.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
#End Region

End Class
