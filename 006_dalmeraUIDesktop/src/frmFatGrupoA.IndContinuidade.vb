' Builds invoice data for a Group A billing form from two database tables, both queried through
' the repository's Consultar method with hand-built SQL text. PegaIndContinuidade looks up the
' monthly indicator row for one account and appends each indicator value to a caller-supplied item
' string in a "code?value$;" format. CobraDevolveValorDiferencaTributacao reads ICMS, PIS and
' COFINS differences for the current consumer, unit and billing month, adds them to the running
' invoice total and adds one grid line per tax. Both methods return through ByRef arguments, so
' callers must pass in the string or total they want extended.
Imports System.Math
Imports System
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Security.Cryptography.X509Certificates
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Net.Mail
Imports System.Net.Security
Imports System.Object
Imports System.DBNull

Imports MailKit.Net.Smtp
Imports MailKit
Imports MimeKit

Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

    ' Auxiliar - Valor de ICMS - Proporcionalidade de fornecimento

    Private Sub PegaIndContinuidade(ByVal astrZona As String, _
                                    ByVal astrLivro As String, _
                                    ByVal astrConta As String, _
                                    ByVal astrGrupo As String, _
                                    ByVal astrMesAno As String, _
                                    ByRef astrItens As String)
        Dim adblMDEC As Double
        Dim adblMFEC As Double
        Dim adblMDIC As Double
        Dim adblMFIC As Double
        Dim adblMDMIC As Double
        Dim adblRDEC As Double
        Dim adblRFEC As Double
        Dim adblRDIC As Double
        Dim adblRFIC As Double
        Dim adblRDMIC As Double

        Dim strMESANOREF As String

        Dim adblVDIC As Double
        Dim adblVFIC As Double
        Dim adblVDMIC As Double
        Dim adblVCM As Double

        Dim astrSQL As String
        Dim dt As DataTable

        Dim entAtualizaBancoDados As New entidadeAtualizaBancoDados
        Dim repAtualizaBancoDados As New repositorioAtualizaBancoDados

        ' Any exception stops processing silently, so astrItens keeps whatever entries were
        ' appended before the failure.
        Try
            astrSQL = ""
            astrSQL = astrSQL & "SELECT `indicadores`.`mesanoref`, "
            astrSQL = astrSQL & "       `indicadores`.`mdec`, "
            astrSQL = astrSQL & "       `indicadores`.`mfec`, "
            astrSQL = astrSQL & "       `indicadores`.`mdic`, "
            astrSQL = astrSQL & "       `indicadores`.`mfic`, "
            astrSQL = astrSQL & "       `indicadores`.`mdmic`, "
            astrSQL = astrSQL & "       `indicadores`.`rdec`, "
            astrSQL = astrSQL & "       `indicadores`.`rfec`, "
            astrSQL = astrSQL & "       `indicadores`.`rdic`, "
            astrSQL = astrSQL & "       `indicadores`.`rfic`, "
            astrSQL = astrSQL & "       `indicadores`.`rdmic`, "
            astrSQL = astrSQL & "       `indicadores`.`tipo`, "
            astrSQL = astrSQL & "       `indicadores`.`vdic`, "
            astrSQL = astrSQL & "       `indicadores`.`vfic`, "
            astrSQL = astrSQL & "       `indicadores`.`vdmic`, "
            astrSQL = astrSQL & "       `indicadores`.`vcm`"
            astrSQL = astrSQL & "  FROM `indicadores` "
            ' Each filter value is wrapped in double quotes after doubling backslashes and double
            ' quotes, so an input such as a"b becomes the literal "a""b" inside the query text.
            astrSQL = astrSQL & " WHERE `indicadores`.`zona`   = " & Chr(34) & Replace(Replace(astrZona, "\", "\\"), Chr(34), Chr(34) & Chr(34)) & Chr(34) & " "
            astrSQL = astrSQL & "   AND `indicadores`.`livro`  = " & Chr(34) & Replace(Replace(astrLivro, "\", "\\"), Chr(34), Chr(34) & Chr(34)) & Chr(34) & " "
            astrSQL = astrSQL & "   AND `indicadores`.`conta`  = " & Chr(34) & Replace(Replace(astrConta, "\", "\\"), Chr(34), Chr(34) & Chr(34)) & Chr(34) & " "
            astrSQL = astrSQL & "   AND `indicadores`.`grupo`  = " & Chr(34) & Replace(Replace(astrGrupo, "\", "\\"), Chr(34), Chr(34) & Chr(34)) & Chr(34) & " "
            astrSQL = astrSQL & "   AND `indicadores`.`mesano` = " & Chr(34) & Replace(Replace(astrMesAno, "\", "\\"), Chr(34), Chr(34) & Chr(34)) & Chr(34) & " "
            ' Only rows whose tipo is M are read; rows of other types for the same account and
            ' month are ignored.
            astrSQL = astrSQL & "   AND `indicadores`.`tipo` = " & Chr(34) & "M" & Chr(34) & " "

            entAtualizaBancoDados.QUERY_NAME = astrSQL
            dt = repAtualizaBancoDados.Consultar(entAtualizaBancoDados)

            ' With no matching row, astrItens is returned exactly as it was passed in.
            If dt.Rows.Count <> 0 Then

                For Each dr As DataRow In dt.Rows

                    ' A null column becomes 0, so a missing indicator still produces an entry with
                    ' value 0 rather than being omitted.
                    adblMDEC = IIf(IsDBNull(dr("mdec")) = True, 0, dr("mdec"))
                    adblMFEC = IIf(IsDBNull(dr("mfec")) = True, 0, dr("mfec"))
                    adblMDIC = IIf(IsDBNull(dr("mdic")) = True, 0, dr("mdic"))
                    adblMFIC = IIf(IsDBNull(dr("mfic")) = True, 0, dr("mfic"))
                    adblMDMIC = IIf(IsDBNull(dr("mdmic")) = True, 0, dr("mdmic"))
                    adblRDEC = IIf(IsDBNull(dr("rdec")) = True, 0, dr("rdec"))
                    adblRFEC = IIf(IsDBNull(dr("rfec")) = True, 0, dr("rfec"))
                    adblRDIC = IIf(IsDBNull(dr("rdic")) = True, 0, dr("rdic"))
                    adblRFIC = IIf(IsDBNull(dr("rfic")) = True, 0, dr("rfic"))
                    adblRDMIC = IIf(IsDBNull(dr("rdmic")) = True, 0, dr("rdmic"))
                    ' When the row has no reference month, the requested month-year is used
                    ' instead, so the closing entry always carries a month value.
                    strMESANOREF = Trim(IIf(IsDBNull(dr("mesanoref")) = True, astrMesAno, dr("mesanoref")))
                    adblVDIC = IIf(IsDBNull(dr("vdic")) = True, 0, dr("vdic"))
                    adblVFIC = IIf(IsDBNull(dr("vfic")) = True, 0, dr("vfic"))
                    adblVDMIC = IIf(IsDBNull(dr("vdmic")) = True, 0, dr("vdmic"))
                    adblVCM = IIf(IsDBNull(dr("vcm")) = True, 0, dr("vcm"))

                    ' Each entry is an item code, "?", the value with any decimal comma turned
                    ' into a point, then "$;"; for example 1,5 under a comma-decimal culture
                    ' becomes "0302080101?1.5$;". Trim only touches the ends of the accumulated
                    ' string.
                    astrItens = Trim(astrItens & "0302080101?" & Replace(CStr(adblMDEC), ",", ".") & "$;")
                    astrItens = Trim(astrItens & "0302080102?" & Replace(CStr(adblMFEC), ",", ".") & "$;")
                    astrItens = Trim(astrItens & "0302080103?" & Replace(CStr(adblMDIC), ",", ".") & "$;")
                    astrItens = Trim(astrItens & "0302080104?" & Replace(CStr(adblMFIC), ",", ".") & "$;")
                    astrItens = Trim(astrItens & "0302080105?" & Replace(CStr(adblMDMIC), ",", ".") & "$;")
                    astrItens = Trim(astrItens & "0302080001?" & Replace(CStr(adblRDEC), ",", ".") & "$;")
                    astrItens = Trim(astrItens & "0302080002?" & Replace(CStr(adblRFEC), ",", ".") & "$;")
                    astrItens = Trim(astrItens & "0302080003?" & Replace(CStr(adblRDIC), ",", ".") & "$;")
                    astrItens = Trim(astrItens & "0302080004?" & Replace(CStr(adblRFIC), ",", ".") & "$;")
                    astrItens = Trim(astrItens & "0302080005?" & Replace(CStr(adblRDMIC), ",", ".") & "$;")
                    astrItens = Trim(astrItens & "0302080097?" & Replace(CStr(adblVCM), ",", ".") & "$;")
                    ' The closing entry has value 0 and places the reference month after the "$"
                    ' separator instead of leaving it empty.
                    astrItens = Trim(astrItens & "0302080099?0$" & strMESANOREF & ";")

                    ' Lets the form process pending window messages between rows so the interface
                    ' stays responsive.
                    Application.DoEvents()
                Next
            End If
        Catch excecao As Exception
        End Try

    End Sub

    ''' <summary>
    ''' row_grid is handed on to AdicionaGridItem for every line added, and adblValorTotalFatura is
    ''' increased in place, so the caller's total already includes these differences on return.
    ''' </summary>
    Private Sub CobraDevolveValorDiferencaTributacao(ByRef row_grid As Short, _
                                                     ByRef adblValorTotalFatura As Double)

        Dim adblNumNF As Double

        Dim adblValorICMS As Double
        Dim adblValorPIS As Double
        Dim adblValorCOFINS As Double

        Dim strComplemento As String

        Dim strMesAno As String

        Dim strMensagemFaturar As String
        Dim strItemFaturamento As String

        Dim strSQL As String
        Dim dt As DataTable

        Dim entAtualizaBancoDados As New entidadeAtualizaBancoDados
        Dim repAtualizaBancoDados As New repositorioAtualizaBancoDados

        Try
            strSQL = "SELECT * "
            strSQL = strSQL & "  FROM `cob_dev_grupo_a_tributacao` "
            ' The billing month key is the last four characters of txtMesAno followed by its first
            ' two, converted with Val; text of month, separator and four-digit year therefore
            ' becomes a year-then-month number.
            strSQL = strSQL & " WHERE `anomes_fat` = " & CStr(Val(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2))) & " "
            ' The consumer and unit come from form-level fields, which must be set before this
            ' method runs.
            strSQL = strSQL & "   AND `cons_id` = " & idblConsId
            strSQL = strSQL & "   AND `unid_id` = " & idblUnidId

            entAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repAtualizaBancoDados.Consultar(entAtualizaBancoDados)

            If dt.Rows.Count <> 0 Then
                For Each dr As DataRow In dt.Rows

                    adblNumNF = IIf(IsDBNull(dr("numnf")) = True, 0, dr("numnf"))
                    strMesAno = IIf(IsDBNull(dr("mesano")) = True, "", dr("mesano"))

                    adblValorICMS = IIf(IsDBNull(dr("icms")) = True, 0, dr("icms"))
                    ' Values are added with their sign, so a negative difference (a refund) lowers
                    ' the invoice total.
                    adblValorTotalFatura = adblValorTotalFatura + adblValorICMS

                    adblValorPIS = IIf(IsDBNull(dr("pis")) = True, 0, dr("pis"))
                    adblValorTotalFatura = adblValorTotalFatura + adblValorPIS

                    adblValorCOFINS = IIf(IsDBNull(dr("cofins")) = True, 0, dr("cofins"))
                    adblValorTotalFatura = adblValorTotalFatura + adblValorCOFINS

                    ' The source month from the row is shown in parentheses on every grid line
                    ' created for that row.
                    strComplemento = " (" & strMesAno & " )"
                    ' The sign picks between charge and refund wording and item code, with zero
                    ' counted as a charge; for example an ICMS value of -12.5 yields
                    ' "DEV.DIF.ICMS" with code 0302061009 and the signed amount -12.5.
                    strMensagemFaturar = IIf(adblValorICMS >= 0, "COB.DIF.ICMS", "DEV.DIF.ICMS")
                    strItemFaturamento = IIf(adblValorICMS >= 0, "0302062009", "0302061009")
                    ' One grid line is added per tax for each row, even when its value is 0.
                    AdicionaGridItem(row_grid, strItemFaturamento, strMensagemFaturar, 0, adblValorICMS, strComplemento, "S")

                    strMensagemFaturar = IIf(adblValorPIS >= 0, "COB.DIF.PIS", "DEV.DIF.PIS")
                    strItemFaturamento = IIf(adblValorPIS >= 0, "0302062029", "0302061029")
                    ' PIS follows the same sign rule as ICMS, using its own pair of item codes.
                    AdicionaGridItem(row_grid, strItemFaturamento, strMensagemFaturar, 0, adblValorPIS, strComplemento, "S")

                    strMensagemFaturar = IIf(adblValorCOFINS >= 0, "COB.DIF.COFINS", "DEV.DIF.COFINS")
                    strItemFaturamento = IIf(adblValorCOFINS >= 0, "0302062030", "0302061030")
                    ' COFINS follows the same rule, so each database row always adds three grid
                    ' lines in the order ICMS, PIS, COFINS.
                    AdicionaGridItem(row_grid, strItemFaturamento, strMensagemFaturar, 0, adblValorCOFINS, strComplemento, "S")

                Next
            End If
        Catch excecao As Exception

        End Try

    End Sub

End Class
