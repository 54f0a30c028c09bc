' Posts billing items and adjusts totals for a bill. The mode in stringLocalProjeto, "API" or
' "FORM", decides whether inputs come from class fields such as dataTableCalcular and
' dateFaturamento or from controls on frmVerifContaGBNovo. CobrarItensFaturaCancelada and
' PegaIndContinuidade feed item rows to AdicionaGridItem, and the first also adds to the shared
' doubleTotalNota. Arredondamento rounds a total to a multiple of 0.50 using a per-unit balance
' and records the adjustment as an item, InsereConvenio stores a next-month record through
' repositorioConvenios, and ArrumaBaseIcms rewrites values inside a "code?value;" item string and
' sets doubleBaseICMS.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Public Class classAPIAnalizeProcessamentoFaturas

    ''' <summary>
    ''' Re-posts every row marked "X" in column 0 as an item with the flags "S","N", and adds its
    ''' value to doubleTotalNota. Dots are removed before CDbl, so thousands-separated text such as
    ''' "1.234" parses as 1234.
    ''' </summary>
    Public Sub CobrarItensFaturaCancelada()

        Dim lngRowItem As Integer
        Dim lngValorItem As Double

        Try

            If stringLocalProjeto.ToUpper = "API" Then

                If dataTableCalcular.Rows.Count <> 0 Then

                    For Each row As DataRow In dataTableCalcular.Rows

                        If row.Item("0") = "X" Then

                            lngValorItem = CDbl(Replace(row.Item("4"), ".", ""))

                            AdicionaGridItem(row.Item("1"), lngValorItem, row.Item("3"), "S", "N")

                            ' The sign flip comes after AdicionaGridItem, so the item keeps its
                            ' positive value and only the running total is reduced. For example, a
                            ' value of 50 on a code beginning "9070" posts 50 but lowers
                            ' doubleTotalNota by 50.
                            If lngValorItem > 0 And Mid(row.Item("1"), 1, 4) = "9070" Then lngValorItem = lngValorItem * -1

                            doubleTotalNota = doubleTotalNota + lngValorItem

                        End If

                    Next

                End If

            ElseIf stringLocalProjeto.ToUpper = "FORM" Then

                ' Same rules as the API branch, read from the grid's TextMatrix. The loop starts
                ' at row 1, so row 0 is never treated as an item.
                With Me.frmVerifContaGBNovo.mfg_Refaturamento_Dados_Itens
                    For lngRowItem = 1 To .Rows - 1
                        If .TextMatrix(lngRowItem, 0) = "X" Then
                            lngValorItem = CDbl(Replace(.TextMatrix(lngRowItem, 4), ".", ""))
                            AdicionaGridItem(.TextMatrix(lngRowItem, 1), lngValorItem, .TextMatrix(lngRowItem, 3), "S", "N")
                            If lngValorItem > 0 And Mid(.TextMatrix(lngRowItem, 1), 1, 4) = "9070" Then lngValorItem = lngValorItem * -1
                            doubleTotalNota = doubleTotalNota + lngValorItem
                        End If
                    Next
                End With

            End If


        Catch ex As Exception
            ' A message is shown only in FORM mode. In API mode the exception ends the loop with
            ' no notice, and items and totals added before the failure stay in place.
            If stringLocalProjeto.ToUpper = "FORM" Then
                MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CobrarItensFaturaCancelada" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Writes a record for the month after the billing date, holding adblResto rounded to 2 places.
    ''' Nothing is written when the count query already finds a matching record.
    ''' </summary>
    Public Sub InsereConvenio(ByVal adblResto As Double, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngConsId As Integer, ByVal alngUnidId As Integer, ByVal astrConvenio As String, ByVal astrReferencia As String, ByVal strMesAnoCancelada As String, ByVal astrNumNf_Gerou As String, ByVal astrAnoMes_Fat_Gerou As String, ByVal Id_Atualizar As String)

        Dim datDataFaturamento As Date
        Dim datDataFaturamento_FINAL As Date
        Dim blnCredito As Boolean

        Dim entidadeConvenios As New entidadeConvenios
        Dim repositorioConvenios As New repositorioConvenios

        Try

            ' blnCredito decides which date is used. In API mode it comes from
            ' boolCalcularDevolverCredito, and in FORM mode from the check box state.
            If stringLocalProjeto.ToUpper = "API" Then
                blnCredito = boolCalcularDevolverCredito
            ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                blnCredito = Me.frmVerifContaGBNovo.chk_Refaturamento_Fatura_Final_Calcula_Credito_Devolver.CheckState <> 0
            End If

            ' Without the credit option, API mode uses dateFaturamento. FORM mode uses the
            ' refaturamento date picker when strMesAnoCancelada is not empty, and the normal
            ' billing picker otherwise. With the credit option, the refaturamento date is used in
            ' both modes.
            If blnCredito = False Then
                If stringLocalProjeto.ToUpper = "API" Then
                    datDataFaturamento = dateFaturamento
                ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                    If strMesAnoCancelada <> "" Then
                        datDataFaturamento = Me.frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Faturamento.Value
                    Else
                        datDataFaturamento = Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value
                    End If
                End If
            Else
                If stringLocalProjeto.ToUpper = "API" Then
                    datDataFaturamento = dateRefaturamento
                ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                    datDataFaturamento = Me.frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Faturamento.Value
                End If
            End If

            ' Truncates the chosen date to day 1 of its month, and UltimoDiaMes supplies the day
            ' for the month-end date. A date in March gives 1 March and 31 March. AddMonths(1)
            ' below then gives 1 April and 30 April, because AddMonths clamps to the last valid
            ' day.
            datDataFaturamento = CDate("01/" & Format(datDataFaturamento, "MM/yyyy"))
            datDataFaturamento_FINAL = CDate(UltimoDiaMes(Month(datDataFaturamento), Year(datDataFaturamento)) & "/" & Format(datDataFaturamento, "MM/yyyy"))

            entidadeConvenios.ZONA = astrZona
            entidadeConvenios.LIVRO = astrLivro
            entidadeConvenios.CONTA = astrConta
            entidadeConvenios.CONS_ID = alngConsId
            entidadeConvenios.UNID_ID = alngUnidId
            entidadeConvenios.CONVENIO = astrConvenio

            ' These values fill the entity used by SelectCount_1. The same fields are assigned
            ' again before writing.
            entidadeConvenios.VALOR = Arredondar(adblResto, 2)
            entidadeConvenios.DT_INI = datDataFaturamento.AddMonths(1)
            entidadeConvenios.DT_FIM = datDataFaturamento_FINAL.AddMonths(1)

            If Len(astrReferencia) > 0 Then
                ' Apostrophes in the reference are escaped with a backslash before it is stored in
                ' the entity.
                entidadeConvenios.REF = Replace(astrReferencia, "'", "\'")
            End If

            Dim dataTableConvenios As DataTable
            dataTableConvenios = repositorioConvenios.SelectCount_1(entidadeConvenios)

            ' The first column of the first row of the count result must be zero for any write to
            ' happen.
            If System.Convert.ToInt32(dataTableConvenios.Rows(0).ItemArray(0).ToString()) = 0 Then

                entidadeConvenios.ZONA = astrZona
                entidadeConvenios.LIVRO = astrLivro
                entidadeConvenios.CONTA = astrConta
                entidadeConvenios.CONS_ID = alngConsId
                entidadeConvenios.UNID_ID = alngUnidId
                entidadeConvenios.CONVENIO = astrConvenio
                ' A new or updated record is marked "NOVO" and stamped with the current time. It
                ' also carries the invoice number and year-month passed in.
                entidadeConvenios.SIT = "NOVO"
                entidadeConvenios.DT_CADASTRO = Date.Now

                entidadeConvenios.VALOR = Arredondar(adblResto, 2)
                entidadeConvenios.DT_INI = datDataFaturamento.AddMonths(1)
                entidadeConvenios.DT_FIM = datDataFaturamento_FINAL.AddMonths(1)

                entidadeConvenios.NUMNF = astrNumNf_Gerou
                entidadeConvenios.ANOMES_FAT = astrAnoMes_Fat_Gerou

                If Len(astrReferencia) > 0 Then
                    entidadeConvenios.REF = Replace(astrReferencia, "'", "\'")
                Else
                    ' An empty reference is stored as a single space, not left unset.
                    entidadeConvenios.REF = " "
                End If

                ' An Id_Atualizar of 0 inserts a new record. Otherwise the record with that ID is
                ' deleted when the rounded value is 0, and updated in every other case.
                If Id_Atualizar = 0 Then

                    repositorioConvenios.Insert_2(entidadeConvenios)

                Else

                    entidadeConvenios.ID = Id_Atualizar
                    If entidadeConvenios.VALOR = 0 Then
                        repositorioConvenios.Delete(entidadeConvenios)
                    Else
                        repositorioConvenios.Update_5(entidadeConvenios)
                    End If

                End If


            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads monthly indicators (TIPO "M") for the account, group and month. Each returned record
    ''' becomes twelve items with fixed codes and the flags "N","N". An empty result adds nothing,
    ''' and any exception ends the method silently.
    ''' </summary>
    Public Sub PegaIndContinuidade(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String, ByVal astrMesAno As String)

        Dim dblMDEC As Double
        Dim dblMFEC As Double
        Dim dblMDIC As Double
        Dim dblMFIC As Double
        Dim dblMDMIC As Double
        Dim dblRDEC As Double
        Dim dblRFEC As Double
        Dim dblRDIC As Double
        Dim dblRFIC As Double
        Dim dblRDMIC As Double
        Dim strMESANO As String
        Dim dblVDIC As Double
        Dim dblVFIC As Double
        Dim dblVDMIC As Double
        Dim dblVCM As Double

        Dim entidadeIndicador As New entidadeIndicador
        Dim repositorioIndicador As New repositorioIndicador

        Try

            entidadeIndicador.ZONA = astrZona
            entidadeIndicador.LIVRO = astrLivro
            entidadeIndicador.CONTA = astrConta
            entidadeIndicador.GRUPO = astrGrupo
            entidadeIndicador.MESANO = astrMesAno
            entidadeIndicador.TIPO = "M"

            Dim obj_Indicador As Object = repositorioIndicador.Select_2(entidadeIndicador)
            If obj_Indicador.Count <> 0 Then
                For Each objIndicador As entidadeIndicador In obj_Indicador
                    ' Database nulls become 0, so every code is still posted, possibly with a zero
                    ' value.
                    dblMDEC = IIf(IsDBNull(objIndicador.MDEC), 0, objIndicador.MDEC)
                    dblMFEC = IIf(IsDBNull(objIndicador.MFEC), 0, objIndicador.MFEC)
                    dblMDIC = IIf(IsDBNull(objIndicador.MDIC), 0, objIndicador.MDIC)
                    dblMFIC = IIf(IsDBNull(objIndicador.MFIC), 0, objIndicador.MFIC)
                    dblMDMIC = IIf(IsDBNull(objIndicador.MDMIC), 0, objIndicador.MDMIC)
                    dblRDEC = IIf(IsDBNull(objIndicador.RDEC), 0, objIndicador.RDEC)
                    dblRFEC = IIf(IsDBNull(objIndicador.RFEC), 0, objIndicador.RFEC)
                    dblRDIC = IIf(IsDBNull(objIndicador.RDIC), 0, objIndicador.RDIC)
                    dblRFIC = IIf(IsDBNull(objIndicador.RFIC), 0, objIndicador.RFIC)
                    dblRDMIC = IIf(IsDBNull(objIndicador.RDMIC), 0, objIndicador.RDMIC)
                    ' When MESANOREF is null, the month passed in is used instead, trimmed of
                    ' spaces.
                    strMESANO = Trim(IIf(IsDBNull(objIndicador.MESANOREF), astrMesAno, objIndicador.MESANOREF))
                    dblVDIC = IIf(IsDBNull(objIndicador.VDIC), 0, objIndicador.VDIC)
                    dblVFIC = IIf(IsDBNull(objIndicador.VFIC), 0, objIndicador.VFIC)
                    dblVDMIC = IIf(IsDBNull(objIndicador.VDMIC), 0, objIndicador.VDMIC)
                    dblVCM = IIf(IsDBNull(objIndicador.VCM), 0, objIndicador.VCM)

                    AdicionaGridItem("0302080101", dblMDEC, "", "N", "N")
                    AdicionaGridItem("0302080102", dblMFEC, "", "N", "N")
                    AdicionaGridItem("0302080103", dblMDIC, "", "N", "N")
                    AdicionaGridItem("0302080104", dblMFIC, "", "N", "N")
                    AdicionaGridItem("0302080105", dblMDMIC, "", "N", "N")

                    AdicionaGridItem("0302080001", dblRDEC, "", "N", "N")
                    AdicionaGridItem("0302080002", dblRFEC, "", "N", "N")
                    AdicionaGridItem("0302080003", dblRDIC, "", "N", "N")
                    AdicionaGridItem("0302080004", dblRFIC, "", "N", "N")
                    AdicionaGridItem("0302080005", dblRDMIC, "", "N", "N")

                    AdicionaGridItem("0302080097", dblVCM, "", "N", "N")
                    ' This item carries the value "0", with the reference month passed as its
                    ' third argument instead of a value.
                    AdicionaGridItem("0302080099", "0", strMESANO, "N", "N")

                    ' In FORM mode DoEvents lets the window repaint between records.
                    If stringLocalProjeto.ToUpper = "FORM" Then
                        Application.DoEvents()
                    End If
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns adblValorTotal moved to a multiple of 0.50 and posts the difference as item
    ''' "0302990041". Amounts taken off are saved per unit as a balance, and that balance pays for
    ''' later rounding up. It returns 0 when the unit has no record or an error occurs.
    ''' </summary>
    Public Function Arredondamento(ByVal adblValorTotal As Double, ByVal llngUnidId As Integer) As Double

        Dim dblResto As Double
        Dim dblResto_Valido As Double
        Dim dblResto_Total_Atual As Double
        Dim intLetra As Double

        Dim entidadeUCFaturamento As New entidadeUCFaturamento
        Dim repositorioUCFaturamento As New repositorioUCFaturamento

        Try

            Arredondamento = 0
            dblResto_Total_Atual = 0
            ' intLetra is the 0.50 step that totals are rounded to.
            intLetra = 0.5

            ' Cents are taken from the last two digits of the formatted total. For example, 123.47
            ' gives "47", which becomes 0.47.
            dblResto = CDbl(Right(Format(adblValorTotal, "#,##0.00"), 2)) / 100

            entidadeUCFaturamento.ID = llngUnidId

            Dim obj_UCFaturamento As Object = repositorioUCFaturamento.Select(entidadeUCFaturamento)
            ' If no record exists for the unit, nothing is posted or saved and the result stays 0.
            If obj_UCFaturamento.Count <> 0 Then
                For Each objUCFaturamento As entidadeUCFaturamento In obj_UCFaturamento
                    ' When several records are returned, the last one's ARREDONDA is the balance
                    ' used.
                    dblResto_Total_Atual = IIf(IsDBNull(objUCFaturamento.ARREDONDA), 0, objUCFaturamento.ARREDONDA)
                Next

                ' Cents of exactly .00 or .50 return the total unchanged and post no item.
                If dblResto <> intLetra And dblResto <> 0 Then

                    ' For cents below .50 with no balance, 123.30 becomes 123.00, posting -0.30,
                    ' and the balance becomes 0.30. With a balance, rounding up is used only when
                    ' the balance covers the missing cents. For 123.30, a balance of 0.20 or more
                    ' gives 123.50, posts +0.20 and takes 0.20 from the balance. Otherwise the
                    ' total is rounded down and the balance grows by 0.30.
                    If dblResto > 0 And dblResto < intLetra Then

                        If dblResto_Total_Atual = 0 Then
                            Arredondamento = adblValorTotal - dblResto
                            dblResto_Valido = dblResto * (-1)
                            dblResto_Total_Atual = (dblResto_Total_Atual + dblResto_Valido) * (-1)
                        Else
                            If intLetra - dblResto <= dblResto_Total_Atual Then
                                Arredondamento = adblValorTotal + intLetra - dblResto
                                dblResto_Valido = intLetra - dblResto
                                dblResto_Total_Atual = dblResto_Total_Atual - dblResto_Valido
                            Else
                                Arredondamento = adblValorTotal - dblResto
                                dblResto_Valido = dblResto * (-1)
                                dblResto_Total_Atual = dblResto_Total_Atual + dblResto_Valido * (-1)
                            End If
                        End If

                    ElseIf dblResto > intLetra Then

                        ' For cents above .50, 123.80 with no balance becomes 123.50, posting
                        ' -0.30, and the balance becomes 0.30. With a balance of at least 0.20 it
                        ' becomes 124.00 and the balance drops by 0.20. Otherwise it is rounded
                        ' down to 123.50 and the balance grows by 0.30.
                        If dblResto_Total_Atual = 0 Then
                            Arredondamento = adblValorTotal - dblResto + intLetra
                            dblResto_Valido = (dblResto - intLetra) * (-1)
                            dblResto_Total_Atual = (dblResto_Total_Atual + dblResto_Valido) * (-1)
                        Else
                            If 1 - dblResto <= dblResto_Total_Atual Then
                                Arredondamento = adblValorTotal + (1 - dblResto)
                                dblResto_Valido = 1 - dblResto
                                dblResto_Total_Atual = dblResto_Total_Atual - dblResto_Valido
                            Else
                                Arredondamento = adblValorTotal - dblResto + intLetra
                                dblResto_Valido = (dblResto - intLetra) * (-1)
                                dblResto_Total_Atual = dblResto_Total_Atual + dblResto_Valido * (-1)
                            End If
                        End If

                    End If

                Else

                    Arredondamento = adblValorTotal
                    dblResto_Valido = 0

                End If

                ' The adjustment is passed to AdicionaGridItem as formatted text, and only when it
                ' is non-zero.
                If dblResto_Valido <> 0 Then
                    AdicionaGridItem("0302990041", Format(dblResto_Valido, "#,##0.00"), "", "S", "N")
                End If

                ' The new balance goes to ARREDONDA_TEMP, not ARREDONDA. Any comma from the
                ' culture's number text is turned into a dot before Update_9 runs.
                entidadeUCFaturamento.ARREDONDA_TEMP = Replace(dblResto_Total_Atual, ",", ".")
                entidadeUCFaturamento.ID = llngUnidId
                repositorioUCFaturamento.Update_9(entidadeUCFaturamento)
            End If

        Catch ex As Exception
            ' An error yields 0 as the result. Any item already posted remains.
            Arredondamento = 0
        End Try
    End Function

    ''' <summary>
    ''' Recomputes the values of up to four codes in the "code?value;" item string from a total
    ''' derived from other codes. It returns the rewritten string and sets doubleBaseICMS.
    ''' </summary>
    Private Function ArrumaBaseIcms(ByVal astrItens As String, ByVal ablnMicroGeracaoConvenioSefaz As Boolean) As String

        Dim intI As Short
        Dim intJ As Short
        Dim strTexto As String
        Dim strTextoSubstituto As String
        Dim strTextoNovo As String
        Dim dblBaseICMS As Double
        Dim dblBaseICMS3 As Double
        Dim dblAcrescimoBandeira As Double
        Dim dblAcrescimoFixo As Double
        Dim dblJurosMulta As Double
        Dim dblParcelamento As Double
        Dim dblParcelamento2 As Double
        Dim dblTotalNota As Double
        Dim dblDevolucaoCebas As Double
        Dim dblDevolucaoFilantropia As Double
        Dim dblBaseIcmsNova As Double
        Dim dblBaseIcmsNova2 As Double
        Dim dblBaseIcmsNova3 As Double
        Dim dblBaseIcmsNova4 As Double
        Dim dblDiferencaBase As Double
        Dim dblValor1 As Double
        Dim dblValor2 As Double

        Try

            strTextoNovo = astrItens

            ' NOVA FORMA DE CALCULO DA BASE ICMS

            dblBaseICMS3 = BuscaVlrItem(strTextoNovo, "030302009") + BuscaVlrItem(strTextoNovo, "030402009") + BuscaVlrItem(strTextoNovo, "030412009")

            ' The three codes checked first take precedence, and the five-code sum is used only
            ' when their sum is not positive.
            If dblBaseICMS3 > 0 Then
                dblBaseICMS = dblBaseICMS3
            Else
                dblBaseICMS = BuscaVlrItem(strTextoNovo, "030202009") + BuscaVlrItem(strTextoNovo, "030212009") + BuscaVlrItem(strTextoNovo, "0302020101") + BuscaVlrItem(strTextoNovo, "0302020102") + BuscaVlrItem(strTextoNovo, "0302020999")
            End If

            ' The two extra codes join the base only when the flag is False.
            If ablnMicroGeracaoConvenioSefaz = False Then
                dblBaseICMS = dblBaseICMS + BuscaVlrItem(strTextoNovo, "0302020993") + BuscaVlrItem(strTextoNovo, "0302020994")
            End If

            dblAcrescimoBandeira = BuscaVlrItem(strTextoNovo, "0302020012")
            dblAcrescimoFixo = BuscaVlrItem(strTextoNovo, "0302030009")
            dblJurosMulta = BuscaVlrItem(strTextoNovo, "0302030010")
            dblParcelamento = BuscaVlrItem(strTextoNovo, "0302020029")
            dblParcelamento2 = BuscaVlrItem(strTextoNovo, "0302020030")

            dblTotalNota = dblBaseICMS + dblAcrescimoBandeira + dblAcrescimoFixo + dblJurosMulta + dblParcelamento + dblParcelamento2
            dblDevolucaoCebas = BuscaVlrItem(strTextoNovo, "0302030001")
            dblDevolucaoFilantropia = BuscaVlrItem(strTextoNovo, "0302030003")

            dblValor1 = BuscaVlrItem(strTextoNovo, "0302020033")
            dblValor2 = BuscaVlrItem(strTextoNovo, "0302020034")

            dblBaseIcmsNova = 0
            dblBaseIcmsNova2 = 0
            dblBaseIcmsNova3 = 0
            dblBaseIcmsNova4 = 0

            ' Filantropia takes precedence, and the Cebas-only branch runs only when filantropia
            ' is not positive. Each new value equals the rounded total minus the other deduction.
            ' With a total of 100, cebas 20 and filantropia 30, the difference is 50, so the new
            ' filantropia value is 80.
            If dblDevolucaoFilantropia > 0 Then
                dblDiferencaBase = Arredondar(dblTotalNota - (dblDevolucaoCebas + dblDevolucaoFilantropia), 2)
                dblBaseIcmsNova2 = dblDevolucaoFilantropia + dblDiferencaBase
            ElseIf dblDevolucaoCebas > 0 Then
                dblDiferencaBase = Arredondar(dblTotalNota - dblDevolucaoCebas, 2)
                dblBaseIcmsNova = dblDevolucaoCebas + dblDiferencaBase
            End If

            ' Both replacement values equal dblTotalNota rounded to 2 places, since each is its
            ' own value plus the difference.
            If dblValor1 > 0 Then
                dblDiferencaBase = Arredondar(dblTotalNota - (dblValor1), 2)
                dblBaseIcmsNova3 = dblValor1 + dblDiferencaBase
            End If

            If dblValor2 > 0 Then
                dblDiferencaBase = Arredondar(dblTotalNota - (dblValor2), 2)
                dblBaseIcmsNova4 = dblValor2 + dblDiferencaBase
            End If

            ' Takes the text from the first occurrence of the code through the next ";" and
            ' replaces every identical occurrence. Dots are removed from the culture-formatted
            ' number and commas become dots. For example, "1.234,56" becomes "1234.56".
            If dblBaseIcmsNova > 0 Then
                intI = InStr(1, strTextoNovo, "0302030001")
                intJ = InStr(intI, strTextoNovo, ";")
                strTexto = Mid(strTextoNovo, intI, (intJ - intI) + 1)
                strTextoSubstituto = "0302030001?" & Replace(Replace(dblBaseIcmsNova, ".", ""), ",", ".") & ";"
                strTextoNovo = Replace(strTextoNovo, strTexto, strTextoSubstituto)
            End If

            If dblBaseIcmsNova2 > 0 Then
                intI = InStr(1, strTextoNovo, "0302030003")
                intJ = InStr(intI, strTextoNovo, ";")
                strTexto = Mid(strTextoNovo, intI, (intJ - intI) + 1)
                strTextoSubstituto = "0302030003?" & Replace(Replace(dblBaseIcmsNova2, ".", ""), ",", ".") & ";"
                strTextoNovo = Replace(strTextoNovo, strTexto, strTextoSubstituto)
            End If


            If dblBaseIcmsNova3 > 0 Then
                intI = InStr(1, strTextoNovo, "0302020033")
                intJ = InStr(intI, strTextoNovo, ";")
                strTexto = Mid(strTextoNovo, intI, (intJ - intI) + 1)
                strTextoSubstituto = "0302020033?" & Replace(Replace(dblBaseIcmsNova3, ".", ""), ",", ".") & ";"
                strTextoNovo = Replace(strTextoNovo, strTexto, strTextoSubstituto)
            End If

            If dblBaseIcmsNova4 > 0 Then
                intI = InStr(1, strTextoNovo, "0302020034")
                intJ = InStr(intI, strTextoNovo, ";")
                strTexto = Mid(strTextoNovo, intI, (intJ - intI) + 1)
                strTextoSubstituto = "0302020034?" & Replace(Replace(dblBaseIcmsNova4, ".", ""), ",", ".") & ";"
                strTextoNovo = Replace(strTextoNovo, strTexto, strTextoSubstituto)
            End If

            ' Because of the If/ElseIf above, at most one of the two values is non-zero, so the
            ' field receives whichever was computed, or 0.
            doubleBaseICMS = dblBaseIcmsNova + dblBaseIcmsNova2

            Return strTextoNovo

        Catch ex As Exception
            ' On any error an empty string is returned and doubleBaseICMS is left unchanged.
            Return String.Empty
        End Try
    End Function


End Class
