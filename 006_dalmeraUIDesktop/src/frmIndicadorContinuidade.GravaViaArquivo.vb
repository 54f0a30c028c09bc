' Imports a comma-separated continuity-indicator file and writes indicator, consumer-unit and
' surcharge records for each data line. The header row maps named columns to positions. Each later
' row is filtered by DICRI mode, reference month and voltage group. Its limits are then looked up,
' the compensation is computed and the records are stored through lDelete, lUpdate and lInsert.
' Per-line state is reset at the top of the loop, while the DICRI and month flags carry to the
' end, where they choose the closing message. After a clean run in normal mode, Processa_IP is
' called.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Globalization
Imports DALMERA.BLL
Imports MetroFramework
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmIndicadorContinuidade
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drives the whole import from txtArq.Text. Any database call that returns False shows a
    ''' message and leaves with Exit Sub, so the lines already written stay written. The Finally
    ''' block still closes the file and re-enables the form on every exit path, including Exit Sub
    ''' and exceptions.
    ''' </summary>
    Private Sub GravaViaArquivo()
        Dim FileNum As Short
        Dim LinhaTexto As String
        Dim TotalRegistros As Integer
        Dim Campos() As String
        Dim ContReg As Integer
        Dim strZona, strLivro, strConta, strSubGrupo As String
        Dim strREGIAO, strGRUPO, strTENSAO As String

        Dim strTensaoUC As String
        Dim UNID_ID_FATWIN As Integer, REG_ANE_ANT As String
        Dim CONS_ID As Integer
        Dim dblTensao As Double, dblTensaoKei As Integer, intTipoConjunto As Integer
        Dim strTensaoOriginal As String
        Dim bolContinua As Boolean
        Dim strGrupoOriginal As String
        Dim strIdMesRef As String
        Dim dtCM As Double
        Dim Id_TpDe As Integer, Id_Regiao As Integer, Mde As Double, Mec As Double, Mdi As Double, Mfi As Double, MdmicTab As Double, MdicriTab As Double,
            MDic As Double, MFic As Double, MDmic As Double, MDicri As Double,
            ValorSobreTaxa As Double, CodigoST As String, Resto As Double, RestoFIC As Double, RestoDMIC As Double, RestoDICRI As Double, dblxDIC As Double, dblxFIC As Double, dblxDMIC As Double, dblxDICRI As Double
        Dim Col As Short, iZona As Short = -1, iGrupo As Short = -1, iDIC As Short = -1, iFIC As Short = -1,
            iDMIC As Short = -1, iRegiao As Short = -1, iTensao As Short = -1, iMesRef As Short = -1, iResultado As Short = -1
        Dim bolArquivoIsDicri As Boolean, bolExisteFatImport As Boolean, strMesRefFora As String
        Dim dtFatImport As DataTable

        ' These entity objects are created once and reused for every line. Each write sets the key
        ' fields again before the call, so the matching rows are the current line's.
        Dim rediIndicador As New entidadeIndicador
        Dim rediUC As New entidadeUCFaturamento
        Dim rediUC1 As New entidadeUC
        Dim rediSobreTaxa As New entidadeSobreTaxa

        'Repositório
        Dim repIndicador As New repositorioIndicador

        Try
            ' The data-line branch needs a header plus at least one more row, so a count of 1 or
            ' less goes to the "empty file" message.
            TotalRegistros = getNumRows(txtArq.Text)

            ' Starts True so a file that passes every check ends in the success branch. Each data
            ' line that reaches classification overwrites it, so the closing message reflects the
            ' last such line.
            bolArquivoIsDicri = True

            ContReg = 0

            ' The distributor sigla read here decides how the ENTIDADE column is split into zona,
            ' livro and conta further down.
            gstrEmpresa_Sigla = GetConfig("aneel.sigla_distribuidora")

            If TotalRegistros > 1 Then

                ' Disables the form's controls and sets up the progress bar for TotalRegistros
                ' steps. The Finally block turns the controls back on.
                LigDes(False)
                Me.Cursor = Cursors.WaitCursor
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, TotalRegistros)

                ' FreeFile gives an unused legacy file number. It stays nonzero once assigned, and
                ' the Finally block uses that to decide whether to close the file.
                FileNum = FreeFile()
                FileOpen(FileNum, txtArq.Text, OpenMode.Input)

                Do While Not EOF(FileNum)

                    ' These are reset per line so compensation values from the previous unit
                    ' cannot reach this unit's writes, nor its ids a unit that is not registered.
                    Resto = 0 : RestoFIC = 0 : RestoDMIC = 0
                    ' These two are outputs of BuscaConsIdUnidId. Zeroing them means a lookup that
                    ' finds no unit leaves them at 0, not at the previous line's values.
                    CONS_ID = 0 : UNID_ID_FATWIN = 0

                    LinhaTexto = LineInput(FileNum)

                    'verificando se existe alguma variavel como null e trocando para string vazia
                    LinhaTexto = Trim(LinhaTexto)

                    ContReg = ContReg + 1

                    If ContReg = 1 Then 'lendo o cabeçalho para mapear as colunas no arquivo

                        ' Column order in the file is free. Only the header names matter, and each
                        ' index keeps -1 until its exact, case-sensitive name is found.
                        Campos = TrataCSV(LinhaTexto)

                        For Col = LBound(Campos) To UBound(Campos)

                            If Campos(Col) = "ENTIDADE" Then
                                iZona = Col
                            ElseIf Campos(Col) = "DIC" Then
                                iDIC = Col
                            ElseIf Campos(Col) = "FIC" Then
                                iFIC = Col
                            ElseIf Campos(Col) = "DMIC" Then
                                iDMIC = Col
                            ElseIf Campos(Col) = "LOCALIZACAO" Then
                                iRegiao = Col
                            ElseIf Campos(Col) = "GRUPO" Then
                                iGrupo = Col
                            ElseIf Campos(Col) = "TENSAO" Then
                                iTensao = Col
                            ElseIf Campos(Col) = "MES_REF" Then
                                iMesRef = Col
                            ElseIf Campos(Col) = "RESULTADO" Then
                                iResultado = Col
                            End If

                        Next

                    End If
                    ''Se todas as colunas não estiverem na lista sai fora
                    If iZona = -1 Or iDIC = -1 Or iFIC = -1 Or iDMIC = -1 Or iRegiao = -1 Or iGrupo = -1 Or iMesRef = -1 Or iTensao = -1 Or iResultado = -1 Then
                        ' The check runs on every line, but the indices are only set from the
                        ' header. A missing column therefore stops the import on the first line,
                        ' and later lines pass it unchanged. The file is closed and the form
                        ' restored here before leaving.
                        MessageBox.Show("Arquivo esta fora do padrão, favor verificar! Qualquer dúvida favor contactar empresa SELTEZA.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        FileClose(FileNum)
                        LigDes(True)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If


                    'Se não for a primeira linha do arquivo continua o processo.
                    If (ContReg > 1) And (Len(LinhaTexto) > 0) Then
                        ' Blank or whitespace-only lines after the header are skipped entirely,
                        ' yet they still advance the progress bar below.
                        Campos = TrataCSV(LinhaTexto)


                        ' Mode and file content must agree. With "Arquivo de DICRI" checked, only
                        ' rows whose RESULTADO contains "DICRI" are kept. When unchecked, only
                        ' rows without it are kept. A mismatched row is skipped and clears
                        ' bolArquivoIsDicri.
                        If chkDicri.CheckState = CheckState.Checked Then
                            If InStr(1, Campos(iResultado), "DICRI") = 0 Then
                                bolArquivoIsDicri = False
                            Else
                                bolArquivoIsDicri = True
                            End If
                        Else
                            If InStr(1, Campos(iResultado), "DICRI") > 0 Then
                                bolArquivoIsDicri = False
                            Else
                                bolArquivoIsDicri = True
                            End If

                        End If

                        ' A row whose MES_REF, trimmed, differs from the month typed in
                        ' txtMesAnoInd is also skipped. Its month is kept for the closing message,
                        ' and a matching row clears it again.
                        If Not Trim(Campos(iMesRef)) = txtMesAnoInd.Text Then
                            bolArquivoIsDicri = False
                            strMesRefFora = Trim(Campos(iMesRef))
                        Else
                            strMesRefFora = String.Empty
                        End If

                        If bolArquivoIsDicri = True Then

                            ' The account key is built in three ways depending on the sigla. In
                            ' this first branch, zona is fixed at "001" and the value is padded to
                            ' six digits. For example, "1234" becomes "001234", giving livro "00"
                            ' and conta "001234".
                            If gstrEmpresa_Sigla = "PRITAVEX" Then 'leitura do Arquivo da Prestadora de servico da PRITAVEX
                                Campos(iZona) = VB6.Format(Campos(iZona), "000000")
                                strZona = "001"
                                strLivro = Strings.Right("00" & Strings.Left(IIf(Trim(Campos(iZona)) = "", "00", Campos(iZona)), 2), 2)
                                strConta = Strings.Right("000000" & Strings.Right(IIf(Trim(Campos(iZona)) = "", "000000", Campos(iZona)), 4), 6)
                            ElseIf gstrEmpresa_Sigla = "MIDARIA" Then 'leitura do Arquivo da Prestadora de servico da MIDARIA
                                ' The value is padded to eleven digits and then cut 3/2/6. For
                                ' example, "12345678" becomes "00012345678", giving zona "000",
                                ' livro "12" and conta "345678".
                                Campos(iZona) = VB6.Format(Campos(iZona), "00000000000")
                                strZona = Strings.Left(Campos(iZona), 3)
                                strLivro = Mid(Campos(iZona), 4, 2)
                                strConta = Strings.Right(Campos(iZona), 6)

                            Else
                                ' Default split: the first three characters are the zona, the next
                                ' two the livro, and the last five are padded to six. For example,
                                ' "00112345678" gives zona "001", livro "12" and conta "045678".
                                strZona = Strings.Left(Campos(iZona), 3)
                                strLivro = Mid(Campos(iZona), 4, 2)
                                strConta = VB6.Format(Strings.Right(Campos(iZona), 5), "000000")
                            End If

                            strREGIAO = IIf(Trim(Campos(iRegiao)) = "", "U", Campos(iRegiao))
                            strGRUPO = IIf(Trim(Campos(iGrupo)) = "", "B", Campos(iGrupo))
                            ' Blank LOCALIZACAO, GRUPO and TENSAO default to "U", "B" and "B".
                            ' Only the first character of TENSAO is kept, so "A4" becomes "A".
                            strTENSAO = Strings.Left(IIf(Trim(Campos(iTensao)) = "", "B", Campos(iTensao)), 1)

                            ' strTENSAO cannot be empty here because of the "B" default, and both
                            ' inner branches yield the same letter. The effective group is
                            ' therefore the first character of TENSAO. For example, GRUPO "B" with
                            ' TENSAO "A2" is handled as group A.
                            If Not strTENSAO = String.Empty Then
                                If Not strTENSAO = strGRUPO Then
                                    strGrupoOriginal = strTENSAO
                                Else
                                    strGrupoOriginal = strGRUPO
                                End If
                            Else
                                strGrupoOriginal = strGRUPO
                            End If

                            ' Only groups "A" and "B" can be imported, each only when its checkbox
                            ' is ticked. Any other letter, including a lowercase one, skips the
                            ' row.
                            If strGrupoOriginal = "A" Then
                                If chkGrupoA.CheckState = CheckState.Checked Then
                                    bolContinua = True
                                Else
                                    bolContinua = False
                                End If
                            ElseIf strGrupoOriginal = "B" Then
                                If chkGrupoB.CheckState = CheckState.Checked Then
                                    bolContinua = True
                                Else
                                    bolContinua = False
                                End If
                            Else
                                bolContinua = False
                            End If

                            If bolContinua = True Then

                                If Trim(strZona + strLivro + strConta) <> "" Then 'para processar linhas em branco

                                    If chkDicri.CheckState = CheckState.Checked Then
                                        dblxDIC = 0
                                        dblxFIC = 0
                                        dblxDMIC = 0
                                        dblxDICRI = Convert.ToDouble(IIf(Trim(Campos(iDMIC)) = "", "0", Campos(iDMIC)))
                                    Else
                                        dblxDIC = Convert.ToDouble(IIf(Trim(Campos(iDIC)) = "", "0", Campos(iDIC)))
                                        dblxFIC = Convert.ToDouble(IIf(Trim(Campos(iFIC)) = "", "0", Campos(iFIC)))
                                        dblxDMIC = Convert.ToDouble(IIf(Trim(Campos(iDMIC)) = "", "0", Campos(iDMIC)))
                                        dblxDICRI = 0

                                    End If

                                    ' A blank MES_REF falls back to the typed month. Rows reaching
                                    ' this point already matched that month after trimming, so
                                    ' either way the reference is the typed month.
                                    strIdMesRef = IIf(Trim(Campos(iMesRef)) = "", txtMesAnoInd.Text, Campos(iMesRef))

                                    ' Looks up the consumer and unit ids, the subgroup, the unit's
                                    ' current region and its voltage text from the account key.
                                    ' Every later lookup and write for this row depends on these
                                    ' outputs.
                                    BuscaConsIdUnidId(strGrupoOriginal, strZona, strLivro, strConta, CONS_ID, UNID_ID_FATWIN, strSubGrupo, REG_ANE_ANT, strTensaoUC)

                                    ' In normal mode the indicator for this account, billing month
                                    ' and group is deleted first, so the insert further down
                                    ' replaces it rather than adding a second row.
                                    If chkDicri.CheckState = CheckState.Unchecked Then
                                        'apagar indicador
                                        rediIndicador.MESANO = txtMesAnoFat.Text
                                        rediIndicador.ZONA = strZona
                                        rediIndicador.LIVRO = strLivro
                                        rediIndicador.CONTA = strConta
                                        rediIndicador.GRUPO = UCase(strGrupoOriginal)
                                        rediIndicador.TIPO = "M"

                                        ' Exit Sub here still runs the Finally block, which closes
                                        ' the file and re-enables the form. Rows processed earlier
                                        ' stay written.
                                        If lDelete(rediIndicador) = False Then
                                            MessageBox.Show("Indicador não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If

                                        ' The region is written back only when it differs from the
                                        ' unit's stored region and neither group nor region is
                                        ' blank. Two records are updated, first by
                                        ' zona/livro/conta and then by the unit id, with the group
                                        ' cut to one letter.
                                        If Not REG_ANE_ANT = Trim(strREGIAO) Then
                                            If Not Trim(strGrupoOriginal) = String.Empty And Not Trim(strREGIAO) = String.Empty Then
                                                'alterar fatimport_unidade
                                                'update em todas as execuções
                                                rediUC.REGIAO = UCase(strREGIAO)
                                                rediUC.ZONA = strZona
                                                rediUC.LIVRO = strLivro
                                                rediUC.CONTA = strConta


                                                If lUpdate(rediUC) = False Then
                                                    MessageBox.Show("Unidade Consumidora não pode ser alterada!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                    Exit Sub
                                                End If

                                                ' The "integracao.bd.lc" setting is copied into the
                                                ' "table_lc" application setting before the second
                                                ' region update runs.
                                                vstrBD_MelreLia = GetConfig("integracao.bd.lc")
                                                UpdateAppSettings("table_lc", vstrBD_MelreLia)
                                                'SC-8272: Persistência dos dados

                                                rediUC1.REGIAO = UCase(strREGIAO)
                                                rediUC1.UNID_ID_FATWIN = UNID_ID_FATWIN
                                                rediUC1.GRUPO = Strings.Left(strGrupoOriginal, 1)

                                                If lUpdate(rediUC1) = False Then
                                                    MessageBox.Show("UC não pode ser alterada!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                    Exit Sub
                                                End If


                                            End If
                                        End If
                                    End If

                                    ' Voltage text is read in volts and scaled to kV. For example,
                                    ' "138000" gives 138. Text that is not numeric counts as 0 kV,
                                    ' and that value later chooses the interior-boundary band.
                                    dblTensao = Convert.ToDouble(IIf(IsNumeric(strTensaoUC) = True, strTensaoUC, 0)) / 1000
                                    intTipoConjunto = BuscaIdTensao(strTensaoUC)
                                    dblTensaoKei = BuscaTensaoKei(intTipoConjunto)

                                    ' Subgroups AS and AX override the looked-up value with 27.
                                    ' This has to follow BuscaTensaoKei, or that call would
                                    ' overwrite it before CalcCM uses it.
                                    If strSubGrupo = "AS" Or strSubGrupo = "AX" Then
                                        dblTensaoKei = 27
                                    End If

                                    strTensaoOriginal = BuscaTensaoSigla(intTipoConjunto)

                                    Id_Regiao = BuscaIdRegiao(strREGIAO)

                                    '730 representa os dois meses do periodo pe seco
                                    dtCM = CalcCM(strIdMesRef, strZona, strLivro, strConta, strGrupoOriginal, dblTensaoKei, vintMesIniPerSeco, vintMesFimPerSeco, 730, 0, UNID_ID_FATWIN)

                                    ' Fills Id_TpDe and the table limits Mdi, Mfi, Mde, Mec,
                                    ' MdmicTab and MdicriTab for the reference month, voltage set
                                    ' and region. The trimestral and annual routines below reuse
                                    ' these values.
                                    BuscaTabDecFec(strIdMesRef, intTipoConjunto, Id_Regiao, Id_TpDe, Mdi, Mfi, Mde, Mec, MdmicTab, MdicriTab)

                                    ' Placed after BuscaTabDecFec so the forced interior-boundary
                                    ' type for AS and AX is not overwritten by the table lookup.
                                    If strSubGrupo = "AS" Or strSubGrupo = "AX" Then
                                        Id_TpDe = 1
                                    End If

                                    If Id_TpDe = 1 Then 'tipo de fronteira interna
                                        ' The first pair of calls supplies the DIC, DMIC and DICRI
                                        ' limits, and the second pair the FIC limit, which the
                                        ' arithmetic below reads. For interior boundaries, the
                                        ' band comes from kV: 230 or more is 1, 138 or more is 2,
                                        ' 69 or more is 3, 1 or more is 4, and anything lower is
                                        ' 0.
                                        BuscaDicFicDmic(Id_TpDe, IIf(dblTensao >= 230, 1, IIf(dblTensao >= 138, 2, IIf(dblTensao >= 69, 3, IIf(dblTensao >= 1, 4, 0)))), MDic, 0, MDmic, "M", MDicri)
                                    Else
                                        BuscaDicFicDmic(Id_TpDe, Mdi, MDic, 0, MDmic, "M", MDicri)
                                    End If

                                    If Id_TpDe = 1 Then 'tipo de fronteira interna
                                        BuscaDicFicDmic(Id_TpDe, IIf(dblTensao >= 230, 1, IIf(dblTensao >= 138, 2, IIf(dblTensao >= 69, 3, IIf(dblTensao >= 1, 4, 0)))), 0, MFic, 0, "M", 0)
                                    Else
                                        BuscaDicFicDmic(Id_TpDe, Mfi, 0, MFic, 0, "M", 0)
                                    End If

                                    If chkDicri.CheckState = CheckState.Unchecked Then

                                        ' The compensation is the excess over the limit times
                                        ' dtCM, truncated to two decimals. For example, with DIC
                                        ' 12, limit 8 and dtCM 3: 12/8-1 is 0.5, and 0.5*8*3 is
                                        ' 12. A reading at or below the limit gives 0.
                                        Resto = dblxDIC / MDic - 1

                                        'resto acima de zero calcula vic
                                        If Resto > 0 Then
                                            Resto = Truncate(Resto * MDic * dtCM, 2)
                                        Else
                                            Resto = 0
                                        End If

                                        ' Each compensation is capped at dtCM times 5 for interior
                                        ' boundaries and times 10 otherwise. With dtCM 3 the cap
                                        ' is 15 or 30, so the 12 above stands.
                                        If Resto > (dtCM * IIf(Id_TpDe = 1, 5, 10)) Then
                                            Resto = dtCM * IIf(Id_TpDe = 1, 5, 10)
                                        End If

                                        ' FIC uses the same formula as DIC, with its own limit
                                        ' MFic and the same cap.
                                        RestoFIC = dblxFIC / MFic - 1

                                        'resto acima de zero calcula vic
                                        If RestoFIC > 0 Then
                                            RestoFIC = Truncate(RestoFIC * MFic * dtCM, 2)
                                        Else
                                            RestoFIC = 0
                                        End If

                                        If RestoFIC > (dtCM * IIf(Id_TpDe = 1, 5, 10)) Then
                                            RestoFIC = dtCM * IIf(Id_TpDe = 1, 5, 10)
                                        End If

                                        ' DMIC also follows the same formula and cap, using the
                                        ' limit MDmic.
                                        RestoDMIC = dblxDMIC / MDmic - 1

                                        'resto acima de zero calcula vic
                                        If RestoDMIC > 0 Then
                                            RestoDMIC = Truncate(RestoDMIC * MDmic * dtCM, 2)
                                        Else
                                            RestoDMIC = 0
                                        End If

                                        If RestoDMIC > (dtCM * IIf(Id_TpDe = 1, 5, 10)) Then
                                            RestoDMIC = dtCM * IIf(Id_TpDe = 1, 5, 10)
                                        End If

                                        RestoDICRI = 0


                                    Else
                                        Resto = 0
                                        RestoFIC = 0
                                        RestoDMIC = 0

                                        ' In DICRI mode only DICRI is compensated, with the same
                                        ' excess-times-dtCM rule, truncation and cap. The other
                                        ' three compensations are set to 0.
                                        RestoDICRI = dblxDICRI / MDicri - 1

                                        If RestoDICRI > 0 Then
                                            RestoDICRI = Truncate(RestoDICRI * MDicri * dtCM, 2)
                                        Else
                                            RestoDICRI = 0
                                        End If

                                        If RestoDICRI > (dtCM * IIf(Id_TpDe = 1, 5, 10)) Then
                                            RestoDICRI = (dtCM * IIf(Id_TpDe = 1, 5, 10))
                                        End If
                                    End If

                                    ' Reset for each row, so the insert condition below depends
                                    ' only on this row's existence check.
                                    bolExisteFatImport = False

                                    If chkDicri.CheckState = CheckState.Checked Then

                                        'verifica se o indicador já existe
                                        rediIndicador.MESANO = txtMesAnoFat.Text
                                        rediIndicador.ZONA = strZona
                                        rediIndicador.LIVRO = strLivro
                                        rediIndicador.CONTA = strConta
                                        rediIndicador.GRUPO = UCase(strGrupoOriginal)
                                        rediIndicador.TIPO = "M"

                                        ' In DICRI mode the row is looked for under the same key
                                        ' as the normal-mode delete. The first cell of the first
                                        ' returned row is read as the count.
                                        dtFatImport = repIndicador.SelectCount(rediIndicador)

                                        If Convert.ToInt32(dtFatImport.Rows(0).ItemArray(0).ToString) > 0 Then
                                            bolExisteFatImport = True

                                            'altera Indicador
                                            rediIndicador.MESANO = txtMesAnoFat.Text
                                            rediIndicador.ZONA = strZona
                                            rediIndicador.LIVRO = strLivro
                                            rediIndicador.CONTA = strConta
                                            rediIndicador.GRUPO = UCase(strGrupoOriginal)
                                            rediIndicador.TIPO = "M"
                                            ' Only the DICRI limit, reading and compensation are
                                            ' changed on an existing row. The other indicator
                                            ' columns keep their stored values.
                                            rediIndicador.MDICRI = Convert.ToDouble(Replace(Convert.ToString(MDicri), ",", "."), CultureInfo.InvariantCulture)

                                            rediIndicador.RDICRI = Convert.ToDouble(Replace(Convert.ToString(dblxDICRI), ",", "."), CultureInfo.InvariantCulture)
                                            rediIndicador.VDICRI = Convert.ToDouble(Replace(Convert.ToString(RestoDICRI), ",", "."), CultureInfo.InvariantCulture)

                                            If lUpdate(rediIndicador) = False Then
                                                MessageBox.Show("Indicador não pode ser alterada!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Exit Sub
                                            End If

                                        Else
                                            bolExisteFatImport = False
                                        End If

                                    End If

                                    ' Normal mode always inserts, after the earlier delete. DICRI
                                    ' mode inserts a full row only when no row was found.
                                    If chkDicri.CheckState = CheckState.Unchecked Or bolExisteFatImport = False Then
                                        rediIndicador.TIPO = "M"
                                        rediIndicador.MESANO = txtMesAnoFat.Text
                                        rediIndicador.ZONA = strZona
                                        rediIndicador.LIVRO = strLivro
                                        rediIndicador.CONTA = strConta
                                        rediIndicador.GRUPO = UCase(strGrupoOriginal)
                                        rediIndicador.MESANOREF = strIdMesRef
                                        ' Each value goes to text, has any decimal comma turned
                                        ' into a point, and is parsed with the invariant culture.
                                        ' For example, "2,5" becomes 2.5. The same path accepts
                                        ' either separator in the typed DEC and FEC text.
                                        rediIndicador.MDEC = Convert.ToDouble(Replace(Convert.ToString(Mde), ",", "."), CultureInfo.InvariantCulture)
                                        rediIndicador.MFEC = Convert.ToDouble(Replace(Convert.ToString(Mec), ",", "."), CultureInfo.InvariantCulture)
                                        rediIndicador.MDIC = Convert.ToDouble(Replace(Convert.ToString(MDic), ",", "."), CultureInfo.InvariantCulture)
                                        rediIndicador.MFIC = Convert.ToDouble(Replace(Convert.ToString(MFic), ",", "."), CultureInfo.InvariantCulture)
                                        rediIndicador.MDMIC = Convert.ToDouble(Replace(Convert.ToString(MDmic), ",", "."), CultureInfo.InvariantCulture)
                                        rediIndicador.MDICRI = Convert.ToDouble(Replace(Convert.ToString(MDicri), ",", "."), CultureInfo.InvariantCulture)
                                        rediIndicador.RDEC = Convert.ToDouble(Replace(Convert.ToString(txtDec.Text), ",", "."), CultureInfo.InvariantCulture)
                                        rediIndicador.RFEC = Convert.ToDouble(Replace(Convert.ToString(txtFec.Text), ",", "."), CultureInfo.InvariantCulture)
                                        rediIndicador.RDIC = Convert.ToDouble(Replace(Convert.ToString(dblxDIC), ",", "."), CultureInfo.InvariantCulture)
                                        rediIndicador.RFIC = Convert.ToDouble(Replace(Convert.ToString(dblxFIC), ",", "."), CultureInfo.InvariantCulture)
                                        rediIndicador.RDMIC = Convert.ToDouble(Replace(Convert.ToString(dblxDMIC), ",", "."), CultureInfo.InvariantCulture)
                                        rediIndicador.RDICRI = Convert.ToDouble(Replace(Convert.ToString(dblxDICRI), ",", "."), CultureInfo.InvariantCulture)
                                        rediIndicador.VDIC = Convert.ToDouble(Replace(Convert.ToString(Resto), ",", "."), CultureInfo.InvariantCulture)
                                        rediIndicador.VFIC = Convert.ToDouble(Replace(Convert.ToString(RestoFIC), ",", "."), CultureInfo.InvariantCulture)
                                        rediIndicador.VDMIC = Convert.ToDouble(Replace(Convert.ToString(RestoDMIC), ",", "."), CultureInfo.InvariantCulture)
                                        rediIndicador.VDICRI = Convert.ToDouble(Replace(Convert.ToString(RestoDICRI), ",", "."), CultureInfo.InvariantCulture)
                                        rediIndicador.VCM = Convert.ToDouble(Replace(Convert.ToString(dtCM), ",", "."), CultureInfo.InvariantCulture)
                                        rediIndicador.REGIAO = strREGIAO
                                        rediIndicador.TENSAO = strTensaoOriginal

                                        If lInsert(rediIndicador) = False Then
                                            MessageBox.Show("Indicador não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If

                                    End If

                                    ' Reset for each row so a row with no surcharge cannot reuse
                                    ' the previous row's code or value.
                                    ValorSobreTaxa = 0
                                    CodigoST = String.Empty

                                    If chkDicri.CheckState = CheckState.Unchecked Then

                                        ' The surcharge code follows the largest of DIC, FIC and
                                        ' DMIC, and its value is that raw indicator, not the
                                        ' compensation. When the top values tie, the first in the
                                        ' order DIC, FIC, DMIC is taken.
                                        If dblxDIC >= dblxFIC And dblxDIC >= dblxDMIC Then
                                            CodigoST = "9070000031"
                                            ValorSobreTaxa = dblxDIC
                                        ElseIf dblxFIC > dblxDIC And dblxFIC >= dblxDMIC Then
                                            CodigoST = "9070000034"
                                            ValorSobreTaxa = dblxFIC
                                        ElseIf dblxDMIC > dblxDIC And dblxDMIC > dblxFIC Then
                                            CodigoST = "9070000037"
                                            ValorSobreTaxa = dblxDMIC
                                        End If

                                        ' When all three readings are zero, the DIC code is picked
                                        ' with value 0 and nothing is written. Surcharges are
                                        ' stored only when vstrFlgRessarcimento is "S".
                                        If ValorSobreTaxa > 0 Then
                                            If vstrFlgRessarcimento = "S" Then
                                                'apagando sobre taxa atual
                                                rediSobreTaxa.ZONA = strZona
                                                rediSobreTaxa.LIVRO = strLivro
                                                rediSobreTaxa.CONTA = strConta
                                                rediSobreTaxa.CODIGO = CodigoST
                                                rediSobreTaxa.REFERENCIA = strIdMesRef
                                                ' The delete by account, code and reference before
                                                ' the insert keeps a single surcharge row per key
                                                ' when a file is imported again.
                                                If lDelete(rediSobreTaxa) = False Then
                                                    MessageBox.Show("Sobre Taxa não pode ser excluido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                    Exit Sub
                                                End If
                                                'incluindo sobre taxa

                                                rediSobreTaxa.ZONA = strZona
                                                rediSobreTaxa.LIVRO = strLivro
                                                rediSobreTaxa.CONTA = strConta
                                                rediSobreTaxa.CONS_ID = CONS_ID
                                                rediSobreTaxa.UNID_ID = UNID_ID_FATWIN
                                                rediSobreTaxa.CODIGO = CodigoST
                                                rediSobreTaxa.VALOR = Convert.ToDouble(Replace(Convert.ToString(ValorSobreTaxa), ",", "."), CultureInfo.InvariantCulture)
                                                rediSobreTaxa.REFERENCIA = strIdMesRef
                                                If lInsert(rediSobreTaxa) = False Then
                                                    MessageBox.Show("Sobre Taxa não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                    Exit Sub
                                                End If
                                            End If
                                        End If
                                    Else
                                        'chkDicri.CheckState = CheckState.Checked inclusão da sobre taxa
                                        If RestoDICRI > 0 Then
                                            ' In DICRI mode the surcharge uses one fixed code, and
                                            ' its value is the DICRI compensation, not the raw
                                            ' reading. It is written only when that compensation
                                            ' is positive and reimbursement is enabled.
                                            If vstrFlgRessarcimento = "S" Then
                                                'apagando sobre taxa atual
                                                rediSobreTaxa.ZONA = strZona
                                                rediSobreTaxa.LIVRO = strLivro
                                                rediSobreTaxa.CONTA = strConta
                                                rediSobreTaxa.CODIGO = "9070000038"
                                                rediSobreTaxa.REFERENCIA = strIdMesRef
                                                If lDelete(rediSobreTaxa) = False Then
                                                    MessageBox.Show("Sobre Taxa não pode ser excluido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                    Exit Sub
                                                End If
                                                'incluindo sobre taxa

                                                rediSobreTaxa.ZONA = strZona
                                                rediSobreTaxa.LIVRO = strLivro
                                                rediSobreTaxa.CONTA = strConta
                                                rediSobreTaxa.CONS_ID = CONS_ID
                                                rediSobreTaxa.UNID_ID = UNID_ID_FATWIN
                                                rediSobreTaxa.CODIGO = "9070000038"
                                                rediSobreTaxa.VALOR = Convert.ToDouble(Replace(Convert.ToString(RestoDICRI), ",", "."), CultureInfo.InvariantCulture)
                                                rediSobreTaxa.REFERENCIA = strIdMesRef
                                                If lInsert(rediSobreTaxa) = False Then
                                                    MessageBox.Show("Sobre Taxa não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                    Exit Sub
                                                End If
                                            End If
                                        End If

                                    End If

                                    If chkDicri.CheckState = CheckState.Unchecked Then
                                        ' The period is read from the first two characters of the
                                        ' reference, so a month-first format is expected. Months
                                        ' 03, 06, 09 and 12 also run the quarterly calculation,
                                        ' and 12 also runs the annual one. DICRI mode skips both.
                                        If Strings.Left(strIdMesRef, 2) = "03" Or Strings.Left(strIdMesRef, 2) = "06" Or Strings.Left(strIdMesRef, 2) = "09" Or Strings.Left(strIdMesRef, 2) = "12" Then
                                            Call CalcularTrimestral(strIdMesRef, strZona, strLivro, strConta, CONS_ID, UNID_ID_FATWIN, strGrupoOriginal, Id_TpDe, Mdi, Mfi, MdmicTab, MdicriTab, dblTensao)
                                        End If

                                        If Strings.Left(strIdMesRef, 2) = "12" Then
                                            Call CalcularAnual(strIdMesRef, strZona, strLivro, strConta, CONS_ID, UNID_ID_FATWIN, strGrupoOriginal, Id_TpDe, Mdi, Mfi, dblTensao)
                                        End If
                                    End If
                                End If

                            End If

                        End If

                    End If

                    ' Runs for every line read, including the header, skipped rows and blank
                    ' lines. DoEvents lets the form repaint during a long import.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0)
                    Application.DoEvents()

                Loop
                Me.Cursor = Cursors.Default

                ' The first matching message wins. A month mismatch recorded on the last
                ' classified row takes the month message. Otherwise a cleared DICRI flag reports
                ' the mode mismatch, and only then is the file reported as processed.
                If chkDicri.CheckState = CheckState.Checked And bolArquivoIsDicri = False And strMesRefFora = "" Then
                    MessageBox.Show("Arquivo selecionado não possui dados de DICRI!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf chkDicri.CheckState = CheckState.Unchecked And bolArquivoIsDicri = False And strMesRefFora = "" Then
                    MessageBox.Show("Arquivo selecionado é de DICRI, você tem que marcar o campo Arquivo de DICRI!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf strMesRefFora <> "" Then
                    MessageBox.Show("O mês/ano: " & txtMesAnoInd.Text & " informado não confere com o mês/ano " & strMesRefFora & " do arquivo!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Processa_IP runs only after a clean normal-mode import, once all rows have
                    ' been written.
                    If chkDicri.CheckState = CheckState.Unchecked Then
                        Call Processa_IP()
                    End If
                    MessageBox.Show("Arquivo processado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                Me.Cursor = Cursors.Default
                MessageBox.Show("O arquivo está vazio!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ' Err.Description is filled from the caught exception. Rows written before the failure
            ' are not undone.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GravaViaArquivo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Closes the file on every exit path, then re-enables the controls that were disabled
            ' at the start and restores the cursor.
            If FileNum <> 0 Then FileClose(FileNum)
            LigDes(True)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
