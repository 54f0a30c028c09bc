Imports Microsoft.VisualBasic.Compatibility

Partial Public Class frmExportaNF3E
    Inherits System.Windows.Forms.Form

    Private Function MontaReaviso(ByVal alngConsId As Integer,
                                  ByVal alngUnidId As Integer,
                                  ByVal astrZona As String,
                                  ByVal astrLivro As String,
                                  ByVal astrConta As String,
                                  ByVal astrCodClas As String,
                                  ByVal adteApresentacao As Date,
                                  ByVal adblNumNf As Double,
                                  ByVal aintAnoMesFat As Integer) As String

        '******************************************************************************************
        'Objetivo......: Montar os reavisos de vencimento
        'Retorno.......: Reavisos de vencimento
        '******************************************************************************************
        Dim dteVctoReaviso As Date
        Dim dteDataVenc As Date
        Dim dblNumeroNF As Double
        Dim strMesAno As String
        Dim strMensagemFI As String
        Dim dblValorFatura As Double
        Dim strReaviso As String
        Dim strSit As String
        Dim objConcorte As New dalmera.ENTIDADE.entidadeConcorte
        Dim objRepConcorte As New dalmera.BLL.Repositorio.repositorioConcorte

        Dim objResultado As Object

        Try

            strReaviso = String.Empty

            '3- EM CASO DE VENCIMENTO ULTRAPASSADO:
            If gstrReaviso_na_fatura = "S" Then
                'Acrescentando 15 dias a data de apresentação para ter-se a data de vencimento
                'do último item da lista de reavisos
                dteVctoReaviso = DateTime.FromOADate(adteApresentacao.ToOADate + 15)

                objConcorte.CONS_ID = alngConsId
                objConcorte.UNID_ID = alngUnidId
                objConcorte.ZONA = astrZona
                objConcorte.LIVRO = astrLivro
                objConcorte.CONTA = astrConta
                objConcorte.FAT_NUMNF = adblNumNf
                objConcorte.FAT_ANOMES_FAT = aintAnoMesFat

                ' The same object serves as the query filter here and then as the update record in
                ' the loop. FAT_NUMNF and FAT_ANOMES_FAT keep their query values in every update.
                objResultado = objRepConcorte.Select(objConcorte)

                'Carrega as faturas vencidas dos reavisos
                If objResultado.Count <> 0 Then

                    For Each objConcorteVencido As dalmera.ENTIDADE.entidadeConcorte In objResultado
                        dblNumeroNF = IIf(IsDBNull(objConcorteVencido.NUMNF) = True, 0, objConcorteVencido.NUMNF)
                        strMesAno = Trim(IIf(IsDBNull(objConcorteVencido.MESANO) = True, String.Empty, objConcorteVencido.MESANO))
                        dblValorFatura = IIf(IsDBNull(objConcorteVencido.VALOR) = True, 0, objConcorteVencido.VALOR)
                        ' A null due date becomes the string "1951-01-01", which is converted to
                        ' Date on assignment.
                        dteDataVenc = IIf(IsDBNull(objConcorteVencido.DATAVENC) = True, "1951-01-01", objConcorteVencido.DATAVENC)
                        strSit = Trim(IIf(IsDBNull(objConcorteVencido.SIT) = True, String.Empty, objConcorteVencido.SIT))

                        'Atualizando a Situação da Conta Vencida
                        objConcorte.PRAZOREAV = CDate(VB6.Format(dteVctoReaviso, "yyyy-MM-dd"))

                        objConcorte.CONS_ID = alngConsId
                        objConcorte.UNID_ID = alngUnidId
                        objConcorte.ZONA = astrZona
                        objConcorte.LIVRO = astrLivro
                        objConcorte.CONTA = astrConta
                        objConcorte.MESANO = strMesAno
                        objConcorte.NUMNF = dblNumeroNF
                        objConcorte.SIT = strSit

                        ' The update runs before the text is built, so a later exception still
                        ' leaves the bill updated.
                        lUpdate(objConcorte)

                        ' CDbl throws on a non-numeric class code. The Catch below then shows the
                        ' error and the function returns Nothing instead of a string.
                        If CDbl(astrCodClas) = 9102 Or CDbl(astrCodClas) = 9105 Then
                            strMensagemFI = "APÓS O RECEBIMENTO DESTE REAVISO DE VENCIMENTO, FICA CONCEDIDO O PRAZO DE 30 DIAS PARA REGULARIZAÇÃO."
                        Else
                            strMensagemFI = "APÓS O RECEBIMENTO DESTE REAVISO DE VENCIMENTO, FICA CONCEDIDO O PRAZO DE 15 DIAS PARA REGULARIZAÇÃO."
                        End If

                        ' The text restarts on every pass, so the returned text holds only the
                        ' fields of the last row.
                        strReaviso = String.Empty


                        strReaviso = strReaviso & "'" & VB6.Format(dteDataVenc, "yyyy-MM-dd") & "'; " 'data de vencimento do reaviso
                        strReaviso = strReaviso & " " & dblNumeroNF & "; " 'número do documento
                        ' Forces a dot as decimal separator whatever the culture, e.g. 123,45
                        ' becomes 123.45.
                        strReaviso = strReaviso & " " & Replace(dblValorFatura, ",", ".") & "; " 'valor da fatura em atraso
                        strReaviso = strReaviso & "'" & strMesAno & "'; " 'mes/ano da fatura em atraso
                        strReaviso = strReaviso & "'" & astrZona & "." & astrLivro & "." & astrConta & "'; " 'zona,livro,conta
                        strReaviso = strReaviso & "'" & strMensagemFI & "'; " 'informação adicional
                    Next
                Else
                    ' Placeholder fields used when no overdue bills are found.
                    strReaviso = String.Empty
                    strReaviso = strReaviso & "0000-00-00; " 'data de vencimento do reaviso
                    strReaviso = strReaviso & "0; " 'número do documento
                    strReaviso = strReaviso & "0.00; " 'valor da fatura em atraso
                    strReaviso = strReaviso & "''; " 'mes/ano da fatura em atraso
                    strReaviso = strReaviso & "''; " 'zona,livro,conta
                    strReaviso = strReaviso & "''; " 'informação adicional
                End If
            Else
                'não mostra reavisos na fatura
                strReaviso = String.Empty
                strReaviso = strReaviso & "0000-00-00, " 'data de vencimento do reaviso
                strReaviso = strReaviso & "0, " 'número do documento
                strReaviso = strReaviso & "0.00, " 'valor da fatura em atraso
                strReaviso = strReaviso & "'', " 'mes/ano da fatura em atraso
                strReaviso = strReaviso & "'', " 'zona,livro,conta
                strReaviso = strReaviso & "'', " 'informação adicional
            End If

            ' Any exception above skips this line, and the function returns Nothing.
            MontaReaviso = strReaviso

        Catch objException As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaReaviso", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Private Sub MaiorMenorMediaConsumos(ByVal alngUnidId As Integer,
                                        ByVal alngConsId As Integer,
                                        ByVal adblConsumoAtual As Double,
                                        ByRef adblMaior As Double,
                                        ByRef adblMenor As Double,
                                        ByRef adblMedia As Double,
                                        ByRef astrMesMa As String,
                                        ByRef astrMesMe As String)
        '******************************************************************************************
        'Objetivo.......: Verificar o maior, menor e a média dos últimos 12 meses de consumo
        '                 a partir dos dados da fat_nota_fiscal.
        '******************************************************************************************
        Dim entNotaFiscal As New dalmera.ENTIDADE.entidadeNf
        Dim repNotaFiscal As New dalmera.BLL.Repositorio.repositorioNf
        Dim objResultado As Object
        Dim strItemServico As String
        Dim intCont As Short
        Dim dblSoma As Double
        Dim dblValorItem As Double

        'mostra maior, menor e media dos ultimos 12 meses de consumo------------------------
        adblMaior = adblConsumoAtual
        ' Seeding with the current consumption makes it count in the highest and lowest. With no
        ' rows both stay equal to it.
        adblMenor = adblConsumoAtual
        intCont = 0
        dblSoma = 0

        Try

            entNotaFiscal.UNID_ID = alngUnidId
            entNotaFiscal.CONS_ID = alngConsId

            objResultado = repNotaFiscal.Select_6(entNotaFiscal)

            ' With no rows, adblMedia keeps whatever value the caller passed in.
            If objResultado.Count <> 0 Then

                For Each entNotaFiscalItem As dalmera.ENTIDADE.entidadeNf In objResultado
                    'Consumo
                    strItemServico = IIf(IsDBNull(entNotaFiscalItem.ITENSSERV) = True, String.Empty, entNotaFiscalItem.ITENSSERV)
                    ' Reads the value of the item with this code from each invoice's service item
                    ' text.
                    dblValorItem = BuscaVlrItem(strItemServico, "030201008")
                    If dblValorItem > adblMaior Then
                        adblMaior = dblValorItem
                    End If
                    If dblValorItem < adblMenor Then
                        adblMenor = dblValorItem
                    End If
                    intCont = intCont + 1
                    ' Only the first three rows go into the sum, in the order Select_6 returns
                    ' them.
                    If intCont <= 3 Then
                        dblSoma = dblSoma + dblValorItem
                    End If
                Next

                ' Divides by the number of rows summed, e.g. 120 + 90 + 150 gives 120. With only
                ' two rows, 100 + 110 gives 105.
                adblMedia = Arredondar(dblSoma / Math.Min(intCont, 3), 0)

            End If

        Catch objException As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MaiorMenorMediaConsumos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
