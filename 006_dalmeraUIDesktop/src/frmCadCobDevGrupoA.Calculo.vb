' Recomputes tariffs and charge differences on this form. SetaParametros copies the account data
' from the calling form into text boxes and fields, then disables that form. TarifaHorosazonal
' fills the new-tariff boxes (txtTar_N_*) for the Con, Ban, Dem and Rea rows from
' TarifaProporcional and TarifaProporcionalBandeira over the span between two reading dates.
' CalcVlr_Dif multiplies each entered new quantity by its tariff and subtracts the existing value.
' The tariff boxes must hold numbers before CalcVlr_Dif runs, and every way of closing ends in
' FormClosed, which re-enables the caller.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCadCobDevGrupoA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Undoes the disabling done in SetaParametros. Clearing vfrmOld afterwards drops the
    ''' reference, so the caller is not touched again by this instance.
    ''' </summary>
    Private Sub frmCadCobDevGrupoA_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If Not vfrmOld Is Nothing Then
                vfrmOld.Enabled = True
            End If
            vfrmOld = Nothing
        Catch excep As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Escape closes the form, and Enter is handed to moduleGlobal.TabEnter. The code then writes
    ''' KeyAscii back into the event, so any change to it replaces the typed key. A value of zero
    ''' marks the key handled, so the control never receives it.
    ''' </summary>
    Private Sub frmCadCobDevGrupoA_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = System.Windows.Forms.Keys.Escape Then
                Me.Close()
            ElseIf KeyAscii = 13 Then
                moduleGlobal.TabEnter(KeyAscii, eventArgs)
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
            Exit Sub
        Catch excep As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form and ignores any exception, so callers get no error even if closing fails.
    ''' The FormClosed handler still re-enables the caller.
    ''' </summary>
    Private Sub lClose()
        Try
            Me.Close()
        Catch excep As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Every field below is set only when a calling form is passed. The caller is then disabled
    ''' until FormClosed re-enables it.
    ''' </summary>
    Public Sub SetaParametros(ByRef afrmQuemChama As System.Windows.Forms.Form, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngUnidId As Integer, ByVal alngConsId As Object, ByVal astrGrupo As String, ByVal astrGrTar As String, ByVal astrNome As String, ByVal aintBanderiaVigente As Short, ByVal adteBandeira As Date)
        Try
            If Not afrmQuemChama Is Nothing Then
                vfrmOld = afrmQuemChama
                txtZona.Text = astrZona
                txtLivro.Text = astrLivro
                txtConta.Text = astrConta
                ' Only the two characters starting at position 3 of the group-tariff string are
                ' kept. TarifaHorosazonal later reads this box to build the four-character tariff
                ' prefix, for example "AB" gives "01AB".
                txtTa.Text = Mid(astrGrTar, 3, 2)
                txtNome.Text = astrNome
                ilngUnidId = alngUnidId
                ilngConsId = alngConsId
                ' The caller stays disabled until FormClosed runs. If no caller is passed, nothing
                ' here runs and the caller is never disabled.
                vfrmOld.Enabled = False
                iintBanderiaVigente = aintBanderiaVigente
                idteBandeira = adteBandeira
            End If
        Catch excep As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The steps work row by row (Con_P, Con_F, Dem_P, Dem_F, Rea_P, Rea_F), and each row is
    ''' skipped unless its new quantity is numeric and above zero. For example, a quantity of 150
    ''' with a tariff of 0.45678 gives 68.517, which goes to Truncate with 2 decimals. The result is
    ''' formatted "#,##0.00" and then read back by CDbl for the difference. Any empty or non-numeric
    ''' tariff or old-value box throws. The catch then shows the error message, and rows already
    ''' done keep their new values.
    ''' </summary>
    Private Sub CalcVlr_Dif()
        Try
            If IsNumeric(txtNQtd_Con_P.Text) Then
                If CDbl(txtNQtd_Con_P.Text) > 0 Then
                    txtNVlr_Con_P.Text = VB6.Format(Truncate(CDbl(txtNQtd_Con_P.Text) * CDbl(txtTar_N_Con_P.Text), 2), "#,##0.00")
                    ' Reads the new-value box written just above, so this order is required;
                    ' swapping the lines would subtract from a stale value.
                    txtDVlr_Con_P.Text = VB6.Format(Truncate(CDbl(txtNVlr_Con_P.Text) - CDbl(txtVlr_Con_P.Text), 2), "#,##0.00")
                    ' Only the two Con rows also get a Ban value and difference. They use the same
                    ' quantity but the Ban tariff.
                    txtNVlr_Ban_P.Text = VB6.Format(Truncate(CDbl(txtNQtd_Con_P.Text) * CDbl(txtTar_N_Ban_P.Text), 2), "#,##0.00")
                    txtDVlr_Ban_P.Text = VB6.Format(Truncate(CDbl(txtNVlr_Ban_P.Text) - CDbl(txtVlr_Ban_P.Text), 2), "#,##0.00")
                End If
            End If
            If IsNumeric(txtNQtd_Con_F.Text) Then
                If CDbl(txtNQtd_Con_F.Text) > 0 Then
                    txtNVlr_Con_F.Text = VB6.Format(Truncate(CDbl(txtNQtd_Con_F.Text) * CDbl(txtTar_N_Con_F.Text), 2), "#,##0.00")
                    txtDVlr_Con_F.Text = VB6.Format(Truncate(CDbl(txtNVlr_Con_F.Text) - CDbl(txtVlr_Con_F.Text), 2), "#,##0.00")
                    txtNVlr_Ban_F.Text = VB6.Format(Truncate(CDbl(txtNQtd_Con_F.Text) * CDbl(txtTar_N_Ban_F.Text), 2), "#,##0.00")
                    txtDVlr_Ban_F.Text = VB6.Format(Truncate(CDbl(txtNVlr_Ban_F.Text) - CDbl(txtVlr_Ban_F.Text), 2), "#,##0.00")
                End If
            End If
            If IsNumeric(txtNQtd_Dem_P.Text) Then
                If CDbl(txtNQtd_Dem_P.Text) > 0 Then
                    txtNVlr_Dem_P.Text = VB6.Format(Truncate(CDbl(txtNQtd_Dem_P.Text) * CDbl(txtTar_N_Dem_P.Text), 2), "#,##0.00")
                    txtDVlr_Dem_P.Text = VB6.Format(Truncate(CDbl(txtNVlr_Dem_P.Text) - CDbl(txtVlr_Dem_P.Text), 2), "#,##0.00")
                End If
            End If
            If IsNumeric(txtNQtd_Dem_F.Text) Then
                If CDbl(txtNQtd_Dem_F.Text) > 0 Then
                    txtNVlr_Dem_F.Text = VB6.Format(Truncate(CDbl(txtNQtd_Dem_F.Text) * CDbl(txtTar_N_Dem_F.Text), 2), "#,##0.00")
                    txtDVlr_Dem_F.Text = VB6.Format(Truncate(CDbl(txtNVlr_Dem_F.Text) - CDbl(txtVlr_Dem_F.Text), 2), "#,##0.00")
                End If
            End If
            If IsNumeric(txtNQtd_Rea_P.Text) Then
                If CDbl(txtNQtd_Rea_P.Text) > 0 Then
                    txtNVlr_Rea_P.Text = VB6.Format(Truncate(CDbl(txtNQtd_Rea_P.Text) * CDbl(txtTar_N_Rea_P.Text), 2), "#,##0.00")
                    txtDVlr_Rea_P.Text = VB6.Format(Truncate(CDbl(txtNVlr_Rea_P.Text) - CDbl(txtVlr_Rea_P.Text), 2), "#,##0.00")
                End If
            End If
            If IsNumeric(txtNQtd_Rea_F.Text) Then
                If CDbl(txtNQtd_Rea_F.Text) > 0 Then
                    txtNVlr_Rea_F.Text = VB6.Format(Truncate(CDbl(txtNQtd_Rea_F.Text) * CDbl(txtTar_N_Rea_F.Text), 2), "#,##0.00")
                    txtDVlr_Rea_F.Text = VB6.Format(Truncate(CDbl(txtNVlr_Rea_F.Text) - CDbl(txtVlr_Rea_F.Text), 2), "#,##0.00")
                End If
            End If

        Catch excep As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the txtTar_N_* boxes that CalcVlr_Dif reads. Any exception ends the fill silently,
    ''' leaving earlier boxes set and later ones unchanged. When ablnParCat is true, the Con tariff
    ''' code uses the fixed prefix "01AA" instead of the prefix built from txtTa.
    ''' </summary>
    Private Sub TarifaHorosazonal(ByVal adteLeitAtual As Date, ByVal adteLeitAnterior As Date, Optional ByVal ablnParCat As Boolean = False)

        Dim intMes As Short
        Dim strCodTar As String
        Dim strTar8 As String
        Dim dblUltimoFator As Double

        Try
            ' The prefix is "01" followed by up to four trimmed characters of txtTa. With the two
            ' characters that SetaParametros stores, it is four characters long.
            strTar8 = "01" & Trim(Microsoft.VisualBasic.Left(Trim(txtTa.Text), 4))
            intMes = CShort(DateAndTime.Month(adteLeitAtual))

            ' A plain inclusive month range: with start 5 and end 11, months 5 through 11 pick the
            ' suffixes ending 01/02, and all other months pick those ending 05/06. Only the month
            ' of the current reading date is tested.
            Dim blnPontaAtuIsPonta As Boolean = intMes >= CShort(iintMesIniPerSeco) And intMes <= CShort(iintMesFimPerSeco)

            ' The two Rea rows share one fixed tariff code and the same value. Like the Con and
            ' Ban tariffs, it is divided by 1000, while the Dem tariffs below are not.
            txtTar_N_Rea_P.Text = CStr(TarifaProporcional(adteLeitAnterior, adteLeitAtual, "01B1011301", 3, "", 0) / 1000)
            txtTar_N_Rea_F.Text = txtTar_N_Rea_P.Text

            'PONTA
            If ablnParCat Then
                strCodTar = "01AA" & IIf(blnPontaAtuIsPonta, "011101", "011105")
                txtTar_N_Con_P.Text = CStr(TarifaProporcional(adteLeitAnterior, adteLeitAtual, strCodTar, 3, "", 0) / 1000)
                If Microsoft.VisualBasic.Left(strCodTar, 4) = "01AX" Then
                    'Nâo calcula bandeira
                    txtTar_N_Ban_P.Text = CStr(0)
                Else
                    txtTar_N_Ban_P.Text = CStr(ModuloGlobal.TarifaProporcionalBandeira(adteLeitAnterior, adteLeitAtual, iintBanderiaVigente, idteBandeira, "", 0, 0) / 1000)
                End If

                strCodTar = "01AA0111" & CStr(iintBanderiaVigente) & IIf(blnPontaAtuIsPonta, "1", "5")
                strCodTar = strTar8 & IIf(blnPontaAtuIsPonta, "011101", "011105")

            Else
                strCodTar = strTar8 & IIf(blnPontaAtuIsPonta, "011101", "011105")
                txtTar_N_Con_P.Text = CStr(TarifaProporcional(adteLeitAnterior, adteLeitAtual, strCodTar, 3, "", 0) / 1000)
                ' For prefixes "01AX" and "01AL" the Ban tariff is set to zero. CalcVlr_Dif then
                ' gives a Ban value equal to zero times the quantity.
                If Microsoft.VisualBasic.Left(strCodTar, 4) = "01AX" Or Microsoft.VisualBasic.Left(strCodTar, 4) = "01AL" Then
                    txtTar_N_Ban_P.Text = CStr(0)
                Else
                    txtTar_N_Ban_P.Text = CStr(ModuloGlobal.TarifaProporcionalBandeira(adteLeitAnterior, adteLeitAtual, iintBanderiaVigente, idteBandeira, "", 0, 0) / 1000)
                End If
                strCodTar = strTar8 & "0111" & CStr(iintBanderiaVigente) & IIf(blnPontaAtuIsPonta, "1", "5")

            End If

            'FORA PONTA
            If ablnParCat Then
                strCodTar = "01AA" & IIf(blnPontaAtuIsPonta, "011102", "011106")
                txtTar_N_Con_F.Text = CStr(TarifaProporcional(adteLeitAnterior, adteLeitAtual, strCodTar, 3, "", 0) / 1000)
                If Microsoft.VisualBasic.Left(strCodTar, 4) = "01AX" Then
                    'Nâo calcula bandeira
                    txtTar_N_Ban_F.Text = CStr(0)
                Else
                    txtTar_N_Ban_F.Text = CStr(ModuloGlobal.TarifaProporcionalBandeira(adteLeitAnterior, adteLeitAtual, iintBanderiaVigente, idteBandeira, "", 0, 0) / 1000)
                End If

                strCodTar = "01AA0111" & CStr(iintBanderiaVigente) & IIf(blnPontaAtuIsPonta, "2", "6")
                strCodTar = strTar8 & IIf(blnPontaAtuIsPonta, "011102", "011106")

            Else
                strCodTar = strTar8 & IIf(blnPontaAtuIsPonta, "011102", "011106")

                txtTar_N_Con_F.Text = CStr(TarifaProporcional(adteLeitAnterior, adteLeitAtual, strCodTar, 3, "", 0) / 1000)

                If Microsoft.VisualBasic.Left(strCodTar, 4) = "01AX" Or Microsoft.VisualBasic.Left(strCodTar, 4) = "01AL" Then
                    txtTar_N_Ban_F.Text = CStr(0)
                Else
                    txtTar_N_Ban_F.Text = CStr(ModuloGlobal.TarifaProporcionalBandeira(adteLeitAnterior, adteLeitAtual, iintBanderiaVigente, idteBandeira, "", 0, 0) / 1000)
                End If

                strCodTar = strTar8 & "0111" & CStr(iintBanderiaVigente) & IIf(blnPontaAtuIsPonta, "2", "6")
            End If

            'DEMANDA PONTA
            strCodTar = strTar8 & "012101"
            ' The Dem tariffs depend only on the prefix and a fixed suffix, not on the month range
            ' or ablnParCat.
            txtTar_N_Dem_P.Text = CStr(TarifaProporcional(adteLeitAnterior, adteLeitAtual, strCodTar, 3, "", 0))

            'DEMANDA FORA PONTA
            strCodTar = strTar8 & "012102"
            txtTar_N_Dem_F.Text = CStr(TarifaProporcional(adteLeitAnterior, adteLeitAtual, strCodTar, 3, "", 0))

            'DEMANDA RESERVADA PONTA
            strCodTar = strTar8 & "012103"

            'DEMANDA RESERVADA FORA PONTA
            strCodTar = strTar8 & "012104"

        Catch excep As System.Exception
        End Try

    End Sub

End Class
