' Computes the public-lighting charge for a stand-alone invoice, adds it as a row of
' GradeItensTarifab and adds it to idblTotalNota. It also splits the consumer's service items into
' four component totals and writes them back. Both routines read form-level state that must
' already be set: istrSigla, istrMesAnoFat, idblTotalNota, idblTarCons and idblTotalVlrBaseCip.
' The small lInsert, lDelete and lUpdate overloads are chosen by entity type. Each one creates a
' new repository, makes one call and turns any exception into False, so callers see only success
' or failure.
Imports System.Windows.Forms.MessageBoxButtons
Imports System.Windows.Forms.MessageBoxIcon
Imports System.Windows.Forms.DialogResult

Imports GemBox.Spreadsheet
Imports MetroFramework
Imports CrystalDecisions.CrystalReports.Engine

Partial Friend Class frmFaturaAvulsa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds at most one grid row per call. If ldblVlrCalc stays 0 on every branch, nothing is added
    ''' and idblTotalNota is left unchanged. Any exception ends the method with no message.
    ''' </summary>
    Private Sub CalcIlumPub(ByRef aintCidade As Short, ByRef astrClas As String, ByRef adblConsumo As Double, Optional ByRef Zona As String = "", Optional ByRef Livro As String = "", Optional ByRef Conta As String = "", Optional ByRef adblConsumoLido As Double = 0, Optional ByVal astrCodEnd As String = "")
        Dim lstrTipo As String
        Dim lintClasseP As Short
        Dim lintFaixaIni As Integer
        Dim lintFaixaFim As Integer
        Dim ldblVlrExtenso As Double
        Dim ldblVlrCalc As Double
        Dim ldblConsumo As Double

        Dim lobjCip As New dalmera.ENTIDADE.entidadeCip
        Dim lrepCip As New dalmera.BLL.Repositorio.repositorioCip
        Dim cip

        Try
            ' For city 2 under BELVARIA the last recorded consumption replaces the consumption
            ' passed in.
            If aintCidade = 2 And istrSigla = "BELVARIA" Then
                ' Zona, Livro and Conta are used only here, to look up the earlier consumption
                ' through getUltConsumo.
                ldblConsumo = getUltConsumo(Zona, Livro, Conta)
            Else
                ldblConsumo = adblConsumo
            End If

            '***********************************************************************************
            '                       Faturar Iluminação Pub. - BELVARIA - Senador Canedo            *
            '***********************************************************************************

            If istrSigla = "BELVARIA" And aintCidade = 3 Then

                ' Each list holds three-character neighbourhood codes, each followed by ";". The
                ' code matched against them is characters 9 to 11 of astrCodEnd.
                Dim lstrBairros_07 As String = "016;017;028;039;044;045;052;053;066;070;082;091;094;119;122;125;130;131;135;136;"
                Dim lstrBairros_08 As String = "048;050;065;085;"
                Dim lstrBairros_09 As String = "007;031;071;108;"
                Dim lstrBairros_11 As String = "011;019;024;055;098;132;"

                ' The Len check needs astrCodEnd to be at least 11 characters long. With the
                ' default empty astrCodEnd, neither branch runs in this city and no charge is
                ' added. A class starting with "9" with consumption of 80 or less also gets
                ' nothing.
                If Microsoft.VisualBasic.Left(astrClas, 1) = "9" And ldblConsumo > 80 And Len(Mid(astrCodEnd, 9, 3)) = 3 Then

                    ' Example: astrCodEnd "12345678048" gives "048", which is in lstrBairros_08,
                    ' so the charge is 6. A code in none of the lists leaves the value at 0.
                    If InStr(1, lstrBairros_07, Mid(astrCodEnd, 9, 3)) > 0 Then
                        ldblVlrCalc = 4
                    ElseIf InStr(1, lstrBairros_08, Mid(astrCodEnd, 9, 3)) > 0 Then
                        ldblVlrCalc = 6
                    ElseIf InStr(1, lstrBairros_09, Mid(astrCodEnd, 9, 3)) > 0 Then
                        ldblVlrCalc = 7
                    ElseIf InStr(1, lstrBairros_11, Mid(astrCodEnd, 9, 3)) > 0 Then
                        ldblVlrCalc = 9
                    End If
                ElseIf Microsoft.VisualBasic.Left(astrClas, 1) <> "9" And Len(Mid(astrCodEnd, 9, 3)) = 3 Then
                    ' The four lists are joined so that a match in any of them gives the same
                    ' value of 9. Example: code "011" with consumption 150 gives 9; the same code
                    ' with consumption 200 gives 35.
                    If ldblConsumo <= 180 And InStr(1, lstrBairros_07 & lstrBairros_08 & lstrBairros_09 & lstrBairros_11, Mid(astrCodEnd, 9, 3)) > 0 Then
                        ldblVlrCalc = 9
                    Else
                        If InStr(1, lstrBairros_07, Mid(astrCodEnd, 9, 3)) > 0 Then
                            ldblVlrCalc = 20
                        ElseIf InStr(1, lstrBairros_08, Mid(astrCodEnd, 9, 3)) > 0 Then
                            ldblVlrCalc = 25
                        ElseIf InStr(1, lstrBairros_09, Mid(astrCodEnd, 9, 3)) > 0 Then
                            ldblVlrCalc = 30
                        ElseIf InStr(1, lstrBairros_11, Mid(astrCodEnd, 9, 3)) > 0 Then
                            ldblVlrCalc = 35
                        End If
                    End If
                End If

            Else

                ' The CIP class is the two-digit prefix when the class starts with "6", and the
                ' first digit otherwise. Example: "62" gives class 62 and "31" gives class 3.
                lstrTipo = Mid(astrClas, 1, 2)
                If Mid(lstrTipo, 1, 1) = 6 Then
                    lintClasseP = Val(lstrTipo)
                Else
                    lintClasseP = Val(Mid(lstrTipo, 1, 1))
                End If

                lobjCip.CIDADE = aintCidade
                lobjCip.CLASSE = lintClasseP
                ' The band is looked up with ldblConsumo, the same consumption the rate below
                ' is applied to.
                lobjCip.FAIXA_INI = ldblConsumo
                lobjCip.FAIXA_FIM = ldblConsumo
                ' The lookup sets both FAIXA_INI and FAIXA_FIM to the consumption. This lets the
                ' repository pick the band that contains it for this city and class.
                cip = lrepCip.Select(lobjCip)

                If cip.Count > 0 Then
                    For Each fxCip As dalmera.ENTIDADE.entidadeCip In cip
                        ' A row with a null TIPO is treated as "F", a fixed amount. Null VALOR and
                        ' band limits become 0.
                        lstrTipo = IIf(IsDBNull(fxCip.TIPO), "F", fxCip.TIPO)
                        ldblVlrExtenso = IIf(IsDBNull(fxCip.VALOR), 0, fxCip.VALOR)
                        lintFaixaIni = IIf(IsDBNull(fxCip.FAIXA_INI), 0, fxCip.FAIXA_INI)
                        lintFaixaFim = IIf(IsDBNull(fxCip.FAIXA_FIM), 0, fxCip.FAIXA_FIM)
                        ' When several rows come back, each one overwrites ldblVlrCalc, so the
                        ' last row returned decides the charge.
                        If UCase(lstrTipo) = "P" Then
                            ' Above the band ceiling, the percentage applies to the ceiling, not
                            ' to the consumption. Example: ceiling 100, tariff 0.5, rate 10 gives
                            ' 100 * 0.5 * 0.10 = 5.00. PELTANIX leaves out the tariff, giving 100
                            ' * 0.10 = 10.00.
                            If ldblConsumo > lintFaixaFim Then
                                If istrSigla = "PELTANIX" Then
                                    ldblVlrCalc = Arredondar(lintFaixaFim * (ldblVlrExtenso / 100), 2)
                                Else
                                    ldblVlrCalc = Arredondar(lintFaixaFim * idblTarCons * (ldblVlrExtenso / 100), 2)
                                End If
                            Else
                                If istrSigla = "PELTANIX" Then
                                    ldblVlrCalc = Arredondar(ldblConsumo * (ldblVlrExtenso / 100), 2)
                                ElseIf istrSigla = "MIDARIA" Then
                                    ' Under MIDARIA there is no charge for class 9 with read
                                    ' consumption below 50, or for any class starting with "61".
                                    If (adblConsumoLido < 50 And Microsoft.VisualBasic.Left(astrClas, 1) = "9") Or (Microsoft.VisualBasic.Left(astrClas, 2) = "61") Then
                                        ldblVlrCalc = 0
                                    Else
                                        ' Under MIDARIA the percentage is taken from
                                        ' idblTotalVlrBaseCip. Example: base 300 at rate 5 gives
                                        ' 15.00. Base 500 at rate 5 gives 25.00, which the next
                                        ' line caps at 20.
                                        ldblVlrCalc = Arredondar(idblTotalVlrBaseCip * (ldblVlrExtenso / 100), 2)
                                        If ldblVlrCalc > 20 Then ldblVlrCalc = 20
                                    End If
                                Else
                                    ' idblTotalNota here holds only the amounts added before this
                                    ' call, because this charge is added to it further down. The
                                    ' order in which callers add items therefore changes the
                                    ' result.
                                    ldblVlrCalc = Arredondar(idblTotalNota * (ldblVlrExtenso / 100), 2)
                                End If
                            End If
                        ElseIf UCase(lstrTipo) = "F" Then
                            ' A fixed-type row takes VALOR as the charge, rounded to two places,
                            ' whatever the consumption.
                            ldblVlrCalc = Arredondar(ldblVlrExtenso, 2)
                        End If
                    Next
                Else
                    ldblVlrCalc = 0
                End If
            End If

            ' The row gets the item code in column 0, the value in column 1 and an empty column 2.
            ' Adding one to Rows before writing makes Rows - 1 point at the new row.
            If ldblVlrCalc <> 0 Then
                GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                GradeItensTarifab.TextMatrix(GradeItensTarifab.Rows - 1, 0) = "0301000003"
                GradeItensTarifab.TextMatrix(GradeItensTarifab.Rows - 1, 1) = ldblVlrCalc
                GradeItensTarifab.TextMatrix(GradeItensTarifab.Rows - 1, 2) = ""

                ' The running invoice total includes this charge from here on, so code that runs
                ' later sees it.
                idblTotalNota = idblTotalNota + ldblVlrCalc
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Splits each service item of the consumer, unit and month into energy, transmission,
    ''' distribution and sector-charge shares. The sums are written back as four service items.
    ''' Errors are caught and shown in a message.
    ''' </summary>
    Private Sub ComponentesFatura(ByVal Id_Unid As Integer, ByVal Id_Consumidor As Integer)
        Dim lstrTipoAdic As String
        Dim lstrCodClas As String
        Dim lstrConsumoFatura As String

        Dim ldblCompE As Double
        Dim ldblCompT As Double
        Dim ldblCompD As Double
        Dim ldblCompEnc As Double

        Dim ldblAcumE As Double
        Dim ldblAcumT As Double
        Dim ldblAcumD As Double
        Dim ldblAcumEnc As Double
        Dim ldblVlrItem As Double
        Dim ldblAcumVlr As Double

        Dim lobjNfTrans As New dalmera.ENTIDADE.entidadeNfTransicao
        Dim lrepNfTrans As New dalmera.BLL.Repositorio.repositorioNfTransicao
        Dim itens_Servico

        Dim lobjComposicao As New dalmera.ENTIDADE.entidadeComposicao
        Dim lrepComposicao As New dalmera.BLL.Repositorio.repositorioComposicao
        Dim ComposicaoFatura

        Try

            ' The four totals build up over every service item and every composition row. They are
            ' written out once, after both loops have finished.
            ldblAcumE = 0
            ldblAcumT = 0
            ldblAcumD = 0
            ldblAcumEnc = 0

            'Comandos de Selecao na tabela de itens de serviço - codigo da TA
            lobjNfTrans.CONS_ID = Id_Consumidor
            lobjNfTrans.UNID_ID = Id_Unid
            lobjNfTrans.MESANO = istrMesAnoFat

            ' Select_5 is filtered by consumer, unit and the billing month in istrMesAnoFat.
            itens_Servico = lrepNfTrans.Select_5(lobjNfTrans)

            If itens_Servico.Count > 0 Then
                For Each loop_iten_servico As dalmera.ENTIDADE.entidadeNfTransicao In itens_Servico

                    ' lstrCodClas is read from the TA field and lstrTipoAdic from CODCLAS. Each
                    ' null becomes an empty string.
                    lstrCodClas = IIf(IsDBNull(loop_iten_servico.TA), "", loop_iten_servico.TA)
                    lstrTipoAdic = IIf(IsDBNull(loop_iten_servico.CODCLAS), "", loop_iten_servico.CODCLAS)
                    lstrConsumoFatura = IIf(IsDBNull(loop_iten_servico.ITENSSERV), "", loop_iten_servico.ITENSSERV)

                    ' If CODCLAS starts with "9" but does not end with "1", the last character of
                    ' the TA is replaced by "2" before the composition lookup. Example: "123451"
                    ' becomes "123452".
                    If Microsoft.VisualBasic.Left(lstrTipoAdic, 1) = "9" And Microsoft.VisualBasic.Right(lstrTipoAdic, 1) <> "1" Then
                        lstrCodClas = Microsoft.VisualBasic.Left(lstrCodClas, 5) & 2
                    End If

                    lobjComposicao.TA = lstrCodClas
                    lobjComposicao.MESANO = istrMesAnoFat

                    ' The composition rows are fetched by this TA and the billing month. Each row
                    ' gives the percentage split for one item code.
                    ComposicaoFatura = lrepComposicao.Select(lobjComposicao)

                    If ComposicaoFatura.Count > 0 Then
                        For Each fxComposicao As dalmera.ENTIDADE.entidadeComposicao In ComposicaoFatura
                            ' lstrCodClas is reused here to hold the composition item code. It is
                            ' read again from TA on the next pass of the outer loop.
                            lstrCodClas = IIf(IsDBNull(fxComposicao.CODIGO), "", fxComposicao.CODIGO)

                            ldblCompE = IIf(IsDBNull(fxComposicao.ENERGIA), 0, fxComposicao.ENERGIA)
                            ldblCompT = IIf(IsDBNull(fxComposicao.TRANSMISSAO), 0, fxComposicao.TRANSMISSAO)
                            ldblCompD = IIf(IsDBNull(fxComposicao.DISTRIBUICAO), 0, fxComposicao.DISTRIBUICAO)
                            ldblCompEnc = IIf(IsDBNull(fxComposicao.ENC_SETORIAIS), 0, fxComposicao.ENC_SETORIAIS)

                            ' BuscaVlrItem takes the item's ITENSSERV string and the composition
                            ' code. A result of 0 skips the row, so it adds nothing to any total.
                            ldblVlrItem = BuscaVlrItem(lstrConsumoFatura, lstrCodClas)

                            If ldblVlrItem <> 0 Then

                                '---------------------------------------------------------------------------------------
                                '   Calculo dos itens de serviço dentro da composicao do frac_tari
                                '---------------------------------------------------------------------------------------

                                ldblAcumVlr = ldblVlrItem * (ldblCompE / 100)
                                ' Each share is the item value times its percentage. Example: item
                                ' 200 with energy 40, transmission 10, distribution 30 and charges
                                ' 20 adds 80, 20, 60 and 40 to the four totals.
                                ldblAcumE = ldblAcumE + ldblAcumVlr

                                ldblAcumVlr = ldblVlrItem * (ldblCompT / 100)
                                ldblAcumT = ldblAcumT + ldblAcumVlr

                                ldblAcumVlr = ldblVlrItem * (ldblCompD / 100)
                                ldblAcumD = ldblAcumD + ldblAcumVlr

                                ldblAcumVlr = ldblVlrItem * (ldblCompEnc / 100)
                                ldblAcumEnc = ldblAcumEnc + ldblAcumVlr
                            End If
                        Next
                    End If
                Next
            End If

            ' Nothing is written when all four totals add up to zero, for example when no item or
            ' composition row matched.
            If (ldblAcumE + ldblAcumT + ldblAcumD + ldblAcumEnc) <> 0 Then

                lobjNfTrans.CONS_ID = Id_Consumidor
                lobjNfTrans.UNID_ID = Id_Unid
                lobjNfTrans.MESANO = istrMesAnoFat

                ' The format is code?value; four times. The comma-to-dot replacement makes the
                ' decimal separator a dot even when the current culture formats doubles with a
                ' comma. Example: 12,5 becomes "0302090001?12.5;".
                lobjNfTrans.ITENSSERV = "0302090001?" & Replace(Arredondar(ldblAcumE, 2), ",", ".") & ";0302090002" & "?" & Replace(Arredondar(ldblAcumT, 2), ",", ".") & ";0302090003" & "?" & Replace(Arredondar(ldblAcumD, 2), ",", ".") & ";0302090004" & "?" & Replace(Arredondar(ldblAcumEnc, 2), ",", ".") & ";"

                ' This goes through the lUpdate overload for entidadeNfTransicao, which calls
                ' Update_1. Its False result only triggers the message below; the computed totals
                ' are not kept anywhere else.
                If Not lUpdate(lobjNfTrans) Then
                    MessageBox.Show("Não foi possível gravar os componentes da fatura.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        Catch ex As Exception
            ' Errors from the repositories or from BuscaVlrItem come here. Because the write
            ' happens last, an error in the loops means nothing is written.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' The insert, delete and update wrappers that follow share this shape. Overload resolution on
    ''' the entity type picks the repository. The exception itself is discarded, so only the Boolean
    ''' tells the caller that the call failed.
    ''' </summary>
    Private Function lInsert(ByRef objNfTransicao As dalmera.ENTIDADE.entidadeNfTransicao) As Boolean
        Dim lrepNfTransicao = New dalmera.BLL.Repositorio.repositorioNfTransicao

        Try
            lrepNfTransicao.Insert(objNfTransicao)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Function lInsert(ByRef objBxRendaFaturamento As dalmera.ENTIDADE.entidadeBxRendaFaturamento) As Boolean
        Dim lrepBxRendaFaturamento = New dalmera.BLL.Repositorio.repositorioBxRendaFaturamento

        Try
            lrepBxRendaFaturamento.Insert(objBxRendaFaturamento)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Consumos rows go through Insert_2 rather than Insert.
    ''' </summary>
    Private Function lInsert(ByRef objConsumos As dalmera.ENTIDADE.entidadeConsumos) As Boolean
        Dim lreopConsumos = New dalmera.BLL.Repositorio.repositorioConsumos


        Try

            lreopConsumos.Insert_2(objConsumos)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Convenios rows are inserted with Insert_1 and updated further down with Update_1.
    ''' </summary>
    Private Function lInsert(ByRef objConvenios As dalmera.ENTIDADE.entidadeConvenios) As Boolean
        Dim lrepConvenios = New dalmera.BLL.Repositorio.repositorioConvenios

        Try
            lrepConvenios.Insert_1(objConvenios)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The delete wrappers for MultaJuros, TempItemFatura and TempItemFaturaB each call the plain
    ''' Delete of their own repository.
    ''' </summary>
    Private Function lDelete(ByRef objMultaJuros As dalmera.ENTIDADE.entidadeMultaJuros) As Boolean
        Dim lrepMultaJuros = New dalmera.BLL.Repositorio.repositorioMultaJuros

        Try
            lrepMultaJuros.Delete(objMultaJuros)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function


    Private Function lDelete(ByRef objTempItemFatura As dalmera.ENTIDADE.entidadeTempItemFatura) As Boolean
        Dim lrepTempItemFatura = New dalmera.BLL.Repositorio.repositorioTempItemFatura

        Try
            lrepTempItemFatura.Delete(objTempItemFatura)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Function lDelete(ByRef objTempItemFaturaB As dalmera.ENTIDADE.entidadeTempItemFaturaB) As Boolean
        Dim lrepTempItemFaturaB = New dalmera.BLL.Repositorio.repositorioTempItemFaturaB

        Try
            lrepTempItemFaturaB.Delete(objTempItemFaturaB)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The update overloads map to different repository methods: Update_1 for Convenios, Taxas and
    ''' NfTransicao, Update_8 for UCFaturamento, and plain Update for MultaJuros and SobreTaxa.
    ''' </summary>
    Private Function lUpdate(ByRef objConvenios As dalmera.ENTIDADE.entidadeConvenios) As Boolean
        Dim lrepConvenios = New dalmera.BLL.Repositorio.repositorioConvenios

        Try
            lrepConvenios.Update_1(objConvenios)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function lUpdate(ByRef objTaxas As dalmera.ENTIDADE.entidadeTaxas) As Boolean
        Dim lrepTaxas = New dalmera.BLL.Repositorio.repositorioTaxas

        Try
            lrepTaxas.Update_1(objTaxas)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function lUpdate(ByRef objMultaJuros As dalmera.ENTIDADE.entidadeMultaJuros) As Boolean
        Dim lrepMultaJuros = New dalmera.BLL.Repositorio.repositorioMultaJuros

        Try
            lrepMultaJuros.Update(objMultaJuros)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Function lUpdate(ByRef objUCFaturamento As dalmera.ENTIDADE.entidadeUCFaturamento) As Boolean
        Dim lrepUCFaturamento = New dalmera.BLL.Repositorio.repositorioUCFaturamento

        Try
            lrepUCFaturamento.Update_8(objUCFaturamento)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' ComponentesFatura writes its four component totals through this overload.
    ''' </summary>
    Private Function lUpdate(ByRef objNfTransicao As dalmera.ENTIDADE.entidadeNfTransicao) As Boolean
        Dim lrepNfTransicao = New dalmera.BLL.Repositorio.repositorioNfTransicao

        Try
            lrepNfTransicao.Update_1(objNfTransicao)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' lUpdate_1, lUpdate_2 and lUpdate_3 all take an entidadeNfTransicao. They carry distinct
    ''' names because overloads on the same type cannot differ. They map to Update_2, Update_3 and
    ''' Update_4 in that order.
    ''' </summary>
    Private Function lUpdate_1(ByRef objNfTransicao As dalmera.ENTIDADE.entidadeNfTransicao) As Boolean
        Dim lrepNfTransicao = New dalmera.BLL.Repositorio.repositorioNfTransicao

        Try
            lrepNfTransicao.Update_2(objNfTransicao)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function lUpdate_2(ByRef objNfTransicao As dalmera.ENTIDADE.entidadeNfTransicao) As Boolean
        Dim lrepNfTransicao = New dalmera.BLL.Repositorio.repositorioNfTransicao

        Try
            lrepNfTransicao.Update_3(objNfTransicao)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Function lUpdate_3(ByRef objNfTransicao As dalmera.ENTIDADE.entidadeNfTransicao) As Boolean
        Dim lrepNfTransicao = New dalmera.BLL.Repositorio.repositorioNfTransicao

        Try
            lrepNfTransicao.Update_4(objNfTransicao)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' SobreTaxa updates use the repository's plain Update. As with the other wrappers, any
    ''' exception becomes False.
    ''' </summary>
    Private Function lUpdate(ByRef objSobreTaxa As dalmera.ENTIDADE.entidadeSobreTaxa) As Boolean
        Dim lrepSobreTaxa = New dalmera.BLL.Repositorio.repositorioSobreTaxa
        Try
            lrepSobreTaxa.Update(objSobreTaxa)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


End Class
