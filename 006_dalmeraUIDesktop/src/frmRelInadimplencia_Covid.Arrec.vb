' Adds the value of paid invoices into per-class collection columns of the inadimplentes_Fatur
' table, one day at a time, for every date between the two date pickers. Arrec first writes the
' dates, newest first, into the header row of mfgFaturado and mfgAberto, and the second pass reads
' those header cells back as its list of days. For each day it loads the nf rows whose datapag
' matches, and each row flagged P adds its valortot to one or two class columns of that day's
' inadimplentes_Fatur row, inserting the row when none exists. A day with no nf rows has all its
' class columns set to zero. The query objects and the dt and dt1 tables are class members reused
' by every query.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.UTIL
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support

Partial Friend Class frmRelInadimplencia_Covid
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the UI thread, calling Refresh and Application.DoEvents so the labels and grid
    ''' headers repaint during the long loops. The initial picker must be on or before the final
    ''' one, otherwise iDiff is negative and neither loop runs.
    ''' </summary>
    Private Sub Arrec()
        Dim dblValorTot As Double
        Dim iCodclas As Integer
        Dim sFlgst As String
        Dim sQuery As String
        Dim sMensagem As String

        ' Running per-class totals read from the stored inadimplentes_Fatur row for the day. Each
        ' matching invoice adds to them and the result is written back, so the stored row acts as
        ' the accumulator across invoices.
        Dim Residencial_arre As Double
        Dim Residencial_Outros_arre As Double
        Dim Industrial_arre As Double
        Dim Comercial_arre As Double
        Dim Rural_arre As Double
        Dim Poder_Publico_arre As Double
        Dim Iluminacao_Publica_arre As Double
        Dim Servico_Publico_arre As Double
        Dim Outros_arre As Double

        Dim sFlag As Boolean
        Dim sFlagNF As Boolean
        Dim iDiff As Short
        Dim dblCont As Decimal
        Dim dtDataNF As Date
        Dim dtDataIni As Date

        lblInfo.Text = " Buscando os dados por dia aguarde..."
        lblInfo.Refresh()
        sFlag = True

        ' Formatting to dd/mm/yyyy and converting back to Date drops any time of day, so the OLE
        ' date difference below is a whole number of days.
        dtDataNF = VB6.Format(dtpDiaMesAno.Value, "dd/mm/yyyy")
        dtDataIni = VB6.Format(dtpDiaMesAnoInicial.Value, "dd/mm/yyyy")

        ' This is the inclusive span minus one: from 01/04 to 03/04 gives 2, so the loops run for
        ' 0, 1 and 2 and cover three days.
        iDiff = dtDataNF.ToOADate - dtDataIni.ToOADate

        For dblCont = 0 To iDiff
            ' Column dblCont holds the final date minus dblCont days, so dates run backwards. With
            ' a final date of 03/04/2020, column 0 gets 20200403 and column 2 gets 20200401.
            ' ilngPerAno is filled from index 1, one ahead of the grid column.
            ilngPerAno(CInt(dblCont + 1)) = VB6.Format(DateAdd(DateInterval.Day, IIf(dblCont = 0, 0, dblCont * -1), dtDataNF), "yyyymmdd")
            ' The header is rebuilt as yyyy-mm-dd from the yyyymmdd string. The second loop reads
            ' this cell back, so changing its format changes both the nf filter and the date
            ' written to inadimplentes_Fatur.
            mfgFaturado.set_TextMatrix(0, CInt(dblCont), Mid(ilngPerAno(CInt(dblCont + 1)), 1, 4) & "-" & Mid(ilngPerAno(CInt(dblCont + 1)), 5, 2) & "-" & Mid(ilngPerAno(CInt(dblCont + 1)), 7, 2))
            mfgAberto.set_TextMatrix(0, CInt(dblCont), Mid(ilngPerAno(CInt(dblCont + 1)), 1, 4) & "-" & Mid(ilngPerAno(CInt(dblCont + 1)), 5, 2) & "-" & Mid(ilngPerAno(CInt(dblCont + 1)), 7, 2))
            mfgAberto.Refresh()
            Application.DoEvents()
        Next

        Application.DoEvents()

        ' Walks the same columns in the same newest-first order, taking each day from the
        ' mfgFaturado header cell rather than recomputing it.
        For dblCont = 0 To iDiff
            lblInfo1.Text = " Buscando os dados de Arrec. dia " & VB6.Format(mfgFaturado.get_TextMatrix(0, CInt(dblCont)), "dd/mm/yyyy")

            If sFlag = True Then
                sQuery = ""

                sQuery = sQuery & "SELECT numnf, mesano, mesano_ref, ta, zona, livro, conta, cons_id, unid_id, grupo, valortot, valorliq, codclas, flgst, datast, datapag " & vbCrLf
                sQuery = sQuery & "  FROM nf " & vbCrLf

                ' datapag is compared with the yyyy-mm-dd header text as a quoted literal, while
                ' the inadimplentes_Fatur queries below use the same day reformatted as
                ' dd/mm/yyyy.
                sQuery = sQuery & " WHERE datapag = '" & mfgFaturado.get_TextMatrix(0, CInt(dblCont)) & "'"


                objAtualizaBancoDados.QUERY_NAME = sQuery
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then
                    Call BarraProgresso(ProgressBar(1), lblPerc(1), lblInfo, 0, dt.Rows.Count, "")

                    ' The day's stored totals are not cleared before this loop, so each run adds
                    ' its invoices onto whatever the columns already hold.
                    For Each dr2 As DataRow In dt.Rows

                        ' A null valortot counts as 0, a null codclas as 0 and a null flgst as an
                        ' empty string. A codclas of 0 then falls into the <= 3999 branch and is
                        ' classed as Industrial.
                        dblValorTot = IIf(IsDBNull(dr2("valortot")), 0, dr2("valortot"))
                        iCodclas = IIf(IsDBNull(dr2("codclas")), 0, dr2("codclas"))
                        sFlgst = Trim(IIf(IsDBNull(dr2("flgst")), "", dr2("flgst")))

                        sFlagNF = True
                        If sFlagNF = True Then
                            ' Only invoices with flgst P are tallied. Any other status leaves the
                            ' totals unchanged but still advances the progress bar.
                            If sFlgst = "P" Then
                                sQuery = ""

                                sQuery = sQuery & "SELECT * FROM inadimplentes_Fatur " & vbCrLf
                                ' The row is read again for every invoice because the previous
                                ' invoice's UPDATE or INSERT changed the stored totals.
                                sQuery = sQuery & " WHERE Data = '" & VB6.Format(mfgFaturado.get_TextMatrix(0, CInt(dblCont)), "dd/mm/yyyy") & "'"


                                objAtualizaBancoDados.QUERY_NAME = sQuery
                                dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                                If dt1.Rows.Count > 0 Then
                                    For Each dr1 As DataRow In dt1.Rows
                                        ' Null columns read as 0, so a row freshly inserted with a
                                        ' single class column still sums correctly for the others.
                                        Residencial_arre = IIf(IsDBNull(dr1("Residencial_arre")), 0, dr1("Residencial_arre"))
                                        Residencial_Outros_arre = IIf(IsDBNull(dr1("Residencial_Outros_arre")), 0, dr1("Residencial_Outros_arre"))
                                        Industrial_arre = IIf(IsDBNull(dr1("Industrial_arre")), 0, dr1("Industrial_arre"))
                                        Comercial_arre = IIf(IsDBNull(dr1("Comercial_arre")), 0, dr1("Comercial_arre"))
                                        Rural_arre = IIf(IsDBNull(dr1("Rural_arre")), 0, dr1("Rural_arre"))
                                        Poder_Publico_arre = IIf(IsDBNull(dr1("Poder_Publico_arre")), 0, dr1("Poder_Publico_arre"))
                                        Iluminacao_Publica_arre = IIf(IsDBNull(dr1("Iluminacao_Publica_arre")), 0, dr1("Iluminacao_Publica_arre"))
                                        Servico_Publico_arre = IIf(IsDBNull(dr1("Servico_Publico_arre")), 0, dr1("Servico_Publico_arre"))
                                        Outros_arre = IIf(IsDBNull(dr1("Outros_arre")), 0, dr1("Outros_arre"))

                                        ' Codes starting with 91 always add to Residencial_arre.
                                        ' Traced through: 9101 adds there only, 9102 adds to both
                                        ' Residencial_arre and Residencial_Outros_arre, 4102 goes
                                        ' to Comercial_arre and 6250 to Poder_Publico_arre.
                                        If Mid(iCodclas, 1, 2) = 91 Then
                                            Residencial_arre = Residencial_arre + dblValorTot
                                        End If
                                        ' Mid works on the number's decimal text, so these are
                                        ' tests on the code's leading digits, compared as numbers.
                                        ' Codes in 6000–6099 or 6500–6999, or codes starting with
                                        ' 9 but not 91, match no branch and add nothing.
                                        If Mid(iCodclas, 1, 2) = 91 And iCodclas <> 9101 Then
                                            Residencial_Outros_arre = Residencial_Outros_arre + dblValorTot
                                        ElseIf iCodclas <= 3999 Then
                                            Industrial_arre = Industrial_arre + dblValorTot
                                        Else
                                            If Mid(iCodclas, 1, 1) = 4 Then
                                                Comercial_arre = Comercial_arre + dblValorTot
                                            ElseIf Mid(iCodclas, 1, 1) = 5 Then
                                                Rural_arre = Rural_arre + dblValorTot
                                            ElseIf iCodclas >= 6100 And iCodclas <= 6399 Then
                                                Poder_Publico_arre = Poder_Publico_arre + dblValorTot
                                            ElseIf iCodclas >= 6400 And iCodclas <= 6499 Then
                                                Iluminacao_Publica_arre = Iluminacao_Publica_arre + dblValorTot
                                            ElseIf Mid(iCodclas, 1, 1) = 7 Then
                                                Servico_Publico_arre = Servico_Publico_arre + dblValorTot
                                            ElseIf Mid(iCodclas, 1, 1) = 8 Then
                                                Outros_arre = Outros_arre + dblValorTot
                                            End If
                                        End If

                                        ' The SET clause mirrors the branches above, so only the
                                        ' columns just changed are written, each with its new
                                        ' running total rather than the invoice value.
                                        sQuery = ""
                                        sQuery = sQuery & "UPDATE `inadimplentes_Fatur` "

                                        If Mid(iCodclas, 1, 2) = 91 Then
                                            ' Replace turns a comma decimal separator from the
                                            ' current culture into the dot SQL expects, so 1234,5
                                            ' is sent as 1234.5.
                                            sQuery = sQuery & " SET `Residencial_arre` = '" & Replace(Residencial_arre, ",", ".") & "'"
                                        End If

                                        ' For 9102 this gives SET Residencial_arre = ...
                                        ' ,Residencial_Outros_arre = .... The leading comma works
                                        ' only because a 91 code has already opened the SET clause
                                        ' above.
                                        If Mid(iCodclas, 1, 2) = 91 And iCodclas <> 9101 Then
                                            sQuery = sQuery & " ,`Residencial_Outros_arre` = '" & Replace(Residencial_Outros_arre, ",", ".") & "'"
                                        Else
                                            If iCodclas <= 3999 Then
                                                sQuery = sQuery & " SET `Industrial_arre` = '" & Replace(Industrial_arre, ",", ".") & "'"
                                            Else
                                                If Mid(iCodclas, 1, 1) = 4 Then
                                                    sQuery = sQuery & " SET `Comercial_arre` = '" & Replace(Comercial_arre, ",", ".") & "'"
                                                ElseIf Mid(iCodclas, 1, 1) = 5 Then
                                                    sQuery = sQuery & " SET `Rural_arre` = '" & Replace(Rural_arre, ",", ".") & "'"
                                                ElseIf iCodclas >= 6100 And iCodclas <= 6399 Then
                                                    sQuery = sQuery & " SET `Poder_Publico_arre` = '" & Replace(Poder_Publico_arre, ",", ".") & "'"
                                                ElseIf iCodclas >= 6400 And iCodclas <= 6499 Then
                                                    sQuery = sQuery & " SET `Iluminacao_Publica_arre` = '" & Replace(Iluminacao_Publica_arre, ",", ".") & "'"
                                                ElseIf Mid(iCodclas, 1, 1) = 7 Then
                                                    sQuery = sQuery & " SET `Servico_Publico_arre` = '" & Replace(Servico_Publico_arre, ",", ".") & "'"
                                                ElseIf Mid(iCodclas, 1, 1) = 8 Then
                                                    sQuery = sQuery & " SET `Outros_arre` = '" & Replace(Outros_arre, ",", ".") & "'"
                                                End If
                                            End If
                                        End If

                                        ' The WHERE matches by date alone, so every stored row for
                                        ' that day receives the values computed from the row
                                        ' currently being read.
                                        sQuery = sQuery & " WHERE Data = '" & VB6.Format(mfgFaturado.get_TextMatrix(0, CInt(dblCont)), "dd/mm/yyyy") & "'"

                                        ' When the code matched no class the statement has no SET
                                        ' clause and is not sent.
                                        If InStr(sQuery, " SET ") > 0 Then
                                            objExecAtualizaBancoDados.QUERY_NAME = sQuery
                                            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                                        End If
                                    Next
                                Else
                                    ' No row exists for this day yet, so one is created holding
                                    ' this invoice's value in its class columns. Later invoices of
                                    ' the same day then find it and take the UPDATE path.
                                    sQuery = ""
                                    sQuery = "INSERT INTO `inadimplentes_Fatur` SET "
                                    sQuery = sQuery & " `Data` = '" & VB6.Format(mfgFaturado.get_TextMatrix(0, CInt(dblCont)), "dd/mm/yyyy") & "'"

                                    ' Unlike the UPDATE, the INSERT always includes the Data
                                    ' column, so it runs even when the code matches no class and
                                    ' leaves a row holding only the date.
                                    If Mid(iCodclas, 1, 2) = 91 Then
                                        sQuery = sQuery & " ,`Residencial_arre` = '" & Replace(dblValorTot, ",", ".") & "'"
                                    End If
                                    If Mid(iCodclas, 1, 2) = 91 And iCodclas <> 9101 Then
                                        sQuery = sQuery & " ,`Residencial_Outros_arre` = '" & Replace(dblValorTot, ",", ".") & "'"
                                    Else
                                        If iCodclas <= 3999 Then
                                            sQuery = sQuery & " ,`Industrial_arre` = '" & Replace(dblValorTot, ",", ".") & "'"
                                        Else
                                            If Mid(iCodclas, 1, 1) = 4 Then
                                                sQuery = sQuery & " ,`Comercial_arre` = '" & Replace(dblValorTot, ",", ".") & "'"
                                            ElseIf Mid(iCodclas, 1, 1) = 5 Then
                                                sQuery = sQuery & " ,`Rural_arre` = '" & Replace(dblValorTot, ",", ".") & "'"
                                            ElseIf iCodclas >= 6100 And iCodclas <= 6399 Then
                                                sQuery = sQuery & " ,`Poder_Publico_arre` = '" & Replace(dblValorTot, ",", ".") & "'"
                                            ElseIf iCodclas >= 6400 And iCodclas <= 6499 Then
                                                sQuery = sQuery & " ,`Iluminacao_Publica_arre` = '" & Replace(dblValorTot, ",", ".") & "'"
                                            ElseIf Mid(iCodclas, 1, 1) = 7 Then
                                                sQuery = sQuery & " ,`Servico_Publico_arre` = '" & Replace(dblValorTot, ",", ".") & "'"
                                            ElseIf Mid(iCodclas, 1, 1) = 8 Then
                                                sQuery = sQuery & " ,`Outros_arre` = '" & Replace(dblValorTot, ",", ".") & "'"
                                            End If
                                        End If
                                    End If

                                    objExecAtualizaBancoDados.QUERY_NAME = sQuery
                                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                                End If
                            End If
                        End If

                        ' Advances the progress bar once for every nf row of the day, whatever its
                        ' status. The same helper was first called with the day's row count before
                        ' the loop.
                        Call BarraProgresso(ProgressBar(1), lblPerc(1), lblInfo, 1, 0, " " & sMensagem & " ")
                    Next
                Else
                    ' No invoices were paid on this day, so its class columns are cleared to zero.
                    ' If no row exists for the date, the UPDATE changes nothing and no row is
                    ' created.
                    sQuery = ""

                    sQuery = sQuery & "UPDATE `inadimplentes_Fatur` "

                    sQuery = sQuery & " SET `Residencial_arre` = 0,"
                    sQuery = sQuery & " `Residencial_Outros_arre` = 0,"
                    sQuery = sQuery & " `Industrial_arre` = 0,"
                    sQuery = sQuery & " `Comercial_arre` = 0,"
                    sQuery = sQuery & " `Rural_arre` = 0,"
                    sQuery = sQuery & " `Poder_Publico_arre` = 0,"
                    sQuery = sQuery & " `Iluminacao_Publica_arre` = 0,"
                    sQuery = sQuery & " `Servico_Publico_arre` = 0,"
                    sQuery = sQuery & " `Outros_arre` = 0"

                    sQuery = sQuery & " WHERE Data = '" & VB6.Format(mfgFaturado.get_TextMatrix(0, CInt(dblCont)), "dd/mm/yyyy") & "'"

                    objExecAtualizaBancoDados.QUERY_NAME = sQuery
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                End If
            End If
        Next
    End Sub

End Class
