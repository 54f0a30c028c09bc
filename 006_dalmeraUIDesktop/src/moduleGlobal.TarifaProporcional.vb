Imports BarcodeLib
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Public Module moduleGlobal


#Region "VARIÁVEIS GLOBAIS"

    '==========================================
    '   VARIÁVEIS GLOBAIS
    '==========================================

#End Region

    ''' <summary>
    ''' Writes the barcode and its check digits into the ByRef arguments. Any exception is
    ''' swallowed, leaving them as the caller passed them.
    ''' </summary>
    Public Sub MontaCodBarras_old(ByVal adblNumNf As Double, _
                        ByVal astrMesAno As String, _
                        ByVal adblValor As Double, _
                        ByVal astrZona As String, _
                        ByVal astrLivro As String, _
                        ByVal astrConta As String, _
                        ByRef astrCodBarras As String, _
                        ByRef astrDvCodBarras As String, _
                        Optional ByVal strVencimento As String = "")


        '*************************************************
        '*************************************************
        '   Procedimento: MontaCodBarras
        '   Parametros:   Vários
        '   Objetivo:     Montar o Codigo de Barras
        '                 dos boletos em tela
        '                 ou em formulário.
        '   Retorno:      Codigo de Barras e seus digitos
        '                 verificadores
        '   Criação:      18/05/2000
        '**************************************************
        '**************************************************

        Dim strCodEmp, strValorPeriodo, strNumDoc, strCteID1, strCteID2,
            strCarteira, strConstante, strCodCtrPreAimpressaoFebraban,
            strZona, strLivro, strNumConta, strMesAno As String

        Dim strCodBco, strCodMon, strDVCodBarraSemDV, strCodBarra, strCampo1, strCampo2, strCampo3,
            strCampo4, strCampo5, strLinhaDigit, UnidFed As String

        Dim strPreCodBarra, strCodBarraFinal, strBcoSicoob, strUniFedSicredi, strNumCliSicoob, strTipoMoeda, strNossoNumero As String

        Dim arrCampos(4) As String
        Dim arrMultiplicador(4) As Short

        Dim intCont, intResto, intConta, intCont1, intLenCodBarras As Short

        Dim strMultip, strValVenc, strAnoCriacao, strAuxNossoNro As String
        Dim dblNossoNro As Double

        strMultip = "319731973197319731973"

        Dim dteDataBase, dteDataVencimento As Date
        'Seta Data Base
        dteDataBase = CDate("03/07/2000")

        Try

            'pega o número do banco no arquivo de configuração
            strBcoSicoob = CStr(GetConfig("numero.banco.faturas.boleto", Nothing, Nothing, ""))

            'pega o numero da cooperativa do banco no arquivo de configuração
            strNumCliSicoob = CStr(GetConfig("numero.cooperativa.banco.sicoob", Nothing, Nothing, ""))

            'pega o numero do cliente do banco no arquivo de configuração
            Dim strNumCliSicoobFixo As String = CStr(GetConfig("numero.cliente.banco.sicoob", Nothing, Nothing, ""))

            If strBcoSicoob = "756" Then
                ' For bank "756" the barcode is the second ";"-separated field returned here, and
                ' its fifth character is the check digit. strVencimento must convert with CDate;
                ' the empty default fails and is swallowed.
                strCodBarraFinal = fRetornaNossoNumeroLinhaDigitavelCodBarras(strNumCliSicoob, strNumCliSicoobFixo, "01", "01", 1, CDate(strVencimento), adblValor)
                astrCodBarras = (Split(strCodBarraFinal, ";")(1))
                astrDvCodBarras = Mid((Split(strCodBarraFinal, ";")(1)), 5, 1)
            Else

                'pega o codigo da empresa para montar o codigo de barras no arquivo de configuração
                strCodEmp = VB6.Format(GetConfig("empresa.codbarra.febraban", Nothing, Nothing, ""), "0000")
                ' Widths are 3 + value 11 + company 4 + document 9 + month/year 4 + zona 3 + livro
                ' 2 + conta 7 = 43 digits. The value is in cents, so 123.45 becomes 00000012345.
                strCodBco = "836"

                'Coloca o Valor do Periodo
                strValorPeriodo = Left(VB6.Format(Trim(CStr(adblValor * 100)), New String("0"c, 11)), 11)

                strNumDoc = Left(VB6.Format(Trim(CStr(adblNumNf)), New String("0"c, 9)), 11)

                'Preenche com 0 à esquerda o numero da Zona
                strZona = Left(VB6.Format(Trim(astrZona), New String("0"c, 3)), 3)

                'Preenche com 0 à esquerda o numero do Livro
                strLivro = Left(VB6.Format(Trim(astrLivro), New String("0"c, 2)), 2)

                'Monta o Mes e Ano da Data do processamento
                strMesAno = Replace(astrMesAno, "/", "")
                ' After the slash is removed, "MM/YYYY" becomes MM plus the last two digits of the
                ' year.
                strMesAno = Left(strMesAno, 2) + Right(strMesAno, 2)

                strNumConta = Left(VB6.Format(Trim(astrConta), New String("0"c, 7)), 7)

                'Montagem do Codigo de Barras Original
                arrCampos(0) = strCodBco & strValorPeriodo & strCodEmp & strNumDoc & strMesAno & strZona & strLivro & strNumConta

                'Inicializacao do multiplicador
                intCont = 1
                intConta = 0

                ' There are five passes. Pass 0 takes the whole 43-digit string, computes a
                ' general check digit and inserts it after the first three digits, making 44.
                ' Passes 1 to 4 then read 11-digit blocks starting at positions 1, 12, 23 and 34,
                ' and each block gets its own check digit.
                Do Until intConta = 5
                    'Monta os campos digitando Modulo 10
                    strCampo1 = ""
                    intCont1 = intConta + intCont
                    intLenCodBarras = Len(arrCampos(0))

                    ' The split into blocks needs the string to be exactly 43 digits before pass
                    ' 0. Every field is fixed width except strNumDoc, which stays at 9 digits only
                    ' while the note number has at most 9 digits.
                    If intLenCodBarras = 44 Then
                        arrCampos(intConta) = Mid(arrCampos(0), intCont1, 11)
                        intCont1 = 1
                        intLenCodBarras = 11
                    End If

                    ' Digits at odd positions within the block are doubled and digits at even
                    ' positions are kept, and the results are concatenated. A doubled 7 therefore
                    ' adds "14", which later counts as 1 + 4.
                    Do Until intCont1 > intLenCodBarras
                        If intCont1 Mod 2 = 0 Then
                            strCampo1 = strCampo1 & Mid(arrCampos(intConta), intCont1, 1)
                        Else
                            strCampo1 = strCampo1 & CStr(CDbl(Mid(arrCampos(intConta), intCont1, 1)) * 2)
                        End If
                        intCont1 = intCont1 + 1
                    Loop

                    'Calcula os campos
                    intResto = 0
                    intCont1 = 1
                    Do While intCont1 <= Len(strCampo1)
                        intResto = intResto + CDbl(Mid(strCampo1, intCont1, 1))
                        intCont1 = intCont1 + 1
                    Loop

                    ' Modulo 10 check digit: 10 minus the digit sum mod 10, with 10 becoming 0.
                    ' For block "12" the sum is 2 + 2 = 4, giving 6.
                    arrMultiplicador(intConta) = intResto Mod 10
                    arrMultiplicador(intConta) = 10 - arrMultiplicador(intConta)
                    If arrMultiplicador(intConta) >= 10 Then arrMultiplicador(intConta) = 0
                    intCont = intCont + 10

                    ' intCont is reset to 0 so pass 1 starts at position 1 of the 44-digit string.
                    ' It then grows by 10 per pass, giving starts 12, 23 and 34.
                    If (intLenCodBarras = 43) Then
                        arrCampos(0) = Mid(arrCampos(0), 1, 3) & CStr(arrMultiplicador(intConta)) & Mid(arrCampos(0), 4)
                        intCont = 0
                    End If

                    intConta = intConta + 1
                Loop


                astrCodBarras = arrCampos(0)
                ' Holds the four block check digits in order. The general check digit exists only
                ' inside astrCodBarras, at position 4.
                astrDvCodBarras = CStr(arrMultiplicador(1)) & CStr(arrMultiplicador(2)) & CStr(arrMultiplicador(3)) & CStr(arrMultiplicador(4))
            End If

        Catch oEx As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the tariff for a reading period as the current and previous tariffs averaged by the
    ''' days each was in force.
    ''' </summary>
    Public Function TarifaProporcional(ByVal adteLeitAnterior As Date, ByVal adteLeitAtual As Date, ByVal astrCodTarifa As String, ByVal aintTipoBandeira As Integer, Optional ByVal astrTexto As String = "", Optional ByVal aintTipoTarifa As Integer = 0) As Double

        '*************************************************
        '   Procedimento: TarifaProporcional
        '   Parametros:   adteLeitAtual     - Data da Leitura Atual
        '                 adteLeitAnterior  - Data da Leitura Anterior
        '                 astrCodTarifa     - Codigo da Tarifa
        '                 aintTipoBandeira  - Bandeira
        '   Retorno:      Tarifa Calculada no período
        '   Objetivo:     A partir de informações recebidas
        '                 Calcular a tarifa de um determinado
        '                 período.
        '   Criação:      15/05/2000
        '   Observações:
        '   Altera(ões):  28/06/2000
        '                 Incluido o tipo de bandeira como
        '                 variável de entrada
        '**************************************************

        Dim dblRetTarifaProporcional, dblValorAtual_Cg, dblValorAtual_Sc,
            dblValorAnterior_Tust, dblValorAnterior_Te,
            dblValorAntigo_Tust, dblValorAntigo_Te, dblValorAtual_Tust,
            dblValorAtual_Te, dblDif1, dblDif2 As Double

        Dim dteDataVigenciaTarifa, dteDataNova, dteDataAnter, dteDataAtual, dteDesSPDtNova,
            dteDtFinalTarifaBandeiraAntiga, dteDtFinalTarifaBandeiraNova As Date

        Dim lngDias_Anter, lngDias_Atual As Long

        Dim strSql As String
        Dim intDesSPPercAntigo, intDesSPPercNovo As Integer
        Dim adoTarifa As Object

        Dim intCont As Integer
        Dim qs30_Tabela_Tarifa As New entidadeTarifa
        Dim qs30_Rep_Tarifa As New repositorioTarifa
        Dim qs96_Tabela_Bandeira As New entidadeBandeira
        Dim qs96_Rep_Bandeira As New repositorioBandeira

        Try

            '   carrega na tabela a última tarifa do tipo informada para validar o cálculo proporcional
            qs30_Tabela_Tarifa.NUM = astrCodTarifa
            qs30_Tabela_Tarifa.REFERENCIA = Convert.ToDateTime(adteLeitAtual)
            adoTarifa = qs30_Rep_Tarifa.Select_4(qs30_Tabela_Tarifa)

            ' With no rows both values stay 0 and dteDataNova keeps Date's minimum, so the final
            ' Else branch runs and the result is 0.
            If adoTarifa.Count > 0 Then
                intCont = 0
                ' The first item gives the current value and its start date, and the second gives
                ' the previous value. Later items are ignored, so the result depends on the order
                ' Select_4 returns.
                For Each moduloLista As entidadeTarifa In adoTarifa

                    intCont = intCont + 1

                    If intCont = 1 Then
                        '   ---------------------------------------------------------------
                        '   valor ATUAL
                        If aintTipoTarifa = 0 Then
                            dblValorAtual_Cg = IIf(IsDBNull(moduloLista.VALOR), 0, moduloLista.VALOR)
                        ElseIf aintTipoTarifa = 1 Then
                            dblValorAtual_Cg = IIf(IsDBNull(moduloLista.VALOR_BASE_ECONOMICA), 0, moduloLista.VALOR_BASE_ECONOMICA)
                        ElseIf aintTipoTarifa = 2 Then
                            dblValorAtual_Cg = IIf(IsDBNull(moduloLista.VALOR_SEM_SUBSIDIO), 0, moduloLista.VALOR_SEM_SUBSIDIO)
                        End If
                        ' A null start date becomes a fixed early date, so the final Else branch
                        ' takes the whole period at the current value.
                        dteDataNova = IIf(IsDBNull(moduloLista.DATANOVA), Convert.ToDateTime("1951-01-01"), moduloLista.DATANOVA)
                        '   ---------------------------------------------------------------
                        '** valor da tabela vigente
                    ElseIf intCont = 2 Then
                        '   ---------------------------------------------------------------
                        '   valor ANTERIOR
                        '** valor da tabela antiga
                        If aintTipoTarifa = 0 Then
                            dblValorAtual_Sc = IIf(IsDBNull(moduloLista.VALOR), 0, moduloLista.VALOR)
                        ElseIf aintTipoTarifa = 1 Then
                            dblValorAtual_Sc = IIf(IsDBNull(moduloLista.VALOR_BASE_ECONOMICA), 0, moduloLista.VALOR_BASE_ECONOMICA)
                        ElseIf aintTipoTarifa = 2 Then
                            dblValorAtual_Sc = IIf(IsDBNull(moduloLista.VALOR_SEM_SUBSIDIO), 0, moduloLista.VALOR_SEM_SUBSIDIO)
                        End If
                        dteDataAnter = IIf(IsDBNull(moduloLista.DATANOVA), Convert.ToDateTime("1951-01-01"), moduloLista.DATANOVA)
                        '   ---------------------------------------------------------------
                    End If
                Next
            End If

            'sempre no inicio do periodo comparando com a ultima tarifa
            dteDataAnter = DateValue(CStr(adteLeitAnterior))
            dteDataAtual = adteLeitAtual

            '   Quando existir uma mudança tarifária e se a data da leitura (DATA DE PROCESSAMENTO) for maior
            '   que a NovaData (última tarifa), a parte proporcional anterior será calculada pelo REAL tempo:
            '   NovaData - DataAnterior  e  DataAtual - NovaData  OU
            'PARA CALCULAR A PARTE PROPORCIONAL ANTIGA UTILIZANDO A DATAANTERIOR = DATAATUAL(DoA'S) BASTA TEMOS EXCLUIR UM DIA DE CADA PERÍODO, UM POR CONTA DO ERRO DO DoA'S

            If dteDataAtual > dteDataNova And dteDataAnter < dteDataNova Then
                'conta a partir do dia primeiro
                If (Not GetConfig("BANDEIRA.PROPORCIONAL.D+1", Nothing, Nothing, "") And Not astrCodTarifa.Contains("B4")) Then
                    ' DateDiff returns the second date minus the first, so both counts here are
                    ' negative. With readings on day 0 and day 30 and a new tariff from day 10,
                    ' lngDias_Atual is -20 and lngDias_Anter is -10. The signs cancel in the
                    ' weighted average below, giving (20 x current + 10 x previous) / 30, but
                    ' ldblIlum_DiasAtual and ldblIlum_DiasAnter receive the negative counts.
                    lngDias_Atual = Convert.ToInt64(DateDiff(DateInterval.Day, dteDataAtual, dteDataNova).ToString())
                    lngDias_Anter = Convert.ToInt64(DateDiff(DateInterval.Day, dteDataNova, dteDataAnter).ToString())
                Else
                    ' This count is used when the D+1 setting is on or the tariff code contains
                    ' "B4". It moves one day from the previous-tariff share to the current one and
                    ' keeps the total, so the same dates give -21 and -9.
                    lngDias_Atual = CDbl(DateDiff("d", dteDataAtual, dteDataNova).ToString()) - 1
                    lngDias_Anter = CDbl(DateDiff("d", dteDataNova, dteDataAnter).ToString()) + 1
                End If
            ElseIf dteDataAtual <= dteDataNova And dteDataAnter < dteDataNova Then
                'nao conta o dia vigente 4.5.0.1 OLD ANTIGO
                lngDias_Atual = 0
                ' The whole period falls before the new tariff, so weights 0 and 1 return the
                ' previous value.
                lngDias_Anter = 1

            Else
                'zera o dia anterior
                lngDias_Atual = 1
                ' The period starts on or after the new tariff's date, so weights 1 and 0 return
                ' the current value.
                lngDias_Anter = 0

            End If

            If astrCodTarifa = "01B3201101" Then
                dteDesSPDtNova = GetConfig("desconto.sp.data", Nothing, Nothing, "") 'dteDesSPDtNova é o DataTarifaNova do Desconto do Estado de São Paulo
                ' The switch compares the machine clock (Now), not the reading dates. From the
                ' configured date onward the plain weighted average applies.
                If Not Now < dteDesSPDtNova Then
                    dblRetTarifaProporcional = (dblValorAtual_Cg * lngDias_Atual + dblValorAtual_Sc * lngDias_Anter) / (lngDias_Atual + lngDias_Anter)
                Else
                    intDesSPPercAntigo = Convert.ToInt32(GetConfig("desconto.sp.antigo", Nothing, Nothing, ""))
                    intDesSPPercNovo = Convert.ToInt32(GetConfig("desconto.sp.novo", Nothing, Nothing, ""))
                    ' Before the configured date each share gets its own discount: the new
                    ' percentage on the current tariff and the old percentage on the previous one.
                    ' With current 100, previous 90, new 10, old 5 and the -20/-10 counts, the
                    ' result is 60 + 28.5 = 88.5.
                    dblDif1 = dblValorAtual_Cg - (dblValorAtual_Cg * intDesSPPercNovo / 100)
                    dblDif1 = dblDif1 / (lngDias_Atual + lngDias_Anter) * lngDias_Atual
                    dblDif2 = dblValorAtual_Sc - (dblValorAtual_Sc * intDesSPPercAntigo / 100)
                    dblDif2 = dblDif2 / (lngDias_Atual + lngDias_Anter) * lngDias_Anter
                    dblRetTarifaProporcional = dblDif1 + dblDif2
                End If
            Else
                dblRetTarifaProporcional = (dblValorAtual_Cg * lngDias_Atual + dblValorAtual_Sc * lngDias_Anter) / (lngDias_Atual + lngDias_Anter)
            End If

            ' Only this function writes these module-level counts, so the last call wins.
            ldblIlum_DiasAtual = lngDias_Atual
            ldblIlum_DiasAnter = lngDias_Anter

            ' Rounds to two decimals by formatting and parsing back with the current culture.
            TarifaProporcional = Convert.ToDouble(Format(dblRetTarifaProporcional, "#,##0.00"))

        Catch oEx As Exception
            ' On any error a message is shown and the function returns 0.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: TarifaProporcional" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

    ''' <summary>
    ''' Same calculation as TarifaProporcional over the entidadeTarifaAntiga and
    ''' repositorioTarifaAntiga data, but it leaves ldblIlum_DiasAtual and ldblIlum_DiasAnter
    ''' unchanged and returns 0 without a message on error.
    ''' </summary>
    Public Function TarifaProporcionalAntiga(ByVal adteLeitAnterior As Date, ByVal adteLeitAtual As Date, ByVal astrCodTarifa As String, ByVal aintTipoBandeira As Integer, Optional ByVal astrTexto As String = "", Optional ByVal aintTipoTarifa As Integer = 0) As Double

        '*************************************************
        '   Procedimento: TarifaProporcional
        '   Parametros:   adteLeitAtual     - Data da Leitura Atual
        '                 adteLeitAnterior  - Data da Leitura Anterior
        '                 astrCodTarifa     - Codigo da Tarifa
        '                 aintTipoBandeira  - Bandeira
        '   Retorno:      Tarifa Calculada no período
        '   Objetivo:     A partir de informações recebidas
        '                 Calcular a tarifa de um determinado
        '                 período.
        '   Criação:      15/05/2000
        '   Observações:
        '   Altera(ões):  28/06/2000
        '                 Incluido o tipo de bandeira como
        '                 variável de entrada
        '**************************************************

        Dim dblRetTarifaProporcional, dblValorAtual_Cg, dblValorAtual_Sc,
            dblValorAnterior_Tust, dblValorAnterior_Te,
            dblValorAntigo_Tust, dblValorAntigo_Te, dblValorAtual_Tust,
            dblValorAtual_Te, dblDif1, dblDif2 As Double

        Dim dteDataVigenciaTarifa, dteDataNova, dteDataAnter, dteDataAtual, dteDesSPDtNova,
            dteDtFinalTarifaBandeiraAntiga, dteDtFinalTarifaBandeiraNova As Date

        Dim lngDias_Anter, lngDias_Atual As Long

        Dim strSql As String
        Dim intDesSPPercAntigo, intDesSPPercNovo As Integer
        Dim adoTarifa As Object

        Dim intCont As Integer
        Dim qs30_Tabela_Tarifa As New entidadeTarifaAntiga
        Dim qs30_Rep_Tarifa As New repositorioTarifaAntiga
        Dim qs96_Tabela_Bandeira As New entidadeBandeira
        Dim qs96_Rep_Bandeira As New repositorioBandeira

        Try

            '   carrega na tabela a última tarifa do tipo informada para validar o cálculo proporcional
            qs30_Tabela_Tarifa.NUM = astrCodTarifa
            qs30_Tabela_Tarifa.REFERENCIA = Convert.ToDateTime(adteLeitAtual)
            adoTarifa = qs30_Rep_Tarifa.Select_4(qs30_Tabela_Tarifa)

            If adoTarifa.Count > 0 Then
                intCont = 0
                For Each moduloLista As entidadeTarifaAntiga In adoTarifa

                    intCont = intCont + 1

                    If intCont = 1 Then
                        '   ---------------------------------------------------------------
                        '   valor ATUAL
                        If aintTipoTarifa = 0 Then
                            dblValorAtual_Cg = IIf(IsDBNull(moduloLista.VALOR), 0, moduloLista.VALOR)
                        ElseIf aintTipoTarifa = 1 Then
                            dblValorAtual_Cg = IIf(IsDBNull(moduloLista.VALOR_BASE_ECONOMICA), 0, moduloLista.VALOR_BASE_ECONOMICA)
                        ElseIf aintTipoTarifa = 2 Then
                            dblValorAtual_Cg = IIf(IsDBNull(moduloLista.VALOR_SEM_SUBSIDIO), 0, moduloLista.VALOR_SEM_SUBSIDIO)
                        End If
                        dteDataNova = IIf(IsDBNull(moduloLista.DATANOVA), Convert.ToDateTime("1951-01-01"), moduloLista.DATANOVA)
                        '   ---------------------------------------------------------------
                        '** valor da tabela vigente
                    ElseIf intCont = 2 Then
                        '   ---------------------------------------------------------------
                        '   valor ANTERIOR
                        '** valor da tabela antiga
                        If aintTipoTarifa = 0 Then
                            dblValorAtual_Sc = IIf(IsDBNull(moduloLista.VALOR), 0, moduloLista.VALOR)
                        ElseIf aintTipoTarifa = 1 Then
                            dblValorAtual_Sc = IIf(IsDBNull(moduloLista.VALOR_BASE_ECONOMICA), 0, moduloLista.VALOR_BASE_ECONOMICA)
                        ElseIf aintTipoTarifa = 2 Then
                            dblValorAtual_Sc = IIf(IsDBNull(moduloLista.VALOR_SEM_SUBSIDIO), 0, moduloLista.VALOR_SEM_SUBSIDIO)
                        End If
                        dteDataAnter = IIf(IsDBNull(moduloLista.DATANOVA), Convert.ToDateTime("1951-01-01"), moduloLista.DATANOVA)
                        '   ---------------------------------------------------------------
                    End If
                Next
            End If

            'sempre no inicio do periodo comparando com a ultima tarifa
            dteDataAnter = DateValue(CStr(adteLeitAnterior))
            dteDataAtual = adteLeitAtual

            '   Quando existir uma mudança tarifária e se a data da leitura (DATA DE PROCESSAMENTO) for maior
            '   que a NovaData (última tarifa), a parte proporcional anterior será calculada pelo REAL tempo:
            '   NovaData - DataAnterior  e  DataAtual - NovaData  OU
            'PARA CALCULAR A PARTE PROPORCIONAL ANTIGA UTILIZANDO A DATAANTERIOR = DATAATUAL(DoA'S) BASTA TEMOS EXCLUIR UM DIA DE CADA PERÍODO, UM POR CONTA DO ERRO DO DoA'S

            If dteDataAtual > dteDataNova And dteDataAnter < dteDataNova Then
                'conta a partir do dia primeiro
                If (Not GetConfig("BANDEIRA.PROPORCIONAL.D+1", Nothing, Nothing, "") And Not astrCodTarifa.Contains("B4")) Then
                    lngDias_Atual = Convert.ToInt64(DateDiff(DateInterval.Day, dteDataAtual, dteDataNova).ToString())
                    lngDias_Anter = Convert.ToInt64(DateDiff(DateInterval.Day, dteDataNova, dteDataAnter).ToString())
                Else
                    lngDias_Atual = CDbl(DateDiff("d", dteDataAtual, dteDataNova).ToString()) - 1
                    lngDias_Anter = CDbl(DateDiff("d", dteDataNova, dteDataAnter).ToString()) + 1
                End If
            ElseIf dteDataAtual <= dteDataNova And dteDataAnter < dteDataNova Then
                'nao conta o dia vigente 4.5.0.1 OLD ANTIGO
                lngDias_Atual = 0
                lngDias_Anter = 1

            Else
                'zera o dia anterior
                lngDias_Atual = 1
                lngDias_Anter = 0

            End If

            If astrCodTarifa = "01B3201101" Then
                dteDesSPDtNova = GetConfig("desconto.sp.data", Nothing, Nothing, "") 'dteDesSPDtNova é o DataTarifaNova do Desconto do Estado de São Paulo
                If Not Now < dteDesSPDtNova Then
                    dblRetTarifaProporcional = (dblValorAtual_Cg * lngDias_Atual + dblValorAtual_Sc * lngDias_Anter) / (lngDias_Atual + lngDias_Anter)
                Else
                    intDesSPPercAntigo = Convert.ToInt32(GetConfig("desconto.sp.antigo", Nothing, Nothing, ""))
                    intDesSPPercNovo = Convert.ToInt32(GetConfig("desconto.sp.novo", Nothing, Nothing, ""))
                    dblDif1 = dblValorAtual_Cg - (dblValorAtual_Cg * intDesSPPercNovo / 100)
                    dblDif1 = dblDif1 / (lngDias_Atual + lngDias_Anter) * lngDias_Atual
                    dblDif2 = dblValorAtual_Sc - (dblValorAtual_Sc * intDesSPPercAntigo / 100)
                    dblDif2 = dblDif2 / (lngDias_Atual + lngDias_Anter) * lngDias_Anter
                    dblRetTarifaProporcional = dblDif1 + dblDif2
                End If
            Else
                dblRetTarifaProporcional = (dblValorAtual_Cg * lngDias_Atual + dblValorAtual_Sc * lngDias_Anter) / (lngDias_Atual + lngDias_Anter)
            End If

            TarifaProporcionalAntiga = Convert.ToDouble(Format(dblRetTarifaProporcional, "#,##0.00"))

        Catch oEx As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns the day-weighted average of one GD tariff column from the table named in tabela, or
    ''' 0 when the query fails or returns no rows.
    ''' </summary>
    Public Function TarifaProporcional_SCEE(ByVal adteLeitAnterior As Date,
                                            ByVal adteLeitAtual As Date,
                                            ByVal astrCodTarifa As String,
                                            ByVal grupoGD As String,
                                            ByVal tarifa As String,
                                            ByVal divisor As Double,
                                            ByVal tabela As String) As Double
        Dim strQuery As String

        Dim dblRetTarifaProporcional As Double

        Dim qs30_Tabela_Tarifa As New entidadeAtualizaBancoDados
        Dim qs30_Rep_Tarifa As New repositorioAtualizaBancoDados
        Dim dtTarifa As New DataTable

        Try
            strQuery = ""

            'Tarifa CativoCon
            strQuery += " SELECT (SUM(`tarifas`.`tarifa` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`) / " + CStr(divisor) + ") AS `tarifa_proporcional` " & vbNewLine
            strQuery += " FROM ( " & vbNewLine
            strQuery += "       SELECT `num`, " & vbNewLine
            strQuery += "              `unidade`, " & vbNewLine
            ' The column read is valor_gd, then grupoGD, an underscore and tarifa. Backticks are
            ' doubled so each value stays inside the quoted identifier.
            strQuery += "              `valor_gd" + Replace(grupoGD, "`", "``") + "_" + Replace(tarifa, "`", "``") + "` AS `tarifa`, " & vbNewLine
            strQuery += "              `data_inicio`, " & vbNewLine
            strQuery += "              `data_final`, " & vbNewLine
            ' dias_periodo is the overlap between the tariff's validity, data_inicio through
            ' data_final inclusive, and the reading period from adteLeitAnterior up to but
            ' excluding adteLeitAtual. Both reading dates shift one day when the D+1 setting is
            ' 'True'. With tariffs valid on days 1-15 and 16-31 and readings on days 10 and 20,
            ' the overlaps are 6 and 4, which sum to the 10 days of the period.
            strQuery += "              DATEDIFF(LEAST(DATE_ADD(STR_TO_DATE(`data_final`, '%d/%m/%Y'), INTERVAL 1 DAY), DATE_ADD('" + adteLeitAtual.ToString("yyyy-MM-dd") + "', INTERVAL IF(`configuracoes`.`valor` = 'True', 1, 0) DAY)), GREATEST(STR_TO_DATE(`data_inicio`, '%d/%m/%Y'), DATE_ADD('" + adteLeitAnterior.ToString("yyyy-MM-dd") + "', INTERVAL IF(`configuracoes`.`valor` = 'True', 1, 0) DAY))) AS `dias_periodo` " & vbNewLine
            strQuery += "       FROM `" + Replace(tabela, "`", "``") + "` " & vbNewLine
            ' Without a row named 'BANDEIRA.PROPORCIONAL.D+1', `valor` is NULL, IF returns 0, and
            ' no day shift applies.
            strQuery += "       LEFT JOIN `configuracoes` ON `configuracoes`.`nome` = 'BANDEIRA.PROPORCIONAL.D+1' " & vbNewLine
            ' Backslashes and single quotes are doubled so the code stays inside the string
            ' literal.
            strQuery += "       WHERE `num` IN ('" + Replace(Replace(astrCodTarifa, "\", "\\"), "'", "''") + "') " & vbNewLine
            strQuery += "      ) `tarifas` " & vbNewLine
            ' Tariffs outside the period give zero or negative days and are dropped, so they add
            ' nothing to either sum.
            strQuery += " WHERE `dias_periodo` > 0 " & vbNewLine

            qs30_Tabela_Tarifa.QUERY_NAME = strQuery
            dtTarifa = qs30_Rep_Tarifa.Consultar2(qs30_Tabela_Tarifa)

            If dtTarifa.Rows.Count = 0 Then
                dblRetTarifaProporcional = 0
            Else
                ' Rounded to six decimals through the current culture's format.
                dblRetTarifaProporcional = Convert.ToDouble(Format(dtTarifa.Rows(0)("tarifa_proporcional"), "#,##0.000000"))
            End If

            TarifaProporcional_SCEE = dblRetTarifaProporcional
        Catch ex As Exception

        End Try
    End Function

End Module
