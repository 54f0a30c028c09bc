' Computes a gross-up chain for a purchased-energy invoice from the txtCCEE fields and writes each
' intermediate result back into its own text box. It then turns the resulting ICMS, PIS and COFINS
' amounts into rows of grid_fatura and entries of the Item_Fatura string. Grid rows are appended
' after the row index the caller passes, and each row's amount is added to the caller's running
' total. Both ByRef arguments carry state back, so the caller must pass its current last row and
' total and keep the updated values for any later rows. One zone, book and account combination
' gets extra negative rows and entries for two txtMesAno values.
Imports ClassConexao
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.VisualBasic.Compatibility

Imports System.Data.SqlClient
Imports System.Data.OleDb


Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

#Region "Procedimentos e Funções"
    ''' <summary>
    ''' Leaves aintRowGrid on the last row written, so further rows from the caller continue after
    ''' these. Item_Fatura is only ever appended to here and is never cleared.
    ''' </summary>
    Private Sub CalculaIcmsComercializador(ByRef ldblValorTotal As Double, ByRef aintRowGrid As Int16)

        ' Any exception is passed on to the caller. Rows, totals and Item_Fatura entries already added stay, so
        ' a failure leaves partial output.
        Try
            Dim ldblValor As Double
            Dim ldblAliquotaIcms As Double
            Dim ldblAliquotaPis As Double
            Dim ldblAliquotaCofins As Double
            Dim ldblEnergiaComprada As Double


            ' A blank or non-numeric rate or amount counts as zero. With zero energy every base
            ' and tax comes out zero, so no grid rows are created, but the Item_Fatura entries are
            ' still appended.
            ldblAliquotaIcms = IIf(IsNumeric(txtCCEEAliquotaIcms.Text), txtCCEEAliquotaIcms.Text, 0)
            ldblAliquotaPis = IIf(IsNumeric(txtCCEEAliquotaPis.Text), txtCCEEAliquotaPis.Text, 0)
            ldblAliquotaCofins = IIf(IsNumeric(txtCCEEAliquotaCofins.Text), txtCCEEAliquotaCofins.Text, 0)
            ldblEnergiaComprada = IIf(IsNumeric(txtCCEEEnergiaComprada.Text), txtCCEEEnergiaComprada.Text, 0)

            ' The purchased amount is grossed up by the ICMS rate. For example, 1000 bought at 25%
            ' gives 1000 / 0.75 = 1333.333, shown as 1,333.33, and the ICMS below is 1333.33 ×
            ' 0.25 = 333.3325, shown as 333.33.
            txtCCEEBaseIntermediaria.Text = VB6.Format(Arredondar(ldblEnergiaComprada / (1 - (ldblAliquotaIcms / 100)), 2), "#,##0.00")
            ' Each step reads back the formatted text box rather than keeping the Double, so the
            ' next step works from the two-decimal figure the user sees.
            ldblValor = IIf(IsNumeric(txtCCEEBaseIntermediaria.Text), txtCCEEBaseIntermediaria.Text, 0)
            txtCCEEIcmsIntermediario.Text = VB6.Format(Arredondar(ldblValor * (ldblAliquotaIcms / 100), 2), "#,##0.00")

            ldblValor = IIf(IsNumeric(txtCCEEIcmsIntermediario.Text), txtCCEEIcmsIntermediario.Text, 0)
            ' The intermediate ICMS is grossed up by the combined PIS and COFINS rates. With
            ' 333.33 and rates of 1.65 and 7.6, the divisor is 1 - 9.25/100 = 0.9075, giving
            ' 367.3058, shown as 367.31.
            txtCCEEBasePisCof.Text = VB6.Format(Arredondar(ldblValor / (1 - ((ldblAliquotaPis + ldblAliquotaCofins) / 100)), 2), "#,##0.00")

            ldblValor = IIf(IsNumeric(txtCCEEBasePisCof.Text), txtCCEEBasePisCof.Text, 0)
            ' PIS and COFINS are both taken from the same base through Truncate rather than
            ' Arredondar. At 1.65% of 367.31, PIS is 6.0606, shown as 6.06.
            txtCCEEValorPis.Text = VB6.Format(Truncate(ldblValor * (ldblAliquotaPis / 100), 2), "#,##0.00")
            txtCCEEValorCofins.Text = VB6.Format(Truncate(ldblValor * (ldblAliquotaCofins / 100), 2), "#,##0.00")

            ldblValor = 0
            ldblValor = ldblValor + IIf(IsNumeric(txtCCEEValorPis.Text), txtCCEEValorPis.Text, 0)
            ldblValor = ldblValor + IIf(IsNumeric(txtCCEEValorCofins.Text), txtCCEEValorCofins.Text, 0)
            ' The ICMS base is the intermediate base plus the PIS and COFINS total grossed up by
            ' the ICMS rate, so ICMS is charged on both the energy and those two taxes.
            txtCCEEBaseIcms.Text = VB6.Format(Arredondar(ldblValor / (1 - (ldblAliquotaIcms / 100)), 2) + IIf(IsNumeric(txtCCEEBaseIntermediaria.Text), txtCCEEBaseIntermediaria.Text, 0), "#,##0.00")

            ldblValor = IIf(IsNumeric(txtCCEEBaseIcms.Text), txtCCEEBaseIcms.Text, 0)
            txtCCEEValorIcms.Text = VB6.Format(Truncate(ldblValor * (ldblAliquotaIcms / 100), 2), "#,##0.00")

            With grid_fatura
                ldblValor = IIf(IsNumeric(txtCCEEValorIcms.Text), txtCCEEValorIcms.Text, 0)
                ' A zero or negative ICMS adds no row and nothing to the total.
                If ldblValor > 0 Then
                    aintRowGrid = aintRowGrid + 1
                    ' Growing Rows to one past the new index makes that index valid before
                    ' TextMatrix writes to it. Columns 0 to 4 hold the code, the description with
                    ' rate, the base, the amount and the rate label.
                    .Rows = aintRowGrid + 1
                    .TextMatrix(aintRowGrid, 0) = "0602020001"
                    .TextMatrix(aintRowGrid, 1) = codTodescri("0602020001") & " (" & VB6.Format(ldblAliquotaIcms, "#,#####0.00000") & "% )"
                    .TextMatrix(aintRowGrid, 2) = VB6.Format(CDbl(IIf(IsNumeric(txtCCEEBaseIcms.Text), txtCCEEBaseIcms.Text, 0)), "#,##0.00")
                    .TextMatrix(aintRowGrid, 3) = VB6.Format(ldblValor, "#,##0.00")
                    .TextMatrix(aintRowGrid, 4) = " (" & VB6.Format(ldblAliquotaIcms, "#,#####0.00000") & "% )"
                    ' Adding the formatted string converts it back to a number, so the total sums
                    ' each amount exactly as displayed.
                    ldblValorTotal = ldblValorTotal + VB6.Format(ldblValor, "#,##0.00")
                End If
                ' Only this zone, book and account combination gets the extra negative row, and
                ' only for the two txtMesAno values tested below; any other month adds nothing.
                If txtZona.Text = "001" And txtLivro.Text = "99" And txtConta.Text = "000085" Then
                    If txtMesAno.Text = "01/2017" Then
                        ' ldblValor still holds the ICMS amount here, so this row appears only
                        ' when the regular ICMS row did.
                        If ldblValor > 0 Then
                            aintRowGrid = aintRowGrid + 1
                            .Rows = aintRowGrid + 1
                            ' The base and amount are the current ICMS figures negated, so
                            ' together with the regular row the ICMS contribution to
                            ' ldblValorTotal nets to zero.
                            .TextMatrix(aintRowGrid, 0) = "0604020001"
                            .TextMatrix(aintRowGrid, 1) = codTodescri("0604020001") & " (P.01/02 09/16 - " & VB6.Format(ldblAliquotaIcms, "#,#####0.00000") & "% )"
                            .TextMatrix(aintRowGrid, 2) = VB6.Format(IIf(IsNumeric(txtCCEEBaseIcms.Text), txtCCEEBaseIcms.Text, 0) * -1, "#,##0.00")
                            .TextMatrix(aintRowGrid, 3) = VB6.Format(ldblValor * -1, "#,##0.00")
                            .TextMatrix(aintRowGrid, 4) = " (P.01/02 09/16 - " & VB6.Format(ldblAliquotaIcms, "#,#####0.00000") & "% )"
                            ldblValorTotal = ldblValorTotal + VB6.Format(ldblValor * -1, "#,##0.00")
                        End If
                    End If
                    If txtMesAno.Text = "02/2017" Then
                        If ldblValor > 0 Then
                            aintRowGrid = aintRowGrid + 1
                            .Rows = aintRowGrid + 1
                            .TextMatrix(aintRowGrid, 0) = "0604020001"
                            .TextMatrix(aintRowGrid, 1) = codTodescri("0604020001") & " (P.02/02 09/16 - " & VB6.Format(ldblAliquotaIcms, "#,#####0.00000") & "% )"
                            ' For this month the base and amount are fixed figures that do not
                            ' depend on the current calculation; only the rate label comes from
                            ' the input.
                            .TextMatrix(aintRowGrid, 2) = VB6.Format(-27241.38, "#,##0.00")
                            .TextMatrix(aintRowGrid, 3) = VB6.Format(-6810.34, "#,##0.00")
                            .TextMatrix(aintRowGrid, 4) = " (P.02/02 09/16 - " & VB6.Format(ldblAliquotaIcms, "#,#####0.00000") & "% )"
                            ldblValorTotal = ldblValorTotal + VB6.Format(-6810.34, "#,##0.00")
                        End If
                    End If
                End If
            End With

            ' The PIS row and then the COFINS row follow the ICMS rows. Each is added only when
            ' its amount is positive, and both show txtCCEEBasePisCof as their base.
            ldblValor = IIf(IsNumeric(txtCCEEValorPis.Text), txtCCEEValorPis.Text, 0)
            If ldblValor > 0 Then
                aintRowGrid = aintRowGrid + 1
                grid_fatura.Rows = aintRowGrid + 1
                grid_fatura.TextMatrix(aintRowGrid, 0) = "0602020002"
                grid_fatura.TextMatrix(aintRowGrid, 1) = codTodescri("0602020002") & " (" & VB6.Format(ldblAliquotaPis, "#,#####0.00000") & "% )"
                grid_fatura.TextMatrix(aintRowGrid, 2) = VB6.Format(CDbl(IIf(IsNumeric(txtCCEEBasePisCof.Text), txtCCEEBasePisCof.Text, 0)), "#,##0.00")
                grid_fatura.TextMatrix(aintRowGrid, 3) = VB6.Format(ldblValor, "#,##0.00")
                grid_fatura.TextMatrix(aintRowGrid, 4) = " (" & VB6.Format(ldblAliquotaPis, "#,#####0.00000") & "% )"
                ldblValorTotal = ldblValorTotal + VB6.Format(ldblValor, "#,##0.00")
            End If

            ldblValor = IIf(IsNumeric(txtCCEEValorCofins.Text), txtCCEEValorCofins.Text, 0)
            If ldblValor > 0 Then
                aintRowGrid = aintRowGrid + 1
                grid_fatura.Rows = aintRowGrid + 1
                grid_fatura.TextMatrix(aintRowGrid, 0) = "0602020003"
                grid_fatura.TextMatrix(aintRowGrid, 1) = codTodescri("0602020003") & " (" & VB6.Format(ldblAliquotaCofins, "#,#####0.00000") & "% )"
                grid_fatura.TextMatrix(aintRowGrid, 2) = VB6.Format(CDbl(IIf(IsNumeric(txtCCEEBasePisCof.Text), txtCCEEBasePisCof.Text, 0)), "#,##0.00")
                grid_fatura.TextMatrix(aintRowGrid, 3) = VB6.Format(ldblValor, "#,##0.00")
                grid_fatura.TextMatrix(aintRowGrid, 4) = " (" & VB6.Format(ldblAliquotaCofins, "#,#####0.00000") & "% )"
                ldblValorTotal = ldblValorTotal + VB6.Format(ldblValor, "#,##0.00")
            End If
            '---------------------------------------------------------------------------------
            ' 1-Enegia Comprada ABR05
            '---------------------------------------------------------------------------------
            Item_Fatura = Trim(Item_Fatura & "0601020001?" & Replace(ldblAliquotaIcms, ",", ".") & ";")
            ' Each entry has the form code?value; and Replace turns a comma decimal separator from
            ' the current culture into a point. The rates are recorded as the percentages typed,
            ' not as fractions.
            Item_Fatura = Trim(Item_Fatura & "0601020002?" & Replace(ldblAliquotaPis, ",", ".") & ";")
            Item_Fatura = Trim(Item_Fatura & "0601020003?" & Replace(ldblAliquotaCofins, ",", ".") & ";")

            ' CDbl parses the formatted text back to a Double first, so bases are written without
            ' thousands separators.
            Item_Fatura = Trim(Item_Fatura & "0602010001?" & Replace(CDbl(IIf(IsNumeric(txtCCEEBaseIcms.Text), txtCCEEBaseIcms.Text, 0)), ",", ".") & ";")
            Item_Fatura = Trim(Item_Fatura & "0602010002?" & Replace(CDbl(IIf(IsNumeric(txtCCEEBasePisCof.Text), txtCCEEBasePisCof.Text, 0)), ",", ".") & ";")
            Item_Fatura = Trim(Item_Fatura & "0602010003?" & Replace(CDbl(IIf(IsNumeric(txtCCEEBasePisCof.Text), txtCCEEBasePisCof.Text, 0)), ",", ".") & ";")
            ' This uses the same condition as the grid block. For the first month the negated
            ' bases mirror the current values, and for the second month fixed figures are written.
            ' Unlike the grid row, these entries are added even when ICMS is zero.
            If txtZona.Text = "001" And txtLivro.Text = "99" And txtConta.Text = "000085" Then
                If txtMesAno.Text = "01/2017" Then
                    Item_Fatura = Trim(Item_Fatura & "0604010001?" & Replace(IIf(IsNumeric(txtCCEEBaseIcms.Text), txtCCEEBaseIcms.Text, 0) * -1, ",", ".") & ";")
                    Item_Fatura = Trim(Item_Fatura & "0604010002?" & Replace(IIf(IsNumeric(txtCCEEBasePisCof.Text), txtCCEEBasePisCof.Text, 0) * -1, ",", ".") & ";")
                    Item_Fatura = Trim(Item_Fatura & "0604010003?" & Replace(IIf(IsNumeric(txtCCEEBasePisCof.Text), txtCCEEBasePisCof.Text, 0) * -1, ",", ".") & ";")
                End If
                If txtMesAno.Text = "02/2017" Then
                    Item_Fatura = Trim(Item_Fatura & "0604010001?" & Replace(-20431.03, ",", ".") & ";")
                    Item_Fatura = Trim(Item_Fatura & "0604010002?" & Replace(-0.0, ",", ".") & ";")
                    Item_Fatura = Trim(Item_Fatura & "0604010003?" & Replace(-0.0, ",", ".") & ";")
                End If
            End If
            Item_Fatura = Trim(Item_Fatura & "0601010001?" & Replace(CDbl(IIf(IsNumeric(txtCCEEEnergiaComprada.Text), txtCCEEEnergiaComprada.Text, 0)), ",", ".") & ";")
            Item_Fatura = Trim(Item_Fatura & "0601010002?" & Replace(CDbl(IIf(IsNumeric(txtCCEEBaseIntermediaria.Text), txtCCEEBaseIntermediaria.Text, 0)), ",", ".") & ";")
            Item_Fatura = Trim(Item_Fatura & "0601010003?" & Replace(CDbl(IIf(IsNumeric(txtCCEEIcmsIntermediario.Text), txtCCEEIcmsIntermediario.Text, 0)), ",", ".") & ";")
            ' Instead of a number, this entry holds the literal 0$ followed by the month and year
            ' of dtpMesAnoConsumo.
            Item_Fatura = Trim(Item_Fatura & "0601010004?0$" & VB6.Format(dtpMesAnoConsumo.Value, "MM/YYYY") & ";")
            Item_Fatura = Trim(Item_Fatura & "0601010005?" & Replace(CDbl(IIf(IsNumeric(txtCCEEPrecoMedio.Text), txtCCEEPrecoMedio.Text, 0)), ",", ".") & ";")
            Item_Fatura = Trim(Item_Fatura & "0601010006?" & Replace(CDbl(IIf(IsNumeric(txtCCEEConsumoTotal.Text), txtCCEEConsumoTotal.Text, 0)), ",", ".") & ";")
            ' For the first month these entries negate the purchased amount, the intermediate
            ' base, the intermediate ICMS and the consumption total. The second month writes fixed
            ' figures instead, and both months write the same fixed period and fixed value.
            If txtZona.Text = "001" And txtLivro.Text = "99" And txtConta.Text = "000085" Then
                If txtMesAno.Text = "01/2017" Then
                    Item_Fatura = Trim(Item_Fatura & "0603010001?" & Replace(IIf(IsNumeric(txtCCEEEnergiaComprada.Text), txtCCEEEnergiaComprada.Text, 0) * -1, ",", ".") & ";")
                    Item_Fatura = Trim(Item_Fatura & "0603010002?" & Replace(IIf(IsNumeric(txtCCEEBaseIntermediaria.Text), txtCCEEBaseIntermediaria.Text, 0) * -1, ",", ".") & ";")
                    Item_Fatura = Trim(Item_Fatura & "0603010003?" & Replace(IIf(IsNumeric(txtCCEEIcmsIntermediario.Text), txtCCEEIcmsIntermediario.Text, 0) * -1, ",", ".") & ";")
                    Item_Fatura = Trim(Item_Fatura & "0603010004?0$09/2016" & ";")
                    Item_Fatura = Trim(Item_Fatura & "0603010005?0.21104" & ";")
                    Item_Fatura = Trim(Item_Fatura & "0603010006?" & Replace(IIf(IsNumeric(txtCCEEConsumoTotal.Text), txtCCEEConsumoTotal.Text, 0) * -1, ",", ".") & ";")
                End If
                If txtMesAno.Text = "02/2017" Then
                    Item_Fatura = Trim(Item_Fatura & "0603010001?" & Replace(-66855.12, ",", ".") & ";")
                    Item_Fatura = Trim(Item_Fatura & "0603010002?" & Replace(-89140.16, ",", ".") & ";")
                    Item_Fatura = Trim(Item_Fatura & "0603010003?" & Replace(-22285.04, ",", ".") & ";")
                    Item_Fatura = Trim(Item_Fatura & "0603010004?0$09/2016" & ";")
                    Item_Fatura = Trim(Item_Fatura & "0603010005?0.21104" & ";")
                    Item_Fatura = Trim(Item_Fatura & "0603010006?" & Replace(-324350.46, ",", ".") & ";")
                End If
            End If
            '--------------------------------------------------------------------------------
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
