' Turns two parallel MSFlexGrid tables into saved tariff records, and controls which value text
' box the tariff tabs show. MontaTarifa walks the codes grid and the values grid cell by cell in
' step. For each cell it builds one or two tariff codes from the row prefix, derives the base and
' extra values for each code, and passes each code to GravaTarifa. GravaTarifa fills an
' entidadeTarifa, sends it to lUpdate or lInsert according to the mode it receives, and counts
' failed writes in vQtdErros. Both grids must share the same row and column layout, and cmbData
' must hold a parseable date, because every write reads it.
Imports System.IO.SearchOption
Imports AxMSFlexGridLib
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports System.Data.SqlClient


Partial Class frmCadastroNovaTarifas
    Inherits System.Windows.Forms.Form

    '#####################################################################################################

    '#####################################################################################################
    Private Sub MontaTarifa(ByRef mfgAuxCodigos As AxMSFlexGrid, ByRef mfgAuxDados As AxMSFlexGrid)

        ' Columns 2 to 6 of mfgAuxCodigos give up to two code suffixes per cell, and mfgAuxDados
        ' at the same row supplies the values, so the two grids must line up cell for cell.
        ' NP06_AM is the two-digit code segment whose second code gets doubled values.
        Const NP06_AM As Short = 21

        Dim lintLinha As Integer
        Dim lintColuna As Integer
        Dim lstrCodigoTarifa As String

        'Grupo A  -  Amarela
        'Grupo B  -  Verde
        'Grupo B  -  Vermelha

        Dim lvarCodigoTarifa(7, 2) As String
        ' Both arrays are indexed (slot, variant). Slots 1 to 5 match grid columns 2 to 6; variant
        ' 1 is the code before the semicolon and variant 2 the one after it. Value slots 6 to 10
        ' hold the extra values passed as GravaTarifa's last five arguments, and they are shared
        ' by whichever column is being processed.
        Dim lvarValorTarifa(10, 2) As Double

        Try

            With mfgAuxCodigos

                ' Rows 0 to 2 are never read, so a grid with three rows or fewer writes nothing.
                For lintLinha = 3 To .Rows - 1

                    ' Column 0 holds the prefix that every code built from this row starts with.
                    lstrCodigoTarifa = .TextMatrix(lintLinha, 0)

                    For lintColuna = 2 To 6
                        ' A cell such as "1234;5621" under prefix "ABCD" yields "ABCD1234" here.
                        ' Because of the semicolon, it also yields "ABCD5621" on the next line. A
                        ' blank cell yields no code, and a cell without a semicolon yields only
                        ' the first code.
                        lvarCodigoTarifa(lintColuna - 1, 1) = IIf(Len(Trim(.TextMatrix(lintLinha, lintColuna))) > 0, lstrCodigoTarifa & Mid(.TextMatrix(lintLinha, lintColuna), 1, 4), "")
                        lvarCodigoTarifa(lintColuna - 1, 2) = IIf(InStr(1, .TextMatrix(lintLinha, lintColuna), ";") > 0, lstrCodigoTarifa & Mid(.TextMatrix(lintLinha, lintColuna), 6, 4), "")

                        If Len(lvarCodigoTarifa(lintColuna - 1, 1)) > 0 Then

                            ' Non-numeric cells count as 0, and numeric text is converted to
                            ' Double on assignment. The extra values come from fixed offsets to
                            ' the right of the current column: +5, +8 and, except for the last
                            ' column, +11.
                            lvarValorTarifa(lintColuna - 1, 1) = IIf(IsNumeric(mfgAuxDados.TextMatrix(lintLinha, lintColuna)), mfgAuxDados.TextMatrix(lintLinha, lintColuna), 0)

                            lvarValorTarifa(8, 1) = IIf(IsNumeric(mfgAuxDados.TextMatrix(lintLinha, lintColuna + 5)), mfgAuxDados.TextMatrix(lintLinha, lintColuna + 5), 0)
                            lvarValorTarifa(9, 1) = IIf(IsNumeric(mfgAuxDados.TextMatrix(lintLinha, lintColuna + 8)), mfgAuxDados.TextMatrix(lintLinha, lintColuna + 8), 0)
                            If lintColuna < 6 Then
                                lvarValorTarifa(10, 1) = IIf(IsNumeric(mfgAuxDados.TextMatrix(lintLinha, lintColuna + 11)), mfgAuxDados.TextMatrix(lintLinha, lintColuna + 11), 0)
                            Else
                                lvarValorTarifa(10, 1) = 0
                            End If

                        Else
                            ' Without a first code, the column's base value and extra slots 8 and
                            ' 9 are reset to 0 before the second-code and segment checks below.
                            lvarValorTarifa(lintColuna - 1, 1) = 0
                            'Grupo A
                            lvarValorTarifa(8, 1) = 0
                            lvarValorTarifa(9, 1) = 0
                            lvarValorTarifa(10, 2) = 0
                        End If

                        If Len(lvarCodigoTarifa(lintColuna - 1, 2)) > 0 Then
                            ' Characters 7 and 8 of the second code decide its values. With a
                            ' four-character prefix, "ABCD5621" gives 21, which equals NP06_AM, so
                            ' a base of 3.5 becomes 7 for the second code; any other number copies
                            ' the first code's values. A non-numeric segment makes CInt throw, and
                            ' the outer Catch turns that into a message and ends the whole grid
                            ' walk.
                            If CInt(Mid(lvarCodigoTarifa(lintColuna - 1, 2), 7, 2)) = NP06_AM Then
                                lvarValorTarifa(lintColuna - 1, 2) = lvarValorTarifa(lintColuna - 1, 1) * 2
                                'Grupo A
                                lvarValorTarifa(8, 2) = lvarValorTarifa(8, 1) * 2
                                lvarValorTarifa(9, 2) = lvarValorTarifa(9, 1) * 2
                                lvarValorTarifa(10, 2) = lvarValorTarifa(10, 1) * 2
                            Else
                                lvarValorTarifa(lintColuna - 1, 2) = lvarValorTarifa(lintColuna - 1, 1)
                                'Grupo A
                                lvarValorTarifa(8, 2) = lvarValorTarifa(8, 1)
                                lvarValorTarifa(9, 2) = lvarValorTarifa(9, 1)
                                lvarValorTarifa(10, 2) = lvarValorTarifa(10, 1)
                            End If
                        Else
                            lvarValorTarifa(lintColuna - 1, 2) = 0
                            'Grupo A
                            lvarValorTarifa(8, 2) = 0
                            lvarValorTarifa(9, 2) = 0
                            lvarValorTarifa(10, 2) = 0
                        End If

                        ' The segment at characters 7 and 8 of the first code decides how slots 6
                        ' and 7 are filled. "13" reads columns 7 and 8 for the first code only and
                        ' zeroes them for the second; "11" builds combined values for both;
                        ' anything else clears both slots. Slots 8 to 10 keep what was set above,
                        ' except in the "11" case.
                        If Mid(lvarCodigoTarifa(lintColuna - 1, 1), 7, 2) = "13" Then
                            lvarValorTarifa(6, 1) = IIf(IsNumeric(mfgAuxDados.TextMatrix(lintLinha, 7)), mfgAuxDados.TextMatrix(lintLinha, 7), 0)
                            lvarValorTarifa(6, 2) = 0
                            lvarValorTarifa(7, 1) = IIf(IsNumeric(mfgAuxDados.TextMatrix(lintLinha, 8)), mfgAuxDados.TextMatrix(lintLinha, 8), 0)
                            lvarValorTarifa(7, 2) = 0
                        ElseIf Mid(lvarCodigoTarifa(lintColuna - 1, 1), 7, 2) = "11" Then
                            lvarValorTarifa(6, 1) = IIf(IsNumeric(mfgAuxDados.TextMatrix(lintLinha, 7)), mfgAuxDados.TextMatrix(lintLinha, 7), 0)
                            If lvarValorTarifa(6, 1) > 0 Then
                                ' Column 5 is added only when the column 7 value is positive: 10
                                ' and 2 give 12, while 0 stays 0 and column 5 is ignored. Slot 7
                                ' follows the same rule with column 8.
                                lvarValorTarifa(6, 1) = lvarValorTarifa(6, 1) + IIf(IsNumeric(mfgAuxDados.TextMatrix(lintLinha, 5)), mfgAuxDados.TextMatrix(lintLinha, 5), 0)
                            End If
                            lvarValorTarifa(6, 2) = lvarValorTarifa(6, 1)

                            lvarValorTarifa(7, 1) = IIf(IsNumeric(mfgAuxDados.TextMatrix(lintLinha, 8)), mfgAuxDados.TextMatrix(lintLinha, 8), 0)
                            If lvarValorTarifa(7, 1) > 0 Then
                                lvarValorTarifa(7, 1) = lvarValorTarifa(7, 1) + IIf(IsNumeric(mfgAuxDados.TextMatrix(lintLinha, 5)), mfgAuxDados.TextMatrix(lintLinha, 5), 0)
                            End If
                            lvarValorTarifa(7, 2) = lvarValorTarifa(7, 1)

                            ' In the "11" case, slots 8 to 10 are re-read from other offsets (+7
                            ' plus +8, +10 plus +11, and +13) and copied to variant 2. This
                            ' overrides both the earlier values and any NP06_AM doubling.
                            lvarValorTarifa(8, 1) = IIf(IsNumeric(mfgAuxDados.TextMatrix(lintLinha, lintColuna + 7)), mfgAuxDados.TextMatrix(lintLinha, lintColuna + 7), 0)
                            If lvarValorTarifa(8, 1) > 0 Then
                                lvarValorTarifa(8, 1) = lvarValorTarifa(8, 1) + IIf(IsNumeric(mfgAuxDados.TextMatrix(lintLinha, lintColuna + 8)), mfgAuxDados.TextMatrix(lintLinha, lintColuna + 8), 0)
                            End If
                            lvarValorTarifa(8, 2) = lvarValorTarifa(8, 1)

                            lvarValorTarifa(9, 1) = IIf(IsNumeric(mfgAuxDados.TextMatrix(lintLinha, lintColuna + 10)), mfgAuxDados.TextMatrix(lintLinha, lintColuna + 10), 0)
                            If lvarValorTarifa(9, 1) > 0 Then
                                lvarValorTarifa(9, 1) = lvarValorTarifa(9, 1) + IIf(IsNumeric(mfgAuxDados.TextMatrix(lintLinha, lintColuna + 11)), mfgAuxDados.TextMatrix(lintLinha, lintColuna + 11), 0)
                            End If
                            lvarValorTarifa(9, 2) = lvarValorTarifa(9, 1)

                            lvarValorTarifa(10, 1) = IIf(IsNumeric(mfgAuxDados.TextMatrix(lintLinha, lintColuna + 13)), mfgAuxDados.TextMatrix(lintLinha, lintColuna + 13), 0)
                            lvarValorTarifa(10, 2) = lvarValorTarifa(10, 1)
                        Else
                            lvarValorTarifa(6, 1) = 0
                            lvarValorTarifa(6, 2) = 0
                            lvarValorTarifa(7, 1) = 0
                            lvarValorTarifa(7, 2) = 0
                        End If

                        If Len(lvarCodigoTarifa(lintColuna - 1, 1)) > 0 Then
                            ' Prefixes starting with "01B3" are written once per arrangement, 1 to
                            ' 5. The "01B39" family is handled separately because its arrangement
                            ' digit comes after the 9.
                            If Microsoft.VisualBasic.Left(lstrCodigoTarifa, 4) = "01B3" Then
                                If Microsoft.VisualBasic.Left(lstrCodigoTarifa, 5) <> "01B39" Then
                                    For NumArranjo As Short = 1 To 5 Step 1
                                        ' Each pass renames the previous arrangement digit to the
                                        ' current one and stores the changed code: "01B31..." is
                                        ' written unchanged on pass 1, then as "01B32..." through
                                        ' "01B35...". If the code does not contain "01B31", no
                                        ' replacement matches and the same code is written five
                                        ' times. The comparison is case-sensitive and replaces
                                        ' every occurrence.
                                        lvarCodigoTarifa(lintColuna - 1, 1) = Replace(lvarCodigoTarifa(lintColuna - 1, 1), "01B3" & IIf(NumArranjo > 1, NumArranjo - 1, 1), "01B3" & NumArranjo, , , vbBinaryCompare)
                                        'MONTA CODIGO DA TARIFA_.DLZS100C
                                        If VerificaSeExiste(lvarCodigoTarifa(lintColuna - 1, 1)) Then
                                            ' Existing codes are updated (mode 1) and new ones
                                            ' inserted (mode 2). Description and kWh limit are
                                            ' derived from the code itself. CDate on cmbData
                                            ' throws into the outer Catch when the text is not a
                                            ' date.
                                            GravaTarifa(1, lvarCodigoTarifa(lintColuna - 1, 1), TarifaToDescri(lvarCodigoTarifa(lintColuna - 1, 1)), TarifaToLimitkWh(lvarCodigoTarifa(lintColuna - 1, 1)), lvarValorTarifa(lintColuna - 1, 1), CDate(cmbData.Text), lvarValorTarifa(6, 1), lvarValorTarifa(7, 1), lvarValorTarifa(8, 1), lvarValorTarifa(9, 1), lvarValorTarifa(10, 1))
                                        Else
                                            GravaTarifa(2, lvarCodigoTarifa(lintColuna - 1, 1), TarifaToDescri(lvarCodigoTarifa(lintColuna - 1, 1)), TarifaToLimitkWh(lvarCodigoTarifa(lintColuna - 1, 1)), lvarValorTarifa(lintColuna - 1, 1), CDate(cmbData.Text), lvarValorTarifa(6, 1), lvarValorTarifa(7, 1), lvarValorTarifa(8, 1), lvarValorTarifa(9, 1), lvarValorTarifa(10, 1))
                                        End If
                                    Next
                                Else
                                    For NumArranjo As Short = 1 To 5 Step 1
                                        ' Same rename walk as above, but on the digit after
                                        ' "01B39", so "01B391..." becomes "01B392..." and so on up
                                        ' to arrangement 5.
                                        lvarCodigoTarifa(lintColuna - 1, 1) = Replace(lvarCodigoTarifa(lintColuna - 1, 1), "01B39" & IIf(NumArranjo > 1, NumArranjo - 1, 1), "01B39" & NumArranjo, , , vbBinaryCompare)
                                        'MONTA CODIGO DA TARIFA_.DLZS100C
                                        If VerificaSeExiste(lvarCodigoTarifa(lintColuna - 1, 1)) Then
                                            GravaTarifa(1, lvarCodigoTarifa(lintColuna - 1, 1), TarifaToDescri(lvarCodigoTarifa(lintColuna - 1, 1)), TarifaToLimitkWh(lvarCodigoTarifa(lintColuna - 1, 1)), lvarValorTarifa(lintColuna - 1, 1), CDate(cmbData.Text), lvarValorTarifa(6, 1), lvarValorTarifa(7, 1), lvarValorTarifa(8, 1), lvarValorTarifa(9, 1), lvarValorTarifa(10, 1))
                                        Else
                                            GravaTarifa(2, lvarCodigoTarifa(lintColuna - 1, 1), TarifaToDescri(lvarCodigoTarifa(lintColuna - 1, 1)), TarifaToLimitkWh(lvarCodigoTarifa(lintColuna - 1, 1)), lvarValorTarifa(lintColuna - 1, 1), CDate(cmbData.Text), lvarValorTarifa(6, 1), lvarValorTarifa(7, 1), lvarValorTarifa(8, 1), lvarValorTarifa(9, 1), lvarValorTarifa(10, 1))
                                        End If
                                    Next
                                End If
                            Else
                                'MONTA CODIGO DA TARIFA_.DLZS100C
                                If VerificaSeExiste(lvarCodigoTarifa(lintColuna - 1, 1)) Then
                                    ' Prefixes outside the "01B3" family produce a single record
                                    ' per code.
                                    GravaTarifa(1, lvarCodigoTarifa(lintColuna - 1, 1), TarifaToDescri(lvarCodigoTarifa(lintColuna - 1, 1)), TarifaToLimitkWh(lvarCodigoTarifa(lintColuna - 1, 1)), lvarValorTarifa(lintColuna - 1, 1), CDate(cmbData.Text), lvarValorTarifa(6, 1), lvarValorTarifa(7, 1), lvarValorTarifa(8, 1), lvarValorTarifa(9, 1), lvarValorTarifa(10, 1))
                                Else
                                    GravaTarifa(2, lvarCodigoTarifa(lintColuna - 1, 1), TarifaToDescri(lvarCodigoTarifa(lintColuna - 1, 1)), TarifaToLimitkWh(lvarCodigoTarifa(lintColuna - 1, 1)), lvarValorTarifa(lintColuna - 1, 1), CDate(cmbData.Text), lvarValorTarifa(6, 1), lvarValorTarifa(7, 1), lvarValorTarifa(8, 1), lvarValorTarifa(9, 1), lvarValorTarifa(10, 1))
                                End If
                            End If

                        End If

                        ' The second code is written the same way as the first, using variant-2
                        ' values for the base and all five extra slots.
                        If Len(lvarCodigoTarifa(lintColuna - 1, 2)) > 0 Then
                            If Microsoft.VisualBasic.Left(lstrCodigoTarifa, 4) = "01B3" Then
                                If Microsoft.VisualBasic.Left(lstrCodigoTarifa, 5) <> "01B39" Then
                                    For NumArranjo As Short = 1 To 5 Step 1
                                        lvarCodigoTarifa(lintColuna - 1, 2) = Replace(lvarCodigoTarifa(lintColuna - 1, 2), "01B3" & IIf(NumArranjo > 1, NumArranjo - 1, 1), "01B3" & NumArranjo, , , vbBinaryCompare)
                                        'MONTA CODIGO DA TARIFA_.DLZS100C
                                        If VerificaSeExiste(lvarCodigoTarifa(lintColuna - 1, 2)) Then
                                            GravaTarifa(1, lvarCodigoTarifa(lintColuna - 1, 2), TarifaToDescri(lvarCodigoTarifa(lintColuna - 1, 2)), TarifaToLimitkWh(lvarCodigoTarifa(lintColuna - 1, 2)), lvarValorTarifa(lintColuna - 1, 2), CDate(cmbData.Text), lvarValorTarifa(6, 2), lvarValorTarifa(7, 2), lvarValorTarifa(8, 2), lvarValorTarifa(9, 2), lvarValorTarifa(10, 2))
                                        Else
                                            GravaTarifa(2, lvarCodigoTarifa(lintColuna - 1, 2), TarifaToDescri(lvarCodigoTarifa(lintColuna - 1, 2)), TarifaToLimitkWh(lvarCodigoTarifa(lintColuna - 1, 2)), lvarValorTarifa(lintColuna - 1, 2), CDate(cmbData.Text), lvarValorTarifa(6, 2), lvarValorTarifa(7, 2), lvarValorTarifa(8, 2), lvarValorTarifa(9, 2), lvarValorTarifa(10, 2))
                                        End If
                                    Next
                                Else
                                    For NumArranjo As Short = 1 To 5 Step 1
                                        lvarCodigoTarifa(lintColuna - 1, 2) = Replace(lvarCodigoTarifa(lintColuna - 1, 2), "01B39" & IIf(NumArranjo > 1, NumArranjo - 1, 1), "01B39" & NumArranjo, , , vbBinaryCompare)
                                        'MONTA CODIGO DA TARIFA_.DLZS100C
                                        If VerificaSeExiste(lvarCodigoTarifa(lintColuna - 1, 2)) Then
                                            GravaTarifa(1, lvarCodigoTarifa(lintColuna - 1, 2), TarifaToDescri(lvarCodigoTarifa(lintColuna - 1, 2)), TarifaToLimitkWh(lvarCodigoTarifa(lintColuna - 1, 2)), lvarValorTarifa(lintColuna - 1, 2), CDate(cmbData.Text), lvarValorTarifa(6, 2), lvarValorTarifa(7, 2), lvarValorTarifa(8, 2), lvarValorTarifa(9, 2), lvarValorTarifa(10, 2))
                                        Else
                                            GravaTarifa(2, lvarCodigoTarifa(lintColuna - 1, 2), TarifaToDescri(lvarCodigoTarifa(lintColuna - 1, 2)), TarifaToLimitkWh(lvarCodigoTarifa(lintColuna - 1, 2)), lvarValorTarifa(lintColuna - 1, 2), CDate(cmbData.Text), lvarValorTarifa(6, 2), lvarValorTarifa(7, 2), lvarValorTarifa(8, 2), lvarValorTarifa(9, 2), lvarValorTarifa(10, 2))
                                        End If
                                    Next
                                End If
                            Else
                                'MONTA CODIGO DA TARIFA_.DLZS100C
                                If VerificaSeExiste(lvarCodigoTarifa(lintColuna - 1, 2)) Then
                                    GravaTarifa(1, lvarCodigoTarifa(lintColuna - 1, 2), TarifaToDescri(lvarCodigoTarifa(lintColuna - 1, 2)), TarifaToLimitkWh(lvarCodigoTarifa(lintColuna - 1, 2)), lvarValorTarifa(lintColuna - 1, 2), CDate(cmbData.Text), lvarValorTarifa(6, 2), lvarValorTarifa(7, 2), lvarValorTarifa(8, 2), lvarValorTarifa(9, 2), lvarValorTarifa(10, 2))
                                Else
                                    GravaTarifa(2, lvarCodigoTarifa(lintColuna - 1, 2), TarifaToDescri(lvarCodigoTarifa(lintColuna - 1, 2)), TarifaToLimitkWh(lvarCodigoTarifa(lintColuna - 1, 2)), lvarValorTarifa(lintColuna - 1, 2), CDate(cmbData.Text), lvarValorTarifa(6, 2), lvarValorTarifa(7, 2), lvarValorTarifa(8, 2), lvarValorTarifa(9, 2), lvarValorTarifa(10, 2))
                                End If
                            End If

                        End If

                    Next lintColuna

                Next lintLinha

            End With


        Catch ex As Exception
            ' Any exception, including a bad date or a non-numeric segment, stops processing of
            ' the remaining cells and rows. Records already written stay written.
            MsgBox(Err.Description)
        End Try

    End Sub
    '#####################################################################################################
    Private Sub GravaTarifa(ByVal aintTipo As Short, ByVal astrCodigo As String, ByVal astrDescricao As String, ByVal astrLimitkWh As String, ByVal adblValor As Double, ByVal astrData As Date, ByVal adblVlrAM As Double, ByVal adblVlrVM As Double, ByVal adblVlrVBe As Double, ByVal adblVlrVBs As Double, ByVal adblVlrFioB As Double)

        ' Saves one tariff record through the repository: aintTipo 1 updates, and any other value
        ' inserts.
        Dim objTarifa As New entidadeTarifa


        Try
            ' Records whose base and four extra values sum to zero or less are skipped. The TUSD
            ' Fio B value is not part of the sum, so a code whose only nonzero value is 1.2 in Fio
            ' B is not written.
            If adblValor + adblVlrAM + adblVlrVM + adblVlrVBe + adblVlrVBs > 0 Then
                'Preenchendo a entidade com os dados
                objTarifa.NUM = astrCodigo
                objTarifa.DESCRI = astrDescricao
                ' UN and FLGCASC receive the four-letter text "NULL", not a null reference.
                objTarifa.UN = "NULL"
                objTarifa.LIMITKWH = astrLimitkWh
                objTarifa.VALOR = adblValor
                ' Both dates are read from the cmbData text. Convert.ToDateTime throws on
                ' unparseable text, and the empty Catch below swallows it, so the record is
                ' neither written nor counted as an error.
                objTarifa.DATANOVA = cmbData.Text()
                objTarifa.REFERENCIA = Convert.ToDateTime(cmbData.Text)
                objTarifa.FLGCASC = "NULL"
                'Grupo A
                objTarifa.VALOR_AMARELA = adblVlrAM
                objTarifa.VALOR_VERMELHA = adblVlrVM
                objTarifa.VALOR_BASE_ECONOMICA = adblVlrVBe
                objTarifa.VALOR_SEM_SUBSIDIO = adblVlrVBs
                'Grupo B
                objTarifa.VALOR_TUSD_FIO_B = adblVlrFioB

                ' Failures are tallied in vQtdErros, a counter kept at form level rather than
                ' reported by this method.
                If aintTipo = 1 Then
                    'ALTERA
                    If lUpdate(objTarifa) = False Then
                        vQtdErros = vQtdErros + 1
                    End If
                Else
                    'INDEFINIDO
                    If lInsert(objTarifa) = False Then
                        vQtdErros = vQtdErros + 1
                    End If
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Closes the form, discarding any exception raised while closing.
    ''' </summary>
    Private Sub lClose()
        Try
            Me.Close()

        Catch ex As Exception
        End Try

    End Sub
    '#####################################################################################################
    Private Function lInsert(ByRef objTarifa As entidadeTarifa) As Boolean

        ' A new repository object is created for every insert. An exception is shown to the user
        ' and reported as False, which GravaTarifa counts as an error.
        Dim objTarifaR As New repositorioTarifa

        Try
            objTarifaR.Insert_1(objTarifa)

            Return True

        Catch ex As Exception
            MsgBox(Err.Description)
            Return False
        End Try

    End Function
    '#####################################################################################################
    Private Function lUpdate(ByRef objTarifa As entidadeTarifa) As Boolean

        ' Unlike lInsert, a failed update shows no message; the False result only shows up in
        ' vQtdErros.
        Dim objTarifaR As New repositorioTarifa

        Try
            objTarifaR.Update_1(objTarifa)

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    '#####################################################################################################
    Private Sub sstTarifas_Click(sender As System.Object, e As System.EventArgs) Handles sstTarifas.Click

        ' Tab 0 shows only the Grupo A box, and tab 1 only the conventional Grupo B box. Any other
        ' tab index leaves visibility as it was.
        If sstTarifas.SelectedIndex = 0 Then

            'Grupo A
            txtValorGrupoA.Visible = True

            'Grupo B Convencional
            txtValorGrupoBBr.Visible = False
            txtValorGrupoBCn.Visible = False
            txtValorGrupoBBx.Visible = False

        ElseIf sstTarifas.SelectedIndex = 1 Then

            'Grupo B Convencional
            txtValorGrupoBCn.Visible = True

            'Grupo A
            txtValorGrupoA.Visible = False

            'Grupo B Branca
            txtValorGrupoBBr.Visible = False

            'Grupo B Baixa Renda
            txtValorGrupoBBx.Visible = False



        End If

    End Sub
    Private Sub sstSubTarifas_Click(sender As System.Object, e As System.EventArgs) Handles sstSubTarifas.Click

        ' Sub-tabs 0, 1 and 2 each leave exactly one Grupo B box visible (Convencional, Baixa
        ' Renda and Branca, in that order) and always hide Grupo A. Other indices change nothing.
        If sstSubTarifas.SelectedIndex = 0 Then

            'Convencionaal
            txtValorGrupoA.Visible = False
            txtValorGrupoBBr.Visible = False
            txtValorGrupoBCn.Visible = True
            txtValorGrupoBBx.Visible = False

        ElseIf sstSubTarifas.SelectedIndex = 1 Then

            'Baixa Renda
            txtValorGrupoA.Visible = False
            txtValorGrupoBBr.Visible = False
            txtValorGrupoBCn.Visible = False
            txtValorGrupoBBx.Visible = True


        ElseIf sstSubTarifas.SelectedIndex = 2 Then

            'Branca
            txtValorGrupoA.Visible = False
            txtValorGrupoBBr.Visible = True
            txtValorGrupoBCn.Visible = False
            txtValorGrupoBBx.Visible = False


        End If

    End Sub
End Class
