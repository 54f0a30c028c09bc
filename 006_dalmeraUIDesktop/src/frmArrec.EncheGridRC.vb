' Loads a unit's recent complaint history into the msfgReclam grid, and looks up code and
' complaint-type descriptions with single-value queries. EncheGridRC builds one query for the unit
' in ilngUnidId, sends it through objAtualizaBancoDados and repositorioAtualizaBancoDados, then
' turns each row into one grid line. For each row it calls BuscaDescriReclamacao to get the
' complaint type name. All of these methods share the form-level dt field, so each lookup
' overwrites the table the caller last loaded. A double-click on the open-bills grid passes the
' selected row's values to ImprimeFatura.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Newtonsoft.Json
Imports ZXing

Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.Facade
Imports dalmera.Util


Partial Friend Class frmArrec
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' aintQtdeHistorico caps how many complaints are shown, newest first. Row 0 of msfgReclam is
    ''' kept as the header and every data row is rebuilt from scratch.
    ''' </summary>
    Private Sub EncheGridRC(ByVal aintQtdeHistorico As Short)

        Dim lngCod As Integer
        Dim strProtocolo As String
        Dim dtDtSolicitacao As Date
        Dim strHrSolicitacao As Object
        Dim dtDtConclusao As Date
        Dim strHrConclusao As Object
        Dim dtDtCancelada As Date
        Dim strHrCancelada As Object
        Dim dtDtEstorno As Date
        Dim strHrEstorno As Object
        Dim intTipoReclamacao As Integer
        Dim strTipoReclamacao As String
        Dim strTextoReclamacao As String
        Dim strTextoConclusao As String
        Dim strTextoCancelada As String
        Dim strTextoEstorno As String
        Dim shtPrioridade As Short
        Dim strPrioridade As String
        Dim shtOrigem As Short
        Dim strOrigem As String
        Dim shtRegiao As Short
        Dim strRegiao As String
        Dim shtResolvida As Short
        Dim strResolvida As String
        Dim strProcedente As String

        Try

            'Inicializa grid
            With msfgReclam
                ' Cutting Rows to 1 drops all earlier data rows, so calling this twice never
                ' leaves duplicate lines.
                .Rows = 1
                ' Painting is switched off while rows are added. Both the normal exit and the
                ' Catch turn it back on, so the grid is never left frozen.
                .Redraw = False
            End With

            Dim QUERY_NAME As String = ""
            QUERY_NAME = ""
            QUERY_NAME += "   SELECT `reclamacao`.`cod`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`protocolo`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`dt_solicitacao`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`hr_solicitacao`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`dt_conclusao`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`hr_conclusao`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`dt_cancelada`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`hr_cancelada`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`dt_estorno`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`hr_estorno`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`tipo_reclamacao`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`txt_reclamacao`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`txt_conclusao`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`txt_cancelada`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`txt_estorno`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`unid_id`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`unid`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`prioridade`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`origem`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`regiao`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`resolvida`, " & vbCrLf
            QUERY_NAME += "          `reclamacao`.`procedente` " & vbCrLf
            QUERY_NAME += "     FROM `reclamacao` " & vbCrLf
            ' The unit id is an integer, so CStr gives bare digits for the comparison.
            QUERY_NAME += "    WHERE `reclamacao`.`unid_id` = " + CStr(ilngUnidId) + " "
            ' LIMIT 0, n returns the first n rows after sorting by date and then hour, both
            ' descending. For example, 10 gives the ten latest complaints, and 0 gives none.
            QUERY_NAME += " ORDER BY `reclamacao`.`dt_solicitacao` DESC, `reclamacao`.`hr_solicitacao` DESC LIMIT 0, " & aintQtdeHistorico

            objAtualizaBancoDados.QUERY_NAME = QUERY_NAME
            ' The result replaces the shared dt field, which later lookups also write to.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            Dim linha As DataRow

            If dt.Rows.Count > 0 Then
                ' For Each reads dt.Rows once before the loop starts, so BuscaDescriReclamacao
                ' reassigning dt inside the loop does not change which rows are walked.
                For Each linha In dt.Rows
                    lngCod = VB.IIf(IsDBNull(linha("cod")), 0, linha("cod"))
                    strProtocolo = Trim(VB.IIf(IsDBNull(linha("protocolo")), "", linha("protocolo")))
                    ' A null date becomes 1900-01-01, the sentinel that the grid code below checks
                    ' for to leave the date and hour cells blank.
                    dtDtSolicitacao = VB.IIf(IsDBNull(linha("dt_solicitacao")), "1900-01-01", linha("dt_solicitacao"))
                    strHrSolicitacao = VB.IIf(IsDBNull(linha("hr_solicitacao")), "", linha("hr_solicitacao"))
                    dtDtConclusao = VB.IIf(IsDBNull(linha("dt_conclusao")), "1900-01-01", linha("dt_conclusao"))
                    strHrConclusao = VB.IIf(IsDBNull(linha("hr_conclusao")), "", linha("hr_conclusao"))
                    dtDtCancelada = VB.IIf(IsDBNull(linha("dt_cancelada")), "1900-01-01", linha("dt_cancelada"))
                    strHrCancelada = VB.IIf(IsDBNull(linha("hr_cancelada")), "", linha("hr_cancelada"))
                    dtDtEstorno = VB.IIf(IsDBNull(linha("dt_estorno")), "1900-01-01", linha("dt_estorno"))
                    strHrEstorno = VB.IIf(IsDBNull(linha("hr_estorno")), "", linha("hr_estorno"))
                    intTipoReclamacao = VB.IIf(IsDBNull(linha("tipo_reclamacao")), 0, linha("tipo_reclamacao"))
                    ' Runs one extra query per row. An unknown id gives an empty name.
                    strTipoReclamacao = BuscaDescriReclamacao(intTipoReclamacao)
                    strTextoReclamacao = Trim(VB.IIf(IsDBNull(linha("txt_reclamacao")), "", linha("txt_reclamacao")))
                    strTextoConclusao = Trim(VB.IIf(IsDBNull(linha("txt_conclusao")), "", linha("txt_conclusao")))
                    strTextoCancelada = Trim(VB.IIf(IsDBNull(linha("txt_cancelada")), "", linha("txt_cancelada")))
                    strTextoEstorno = Trim(VB.IIf(IsDBNull(linha("txt_estorno")), "", linha("txt_estorno")))
                    shtPrioridade = VB.IIf(IsDBNull(linha("prioridade")), 0, linha("prioridade"))
                    ' Only 0 means Urgente. A null priority is read as 0, so it also shows as
                    ' Urgente, and any other value such as 1 or 5 shows as Normal.
                    strPrioridade = VB.IIf(shtPrioridade = 0, "Urgente", "Normal")
                    shtOrigem = VB.IIf(IsDBNull(linha("origem")), 0, linha("origem"))
                    ' Codes 0 to 4 each map to a channel name. Any other value, for example 7,
                    ' shows as "--".
                    strOrigem = VB.IIf(shtOrigem = 0, "Pessoalmente", VB.IIf(shtOrigem = 1, "Fone", VB.IIf(shtOrigem = 2, "E-mail", VB.IIf(shtOrigem = 3, "Site", VB.IIf(shtOrigem = 4, "Outro", "--")))))
                    shtRegiao = VB.IIf(IsDBNull(linha("regiao")), 0, linha("regiao"))
                    strRegiao = VB.IIf(shtRegiao = 0, "Urbana", "Rural")
                    shtResolvida = VB.IIf(IsDBNull(linha("resolvida")), 0, linha("resolvida"))
                    ' A null status is read as 0 and so counts as Aberta. Codes above 3 show as
                    ' "--", and the row colouring below depends on this text.
                    strResolvida = VB.IIf(shtResolvida = 0, "Aberta", VB.IIf(shtResolvida = 1, "Finalizada", VB.IIf(shtResolvida = 2, "Cancelada", VB.IIf(shtResolvida = 3, "Estornada", "--"))))
                    strProcedente = Trim(VB.IIf(IsDBNull(linha("procedente")), "N", linha("procedente")))
                    ' Only an exact trimmed "S" becomes Sim. Null (read as "N"), a lowercase "s"
                    ' or anything else shows as Não.
                    strProcedente = VB.IIf(strProcedente = "S", "Sim", "Não")

                    'Formata Grid
                    With msfgReclam
                        ' Each record adds one row at the bottom, and Rows - 1 addresses that new
                        ' row throughout this block.
                        .Rows = .Rows + 1
                        ' With flexFillRepeat, CellForeColor applies to the whole selected range,
                        ' not only the current cell.
                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat

                        If strResolvida = "Cancelada" Then
                            ' Row, then Col 0, then ColSel on the last column selects the full new
                            ' row, so the whole line takes the colour.
                            .Row = .Rows - 1
                            .Col = 0
                            .ColSel = .Cols - 1
                            ' OLE colours are in BGR order, so &HFF0000 makes cancelled rows blue.
                            .CellForeColor = System.Drawing.ColorTranslator.FromOle(&HFF0000)
                        ElseIf strResolvida = "Aberta" Then
                            .Row = .Rows - 1
                            .Col = 0
                            .ColSel = .Cols - 1
                            ' &HFF in BGR order is red, which marks complaints that are still
                            ' open.
                            .CellForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                        Else
                            .Row = .Rows - 1
                            .Col = 0
                            .ColSel = .Cols - 1
                            .CellForeColor = System.Drawing.ColorTranslator.FromOle(&H80000008)
                        End If

                        .set_TextMatrix(.Rows - 1, 0, CStr(lngCod))
                        .set_TextMatrix(.Rows - 1, 1, strProtocolo)
                        ' The Date is compared with the sentinel text, which is converted to a
                        ' date. A row whose solicitation date was null therefore gets blank cells
                        ' 2 and 3 instead of 01/01/1900.
                        If Not dtDtSolicitacao = "01/01/1900" Then
                            .set_TextMatrix(.Rows - 1, 2, VB6.Format(dtDtSolicitacao, "dd/mm/yyyy"))
                            ' The hour value is turned into text first and then formatted as hours
                            ' and minutes. It is only shown when the matching date is real.
                            .set_TextMatrix(.Rows - 1, 3, VB6.Format(strHrSolicitacao.ToString, "hh:mm"))
                        Else
                            .set_TextMatrix(.Rows - 1, 2, "")
                            .set_TextMatrix(.Rows - 1, 3, "")
                        End If
                        If Not dtDtConclusao = "01/01/1900" Then
                            .set_TextMatrix(.Rows - 1, 4, VB6.Format(dtDtConclusao, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 5, VB6.Format(strHrConclusao.ToString, "hh:mm"))
                        Else
                            .set_TextMatrix(.Rows - 1, 4, "")
                            .set_TextMatrix(.Rows - 1, 5, "")
                        End If
                        If Not dtDtCancelada = "01/01/1900" Then
                            .set_TextMatrix(.Rows - 1, 6, VB6.Format(dtDtCancelada, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 7, VB6.Format(strHrCancelada.ToString, "hh:mm"))
                        Else
                            .set_TextMatrix(.Rows - 1, 6, "")
                            .set_TextMatrix(.Rows - 1, 7, "")
                        End If
                        If Not dtDtEstorno = "01/01/1900" Then
                            .set_TextMatrix(.Rows - 1, 8, VB6.Format(dtDtEstorno, "dd/mm/yyyy"))
                            .set_TextMatrix(.Rows - 1, 9, VB6.Format(strHrEstorno.ToString, "hh:mm"))
                        Else
                            .set_TextMatrix(.Rows - 1, 8, "")
                            .set_TextMatrix(.Rows - 1, 9, "")
                        End If
                        ' Columns 10, 16, 18, 20 and 22 keep the raw codes beside their display
                        ' text, so other code can read either one from the grid.
                        .set_TextMatrix(.Rows - 1, 10, CStr(intTipoReclamacao))
                        .set_TextMatrix(.Rows - 1, 11, strTipoReclamacao)
                        .set_TextMatrix(.Rows - 1, 12, strTextoReclamacao)
                        .set_TextMatrix(.Rows - 1, 13, strTextoConclusao)
                        .set_TextMatrix(.Rows - 1, 14, strTextoCancelada)
                        .set_TextMatrix(.Rows - 1, 15, strTextoEstorno)
                        .set_TextMatrix(.Rows - 1, 16, CStr(shtPrioridade))
                        .set_TextMatrix(.Rows - 1, 17, strPrioridade)
                        .set_TextMatrix(.Rows - 1, 18, CStr(shtOrigem))
                        .set_TextMatrix(.Rows - 1, 19, strOrigem)
                        .set_TextMatrix(.Rows - 1, 20, CStr(shtRegiao))
                        .set_TextMatrix(.Rows - 1, 21, strRegiao)
                        .set_TextMatrix(.Rows - 1, 22, CStr(shtResolvida))
                        .set_TextMatrix(.Rows - 1, 23, strResolvida)
                        ' Column 24 holds the Sim/Não text only, not the raw flag.
                        .set_TextMatrix(.Rows - 1, 24, strProcedente)

                    End With
                Next
            End If

            ' Clears the shared field once the grid is filled. It already points at the last
            ' lookup's table, not this query's result.
            dt = Nothing

            'Foca Grid
            With msfgReclam
                ' When there is at least one data row, selecting row 1 puts the newest complaint
                ' under focus.
                If .Rows > 1 Then
                    .Row = 1
                End If
                .Redraw = True
            End With

        Catch ex As Exception
            msfgReclam.Redraw = True
            ' Err.Description is filled from the caught exception, so the message shows its text.
            ' Rows added before the failure stay in the grid.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EncheGridRC" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the descri of the codigos row whose num matches the given code. If several rows
    ''' match, the last one wins. If none match, it returns an empty string.
    ''' </summary>
    Private Function BuscaDescriCod(ByVal astrCodigo As String) As String

        Dim query As String

        Try

            ' The code is wrapped in double quotes, with backslashes doubled and each double quote
            ' doubled. For example, a"b becomes "a""b".
            query = "SELECT * " & "  FROM `codigos` " & " WHERE `num` = " & Chr(34) & Replace(Replace(astrCodigo, "\", "\\"), Chr(34), Chr(34) & Chr(34)) & Chr(34)

            objAtualizaBancoDados.QUERY_NAME = query
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            Dim linha As DataRow

            If dt.Rows.Count > 0 Then
                For Each linha In dt.Rows
                    BuscaDescriCod = VB.IIf(IsDBNull(linha("descri")), "", linha("descri"))
                Next
            Else
                BuscaDescriCod = ""
            End If

            dt = Nothing

        Catch ex As Exception
            ' After an error nothing has been assigned, so the function returns Nothing rather
            ' than an empty string.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaDescriCod" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Private Sub mfgAbertasConsumidor_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgAbertasConsumidor.DblClick
        Try
            With mfgAbertasConsumidor
                ' The grid needs more than the header row. Without this check, Row would point at
                ' the header.
                If .Rows > 1 Then
                    ' Column 0 holds the month as MM/yyyy and is rewritten as yyyyMM, so 03/2024
                    ' becomes 202403. If the text does not match, ParseExact throws, and the Catch
                    ' below reports it.
                    ImprimeFatura(.get_TextMatrix(.Row, 3), DateTime.ParseExact(.get_TextMatrix(.Row, 0), "MM/yyyy", Globalization.CultureInfo.InvariantCulture).ToString("yyyyMM"), False)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: mfgAbertasConsumidor_DblClick" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Gives the complaint type name for an id, "" when no row matches, or Nothing if the query
    ''' fails. EncheGridRC calls it once per complaint row.
    ''' </summary>
    Private Function BuscaDescriReclamacao(ByVal alngCod As Integer) As String

        Dim query As String

        Try

            ' The id is an integer, so it goes into the query unquoted.
            query = "SELECT * " & "  FROM `tipo_reclamacao` " & " WHERE `id` = " & CStr(alngCod) & " "

            objAtualizaBancoDados.QUERY_NAME = query
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            Dim linha As DataRow

            If dt.Rows.Count > 0 Then
                For Each linha In dt.Rows
                    ' If several rows share the id, the name from the last one is returned.
                    BuscaDescriReclamacao = VB.IIf(IsDBNull(linha("nome")), "", linha("nome"))
                Next
            Else
                BuscaDescriReclamacao = ""
            End If

            ' This clears the shared dt field, which EncheGridRC also uses, before control returns
            ' to the caller.
            dt = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaDescriReclamacao" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

End Class
