' Reads a fixed-width bank return file line by line, appends one row to the mfgDados grid for each
' detail line it accepts, and adds counts and sums into the form's total text boxes. The first
' character of a line picks its record type: A stores the bank header, F adds a debit row when
' strTipoServ is "Debitos", G adds a counter payment row when it is "Guiche", and Z keeps a
' sub-service code and reformats the totals. The bank number from the A header and
' gstrEmpresa_Sigla together choose how each F customer code is unpacked, so an A line must come
' before the F lines it governs. chkRemessaAntiga picks one of two copies of this parsing that
' differ in a few widths and company cases. The result is True only when no error occurred and a G
' line was read after the last Z line.
Imports System.Data.OleDb
Imports Microsoft.office.Interop
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports dalmera.moduleGlobal
Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' alngTotLin sets both the progress bar maximum and the exact number of LineInput calls; zero
    ''' or a negative count reads nothing, closes the file and returns False. Any exception also
    ''' returns the Boolean default False, since the result is assigned only after the loop.
    ''' </summary>
    Private Function EncheGrade(ByVal alngTotLin As Integer) As Boolean
        ' Both form-level flags are cleared on each call before the file is touched, so no value
        ' from a previous call reaches this run.
        iblnTransicao = False
        iblnCancelada = False

        ' Refilled from columns 7-12 at the top of each line; G rows may overwrite it with the
        ' number parsed from their reference field, and that value is replaced again when the next
        ' line starts.
        Dim lstrDbCod As String
        Dim lstrDtIni As String
        Dim lstrFase As String
        Dim lstrDtFim As String
        Dim lintReg As Integer
        Dim lblnRetorno As Boolean
        Dim lstrLinha As String
        Dim lstrNumLin, lstrCliCod As String
        Dim lstrTipReg As String
        Dim lstrComando As String

        Dim lstrCliCod2 As String
        Dim lstrNroDoc As String
        ' Declared Double because Val returns Double; it only feeds the nine-digit invoice text in
        ' grid column 1.
        Dim lintNroFatura As Double
        Dim lstrMesAno As String
        Dim ldblValor As Double, ldblTaxa As Double, ldgcDtBaixa As Date
        Dim lstrFilial As String
        Dim lblnTranferencia As Boolean
        Dim lstrErro As String
        Dim lstrEquCod As String, lstrContrato As String, lstrNome As String
        Dim lstrParc As String, lstrUnid As String, lstrOrigem As String
        Dim lstrSubServ As String
        Dim ldgcDtCanc As Date
        Dim lstrDtCanc As String, lstrMotivo As String
        Dim ldblAlp As Double, lstrSigla As String
        Dim strQuita As String
        Dim lstrGuiche As String
        Dim ldgcDtDoc As Date, ldblTotDoc As Double
        Dim ldgcDtMov As Date, lstrCodSub As String, ldblValPag As Double
        Dim ldblTxJuros As Double, ldblTxDesc As Double
        Dim lstrDescri As String, ldgcDtPag As Date
        Dim lstrTipoDoc As String, lstrNroDocTec As String, lstrTipoMov As String
        Dim lstrArqSeq As String, lstrServ As String, ldblAbat As Double
        Dim lstrFiller As String, lstrNomArq As String, lstrCodCli As String
        ' lblnDet becomes the return value: it is set on every G line, including those skipped
        ' because strTipoServ is not "Guiche", and cleared on every Z line, so only the order of
        ' the last G and Z lines decides it.
        Dim lintTamReg, lintErro, lintLin As Integer, lblnDet As Boolean
        Dim lstrArquivo As String, lstrCodRej As String, lblnServChk As Boolean, lstrTipBaixa As String
        Dim lstrDadoProv As String, lintErr As Integer, lblnFilChk As Boolean, llngUF As Long
        Dim lblnCodPag As Boolean
        Dim lstrEfEuCob As String, lstrBH As String, lstrReMvPo As String, lstrRePoMv As String


        Try

            ' The counter text boxes are read back with CInt and CDbl on every detail row, so they
            ' must hold numbers before the first F or G line; a blank or non-numeric box raises
            ' and the read stops in the Catch.
            Call zeraFrames()

            lintLin = 0
            lblnDet = False


            ' BarraProgresso is called with 0 and the total to start, with 1 once per line, and
            ' with 2 after the file closes; the error path never makes the final call.
            BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, alngTotLin, " (Leitura do Arquivo)")

            ' File number 1 is fixed. A missing or locked file raises here and control goes to the
            ' Catch before any row is added.
            FileOpen(1, txtArq.Text, OpenMode.Input)

            ' Makes exactly alngTotLin reads. The count must not exceed the lines in the file,
            ' because LineInput past the end raises an error that drops to the Catch.
            For lintLin = 0 To alngTotLin - 1

                ' The step is counted before the line is read, so the bar advances even for lines
                ' that match no record type.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " (Leitura do Arquivo)")

                ' LineInput returns the line without its terminator. Mid past the end of a short
                ' line returns an empty string, so missing columns give empty fields, and a short
                ' line raises only where such a field is converted to a number.
                lstrLinha = LineInput(1)

                ' Lines starting with any other character match no Case below and are skipped,
                ' though the two fields read next are still taken from them.
                lstrTipReg = Mid(lstrLinha, 1, 1)
                ' Columns 7-12. The MELVODEX and ALNETO cases below take the customer code from
                ' the last six of these characters.
                lstrDbCod = Mid(lstrLinha, 7, 6)

                ' Columns 124-129. For MELVODEX, F rows show this value as the document reference.
                lstrCliCod = Mid(lstrLinha, 124, 6)

                ' Checked selects the old remessa layout. It differs from the other branch in the
                ' F amount width (13 digits here, 15 there), the grid key for F rows, the 356 code
                ' for MELVODEX and ALNETO, and the client companies handled (MIDARIA here,
                ' NORSAVEL there).
                If chkRemessaAntiga.Checked Then


                    ' Old remessa layout. Each Case reads its fields by fixed column, counted from
                    ' 1.
                    Select Case lstrTipReg

                        Case "A"
                            ' Column 2 is converted to Integer implicitly; a non-digit there
                            ' raises and ends the whole read.
                            lintTamReg = Mid(lstrLinha, 2, 1)
                            ' The istr fields are not locals: they outlive this call, and
                            ' istrBanNr chooses the bank case for every F line after this header
                            ' until another A line replaces it.
                            istrBanApe = Trim(Mid(lstrLinha, 3, 20))
                            istrBanNom = Trim(Mid(lstrLinha, 23, 20))
                            istrBanNr = Trim(Mid(lstrLinha, 43, 3))
                            istrBanAg = Trim(Mid(lstrLinha, 46, 20))
                            istrDtGer = Trim(Mid(lstrLinha, 66, 8))
                            istrArqSeq = Trim(Mid(lstrLinha, 74, 6))
                            istrAgCob = Trim(Mid(lstrLinha, 80, 2))
                            istrContaCob = Trim(Mid(lstrLinha, 82, 17))
                            ' Turns the YYYYMMDD generation date into DD/MM/YYYY, putting 00 or
                            ' 0000 in any part that is not numeric; the digits 12345678 become
                            ' 78/56/1234. An empty date becomes 00/00/0000, which IsDate rejects
                            ' in the next step. Whether day or month comes first when the text is
                            ' parsed depends on the current culture.
                            lstrDtIni = IIf(IsNumeric(Mid(istrDtGer, 7, 2)), Mid(istrDtGer, 7, 2), "00") & "/" & IIf(IsNumeric(Mid(istrDtGer, 5, 2)), Mid(istrDtGer, 5, 2), "00") & "/" & IIf(IsNumeric(Mid(istrDtGer, 1, 4)), Mid(istrDtGer, 1, 4), "0000")
                            ' A sequence that is zero or not numeric gives 0 through CInt and is
                            ' then replaced by the generation date passed through Format; when the
                            ' rebuilt date does not parse, the fallback date in the code is
                            ' formatted instead. A nonzero sequence keeps its text as read.
                            If CInt(IIf(IsNumeric(istrArqSeq), istrArqSeq, 0)) + 0 = 0 Then istrArqSeq = Format(CDate(IIf(IsDate(lstrDtIni), lstrDtIni, "01/01/1900")), "yyyymmdd")

                        Case "F"
                            ' F lines are ignored completely unless strTipoServ is "Debitos"; they
                            ' add no row and change no total.
                            If strTipoServ = "Debitos" Then
                                ' The two-character phase at columns 68-69 picks the debit or
                                ' non-debit totals below and is described in grid column 8.
                                lstrFase = Trim(Mid(lstrLinha, 68, 2))
                                lstrEquCod = Trim(Mid(lstrLinha, 27, 4))
                                lstrContrato = Trim(Mid(lstrLinha, 31, 14))
                                lstrDtFim = Trim(Mid(lstrLinha, 45, 8))
                                ' Same rebuild as the header date, applied to the eight characters
                                ' at columns 45-52.
                                lstrDtFim = IIf(IsNumeric(Mid(lstrDtFim, 7, 2)), Mid(lstrDtFim, 7, 2), "00") & "/" & IIf(IsNumeric(Mid(lstrDtFim, 5, 2)), Mid(lstrDtFim, 5, 2), "00") & "/" & IIf(IsNumeric(Mid(lstrDtFim, 1, 4)), Mid(lstrDtFim, 1, 4), "0000")
                                ' IIf evaluates both branches and returns Object, which is
                                ' converted to Date here; an unparsable date falls back to the
                                ' constant in the code. This one date fills both grid columns 2
                                ' and 3 of an F row.
                                ldgcDtDoc = IIf(IsDate(lstrDtFim), lstrDtFim, "01/01/1900")

                                ' Thirteen digits with two implied decimals: 0000000012345 gives
                                ' 123.45. The implicit string-to-Double conversion raises on a
                                ' blank or non-numeric field, ending the whole read in the Catch.
                                ldblTotDoc = Mid(lstrLinha, 53, 13) / 100
                                ' A blank abatement becomes 0. Val ignores spaces and stops at the
                                ' first character that is not part of a number, so stray text
                                ' yields a partial value instead of an error: 0000012345 gives
                                ' 123.45.
                                ldblAbat = Val(IIf(Len(Trim(Mid(lstrLinha, 119, 10))) = 0, 0, Mid(lstrLinha, 119, 10))) / 100
                                ' The 70 characters from column 70 run through column 139, so they
                                ' include the abatement at 119-128 and the code at 124-129 read
                                ' elsewhere. Uppercasing lets the energy-bill comparison below
                                ' match regardless of case.
                                lstrOrigem = UCase$(Trim(Mid(lstrLinha, 70, 70)))
                                lstrCliCod2 = Trim(Mid(lstrLinha, 140, 10))
                                ' Column 150 holds the status shown in grid column 9: "0" shows
                                ' Normal and anything else, blank included, shows Cancelado.
                                lstrReMvPo = Trim(Mid(lstrLinha, 150, 1))

                                lstrNumLin = CStr(lintLin)

                                ' Removes spaces from columns 2-26, pads the result with leading
                                ' zeros to 25 places and keeps the last 12. A field reading
                                ' 1234567 with spaces around it becomes 000001234567, the example
                                ' used in the bank cases below.
                                lstrCodCli = Strings.Right(Format(Replace(Mid(lstrLinha, 2, 25), " ", ""), "0000000000000000000000000"), 12)

                                ' Each bank and client company packs sigla, unit and parcel
                                ' differently inside the 12 characters. Most branches rebuild a
                                ' 12-character string laid out as 3 sigla + 2 unit + 7 parcel
                                ' digits. MELVODEX and ALNETO keep a 6-digit code instead. A bank
                                ' number not listed leaves the code as it was read.
                                Select Case istrBanNr
                                    Case "001" 'BB  
                                        ' PELTANIX uses the first four characters as sigla,
                                        ' characters 5-6 as unit and the last six as parcel,
                                        ' covering all twelve. Format reads the text as a number,
                                        ' so 0000 becomes 000: from 000001234567 this gives 000,
                                        ' 01 and 234567, an eleven-character code.
                                        If gstrEmpresa_Sigla = "PELTANIX" Then
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 4), "000") &
                                                         Format(Mid(lstrCodCli, 5, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 6), "000000")
                                        ElseIf gstrEmpresa_Sigla = "BELVARIA" Then
                                            ' Format pads to at least three digits but never cuts,
                                            ' so the sigla taken from the first six characters
                                            ' keeps more than three digits when their value passes
                                            ' 999. From 000001234567 the parts are 001, 23 and
                                            ' 0004567, giving 001230004567.
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 6), "000") &
                                                         Format(Mid(lstrCodCli, 7, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "MELVODEX" Then
                                            lstrCodCli = Format(Strings.Right(lstrDbCod, 6), "000000")
                                        Else
                                            ' The default drops characters 1-6, fixes the sigla at
                                            ' 001, then adds characters 7-8 and the last four
                                            ' padded to seven. From 000001234567 this gives
                                            ' 001230004567.
                                            lstrCodCli = "001" & Format(Mid(lstrCodCli, 7, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        End If

                                    ' Bank 027 splits at different places from the other banks:
                                    ' five, two and five characters.
                                    Case "027" 'BESC
                                        If gstrEmpresa_Sigla = "PELTANIX" Then
                                            ' From 000001234567: the first five, 00000, become
                                            ' 000, then 12, then 34567 padded to 0034567, giving
                                            ' 000120034567.
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 5), "000") &
                                                         Format(Mid(lstrCodCli, 6, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 5), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "MELVODEX" Then
                                            lstrCodCli = Format(Strings.Right(lstrDbCod, 6), "000000")
                                        Else
                                            ' Here characters 6-7 are the unit and the last five
                                            ' the parcel, so 000001234567 gives 001120034567.
                                            lstrCodCli = "001" & Format(Mid(lstrCodCli, 6, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 5), "0000000")
                                        End If

                                    Case "237" 'BRADESCO
                                        If gstrEmpresa_Sigla = "PELTANIX" Then
                                            ' The first five characters, characters 6-7 and the
                                            ' last four are used; character 8 is not part of the
                                            ' result.
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 5), "000") &
                                                         Format(Mid(lstrCodCli, 6, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "BELVARIA" Then
                                            ' BELVARIA with this bank re-reads columns 2-26
                                            ' without the 12-character cut, so a code longer than
                                            ' 12 digits keeps its leading part.
                                            lstrCodCli = Format(Strings.Left(Replace(Mid(lstrLinha, 2, 25), " ", ""), 3), "000") &
                                                         Format(Mid(Replace(Mid(lstrLinha, 2, 25), " ", ""), 4, 2), "00") &
                                                         Format(Mid(Replace(Mid(lstrLinha, 2, 25), " ", ""), 6), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "MELVODEX" Then
                                            lstrCodCli = Format(Strings.Right(lstrDbCod, 6), "000000")
                                        Else
                                            lstrCodCli = "001" & Format(Mid(lstrCodCli, 7, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        End If

                                    ' Bank 104 uses the same split as bank 237 for PELTANIX, the
                                    ' bank 001 split for BELVARIA, and the usual MELVODEX and
                                    ' default rebuilds.
                                    Case "104"
                                        If gstrEmpresa_Sigla = "PELTANIX" Then
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 5), "000") &
                                                         Format(Mid(lstrCodCli, 6, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "BELVARIA" Then
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 6), "000") &
                                                         Format(Mid(lstrCodCli, 7, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "MELVODEX" Then
                                            lstrCodCli = Format(Strings.Right(lstrDbCod, 6), "000000")
                                        Else
                                            lstrCodCli = "001" & Format(Mid(lstrCodCli, 7, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        End If

                                    ' Bank 756 takes the last nine characters: three for the sigla
                                    ' and two for the unit, copied without Format so their zeros
                                    ' stay as read, then the last four padded to seven. From
                                    ' 000001234567 the last nine are 001234567, giving
                                    ' 001230004567.
                                    Case "756"
                                        If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "MELVODEX" Then
                                            lstrCodCli = Strings.Left(Strings.Right(lstrCodCli, 9), 3) &
                                                         Mid(Strings.Right(lstrCodCli, 9), 4, 2) &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "ALNETO" Then
                                            lstrCodCli = Format(Strings.Right(lstrDbCod, 6), "000000")
                                        Else
                                            ' Any other company gets an empty code for this bank,
                                            ' so the sigla, unit and parcel derived below come
                                            ' from an empty string.
                                            lstrCodCli = ""
                                        End If
                                    ' Bank 748 uses the bank 756 split for PRITAVEX only.
                                    Case "748"
                                        If gstrEmpresa_Sigla = "PRITAVEX" Then
                                            lstrCodCli = Strings.Left(Strings.Right(lstrCodCli, 9), 3) &
                                                       Mid(Strings.Right(lstrCodCli, 9), 4, 2) &
                                                       Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        Else
                                            lstrCodCli = ""
                                        End If
                                    ' Banks 399 and 341 have no PELTANIX case, so that company
                                    ' takes the default 001 rebuild for them.
                                    Case "399"
                                        If gstrEmpresa_Sigla = "BELVARIA" Then
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 6), "000") &
                                             Format(Mid(lstrCodCli, 7, 2), "00") &
                                             Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "MELVODEX" Then
                                            lstrCodCli = Format(Strings.Right(lstrDbCod, 6), "000000")
                                        Else
                                            lstrCodCli = "001" & Format(Mid(lstrCodCli, 7, 2), "00") &
                                            Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        End If
                                    Case "341"
                                        If gstrEmpresa_Sigla = "BELVARIA" Then
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 6), "000") &
                                             Format(Mid(lstrCodCli, 7, 2), "00") &
                                             Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "MELVODEX" Then
                                            lstrCodCli = Format(Strings.Right(lstrDbCod, 6), "000000")
                                        Else
                                            lstrCodCli = "001" & Format(Mid(lstrCodCli, 7, 2), "00") &
                                            Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        End If
                                    ' Bank 033 also sends ALNETO to the columns 7-12 code.
                                    Case "033"
                                        If gstrEmpresa_Sigla = "BELVARIA" Then
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 6), "000") &
                                                         Format(Mid(lstrCodCli, 7, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                                            lstrCodCli = Format(Strings.Right(lstrDbCod, 6), "000000")
                                        Else
                                            lstrCodCli = "001" & Format(Mid(lstrCodCli, 7, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        End If
                                    Case "356"
                                        If gstrEmpresa_Sigla = "BELVARIA" Then
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 6), "000") &
                                                         Format(Mid(lstrCodCli, 7, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                                            ' Here the code is the last six of the twelve
                                            ' characters built from columns 2-26.
                                            lstrCodCli = Strings.Right(lstrCodCli, 6)
                                        Else
                                            ' The default skips the first character: from
                                            ' 000001234567 it takes 000, 01 and 4567 padded to
                                            ' 0004567, giving 000010004567; characters 7-8 are not
                                            ' used.
                                            lstrCodCli = Format(Mid(lstrCodCli, 2, 3), "000") &
                                                         Format(Mid(lstrCodCli, 5, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        End If

                                End Select

                                ' MELVODEX and ALNETO get fixed zero sigla and unit and use the
                                ' whole code as parcel. Format reads the code as a number,
                                ' dropping leading zeros, and pads to at least six digits without
                                ' cutting, so a twelve-character code such as 001230004567 becomes
                                ' 1230004567.
                                If gstrEmpresa_Sigla = "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                                    lstrSigla = "000"
                                    lstrUnid = "00"
                                    lstrParc = Format(lstrCodCli, "000000")
                                Else
                                    ' For other companies the code splits as three, two and the
                                    ' last six of seven characters: 001230004567 gives 001, 23 and
                                    ' 004567. An eleven-character code yields a parcel from
                                    ' characters 6-11.
                                    lstrSigla = Format(Mid(lstrCodCli, 1, 3), "000")
                                    lstrUnid = Format(Mid(lstrCodCli, 4, 2), "00")
                                    lstrParc = Format(Strings.Right(Mid(lstrCodCli, 6, 7), 6), "000000")

                                End If

                                ' Only this exact uppercase text matches; such rows take the
                                ' month/year typed on the form as document number and invoice 0.
                                If lstrOrigem = "DEBITOS AUTOMATICOS DE FATURAS DE ENERGIA ELETRICA" Then
                                    lstrNroDoc = txtMesAno.Text
                                    lintNroFatura = 0
                                Else

                                    ' Every client company except MELVODEX takes this branch.
                                    If gstrEmpresa_Sigla <> "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then

                                        ' From an origin beginning 123456789012345 the document
                                        ' number is 12/3456 and the invoice is 789012345; Val of
                                        ' characters 7-15 gives at most nine digits.
                                        lstrNroDoc = Trim(Mid(lstrOrigem, 1, 2) & "/" & Mid(lstrOrigem, 3, 4))
                                        lintNroFatura = Val(Mid(lstrOrigem, 7, 9))

                                    Else

                                        ' MELVODEX shows columns 124-129 of the line as the
                                        ' document number instead.
                                        lstrNroDoc = lstrCliCod
                                        lintNroFatura = Val(Mid(lstrOrigem, 7, 9))

                                    End If

                                End If

                                ' A sigla of 000 is shown as 001 for every client company except
                                ' MELVODEX.
                                If gstrEmpresa_Sigla <> "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                                    If lstrSigla = "000" Then lstrSigla = "001"
                                End If

                                ' Each accepted line appends one row; .Rows - 1 is the index of
                                ' the row just added.
                                With mfgDados

                                    .Rows = .Rows + 1
                                    ' The old layout keys F rows by the whole origin text, a slash
                                    ' and the parcel.
                                    .TextMatrix(.Rows - 1, 0) = lstrOrigem & "/" & lstrParc
                                    ' The invoice is padded to nine digits before the document
                                    ' number: 789012345 and 12/3456 show as 789012345 - 12/3456.
                                    .TextMatrix(.Rows - 1, 1) = Format(CStr(lintNroFatura), "000000000") & " - " & lstrNroDoc
                                    'EFETIVA
                                    .TextMatrix(.Rows - 1, 2) = ldgcDtDoc
                                    'QUITADO
                                    .TextMatrix(.Rows - 1, 3) = ldgcDtDoc
                                    ' Standard gives two decimals with group separators, the form
                                    ' the totals below parse back.
                                    .TextMatrix(.Rows - 1, 4) = Format(ldblTotDoc, "Standard")
                                    .TextMatrix(.Rows - 1, 5) = Format(ldblAbat, "Standard")
                                    .TextMatrix(.Rows - 1, 6) = lstrSubServ
                                    .TextMatrix(.Rows - 1, 7) = lstrEquCod
                                    ' The phase code is shown with the text DbCodToDescri returns
                                    ' for it.
                                    .TextMatrix(.Rows - 1, 8) = lstrFase & " - " & DbCodToDescri(lstrFase, "")
                                    .TextMatrix(.Rows - 1, 9) = lstrReMvPo & " - " & IIf(lstrReMvPo = "0", "Normal", "Cancelado")
                                    ' Columns 10, 11, 12, 14 and 15 start empty for F rows; column
                                    ' 13 gets the zero-based source line number.
                                    .TextMatrix(.Rows - 1, 10) = ""
                                    .TextMatrix(.Rows - 1, 11) = ""
                                    .TextMatrix(.Rows - 1, 12) = ""
                                    .TextMatrix(.Rows - 1, 13) = lstrNumLin
                                    .TextMatrix(.Rows - 1, 14) = ""

                                    .TextMatrix(.Rows - 1, 15) = ""
                                End With

                                ' Every F row adds to the Ef totals. Phases 00 and 31 also add to
                                ' the Db totals and all other phases, blank included, to the Nd
                                ' totals, so three F rows with phases 00, 31 and 05 leave Ef at 3,
                                ' Db at 2 and Nd at 1. Each box is parsed, summed and reformatted,
                                ' and CDbl reads the group separators using the current culture.
                                txtEfReg.Text = CStr(CInt(txtEfReg.Text) + 1)
                                txtEfVlr.Text = Format(CDbl(txtEfVlr.Text) + ldblTotDoc, "Standard")
                                txtEfTax.Text = Format(CDbl(txtEfTax.Text) + ldblAbat, "Standard")
                                If lstrFase = "00" Or lstrFase = "31" Then
                                    txtDbReg.Text = CStr(CInt(txtDbReg.Text) + 1)
                                    txtDbVlr.Text = Format(CDbl(txtDbVlr.Text) + ldblTotDoc, "Standard")
                                    txtDbTax.Text = Format(CDbl(txtDbTax.Text) + ldblAbat, "Standard")
                                Else
                                    txtNdReg.Text = CStr(CInt(txtNdReg.Text) + 1)
                                    txtNdVlr.Text = Format(CDbl(txtNdVlr.Text) + ldblTotDoc, "Standard")
                                    txtNdTax.Text = Format(CDbl(txtNdTax.Text) + ldblAbat, "Standard")
                                End If
                            End If

                        ' G lines add a row only when strTipoServ is "Guiche", but every G line
                        ' still sets the detail flag at the end of this Case.
                        Case "G"
                            If strTipoServ = "Guiche" Then

                                ' RTrim keeps any leading spaces of the name.
                                lstrGuiche = RTrim(Mid(lstrLinha, 2, 20))
                                lstrNroDoc = Trim(Mid(lstrLinha, 22, 8))
                                ' The document date at columns 22-29 is rebuilt into lstrNroDoc.
                                ' The company block below overwrites lstrNroDoc, so this text
                                ' reaches grid column 1 only for a company that block does not
                                ' name.
                                lstrNroDoc = IIf(IsNumeric(Mid(lstrNroDoc, 7, 2)), Mid(lstrNroDoc, 7, 2), "00") & "/" & IIf(IsNumeric(Mid(lstrNroDoc, 5, 2)), Mid(lstrNroDoc, 5, 2), "00") & "/" & IIf(IsNumeric(Mid(lstrNroDoc, 1, 4)), Mid(lstrNroDoc, 1, 4), "0000")
                                ldgcDtDoc = IIf(IsDate(lstrNroDoc), lstrNroDoc, "01/01/1900")
                                lstrDtFim = Trim(Mid(lstrLinha, 30, 8))
                                lstrDtFim = IIf(IsNumeric(Mid(lstrDtFim, 7, 2)), Mid(lstrDtFim, 7, 2), "00") & "/" & IIf(IsNumeric(Mid(lstrDtFim, 5, 2)), Mid(lstrDtFim, 5, 2), "00") & "/" & IIf(IsNumeric(Mid(lstrDtFim, 1, 4)), Mid(lstrDtFim, 1, 4), "0000")

                                ' The payment date at columns 30-37 goes to grid column 3.
                                ldgcDtPag = IIf(IsDate(lstrDtFim), lstrDtFim, "01/01/1900")
                                ' The 44-character reference at columns 38-81 is trimmed, so every
                                ' offset used in it below counts from its first non-blank
                                ' character, and the Trim calls repeated on it change nothing.
                                lstrReMvPo = Trim(Mid(lstrLinha, 38, 44))
                                ' Twelve digits with two implied decimals; a blank value raises
                                ' and ends the read.
                                ldblValor = Mid(lstrLinha, 82, 12) / 100
                                ' A blank rate becomes 0; a non-blank rate is converted directly,
                                ' so text that is not a number raises.
                                ldblTaxa = IIf(Len(Trim(Mid(lstrLinha, 94, 7))) = 0, 0, Mid(lstrLinha, 94, 7)) / 100
                                lstrRePoMv = Trim(Mid(lstrLinha, 101, 8))
                                lstrTipoDoc = Trim(Mid(lstrLinha, 109, 8))
                                ' lstrSigla is assigned further down, so this compares against the
                                ' sigla from the previous F or G row; on the first detail row it
                                ' is Nothing. When the first three characters match, they are cut
                                ' from the document type.
                                If Strings.Left(lstrTipoDoc, 3) = lstrSigla Then
                                    lstrTipoDoc = Strings.Right(lstrTipoDoc, Len(lstrTipoDoc) - 3)
                                End If
                                ' The one-character movement type is shown in grid column 9 with
                                ' its ArCodToDescri text.
                                lstrTipoMov = Trim(Mid(lstrLinha, 117, 1))
                                lstrDescri = Trim(Mid(lstrLinha, 118, 32)) 'Usado para atrelar ao objeto descriOrigem de baixas s/ doc de cobrança ou créditos
                                ' Column 141 gives the payment form shown in column 9: 1 is cash,
                                ' 2 is cheque, and anything else is shown as not identified.
                                lstrTipBaixa = Trim(Mid(lstrLinha, 141, 1))
                                lstrNumLin = CStr(lintLin)

                                lstrCliCod = Mid(lstrReMvPo, 33, 12)

                                ' Takes the two digits at positions 29-30 of the reference field
                                ' (Mid 20,13 then right four then left two). For PRITAVEX a value of
                                ' 12 or less is the month of the reference, read from these same
                                ' positions. MIDARIA tests for 20 instead.
                                llngUF = Val(Strings.Left(Strings.Right(Mid(lstrReMvPo, 20, 13), 4), 2))
                                ' PRITAVEX with a value of 12 or less reads a nine-digit number at
                                ' 20-28, a two-digit year at 31-32, sigla 33-35, parcel 36-37 and
                                ' a seven-character month/year at 38-44. A company not named in
                                ' this chain keeps lstrDbCod from columns 7-12, lstrNroDoc as the
                                ' rebuilt document date, and sigla, parcel and month/year from an
                                ' earlier row.
                                If gstrEmpresa_Sigla = "PRITAVEX" Then
                                    If llngUF <= 12 Then
                                        lstrDbCod = Val(Mid(lstrReMvPo, 20, 9))
                                        ' A two-digit year below 50 gets 20 in front and any other
                                        ' gets 19, so 49 becomes 2049 and 50 becomes 1950. Val
                                        ' returns a Double, which lstrDbCod stores as text.
                                        lstrNroDoc = Trim(Mid(lstrReMvPo, 29, 2) & "/" & IIf(Val(Mid(lstrReMvPo, 31, 2)) < 50, "20" & Mid(lstrReMvPo, 31, 2), "19" & Mid(lstrReMvPo, 31, 2)))
                                        lstrSigla = Mid(Trim(lstrReMvPo), 33, 3)
                                        lstrParc = Mid(Trim(lstrReMvPo), 36, 2)
                                        lstrMesAno = Mid(Trim(lstrReMvPo), 38, 7)
                                    Else
                                        ' Otherwise the number is five digits at 20-24 and the
                                        ' year is the four digits at 29-32, with a six-character
                                        ' month/year.
                                        lstrDbCod = Val(Mid(lstrReMvPo, 20, 5))
                                        lstrNroDoc = Trim(Mid(lstrReMvPo, 27, 2) & "/" & Mid(lstrReMvPo, 29, 4))
                                        lstrSigla = Mid(Trim(lstrReMvPo), 33, 3)
                                        lstrParc = Mid(Trim(lstrReMvPo), 36, 2)
                                        lstrMesAno = Mid(Trim(lstrReMvPo), 38, 6)
                                    End If
                                ElseIf gstrEmpresa_Sigla = "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                                    If llngUF <= 12 Then
                                        lstrDbCod = "000000000"
                                        lstrNroDoc = Trim(Mid(lstrReMvPo, 41, 2) & "/" & IIf(Val(Mid(lstrReMvPo, 43, 2)) < 50, "20" & Mid(lstrReMvPo, 43, 2), "19" & Mid(lstrReMvPo, 43, 2)))
                                        lstrSigla = "000"
                                        lstrUnid = "00"
                                        lstrMesAno = Mid(Trim(lstrReMvPo), 35, 6)
                                    Else
                                        lstrDbCod = "000000"
                                        lstrNroDoc = Trim(Mid(lstrReMvPo, 41, 2) & "/" & IIf(Val(Mid(lstrReMvPo, 43, 2)) < 50, "20" & Mid(lstrReMvPo, 43, 2), "19" & Mid(lstrReMvPo, 43, 2)))
                                        ' This four-character sigla is not changed by the 000
                                        ' check below.
                                        lstrSigla = "0000"
                                        lstrUnid = "00"
                                        lstrMesAno = Mid(Trim(lstrReMvPo), 35, 6)
                                    End If

                                ElseIf gstrEmpresa_Sigla = "PELTANIX" Or gstrEmpresa_Sigla = "SELRITRA" Then
                                    lstrDbCod = Val(Mid(lstrReMvPo, 20, 5))
                                    lstrNroDoc = Trim(Mid(lstrReMvPo, 27, 2) & "/" & Mid(lstrReMvPo, 29, 4))
                                    lstrSigla = Mid(Trim(lstrReMvPo), 33, 3)
                                    lstrParc = Mid(Trim(lstrReMvPo), 36, 2)
                                    lstrMesAno = Mid(Trim(lstrReMvPo), 38, 6)

                                ElseIf gstrEmpresa_Sigla = "BELVARIA" Then
                                    lstrDbCod = Val(Mid(lstrReMvPo, 20, 7))
                                    lstrNroDoc = Trim(Mid(lstrReMvPo, 28, 2) & "/" & Mid(lstrReMvPo, 30, 4))
                                    lstrSigla = Mid(Trim(lstrReMvPo), 34, 3)
                                    lstrParc = Mid(Trim(lstrReMvPo), 37, 2)
                                    lstrMesAno = Mid(Trim(lstrReMvPo), 39, 6)

                                ElseIf gstrEmpresa_Sigla = "MIDARIA" Then

                                    ' MIDARIA uses the PELTANIX layout when the value is exactly
                                    ' 20 and the BELVARIA layout otherwise.
                                    If llngUF = 20 Then
                                        lstrDbCod = Val(Mid(lstrReMvPo, 20, 5))
                                        lstrNroDoc = Trim(Mid(lstrReMvPo, 27, 2) & "/" & Mid(lstrReMvPo, 29, 4))
                                        lstrSigla = Mid(Trim(lstrReMvPo), 33, 3)
                                        lstrParc = Mid(Trim(lstrReMvPo), 36, 2)
                                        lstrMesAno = Mid(Trim(lstrReMvPo), 38, 6)
                                    Else
                                        lstrDbCod = Val(Mid(lstrReMvPo, 20, 7))
                                        lstrNroDoc = Trim(Mid(lstrReMvPo, 28, 2) & "/" & Mid(lstrReMvPo, 30, 4))
                                        lstrSigla = Mid(Trim(lstrReMvPo), 34, 3)
                                        lstrParc = Mid(Trim(lstrReMvPo), 37, 2)
                                        lstrMesAno = Mid(Trim(lstrReMvPo), 39, 6)
                                    End If

                                End If

                                If gstrEmpresa_Sigla <> "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                                    If lstrSigla = "000" Then
                                        lstrSigla = "001"
                                    End If
                                End If
                                With mfgDados
                                    .Rows = .Rows + 1
                                    ' G rows are keyed as sigla, parcel and month/year joined by
                                    ' dots, without the unit.
                                    .TextMatrix(.Rows - 1, 0) = lstrSigla & "." & lstrParc & "." & lstrMesAno
                                    ' A Val result such as 1234 shows as 000001234 before the
                                    ' document number.
                                    .TextMatrix(.Rows - 1, 1) = Format(CStr(lstrDbCod), "000000000") & " - " & lstrNroDoc
                                    .TextMatrix(.Rows - 1, 2) = ldgcDtDoc
                                    .TextMatrix(.Rows - 1, 3) = ldgcDtPag
                                    ' G rows write the value to column 5 and the rate to column 6,
                                    ' leaving column 4 unset; sub-service and document type sit in
                                    ' columns 7 and 8, one place right of their F-row positions.
                                    .TextMatrix(.Rows - 1, 5) = Format(ldblValor, "Standard")
                                    .TextMatrix(.Rows - 1, 6) = Format(ldblTaxa, "Standard")
                                    .TextMatrix(.Rows - 1, 7) = lstrSubServ
                                    .TextMatrix(.Rows - 1, 8) = lstrTipoDoc
                                    ' For movement type 1 paid in cash this gives 1, the
                                    ' ArCodToDescri text, a slash and Dinheiro.
                                    .TextMatrix(.Rows - 1, 9) = lstrTipoMov & " - " & ArCodToDescri$(lstrTipoMov, "") & " / " & IIf(lstrTipBaixa = "1", "Dinheiro", IIf(lstrTipBaixa = "2", "Cheque", "Não Identificado"))
                                    .TextMatrix(.Rows - 1, 10) = ""
                                    .TextMatrix(.Rows - 1, 11) = ""
                                    .TextMatrix(.Rows - 1, 12) = ""
                                    .TextMatrix(.Rows - 1, 13) = lstrNumLin
                                    .TextMatrix(.Rows - 1, 14) = ""
                                    .TextMatrix(.Rows - 1, 15) = ""
                                End With

                                ' G rows add only to the Ef totals; the Db and Nd totals stay
                                ' F-only.
                                txtEfReg.Text = CStr(CInt(txtEfReg.Text) + 1)
                                txtEfVlr.Text = Format(CDbl(txtEfVlr.Text) + ldblValor, "Standard")
                                txtEfTax.Text = Format(CDbl(txtEfTax.Text) + ldblTaxa, "Standard")

                            End If
                            ' Set outside the strTipoServ test, so a skipped G line still counts
                            ' for the return value.
                            lblnDet = True

                        Case "Z"

                            ' Columns 2-7 of a Z line become the sub-service shown on every later
                            ' F and G row until the next Z; detail rows before the first Z show
                            ' nothing in that column.
                            lstrSubServ = Mid(lstrLinha, 2, 6)

                            If Len(Trim(CDbl(ldblAlp))) = 0 Then
                                ldblAlp = Mid(lstrLinha, 8, 17) / 100
                            End If

                            ' Each total box is rewritten in Standard format. The Re and Dp boxes
                            ' are not summed anywhere in this method; they are only reformatted
                            ' here.
                            txtDbVlr.Text = Format(txtDbVlr.Text, "Standard")
                            txtNdVlr.Text = Format(txtNdVlr.Text, "Standard")
                            txtEfVlr.Text = Format(txtEfVlr.Text, "Standard")
                            txtEfTax.Text = Format(txtEfTax.Text, "Standard")
                            txtReVlr.Text = Format(txtReVlr.Text, "Standard")
                            txtReTax.Text = Format(txtReTax.Text, "Standard")

                            txtDpVlr.Text = Format(txtDpVlr.Text, "Standard")
                            txtDpTax.Text = Format(txtDpTax.Text, "Standard")
                            ' A Z line after the last G line makes the method return False.
                            lblnDet = False

                    End Select

                Else

                    ' New layout. Header, dates, status and totals are handled as in the old
                    ' branch; the differences are the amount width, the NORSAVEL cases and the
                    ' grid key.
                    Select Case lstrTipReg

                        Case "A"
                            ' Same header handling as in the old layout, including the sequence
                            ' fallback.
                            lintTamReg = Mid(lstrLinha, 2, 1)
                            istrBanApe = Trim(Mid(lstrLinha, 3, 20))
                            istrBanNom = Trim(Mid(lstrLinha, 23, 20))
                            istrBanNr = Trim(Mid(lstrLinha, 43, 3))
                            istrBanAg = Trim(Mid(lstrLinha, 46, 20))
                            istrDtGer = Trim(Mid(lstrLinha, 66, 8))
                            istrArqSeq = Trim(Mid(lstrLinha, 74, 6))
                            istrAgCob = Trim(Mid(lstrLinha, 80, 2))
                            istrContaCob = Trim(Mid(lstrLinha, 82, 17))
                            lstrDtIni = IIf(IsNumeric(Mid(istrDtGer, 7, 2)), Mid(istrDtGer, 7, 2), "00") & "/" & IIf(IsNumeric(Mid(istrDtGer, 5, 2)), Mid(istrDtGer, 5, 2), "00") & "/" & IIf(IsNumeric(Mid(istrDtGer, 1, 4)), Mid(istrDtGer, 1, 4), "0000")
                            If CInt(IIf(IsNumeric(istrArqSeq), istrArqSeq, 0)) + 0 = 0 Then istrArqSeq = Format(CDate(IIf(IsDate(lstrDtIni), lstrDtIni, "01/01/1900")), "yyyymmdd")

                        Case "F"
                            ' Same filter on strTipoServ as in the old layout.
                            If strTipoServ = "Debitos" Then
                                lstrFase = Trim(Mid(lstrLinha, 68, 2))
                                lstrEquCod = Trim(Mid(lstrLinha, 27, 4))
                                lstrContrato = Trim(Mid(lstrLinha, 31, 14))
                                lstrDtFim = Trim(Mid(lstrLinha, 45, 8))
                                lstrDtFim = IIf(IsNumeric(Mid(lstrDtFim, 7, 2)), Mid(lstrDtFim, 7, 2), "00") & "/" & IIf(IsNumeric(Mid(lstrDtFim, 5, 2)), Mid(lstrDtFim, 5, 2), "00") & "/" & IIf(IsNumeric(Mid(lstrDtFim, 1, 4)), Mid(lstrDtFim, 1, 4), "0000")
                                ldgcDtDoc = IIf(IsDate(lstrDtFim), lstrDtFim, "01/01/1900")

                                ' Fifteen digits with two implied decimals: 000000000012345 gives
                                ' 123.45. A blank field raises here too.
                                ldblTotDoc = Mid(lstrLinha, 53, 15) / 100
                                ldblAbat = Val(IIf(Len(Trim(Mid(lstrLinha, 119, 10))) = 0, 0, Mid(lstrLinha, 119, 10))) / 100
                                lstrOrigem = UCase$(Trim(Mid(lstrLinha, 70, 70)))
                                lstrCliCod2 = Trim(Mid(lstrLinha, 140, 10))
                                lstrReMvPo = Trim(Mid(lstrLinha, 150, 1))

                                lstrNumLin = CStr(lintLin)
                                ' Same 25-place pad and 12-character cut as in the old layout.
                                lstrCodCli = Strings.Right(Format(Replace(Mid(lstrLinha, 2, 25), " ", ""), "0000000000000000000000000"), 12)

                                ' Same bank table as the old layout, plus NORSAVEL cases for banks
                                ' 001, 104 and 756; NORSAVEL with any other bank takes that bank's
                                ' default branch, which for bank 748 is an empty code.
                                Select Case istrBanNr
                                    Case "001" 'BB  
                                        If gstrEmpresa_Sigla = "PELTANIX" Then
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 4), "000") &
                                                         Format(Mid(lstrCodCli, 5, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 6), "000000")
                                        ElseIf gstrEmpresa_Sigla = "BELVARIA" Then
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 6), "000") &
                                                         Format(Mid(lstrCodCli, 7, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "MELVODEX" Then
                                            lstrCodCli = Format(Strings.Right(lstrDbCod, 6), "000000")
                                        ElseIf gstrEmpresa_Sigla = "NORSAVEL" Then
                                            ' NORSAVEL drops the first character and keeps 3 sigla
                                            ' + 2 unit + the last six digits, 11 characters in
                                            ' all. The split below then takes characters 6-11 as
                                            ' the parcel.
                                            lstrCodCli = Mid(lstrCodCli, 2, 3) & Mid(lstrCodCli, 5, 2) & Strings.Right(lstrCodCli, 6)
                                        Else
                                            lstrCodCli = "001" & Format(Mid(lstrCodCli, 7, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        End If

                                    Case "027" 'BESC
                                        If gstrEmpresa_Sigla = "PELTANIX" Then
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 5), "000") &
                                                         Format(Mid(lstrCodCli, 6, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 5), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "MELVODEX" Then
                                            lstrCodCli = Format(Strings.Right(lstrDbCod, 6), "000000")
                                        Else
                                            lstrCodCli = "001" & Format(Mid(lstrCodCli, 6, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 5), "0000000")
                                        End If

                                    Case "237" 'BRADESCO
                                        If gstrEmpresa_Sigla = "PELTANIX" Then
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 5), "000") &
                                                         Format(Mid(lstrCodCli, 6, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "BELVARIA" Then
                                            lstrCodCli = Format(Strings.Left(Replace(Mid(lstrLinha, 2, 25), " ", ""), 3), "000") &
                                                         Format(Mid(Replace(Mid(lstrLinha, 2, 25), " ", ""), 4, 2), "00") &
                                                         Format(Mid(Replace(Mid(lstrLinha, 2, 25), " ", ""), 6), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "MELVODEX" Then
                                            lstrCodCli = Format(Strings.Right(lstrDbCod, 6), "000000")
                                        Else
                                            lstrCodCli = "001" & Format(Mid(lstrCodCli, 7, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        End If

                                    Case "104"
                                        If gstrEmpresa_Sigla = "PELTANIX" Then
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 5), "000") &
                                                         Format(Mid(lstrCodCli, 6, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "BELVARIA" Then
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 6), "000") &
                                                         Format(Mid(lstrCodCli, 7, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "MELVODEX" Then
                                            lstrCodCli = Format(Strings.Right(lstrDbCod, 6), "000000")
                                        ElseIf gstrEmpresa_Sigla = "NORSAVEL" Then
                                            ' From 000001234567 the NORSAVEL rebuild gives 000, 01
                                            ' and 234567, or 00001234567; the split below then
                                            ' yields sigla 000, unit 01 and parcel 234567, and the
                                            ' sigla is later shown as 001.
                                            lstrCodCli = Mid(lstrCodCli, 2, 3) & Mid(lstrCodCli, 5, 2) & Strings.Right(lstrCodCli, 6)
                                        Else
                                            lstrCodCli = "001" & Format(Mid(lstrCodCli, 7, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        End If

                                    Case "756"
                                        If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "MELVODEX" Then
                                            lstrCodCli = Strings.Left(Strings.Right(lstrCodCli, 9), 3) &
                                                         Mid(Strings.Right(lstrCodCli, 9), 4, 2) &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "ALNETO" Then
                                            lstrCodCli = Format(Strings.Right(lstrDbCod, 6), "000000")
                                        ElseIf gstrEmpresa_Sigla = "NORSAVEL" Then
                                            ' Same eleven-character NORSAVEL rebuild for bank 756.
                                            lstrCodCli = Mid(lstrCodCli, 2, 3) & Mid(lstrCodCli, 5, 2) & Strings.Right(lstrCodCli, 6)
                                        Else
                                            lstrCodCli = ""
                                        End If
                                    Case "748"
                                        If gstrEmpresa_Sigla = "PRITAVEX" Then
                                            lstrCodCli = Strings.Left(Strings.Right(lstrCodCli, 9), 3) &
                                                       Mid(Strings.Right(lstrCodCli, 9), 4, 2) &
                                                       Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        Else
                                            lstrCodCli = ""
                                        End If
                                    Case "399"
                                        If gstrEmpresa_Sigla = "BELVARIA" Then
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 6), "000") &
                                             Format(Mid(lstrCodCli, 7, 2), "00") &
                                             Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "MELVODEX" Then
                                            lstrCodCli = Format(Strings.Right(lstrDbCod, 6), "000000")
                                        Else
                                            lstrCodCli = "001" & Format(Mid(lstrCodCli, 7, 2), "00") &
                                            Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        End If
                                    Case "341"
                                        If gstrEmpresa_Sigla = "BELVARIA" Then
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 6), "000") &
                                             Format(Mid(lstrCodCli, 7, 2), "00") &
                                             Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "MELVODEX" Then
                                            lstrCodCli = Format(Strings.Right(lstrDbCod, 6), "000000")
                                        Else
                                            lstrCodCli = "001" & Format(Mid(lstrCodCli, 7, 2), "00") &
                                            Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        End If
                                    Case "033"
                                        If gstrEmpresa_Sigla = "BELVARIA" Then
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 6), "000") &
                                                         Format(Mid(lstrCodCli, 7, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                                            lstrCodCli = Format(Strings.Right(lstrDbCod, 6), "000000")
                                        Else
                                            lstrCodCli = "001" & Format(Mid(lstrCodCli, 7, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        End If
                                    Case "356"
                                        If gstrEmpresa_Sigla = "BELVARIA" Then
                                            lstrCodCli = Format(Strings.Left(lstrCodCli, 6), "000") &
                                                         Format(Mid(lstrCodCli, 7, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        ElseIf gstrEmpresa_Sigla = "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                                            ' The new layout takes the code from the last six
                                            ' characters of columns 7-12, as the other MELVODEX
                                            ' cases do.
                                            lstrCodCli = Format(Strings.Right(lstrDbCod, 6), "000000")
                                        Else
                                            lstrCodCli = Format(Mid(lstrCodCli, 2, 3), "000") &
                                                         Format(Mid(lstrCodCli, 5, 2), "00") &
                                                         Format(Strings.Right(lstrCodCli, 4), "0000000")
                                        End If

                                End Select

                                ' Unlike the old layout, the parcel is cut to the first six
                                ' characters: a twelve-character code 001230004567 gives 001230.
                                If gstrEmpresa_Sigla = "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                                    lstrSigla = "000"
                                    lstrUnid = "00"
                                    lstrParc = Format(Mid(lstrCodCli, 1, 6), "000000")
                                Else
                                    ' Same three, two and six split as in the old layout.
                                    lstrSigla = Format(Mid(lstrCodCli, 1, 3), "000")
                                    lstrUnid = Format(Mid(lstrCodCli, 4, 2), "00")
                                    lstrParc = Format(Strings.Right(Mid(lstrCodCli, 6, 7), 6), "000000")
                                End If

                                ' Same document-number rules as in the old layout.
                                If lstrOrigem = "DEBITOS AUTOMATICOS DE FATURAS DE ENERGIA ELETRICA" Then
                                    lstrNroDoc = txtMesAno.Text
                                    lintNroFatura = 0
                                Else
                                    ' Every client company except MELVODEX takes this branch.
                                    If gstrEmpresa_Sigla <> "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then

                                        lstrNroDoc = Trim(Mid(lstrOrigem, 1, 2) & "/" & Mid(lstrOrigem, 3, 4))
                                        lintNroFatura = Val(Mid(lstrOrigem, 7, 9))
                                    Else

                                        lstrNroDoc = lstrCliCod
                                        lintNroFatura = Val(Mid(lstrOrigem, 7, 9))

                                    End If

                                End If

                                If gstrEmpresa_Sigla <> "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                                    If lstrSigla = "000" Then lstrSigla = "001"
                                End If

                                With mfgDados

                                    .Rows = .Rows + 1
                                    ' The new layout keys F rows by sigla, unit and parcel joined
                                    ' by dots, such as 001.23.004567.
                                    .TextMatrix(.Rows - 1, 0) = lstrSigla & "." & lstrUnid & "." & lstrParc
                                    .TextMatrix(.Rows - 1, 1) = Format(CStr(lintNroFatura), "000000000") & " - " & lstrNroDoc
                                    .TextMatrix(.Rows - 1, 2) = ldgcDtDoc
                                    .TextMatrix(.Rows - 1, 3) = ldgcDtDoc
                                    .TextMatrix(.Rows - 1, 4) = Format(ldblTotDoc, "Standard")
                                    .TextMatrix(.Rows - 1, 5) = Format(ldblAbat, "Standard")
                                    .TextMatrix(.Rows - 1, 6) = lstrSubServ
                                    .TextMatrix(.Rows - 1, 7) = lstrEquCod
                                    .TextMatrix(.Rows - 1, 8) = lstrFase & " - " & DbCodToDescri(lstrFase, "")
                                    .TextMatrix(.Rows - 1, 9) = lstrReMvPo & " - " & IIf(lstrReMvPo = "0", "Normal", "Cancelado")
                                    .TextMatrix(.Rows - 1, 10) = ""
                                    .TextMatrix(.Rows - 1, 11) = ""
                                    .TextMatrix(.Rows - 1, 12) = ""
                                    .TextMatrix(.Rows - 1, 13) = lstrNumLin
                                    .TextMatrix(.Rows - 1, 14) = ""
                                    .TextMatrix(.Rows - 1, 15) = ""
                                End With

                                ' Same Ef, Db and Nd accumulation as in the old layout.
                                txtEfReg.Text = CStr(CInt(txtEfReg.Text) + 1)
                                txtEfVlr.Text = Format(CDbl(txtEfVlr.Text) + ldblTotDoc, "Standard")
                                txtEfTax.Text = Format(CDbl(txtEfTax.Text) + ldblAbat, "Standard")
                                If lstrFase = "00" Or lstrFase = "31" Then
                                    txtDbReg.Text = CStr(CInt(txtDbReg.Text) + 1)
                                    txtDbVlr.Text = Format(CDbl(txtDbVlr.Text) + ldblTotDoc, "Standard")
                                    txtDbTax.Text = Format(CDbl(txtDbTax.Text) + ldblAbat, "Standard")
                                Else
                                    txtNdReg.Text = CStr(CInt(txtNdReg.Text) + 1)
                                    txtNdVlr.Text = Format(CDbl(txtNdVlr.Text) + ldblTotDoc, "Standard")
                                    txtNdTax.Text = Format(CDbl(txtNdTax.Text) + ldblAbat, "Standard")
                                End If
                            End If

                        Case "G"

                            ' Same filter and field columns as the G case of the old layout; only
                            ' the company chain differs, with NORSAVEL in place of MIDARIA.
                            If strTipoServ = "Guiche" Then

                                lstrGuiche = RTrim(Mid(lstrLinha, 2, 20))
                                lstrNroDoc = Trim(Mid(lstrLinha, 22, 8))
                                lstrNroDoc = IIf(IsNumeric(Mid(lstrNroDoc, 7, 2)), Mid(lstrNroDoc, 7, 2), "00") & "/" & IIf(IsNumeric(Mid(lstrNroDoc, 5, 2)), Mid(lstrNroDoc, 5, 2), "00") & "/" & IIf(IsNumeric(Mid(lstrNroDoc, 1, 4)), Mid(lstrNroDoc, 1, 4), "0000")
                                ldgcDtDoc = IIf(IsDate(lstrNroDoc), lstrNroDoc, "01/01/1900")
                                lstrDtFim = Trim(Mid(lstrLinha, 30, 8))
                                lstrDtFim = IIf(IsNumeric(Mid(lstrDtFim, 7, 2)), Mid(lstrDtFim, 7, 2), "00") & "/" & IIf(IsNumeric(Mid(lstrDtFim, 5, 2)), Mid(lstrDtFim, 5, 2), "00") & "/" & IIf(IsNumeric(Mid(lstrDtFim, 1, 4)), Mid(lstrDtFim, 1, 4), "0000")

                                ldgcDtPag = IIf(IsDate(lstrDtFim), lstrDtFim, "01/01/1900")
                                lstrReMvPo = Trim(Mid(lstrLinha, 38, 44))
                                ldblValor = Mid(lstrLinha, 82, 12) / 100
                                ldblTaxa = IIf(Len(Trim(Mid(lstrLinha, 94, 7))) = 0, 0, Mid(lstrLinha, 94, 7)) / 100
                                lstrRePoMv = Trim(Mid(lstrLinha, 101, 8))
                                lstrTipoDoc = Trim(Mid(lstrLinha, 109, 8))
                                ' As in the old layout, this compares against the sigla left by
                                ' the previous detail row.
                                If Strings.Left(lstrTipoDoc, 3) = lstrSigla Then
                                    lstrTipoDoc = Strings.Right(lstrTipoDoc, Len(lstrTipoDoc) - 3)
                                End If
                                lstrTipoMov = Trim(Mid(lstrLinha, 117, 1))
                                lstrDescri = Trim(Mid(lstrLinha, 118, 32)) 'Usado para atrelar ao objeto descriOrigem de baixas s/ doc de cobrança ou créditos
                                lstrTipBaixa = Trim(Mid(lstrLinha, 141, 1))
                                lstrNumLin = CStr(lintLin)

                                lstrCliCod = Mid(lstrReMvPo, 33, 12)


                                ' Same two-digit value as in the old layout, read from positions
                                ' 29-30 of the trimmed reference.
                                llngUF = Val(Strings.Left(Strings.Right(Mid(lstrReMvPo, 20, 13), 4), 2))
                                If gstrEmpresa_Sigla = "PRITAVEX" Then
                                    If llngUF <= 12 Then
                                        lstrDbCod = Val(Mid(lstrReMvPo, 20, 9))
                                        lstrNroDoc = Trim(Mid(lstrReMvPo, 29, 2) & "/" & IIf(Val(Mid(lstrReMvPo, 31, 2)) < 50, "20" & Mid(lstrReMvPo, 31, 2), "19" & Mid(lstrReMvPo, 31, 2)))
                                        lstrSigla = Mid(Trim(lstrReMvPo), 33, 3)
                                        lstrParc = Mid(Trim(lstrReMvPo), 36, 2)
                                        lstrMesAno = Mid(Trim(lstrReMvPo), 38, 7)
                                    Else
                                        lstrDbCod = Val(Mid(lstrReMvPo, 20, 5))
                                        lstrNroDoc = Trim(Mid(lstrReMvPo, 27, 2) & "/" & Mid(lstrReMvPo, 29, 4))
                                        lstrSigla = Mid(Trim(lstrReMvPo), 33, 3)
                                        lstrParc = Mid(Trim(lstrReMvPo), 36, 2)
                                        lstrMesAno = Mid(Trim(lstrReMvPo), 38, 6)
                                    End If
                                ElseIf gstrEmpresa_Sigla = "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                                    If llngUF <= 12 Then
                                        lstrDbCod = "000000000"
                                        lstrNroDoc = Trim(Mid(lstrReMvPo, 41, 2) & "/" & IIf(Val(Mid(lstrReMvPo, 43, 2)) < 50, "20" & Mid(lstrReMvPo, 43, 2), "19" & Mid(lstrReMvPo, 43, 2)))
                                        lstrSigla = "000"
                                        lstrUnid = "00"
                                        lstrMesAno = Mid(Trim(lstrReMvPo), 35, 6)
                                    Else
                                        lstrDbCod = "000000"
                                        lstrNroDoc = Trim(Mid(lstrReMvPo, 41, 2) & "/" & IIf(Val(Mid(lstrReMvPo, 43, 2)) < 50, "20" & Mid(lstrReMvPo, 43, 2), "19" & Mid(lstrReMvPo, 43, 2)))
                                        lstrSigla = "0000"
                                        lstrUnid = "00"
                                        lstrMesAno = Mid(Trim(lstrReMvPo), 35, 6)
                                    End If
                                ElseIf gstrEmpresa_Sigla = "PELTANIX" Or gstrEmpresa_Sigla = "SELRITRA" Then
                                    lstrDbCod = Val(Mid(lstrReMvPo, 20, 5))
                                    lstrNroDoc = Trim(Mid(lstrReMvPo, 27, 2) & "/" & Mid(lstrReMvPo, 29, 4))
                                    lstrSigla = Mid(Trim(lstrReMvPo), 33, 3)
                                    lstrParc = Mid(Trim(lstrReMvPo), 36, 2)
                                    lstrMesAno = Mid(Trim(lstrReMvPo), 38, 6)

                                ElseIf gstrEmpresa_Sigla = "BELVARIA" Then
                                    lstrDbCod = Val(Mid(lstrReMvPo, 20, 7))
                                    lstrNroDoc = Trim(Mid(lstrReMvPo, 28, 2) & "/" & Mid(lstrReMvPo, 30, 4))
                                    lstrSigla = Mid(Trim(lstrReMvPo), 34, 3)
                                    lstrParc = Mid(Trim(lstrReMvPo), 37, 2)
                                    lstrMesAno = Mid(Trim(lstrReMvPo), 39, 6)

                                ElseIf gstrEmpresa_Sigla = "NORSAVEL" Then
                                    ' NORSAVEL with a value of exactly 20 uses the five-digit
                                    ' layout shared with PELTANIX.
                                    If llngUF = 20 Then
                                        lstrDbCod = Val(Mid(lstrReMvPo, 20, 5))
                                        lstrNroDoc = Trim(Mid(lstrReMvPo, 27, 2) & "/" & Mid(lstrReMvPo, 29, 4))
                                        lstrSigla = Mid(Trim(lstrReMvPo), 33, 3)
                                        lstrParc = Mid(Trim(lstrReMvPo), 36, 2)
                                        lstrMesAno = Mid(Trim(lstrReMvPo), 38, 6)
                                    Else
                                        ' Otherwise the three characters at 34-36 decide between
                                        ' two layouts.
                                        lstrSigla = Mid(Trim(lstrReMvPo), 34, 3)
                                        ' The string is compared with 1 as a number, so a sigla of
                                        ' 002 or more picks the layout below and 001 or 000 picks
                                        ' the Else; text that is not a number raises and ends the
                                        ' read in the Catch.
                                        If lstrSigla > 1 Then
                                            lstrSigla = Mid(Trim(lstrReMvPo), 33, 3)
                                            ' This layout starts the seven-digit number at 22,
                                            ' takes the two-digit year at 31-32 with the same
                                            ' 20/19 rule, and reads sigla 33-35, parcel 36-37 and
                                            ' a seven-character month/year at 38-44.
                                            lstrDbCod = Val(Mid(lstrReMvPo, 22, 7))
                                            lstrNroDoc = Trim(Mid(lstrReMvPo, 29, 2) & "/" & IIf(Val(Mid(lstrReMvPo, 31, 2)) < 50, "20" & Mid(lstrReMvPo, 31, 2), "19" & Mid(lstrReMvPo, 31, 2)))
                                            lstrParc = Mid(Trim(lstrReMvPo), 36, 2)
                                            lstrMesAno = Mid(Trim(lstrReMvPo), 38, 7)
                                        Else
                                            ' The Else keeps the sigla read from 34-36 and reads
                                            ' the rest in the BELVARIA positions.
                                            lstrDbCod = Val(Mid(lstrReMvPo, 20, 7))
                                            lstrNroDoc = Trim(Mid(lstrReMvPo, 28, 2) & "/" & Mid(lstrReMvPo, 30, 4))
                                            lstrParc = Mid(Trim(lstrReMvPo), 37, 2)
                                            ' Padded with a leading 0 to seven characters, the
                                            ' same length read in the other NORSAVEL layout.
                                            lstrMesAno = "0" & Mid(Trim(lstrReMvPo), 39, 6)
                                        End If
                                    End If
                                End If

                                ' Same 000 to 001 rule as for the F rows.
                                If gstrEmpresa_Sigla <> "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                                    If lstrSigla = "000" Then
                                        lstrSigla = "001"
                                    End If
                                End If
                                With mfgDados
                                    .Rows = .Rows + 1
                                    ' Key built as in the G rows of the old layout.
                                    .TextMatrix(.Rows - 1, 0) = lstrSigla & "." & lstrParc & "." & lstrMesAno
                                    ' Format pads the number to nine digits, so the zero strings
                                    ' set for MELVODEX and ALNETO show as 000000000.
                                    .TextMatrix(.Rows - 1, 1) = Format(CStr(lstrDbCod), "000000000") & " - " & lstrNroDoc
                                    .TextMatrix(.Rows - 1, 2) = ldgcDtDoc
                                    .TextMatrix(.Rows - 1, 3) = ldgcDtPag
                                    .TextMatrix(.Rows - 1, 5) = Format(ldblValor, "Standard")
                                    .TextMatrix(.Rows - 1, 6) = Format(ldblTaxa, "Standard")
                                    .TextMatrix(.Rows - 1, 7) = lstrSubServ
                                    .TextMatrix(.Rows - 1, 8) = lstrTipoDoc
                                    .TextMatrix(.Rows - 1, 9) = lstrTipoMov & " - " & ArCodToDescri$(lstrTipoMov, "") & " / " & IIf(lstrTipBaixa = "1", "Dinheiro", IIf(lstrTipBaixa = "2", "Cheque", "Não Identificado"))
                                    .TextMatrix(.Rows - 1, 10) = ""
                                    .TextMatrix(.Rows - 1, 11) = ""
                                    .TextMatrix(.Rows - 1, 12) = ""
                                    .TextMatrix(.Rows - 1, 13) = lstrNumLin
                                    .TextMatrix(.Rows - 1, 14) = ""
                                    .TextMatrix(.Rows - 1, 15) = ""
                                End With

                                ' As in the old layout, G rows add only to the Ef totals.
                                txtEfReg.Text = CStr(CInt(txtEfReg.Text) + 1)
                                txtEfVlr.Text = Format(CDbl(txtEfVlr.Text) + ldblValor, "Standard")
                                txtEfTax.Text = Format(CDbl(txtEfTax.Text) + ldblTaxa, "Standard")

                            End If
                            ' As in the old layout, every G line sets the flag.
                            lblnDet = True

                        Case "Z"

                            ' Same Z handling as in the old layout.
                            lstrSubServ = Mid(lstrLinha, 2, 6)


                            If Len(Trim(CDbl(ldblAlp))) = 0 Then
                                ldblAlp = Mid(lstrLinha, 8, 17) / 100
                            End If


                            txtDbVlr.Text = Format(txtDbVlr.Text, "Standard")
                            txtNdVlr.Text = Format(txtNdVlr.Text, "Standard")
                            txtEfVlr.Text = Format(txtEfVlr.Text, "Standard")
                            txtEfTax.Text = Format(txtEfTax.Text, "Standard")
                            txtReVlr.Text = Format(txtReVlr.Text, "Standard")
                            txtReTax.Text = Format(txtReTax.Text, "Standard")

                            txtDpVlr.Text = Format(txtDpVlr.Text, "Standard")
                            txtDpTax.Text = Format(txtDpTax.Text, "Standard")
                            ' Clearing the flag here means a file whose last G line is followed by
                            ' a Z line returns False.
                            lblnDet = False

                    End Select
                End If

            Next

            ' Reached only when every requested line was read; the flag left by the last G or Z
            ' line becomes the result.
            FileClose(1)
            EncheGrade = lblnDet

            ' Mode 2 is sent only on this path.
            BarraProgresso(ProgressBar, lblPerc, lblInfo, 2, 0, "")

        Catch lobjErr As Exception
            ' Rows and totals written before the error stay on the form, and the function returns
            ' False because its result is assigned only after the loop. Err.Description carries
            ' the message of the caught exception.
            FileClose(1)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EncheGrade" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

End Class
