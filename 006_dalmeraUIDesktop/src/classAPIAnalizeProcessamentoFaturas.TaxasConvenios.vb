' Computes the tax, fee, agreement and public-lighting lines of an invoice and adds them as grid
' rows through AdicionaGridItem, keeping running sums in fields shared by the partial class,
' chiefly doubleTotalNota and doubleTotalRetencao. Each method chooses its inputs by
' stringLocalProjeto: "API" reads the class's own fields such as dateFaturamento, while "FORM"
' reads flags and the billing date from frmVerifContaGBNovo. Fees and agreements are read through
' their repositories, and each billed row is then written back with REF "Pago". Order between
' methods matters: CalcPisCon sets doubleTotalBPis and doubleTotalBCof, which
' CalculaRetencaoTributariaRJ later reads, and several amounts are computed from the value
' doubleTotalNota holds when they run.
Imports Newtonsoft.Json

Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.UTIL
Imports dalmera.DOMAIN

Imports System.Data.SqlClient

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Imports Microsoft.Identity.Client

Imports Microsoft.Graph
Imports GemBox.Spreadsheet
Imports dalmera.UI.Desktop.frmVerifContaGBNovo
Imports dalmera.BLL.Repositorio
Imports AutoUpdateBatch
Imports dalmera.FACADE

Partial Public Class classAPIAnalizeProcessamentoFaturas

#Region "Atributos"

#End Region

    ''' <summary>
    ''' Computes PIS and COFINS on the summed ICMS/PIS/COFINS base and adds their value, rate and
    ''' base rows. The function returns no value; its results are the grid rows and the shared base
    ''' fields. Any exception is swallowed, so rows added before the failure stay on the grid.
    ''' </summary>
    Public Function CalcPisCon(ByVal alngMatricula As Integer, ByVal aintMicroGeracao As Int16, ByVal aintTarifaBranca As Int16) As Object
        Try
            ' Both bases get the same sum. For example, 1000 + 200 gives 1200, and at a PIS rate
            ' of 1.65 and a COFINS rate of 7.6 the amounts become 19.80 and 91.20.
            doubleTotalBCof = doubleTotalBICMSPISCOFINS + doubleTotalBICMSPISCOFINS1

            doubleTotalBPis = doubleTotalBICMSPISCOFINS + doubleTotalBICMSPISCOFINS1

            Dim doublePis As Double = 0
            Dim doubleCof As Double = 0

            Dim strFlgCalcPisCofLocal As String
            Dim strFlgCalcPisCofNAssLocal As String
            ' If stringLocalProjeto is neither "API" nor "FORM", both flags stay Nothing. Nothing
            ' does not equal "N", so the Else branch below computes both taxes.
            If stringLocalProjeto.ToUpper = "API" Then
                strFlgCalcPisCofLocal = stringFlgCalcPisCof
                strFlgCalcPisCofNAssLocal = stringFlgCalcPisCofNAss
            ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                strFlgCalcPisCofLocal = frmVerifContaGBNovo.istrFlgCalcPisCof
                strFlgCalcPisCofNAssLocal = frmVerifContaGBNovo.istrFlgCalcPisCofNAss
            End If

            ' With flag "N", tax is normally zero. It is computed only when the second flag is "S"
            ' and the registration number is 0.
            If strFlgCalcPisCofLocal = "N" Then
                doublePis = 0
                doubleCof = 0
                If strFlgCalcPisCofNAssLocal = "S" Then
                    If alngMatricula = 0 Then
                        doublePis = Arredondar((doubleTotalBPis * (doubleAliqPIS / 100)), 2)
                        doubleCof = Arredondar((doubleTotalBCof * (doubleAliqCOF / 100)), 2)
                    End If
                End If
            Else
                doublePis = Arredondar((doubleTotalBPis * (doubleAliqPIS / 100)), 2)
                doubleCof = Arredondar((doubleTotalBCof * (doubleAliqCOF / 100)), 2)
            End If

            ' Rows are added only for a positive amount, so the IIf below always yields the rate.
            ' The base row is truncated, not rounded, to two decimals.
            If doublePis > 0 Then
                AdicionaGridItem("0302020029", doublePis, "", "S", "S")
                AdicionaGridItem(
                    "0302990303",
                    IIf(doublePis > 0, doubleAliqPIS, 0),
                    "PIS",
                    "N",
                    "N")
                AdicionaGridItem("0302020033", Truncate(doubleTotalBPis, 2), "", "N", "N")
            End If

            If doubleCof > 0 Then
                AdicionaGridItem("0302020030", doubleCof, "", "S", "S")
                AdicionaGridItem(
                    "0302990304",
                    IIf(doubleCof > 0, doubleAliqCOF, 0),
                    "COFINS",
                    "N",
                    "N")
                AdicionaGridItem("0302020034", Truncate(doubleTotalBCof, 2), "", "N", "N")
            End If

            ' The invoice-total row carries doubleTotalNota as it stands at this call, so amounts
            ' added to the total later are not in this row.
            AdicionaGridItem("0302020009", doubleTotalNota, "", "N", "N")

        Catch ex As Exception

        End Try


    End Function


    ''' <summary>
    ''' Bills pending fees for the unit and adds each one to the total. Any exception is
    ''' passed to the caller, and rows already added stay on the grid.
    ''' </summary>
    Public Sub CobrarTaxasb(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngConsId As Integer, ByVal alngUnidId As Integer)
        ' These three locals carry values from one fee row into the update that follows it in the
        ' same loop pass.
        Dim dblValor As Double
        Dim strRef As String
        Dim strCodigo As String

        Dim entidadeTaxas As New ENTIDADE.entidadeTaxas
        Dim repositorioTaxas As New repositorioTaxas

        Try
            entidadeTaxas.ZONA = astrZona
            entidadeTaxas.LIVRO = astrLivro
            entidadeTaxas.CONTA = astrConta
            entidadeTaxas.CONS_ID = alngConsId
            entidadeTaxas.UNID_ID = alngUnidId
            ' SIT is a literal list of quoted statuses, handed to the repository in this form.
            entidadeTaxas.SIT = "'Cancelado','Removido'"

            ' For any project value other than "API" or "FORM", DT_INI is left unset for the
            ' select.
            If stringLocalProjeto.ToUpper = "API" Then
                entidadeTaxas.DT_INI = dateFaturamento
            ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                entidadeTaxas.DT_INI = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value
            End If

            Dim result = repositorioTaxas.Select_2(entidadeTaxas)
            If result.Count <> 0 Then
                For Each taxa As ENTIDADE.entidadeTaxas In result
                    ' A non-empty reference is shown in parentheses, so "X" becomes "( X )".
                    strRef = Trim(IIf(IsDBNull(taxa.REF), "", taxa.REF))
                    If Len(strRef) > 0 Then
                        strRef = "( " & strRef & " )"
                    End If

                    dblValor = IIf(IsDBNull(taxa.VALOR), 0, taxa.VALOR)

                    ' A null code falls back to ten zeros. The row is skipped only when the stored
                    ' code trims to an empty string.
                    strCodigo = Trim(IIf(IsDBNull(taxa.CODIGO), "0000000000", taxa.CODIGO))

                    If strCodigo <> "" Then
                        AdicionaGridItem(strCodigo, dblValor, strRef, "S", "N")
                    End If

                    ' The grid row has already been added with the unsigned value, and only the
                    ' running total is reduced. A fee of 15.00 under a "9070" code lowers
                    ' doubleTotalNota by 15.00. Unlike CobrarConvenios, there is no positive-value
                    ' check here, so a negative "9070" value raises the total.
                    If Mid(strCodigo, 1, 4) = "9070" Then
                        dblValor = dblValor * (-1)
                    End If

                    doubleTotalNota = doubleTotalNota + dblValor

                If stringLocalProjeto.ToUpper = "FORM" Then
                    ' Lets the form process pending UI messages between rows while a long list of
                    ' fees is billed.
                    System.Windows.Forms.Application.DoEvents()
                End If
                ' An update runs for each row. It sets REF to "Pago" and CODIGO to that row's
                ' code.
                If strCodigo <> String.Empty Then
                    ' The entity used as the select filter is reused for the update, so every key
                    ' field is set again before the call.
                    entidadeTaxas.REF = "Pago"
                    entidadeTaxas.ZONA = astrZona
                    entidadeTaxas.LIVRO = astrLivro
                    entidadeTaxas.CONTA = astrConta
                    entidadeTaxas.CONS_ID = alngConsId
                    entidadeTaxas.UNID_ID = alngUnidId
                    entidadeTaxas.SIT = "'Cancelado','Removido'"
                    entidadeTaxas.CODIGO = strCodigo

                    If stringLocalProjeto.ToUpper = "API" Then
                        entidadeTaxas.DT_INI = dateFaturamento
                    ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                        entidadeTaxas.DT_INI = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value
                    End If

                    repositorioTaxas.Update_2(entidadeTaxas)
                End If
                Next
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Sends one update over the agreements of this unit for the billing month, bounded by the
    ''' month's first and last days and a registration date. The statuses listed in SIT are passed
    ''' with them. Failures are swallowed.
    ''' </summary>
    Public Sub AtualizarConveniosAntigos(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngConsId As Integer, ByVal alngUnidId As Integer)

        Dim entidadeConvenios As New ENTIDADE.entidadeConvenios
        Dim repositorioConvenios As New repositorioConvenios
        Try
            If stringLocalProjeto.ToUpper = "API" Then 'API
                ' The start date is day 01 of the billing month. The end date is the day number
                ' from UltimoDiaMes padded to two digits, so a 30-day month ends on day 30.
                entidadeConvenios.DT_INI = CDate(Format(dateFaturamento, "yyyy-MM") & "-01")
                entidadeConvenios.DT_FIM = CDate(Format(dateFaturamento, "yyyy-MM") & "-" & Format(UltimoDiaMes(Month(dateFaturamento), Year(dateFaturamento)), "00"))
                entidadeConvenios.DT_CADASTRO = dateFaturamento
            ElseIf stringLocalProjeto.ToUpper = "FORM" Then 'FORM
                ' On the form path, DT_INI is converted from the year-month text alone, with no
                ' day part appended as on the API path.
                entidadeConvenios.DT_INI = CDate(Format(frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, "yyyy-MM"))
                entidadeConvenios.DT_FIM = CDate(Format(frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, "yyyy-MM") & "-" & Format(UltimoDiaMes(Month(frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value), Year(frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value)), "00"))
                entidadeConvenios.DT_CADASTRO = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value
            End If

            entidadeConvenios.ZONA = astrZona
            entidadeConvenios.LIVRO = astrLivro
            entidadeConvenios.CONTA = astrConta
            entidadeConvenios.CONS_ID = alngConsId
            entidadeConvenios.UNID_ID = alngUnidId
            entidadeConvenios.SIT = "'Pago', 'Cancelado','Removido'"
            repositorioConvenios.Update_3(entidadeConvenios)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Bills agreements whose status is new or changed, adding each to the grid and the invoice
    ''' total, and marks the billed ones "Pago". Exceptions reach the caller, and rows added before
    ''' the failure stay on the grid.
    ''' </summary>
    Public Sub CobrarConvenios(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngConsId As Integer, ByVal alngUnidId As Integer, ByVal numero_fatura As Double, ByVal anomes_faturamento As String, ByVal numero_fatura_cancelada As Double, ByVal anomes_faturamento_cancelada As String)
        Dim dblValor As Double
        Dim strRef As String
        Dim strConvenio As String

        Dim entidadeConvenios As New ENTIDADE.entidadeConvenios
        Dim repositorioConvenios As New repositorioConvenios
        Try
            entidadeConvenios.ZONA = astrZona
            entidadeConvenios.LIVRO = astrLivro
            entidadeConvenios.CONTA = astrConta
            entidadeConvenios.CONS_ID = alngConsId
            entidadeConvenios.UNID_ID = alngUnidId
            entidadeConvenios.SIT = "'Novo', 'Alterado'"



            ' A zero cancelled-invoice number selects by the current invoice number and
            ' year-month. Any other value selects by the cancelled invoice's number and year-month
            ' instead.
            If numero_fatura_cancelada = 0 Then
                entidadeConvenios.NUMNF = numero_fatura
                entidadeConvenios.ANOMES_FAT = anomes_faturamento
            Else
                entidadeConvenios.NUMNF = numero_fatura_cancelada
                entidadeConvenios.ANOMES_FAT = anomes_faturamento_cancelada
            End If

            If stringLocalProjeto.ToUpper = "API" Then
                entidadeConvenios.DT_INI = dateFaturamento
            ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                entidadeConvenios.DT_INI = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value
            End If


            Dim result = repositorioConvenios.Select_3(entidadeConvenios)
            If result.Count <> 0 Then

                For Each convenio As ENTIDADE.entidadeConvenios In result
                    strRef = Trim(IIf(IsDBNull(convenio.REF), "", convenio.REF))
                    If Len(strRef) > 0 Then
                        ' Concatenating empty strings leaves the reference as it is, so agreements
                        ' are shown without the parentheses that fees get.
                        strRef = "" & strRef & ""
                    End If

                    dblValor = IIf(IsDBNull(convenio.VALOR), 0, convenio.VALOR)

                    strConvenio = Trim(IIf(IsDBNull(convenio.CONVENIO), "0000000000", convenio.CONVENIO))

                    If strConvenio <> "" Then
                        AdicionaGridItem(strConvenio, dblValor, strRef, "S", "N")
                    End If

                    ' Only positive "9070" values are negated, so the total falls by their amount.
                    ' The grid row still shows the value as read.
                    If dblValor > 0 And Mid(strConvenio, 1, 4) = "9070" Then
                        dblValor = dblValor * (-1)
                    End If

                    doubleTotalNota = doubleTotalNota + dblValor

                    If stringLocalProjeto.ToUpper = "FORM" Then
                        System.Windows.Forms.Application.DoEvents()
                    End If
                    ' Codes starting with "9030" are added to the grid and total but are not
                    ' updated to "Pago" here. Both sides of And are always evaluated.
                    If (strConvenio <> String.Empty And Strings.Left(strConvenio, 4) <> "9030") Then
                        ' The entity is reused from the select. SIT changes to the
                        ' cancelled/removed list, and NUMNF and ANOMES_FAT keep the values set
                        ' before the select.
                        entidadeConvenios.REF = "Pago"
                        entidadeConvenios.ZONA = astrZona
                        entidadeConvenios.LIVRO = astrLivro
                        entidadeConvenios.CONTA = astrConta
                        entidadeConvenios.CONS_ID = alngConsId
                        entidadeConvenios.UNID_ID = alngUnidId
                        entidadeConvenios.SIT = "'Cancelado','Removido'"
                        entidadeConvenios.CONVENIO = strConvenio

                        If stringLocalProjeto.ToUpper = "API" Then
                            entidadeConvenios.DT_INI = dateFaturamento
                        ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                            entidadeConvenios.DT_INI = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value
                        End If

                        repositorioConvenios.Update_4(entidadeConvenios)
                    End If
                Next
            End If

        Catch ex As Exception
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Computes the public-lighting charge, either from rules in the CIP table or through
    ''' CalculaIluminacaoPublica, and adds a non-zero result as one row to the grid and the invoice
    ''' total. Exceptions are rethrown.
    ''' </summary>
    Public Sub CalcIlumPub_bkup(ByVal astrCidade As String, ByVal astrClas As String, ByVal adblConsumo As Double, ByVal adteLeitura As Date)
        Dim strTipo As String
        Dim shtClasse, shtRegra_Consumo_Maior_Limite, shtRegra_Consumo_Menor_Igual_Limite As Int16
        Dim dblValorTetoFixo As Double
        Dim lngFaixaIni As Int32
        Dim lngFaixaFim As Int32
        Dim dblValorTot, dblTotalIlum As Double
        Dim lngCidade As Int32

        Dim entidadeCip As New ENTIDADE.entidadeCip
        Dim repositorioCip As New repositorioCip
        Try
            ' Both branches below use the city. An empty city maps to 0. A non-numeric city
            ' throws here, and the error reaches the caller without a line added.
            If astrCidade = "" Then
                lngCidade = 0
            Else
                lngCidade = CInt(astrCidade)
            End If

            'PELTANIX deve passar a cobrar de forma progressiva
            'MIDARIA deve cobrar ilum p˙blica conforme # versus na v_tarifa
            If gstrEmpresaUsarNovoCalIlum = "N" Then
                ' Classes not starting with "6" are looked up by their first digit and "6x"
                ' classes by two digits, so "1010" gives 1 and "6301" gives 63.
                Dim strClasseCodigo = Strings.Left(astrClas, 2)

                If Strings.Left(strClasseCodigo, 1) <> "6" Then
                    shtClasse = Strings.Left(strClasseCodigo, 1)
                Else
                    shtClasse = strClasseCodigo
                End If

                entidadeCip.CIDADE = lngCidade
                entidadeCip.CLASSE = shtClasse
                ' The consumption is turned into text and any comma is replaced with a dot, so a
                ' value shown as "150,5" is sent as "150.5".
                entidadeCip.FAIXA_INI = Replace(adblConsumo, ",", ".")
                entidadeCip.DATA = Format(adteLeitura, "yyyy-MM-dd")
                Dim result = repositorioCip.Select(entidadeCip)

                If result.Count <> 0 Then

                    ' Each row overwrites dblTotalIlum, so the last row returned sets the charge.
                    ' A row whose type is neither "P" nor "F" keeps the previous row's value, or
                    ' zero if it is the first.
                    For Each itemCip As ENTIDADE.entidadeCip In result
                        strTipo = UCase(Trim(IIf(IsDBNull(itemCip.TIPO), "F", itemCip.TIPO)))  'Tipo de tarifa (Progressivo, Multiplicacao, Fixo)
                        dblValorTot = IIf(IsDBNull(itemCip.VALOR), 0, itemCip.VALOR)
                        lngFaixaIni = IIf(IsDBNull(itemCip.FAIXA_INI), 0, itemCip.FAIXA_INI)
                        lngFaixaFim = IIf(IsDBNull(itemCip.FAIXA_FIM), 0, itemCip.FAIXA_FIM)
                        shtRegra_Consumo_Maior_Limite = IIf(IsDBNull(itemCip.REGRA_CONSUMO_MAIOR_LIMITE), 0, itemCip.REGRA_CONSUMO_MAIOR_LIMITE)
                        shtRegra_Consumo_Menor_Igual_Limite = IIf(IsDBNull(itemCip.REGRA_CONSUMO_MENOR_IGUAL_LIMITE), 0, itemCip.REGRA_CONSUMO_MENOR_IGUAL_LIMITE)
                        dblValorTetoFixo = IIf(IsDBNull(itemCip.VALOR_TETO_FIXO), 0, itemCip.VALOR_TETO_FIXO)

                        ' The shared CIP base is truncated to two decimals in place, which also
                        ' changes what later code reads from this field.
                        doubleTotalValorBaseCip = Truncate(doubleTotalValorBaseCip, 2)

                        If strTipo = "P" Then
                            'Se a unidade consumidora atende apenas uma parte do equipamento
                            'ver se o c·lculo deve ser feito sobre o consumo total ou resultante da multiplicaÁ„o do fator progressivo com o consumo total
                            ' Cidade 3 = SENADOR AMARAL
                            If adblConsumo > lngFaixaFim Then
                                'PELTANIX tem instruÁ„o do concedente de cobrar apenas pelo valor da tarifa equivalente a taxaÁ„o. e n„o pelo progressivo
                                If gstrEmpresa_Sigla = "PELTANIX" And lngCidade <> 3 Then
                                    ' Above the band's upper limit, the charge uses the limit
                                    ' times the percentage. With a limit of 100 and a value of 5,
                                    ' it is 5.00. Other companies also multiply by the B1
                                    ' consumption tariff.
                                    dblTotalIlum = Truncate((lngFaixaFim * (dblValorTot / 100)), 2)
                                ElseIf gstrEmpresa_Sigla = "MIDARIA" Then
                                    dblTotalIlum = Truncate((lngFaixaFim * (dblValorTot / 100)), 2)
                                Else
                                    dblTotalIlum = Truncate((lngFaixaFim * doubleTarCons_B1 * (dblValorTot / 100)), 2)
                                End If
                            Else
                                If gstrEmpresa_Sigla = "PELTANIX" Then
                                    dblTotalIlum = Truncate((adblConsumo * (dblValorTot / 100)), 2)
                                ElseIf gstrEmpresa_Sigla = "MIDARIA" Then
                                    ' And binds tighter than Or, so class "61" always gives zero,
                                    ' and class "9…" gives zero only below 50 units.
                                    If adblConsumo < 50 And Strings.Left(astrClas, 1) = "9" Or Strings.Left(astrClas, 2) = "61" Then
                                        dblTotalIlum = 0
                                    Else
                                        ' MIDARIA takes a percentage of the CIP base, capped at
                                        ' 20. A base of 500 at 5 gives 25, which is lowered to 20.
                                        dblTotalIlum = Truncate((doubleTotalValorBaseCip * (dblValorTot / 100)), 2)
                                        If dblTotalIlum > 20 Then dblTotalIlum = 20
                                    End If
                                Else
                                    ' This is a percentage of the invoice total built so far, so
                                    ' it depends on which charges were added before this method
                                    ' runs.
                                    dblTotalIlum = Truncate((doubleTotalNota * (dblValorTot / 100)), 2)
                                End If
                            End If
                        ElseIf UCase(strTipo) = "F" Then
                            dblTotalIlum = Truncate(dblValorTot, 2)
                        End If
                    Next
                Else
                    dblTotalIlum = 0
                End If
            Else
                'Rotina com novo c·lculo de ilumPub entra em funÁıes
                dblTotalIlum = CalculaIluminacaoPublica(lngCidade, astrClas, adblConsumo, doubleTotalValorBaseCip, adteLeitura, doubleTarCons_B1, doubleTarCons_B4, "B")
            End If

            ' A negative result is also added, because the check is only against zero.
            If dblTotalIlum <> 0 Then
                AdicionaGridItem("0301000003", dblTotalIlum, "", "S", "N")
                doubleTotalNota = doubleTotalNota + dblTotalIlum
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds retention rows by consumer class and accumulates them in doubleTotalRetencao. The
    ''' invoice total is not changed. Exceptions are swallowed, so a failure can leave only some of
    ''' the rows added.
    ''' </summary>
    Public Sub CalculaRetencaoTributariaRJ(ByVal aintClasse As Integer, ByVal aintMatricula As Integer)
        Dim dblAliqRetTrib As Double
        Dim dblValor_Cod0 As Double

        Dim dblBasePisCofins As Double = 0
        Dim dblAliq As Double
        Try

            ' The integer class is turned into text to test its first two digits.
            If Strings.Left(aintClasse, 2) = "63" Then
                If gstrEmpresa_UF = "SC" Then
                    If doubleTotalBICMS > 0 Then
                        ' In SC, the base is the two ICMS bases rounded when the first is
                        ' positive, otherwise the PIS base. The four rates add up to 5.85%, so a
                        ' base of 1000 gives 6.50, 30.00, 10.00 and 12.00, and 58.50 is retained.
                        dblBasePisCofins = Arredondar(doubleTotalBICMS + doubleTotalBICMS1, 2)
                    Else
                        dblBasePisCofins = Arredondar(doubleTotalBPis, 2)
                    End If

                    dblAliq = 0.65
                    dblValor_Cod0 = Arredondar(dblBasePisCofins * (dblAliq / 100), 2)
                    ' The percentage label comes from concatenating a Double, so the decimal
                    ' separator follows the current culture.
                    AdicionaGridItem("9090000001", dblValor_Cod0, "( " & 0.65 & "%)", "N", "N")
                    doubleTotalRetencao = doubleTotalRetencao + dblValor_Cod0
                    dblAliq = 3
                    dblValor_Cod0 = Arredondar(dblBasePisCofins * (dblAliq / 100), 2)
                    AdicionaGridItem("9090000002", dblValor_Cod0, "( " & 3 & "%)", "N", "N")
                    doubleTotalRetencao = doubleTotalRetencao + dblValor_Cod0
                    dblAliq = 1
                    dblValor_Cod0 = Arredondar(dblBasePisCofins * (dblAliq / 100), 2)
                    AdicionaGridItem("9090000003", dblValor_Cod0, "( " & 1 & "%)", "N", "N")
                    doubleTotalRetencao = doubleTotalRetencao + dblValor_Cod0
                    dblAliq = 1.2
                    dblValor_Cod0 = Arredondar(dblBasePisCofins * (dblAliq / 100), 2)
                    AdicionaGridItem("9090000004", dblValor_Cod0, "( " & 1.2 & "%)", "N", "N")
                    doubleTotalRetencao = doubleTotalRetencao + dblValor_Cod0
                Else
                    dblAliq = 0.65

                    ' Outside SC, the PIS base field is overwritten here, so later readers of
                    ' doubleTotalBPis see this retention base and not the value CalcPisCon set.
                    If aintMatricula = 0 Then
                        doubleTotalBPis = doubleTotalBCof
                    Else
                        doubleTotalBPis = Arredondar(doubleTotalBICMS + doubleTotalBICMS1, 2)
                    End If

                    dblValor_Cod0 = Arredondar(doubleTotalBPis * (dblAliq / 100), 2)
                    AdicionaGridItem("9090000001", dblValor_Cod0, "( " & 0.65 & "%)", "N", "N")
                    doubleTotalRetencao = doubleTotalRetencao + dblValor_Cod0
                    dblAliq = 3

                    dblValor_Cod0 = Arredondar(doubleTotalBPis * (dblAliq / 100), 2)
                    AdicionaGridItem("9090000002", dblValor_Cod0, "( " & 3 & "%)", "N", "N")
                    doubleTotalRetencao = doubleTotalRetencao + dblValor_Cod0
                    dblAliq = 1

                    dblValor_Cod0 = Arredondar(doubleTotalBPis * (dblAliq / 100), 2)
                    AdicionaGridItem("9090000003", dblValor_Cod0, "( " & 1 & "%)", "N", "N")
                    doubleTotalRetencao = doubleTotalRetencao + dblValor_Cod0
                    dblAliq = 1.2

                    dblValor_Cod0 = Arredondar(doubleTotalBPis * (dblAliq / 100), 2)
                    AdicionaGridItem("9090000004", dblValor_Cod0, "( " & 1.2 & "%)", "N", "N")
                    doubleTotalRetencao = doubleTotalRetencao + dblValor_Cod0
                End If
            ElseIf Strings.Left(aintClasse, 2) = "61" Or Strings.Left(aintClasse, 2) = "62" Or Strings.Left(aintClasse, 2) = "64" Or Strings.Left(aintClasse, 2) = "72" Then
                ' In SC, class 6201 gets no retention at all.
                If gstrEmpresa_UF = "SC" And aintClasse = "6201" Then
                    Exit Sub
                End If

                dblAliq = 1.2

                'Antes tinha en doubleTotalNota
                If aintMatricula = 0 Then
                    ' Again the shared PIS base is overwritten: with the COFINS base when the
                    ' registration number is 0, otherwise with the CIP base.
                    doubleTotalBPis = doubleTotalBCof
                Else
                    doubleTotalBPis = doubleTotalValorBaseCip
                End If

                If gstrEmpresa_UF = "SC" Then
                    If doubleTotalBICMS > 0 Then
                        dblValor_Cod0 = Arredondar((doubleTotalBICMS + doubleTotalBICMS1) * (dblAliq / 100), 2)
                    Else
                        dblValor_Cod0 = Arredondar(doubleTotalBPis * (dblAliq / 100), 2)
                    End If
                    ' In SC, this single 1.2% retention uses a "9070" code with its display flag
                    ' set to "S". Outside SC, it uses code 9090000004.
                    AdicionaGridItem("9070000100", dblValor_Cod0, "( " & 1.2 & "%)", "S", "N")
                Else
                    dblValor_Cod0 = Arredondar(doubleTotalBPis * (dblAliq / 100), 2)
                    AdicionaGridItem("9090000004", dblValor_Cod0, "( " & 1.2 & "%)", "N", "N")
                End If
                doubleTotalRetencao = doubleTotalRetencao + dblValor_Cod0

            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
