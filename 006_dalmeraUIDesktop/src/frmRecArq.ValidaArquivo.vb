' Scans the bank return file chosen on the form and checks it before it is processed. It counts
' lines, totals principal amounts and fees from detail records, and checks that the header belongs
' to the selected bank and service type. Each line is dispatched on its first character: "A"
' header, "B" debit registration, "F" or "G" detail, and "Z" trailer, with bank-specific header
' checks for other lines. The caller gets the count as the return value and two messages through
' ByRef parameters, while the totals go straight into the preview text boxes. strTipoServ,
' istrBanNr and istrBanNm must hold the chosen service and bank before the call.
Imports dalmera.ENTIDADE
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the line count even when validation fails, so callers must treat a non-empty
    ''' astrTxtErr as the failure signal. astrTxtCadastroDebito gets a warning when any "B" record
    ''' is present. On an exception the return is 0, because the count is assigned only after the
    ''' loop.
    ''' </summary>
    Private Function ValidaArquivo(ByRef astrTxtErr As String, ByRef astrTxtCadastroDebito As String) As Integer
        Try

            Dim strTxt As String
            Dim strTxtErr As String
            Dim nRegs As Integer
            ' Running totals in currency units, built from fields stored in cents.
            Dim sglPrinVlr As Double
            Dim sglPrinTaxa As Double
            Dim nPrimLin As Integer
            ' Becomes True on the first line starting with "Z" and stays True, which changes how
            ' later lines are counted.
            Dim bolZ As Boolean
            Dim boolCadastroDebito As Boolean


            strTxtErr = ""
            nRegs = 0
            sglPrinVlr = 0
            sglPrinTaxa = 0
            nPrimLin = 0
            bolZ = False
            boolCadastroDebito = False

            ' The preview boxes are reset first, so nothing from a previously opened file remains
            ' if the scan stops on an exception.
            txtPrReg.Text = "0"
            txtPrVlr.Text = "0,00"
            txtPrTax.Text = "0,00"
            txtPrDif.Text = "0,00"

            ' LineInput reads one whole line per call, so each pass of the loop handles one
            ' record, commas, quotes and leading spaces included.
            FileOpen(1, txtArq.Text, OpenMode.Input)
            ' Every way out of this loop, whether end of file or an Exit While on a header error,
            ' reaches the FileClose below; the Catch closes the file on exceptions.
            While Not EOF(1)
                strTxt = LineInput(1)

                Select Case Mid(strTxt, 1, 1)
                    Case "Z"
                        bolZ = True
                End Select

                ' nPrimLin counts only non-blank lines and feeds the displayed count; nRegs below
                ' is the value returned.
                If Len(Trim(strTxt)) <> 0 Then nPrimLin = nPrimLin + 1

                ' Before the first "Z" line every line counts, blank ones included; from the "Z"
                ' line on, only non-blank lines count. Example: header, three details, "Z", then
                ' two blank lines gives nRegs 5.
                If bolZ Then
                    If Len(Trim(strTxt)) <> 0 Then nRegs = nRegs + 1
                Else
                    nRegs = nRegs + 1
                End If


                ' These mismatch checks record an error but do not leave the loop, so a later
                ' message can overwrite this one, and the error is never cleared once set. Because
                ' they are ElseIf branches, the mismatching "G" or "F" line is also left out of
                ' the totals.
                If ((strTipoServ = "Debitos") And (Mid(strTxt, 1, 1) = "G")) Then
                    strTxtErr = "Este não é um arquivo de débito!"
                ElseIf ((strTipoServ = "Guiche") And (Mid(strTxt, 1, 1) = "F")) Then
                    strTxtErr = "Este não é um arquivo de cobrança direta!"
                ElseIf Mid(strTxt, 1, 1) = "A" And Not (istrBanNr = "356" And strTipoServ = "Boleto") Then
                    Dim lngTipoReg As Short
                    Dim strNumBan As String
                    Dim strNomBan As String

                    ' CShort throws on a non-digit at position 2, which sends control to the Catch
                    ' and ends the scan.
                    lngTipoReg = CShort(Mid(strTxt, 2, 1))
                    strNumBan = Trim(Mid(strTxt, 43, 3))
                    strNomBan = Trim(Mid(strTxt, 46, 20))

                    If (strTipoServ = "Debitos") And (lngTipoReg <> 2) Then
                        strTxtErr = "Este não é um arquivo de retorno de débito!"
                    End If

                    ' The bank code from the file is compared with the selected code formatted to
                    ' three digits.
                    If strNumBan <> VB6.Format(istrBanNr, "000") Then
                        strTxtErr = "O arquivo aberto do banco " & strNumBan & " - " & strNomBan & ", não pertence ao banco selecionado " & istrBanNr & " - " & istrBanNm & "!"
                    End If
                Else
                    ' A registration record only raises the warning returned in
                    ' astrTxtCadastroDebito; it adds nothing to the totals and sets no error.
                    If Mid(strTxt, 1, 1) = "B" Then
                        boolCadastroDebito = True
                    Else
                        If Mid(strTxt, 1, 1) = "F" Then
                            '*****************************************************************
                            '*
                            '* Layout Bradesco
                            '*
                            '*****************************************************************

                            sglPrinVlr = sglPrinVlr + (CDbl(Mid(strTxt, 53, 15)) / 100)
                            ' Positions 53-67 hold the amount and 119-128 the fee, both in cents.
                            ' The IIf puts 0 in place of a blank fee field because CDbl would
                            ' throw on spaces.
                            sglPrinTaxa = sglPrinTaxa + (CDbl(IIf(Len(Trim(Mid(strTxt, 119, 10))) = 0, 0, Mid(strTxt, 119, 10))) / 100)
                        Else
                            If Mid(strTxt, 1, 1) = "G" Then
                                '*****************************************************************
                                '*
                                '* Layout Banco do Brasil
                                '*
                                '*****************************************************************

                                sglPrinVlr = sglPrinVlr + (CDbl(Mid(strTxt, 82, 12)) / 100)
                                ' Fields are in cents: "000000012345" adds 123.45. A blank fee
                                ' field counts as zero, as in the one above.
                                sglPrinTaxa = sglPrinTaxa + (CDbl(IIf(Len(Trim(Mid(strTxt, 94, 7))) = 0, 0, Mid(strTxt, 94, 7))) / 100)
                            Else
                                ' Trailer lines jump straight to the end of the loop body,
                                ' skipping every bank-specific check below.
                                If Mid(strTxt, 1, 1) = "Z" Then
                                    GoTo TrataTIPO_Z
                                End If

                                ' Lines that reach here are none of A, B, F, G or Z, so the
                                ' selected bank decides how they are read; banks 756, 104, 341 and
                                ' 356 each have their own header check.
                                If istrBanNr = "756" Then
                                    Dim strCodLin As String

                                    ' Character 14 is the segment code; only "U" lines add an
                                    ' amount, read from positions 78-92 in cents. These lines add
                                    ' nothing to the fee total.
                                    strCodLin = Mid(strTxt, 14, 1)

                                    If strCodLin = "U" Then
                                        sglPrinVlr = sglPrinVlr + (CDbl(Mid(strTxt, 78, 15)) / 100)
                                    End If

                                    Dim strIdRem As String
                                    strIdRem = Trim(Mid(strTxt, 8, 1))

                                    ' A "0" at position 8 marks the header, with its return type
                                    ' at position 143 and bank code at positions 1-3. Any other
                                    ' first line fails, because nRegs is already 1 while the first
                                    ' line is examined.
                                    If strIdRem = "0" Then

                                        Dim lngTipoReg As Short
                                        Dim strNumBan As String

                                        lngTipoReg = CShort(Mid(strTxt, 143, 1))
                                        strNumBan = Trim(Mid(strTxt, 1, 3))


                                        If (strTipoServ = "Boleto") And (lngTipoReg <> 2) Then
                                            strTxtErr = "Este não é um arquivo de Retorno de Remessa do Sicoob!"
                                            ' Unlike the generic checks above, these bank-specific
                                            ' errors leave the loop at once, so the first problem
                                            ' found is the one reported.
                                            Exit While
                                        End If

                                        If strNumBan <> VB6.Format(istrBanNr, "000") Then
                                            strTxtErr = "O arquivo aberto do banco " & strNumBan & ", não pertence ao banco selecionado " & istrBanNr & " - " & istrBanNm & "!"
                                            Exit While
                                        End If
                                    Else
                                        If nRegs = 1 Then
                                            strTxtErr = "Este não é um arquivo de Retorno de Remessa do Sicoob!"
                                            Exit While
                                        End If
                                    End If
                                Else
                                    ' Same checks as the Sicoob branch, but the header flag is at
                                    ' position 1, the return type at position 2 and the bank code
                                    ' at positions 77-79.
                                    If istrBanNr = "104" Then
                                        Dim strIdRem As String
                                        strIdRem = Trim(Mid(strTxt, 1, 1))

                                        If strIdRem = "0" Then

                                            Dim lngTipoReg As Short
                                            Dim strNumBan As String

                                            lngTipoReg = CShort(Mid(strTxt, 2, 1))
                                            strNumBan = Trim(Mid(strTxt, 77, 3))


                                            If (strTipoServ = "Boleto") And (lngTipoReg <> 2) Then
                                                strTxtErr = "Este não é um arquivo de Retorno de Remessa da Caixa!"
                                                Exit While
                                            End If

                                            If strNumBan <> VB6.Format(istrBanNr, "000") Then
                                                strTxtErr = "O arquivo aberto do banco " & strNumBan & ", não pertence ao banco selecionado " & istrBanNr & " - " & istrBanNm & "!"
                                                Exit While
                                            End If
                                        Else
                                            If nRegs = 1 Then
                                                strTxtErr = "Este não é um arquivo de Retorno de Remessa do Caixa!"
                                                Exit While
                                            End If
                                        End If
                                    Else
                                        ' Follows the same positions and checks as the branch
                                        ' above, with its own messages.
                                        If istrBanNr = "341" Then
                                            Dim strIdRem As String
                                            strIdRem = Trim(Mid(strTxt, 1, 1))

                                            If strIdRem = "0" Then

                                                Dim lngTipoReg As Short
                                                Dim strNumBan As String

                                                lngTipoReg = CShort(Mid(strTxt, 2, 1))
                                                strNumBan = Trim(Mid(strTxt, 77, 3))


                                                If (strTipoServ = "Boleto") And (lngTipoReg <> 2) Then
                                                    strTxtErr = "Este não é um arquivo de Retorno de Remessa do Itaú!"
                                                    Exit While
                                                End If

                                                If strNumBan <> VB6.Format(istrBanNr, "000") Then
                                                    strTxtErr = "O arquivo aberto do banco " & strNumBan & ", não pertence ao banco selecionado " & istrBanNr & " - " & istrBanNm & "!"
                                                    Exit While
                                                End If
                                            Else
                                                If nRegs = 1 Then
                                                    strTxtErr = "Este não é um arquivo de Retorno de Remessa do Itaú!"
                                                    Exit While
                                                End If
                                            End If
                                        Else
                                            ' Santander's "A" header reaches this branch only in
                                            ' boleto mode; for other services the generic "A"
                                            ' branch above has already handled it. The bank name
                                            ' comes from positions 46-65, as in that branch.
                                            If istrBanNr = "356" Then
                                                Dim strIdRem As String
                                                strIdRem = Trim(Mid(strTxt, 1, 1))

                                                If strIdRem = "A" Then

                                                    Dim lngTipoReg As Short
                                                    Dim strNumBan As String
                                                    Dim strNomBan As String

                                                    lngTipoReg = CShort(Mid(strTxt, 2, 1))
                                                    strNumBan = Trim(Mid(strTxt, 43, 3))
                                                    strNomBan = Trim(Mid(strTxt, 46, 20))

                                                    If (strTipoServ = "Boleto") And (lngTipoReg <> 2) Then
                                                        strTxtErr = "Este não é um arquivo de retorno de Remessa do Santander!"
                                                        Exit While
                                                    End If

                                                    If strNumBan <> VB6.Format(istrBanNr, "000") Then
                                                        strTxtErr = "O arquivo aberto do banco " & strNumBan & " - " & strNomBan & ", não pertence ao banco selecionado " & istrBanNr & " - " & istrBanNm & "!"
                                                        Exit While
                                                    End If
                                                Else
                                                    If nRegs = 1 Then
                                                        strTxtErr = "Este não é um arquivo de Retorno de Remessa do Santander!"
                                                        Exit While
                                                    End If
                                                End If
                                            Else
                                                ' Banks 001, 027, 237, 399 and 748 pass here without
                                                ' any check; any other code stops the scan with a
                                                ' no-layout error on the first line that gets this
                                                ' far.
                                                If istrBanNr <> "001" Then
                                                    If istrBanNr <> "027" Then
                                                        If istrBanNr <> "237" Then
                                                            If istrBanNr <> "399" Then
                                                                If istrBanNr <> "748" Then
                                                                    strTxtErr = "O banco selecionado não possui LayOut para baixa, favor verificar !"
                                                                    Exit While
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
' DoEvents runs once per line, trailer lines included, so the form keeps repainting during long
' files; Exit While skips it.
TrataTIPO_Z:
                System.Windows.Forms.Application.DoEvents()
            End While

            ' This warning is set apart from strTxtErr, so one file can return both an error and
            ' this warning.
            If boolCadastroDebito Then
                astrTxtCadastroDebito = "Este arquivo possui registro de cadastro de débito. Favor verifique."
            Else
                astrTxtCadastroDebito = ""
            End If
            FileClose(1)

            astrTxtErr = strTxtErr

            ' Returned even when strTxtErr is set; because nRegs counts blank lines before the
            ' trailer, it can exceed the preview count.
            ValidaArquivo = nRegs

            ' The preview subtracts two from the non-blank line count, so a file with 12 non-blank
            ' lines shows 10; fewer than two non-blank lines gives a negative number.
            txtPrReg.Text = FormatNumber(nPrimLin - 2, 0)
            ' "Standard" gives two decimals with group separators in the current culture's
            ' symbols.
            txtPrVlr.Text = VB6.Format(sglPrinVlr, "Standard")
            txtPrTax.Text = VB6.Format(sglPrinTaxa, "Standard")


        Catch ex As Exception
            ' In this Catch, Err.Description holds the caught exception's message. It is shown to
            ' the user and passed back to the caller, and FileClose releases file 1 if the failure
            ' came while it was open.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "ValidaArquivo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            astrTxtErr = Err.Description
            FileClose(1)
        End Try

    End Function
End Class
