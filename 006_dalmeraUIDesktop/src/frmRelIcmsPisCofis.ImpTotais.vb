' Builds pipe-delimited text rows for the totals section of a report, one row per call, with every
' amount formatted to two decimals using the current culture's separators. One function writes the
' tax-substitution total row from three values it only reads. The other writes a total, sub-total
' or grand-total row, and for anything but a grand total it zeroes the caller's accumulators
' passed by reference, so running totals restart after each row is emitted. Both show an error
' dialog instead of throwing.
Partial Class frmRelIcmsPisCofis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Twelve fields: the label, four empty columns, a dash, the three amounts, then three dashes;
    ''' the ByRef arguments are left unchanged.
    ''' </summary>
    Private Function impTotSubTributaria(ByRef ldblAlqSTot As Double,
                                ByRef ldblBasSTot As Double,
                                ByRef ldblIcmsTot As Double) As String
        Try

            Dim lstrLinha As String = ""

            lstrLinha = lstrLinha + "TOTAL SUBSTITUIÇÃO TRIBUTÁRIA|"
            lstrLinha = lstrLinha + "|"
            lstrLinha = lstrLinha + "|"
            lstrLinha = lstrLinha + "|"
            lstrLinha = lstrLinha + "|"
            lstrLinha = lstrLinha + "-|"
            lstrLinha = lstrLinha + FormatNumber(ldblAlqSTot, 2) + "|"
            lstrLinha = lstrLinha + FormatNumber(ldblBasSTot, 2) + "|"
            lstrLinha = lstrLinha + FormatNumber(ldblIcmsTot, 2) + "|"
            lstrLinha = lstrLinha + "-|"
            lstrLinha = lstrLinha + "-|"
            lstrLinha = lstrLinha + "-"

            impTotSubTributaria = lstrLinha

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: impTotSubTributaria" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function ImpTotSubTot(ByRef alngQtd As Integer,
                                ByRef adblBas As Double,
                                ByRef adblIcm As Double,
                                ByRef adblIse As Double,
                                ByRef adblDif As Double,
                                ByRef adblkWh As Double,
                                ByRef adblBasPc As Double,
                                ByVal astrTipo As String) As String
        Try

            Dim lstrLinha As String = ""

            ' "T" gives TOTAL and "S" gives SUB-TOTAL; any other code, including "G", gives TOTAL
            ' GERAL.
            lstrLinha = lstrLinha & IIf(astrTipo = "T", "TOTAL", IIf(astrTipo = "S", "SUB-TOTAL", "TOTAL GERAL")) & "|"
            lstrLinha = lstrLinha + "|"
            lstrLinha = lstrLinha + "|"
            lstrLinha = lstrLinha + "|"
            lstrLinha = lstrLinha + FormatNumber(alngQtd, 0) + "|"
            lstrLinha = lstrLinha + FormatNumber(adblkWh, 2) + "|"
            lstrLinha = lstrLinha + "|"
            lstrLinha = lstrLinha + FormatNumber(adblBas, 2) + "|"
            lstrLinha = lstrLinha + FormatNumber(adblIcm, 2) + "|"
            lstrLinha = lstrLinha + FormatNumber(adblIse, 2) + "|"
            lstrLinha = lstrLinha + FormatNumber(adblDif, 2) + "|"
            lstrLinha = lstrLinha + FormatNumber(adblBasPc, 2) + "|"

            ' Only "G" adds a billing total, the sum of base, exempt and difference; for example
            ' 100 + 20 + 5 prints 125.00.
            If astrTipo = "G" Then
                lstrLinha = lstrLinha + "TOTAL DO FATURAMENTO.....|"
                lstrLinha = lstrLinha + FormatNumber(adblBas + adblIse + adblDif, 2)
            Else
                lstrLinha = lstrLinha + "|"
            End If

            ' This reset also runs for unknown codes, so only "G" keeps the caller's accumulated
            ' values.
            If astrTipo <> "G" Then
                alngQtd = 0
                adblBas = 0
                adblIcm = 0
                adblIse = 0
                adblDif = 0
                adblkWh = 0
                adblBasPc = 0
            End If

            ImpTotSubTot = lstrLinha

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: ImpTotSubTot" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
