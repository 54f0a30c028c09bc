' Fills the msfgSolServ grid with the most recent service requests for the unit in ilngUnidId,
' newest first, capped at the requested count. A MySQL query is built as text and run through
' repositorioAtualizaBancoDados.Consultar, with the result kept in the form field dt. Each row's
' codes are turned into Portuguese labels, the first service item is read from itensserv, and the
' row is added and colored by its situation. The unit name, phase and class columns come from the
' form's text boxes rather than the query. Any exception stops the fill, shows a message box and
' turns grid redraw back on.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmArrec
    Inherits System.Windows.Forms.Form

#Region "Variáveis"

#End Region

#Region "SUB-ROTINAS"

#Region "Carregar GRDId"

    Private Sub EncheGridSS(ByVal aintQtdeHistorico As Short)
        Try
            Dim intCod As Integer
            Dim strProt As String
            Dim strZlc As String
            Dim dtDataSoliGRD As Date
            Dim strHoraSoli As Object
            Dim strNome As String
            Dim intUnidId As Integer
            Dim strUnid As String
            Dim dtDataSoluGRD As Date
            Dim strHoraSolu As Object
            Dim strPrioridade As String
            Dim strSolicitMeio As String
            Dim strZona As String
            Dim strSit As String
            Dim strServicos As String
            Dim strInstalacao As String
            Dim strNomeUC As String
            Dim strFaseUC As String
            Dim strClasse As String
            Dim strItensServ As String
            Dim intPosServ As Integer
            Dim intPosPrative As Integer
            Dim strStrsub As String
            Dim dblServQtde As Double
            Dim intForeColor As Short
            Dim strInstSoliNro As String
            Dim strQuery As String
            With msfgSolServ
                ' One row is kept, the fixed header row, so earlier data is dropped. Redraw stays
                ' off until the end so the grid isn't repainted once per added row.
                .Rows = 1
                .Redraw = False
            End With

            strQuery = ""
            strQuery = strQuery & "   SELECT `solserv`.`cod`, " & vbNewLine
            strQuery = strQuery & "          `solserv`.`protocolo`, " & vbNewLine
            strQuery = strQuery & "          `solserv`.`zlc`, " & vbNewLine
            strQuery = strQuery & "          `solserv`.`data_soli`, " & vbNewLine
            strQuery = strQuery & "          `solserv`.`hora_soli`, " & vbNewLine
            strQuery = strQuery & "          `solserv`.`itensserv`, " & vbNewLine
            strQuery = strQuery & "          `solserv`.`nomesol`, " & vbNewLine
            strQuery = strQuery & "          `solserv`.`unid_id`, " & vbNewLine
            strQuery = strQuery & "          `solserv`.`unid`, " & vbNewLine
            strQuery = strQuery & "          `solserv`.`datasolu`, " & vbNewLine
            strQuery = strQuery & "          `solserv`.`horasolu`, " & vbNewLine
            strQuery = strQuery & "          `solserv`.`prioridade`, " & vbNewLine
            strQuery = strQuery & "          `solserv`.`solicit_meio`, " & vbNewLine
            strQuery = strQuery & "          `solserv`.`zona_solic`, " & vbNewLine
            strQuery = strQuery & "          `solserv`.`sit`, " & vbNewLine
            strQuery = strQuery & "          `solserv`.`descr_serv` " & vbNewLine
            strQuery = strQuery & "     FROM `solserv` " & vbNewLine
            ' The unit id and the row count are joined straight into the SQL text. LIMIT 0, n
            ' returns at most n rows, and none when n is 0.
            strQuery = strQuery & " WHERE solserv.unid_id = " & ilngUnidId & " "
            strQuery = strQuery & " ORDER BY `solserv`.`data_soli` DESC, `solserv`.`hora_soli` DESC LIMIT 0, " & aintQtdeHistorico

            objAtualizaBancoDados.QUERY_NAME = strQuery

            ' dt is a form-level field shared with other code in the class, so this overwrites
            ' whatever it held.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    intCod = IIf(IsDBNull(dr!cod), 0, dr!cod)
                    strProt = Trim(IIf(IsDBNull(dr!protocolo), "", dr!protocolo))
                    strZlc = IIf(IsDBNull(dr!zlc), "", dr!zlc)
                    strZlc = Strings.Left(strZlc, 3) & "." & Mid(strZlc, 4, 2) & "." & Strings.Right(strZlc, 6)
                    ' Column 0 receives the text of txtIdent, so every row shows the same value
                    ' there.
                    strZlc = txtIdent.Text
                    ' A null date becomes 1 Jan 1900. The comparisons against "01/01/1900" below
                    ' treat that date as "no date", which blanks the solution hour and the
                    ' solution date cell.
                    dtDataSoliGRD = IIf(IsDBNull(dr!data_soli), "1900-01-01", dr!data_soli)
                    strHoraSoli = IIf(IsDBNull(dr!hora_soli), "", dr!hora_soli)
                    strNome = Trim(IIf(IsDBNull(dr!nomesol), "", dr!nomesol))
                    intUnidId = IIf(IsDBNull(dr!unid_id), 0, dr!unid_id)
                    ' A null unit becomes "B" and a null priority becomes "N". Any priority other
                    ' than "N" is shown as Urgente.
                    strUnid = Trim(IIf(IsDBNull(dr!unid), "B", dr!unid))
                    dtDataSoluGRD = IIf(IsDBNull(dr!datasolu), "1900-01-01", dr!datasolu)
                    strHoraSolu = IIf(IsDBNull(dr!horasolu), "", dr!horasolu)
                    If dtDataSoluGRD = "01/01/1900" Then
                        strHoraSolu = ""
                    End If
                    strPrioridade = Trim(IIf(IsDBNull(dr!prioridade), "N", dr!prioridade))
                    strPrioridade = IIf(strPrioridade = "N", "Normal", "Urgente")
                    strSolicitMeio = Trim(IIf(IsDBNull(dr!solicit_meio), "P", dr!solicit_meio))
                    ' The codes P, F, E, S and O map to labels, and any other code shows as "--".
                    strSolicitMeio = IIf(strSolicitMeio = "P", "Pessoalmente", IIf(strSolicitMeio = "F", "Fone", IIf(strSolicitMeio = "E", "E-mail", IIf(strSolicitMeio = "S", "Site", IIf(strSolicitMeio = "O", "Outro", "--")))))
                    ' Any zone other than "U", including an unknown code, is shown as Rural.
                    strZona = Trim(IIf(IsDBNull(dr!zona_solic), "U", dr!zona_solic))
                    strZona = IIf(strZona = "U", "Urbana", "Rural")
                    ' Codes other than A, C and F stay as the raw code. Such rows get the default
                    ' row color below.
                    strSit = Trim(IIf(IsDBNull(dr!sit), "A", dr!sit))
                    If strSit = "A" Then
                        strSit = "Aberta"
                    ElseIf strSit = "C" Then
                        strSit = "Cancelada"
                    ElseIf strSit = "F" Then
                        strSit = "Finalizada"
                    End If
                    ' Convert.ToString turns whatever the hour columns held into text for the
                    ' grid.
                    strHoraSoli = Convert.ToString(strHoraSoli)
                    strHoraSolu = Convert.ToString(strHoraSolu)
                    strServicos = Trim(IIf(IsDBNull(dr!descr_serv), "", dr!descr_serv))
                    strNomeUC = txtNomeU.Text
                    strFaseUC = txtFaseUc.Text
                    strClasse = txtClasse.Text
                    ' The class depends only on txtClasse, so every row gets the same value.
                    ' Example: "62…" fails the "9" test, 6 < 4 is false, and the "4", "5", "7" and
                    ' "8" tests fail, so it reaches "62" and becomes Poder Público Estadual. A
                    ' "1…" becomes Industrial.
                    If Strings.Left(strClasse, 1) = "9" Then
                        strClasse = "Residencial"
                    ElseIf Strings.Left(strClasse, 1) < 4 Then
                        strClasse = "Industrial"
                    ElseIf Strings.Left(strClasse, 1) = "4" Then
                        strClasse = "Comercial"
                    ElseIf Strings.Left(strClasse, 1) = "5" Then
                        strClasse = "Rural"
                    ElseIf Strings.Left(strClasse, 1) = "7" Then
                        strClasse = "Serviço Público"
                    ElseIf Strings.Left(strClasse, 1) = "8" Then
                        strClasse = "Consumo Próprio"
                    ElseIf Strings.Left(strClasse, 2) = "61" Then
                        strClasse = "Poder Público Municipal"
                    ElseIf Strings.Left(strClasse, 2) = "62" Then
                        strClasse = "Poder Público Estadual"
                    ElseIf Strings.Left(strClasse, 2) = "63" Then
                        strClasse = "Poder Público Federal"
                    ElseIf Strings.Left(strClasse, 2) = "64" Then
                        strClasse = "Iluminação Pública"
                    Else
                        strClasse = "(nenhuma classe)"
                    End If
                    strItensServ = Trim(IIf(IsDBNull(dr!itensserv), "", dr!itensserv))
                    ' Only the first item is read: the code runs up to the first "?" and the
                    ' quantity runs from there to the first ";". Example: "12?3;…" gives positions
                    ' 3 and 5, the code "12" and the quantity Mid(s, 4, 1) = "3". If there is no
                    ' "?" or no ";" after it, Left or Mid gets a negative length and throws.
                    intPosServ = InStr(1, strItensServ, "?")
                    intPosPrative = InStr(1, strItensServ, ";")
                    strStrsub = Strings.Left(strItensServ, intPosServ - 1)
                    dblServQtde = CDbl(Mid(strItensServ, intPosServ + 1, intPosPrative - 1 - intPosServ))

                    With msfgSolServ
                        .Rows = .Rows + 1
                        ' FillStyle 1 makes cell formatting apply to the whole selection.
                        ' Selecting column 0 through the last column therefore colors the entire
                        ' new row.
                        .FillStyle = 1

                        If strSit = "Cancelada" Then
                            .Row = .Rows - 1
                            .Col = 0
                            .ColSel = .Cols - 1
                            ' OLE colors are in BGR order, so &HFF0000 is blue for cancelled
                            ' requests. &HFF is red for open ones, and the &H80000008 system color
                            ' is used for all other situations.
                            .CellForeColor = ColorTranslator.FromOle(&H0& Or &HFF0000) 'OLE_COLOR
                        ElseIf strSit = "Aberta" Then
                            .Row = .Rows - 1
                            .Col = 0
                            .ColSel = .Cols - 1
                            .CellForeColor = ColorTranslator.FromOle(&H0& Or &HFF&) 'OLE_COLOR
                        Else
                            .Row = .Rows - 1
                            .Col = 0
                            .ColSel = .Cols - 1
                            .CellForeColor = ColorTranslator.FromOle(&H0& Or &H80000008) 'OLE_COLOR
                        End If

                        .set_TextMatrix(.Rows - 1, 0, strZlc)
                        .set_TextMatrix(.Rows - 1, 1, intCod)
                        .set_TextMatrix(.Rows - 1, 2, strProt)
                        .set_TextMatrix(.Rows - 1, 3, VB6.Format(dtDataSoliGRD, "dd/mm/yyyy"))
                        .set_TextMatrix(.Rows - 1, 6, strNome)
                        ' Column 4 receives BuscaDescriCod's result for the service code taken
                        ' from itensserv.
                        .set_TextMatrix(.Rows - 1, 4, BuscaDescriCod(strStrsub))
                        .set_TextMatrix(.Rows - 1, 5, FormatNumber(dblServQtde, 2))
                        .set_TextMatrix(.Rows - 1, 7, intUnidId)
                        .set_TextMatrix(.Rows - 1, 8, strUnid)
                        ' The 1900 sentinel leaves the solution date cell empty instead of showing
                        ' 01/01/1900.
                        If dtDataSoluGRD <> "01/01/1900" Then
                            .set_TextMatrix(.Rows - 1, 9, VB6.Format(dtDataSoluGRD, "dd/mm/yyyy"))
                        Else
                            .set_TextMatrix(.Rows - 1, 9, "")
                        End If
                        .set_TextMatrix(.Rows - 1, 10, strHoraSoli)
                        .set_TextMatrix(.Rows - 1, 11, strHoraSolu)
                        .set_TextMatrix(.Rows - 1, 12, strPrioridade)
                        .set_TextMatrix(.Rows - 1, 13, strSolicitMeio)
                        .set_TextMatrix(.Rows - 1, 14, strZona)
                        .set_TextMatrix(.Rows - 1, 15, strSit)
                        .set_TextMatrix(.Rows - 1, 16, strServicos)
                        .set_TextMatrix(.Rows - 1, 17, strNomeUC)
                        .set_TextMatrix(.Rows - 1, 18, strFaseUC)
                        .set_TextMatrix(.Rows - 1, 19, strClasse)

                    End With
                Next
            End If

            ' The shared table reference is cleared once the rows are copied into the grid.
            dt = Nothing

            With msfgSolServ
                ' The first data row is selected only when at least one request was added.
                If .Rows > 1 Then
                    .Row = 1
                End If
                .Redraw = True
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EncheGridSS" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Redraw is turned back on here as well, so a failed fill doesn't leave the grid
            ' frozen.
            msfgSolServ.Redraw = True
        End Try

    End Sub

#End Region

#End Region

End Class
