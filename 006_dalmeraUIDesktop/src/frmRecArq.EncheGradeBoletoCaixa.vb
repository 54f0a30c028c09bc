' Loads a fixed-width bank return file, named in txtArq, into the mfgDados grid on frmRecArq, one
' grid row per detail record. EncheGradeBoletoCaixa reads the lines in order. A type 0 header
' supplies the client code used on every later row. Each type 1 detail is parsed, matched to an
' invoice in the nf table by one of two queries, checked for a lapsed deadline, written to the
' grid and added to the effective totals boxes. Option Strict Off lets the parsing divide
' substrings directly and assign numbers to strings.
Option Strict Off
Option Explicit On

Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.Facade
Imports dalmera.Domain
Imports Newtonsoft.Json
Imports System.Net.Http
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRecArq
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' alngTotLin is the number of lines read. A longer file is read only that far; a shorter one
    ''' makes LineInput fail and lands in Trata_Erro.
    ''' </summary>
    Private Function EncheGradeBoletoCaixa(alngTotLin As Integer) As Boolean

        ' Any error, such as a non-numeric amount, a bad due date or a failed query, abandons the
        ' rest of the file; rows and totals already added stay.
        On Error GoTo Trata_Erro
        Dim lrsDb As System.Data.DataTable

        Dim entidadeAtualizaBancoDados As New EntidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados As New RepositorioAtualizaBancoDados

        Dim strChaves, strLinha, sTipoReg As String
        Dim lngLinha As Integer
        Dim bExito As Boolean
        Dim sCNPJ As String
        Dim sCodEmp As String
        Dim StrVar As Object
        Dim lngLinhaTotal As Integer = 0

        Dim sIdentUC As String

        Dim sConta As String
        Dim sReferencia As String
        Dim sNumnf As String
        Dim sSerie As String
        Dim sVencimento As String
        Dim sPagamento As String
        Dim sValor As String
        Dim sSituacao As String
        Dim sOcorrencia As String

        Dim sTarifa As String
        Dim scodRejeicao As String
        Dim sValorPago As String
        Dim strRubrica As String
        Dim sDescricao, strNome, sZona, sLivro, sContaIII, sMesano, sCodCli, sIdentUcII As String
        Dim sMotivoOco As String
        Dim sDataLei As String
        Dim sDataCre As String
        Dim sDataOco As String
        Dim sDataOcoII As String
        Dim lngDecurso As Long
        Dim bNF_DecursoPrazo As Boolean
        Dim strSql, strOco As String

        bExito = False
        sTarifa = ""
        EncheGradeBoletoCaixa = bExito

        zeraFrames()

        ' The progress bar is started with the line total here, stepped with mode 1 once per line,
        ' and closed with mode 2 after the loop.
        BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, alngTotLin, " (Leitura do Arquivo)")

        ' File number 1 is fixed; both the normal path and Trata_Erro close it.
        FileOpen(1, txtArq.Text, OpenMode.Input)

        lngLinha = 0
        While lngLinha <= alngTotLin - 1
            If (lngLinha = 348) Then
                StrVar = ""
            End If
            BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " (Leitura do Arquivo)")

            strLinha = LineInput(1)

            ' The first character is the record type; lines of other types are skipped but still
            ' count toward alngTotLin.
            sTipoReg = Mid(strLinha, 1, 1)
            Select Case sTipoReg
                Case "0"
                    sCNPJ = Mid(strLinha, 95, 6)
                    sCNPJ = "20" & Mid(sCNPJ, 5, 2) & "-" & Mid(sCNPJ, 3, 2) & "-" & Mid(sCNPJ, 1, 2)

                    ' sCodCli is kept for every following detail and shown in column 7, so the
                    ' header must come first; otherwise it is Nothing and the padding call raises
                    ' an error.
                    sCodCli = Trim(Mid(strLinha, 27, 4))

                Case "1"
                    strOco = (Mid(strLinha, 67, 7)) ' Para o campo 33 Nosso Número
                    sConta = Mid(strLinha, 32, 25)
                    sConta = Microsoft.VisualBasic.Left(sConta, 10)
                    ' The invoice number is 7 digits at position 117; NossoNumero reads 10 digits
                    ' from the same start and serves only as the fallback.
                    ldblNumNf = Val(Mid(strLinha, 117, 7))
                    Dim NossoNumero As Double = CType(Val(Mid(strLinha, 117, 10)), Double)
                    ' Amounts carry two implied decimals: 0000000012345 becomes 123.45.
                    sValor = CDbl(Mid(strLinha, 254, 13)) / 100

                    sVencimento = Trim(Mid(strLinha, 147, 6))
                    ' Dates arrive as ddmmyy. For example, 150324 becomes 2024-03-15 here and
                    ' 15/03/2024 in sPagamento; both come from the same field.
                    sVencimento = "20" & Mid(sVencimento, 5, 2) & "-" & Mid(sVencimento, 3, 2) & "-" & Mid(sVencimento, 1, 2)
                    sPagamento = Trim(Mid(strLinha, 147, 6))
                    sPagamento = Mid(sPagamento, 1, 2) & "/" & Mid(sPagamento, 3, 2) & "/20" & Mid(sPagamento, 5, 2)

                    ' An unparseable date shows as 01/01/1900 in column 3 instead of raising an
                    ' error.
                    ldteVecto = IIf(IsDate(sPagamento), sPagamento, "01/01/1900")

                    strRubrica = Trim(Mid(strLinha, 189, 3))
                    If Trim(strRubrica) = "" Then
                        ' A blank code becomes 0, and CDbl strips leading zeros, so 017 is shown
                        ' as 17.
                        strRubrica = 0
                    End If
                    scodRejeicao = CDbl(strRubrica)
                    If Trim(scodRejeicao) = "" Then
                        scodRejeicao = 0
                    End If

                    sOcorrencia = Trim(Mid(strLinha, 109, 2))

                    sIdentUC = "1113791"

                    ' A blank fee counts as 0, and 0000000000250 gives 2.50.
                    sTarifa = Val(IIf(Len(Trim(Mid(strLinha, 215, 13))) = 0, 0, Mid(strLinha, 215, 13))) / 100

                    sDescricao = UCase(Trim(Mid(strLinha, 32, 25)))

                    sIdentUcII = Trim(Mid(strLinha, 32, 25))
                    sLivro = lngLinha

                    sDataLei = Trim(Mid(strLinha, 294, 6))
                    sDataLei = Mid(sDataLei, 1, 2) & "/" & Mid(sDataLei, 3, 2) & "/20" & Mid(sDataLei, 5, 2)
                    sDataCre = CDate(IIf(IsDate(sDataLei), sDataLei, "01/01/1900"))

                    sContaIII = Trim(Mid(strLinha, 147, 6))

                    sReferencia = Trim(Mid(strLinha, 147, 6))
                    sReferencia = Mid(sReferencia, 1, 2) & "/" & Mid(sReferencia, 3, 2) & "/20" & Mid(sReferencia, 5, 2)
                    sContaIII = "20" & Mid(sContaIII, 5, 2) & "-" & Mid(sContaIII, 3, 2) & "-" & Mid(sContaIII, 1, 2)

                    sDataOco = Trim(Mid(strLinha, 111, 6))
                    sDataOco = Mid(sDataOco, 1, 2) & "/" & Mid(sDataOco, 3, 2) & "/20" & Mid(sDataOco, 5, 2)
                    sDataOcoII = CDate(IIf(IsDate(sDataOco), sDataOco, "01/01/1900"))

                    sMotivoOco = Trim(Mid(strLinha, 166, 3))

                    ' A blank field here cannot be converted and goes to Trata_Erro. A zero paid
                    ' amount falls back to the nominal value.
                    sValorPago = Mid(strLinha, 153, 13) / 100
                    If sValorPago = 0 Then
                        sValorPago = sValor
                    End If

                    ' RetornaNumnfReal is tried with the 7-digit number, then with NossoNumero if
                    ' it returns 0. The result feeds the query and column 1.
                    ldblNumNf = RetornaNumnfReal(ldblNumNf, sValorPago, sPagamento)

                    If ldblNumNf = 0 Then
                        ldblNumNf = RetornaNumnfReal(NossoNumero, sValorPago, sPagamento)
                    End If

                    bNF_DecursoPrazo = False
                    strSql = "Select Distinct f.zona, f.livro, f.conta, f.mesano, c.nome as strNome "
                    strSql = strSql & "FROM uc_faturamento ub INNER JOIN nf f On(f.unid_id = ub.id) "
                    strSql = strSql & "INNER JOIN consum c On(c.consreg = f.cons_id) "
                    strSql = strSql & "Where 1=1 "
                    strSql = strSql & "And f.numnf = '" & ldblNumNf & "' "
                    ' The due date must equal the payment-date field, formatted yyyy-MM-dd with
                    ' its quotes doubled.
                    strSql = strSql & "And f.datavenc = '" & Replace(VB6.Format(sPagamento, "yyyy-MM-dd"), "'", "''") & "' "

                    entidadeAtualizaBancoDados.QUERY_NAME = strSql
                    lrsDb = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)

                    If lrsDb.Rows.Count > 0 Then
                        ' If several rows match, the last one's values are kept.
                        For Each oRow As DataRow In lrsDb.Rows
                            strNome = IIf(IsDBNull(oRow("strNome")), "", oRow("strNome"))
                            sZona = IIf(IsDBNull(oRow("zona")), "", oRow("zona"))
                            sLivro = IIf(IsDBNull(oRow("livro")), "", oRow("livro"))
                            sContaIII = IIf(IsDBNull(oRow("conta")), "", oRow("conta"))
                            sMesano = IIf(IsDBNull(oRow("mesano")), "", oRow("mesano"))
                        Next
                    Else
                        ' With no match, the number is taken again from the 7 characters at
                        ' position 67 and looked up by number alone. This value also replaces the
                        ' one shown in column 1.
                        ldblNumNf = RetornaNumNf_NossoNumero(strOco)

                        strSql = "Select Distinct f.zona, f.livro, f.conta, f.mesano "
                        strSql = strSql & "FROM nf f "
                        strSql = strSql & "Where 1=1 "
                        strSql = strSql & "And f.numnf = '" & ldblNumNf & "' "

                        entidadeAtualizaBancoDados.QUERY_NAME = strSql
                        lrsDb = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)
                        If lrsDb.Rows.Count > 0 Then
                            For Each oRow As DataRow In lrsDb.Rows
                                sZona = IIf(IsDBNull(oRow("zona")), "", oRow("zona"))
                                sLivro = IIf(IsDBNull(oRow("livro")), "", oRow("livro"))
                                sContaIII = IIf(IsDBNull(oRow("conta")), "", oRow("conta"))
                                sMesano = IIf(IsDBNull(oRow("mesano")), "", oRow("mesano"))
                            Next
                        Else
                            ' Clearing stops the previous detail's values from leaking into this
                            ' row; column 0 then shows just "..".
                            strNome = ""
                            sZona = ""
                            sLivro = ""
                            sContaIII = ""
                            sMesano = ""
                        End If
                    End If

                    If (sDecursoPrazo = "S") Then
                        ' Days from the due date to the occurrence date. For example, due
                        ' 2024-03-15 and occurrence 2024-04-20 give 36, which exceeds a limit of
                        ' 30 and marks the row lapsed.
                        lngDecurso = DateDiff(DateInterval.Day, CDate(sVencimento), CDate(sDataOcoII))

                        If lngDecurso > sDecursoPrazoDias Then
                            bNF_DecursoPrazo = True
                        End If
                    End If

                    With mfgDados
                        ' Column 1 pads the number to nine digits, so 12345 gives 000012345.
                        ' Column 13 keeps the zero-based file line.
                        .Rows = .Rows + 1
                        .TextMatrix(.Rows - 1, 0) = sZona & "." & sLivro & "." & sContaIII
                        .TextMatrix(.Rows - 1, 1) = VB6.Format(CStr(ldblNumNf), "000000000") & " - " & sMesano
                        .TextMatrix(.Rows - 1, 2) = sDataOco
                        .TextMatrix(.Rows - 1, 3) = ldteVecto
                        .TextMatrix(.Rows - 1, 4) = Format(CDec(sValorPago), "#,##0.00")
                        .TextMatrix(.Rows - 1, 5) = Format(CDec(sTarifa), "#,##0.00")
                        .TextMatrix(.Rows - 1, 6) = sMotivoOco
                        .TextMatrix(.Rows - 1, 7) = sCodCli.ToString.Trim.PadLeft(5, "0")

                        ' A lapsed row shows DP in place of the occurrence code and its
                        ' description.
                        .TextMatrix(.Rows - 1, 8) = IIf(bNF_DecursoPrazo, "DP - Decurso de Prazo", sOcorrencia & " - " & DbCodToDescri(sOcorrencia, "C"))
                        .TextMatrix(.Rows - 1, 9) = scodRejeicao & " - " & ArCodToDescri(scodRejeicao, "C")
                        .TextMatrix(.Rows - 1, 10) = ""
                        .TextMatrix(.Rows - 1, 11) = ""
                        .TextMatrix(.Rows - 1, 12) = ""
                        .TextMatrix(.Rows - 1, 13) = lngLinha
                        .TextMatrix(.Rows - 1, 14) = ""
                        .TextMatrix(.Rows - 1, 15) = ""
                    End With

                    ' Each total is re-parsed from its own Standard-formatted text, so these boxes
                    ' must hold numbers before the first detail line.
                    txtEfReg.Text = CInt(txtEfReg.Text) + 1
                    txtEfVlr.Text = VB6.Format(CDbl(txtEfVlr.Text) + CDbl(sValorPago), "Standard")
                    txtEfTax.Text = VB6.Format(CDbl(txtEfTax.Text) + CDbl(sTarifa), "Standard")

            End Select

            lngLinha = lngLinha + 1
        End While

        FileClose(1)

        EncheGradeBoletoCaixa = bExito

        BarraProgresso(ProgressBar, lblPerc, lblInfo, 2, 0, "")

        Exit Function

Trata_Erro:

        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EncheGradeBoletoCaixa", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        ' The normal close was skipped by the jump here, so the file is closed again.
        FileClose(1)

    End Function


End Class
