' Builds the data for a landscape receipts report by filling three form-level tables.
' dt_Relatorio_1 gets a header row, one row per class and a total row. dt_Relatorio_2 gets item
' details, and dt_Relatorio_3 gets accounting rows. When chkReserva is checked the whole build
' runs three times: tipo 1, tipo 2, then all tipos together. Each pass appends to the same tables.
' Query text and class conditions come from the form's other routines (istrNomClass, istrCondicao,
' istrCondicao_Contabilidade, istrTabela), which must be set before this runs.
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Class FrmRecebimentos
    Inherits System.Windows.Forms.Form

    'Variáveis Locais

#Region "Funções"

    ''' <summary>
    ''' lstrCabecalho is split on "|" and must yield at least three date fields. lstrCabecalho_1
    ''' must split into at least 21 header fields. Neither may be empty, because the split arrays
    ''' are only assigned when the text is non-empty, so an empty value leaves them unset and the
    ''' first Rows.Add fails into the Catch. sRelatorio is only forwarded to
    ''' RelatorioPaisagemSelecionaDados.
    ''' </summary>
    Private Sub ImprimeTotalGeral(ByVal lstrCabecalho As String, lstrCabecalho_1 As String, Optional ByVal sRelatorio As String = "")

        ' dt_Temporario_1 is reused for every query result in the pass. dt_Temporario_2 holds the
        ' item details.
        Dim dt_Temporario_1 As New DataTable
        Dim dt_Temporario_2 As New DataTable
        Dim dt_Temporario_3 As New DataTable
        Dim lstrTamCol As String
        Dim lintLower, lintUpper As Integer
        Dim lintVez As Integer
        Dim liVez As Int16
        Dim lstrQuery As String
        Dim lstrDatas As String
        Dim vstrDatas() As String

        Dim lstrCabec_1 As String
        Dim lstrCabec_2 As String
        Dim lstrCabec_3 As String
        Dim vstrCabec() As String

        Dim lstrCabec_1_R As String
        Dim vstrCabec_R() As String

        Dim lstrTamCol_R As String
        Dim vstrTamCol_R() As String

        Dim liecRecebimentos As New dalmera.ENTIDADE.entidadeTempRecbtos
        Dim lionRecebimentos As New dalmera.BLL.Repositorio.repositorioTempRecbtos

        Dim larrLogo As Byte()

        Dim lieeEmpresa As New dalmera.ENTIDADE.entidadeEmpresa
        Dim lioneEmpresa As New dalmera.BLL.Repositorio.repositorioEmpresa
        Dim ldtPeri2 As Object

        ' Any exception ends all remaining passes and shows its message. The three tables keep
        ' whatever rows were added before it.
        Try

            ' The class arrays are indexed by these bounds. The first loop runs to lintUpper - 1,
            ' and the accounting loop to lintUpper - 2.
            lintLower = LBound(istrNomClass)
            lintUpper = UBound(istrNomClass)
            istrNmCabec = ""
            ' The pass number doubles as the tipo filter: 1 and 2 restrict the queries to that
            ' tipo, and 3 drops the tipo filter. Without chkReserva only pass 1 runs.
            For liVez = 1 To IIf(chkReserva.CheckState = CheckState.Checked, 3, 1)

                ' Company data is read on every pass. If several rows come back, the logo of the
                ' last one wins. If none come back, larrLogo keeps its earlier value, which is
                ' Nothing on the first pass.
                Dim lIe = lioneEmpresa.Select(lieeEmpresa)

                If lIe.Count <> 0 Then
                    For Each item As dalmera.ENTIDADE.entidadeEmpresa In lIe
                        larrLogo = item.LOGOTIPO
                    Next
                End If

                Dim lstrDatas_1 As String = lstrCabecalho
                If lstrDatas_1 <> String.Empty Then
                    vstrDatas = lstrDatas_1.Split("|")
                End If

                ' This label goes into every row added in the pass, so the report can group rows
                ' by pass.
                If liVez = 1 Then
                    istrNmCabec = "Total Geral"
                ElseIf liVez = 2 Then
                    istrNmCabec = "Total"
                Else
                    istrNmCabec = ""
                End If

                Dim lstrOpcao As String = UCase(GetItemString(cmbOpcao, cmbOpcao.SelectedIndex))

                'Cabecalho Relatório
                Dim lstrCabecDG As String = lstrCabecalho_1
                If lstrCabecDG <> String.Empty Then
                    vstrCabec = lstrCabecDG.Split("|")
                End If

                ' Header row with 32 columns. Fields 0–19 of lstrCabecalho_1 come first, then the
                ' three date fields, the pass label, the upper-cased option, the company name,
                ' address and phone plus site, two blank columns, the logo, and field 20 last. The
                ' class rows and the total row below use the same column order.
                dt_Relatorio_1.Rows.Add(
                    vstrCabec(0),
                    vstrCabec(1),
                    vstrCabec(2),
                    vstrCabec(3),
                    vstrCabec(4),
                    vstrCabec(5),
                    vstrCabec(6),
                    vstrCabec(7),
                    vstrCabec(8),
                    vstrCabec(9),
                    vstrCabec(10),
                    vstrCabec(11),
                    vstrCabec(12),
                    vstrCabec(13),
                    vstrCabec(14),
                    vstrCabec(15),
                    vstrCabec(16),
                    vstrCabec(17),
                    vstrCabec(18),
                    vstrCabec(19),
                    vstrDatas(0),
                    vstrDatas(1),
                    vstrDatas(2),
                    istrNmCabec,
                    lstrOpcao,
                    gstrEmpresa_Nome,
                    gstrEmpresa_Endereco,
                    gstrEmpresa_Fone + " - " + gstrEmpresa_Site,
                    "",
                    "",
                    larrLogo,
                    vstrCabec(20))

                'Seleciona os Dados
                lstrQuery = RelatorioPaisagemSelecionaDados(0, lstrQuery, istrTabela, 0, sRelatorio)

                'Barra de Progresso
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, lintUpper,
                               IIf(liVez = 1, " Arr.Normal ", IIf(liVez = 2, " Arr.Ret.Res. ", " Totalização ")) & " " & istrNomClass(1))

                ' One row per class. For example, with liVez = 2 the filter reads "WHERE 1 = 1 AND
                ' tipo = 2 AND " followed by that class's condition. With liVez = 3 it reads
                ' "WHERE 1 = 1 AND " followed by the condition alone.
                For lintVez = lintLower To lintUpper - 1

                    'Seleciona Dados Relatório 1
                    liecRecebimentos.TABLE = lstrQuery _
                                                            + " WHERE 1 = 1 " _
                                                            & IIf(liVez < 3, " AND tipo = " & liVez & " AND ", " AND ") _
                                                            & istrCondicao(lintVez)

                    dt_Temporario_1 = lionRecebimentos.Execute_2(liecRecebimentos)

                    ' A result with no columns adds no row for that class, but the progress bar
                    ' still advances.
                    If dt_Temporario_1.Columns.Count > 0 Then
                        'Transforma e Concatena os Dados
                        lstrTamCol = RelatorioPaisagemMontaTemp(dt_Temporario_1, 0, 0)

                        ' The row text is istrTamCol, then the class name, then the formatted
                        ' values, all "|"-separated. After the split it must still reach index 20.
                        lstrCabec_1 = istrTamCol & istrNomClass(lintVez) & "|" & lstrTamCol

                        'Verifica essa string veio em branco
                        Dim lstrDatas_2 As String = lstrCabec_1
                        ' vstrCabec_R keeps its previous contents when the joined text is empty.
                        If lstrDatas_2 <> String.Empty Then
                            vstrCabec_R = lstrDatas_2.Split("|")
                        End If

                        'Poe a string em um array para por no Data Set
                        dt_Relatorio_1.Rows.Add(
                            vstrCabec_R(0),
                            vstrCabec_R(1),
                            vstrCabec_R(2),
                            vstrCabec_R(3),
                            vstrCabec_R(4),
                            vstrCabec_R(5),
                            vstrCabec_R(6),
                            vstrCabec_R(7),
                            vstrCabec_R(8),
                            vstrCabec_R(9),
                            vstrCabec_R(10),
                            vstrCabec_R(11),
                            vstrCabec_R(12),
                            vstrCabec_R(13),
                            vstrCabec_R(14),
                            vstrCabec_R(15),
                            vstrCabec_R(16),
                            vstrCabec_R(17),
                            vstrCabec_R(18),
                            vstrCabec_R(19),
                            vstrDatas(0),
                            vstrDatas(1),
                            vstrDatas(2),
                            istrNmCabec,
                            lstrOpcao,
                            gstrEmpresa_Nome,
                            gstrEmpresa_Endereco,
                            gstrEmpresa_Fone + " - " + gstrEmpresa_Site,
                            "",
                            "",
                            larrLogo,
                            vstrCabec_R(20))
                    End If

                    ' Called with 1 after each class, whereas the setup call before the loop
                    ' passes 0 and lintUpper. The label names the pass and the current class.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0,
                               IIf(liVez = 1, " Arr.Normal ", IIf(liVez = 2, " Arr.Ret.Res. ", " Totalização ")) & " " & istrNomClass(lintVez))
                Next

                'Seleciona Dados Relatório 1
                liecRecebimentos.TABLE = lstrQuery _
                                                    + " WHERE 1 = 1 " _
                                                    & IIf(liVez < 3, " AND tipo = " & liVez & " ", "")

                ' The same base query with only the tipo filter gives the total row across every
                ' class of the pass. On pass 3 nothing follows "WHERE 1 = 1".
                dt_Temporario_1 = lionRecebimentos.Execute_2(liecRecebimentos)

                If dt_Temporario_1.Columns.Count > 0 Then
                    'Transforma e Concatena os Dados
                    lstrTamCol = RelatorioPaisagemMontaTemp(dt_Temporario_1, 0, 0)

                    ' "Total" takes the place of the class name, so the total row has the same
                    ' layout as the class rows.
                    lstrCabec_1 = istrTamCol + "Total|" + lstrTamCol

                    'Verifica essa string veio em branco
                    Dim lstrDatas_2 As String = lstrCabec_1
                    If lstrDatas_2 <> String.Empty Then
                        vstrCabec_R = lstrDatas_2.Split("|")
                    End If

                    'Poe a string em um array para por no Data Set
                    dt_Relatorio_1.Rows.Add(
                        vstrCabec_R(0),
                        vstrCabec_R(1),
                        vstrCabec_R(2),
                        vstrCabec_R(3),
                        vstrCabec_R(4),
                        vstrCabec_R(5),
                        vstrCabec_R(6),
                        vstrCabec_R(7),
                        vstrCabec_R(8),
                        vstrCabec_R(9),
                        vstrCabec_R(10),
                        vstrCabec_R(11),
                        vstrCabec_R(12),
                        vstrCabec_R(13),
                        vstrCabec_R(14),
                        vstrCabec_R(15),
                        vstrCabec_R(16),
                        vstrCabec_R(17),
                        vstrCabec_R(18),
                        vstrCabec_R(19),
                        vstrDatas(0),
                        vstrDatas(1),
                        vstrDatas(2),
                        istrNmCabec,
                        lstrOpcao,
                        gstrEmpresa_Nome,
                        gstrEmpresa_Endereco,
                        gstrEmpresa_Fone + " - " + gstrEmpresa_Site,
                        "",
                        "",
                        larrLogo,
                        vstrCabec_R(20))
                End If

                'Seleciona Dados Relatório 2
                dt_Temporario_2 = ImprimeDetalhamentosPaisagem(istrTabela + "_itens", cmbOpcao.SelectedIndex, liVez, Date.MinValue, Date.MinValue)

                ' Details come from the "_itens" table for the chosen option and pass. Each DBNull
                ' field becomes an empty string, so the target table never receives DBNull. GRUPO
                ' goes in last, after the three date fields.
                If dt_Temporario_2.Columns.Count > 0 Then
                    For Each Row As DataRow In dt_Temporario_2.Rows
                        dt_Relatorio_2.Rows.Add(
                            istrNmCabec,
                            IIf(IsDBNull(Row("CODIGO")), "", Row("CODIGO")),
                            IIf(IsDBNull(Row("DESCRICAO")), "", Row("DESCRICAO")),
                            IIf(IsDBNull(Row("VALOR")), "", Row("VALOR")),
                            IIf(IsDBNull(Row("TOTAL")), "", Row("TOTAL")),
                            vstrDatas(0),
                            vstrDatas(1),
                            vstrDatas(2),
                            IIf(IsDBNull(Row("GRUPO")), "", Row("GRUPO"))
                        )
                    Next
                End If

                'Seleciona Dados Relatório Contabilidade
                Dim lstrData_Teste = Format(dtpIni.Value, "yyyyMM")
                ' The accounting part uses a separate query built from the same table. The
                ' reference month is dtpIni in yyyyMM form, e.g. 202403 for any day of March 2024.
                lstrQuery = RelatorioPaisagemSelecionaDados_Diferenca(0, lstrQuery, istrTabela, 0)

                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, lintUpper, IIf(liVez = 1, " Arr.Normal ", IIf(liVez = 2, " Arr.Ret.Res. ", " Totalização ")) & " " & istrNomClass(1))

                ' This loop stops one index earlier than the class loop above and uses the
                ' accounting condition array.
                For lintVez = lintLower To lintUpper - 2

                    liecRecebimentos.TABLE = lstrQuery _
                                                    + " WHERE 1 = 1 " _
                                                    & IIf(liVez < 3, " AND tipo = " & liVez & " AND ", " AND ") _
                                                    & istrCondicao_Contabilidade(lintVez)

                    dt_Temporario_1 = lionRecebimentos.Execute_2(liecRecebimentos)

                    If dt_Temporario_1.Rows.Count > 0 Then
                        For Each Row2 As DataRow In dt_Temporario_1.Rows
                            'NESTE MOMENTO O CODIGO SERÁ SALVO NA VARIAVEL
                            Dim intVarPartida As String
                            ' Rows with an empty or null Classe add nothing.
                            intVarPartida = IIf(IsDBNull(Row2("Classe")), "", Row2("Classe"))

                            If intVarPartida <> "" Then

                                ' A Classe starting with "8" gets fixed texts and a "0" in the
                                ' fourth column and skips the accounting lookup.
                                If Mid(intVarPartida, 1, 1) = "8" Then
                                    dt_Relatorio_3.Rows.Add("NÃO DISPONÍVEL", "CONSUMO PRÓPRIO", IIf(IsDBNull(Row2("CLASSE")), "", Row2("CLASSE")), "0", IIf(IsDBNull(Row2("IMPORTE")), "", Row2("IMPORTE")))

                                Else

                                    ' The lookup returns one ";"-separated string and needs at
                                    ' least three parts. Part 1 and part 2 fill the first two
                                    ' columns, the class goes third, part 0 goes fourth, and
                                    ' IMPORTE goes last.
                                    Dim strValorNota As Object = fValorContabilidade(Row2("Classe"), lstrData_Teste)

                                    strValorNota = Split(strValorNota, ";")

                                    dt_Relatorio_3.Rows.Add(strValorNota(1), strValorNota(2), IIf(IsDBNull(Row2("CLASSE")), "", Row2("CLASSE")), strValorNota(0), IIf(IsDBNull(Row2("IMPORTE")), "", Row2("IMPORTE")))
                                End If

                            End If

                        Next
                    End If

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, IIf(liVez = 1, " Arr.Normal ", IIf(liVez = 2, " Arr.Ret.Res. ", " Totalização ")) & " " & istrNomClass(lintVez))
                Next

                ' After the class rows, item codes starting with "9040" are summed per code, for
                ' example every row of code 90401 in one total. The query does not filter on tipo,
                ' so every pass adds the same rows again.
                liecRecebimentos.TABLE = "select codigo, sum(valor) as total from " & istrTabela & "_itens where left(codigo,4) = '9040' Group by codigo "
                dt_Temporario_1 = lionRecebimentos.Execute_2(liecRecebimentos)

                If dt_Temporario_1.Rows.Count > 0 Then
                    For Each Row2 As DataRow In dt_Temporario_1.Rows
                        ' A null codigo is passed as an empty string. The result string is split
                        ' and placed in the same column order as the class rows above.
                        Dim strValorNota As Object = fValorContabilidadeTaxas(IIf(IsDBNull(Row2("codigo")), "", Row2("codigo")), lstrData_Teste)

                        strValorNota = Split(strValorNota, ";")

                        dt_Relatorio_3.Rows.Add(strValorNota(1), strValorNota(2), IIf(IsDBNull(Row2("codigo")), "", Row2("codigo")), strValorNota(0), IIf(IsDBNull(Row2("total")), "", Row2("total")))

                    Next
                End If
            Next

        Catch ex As Exception
            ' Only the message is shown, and the routine returns normally to its caller.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

#End Region

End Class
