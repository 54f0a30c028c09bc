' Splits billed item values into seven cost components (energy, transmission, distribution, sector
' charges, losses, ICMS and PIS/COFINS) and returns them as one coded text string.
' ComponentesFatura reads the billing period from the shared stringMesAnoFaturamento and the
' percentage shares from GetTarifasComposicao. It loads the composition records for the tariff
' group through repositorioComposicao and prices each record's code with BuscaVlrItem. The running
' totals live in the class's doubleVlr fields, so other members can read the unrounded totals
' after the call.
Imports dalmera.UI.Desktop.ModuloGlobal
Imports dalmera.UI.Desktop.classToDB
Imports dalmera.UI.Desktop.classAPIAnalize
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Public Class classAPIAnalizeProcessamentoFaturas


    Private Function ComponentesFatura(ByVal astrGruTar As String, ByVal astrClasse As String, ByVal astrItens As String  _
                                       , ByVal adteLeitura As Date) As String

        Dim lentidadeComposicao As New entidadeComposicao
        Dim lrepositorioComposicao As New repositorioComposicao

        Dim lstringMesAno As String
        Dim lintMesAno As Integer

        Dim lstringCodItem As String


        Dim ldblTarEnergia As Double
        Dim ldblTarTransmissao As Double
        Dim ldblTarDistribuicao As Double

        Dim ldblTarEncSetoriais As Double
        Dim ldblTarPerdas As Double
        Dim ldblTarTributosIcms As Double

        Dim ldblTarTributosPisCof As Double


        Dim stringComposicao As String
        Dim stringMesAnoAnt As String
        Dim doubleVlrItem As Double
        Dim objRegistros As Object

        Dim lstringGruTar As String
        Dim lstringItens As String


        Try
            ' The last four characters are placed before the first two, so a "MMAAAA" period such
            ' as "ABCDEF" becomes "CDEFAB" before conversion to Integer. Text that is not numeric
            ' throws InvalidCastException.
            lintMesAno = Right(stringMesAnoFaturamento, 4) & Left(stringMesAnoFaturamento, 2)
            ' Each call resets the shared totals so that values from an earlier bill do not carry
            ' over.
            doubleVlrEnergia = 0
            doubleVlrTransmissao = 0
            doubleVlrDistribuicao = 0
            doubleVlrEncSetoriais = 0
            doubleVlrPerdas = 0
            doubleVlrTributosIcms = 0
            doubleVlrTributosPisCof = 0

            ' The seven values obtained for the reading date are applied as percentages in the
            ' loop below.
            GetTarifasComposicao(adteLeitura, ldblTarEnergia, ldblTarTransmissao, ldblTarDistribuicao  _
                                 , ldblTarEncSetoriais, ldblTarPerdas, ldblTarTributosIcms, ldblTarTributosPisCof)
            lstringMesAno = String.Empty
            stringMesAnoAnt = String.Empty

            stringComposicao = String.Empty

            lstringGruTar = astrGruTar
            lstringItens = astrItens

            ' For a class that starts with 9 and does not end with 1, the sixth character of the
            ' group becomes 2, so "ABCDE1" is looked up as "ABCDE2".
            If Left(astrClasse, 1) = 9 And Right(astrClasse, 1) <> 1 Then
                lstringGruTar = Left(lstringGruTar, 5) & 2
            End If

            lentidadeComposicao.REFERENCIA = lintMesAno
            lentidadeComposicao.TA = lstringGruTar
            objRegistros = lrepositorioComposicao.Select_1(lentidadeComposicao)
            If objRegistros.Count <> 0 Then
                For Each entidadeRegistro As entidadeComposicao In objRegistros
                    lstringMesAno = IIf(IsDBNull(entidadeRegistro.MESANO), "", entidadeRegistro.MESANO)

                    ' The first record's month-year becomes the reference, and records with any
                    ' other month-year are skipped. The order returned by Select_1 therefore
                    ' decides which set is used.
                    If Len(Trim(stringMesAnoAnt)) = 0 Then stringMesAnoAnt = lstringMesAno

                    If lstringMesAno = stringMesAnoAnt Then
                        lstringCodItem = Trim(IIf(IsDBNull(entidadeRegistro.CODIGO), "", entidadeRegistro.CODIGO))
                        doubleVlrItem = BuscaVlrItem(lstringItens, lstringCodItem)
                        ' A nonzero item value is split across every component by its percentage,
                        ' so an item of 200 with an energy share of 40 adds 80 to energy.
                        If doubleVlrItem <> 0 Then
                            doubleVlrEnergia = doubleVlrEnergia + (doubleVlrItem * (ldblTarEnergia / 100))

                            doubleVlrTransmissao = doubleVlrTransmissao + (doubleVlrItem * (ldblTarTransmissao / 100))
                            doubleVlrDistribuicao = doubleVlrDistribuicao + (doubleVlrItem * (ldblTarDistribuicao / 100))

                            doubleVlrEncSetoriais = doubleVlrEncSetoriais + (doubleVlrItem * (ldblTarEncSetoriais / 100))
                            doubleVlrPerdas = doubleVlrPerdas + (doubleVlrItem * (ldblTarPerdas / 100))
                            doubleVlrTributosIcms = doubleVlrTributosIcms + (doubleVlrItem * (ldblTarTributosIcms / 100))
                            doubleVlrTributosPisCof = doubleVlrTributosPisCof + (doubleVlrItem * (ldblTarTributosPisCof / 100))
                        End If
                    End If
                Next
            End If

            ' When all totals are zero, the result stays empty.
            If doubleVlrEnergia + doubleVlrTransmissao + doubleVlrDistribuicao + doubleVlrEncSetoriais _
                    + doubleVlrPerdas + doubleVlrTributosIcms + doubleVlrTributosPisCof <> 0 Then

                stringComposicao = String.Empty

                ' Each component is written as code?value; with the value rounded to two places
                ' and any comma replaced by a period, so 80.5 gives "0302090001?80.5;".
                stringComposicao = stringComposicao & "0302090001?" & Replace(Arredondar(doubleVlrEnergia, 2), ",", ".") & ";"
                stringComposicao = stringComposicao & "0302090002?" & Replace(Arredondar(doubleVlrTransmissao, 2), ",", ".") & ";"
                stringComposicao = stringComposicao & "0302090003?" & Replace(Arredondar(doubleVlrDistribuicao, 2), ",", ".") & ";"
                stringComposicao = stringComposicao & "0302090004?" & Replace(Arredondar(doubleVlrEncSetoriais, 2), ",", ".") & ";"
                stringComposicao = stringComposicao & "0302090006?" & Replace(Arredondar(doubleVlrPerdas, 2), ",", ".") & ";"
                stringComposicao = stringComposicao & "0302090007?" & Replace(Arredondar(doubleVlrTributosIcms, 2), ",", ".") & ";"
                stringComposicao = stringComposicao & "0302090008?" & Replace(Arredondar(doubleVlrTributosPisCof, 2), ",", ".") & ";"

            End If
        Catch lexError As InvalidCastException
            ' Text that cannot be converted returns the same empty string as a bill with no components.
            stringComposicao = String.Empty
        End Try

        Return stringComposicao

    End Function
 
End Class
