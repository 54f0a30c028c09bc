' Saves the manual meter readings typed into the mfgLeitura grid as monthly reading records, one
' grid row at a time. For each row it reads cells by fixed column index, looks the unit up with
' RepositorioUCFaturamento.Select_22 to get route, address, city, consumer id and connection date,
' then counts existing readings for the same zone, book, account, unit and reading date. With a
' match it updates through lUpdate_2, logs the prior and new values through SetLogLeimensal and
' may offer to delete the record; without one it inserts a STATUS 3 record through lInsert. Form
' controls are disabled first and re-enabled on every exit path, and the grid is emptied after a
' successful run.
Imports AxMSFlexGridLib
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmLeituraManual
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole save synchronously on the UI thread; the form-level flag iblnExiste and
    ''' answer vResp decide whether anything is written at all.
    ''' </summary>
    Private Sub cmdGravar_Click(ByVal eventSender As System.Object, ByVal _
	eventArgs As System.EventArgs) Handles cmdGravar.Click
        ' Any exception from a cell conversion or a repository call stops the loop at that row;
        ' rows already written before it stay written.
        Try

            ' Working variables are overwritten for each grid row, so no value from a previous row
            ' is meant to survive into the next.
            Dim bVerificado, bMediaCritica As Boolean
            Dim iUnidadeId, i, iConsId As Integer
            Dim sZona, sLivro, sConta, sRota, sEndereco, sSeq, sSit, sMedidor, sNome, sLeitAnt, sLeitAtual, sKvarh, sKVarhAtual, sMunicip, sOcorrenc, sConsId, sUnidId As String
            Dim dAguaY As Double
            Dim dtLeitura As Date
            Dim sMedia As Short
            Dim iMicro_Geracao As Short

            Dim sLeitReversoAnt, sLeitReversoAtual, sKwhReversoRes As String
            Dim dKwhReverso, dLeitAnterioReversoPonta, dLeitAtualReversoPonta, dResiduoReversoPonta As Double
            Dim dKwhReversoPonta, dLeitAnteriorReversoIntermediario, dLeitAtualReversoIntermediario As Double
            Dim dResiduoReversoIntermediario, dKwhReversoIntermediario, dLeitAnteriorReversoForaPonta, dLeitAtualReversoForaPonta As Double
            Dim dResiduoReversoForaPonta, dKwhReversoForaPonta As Double
            Dim sLeitIrriganteAnt, sLeitIrriganteAtual As String
            Dim iKwhIrriganted_Res, dKwhIrriganted As Double
            Dim iIrrigante As Short
            Dim sLeitAntPonta, sleitAtPonta, sLeitAntInt, sleitAtInt, sLeitAntFPonta, sleitAtFPonta As String

            Dim dKwhPonta, dKwhIntermediario, dKwhForaPonta As Double
            Dim dResPonta, dResIntermediario, dResForaPonta As Double
            Dim i_AguaX, i_AguaY, dConsIdGrade, dDtLeituraGrade As Double



            ' Both repositories are created once per click and reused for every grid row and every
            ' matching unit.
            Dim repositorioUCFaturamento As RepositorioUCFaturamento = New RepositorioUCFaturamento
            Dim repositorioLeitmensal As RepositorioLeitmensal = New RepositorioLeitmensal


            ' Late-bound holders: lDados is iterated as EntidadeUCFaturamento items and
            ' lDadosLeitura is indexed to take its first element.
            Dim lDados As Object
            Dim lDadosLeitura As Object
            Dim entidadeUCFaturamento As New EntidadeUCFaturamento
            ' entidadeLeitmensal is one object shared by every row, so a property set in one
            ' branch, such as STATUS or SIT, keeps its value for later rows unless that row
            ' reassigns it.
            Dim entidadeLeitmensal As New entidadeLeitmensal
            ' Carries the key used to fetch the existing record, and is then replaced by that
            ' fetched record so it can act as the before-image for the log.
            Dim entidadeLeitLogmensal As New entidadeLeitmensal


            ' Disables input while saving so the grid cannot be edited mid-loop, which matters
            ' because DoEvents below lets UI messages run.
            HabilitaCampo(False)

            ' vResp is only asked for when the route already exists; otherwise it keeps whatever
            ' value it had, and the check below relies on Not iblnExiste instead.
            If iblnExiste Then
                vResp = MessageBox.Show("Já existe esta rota no arquivo de leituras! Deseja substituir as leituras?", "Informação", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            End If




            ' Saving proceeds on a Yes answer or when the route is new; No or Cancel skip straight
            ' to resetting the progress bar and re-enabling the controls.
            If vResp = MsgBoxResult.Yes Or Not iblnExiste Then
                With mfgLeitura
                    ' Starts the progress display using Rows - 1, the number of data rows below
                    ' the header.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows - 1, "")

                    ' Row 0 is the header, so data starts at 1; with only the header present the
                    ' loop does nothing and the completion message is still shown.
                    For i = 1 To .Rows - 1

                        ' A cell counts as checked only when it holds exactly "þ"; empty or any
                        ' other text gives False. Column 98 is read the same way on the next line.
                        bVerificado = CBool(IIf(mfgLeitura.TextMatrix(i, 0) = "þ", 1, 0))
                        bMediaCritica = CBool(IIf(mfgLeitura.TextMatrix(i, 98) = "þ", 1, 0))
                        ' The unit id from column 97 is part of every lookup key; empty or
                        ' non-numeric text makes CInt throw and ends the save at this row.
                        iUnidadeId = CInt(mfgLeitura.TextMatrix(i, 97))
                        sZona = mfgLeitura.TextMatrix(i, 1)
                        sLivro = mfgLeitura.TextMatrix(i, 2)
                        sConta = mfgLeitura.TextMatrix(i, 3)

                        sNome = mfgLeitura.TextMatrix(i, 4)
                        sSit = mfgLeitura.TextMatrix(i, 5)
                        sMedidor = mfgLeitura.TextMatrix(i, 6)
                        sSeq = mfgLeitura.TextMatrix(i, 7)
                        sLeitAnt = mfgLeitura.TextMatrix(i, 8)
                        sLeitAtual = mfgLeitura.TextMatrix(i, 9)
                        ' Blank or whitespace-only cells become 0, otherwise CDbl parses the text
                        ' with the current culture; non-numeric text throws. Column 12 follows the
                        ' same rule.
                        dAguaY = CDbl(IIf(Len(Trim(mfgLeitura.TextMatrix(i, 10))) = 0, 0, mfgLeitura.TextMatrix(i, 10)))
                        sKVarhAtual = mfgLeitura.TextMatrix(i, 11)
                        i_AguaX = CDbl(IIf(Len(Trim(mfgLeitura.TextMatrix(i, 12))) = 0, 0, mfgLeitura.TextMatrix(i, 12)))
                        sKvarh = mfgLeitura.TextMatrix(i, 13)
                        sConsId = mfgLeitura.TextMatrix(i, 14)
                        ' Val reads only the leading number and ignores the rest, for example
                        ' "12abc" gives 12 and "" gives 0; the result is stored back as text.
                        sUnidId = Val(mfgLeitura.TextMatrix(i, 15))
                        ' Val then CShort rounds half to even, so "2.5" becomes 2 and "3.5"
                        ' becomes 4; values beyond the Short range throw.
                        sMedia = CShort(Val(mfgLeitura.TextMatrix(i, 16)))
                        ' Stored as the text of the parsed number, so a blank occurrence cell is
                        ' saved as "0".
                        sOcorrenc = Val(mfgLeitura.TextMatrix(i, 17))
                        
                        If sZona & sLivro & sConta = "00309000009" Then
                        	sConta = sConta
                        End If

                        'campos do caderno de leitura
                        iMicro_Geracao = CShort(mfgLeitura.TextMatrix(i, 70))
                        ' Reads the reverse-energy columns 71 to 74; the kWh and residue values
                        ' pass through Val, so blank cells yield 0 rather than an error.
                        sLeitReversoAnt = mfgLeitura.TextMatrix(i, 71)
                        sLeitReversoAtual = mfgLeitura.TextMatrix(i, 72)
                        dKwhReverso = Val(mfgLeitura.TextMatrix(i, 73))
                        sKwhReversoRes = Val(mfgLeitura.TextMatrix(i, 74))

                        ' Columns 100 to 111 are parsed with CDbl and no blank guard, so each of
                        ' these cells must hold a number or the row throws.
                        dLeitAnterioReversoPonta = CDbl(mfgLeitura.TextMatrix(i, 100))
                        dLeitAtualReversoPonta = CDbl(mfgLeitura.TextMatrix(i, 101))
                        dResiduoReversoPonta = CDbl(mfgLeitura.TextMatrix(i, 102))
                        dKwhReversoPonta = CDbl(mfgLeitura.TextMatrix(i, 103))
                        dLeitAnteriorReversoIntermediario = CDbl(mfgLeitura.TextMatrix(i, 104))
                        dLeitAtualReversoIntermediario = CDbl(mfgLeitura.TextMatrix(i, 105))
                        dResiduoReversoIntermediario = CDbl(mfgLeitura.TextMatrix(i, 106))
                        dKwhReversoIntermediario = CDbl(mfgLeitura.TextMatrix(i, 107))
                        dLeitAnteriorReversoForaPonta = CDbl(mfgLeitura.TextMatrix(i, 108))
                        dLeitAtualReversoForaPonta = CDbl(mfgLeitura.TextMatrix(i, 109))
                        dResiduoReversoForaPonta = CDbl(mfgLeitura.TextMatrix(i, 110))
                        dKwhReversoForaPonta = CDbl(mfgLeitura.TextMatrix(i, 111))


                        If dKwhReverso > 0 Then
                            dKwhReverso = dKwhReverso
                        End If


                        ' Irrigation readings stay as text here and are normalised when copied to
                        ' the entity.
                        sLeitIrriganteAnt = mfgLeitura.TextMatrix(i, 76)
                        sLeitIrriganteAtual = mfgLeitura.TextMatrix(i, 77)
                        dKwhIrriganted = Val(mfgLeitura.TextMatrix(i, 78))
                        iKwhIrriganted_Res = Val(mfgLeitura.TextMatrix(i, 79))
                        ' CShort without a guard, so column 80 must be numeric and within the
                        ' Short range.
                        iIrrigante = CShort(mfgLeitura.TextMatrix(i, 80))

                        ' Columns 81 to 86 hold previous and current readings per tariff period
                        ' and are kept as raw text until normalised below.
                        sLeitAntPonta = mfgLeitura.TextMatrix(i, 81)

                        sleitAtPonta = mfgLeitura.TextMatrix(i, 82)

                        sLeitAntInt = mfgLeitura.TextMatrix(i, 83)

                        sleitAtInt = mfgLeitura.TextMatrix(i, 84)

                        sLeitAntFPonta = mfgLeitura.TextMatrix(i, 85)

                        sleitAtFPonta = mfgLeitura.TextMatrix(i, 86)

                        ' IsNumeric protects these period values: anything non-numeric, including
                        ' blank, becomes 0 instead of throwing. The same applies to columns 88 to
                        ' 92.
                        dKwhPonta = CDbl(IIf(IsNumeric(mfgLeitura.TextMatrix(i, 87)), mfgLeitura.TextMatrix(i, 87), 0))

                        dKwhIntermediario = CDbl(IIf(IsNumeric(mfgLeitura.TextMatrix(i, 89)), mfgLeitura.TextMatrix(i, 89), 0))

                        dKwhForaPonta = CDbl(IIf(IsNumeric(mfgLeitura.TextMatrix(i, 91)), mfgLeitura.TextMatrix(i, 91), 0))

                        dResPonta = CDbl(IIf(IsNumeric(mfgLeitura.TextMatrix(i, 88)), mfgLeitura.TextMatrix(i, 88), 0))

                        dResIntermediario = CDbl(IIf(IsNumeric(mfgLeitura.TextMatrix(i, 90)), mfgLeitura.TextMatrix(i, 90), 0))

                        dResForaPonta = CDbl(IIf(IsNumeric(mfgLeitura.TextMatrix(i, 92)), mfgLeitura.TextMatrix(i, 92), 0))


                        ' Columns 93 to 95 go through plain CDbl, so blank or non-numeric text
                        ' there aborts the save at this row.
                        i_AguaY = CDbl(mfgLeitura.TextMatrix(i, 93))
                        dConsIdGrade = CDbl(mfgLeitura.TextMatrix(i, 94))

                        dDtLeituraGrade = CDbl(mfgLeitura.TextMatrix(i, 95))

                        ' Zone, book, account and unit id together are the key Select_22 uses to
                        ' find the billing unit.
                        entidadeUCFaturamento.ZONA = sZona
                        entidadeUCFaturamento.LIVRO = sLivro
                        entidadeUCFaturamento.CONTA = sConta

                        entidadeUCFaturamento.ID = iUnidadeId

                        ' Each returned unit drives one pass of the inner loop: no match means the
                        ' row is not saved, and several matches save it once per match.
                        lDados = repositorioUCFaturamento.Select_22(entidadeUCFaturamento)

                        Dim j As Object = 1
                        For Each ucFaturamento As EntidadeUCFaturamento In lDados
                            With ucFaturamento
                                ' DBNull fields fall back to defaults: route "00000000", empty
                                ' address and city, consumer id 0, and connection date 1900-01-01.
                                sRota = IIf(Information.IsDBNull(.ROTA), "00000000", .ROTA)
                                sEndereco = IIf(Information.IsDBNull(.END), "", .END)
                                sMunicip = IIf(Information.IsDBNull(.CIDADE), "", .CIDADE)
                                iConsId = IIf(Information.IsDBNull(.CONS_ID), 0, .CONS_ID)
                                ' The 1900-01-01 fallback lies far more than 15 days before any
                                ' reading date, so the short-period prompt below never appears for
                                ' units without a connection date.
                                dtLeitura = IIf(Information.IsDBNull(.DATA_LIGACAO), "1900-01-01", .DATA_LIGACAO)

                                ' The lookup key is the same four fields plus the reading date
                                ' chosen in dtpLeitura.
                                entidadeLeitLogmensal.ZONA = sZona
                                entidadeLeitLogmensal.LIVRO = sLivro
                                entidadeLeitLogmensal.CONTA = sConta
                                entidadeLeitLogmensal.UNID_ID = iUnidadeId
                                entidadeLeitLogmensal.DT_LEIT = dtpLeitura.Value

                                ' Fetches the existing reading before it is changed, so the log
                                ' can compare old and new values.
                                lDadosLeitura = repositorioLeitmensal.Select_1(entidadeLeitLogmensal)


                                entidadeLeitmensal.ZONA = sZona
                                entidadeLeitmensal.LIVRO = sLivro
                                entidadeLeitmensal.CONTA = sConta
                                entidadeLeitmensal.UNID_ID = iUnidadeId
                                entidadeLeitmensal.DT_LEIT = dtpLeitura.Value

                                ' SelectCount returns a table whose first cell holds the number of
                                ' readings already stored for this key.
                                Dim rdoCount As DataTable = repositorioLeitmensal.SelectCount(entidadeLeitmensal)

                                ' A count above zero means a reading exists and is updated; zero
                                ' leads to an insert.
                                If System.Convert.ToInt32(rdoCount.Rows(0).ItemArray(0).ToString) > 0 Then

                                    ' Only the first existing record is kept as the before-image,
                                    ' even when the count is higher.
                                    entidadeLeitLogmensal = lDadosLeitura(0)

                                    entidadeLeitmensal.ROTA = sRota
                                    entidadeLeitmensal.SEQ = sSeq
                                    entidadeLeitmensal.CONS_ID = iConsId
                                    entidadeLeitmensal.MEDIDOR = sMedidor
                                    ' Blank becomes 0, and both "," and "." are stripped so
                                    ' readings are saved as plain digits, for example "1.234"
                                    ' becomes "1234" and "12,5" becomes "125".
                                    entidadeLeitmensal.LEIT_ANT = Replace(Replace(IIf(sLeitAnt = "", 0, sLeitAnt), ",", ""), ".", "")
                                    entidadeLeitmensal.LEIT_ATUAL = Replace(Replace(IIf(sLeitAtual = "", 0, sLeitAtual), ",", ""), ".", "")
                                    entidadeLeitmensal.CONSUMO = Replace(Replace(IIf(sKVarhAtual = "", 0, sKVarhAtual), ",", ""), ".", "")
                                    entidadeLeitmensal.MEDKVARH = sKvarh
                                    ' KVARH is filled from the grid's column 14 value and
                                    ' KVARHATUAL from column 15, with blank text becoming 0.
                                    entidadeLeitmensal.KVARH = IIf(Trim(sConsId) = "", 0, sConsId)
                                    entidadeLeitmensal.KVARHATUAL = IIf(Trim(sUnidId) = "", 0, sUnidId)
                                    entidadeLeitmensal.OCORRENC = sOcorrenc
                                    ' CStr of a Double follows the current culture; swapping ","
                                    ' for "." stores a dot decimal, so 12,5 becomes "12.5".
                                    entidadeLeitmensal.RESIDUO = Replace(CStr(dAguaY), ",", ".")
                                    ' Single quotes are written with a backslash before them, for
                                    ' example "Rua D'Oeste" becomes "Rua D\'Oeste"; an empty
                                    ' address is left as is.
                                    entidadeLeitmensal.ENDERECO = IIf(sEndereco = "", sEndereco, Replace(sEndereco, "'", "\'"))
                                    entidadeLeitmensal.NOME = Replace(sNome, "'", "\'")
                                    entidadeLeitmensal.MUNICIP = Replace(sMunicip, "'", "\'")
                                    ' Both dates are written as yyyy-MM-dd text, whatever the
                                    ' machine's date format.
                                    entidadeLeitmensal.DT_LEIT = VB6.Format(dtpLeitura.Value, "yyyy-MM-dd")
                                    entidadeLeitmensal.DT_LEITANT = VB6.Format(dtpLeituraAnt.Value, "yyyy-MM-dd")
                                    ' Reverse readings use the same blank-to-0 and
                                    ' separator-stripping rule as the main readings.
                                    entidadeLeitmensal.LEIT_REVERSO_ANT = Replace(Replace(IIf(sLeitReversoAnt = "", 0, sLeitReversoAnt), ",", ""), ".", "")
                                    entidadeLeitmensal.LEIT_REVERSO_ATUAL = Replace(Replace(IIf(sLeitReversoAtual = "", 0, sLeitReversoAtual), ",", ""), ".", "")
                                    entidadeLeitmensal.KWH_REVERSO_RES = Replace(CStr(sKwhReversoRes), ",", ".")
                                    entidadeLeitmensal.KWH_REVERSO = Replace(CStr(dKwhReverso), ",", ".")
                                    ' Reverse per-period values only have their comma decimal
                                    ' turned into a dot; no thousands separator is removed.
                                    entidadeLeitmensal.LEIT_ANTERIOR_REVERSO_PONTA = Replace(CStr(dLeitAnterioReversoPonta), ",", ".")
                                    entidadeLeitmensal.LEIT_ATUAL_REVERSO_PONTA = Replace(CStr(dLeitAtualReversoPonta), ",", ".")
                                    entidadeLeitmensal.RESIDUO_REVERSO_PONTA = Replace(CStr(dResiduoReversoPonta), ",", ".")
                                    entidadeLeitmensal.KWH_REVERSO_PONTA = Replace(CStr(dKwhReversoPonta), ",", ".")

                                    entidadeLeitmensal.LEIT_ANTERIOR_REVERSO_INTERMEDIARIO = Replace(CStr(dLeitAnteriorReversoIntermediario), ",", ".")

                                    entidadeLeitmensal.LEIT_ATUAL_REVERSO_INTERMEDIARIO = Replace(CStr(dLeitAtualReversoIntermediario), ",", ".")

                                    entidadeLeitmensal.RESIDUO_REVERSO_INTERMEDIARIO = Replace(CStr(dResiduoReversoIntermediario), ",", ".")

                                    entidadeLeitmensal.KWH_REVERSO_INTERMEDIARIO = Replace(CStr(dKwhReversoIntermediario), ",", ".")
                                    entidadeLeitmensal.LEIT_ANTERIOR_REVERSO_FORA_PONTA = Replace(CStr(dLeitAnteriorReversoForaPonta), ",", ".")

                                    entidadeLeitmensal.LEIT_ATUAL_REVERSO_FORA_PONTA = Replace(CStr(dLeitAtualReversoForaPonta), ",", ".")

                                    entidadeLeitmensal.RESIDUO_REVERSO_FORA_PONTA = Replace(CStr(dResiduoReversoForaPonta), ",", ".")

                                    entidadeLeitmensal.KWH_REVERSO_FORA_PONTA = Replace(CStr(dKwhReversoForaPonta), ",", ".")

                                    ' Irrigation readings are stripped of separators like the main
                                    ' readings; the irrigation kWh values below only have their
                                    ' decimal comma changed.
                                    entidadeLeitmensal.LEIT_IRRIGANTE_ANT = Replace(Replace(IIf(sLeitIrriganteAnt = "", 0, sLeitIrriganteAnt), ",", ""), ".", "")

                                    entidadeLeitmensal.LEIT_IRRIGANTE_ATUAL = Replace(Replace(IIf(sLeitIrriganteAtual = "", 0, sLeitIrriganteAtual), ",", ""), ".", "")
                                    entidadeLeitmensal.KWH_IRRIGANTE = Replace(CStr(dKwhIrriganted), ",", ".")
                                    entidadeLeitmensal.KWH_IRRIGANTE_RES = Replace(CStr(iKwhIrriganted_Res), ",", ".")

                                    ' The per-period previous and current readings use the same
                                    ' blank-to-0 and separator-stripping rule.
                                    entidadeLeitmensal.LEITURA_ANT_PONTA = Replace(Replace(IIf(sLeitAntPonta = "", 0, sLeitAntPonta), ",", ""), ".", "")

                                    entidadeLeitmensal.LEITURA_ATUAL_PONTA = Replace(Replace(IIf(sleitAtPonta = "", 0, sleitAtPonta), ",", ""), ".", "")

                                    entidadeLeitmensal.LEITURA_ANT_INTERMEDIARIO = Replace(Replace(IIf(sLeitAntInt = "", 0, sLeitAntInt), ",", ""), ".", "")

                                    entidadeLeitmensal.LEITURA_ATUAL_INTERMEDIARIO = Replace(Replace(IIf(sleitAtInt = "", 0, sleitAtInt), ",", ""), ".", "")

                                    entidadeLeitmensal.LEITURA_ANT_FORA_PONTA = Replace(Replace(IIf(sLeitAntFPonta = "", 0, sLeitAntFPonta), ",", ""), ".", "")

                                    entidadeLeitmensal.LEITURA_ATUAL_FORA_PONTA = Replace(Replace(IIf(sleitAtFPonta = "", 0, sleitAtFPonta), ",", ""), ".", "")

                                    ' Dots are removed first and then commas become dots, so with
                                    ' a comma decimal 1234,5 becomes "1234.5", while with a dot
                                    ' decimal 1234.5 becomes "12345". The same order is used for
                                    ' the five values after it.
                                    entidadeLeitmensal.KWH_PONTA = Replace(Replace(CStr(dKwhPonta), ".", ""), ",", ".")

                                    entidadeLeitmensal.KWH_INTERMEDIARIO = Replace(Replace(CStr(dKwhIntermediario), ".", ""), ",", ".")

                                    entidadeLeitmensal.KWH_FORA_PONTA = Replace(Replace(CStr((dKwhForaPonta)), ".", ""), ",", ".")

                                    entidadeLeitmensal.RESIDUO_PONTA = Replace(Replace(CStr((dResPonta)), ".", ""), ",", ".")

                                    entidadeLeitmensal.RESIDUO_INTERMEDIARIO = Replace(Replace(CStr((dResIntermediario)), ".", ""), ",", ".")

                                    entidadeLeitmensal.RESIDUO_FORA_PONTA = Replace(Replace(CStr((dResForaPonta)), ".", ""), ",", ".")

                                    ' The key fields are set again because the whole entity is
                                    ' filled just before lUpdate_2; SIT is not changed on this
                                    ' update path.
                                    entidadeLeitmensal.MEDIA = sMedia
                                    entidadeLeitmensal.ZONA = sZona
                                    entidadeLeitmensal.LIVRO = sLivro
                                    entidadeLeitmensal.CONTA = sConta
                                    entidadeLeitmensal.UNID_ID = iUnidadeId

                                    entidadeLeitmensal.VERIFICADO = bVerificado

                                    entidadeLeitmensal.MEDIA_CRITICA = bMediaCritica
                                    entidadeLeitmensal.INT_MICRO_GERACAO = iMicro_Geracao
                                    ' Column 96 must be numeric; CShort throws on blank or
                                    ' non-numeric text.
                                    entidadeLeitmensal.MICRO_GERACAO_DISTRIBUIDA = CShort(mfgLeitura.TextMatrix(i, 96))

                                    ' The update is written first, and then the log records the
                                    ' fetched before-image next to the new values.
                                    lUpdate_2(entidadeLeitmensal)

                                    'grava log
                                    SetLogLeimensal(entidadeLeitLogmensal, entidadeLeitmensal)

                                    ' Counts whole days from the connection date to the reading
                                    ' date; for example 10 days is below 15 and triggers the
                                    ' prompt, while 20 days does not.
                                    If DateDiff(DateInterval.Day, dtLeitura, entidadeLeitmensal.DT_LEIT) < 15 Then
                                        Dim _message = MessageBox.Show("A unidade consumidora " & sZona & "." & sLivro & "." & sConta & " - SEQ: " & sSeq & " tem apenas " & DateDiff(DateInterval.Day, dtLeitura, entidadeLeitmensal.DT_LEIT) & " de leitura! Deseja apagar este registro do caderno de leitura? ", "Atenção",
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                                        If _message = DialogResult.Yes Then
                                            ' Deletes the record just updated only if the user
                                            ' confirms; inserted records never reach this prompt.
                                            lDelete(entidadeLeitmensal)
                                        End If
                                    End If
                                Else

                                    ' New records get STATUS 3; because the entity is shared, that
                                    ' value stays on it for later rows too.
                                    entidadeLeitmensal.STATUS = 3
                                    entidadeLeitmensal.ROTA = sRota
                                    entidadeLeitmensal.SEQ = sSeq
                                    entidadeLeitmensal.ZONA = sZona
                                    entidadeLeitmensal.LIVRO = sLivro
                                    entidadeLeitmensal.CONTA = sConta
                                    entidadeLeitmensal.LEIT_ANT = Replace(Replace(IIf(sLeitAnt = "", 0, sLeitAnt), ",", ""), ".", "")
                                    entidadeLeitmensal.LEIT_ATUAL = Replace(Replace(IIf(sLeitAtual = "", 0, sLeitAtual), ",", ""), ".", "")
                                    entidadeLeitmensal.MEDIDOR = sMedidor
                                    ' Unlike the update branch, the quote escaping runs even on an
                                    ' empty address, which gives the same empty result.
                                    entidadeLeitmensal.ENDERECO = Replace(sEndereco, "'", "\'")
                                    entidadeLeitmensal.NOME = Replace(sNome, "'", "\'")
                                    entidadeLeitmensal.MUNICIP = Replace(sMunicip, "'", "\'")
                                    entidadeLeitmensal.MEDIA = sMedia
                                    entidadeLeitmensal.OCORRENC = sOcorrenc
                                    entidadeLeitmensal.RESIDUO = Replace(CStr(dAguaY), ",", ".")
                                    entidadeLeitmensal.MEDKVARH = sKvarh
                                    entidadeLeitmensal.KVARH = IIf(Trim(sConsId) = "", 0, sConsId)
                                    entidadeLeitmensal.KVARHATUAL = IIf(Trim(sUnidId) = "", 0, sUnidId)
                                    entidadeLeitmensal.DT_LEIT = VB6.Format(dtpLeitura.Value, "yyyy-MM-dd")
                                    entidadeLeitmensal.DT_LEITANT = VB6.Format(dtpLeituraAnt.Value, "yyyy-MM-dd")
                                    entidadeLeitmensal.CONS_ID = iConsId
                                    entidadeLeitmensal.UNID_ID = iUnidadeId
                                    entidadeLeitmensal.LEIT_REVERSO_ANT = Replace(Replace(IIf(sLeitReversoAnt = "", 0, sLeitReversoAnt), ",", ""), ".", "")
                                    entidadeLeitmensal.LEIT_REVERSO_ATUAL = Replace(Replace(IIf(sLeitReversoAtual = "", 0, sLeitReversoAtual), ",", ""), ".", "")
                                    entidadeLeitmensal.KWH_REVERSO = Replace(CStr(dKwhReverso), ",", ".")
                                    entidadeLeitmensal.KWH_REVERSO_RES = Replace(CStr(sKwhReversoRes), ",", ".")
                                    entidadeLeitmensal.LEIT_ANTERIOR_REVERSO_PONTA = Replace(CStr(dLeitAnterioReversoPonta), ",", ".")
                                    entidadeLeitmensal.LEIT_ATUAL_REVERSO_PONTA = Replace(CStr(dLeitAtualReversoPonta), ",", ".")
                                    entidadeLeitmensal.RESIDUO_REVERSO_PONTA = Replace(CStr(dResiduoReversoPonta), ",", ".")
                                    entidadeLeitmensal.KWH_REVERSO_PONTA = Replace(CStr(dKwhReversoPonta), ",", ".")

                                    entidadeLeitmensal.LEIT_ANTERIOR_REVERSO_INTERMEDIARIO = Replace(CStr(dLeitAnteriorReversoIntermediario), ",", ".")

                                    entidadeLeitmensal.LEIT_ATUAL_REVERSO_INTERMEDIARIO = Replace(CStr(dLeitAtualReversoIntermediario), ",", ".")

                                    entidadeLeitmensal.RESIDUO_REVERSO_INTERMEDIARIO = Replace(CStr(dResiduoReversoIntermediario), ",", ".")

                                    entidadeLeitmensal.KWH_REVERSO_INTERMEDIARIO = Replace(CStr(dKwhReversoIntermediario), ",", ".")
                                    entidadeLeitmensal.LEIT_ANTERIOR_REVERSO_FORA_PONTA = Replace(CStr(dLeitAnteriorReversoForaPonta), ",", ".")

                                    entidadeLeitmensal.LEIT_ATUAL_REVERSO_FORA_PONTA = Replace(CStr(dLeitAtualReversoForaPonta), ",", ".")

                                    entidadeLeitmensal.RESIDUO_REVERSO_FORA_PONTA = Replace(CStr(dResiduoReversoForaPonta), ",", ".")

                                    entidadeLeitmensal.KWH_REVERSO_FORA_PONTA = Replace(CStr(dKwhReversoForaPonta), ",", ".")


                                    entidadeLeitmensal.LEIT_IRRIGANTE_ANT = Replace(Replace(IIf(sLeitIrriganteAnt = "", 0, sLeitIrriganteAnt), ",", ""), ".", "")

                                    entidadeLeitmensal.LEIT_IRRIGANTE_ATUAL = Replace(Replace(IIf(sLeitIrriganteAtual = "", 0, sLeitIrriganteAtual), ",", ""), ".", "")
                                    entidadeLeitmensal.KWH_IRRIGANTE = Replace(CStr(dKwhIrriganted), ",", ".")
                                    entidadeLeitmensal.KWH_IRRIGANTE_RES = Replace(CStr(iKwhIrriganted_Res), ",", ".")

                                    entidadeLeitmensal.LEITURA_ANT_PONTA = Replace(Replace(IIf(sLeitAntPonta = "", 0, sLeitAntPonta), ",", ""), ".", "")

                                    entidadeLeitmensal.LEITURA_ATUAL_PONTA = Replace(Replace(IIf(sleitAtPonta = "", 0, sleitAtPonta), ",", ""), ".", "")

                                    entidadeLeitmensal.LEITURA_ANT_INTERMEDIARIO = Replace(Replace(IIf(sLeitAntInt = "", 0, sLeitAntInt), ",", ""), ".", "")

                                    entidadeLeitmensal.LEITURA_ATUAL_INTERMEDIARIO = Replace(Replace(IIf(sleitAtInt = "", 0, sleitAtInt), ",", ""), ".", "")

                                    entidadeLeitmensal.LEITURA_ANT_FORA_PONTA = Replace(Replace(IIf(sLeitAntFPonta = "", 0, sLeitAntFPonta), ",", ""), ".", "")

                                    entidadeLeitmensal.LEITURA_ATUAL_FORA_PONTA = Replace(Replace(IIf(sleitAtFPonta = "", 0, sleitAtFPonta), ",", ""), ".", "")

                                    entidadeLeitmensal.KWH_PONTA = Replace(Replace(CStr(dKwhPonta), ".", ""), ",", ".")

                                    entidadeLeitmensal.KWH_INTERMEDIARIO = Replace(Replace(CStr(dKwhIntermediario), ".", ""), ",", ".")

                                    entidadeLeitmensal.KWH_FORA_PONTA = Replace(Replace(CStr((dKwhForaPonta)), ".", ""), ",", ".")

                                    entidadeLeitmensal.RESIDUO_PONTA = Replace(Replace(CStr((dResPonta)), ".", ""), ",", ".")

                                    entidadeLeitmensal.RESIDUO_INTERMEDIARIO = Replace(Replace(CStr((dResIntermediario)), ".", ""), ",", ".")

                                    entidadeLeitmensal.RESIDUO_FORA_PONTA = Replace(Replace(CStr((dResForaPonta)), ".", ""), ",", ".")

                                    ' SIT from grid column 5 is set only on the insert path.
                                    entidadeLeitmensal.SIT = sSit

                                    entidadeLeitmensal.VERIFICADO = bVerificado

                                    entidadeLeitmensal.MEDIA_CRITICA = bMediaCritica
                                    entidadeLeitmensal.INT_MICRO_GERACAO = iMicro_Geracao
                                    entidadeLeitmensal.MICRO_GERACAO_DISTRIBUIDA = CShort(mfgLeitura.TextMatrix(i, 96))

                                    ' Inserted rows are not logged, unlike updates.
                                    lInsert(entidadeLeitmensal)
                                End If

                            End With
                        Next

                        ' Advances the progress display once per grid row, after every matching
                        ' unit for that row has been handled.
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                        ' Lets the form repaint and the progress bar update during a long loop;
                        ' this is why input was disabled beforehand.
                        System.Windows.Forms.Application.DoEvents()

                    Next
                    ' Appears only after every row has been processed without an exception.
                    MessageBox.Show("Gravação completada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' Leaves only the header row, so the same readings cannot be saved twice by
                    ' clicking again.
                    .Rows = 1
                End With

            End If


            ' Reached after a completed save and also after the user declines to replace readings,
            ' resetting progress and re-enabling input in both cases.
            BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, 1, "")
            HabilitaCampo(True)


        Catch ex As Exception
            ' Reports the error text, then resets the progress bar and re-enables the controls so
            ' the form stays usable; the grid is not cleared, so unsaved rows remain visible.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EncheGradeUnidadeConsumidora" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, 1, "")
            HabilitaCampo(True)
        End Try
    End Sub

End Class
