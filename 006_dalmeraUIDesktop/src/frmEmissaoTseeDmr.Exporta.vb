' Writes the form's grids to the file named in txtArquivo when cmdExporta is clicked, either as
' semicolon-separated text or as an XML document rooted at tsee. The CSV choice dumps mfgDados row
' by row with one computed difference field, then a ';' line, then mfgResidencial. The XML choice
' writes a distribuidora header from globals and idteBase. It then writes either one
' unidadeconsumidora per mfgDados row (annual) or fixed cells of mfgTotal as Quadro_I totals
' (monthly). The file is opened once, written line by line with PrintLine, and closed on both the
' normal and the error path, with LigDes called with False before the work and True after it.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmEmissaoTseeDmr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Output depends only on the radio buttons: opbCsv first, else opbXml, and within XML opbAnual
    ''' first, else opbMensal. When neither CSV nor XML is checked, the file is still created empty
    ''' and the success message still shows.
    ''' </summary>
    Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click
        ' File number from FreeFile. It stays 0 until one is taken, which is how the Catch block
        ' tells whether there is a file to close.
        Dim fgs As Int16
        Try
            Dim strCsv As String
            Dim linE, colE As Integer
            ' One indentation level of the XML output. Nesting depth is built by repeating it, so
            ' every element's indent is a multiple of three spaces.
            Dim wCab As String = "   "
            LigDes(False)
            ' A blank or whitespace-only path skips all output and the success message, but still
            ' reaches LigDes(True) below.
            If Trim(txtArquivo.Text) <> "" Then
                fgs = FreeFile()
                ' Output mode creates the file or truncates an existing one, so an exception later
                ' on leaves a partly written file behind.
                FileOpen(fgs, txtArquivo.Text, OpenMode.Output)
                If opbCsv.Checked = True Then
                    With mfgDados
                        ' Rows must exceed 1, so a grid holding a single bill writes neither the
                        ' header line nor that bill here.
                        If .Rows > 1 Then
                            ' BarraProgresso is first called with 0 and the row count, then once
                            ' per written row with 1 and 0.
                            BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows, " Gerando Arquivo CSV ")
                            ' valor_dmr is the twelfth name, matching the computed field the loop
                            ' inserts right after column 10.
                            PrintLine(fgs, "cod_uc;cod_ibge_mun;CEP;logradouro;bairro;subclasse;tipo_fat;ref_fatura;consumo_fat;valor_fat_res;valor_fat_bxr;valor_dmr;nome;nis/bpc;data_concessao;nis;bpc;cpf;ref_anterior;codfam;matricula;")

                            ' The grid has no header row (Rows is set to 0 before it is
                            ' filled), so the loop starts at row 0, the first bill.
                            For linE = 0 To .Rows - 1
                                strCsv = ""
                                For colE = 0 To .Cols - 1
                                    ' Columns 8 and 9 keep their values only when column 6 is "0".
                                    ' For any other value the fields are left empty, so the field
                                    ' count of the row stays the same.
                                    If colE = 8 Or colE = 9 Then
                                        If .TextMatrix(linE, 6) = "0" Then
                                            strCsv = strCsv & .TextMatrix(linE, colE) & ";"
                                        Else
                                            strCsv = strCsv & ";"
                                        End If
                                    Else
                                        strCsv = strCsv & .TextMatrix(linE, colE) & ";"
                                    End If
                                    ' After column 10 is written, a computed field holding column
                                    ' 9 minus column 10 is inserted; 150 and 100 give 50. It is
                                    ' written even when column 6 is not "0" and column 9 itself
                                    ' was blanked. The cells are strings converted implicitly, so
                                    ' an empty or non-numeric cell in either column raises an
                                    ' exception and ends the export through the Catch block.
                                    If colE = 10 Then
                                        strCsv = strCsv & (.TextMatrix(linE, 9) - .TextMatrix(linE, colE)) & ";"
                                    End If
                                Next colE
                                If Len(strCsv) > 0 Then
                                    PrintLine(fgs, strCsv)
                                End If
                                BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Gerando Arquivo CSV ")
                            Next
                        End If
                    End With

                    ' A line holding only ';' separates the two sections. It is written even when
                    ' one or both grids are empty.
                    PrintLine(fgs, ";")

                    With mfgResidencial
                        ' Same Rows > 1 rule as above. The header names four fields and every cell
                        ' is written unchanged, each followed by ';', so rows end with a trailing
                        ' separator.
                        If .Rows > 1 Then
                            BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows, " Gerando Arquivo CSV ")
                            PrintLine(fgs, "cod_uc;ref_fatura;consumo_fat;valor_fat_res")
                            For linE = 0 To .Rows - 1
                                strCsv = ""
                                For colE = 0 To .Cols - 1
                                    strCsv = strCsv & .TextMatrix(linE, colE) & ";"
                                Next colE
                                If Len(strCsv) > 0 Then
                                    PrintLine(fgs, strCsv)
                                End If
                                BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Gerando Arquivo CSV ")
                            Next
                        End If
                    End With

                ElseIf opbXml.Checked = True Then
                    ' Element order is fixed: declaration, comment, tsee, distribuidora, then the
                    ' annual or monthly body, then the closing tsee tag.
                    PrintLine(fgs, "<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "utf-8" & Chr(34) & "?>")
                    PrintLine(fgs, "<!--infos basicas e gerar XSD-->")
                    PrintLine(fgs, "<tsee>")

                    PrintLine(fgs, wCab & "<distribuidora>")
                    ' nomearq depends only on opbMensal, so any state other than monthly is
                    ' labelled anual, even when opbAnual is also unchecked and no body is written.
                    PrintLine(fgs, wCab & wCab & "<nomearq>" & IIf(opbMensal.Checked = True, "mensal", "anual") & "</nomearq>")
                    PrintLine(fgs, wCab & wCab & "<idagente>" & gstrEmpresa_CodRes89 & "</idagente>")
                    PrintLine(fgs, wCab & wCab & "<sigla>" & gstrEmpresa_Sigla & "</sigla>")
                    ' competencia is idteBase as two-digit month, slash, four-digit year. idteBase
                    ' also decides which beneficiary id element the annual body writes.
                    PrintLine(fgs, wCab & wCab & "<competencia>" & VB6.Format(idteBase, "MM/YYYY") & "</competencia>")
                    ' The part marker is a literal, so the export is always declared as a single
                    ' part.
                    PrintLine(fgs, wCab & wCab & "<parte>01de01</parte>")
                    PrintLine(fgs, wCab & "</distribuidora>")

                    ' Annual body: one unidadeconsumidora per mfgDados row, each with exactly one
                    ' fatura and one beneficiario.
                    If opbAnual.Checked = True Then
                        PrintLine(fgs, wCab & "<unidadesconsumidoras>")
                        With mfgDados
                            ' With 0 or 1 rows, the Else branch writes a single placeholder unit
                            ' with every element empty. A grid with exactly one row therefore
                            ' exports the placeholder instead of that row.
                            If .Rows > 1 Then
                                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows, " Gerando Arquivo XML ")
                                For linE = 0 To .Rows - 1
                                    Dim cfr, fatura, vdmr As Double
                                    ' Here non-numeric cells count as 0, unlike the CSV branch.
                                    ' With column 9 at 150 and column 10 at 100, vdmr is 50.
                                    cfr = IIf(IsNumeric(.TextMatrix(linE, 9)) = True, .TextMatrix(linE, 9), 0)
                                    fatura = IIf(IsNumeric(.TextMatrix(linE, 10)) = True, .TextMatrix(linE, 10), 0)
                                    vdmr = cfr - fatura
                                    PrintLine(fgs, wCab & wCab & "<unidadeconsumidora>")
                                    PrintLine(fgs, wCab & wCab & wCab & "<cod_uc>" & .TextMatrix(linE, 0) & "</cod_uc>")
                                    PrintLine(fgs, wCab & wCab & wCab & "<cod_ibge_mun>" & .TextMatrix(linE, 1) & "</cod_ibge_mun>")
                                    PrintLine(fgs, wCab & wCab & wCab & "<CEP>" & .TextMatrix(linE, 2) & "</CEP>")
                                    ' Only logradouro goes through RemoverCaracter. Logradouro, bairro
                                    ' and nome have XML special characters escaped; the other text
                                    ' cells are written as they are in the grid.
                                    PrintLine(fgs, wCab & wCab & wCab & "<logradouro>" & System.Security.SecurityElement.Escape(RemoverCaracter(.TextMatrix(linE, 3), False)) & "</logradouro>")
                                    PrintLine(fgs, wCab & wCab & wCab & "<bairro>" & System.Security.SecurityElement.Escape(.TextMatrix(linE, 4)) & "</bairro>")
                                    PrintLine(fgs, wCab & wCab & wCab & "<subclasse>" & .TextMatrix(linE, 5) & "</subclasse>")
                                    PrintLine(fgs, wCab & wCab & wCab & "<faturas>")
                                    PrintLine(fgs, wCab & wCab & wCab & wCab & "<fatura>")
                                    PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<tipo_fat>" & .TextMatrix(linE, 6) & "</tipo_fat>")
                                    PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<ref_fatura>" & .TextMatrix(linE, 7) & "</ref_fatura>")
                                    PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<ref_anterior>" & .TextMatrix(linE, 17) & "</ref_anterior>")
                                    ' Consumption and billed value are filled only when column 6
                                    ' is "0", mirroring the CSV rule. vdmr below is written for
                                    ' every row.
                                    If .TextMatrix(linE, 6) = "0" Then
                                        ' Amounts are formatted with grouping and then every '.'
                                        ' is stripped. Under a culture with '.' for grouping and
                                        ' ',' for decimals, 1234.5 becomes 1.234,50 and then
                                        ' 1234,50. That is the same shape as the literal 0,00
                                        ' written in the monthly branch.
                                        PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<consumo_fat>" & Replace(VB6.Format(.TextMatrix(linE, 8), "#,##0.00"), ".", "") & "</consumo_fat>")
                                        PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<valor_fat>" & Replace(VB6.Format(fatura, "#,##0.00"), ".", "") & "</valor_fat>")

                                    Else
                                        PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<consumo_fat></consumo_fat>")
                                        PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<valor_fat></valor_fat>")
                                    End If
                                    PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<vdmr>" & Replace(VB6.Format(vdmr, "#,##0.00"), ".", "") & "</vdmr>")
                                    PrintLine(fgs, wCab & wCab & wCab & wCab & "</fatura>")
                                    PrintLine(fgs, wCab & wCab & wCab & "</faturas>")
                                    PrintLine(fgs, wCab & wCab & wCab & "<beneficiarios>")
                                    PrintLine(fgs, wCab & wCab & wCab & wCab & "<beneficiario>")
                                    PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<nome>" & System.Security.SecurityElement.Escape(.TextMatrix(linE, 11)) & "</nome>")
                                    ' The id element depends on idteBase. Before 2016, and in
                                    ' months 1 to 11 of 2016, it is nis from column 12 when column
                                    ' 14 is "N". In month 12 of 2016 it is codfam from column 18,
                                    ' without checking column 14. After 2016 it is codfam from
                                    ' column 18 only when column 14 is "N".
                                    If Year(idteBase) <= 2016 Then
                                        If Year(idteBase) = 2016 And Month(idteBase) = 12 Then
                                            PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<codfam>" & .TextMatrix(linE, 18) & "</codfam>")
                                        Else
                                            PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<nis>" & IIf(.TextMatrix(linE, 14) = "N", .TextMatrix(linE, 12), "") & "</nis>")
                                        End If
                                    Else
                                        PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<codfam>" & IIf(.TextMatrix(linE, 14) = "N", .TextMatrix(linE, 18), "") & "</codfam>")
                                    End If
                                    ' Written for every year: column 12 when column 14 is "S",
                                    ' otherwise empty. Since column 14 cannot be both "N" and "S",
                                    ' column 12 never fills both nis and bpc.
                                    PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<bpc>" & IIf(.TextMatrix(linE, 14) = "S", .TextMatrix(linE, 12), "") & "</bpc>")
                                    PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<cpf>" & .TextMatrix(linE, 16) & "</cpf>")
                                    ' rani, tipo_mf and data_atual_mf have no source column and
                                    ' are always empty.
                                    PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<rani></rani>")
                                    ' Only "S" in column 15 gives 1; empty or any other text gives
                                    ' 0.
                                    PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<usa_aparelho>" & IIf(.TextMatrix(linE, 15) = "S", "1", "0") & "</usa_aparelho>")
                                    PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<data_concessao>" & VB6.Format(.TextMatrix(linE, 13), "DD/MM/YYYY") & "</data_concessao>")
                                    PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<tipo_mf></tipo_mf>")
                                    PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<data_atual_mf></data_atual_mf>")
                                    PrintLine(fgs, wCab & wCab & wCab & wCab & "</beneficiario>")
                                    PrintLine(fgs, wCab & wCab & wCab & "</beneficiarios>")
                                    PrintLine(fgs, wCab & wCab & "</unidadeconsumidora>")
                                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Gerando Arquivo XML ")
                                Next
                            Else
                                ' The placeholder keeps the same element sequence as a real row,
                                ' including the date-dependent choice between nis and codfam, so
                                ' the document has the same shape with no data.
                                PrintLine(fgs, wCab & wCab & "<unidadeconsumidora>")
                                PrintLine(fgs, wCab & wCab & wCab & "<cod_uc></cod_uc>")
                                PrintLine(fgs, wCab & wCab & wCab & "<cod_ibge_mun></cod_ibge_mun>")
                                PrintLine(fgs, wCab & wCab & wCab & "<CEP></CEP>")
                                PrintLine(fgs, wCab & wCab & wCab & "<logradouro></logradouro>")
                                PrintLine(fgs, wCab & wCab & wCab & "<bairro></bairro>")
                                PrintLine(fgs, wCab & wCab & wCab & "<subclasse></subclasse>")
                                PrintLine(fgs, wCab & wCab & wCab & "<faturas>")
                                PrintLine(fgs, wCab & wCab & wCab & wCab & "<fatura>")
                                PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<tipo_fat></tipo_fat>")
                                PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<ref_fatura></ref_fatura>")
                                PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<ref_anterior></ref_anterior>")
                                PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<consumo_fat></consumo_fat>")
                                PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<valor_fat></valor_fat>")
                                PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<vdmr></vdmr>")
                                PrintLine(fgs, wCab & wCab & wCab & wCab & "</fatura>")
                                PrintLine(fgs, wCab & wCab & wCab & "</faturas>")
                                PrintLine(fgs, wCab & wCab & wCab & "<beneficiarios>")
                                PrintLine(fgs, wCab & wCab & wCab & wCab & "<beneficiario>")
                                PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<nome></nome>")
                                If Year(idteBase) <= 2016 Then
                                    If Year(idteBase) = 2016 And Month(idteBase) = 12 Then
                                        PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<codfam></codfam>")
                                    Else
                                        PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<nis></nis>")
                                    End If
                                Else
                                    PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<codfam></codfam>")
                                End If
                                PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<bpc></bpc>")
                                PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<cpf></cpf>")
                                PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<rani></rani>")
                                PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<usa_aparelho></usa_aparelho>")
                                PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<data_concessao></data_concessao>")
                                PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<tipo_mf></tipo_mf>")
                                PrintLine(fgs, wCab & wCab & wCab & wCab & wCab & "<data_atual_mf></data_atual_mf>")
                                PrintLine(fgs, wCab & wCab & wCab & wCab & "</beneficiario>")
                                PrintLine(fgs, wCab & wCab & wCab & "</beneficiarios>")
                                PrintLine(fgs, wCab & wCab & "</unidadeconsumidora>")
                            End If
                        End With
                        PrintLine(fgs, wCab & "</unidadesconsumidoras>")
                    ElseIf opbMensal.Checked = True Then
                        'Quadro-I
                        PrintLine(fgs, wCab & "<Quadro_I>")
                        ' The monthly body reads fixed cells of mfgTotal. Rows 2 to 16 form three
                        ' blocks of five, using columns 0, 1 to 5 and 11; row 0 supplies the
                        ' column labels; columns 6 to 10 feed the dmr totals. The grid must
                        ' therefore have at least 17 rows and 12 columns.
                        With mfgTotal
                            If .Rows > 1 Then
                                Dim dmr As String
                                Dim dmr_ls As Double
                                ' The bar is started with Rows - 2 and advanced once per pass of
                                ' the fixed loop, which makes 15 passes.
                                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows - 2, " Gerando Arquivo XML ")
                                Dim Tipo As String = Nothing
                                Dim strFormato As String = Nothing
                                ' Tipo and strFormato are set only on the first row of each block
                                ' (2, 7, 12) and carry over to the next four rows, so the loop
                                ' must run upward from 2.
                                For linE = 2 To 16
                                    Select Case linE
                                        Case 2
                                            PrintLine(fgs, wCab & wCab & "<unidades_consumidoras>")
                                            Tipo = "uc"
                                            strFormato = "#0"
                                        Case 7
                                            PrintLine(fgs, wCab & wCab & "<energia_faturada>")
                                            Tipo = "mwh"
                                            strFormato = "#,###0.000"
                                        Case 12
                                            PrintLine(fgs, wCab & wCab & "<faturamento_real>")
                                            Tipo = "fat"
                                            strFormato = "#,##0.00"
                                    End Select
                                    ' Each row becomes an element named by its column 0 text. It
                                    ' holds five children, each named by Tipo, '_', the row's
                                    ' column 11 text, '_' and the row 0 label of columns 1 to 5.
                                    ' Tipo mwh with column 11 text r and label c gives mwh_r_c.
                                    PrintLine(fgs, wCab & wCab & wCab & "<" & .TextMatrix(linE, 0) & ">")
                                    For colE = 1 To 5
                                        ' Non-numeric cells count as 0.
                                        dmr_ls = IIf(IsNumeric(.TextMatrix(linE, colE)) = True, .TextMatrix(linE, colE), 0)
                                        ' Rows 7 to 11 are divided by 1000 and passed to
                                        ' Arredondar with 3, matching the three decimals of the
                                        ' mwh format. A cell of 2500000 enters Arredondar as 2500.
                                        If linE >= 7 And linE <= 11 Then dmr_ls = Arredondar(dmr_ls / 1000, 3)
                                        dmr = Replace(VB6.Format(dmr_ls, strFormato), ".", "")
                                        PrintLine(fgs, wCab & wCab & wCab & wCab & "<" & Tipo & "_" & .TextMatrix(linE, 11) & "_" & .TextMatrix(0, colE) & ">" & dmr & "</" & Tipo & "_" & .TextMatrix(linE, 11) & "_" & .TextMatrix(0, colE) & ">")
                                    Next colE
                                    PrintLine(fgs, wCab & wCab & wCab & "</" & .TextMatrix(linE, 0) & ">")
                                    ' Each block's closing tag follows its last row: 6, 11 or 16.
                                    Select Case linE
                                        Case 6 : PrintLine(fgs, wCab & wCab & "</unidades_consumidoras>")
                                        Case 11 : PrintLine(fgs, wCab & wCab & "</energia_faturada>")
                                        Case 16 : PrintLine(fgs, wCab & wCab & "</faturamento_real>")
                                    End Select
                                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Gerando Arquivo XML ")
                                Next linE

                                ' The dmr totals add cells from columns 6 to 10, passing each cell
                                ' through Arredondar with 2 before adding. The total is therefore
                                ' built from per-cell results, not from the raw sum.
                                PrintLine(fgs, wCab & wCab & "<dmr>")
                                dmr_ls = 0
                                For colE = 6 To 10
                                    ' vdmr_bxr comes from row 13 alone.
                                    dmr_ls = dmr_ls + Arredondar(IIf(IsNumeric(.TextMatrix(13, colE)) = True, .TextMatrix(13, colE), 0), 2)
                                Next colE
                                dmr = Replace(VB6.Format(dmr_ls, "#,##0.00"), ".", "")
                                PrintLine(fgs, wCab & wCab & wCab & "<vdmr_bxr>" & dmr & "</vdmr_bxr>")

                                ' Rows 14 and 15 each give two elements named with their column 11
                                ' text. The _ate_50 element sums only columns 6 and 7, and the
                                ' _total element sums columns 6 to 10. Cells 10, 20, 30, 40 and 50
                                ' give 30 and 150.
                                For linE = 14 To 15
                                    dmr_ls = 0
                                    For colE = 6 To 7
                                        dmr_ls = dmr_ls + Arredondar(IIf(IsNumeric(.TextMatrix(linE, colE)) = True, .TextMatrix(linE, colE), 0), 2)
                                    Next colE
                                    dmr = Replace(VB6.Format(dmr_ls, "#,##0.00"), ".", "")
                                    PrintLine(fgs, wCab & wCab & wCab & "<vdmr_" & .TextMatrix(linE, 11) & "_ate_50>" & dmr & "</vdmr_" & .TextMatrix(linE, 11) & "_ate_50>")
                                    dmr_ls = 0
                                    For colE = 6 To 10
                                        dmr_ls = dmr_ls + Arredondar(IIf(IsNumeric(.TextMatrix(linE, colE)) = True, .TextMatrix(linE, colE), 0), 2)
                                    Next colE
                                    dmr = Replace(VB6.Format(dmr_ls, "#,##0.00"), ".", "")
                                    PrintLine(fgs, wCab & wCab & wCab & "<vdmr_" & .TextMatrix(linE, 11) & "_total>" & dmr & "</vdmr_" & .TextMatrix(linE, 11) & "_total>")
                                Next linE

                                ' vdmr_bpc comes from row 16, columns 6 to 10.
                                dmr_ls = 0
                                For colE = 6 To 10
                                    dmr_ls = dmr_ls + Arredondar(IIf(IsNumeric(.TextMatrix(16, colE)) = True, .TextMatrix(16, colE), 0), 2)
                                Next colE
                                dmr = Replace(VB6.Format(dmr_ls, "#,##0.00"), ".", "")
                                PrintLine(fgs, wCab & wCab & wCab & "<vdmr_bpc>" & dmr & "</vdmr_bpc>")
                                ' The family totals are literals and are not read from the grid.
                                PrintLine(fgs, wCab & wCab & wCab & "<vdmr_fam_ate_50>0,00</vdmr_fam_ate_50>")
                                PrintLine(fgs, wCab & wCab & wCab & "<vdmr_fam_total>0,00</vdmr_fam_total>")
                                PrintLine(fgs, wCab & wCab & "</dmr>")
                            End If
                        End With
                        ' When mfgTotal has 0 or 1 rows, Quadro_I is written with no children.
                        PrintLine(fgs, wCab & "</Quadro_I>")
                        ' Quadros II and III are always written empty.
                        PrintLine(fgs, wCab & "<Quadro_II_Multifamiliar></Quadro_II_Multifamiliar>")
                        PrintLine(fgs, wCab & "<Quadro_III_Outras_Faturas></Quadro_III_Outras_Faturas>")
                    End If

                    ' The closing tag is written for every XML case, including when neither annual
                    ' nor monthly is checked.
                    PrintLine(fgs, "</tsee>")

                End If

                ' The file is closed before the message box, so it is complete on disk by the time
                ' success is reported.
                FileClose(fgs)
                MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

            End If
            LigDes(True)
        Catch ex As Exception
            ' fgs is nonzero only after FreeFile has run, so an exception before that point skips
            ' the close.
            If fgs <> 0 Then FileClose(fgs)
            LigDes(True)
            ' Inside this Catch, Err.Description holds the caught exception's message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExporta_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
