' Builds per-day billed totals, split by consumer class, into the `inadimplentes_Fatur` table for
' a date range chosen on the form. It also creates the wide auxiliary table `temp_inadimplentes`
' and keeps the XML file name in step with the form's controls. `Fatur` runs in two passes. The
' first pass writes the days into header row 0 of `mfgFaturado` and `mfgAberto`. The second pass
' reads those headers back to query `nf` by due date and accumulate `valortot` per class. So the
' header pass must run before the database pass, and both passes share the
' `objExecAtualizaBancoDados` command object and the `dt`/`dt1` result fields.
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.BLL

Partial Friend Class frmRelInadimplencia_Covid
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one CREATE TABLE statement with three fixed columns plus four groups of 73 columns
    ''' each, suffixed 00 to 72, so 295 columns in all. Because of IF NOT EXISTS, an existing table
    ''' keeps its current layout, and a later change to the loop bounds only affects a newly created
    ''' table.
    ''' </summary>
    Private Sub CriaTabelaAuxiliar()

        Dim strSQL As String
        strSQL = ""
        strSQL = strSQL + "CREATE TABLE IF NOT EXISTS `temp_inadimplentes` ("
        strSQL = strSQL + "`nomemaquina`            varchar(255) DEFAULT NULL, "
        strSQL = strSQL + "`classe`                 varchar(100) DEFAULT NULL, "
        strSQL = strSQL + "`suspendido`             int(11) NOT NULL default '0', "
        For i As Short = 0 To 72
            ' VB6.Format(i, "00") pads the index to two digits, giving mes_00 through mes_72.
            strSQL = strSQL + "`mes_" & VB6.Format(i, "00") & "`                 varchar(7) NOT NULL default '', "
        Next
        For i As Short = 0 To 72
            strSQL = strSQL + "`per_" & VB6.Format(i, "00") & "`                 decimal(14,2) default NULL, "
        Next
        For i As Short = 0 To 72
            strSQL = strSQL + "`fat_" & VB6.Format(i, "00") & "`                 decimal(14,2) default NULL, "
        Next
        For i As Short = 0 To 72
            strSQL = strSQL + "`abe_" & VB6.Format(i, "00") & "`                 decimal(14,2) default NULL, "
        Next

        ' Every column fragment ends in ", ", so cutting the last two characters removes the
        ' trailing comma before the closing parenthesis is added.
        strSQL = Microsoft.VisualBasic.Left(strSQL, Len(strSQL) - 2) + ")"

        ' QUERY_NAME carries the raw SQL text that the repository executes.
        objExecAtualizaBancoDados.QUERY_NAME = strSQL
        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

    End Sub

    Private Sub opbXML_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbXML.CheckedChanged
        ' Checked is read late-bound from the sender, so the file name is rebuilt only when this
        ' option becomes selected, not when it is cleared.
        If eventSender.Checked Then
            Call NomeArquivoXML()
        End If
    End Sub

    Private Sub txtVersao_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVersao.TextChanged
        ' Recomputes the XML file name on every edit of txtVersao, but only while the XML option
        ' is selected.
        If opbXML.Checked = True Then
            Call NomeArquivoXML()
        End If
    End Sub

    ''' <summary>
    ''' Fills the day headers of both grids, then empties and rebuilds `inadimplentes_Fatur` with
    ''' one or more rows per day of the range.
    ''' </summary>
    Private Sub Fatur()

        Dim y As Boolean
        Dim xSQL As String
        Dim dtpMenor As Date
        Dim lngTA As Double
        Dim strZona As String
        Dim intLivro As Integer
        Dim lngConta As Double
        Dim flgPago As Boolean
        Dim dtDataBaixaFat As Date
        Dim curValorBaixadoFat As Decimal
        Dim dtMesAnoRef1 As Date
        Dim strMesAnoRefSus As String


        lblInfo.Text = " Buscando os dados por dia aguarde..."

        lblInfo.Refresh()

        Dim Classe As String
        Dim Valor As Double
        Dim TipoClasse As Integer

        Dim i As Decimal
        Dim g As Date

        y = True

        ' Formatting to dd/mm/yyyy and assigning back to a Date drops the time of day, so the
        ' subtraction below yields whole days.
        dtpMenor = VB6.Format(dtpDiaMesAno.Value, "dd/mm/yyyy")
        g = VB6.Format(dtpDiaMesAnoInicial.Value, "dd/mm/yyyy")

        Dim inr As Short
        Dim lngQtd As Double
        ' For example, an end date of 10 Apr and a start of 8 Apr gives 2, and both loops then run
        ' for i = 0, 1, 2, which is three days. A start after the end gives a negative count and
        ' no iterations. The Short type limits the range to 32767 days.
        inr = dtpMenor.ToOADate - g.ToOADate

        Dim x As New Decimal
        x = inr

        i = 0

        Dim tResidencial, tResidencial_Outros, tIndustrial, tComercial, tRural, tPoder_Publico, tIluminacao_Publica As Double
        Dim tServico_Publico, tOutros As Double

        Do While i <= x

            ' Column i holds the end date minus i days, so the columns run from newest to oldest.
            ' ilngPerAno is filled from index 1 as yyyymmdd, and the header text is cut from it
            ' into yyyy-mm-dd.
            ilngPerAno(i + 1) = VB6.Format(DateAdd(DateInterval.Day, CDbl(IIf(i = 0, 0, i * -1)), dtpMenor), "yyyymmdd")

            mfgFaturado.set_TextMatrix(0, i, CStr(Mid(ilngPerAno(i + 1), 1, 4)) & "-" & CStr(Mid(ilngPerAno(i + 1), 5, 2)) & "-" & CStr(Mid(ilngPerAno(i + 1), 7, 2)))
            mfgAberto.set_TextMatrix(0, i, CStr(Mid(ilngPerAno(i + 1), 1, 4)) & "-" & CStr(Mid(ilngPerAno(i + 1), 5, 2)) & "-" & CStr(Mid(ilngPerAno(i + 1), 7, 2)))

            mfgAberto.Refresh()
            ' DoEvents lets the form repaint and stay responsive while the headers are filled.
            System.Windows.Forms.Application.DoEvents()

            i = i + 1

        Loop

        System.Windows.Forms.Application.DoEvents()

        ' The whole table is emptied on each run, so the totals start from zero and only days of
        ' the current range remain.
        objExecAtualizaBancoDados.QUERY_NAME = "DELETE FROM `inadimplentes_Fatur`;"
        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        i = 0
        ' This pass takes each day back from header row 0 of `mfgFaturado`, so it depends on the
        ' loop above having filled it.
        Do While i <= x

            lblInfo1.Text = " Buscando os dados de fatur. dia " & CStr(VB6.Format(mfgFaturado.get_TextMatrix(0, i), "dd/mm/yyyy"))

            ' y is set to True and never changed, so this branch, and the one inside the row loop,
            ' is always taken.
            If y = True Then

                xSQL = ""
                xSQL = xSQL + "SELECT numnf, mesano, mesano_ref, ta, zona, livro, conta, cons_id, unid_id, grupo, valortot, valorliq, codclas, flgst, datast, datapag " & vbNewLine
                xSQL = xSQL + "  FROM nf " & vbNewLine
                ' The due date is compared with the header text in its yyyy-mm-dd form.
                xSQL = xSQL + " WHERE datavenc = '" & CStr(mfgFaturado.get_TextMatrix(0, i)) & "'"

                objAtualizaBancoDados.QUERY_NAME = xSQL
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then

                    ' The progress bar is sized to the number of invoices for the day and advanced
                    ' once per row further down.
                    Call moduleGlobal.BarraProgresso(ProgressBar(1), lblPerc(1), lblInfo, 0, dt.Rows.Count, "")

                    For Each row As DataRow In dt.Rows

                        ' A null value or class code counts as 0.
                        Valor = CDbl(IIf(IsDBNull(row("valortot")) = True, 0, row("valortot")))
                        TipoClasse = CInt(IIf(IsDBNull(row("codclas")) = True, 0, row("codclas")))

                        strMesAnoRefSus = CStr(Trim(IIf(IsDBNull(row("flgst")) = True, "", row("flgst"))))

                        y = True
                        If y = True Then
                            ' Rows whose flgst is "C" add nothing to any total but still advance
                            ' the progress bar.
                            If strMesAnoRefSus <> "C" Then

                                xSQL = ""
                                xSQL = xSQL + "SELECT * FROM inadimplentes_Fatur " & vbNewLine
                                ' The day row is keyed by the header passed through VB6.Format
                                ' with "dd/mm/yyyy". The UPDATE, INSERT and final existence check
                                ' build the key the same way, so they find the same row.
                                xSQL = xSQL + " WHERE Data = '" & VB6.Format(mfgFaturado.get_TextMatrix(0, i), "dd/mm/yyyy") & "'"

                                objAtualizaBancoDados.QUERY_NAME = xSQL
                                dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                                ' If the day already has a row, its totals are read, this invoice
                                ' is added, and they are written back. Otherwise, the first row
                                ' for the day is inserted.
                                If dt1.Rows.Count > 0 Then

                                    For Each row1 As DataRow In dt1.Rows

                                        tResidencial = CDbl(IIf(IsDBNull(row1("Residencial_fatu")) = True, 0, row1("Residencial_fatu")))
                                        tResidencial_Outros = CDbl(IIf(IsDBNull(row1("Residencial_Outros_fatu")) = True, 0, row1("Residencial_Outros_fatu")))
                                        tIndustrial = CDbl(IIf(IsDBNull(row1("Industrial_fatu")) = True, 0, row1("Industrial_fatu")))

                                        tComercial = CDbl(IIf(IsDBNull(row1("Comercial_fatu")) = True, 0, row1("Comercial_fatu")))
                                        tRural = CDbl(IIf(IsDBNull(row1("Rural_fatu")) = True, 0, row1("Rural_fatu")))
                                        tPoder_Publico = CDbl(IIf(IsDBNull(row1("Poder_Publico_fatu")) = True, 0, row1("Poder_Publico_fatu")))

                                        tIluminacao_Publica = CDbl(IIf(IsDBNull(row1("Iluminacao_Publica_fatu")) = True, 0, row1("Iluminacao_Publica_fatu")))
                                        tServico_Publico = CDbl(IIf(IsDBNull(row1("Servico_Publico_fatu")) = True, 0, row1("Servico_Publico_fatu")))
                                        tOutros = CDbl(IIf(IsDBNull(row1("Outros_fatu")) = True, 0, row1("Outros_fatu")))

                                        ' Any code whose first two digits are 91 adds to
                                        ' Residencial. A 91 code other than 9101 also adds to
                                        ' Residencial_Outros, so a code of 9102 worth 50 adds 50
                                        ' to both, while 9101 adds only to Residencial.
                                        If CDbl(Mid(TipoClasse, 1, 2)) = 91 Then
                                            tResidencial = tResidencial + Valor
                                        End If

                                        ' The ElseIf chain is tested top to bottom on the code's
                                        ' digits, so 4150 reads "4" and goes to Comercial. Any
                                        ' code up to 3999 goes to Industrial, including 0 from a
                                        ' null codclas. Codes 6000–6099, 6500–6999, and 9xxx codes
                                        ' not starting with 91 match no class.
                                        If CDbl(Mid(TipoClasse, 1, 2)) = 91 And TipoClasse <> 9101 Then
                                            tResidencial_Outros = tResidencial_Outros + Valor

                                        ElseIf TipoClasse <= 3999 Then
                                            tIndustrial = tIndustrial + Valor

                                        ElseIf CDbl(Mid(TipoClasse, 1, 1)) = 4 Then
                                            tComercial = tComercial + Valor

                                        ElseIf CDbl(Mid(TipoClasse, 1, 1)) = 5 Then
                                            tRural = tRural + Valor

                                        ElseIf TipoClasse >= 6100 And TipoClasse <= 6399 Then
                                            tPoder_Publico = tPoder_Publico + Valor

                                        ElseIf TipoClasse >= 6400 And TipoClasse <= 6499 Then
                                            tIluminacao_Publica = tIluminacao_Publica + Valor

                                        ElseIf CDbl(Mid(TipoClasse, 1, 1)) = 7 Then
                                            tServico_Publico = tServico_Publico + Valor

                                        ElseIf CDbl(Mid(TipoClasse, 1, 1)) = 8 Then
                                            tOutros = tOutros + Valor
                                        End If

                                        ' The UPDATE mirrors the classification above. The first
                                        ' matched column opens the SET clause, and
                                        ' Residencial_Outros is appended with a comma after the
                                        ' Residencial SET.
                                        xSQL = ""
                                        xSQL = xSQL + "UPDATE `inadimplentes_Fatur` "

                                        If CDbl(Mid(TipoClasse, 1, 2)) = 91 Then
                                            ' CStr follows the current culture, so a comma decimal
                                            ' separator is replaced with a dot before the value
                                            ' goes into the SQL text.
                                            xSQL = xSQL + " SET `Residencial_fatu` = '" & Replace(CStr(tResidencial), ",", ".") & "'"
                                        End If

                                        If CDbl(Mid(TipoClasse, 1, 2)) = 91 And TipoClasse <> 9101 Then
                                            xSQL = xSQL + " , `Residencial_Outros_fatu` = '" & Replace(CStr(tResidencial_Outros), ",", ".") & "'"

                                        ElseIf TipoClasse <= 3999 Then
                                            xSQL = xSQL + " SET `Industrial_fatu` = '" & Replace(CStr(tIndustrial), ",", ".") & "'"

                                        ElseIf CDbl(Mid(TipoClasse, 1, 1)) = 4 Then
                                            xSQL = xSQL + " SET `Comercial_fatu` = '" & Replace(CStr(tComercial), ",", ".") & "'"

                                        ElseIf CDbl(Mid(TipoClasse, 1, 1)) = 5 Then
                                            xSQL = xSQL + " SET `Rural_fatu` = '" & Replace(CStr(tRural), ",", ".") & "'"

                                        ElseIf TipoClasse >= 6100 And TipoClasse <= 6399 Then
                                            xSQL = xSQL + " SET `Poder_Publico_fatu` = '" & Replace(CStr(tPoder_Publico), ",", ".") & "'"

                                        ElseIf TipoClasse >= 6400 And TipoClasse <= 6499 Then
                                            xSQL = xSQL + " SET `Iluminacao_Publica_fatu` = '" & Replace(CStr(tIluminacao_Publica), ",", ".") & "'"

                                        ElseIf CDbl(Mid(TipoClasse, 1, 1)) = 7 Then
                                            xSQL = xSQL + " SET `Servico_Publico_fatu` = '" & Replace(CStr(tServico_Publico), ",", ".") & "'"

                                        ElseIf CDbl(Mid(TipoClasse, 1, 1)) = 8 Then
                                            xSQL = xSQL + " SET `Outros_fatu` = '" & Replace(CStr(tOutros), ",", ".") & "'"
                                        End If

                                        xSQL = xSQL + " WHERE Data = '" & VB6.Format(mfgFaturado.get_TextMatrix(0, i), "dd/mm/yyyy") & "'"

                                        ' A code that matched no class leaves the statement
                                        ' without SET, and it is skipped rather than executed.
                                        If InStr(xSQL, " SET ") > 0 Then
                                            objExecAtualizaBancoDados.QUERY_NAME = xSQL
                                            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                                        End If

                                    Next

                                Else

                                    ' The first counted invoice of a day inserts Data plus its
                                    ' matched column or columns set to Valor. Other columns are
                                    ' left to the table defaults. An unmatched code inserts Data
                                    ' alone, and later invoices of the same date then take the
                                    ' UPDATE path.
                                    xSQL = ""
                                    xSQL = "INSERT INTO `inadimplentes_Fatur` SET "
                                    xSQL = xSQL + " `Data` = '" & VB6.Format(mfgFaturado.get_TextMatrix(0, i), "dd/mm/yyyy") & "'"

                                    If CDbl(Mid(TipoClasse, 1, 2)) = 91 Then
                                        xSQL = xSQL + " ,`Residencial_fatu` = '" & Replace(CStr(Valor), ",", ".") & "'"
                                    End If

                                    If CDbl(Mid(TipoClasse, 1, 2)) = 91 And TipoClasse <> 9101 Then
                                        xSQL = xSQL + " ,`Residencial_Outros_fatu` = '" & Replace(CStr(Valor), ",", ".") & "'"

                                    ElseIf TipoClasse <= 3999 Then
                                        xSQL = xSQL + " ,`Industrial_fatu` = '" & Replace(CStr(Valor), ",", ".") & "'"

                                    ElseIf CDbl(Mid(TipoClasse, 1, 1)) = 4 Then
                                        xSQL = xSQL + " ,`Comercial_fatu` = '" & Replace(CStr(Valor), ",", ".") & "'"

                                    ElseIf CDbl(Mid(TipoClasse, 1, 1)) = 5 Then
                                        xSQL = xSQL + " ,`Rural_fatu` = '" & Replace(CStr(Valor), ",", ".") & "'"

                                    ElseIf TipoClasse >= 6100 And TipoClasse <= 6399 Then
                                        xSQL = xSQL + " ,`Poder_Publico_fatu` = '" & Replace(CStr(Valor), ",", ".") & "'"

                                    ElseIf TipoClasse >= 6400 And TipoClasse <= 6499 Then
                                        xSQL = xSQL + " ,`Iluminacao_Publica_fatu` = '" & Replace(CStr(Valor), ",", ".") & "'"

                                    ElseIf CDbl(Mid(TipoClasse, 1, 1)) = 7 Then
                                        xSQL = xSQL + " ,`Servico_Publico_fatu` = '" & Replace(CStr(Valor), ",", ".") & "'"

                                    ElseIf CDbl(Mid(TipoClasse, 1, 1)) = 8 Then
                                        xSQL = xSQL + " ,`Outros_fatu` = '" & Replace(CStr(Valor), ",", ".") & "'"
                                    End If

                                    objExecAtualizaBancoDados.QUERY_NAME = xSQL
                                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                                End If

                            End If

                        End If
                        ' Advances the progress bar by one step for each invoice row, whether or
                        ' not it was counted.
                        Call moduleGlobal.BarraProgresso(ProgressBar(1), lblPerc(1), lblInfo, 1, 0, " " & Classe & " ")

                    Next

                    ' After all invoices of the day, a row with zero totals is inserted if none
                    ' exists, for example when every invoice had flgst "C". The date is passed as
                    ' the @data parameter through the anonymous object.
                    Dim dia = New With {.data = VB6.Format(mfgFaturado.get_TextMatrix(0, i), "dd/mm/yyyy")}
                    If BLL.Repositorio.repositorioBase.ConsultarTabela("SELECT * FROM inadimplentes_Fatur WHERE Data = @data", dia).Rows.Count = 0 Then
                        xSQL = "INSERT INTO `inadimplentes_Fatur` SET `Data` = @data"
                        xSQL = xSQL + " ,`Residencial_fatu` = 0 ,`Residencial_Outros_fatu` = 0 ,`Industrial_fatu` = 0"
                        xSQL = xSQL + " ,`Comercial_fatu` = 0 ,`Rural_fatu` = 0 ,`Poder_Publico_fatu` = 0"
                        xSQL = xSQL + " ,`Iluminacao_Publica_fatu` = 0 ,`Servico_Publico_fatu` = 0 ,`Outros_fatu` = 0"
                        BLL.Repositorio.repositorioBase.Executar(xSQL, dia)
                    End If

                Else

                    ' When no invoice is due on the day, an all-zero row is written, so every day
                    ' in the range ends up with a row.
                    xSQL = ""
                    xSQL = "INSERT INTO `inadimplentes_Fatur` SET "
                    xSQL = xSQL + " `Data` = '" & VB6.Format(mfgFaturado.get_TextMatrix(0, i), "dd/mm/yyyy") & "'"
                    xSQL = xSQL + " ,`Residencial_fatu` = 0"
                    xSQL = xSQL + " ,`Residencial_Outros_fatu` = 0"
                    xSQL = xSQL + " ,`Industrial_fatu` = 0"
                    xSQL = xSQL + " ,`Comercial_fatu` = 0"
                    xSQL = xSQL + " ,`Rural_fatu` = 0"
                    xSQL = xSQL + " ,`Poder_Publico_fatu` = 0"
                    xSQL = xSQL + " ,`Iluminacao_Publica_fatu` = 0"
                    xSQL = xSQL + " ,`Servico_Publico_fatu` = 0"
                    xSQL = xSQL + " ,`Outros_fatu` = 0"


                    objExecAtualizaBancoDados.QUERY_NAME = xSQL
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                End If

            End If

            i = i + 1

        Loop

    End Sub

End Class
