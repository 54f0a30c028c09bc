' Imports a delimited continuity-indicator file into the database, one consumer unit per line,
' using the form's file path, month fields and checkboxes. The header line maps column names to
' positions. Each later line is filtered by DICRI mode and reference month, turned into a
' zone/book/account key according to the configured distributor sigla, and given a group that
' decides whether it is written. For each kept line the method looks up the unit's ids, voltage
' and region, prices it with CalcCM, fetches the DIC/FIC/DMIC/DICRI limits and computes capped
' compensation values. It then deletes and re-inserts, or updates, the indicator record and, when
' reimbursement is on, a surcharge. Four entity objects are created once and reused for every
' line, any failed write stops the import with a message, and Processa_IP2 runs only after a clean
' non-DICRI import.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.UI.Desktop.moduleGlobal
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmIndicadorContinuidade
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the file at txtArq.Text line by line and writes indicators and surcharges per unit; it
    ''' needs txtMesAnoInd, txtMesAnoFat, txtDec and txtFec filled, because they are compared with
    ''' or copied into every record.
    ''' </summary>
    Private Sub GravaViaArquivo2()

        ' File number obtained from FreeFile; the Finally block closes it whichever path leaves
        ' the method.
        Dim i As Short
        Dim strLinha As String
        Dim numlinhas As Integer
        Dim campos() As String

        Dim wConsId As Integer
        Dim wUnidId As Integer
        Dim wZona As String
        Dim wLivro As String
        Dim wConta As String
        Dim y As Integer
        Dim regiao As String
        Dim grupo As String
        Dim subgrupo As String
        Dim tensao As String
        Dim incons_grupo As String
        Dim tensao_vr As String
        Dim wReferencia As String
        Dim wDec As Double
        Dim wFec As Double
        Dim wRegiao As String
        Dim wFatContraido As Boolean
        Dim wIdRegiao As Integer
        Dim wTensao_KeiParcial As Double
        Dim wTensao_Kei As Integer
        Dim wTensao As String
        Dim wIdTensao As Integer
        Dim wTarifa As Double
        Dim wDicAssociado As Double
        Dim wFicAssociado As Double
        Dim wDmicAssociado As Double
        Dim wDicriAssociado As Double
        Dim wTnDic As Double
        Dim wTnFic As Double
        Dim wTnDmic As Double
        Dim wTnDicri As Double
        Dim wFatNrKw As Integer
        Dim wTabDic_Kei As Double
        Dim wTabFic_Kei As Double
        Dim wTabDmic_Kei As Double
        Dim wTabDicri_Kei As Double
        Dim wTabDic_Kwh As Double
        Dim wTabFic_Kwh As Double
        Dim wTabDmic_Kwh As Double
        Dim wTabDicri_Kwh As Double
        Dim wTemDados As Boolean
        Dim wMesAnoRef As String
        ' These entity and repository objects live for the whole loop and are reused for each
        ' line, so every write below first sets its key fields again instead of relying on values
        ' left by an earlier line.
        Dim objentidadeIndicador As New entidadeIndicador
        Dim objEntidadeUCFaturamento As New entidadeUCFaturamento
        Dim objEntidadeUC As New entidadeUC
        Dim objEntidadeSobreTaxa As New entidadeSobreTaxa
        Dim objRepIndicador As New repositorioIndicador
        Dim wValorSt As Double
        Dim wCodigoTaxa As String
        Dim wTemRegistro As DataTable
        Dim wTemRegistroDicri As Boolean

        Dim i_ As Short
        ' Column positions start at -1 and are filled from the header line; a position still at -1
        ' after the header marks that column as absent.
        Dim wColEntidade As Short = -1
        Dim wColDic As Short = -1
        Dim wColFic As Short = -1
        Dim wColDmic As Short = -1
        Dim wColLocalizacao As Short = -1
        Dim wColGrupo As Short = -1
        Dim wColTensao As Short = -1
        Dim wColMesRef As Short = -1
        Dim wColResultado As Short = -1


        Try

            ' Line count of the file, header included; it also sizes the progress bar.
            numlinhas = GetNumRows(txtArq.Text)


            ' Starts true so that a file whose data lines are all skipped by group or key still
            ' ends with the success message, unless a filtering step below sets it false.
            wTemDados = True

            y = 0
            ' The distributor sigla from configuration selects which layout is used below to cut
            ' the ENTIDADE value into zone, book and account.
            gstrEmpresa_Sigla = GetConfig("aneel.sigla_distribuidora")

            ' More than one line is required: the header plus at least one data line. A file
            ' holding only a header gets the empty-file message.
            If numlinhas > 1 Then
                LigDes(False)
                Me.Cursor = Cursors.WaitCursor


                ' Initialised once with 0 and the total line count, then advanced by one step
                ' after each line at the end of the loop.
                BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, numlinhas)


                i = FreeFile
                FileOpen(i, txtArq.Text, OpenMode.Input)

                Do While Not EOF(i)

                    ' Reset per line so values from the previous unit do not carry into the
                    ' surcharge choice, and its ids into a unit that is not registered.
                    wDicAssociado = 0
                    wFicAssociado = 0
                    wDmicAssociado = 0
                    wConsId = 0
                    wUnidId = 0

                    ' Lines are trimmed before parsing, so leading and trailing blanks never reach
                    ' the header match or the field split.
                    strLinha = LineInput(i)
                    strLinha = Trim(strLinha)

                    ' Counts every line read, blank ones included; y = 1 is always the header.
                    y = y + 1

                    If y = 1 Then
                        ' Only the header is matched here; any name outside the nine listed is
                        ' ignored, so extra columns such as the unnamed one after GRUPO do no
                        ' harm.
                        campos = TrataCSV(strLinha)
                        'ENTIDADE,DIC,FIC,DMIC,LOCALIZACAO,GRUPO,,TENSAO,MES_REF,
                        'RESULTADO

                        For i_ = LBound(campos) To UBound(campos)
                            If campos(i_) = "ENTIDADE" Then
                                wColEntidade = i_
                            ElseIf campos(i_) = "DIC" Then
                                wColDic = i_
                            ElseIf campos(i_) = "FIC" Then
                                wColFic = i_
                            ElseIf campos(i_) = "DMIC" Then
                                wColDmic = i_
                            ElseIf campos(i_) = "LOCALIZACAO" Then
                                wColLocalizacao = i_
                            ElseIf campos(i_) = "GRUPO" Then
                                wColGrupo = i_
                            ElseIf campos(i_) = "TENSAO" Then
                                wColTensao = i_
                            ElseIf campos(i_) = "MES_REF" Then
                                wColMesRef = i_
                            Else
                                'caso nĆo ta aderente ao padrĆo do arquivo, o resultado fica por Ćltimo.
                                If campos(i_) = "RESULTADO" Then
                                    wColResultado = i_
                                End If
                            End If
                        Next
                    End If

                    ' A position still at -1 counts as a column missing from the header.
                    If (wColEntidade = -1) Or (wColDic = -1) Or (wColFic = -1) Or
                        (wColDmic = -1) Or (wColLocalizacao = -1) Or (wColGrupo = -1) Or
                        (wColMesRef = -1) Or (wColTensao = -1) Or (wColResultado = -1) Then
                        MessageBox.Show("Arquivo esta fora do padrão, favor verificar! Qualquer dúvida favor contactar empresa Contoso.",
                                     "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else

                        If y > 1 And Len(strLinha) > 0 Then 'Ignora o cabeçalho e linhas acerta

                            ' Data lines are split with the same TrataCSV as the header, so the
                            ' positions found there index these fields.
                            campos = TrataCSV(strLinha)

                            'Verificar se o arquivo é de DICRI ou Normal.
                            'Se o arquivo for de Dicri é gravado somente a chave da Unidade Consumidora, mês/ano e o valor da DICRI.
                            If chkDicri.CheckState = CheckState.Checked Then 'Somente arquivo de Dicri.
                                If InStr(1, campos(wColResultado), "DICRI") = 0 Then
                                    wTemDados = False
                                Else
                                    wTemDados = True
                                End If

                            Else
                                If InStr(1, campos(wColResultado), "DICRI") > 0 Then
                                    wTemDados = False
                                Else
                                    wTemDados = True
                                End If
                            End If

                            'mes_ano
                            If Trim(campos(wColMesRef)) <> txtMesAnoInd.Text Then
                                wTemDados = False
                                wMesAnoRef = Trim(campos(wColMesRef))
                            Else
                                wMesAnoRef = String.Empty
                            End If

                            If wTemDados Then

                                If gstrEmpresa_Sigla = "PRITAVEX" Then

                                    ' For this sigla the entity is padded to six digits and the
                                    ' zone is fixed: "123456" gives book "12" and account
                                    ' Right("000000" & "3456", 6) = "003456". A blank entity gives
                                    ' book "00" and account "000000", so the key test further down
                                    ' still passes.
                                    campos(wColEntidade) = VB6.Format(campos(wColEntidade), "000000")

                                    'Preenche a chave da unidade consumidora no arquivo de texto.
                                    wZona = "001"
                                    wLivro = Strings.Right("00" & Strings.Left(IIf(Trim(campos(wColEntidade)) = "", "00", campos(wColEntidade)), 2), 2)
                                    wConta = Strings.Right("000000" & Strings.Right(IIf(Trim(campos(wColEntidade)) = "", "000000", campos(wColEntidade)), 4), 6)

                                Else

                                    If gstrEmpresa_Sigla = "BRIBELIO" Or
                                        gstrEmpresa_Sigla = "NORSAVEL" Or
                                        gstrEmpresa_Sigla = "MIDARIA" Then

                                        ' The entity is padded to eleven digits and cut by
                                        ' position: "12345678901" gives zone "123", book "45" and
                                        ' account "678901"; a shorter value such as "1234567"
                                        ' becomes "00001234567", giving zone "000", book "01" and
                                        ' account "234567".
                                        campos(wColEntidade) = VB6.Format(campos(wColEntidade), "00000000000")

                                        'Preenche a chave da unidade consumidora no arquivo de texto.
                                        wZona = Strings.Left(campos(wColEntidade), 3)
                                        wLivro = Mid(campos(wColEntidade), 4, 2)
                                        wConta = Strings.Right(campos(wColEntidade), 6)

                                    Else

                                        'Para estes clientes, o arquivo não foi gerado com zeros a esquerda do cod. uc.
                                        'Se futuramente os arquivos forem gerados com 0 a esquerda, 
                                        'dever ser trocado o campo code para count e incluido o format.

                                        wZona = Strings.Left(campos(wColEntidade), 3)
                                        wLivro = Mid(campos(wColEntidade), 4, 2)
                                        wConta = VB6.Format(Strings.Right(campos(wColEntidade), 5), "000000") '--- Campo: Conta 5 últimos dígitos

                                    End If

                                End If

                                'Verificar se região está Ŕ branco, assumimos que ć região Metropolitana.
                                wRegiao = IIf(Trim(campos(wColLocalizacao)) = "", "U", campos(wColLocalizacao))

                                'Verificar se o grupo está em branco e faz o tratamento pra B.
                                incons_grupo = IIf(Trim(campos(wColGrupo)) = "", "B", campos(wColGrupo))

                                ' Only the first character of TENSAO is used, and when present it
                                ' decides the group: both branches below then end with grupo equal
                                ' to that character. Only when TENSAO is blank do the GRUPO
                                ' column, or "B" when it is blank too, apply.
                                tensao = Strings.Left(IIf(Trim(campos(wColTensao)) = "", "", campos(wColTensao)), 1)


                                If tensao <> String.Empty Then
                                    If tensao <> incons_grupo Then
                                        grupo = tensao
                                    Else
                                        grupo = incons_grupo
                                    End If
                                Else
                                    grupo = incons_grupo
                                End If


                                ' Only group A with chkGrupoA ticked or group B with chkGrupoB
                                ' ticked goes on to be written; any other group value, or an
                                ' unticked box, skips the line without an error.
                                If grupo = "A" Then
                                    If chkGrupoA.CheckState = CheckState.Checked Then

                                        wFatContraido = True
                                    Else
                                        wFatContraido = False
                                    End If
                                ElseIf grupo = "B" Then
                                    If chkGrupoB.CheckState = CheckState.Checked Then

                                        wFatContraido = True
                                    Else
                                        wFatContraido = False
                                    End If
                                Else
                                    wFatContraido = False
                                End If

                                If wFatContraido = True Then

                                    ' The line is skipped only when zone, book and account are all
                                    ' empty together.
                                    If Trim(wZona & wLivro & wConta) <> "" Then

                                        '{2.78} - Bug 29268 - Indicador de Continuidade para Sul Sudeste Centro-Oeste está zerando os campos DIC e FIC no PU77.
                                        'Alteração na Atribuição dos Campos,estava atribuindo DIC/FIC de forma errada na var wTnDic eu estava atribuindo DMIC para DIC e wTnFic estava recebedo
                                        'wTnDmic estava atribuindo com será dic e não esta em uso.
                                        '1999yyyyxxxxx, irei atribuir de forma correta no qual coloco 0 pq o scrpit para inserir o dados não tem esses campos, então inseri como zero mesmo,não afeta o cálculo.

                                        If chkDicri.CheckState = CheckState.Checked Then 'Somente arquivo de Dicri.
                                            wTnDic = 0
                                            wTnFic = 0
                                            wTnDmic = 0
                                            wTnDicri = System.Convert.ToDouble(IIf(Trim(campos(wColDmic)) = "", "0", campos(wColDmic)))
                                        Else
                                            wTnDic = System.Convert.ToDouble(IIf(Trim(campos(wColDic)) = "", "0", campos(wColDic))) 'Campo: DIC em Minutos Não Expurgados
                                            wTnFic = System.Convert.ToDouble(IIf(Trim(campos(wColFic)) = "", "0", campos(wColFic))) 'Campo: FIC (em Unidades de Consumidoras)
                                            wTnDmic = System.Convert.ToDouble(IIf(Trim(campos(wColDmic)) = "", "0", campos(wColDmic))) 'Campo: DMIC (em Minutos)
                                            wTnDicri = 0
                                        End If

                                        ' The reference month falls back to txtMesAnoInd when
                                        ' MES_REF is blank; it keys the tariff, the limit tables
                                        ' and the surcharge.
                                        wReferencia = IIf(Trim(campos(wColMesRef)) = "", txtMesAnoInd.Text, campos(wColMesRef))

                                        'Buscar o ID do Consumidor e ID da Unidade.
                                        Call BuscaConsIdUnidId(grupo, wZona, wLivro, wConta, wConsId, wUnidId, subgrupo, regiao, tensao_vr)


                                        'Dando manutenção zerando os indicadores e começando os insert.
                                        If chkDicri.CheckState = CheckState.Unchecked Then

                                            objentidadeIndicador.MESANO = txtMesAnoFat.Text
                                            objentidadeIndicador.ZONA = wZona
                                            objentidadeIndicador.LIVRO = wLivro
                                            objentidadeIndicador.CONTA = wConta
                                            objentidadeIndicador.GRUPO = UCase(grupo)
                                            objentidadeIndicador.TIPO = "M"
                                            If lDelete(objentidadeIndicador) = False Then
                                                MessageBox.Show("Indicador não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Exit Sub
                                            End If

                                            ' The unit's stored region is rewritten only when it
                                            ' differs from the file's LOCALIZACAO (blank taken as
                                            ' "U"). Both the billing record and the UC record are
                                            ' updated, and the table_lc setting is refreshed from
                                            ' configuration before the UC update.
                                            If regiao <> Trim(wRegiao) Then
                                                If Trim(grupo) <> String.Empty And Trim(wRegiao) <> String.Empty Then
                                                    objEntidadeUCFaturamento.REGIAO = UCase(wRegiao)
                                                    objEntidadeUCFaturamento.ZONA = wZona
                                                    objEntidadeUCFaturamento.LIVRO = wLivro
                                                    objEntidadeUCFaturamento.CONTA = wConta
                                                    If lUpdate(objEntidadeUCFaturamento) = False Then
                                                        MessageBox.Show("Unidade Consumidora não pode ser alterada!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                        Exit Sub
                                                    End If

                                                    vstrBD_MelreLia = GetConfig("banco.comercial.lc")
                                                    UpdateAppSettings("table_lc", vstrBD_MelreLia)

                                                    objEntidadeUC.REGIAO = UCase(wRegiao)
                                                    objEntidadeUC.UNID_ID_FATWIN = wUnidId
                                                    objEntidadeUC.GRUPO = Microsoft.VisualBasic.Strings.Left(grupo, 1)
                                                    If lUpdate(objEntidadeUC) = False Then
                                                        MessageBox.Show("UC não pode ser alterada!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                        Exit Sub
                                                    End If
                                                End If

                                            End If

                                        End If


                                        ' The voltage value is divided by 1000, and a non-numeric
                                        ' value counts as 0. For example "13800" gives 13.8 and
                                        ' "230000" gives 230; this number picks the voltage class
                                        ' used for the limit lookup below.
                                        wTensao_KeiParcial = System.Convert.ToDouble(IIf(IsNumeric(tensao_vr),
                                                                                         tensao_vr, 0)) / 1000

                                        wIdTensao = BuscaIdTensao(tensao_vr)
                                        wTensao_Kei = BuscaTensaoKei2(wIdTensao)

                                        ' Subgroups AS and AX override the looked-up factor with
                                        ' 27, whatever BuscaTensaoKei2 returned.
                                        If subgrupo = "AS" Or subgrupo = "AX" Then
                                            wTensao_Kei = 27
                                        End If

                                        wTensao = BuscaTensaoSigla(wIdTensao)

                                        wIdRegiao = BuscaIdRegiao(wRegiao)

                                        ' The unit's charge of the month (CalcCM with divisor and
                                        ' factor 1) is the tariff that prices the compensation below.
                                        wTarifa = CalcCM(wReferencia, wZona, wLivro, wConta, grupo, 1, vintMesIniPerSeco, vintMesFimPerSeco, 1, 0, wUnidId)

                                        'Buscar o DEC e o FEC
                                        Call BuscaTabDecFec(wReferencia, wIdTensao, wIdRegiao, wFatNrKw, wTabDic_Kei, wTabFic_Kei, wDec, wFec, wTabDmic_Kei, wTabDicri_Kei)

                                        If subgrupo = "AS" Or subgrupo = "AX" Then
                                            wFatNrKw = 1
                                        End If

                                        'Buscar os DICs,FICs limite.
                                        If wFatNrKw = 1 Then
                                            Call BuscaDicFicDmic2(wFatNrKw, IIf(wTensao_KeiParcial >= 230, 1, IIf(wTensao_KeiParcial >= 138, 2, IIf(wTensao_KeiParcial >= 69, 3, IIf(wTensao_KeiParcial >= 1, 4, 0)))), wTabDic_Kwh, 0, wTabDmic_Kwh, "M", wTabDicri_Kwh)
                                        Else
                                            Call BuscaDicFicDmic2(wFatNrKw, wTabDic_Kei, wTabDic_Kwh, 0, wTabDmic_Kwh, "M", wTabDicri_Kwh)
                                        End If


                                        'Buscar os DICs,FICs limite.
                                        If wFatNrKw = 1 Then
                                            Call BuscaDicFicDmic2(wFatNrKw, IIf(wTensao_KeiParcial >= 230, 1, IIf(wTensao_KeiParcial >= 138, 2, IIf(wTensao_KeiParcial >= 69, 3, IIf(wTensao_KeiParcial >= 1, 4, 0)))), 0, wTabFic_Kwh, 0, "M", 0)
                                        Else
                                            Call BuscaDicFicDmic2(wFatNrKw, wTabFic_Kei, 0, wTabFic_Kwh, 0, "M", 0)
                                        End If

                                        ' Each reading above its limit is priced as reading ×
                                        ' (tariff / 730) × voltage factor, rounded to 2 places and
                                        ' capped at tariff × 18. For example DIC 10 over a limit
                                        ' of 8, with tariff 146 and factor 15, gives 10 × 0.2 × 15
                                        ' = 30, below the cap of 2628.
                                        If chkDicri.CheckState = CheckState.Unchecked Then

                                            If wTnDic > wTabDic_Kwh Then
                                                wDicAssociado = Arredondar(wTnDic * (wTarifa / 730) * wTensao_Kei, 2)
                                                If wDicAssociado > wTarifa * 18 Then
                                                    wDicAssociado = wTarifa * 18
                                                End If
                                            Else
                                                wDicAssociado = 0
                                            End If

                                            If wTnFic > wTabFic_Kwh Then
                                                ' FIC is scaled into DIC terms first: FIC 6 over a
                                                ' limit of 4, with a DIC limit of 8, tariff 146 and
                                                ' factor 15, gives 6 / 4 × 8 × 0.2 × 15 = 36.
                                                wFicAssociado = Arredondar(wTnFic / wTabFic_Kwh * wTabDic_Kwh * (wTarifa / 730) * wTensao_Kei, 2)
                                                If wFicAssociado > wTarifa * 18 Then
                                                    wFicAssociado = wTarifa * 18
                                                End If
                                            Else
                                                wFicAssociado = 0
                                            End If

                                            If wTnDmic > wTabDmic_Kwh Then
                                                wDmicAssociado = Arredondar(wTnDmic * (wTarifa / 730) * wTensao_Kei, 2)
                                                If wDmicAssociado > wTarifa * 18 Then
                                                    wDmicAssociado = wTarifa * 18
                                                End If
                                            Else
                                                wDmicAssociado = 0
                                            End If

                                            wDicriAssociado = 0
                                        Else
                                            wDicAssociado = 0
                                            wFicAssociado = 0
                                            wDmicAssociado = 0
                                            If wTnDicri > wTabDicri_Kwh Then
                                                wDicriAssociado = Arredondar(wTnDicri * (wTarifa / 730) * wTensao_Kei, 2)
                                                If wDicriAssociado > wTarifa * 18 Then
                                                    wDicriAssociado = wTarifa * 18
                                                End If
                                            Else
                                                wDicriAssociado = 0
                                            End If

                                        End If


                                        'Verificar se é DICRI, para ser gravado no Indicador.
                                        wTemRegistroDicri = False
                                        ' DICRI mode never deletes. It counts the existing
                                        ' indicator for this key and month and, when one exists,
                                        ' updates only its DICRI limit, reading and value, leaving
                                        ' the DIC/FIC/DMIC fields already stored in place.
                                        If chkDicri.CheckState = CheckState.Checked Then
                                            'Faz um select para saber se existe o registro de Dicri.
                                            objentidadeIndicador.MESANO = txtMesAnoFat.Text
                                            objentidadeIndicador.ZONA = wZona
                                            objentidadeIndicador.LIVRO = wLivro
                                            objentidadeIndicador.CONTA = wConta
                                            objentidadeIndicador.GRUPO = UCase(grupo)
                                            objentidadeIndicador.TIPO = "M"

                                            wTemRegistro = objRepIndicador.SelectCount(objentidadeIndicador)
                                            ' The count is read from the first cell of the first
                                            ' row returned by SelectCount.
                                            If System.Convert.ToInt32(wTemRegistro.Rows(0).ItemArray(0).ToString) > 0 Then
                                                'faz o update do valor de DICRI
                                                wTemRegistroDicri = True
                                                objentidadeIndicador.MESANO = txtMesAnoFat.Text
                                                objentidadeIndicador.ZONA = wZona
                                                objentidadeIndicador.LIVRO = wLivro
                                                objentidadeIndicador.CONTA = wConta
                                                objentidadeIndicador.GRUPO = UCase(grupo)
                                                objentidadeIndicador.TIPO = "M"
                                                objentidadeIndicador.MDICRI = System.Convert.ToDouble(wTabDicri_Kwh)
                                                objentidadeIndicador.RDICRI = System.Convert.ToDouble(wTnDicri)
                                                objentidadeIndicador.VDICRI = System.Convert.ToDouble(wDicriAssociado)
                                                If lUpdate(objentidadeIndicador) = False Then
                                                    MessageBox.Show("Indicador não pode ser alterada!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                                    Exit Sub
                                                End If
                                            Else
                                                wTemRegistroDicri = False
                                            End If

                                        End If


                                        ' The full record is inserted in normal mode, after the
                                        ' delete above, or in DICRI mode when no record existed;
                                        ' in that second case its DIC, FIC and DMIC fields carry
                                        ' zeros.
                                        If chkDicri.CheckState = CheckState.Unchecked Or Not wTemRegistroDicri Then
                                            'Gravando Indicadores QIE
                                            objentidadeIndicador.TIPO = "M"
                                            objentidadeIndicador.MESANO = txtMesAnoFat.Text
                                            objentidadeIndicador.ZONA = wZona
                                            objentidadeIndicador.LIVRO = wLivro
                                            objentidadeIndicador.CONTA = wConta
                                            objentidadeIndicador.GRUPO = UCase(grupo)
                                            objentidadeIndicador.MESANOREF = wReferencia
                                            objentidadeIndicador.MDEC = System.Convert.ToDouble(wDec)
                                            objentidadeIndicador.MFEC = System.Convert.ToDouble(wFec)

                                            objentidadeIndicador.MDIC = System.Convert.ToDouble(wTabDic_Kwh)
                                            objentidadeIndicador.MFIC = System.Convert.ToDouble(wTabFic_Kwh)
                                            objentidadeIndicador.MDMIC = System.Convert.ToDouble(wTabDmic_Kwh)

                                            objentidadeIndicador.MDICRI = System.Convert.ToDouble(wTabDicri_Kwh)
                                            ' DEC and FEC come from the form's text boxes, so
                                            ' every line of the file gets the same two values; a
                                            ' non-numeric box ends the import through the Catch
                                            ' block.
                                            objentidadeIndicador.RDEC = System.Convert.ToDouble(txtDec.Text)
                                            objentidadeIndicador.RFEC = System.Convert.ToDouble(txtFec.Text)

                                            objentidadeIndicador.RDIC = System.Convert.ToDouble(wTnDic)
                                            objentidadeIndicador.RFIC = System.Convert.ToDouble(wTnFic)
                                            objentidadeIndicador.RDMIC = System.Convert.ToDouble(wTnDmic)
                                            objentidadeIndicador.RDICRI = System.Convert.ToDouble(wTnDicri)
                                            objentidadeIndicador.VDIC = System.Convert.ToDouble(wDicAssociado)
                                            objentidadeIndicador.VFIC = System.Convert.ToDouble(wFicAssociado)
                                            objentidadeIndicador.VDMIC = System.Convert.ToDouble(wDmicAssociado)
                                            objentidadeIndicador.VDICRI = System.Convert.ToDouble(wDicriAssociado)
                                            ' The tariff used for the compensation is stored with
                                            ' the record.
                                            objentidadeIndicador.VCM = System.Convert.ToDouble(wTarifa)

                                            objentidadeIndicador.REGIAO = wRegiao
                                            objentidadeIndicador.TENSAO = wTensao

                                            If lInsert(objentidadeIndicador) = False Then
                                                MessageBox.Show("Indicador não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Exit Sub
                                            End If
                                        End If


                                        ' Cleared per line so a unit with no compensation never
                                        ' reuses the previous unit's code or value.
                                        wValorSt = 0
                                        wCodigoTaxa = String.Empty
                                        If chkDicri.CheckState = CheckState.Unchecked Then
                                            'Associando Indicadores consumidor


                                            If wDicAssociado >= wFicAssociado And wDicAssociado >= wDmicAssociado Then
                                                wCodigoTaxa = "9070000031"
                                                wValorSt = wDicAssociado
                                            ElseIf wFicAssociado >= wDicAssociado And wFicAssociado >= wDmicAssociado Then
                                                wCodigoTaxa = "9070000034"
                                                wValorSt = wFicAssociado

                                            ElseIf wDmicAssociado >= wDicAssociado And wDmicAssociado >= wFicAssociado Then
                                                wCodigoTaxa = "9070000037"
                                                wValorSt = wDmicAssociado
                                            End If

                                            If wValorSt > 0 Then
                                                ' Surcharges are written only when the reimbursement
                                                ' flag is "S". The delete is given the same key,
                                                ' code and reference that the insert then writes.
                                                If vstrFlgRessarcimento = "S" Then


                                                    objEntidadeSobreTaxa.ZONA = wZona
                                                    objEntidadeSobreTaxa.LIVRO = wLivro
                                                    objEntidadeSobreTaxa.CONTA = wConta
                                                    objEntidadeSobreTaxa.CODIGO = wCodigoTaxa
                                                    objEntidadeSobreTaxa.REFERENCIA = wReferencia
                                                    If lDelete(objEntidadeSobreTaxa) = False Then 'Deletar Sobre Taxa.
                                                        MessageBox.Show("Sobre Taxa não pode ser excluido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                                        Exit Sub
                                                    End If

                                                    objEntidadeSobreTaxa.ZONA = wZona
                                                    objEntidadeSobreTaxa.LIVRO = wLivro
                                                    objEntidadeSobreTaxa.CONTA = wConta
                                                    objEntidadeSobreTaxa.CONS_ID = wConsId
                                                    objEntidadeSobreTaxa.UNID_ID = wUnidId
                                                    objEntidadeSobreTaxa.CODIGO = wCodigoTaxa
                                                    objEntidadeSobreTaxa.VALOR = System.Convert.ToDouble(wValorSt)
                                                    objEntidadeSobreTaxa.REFERENCIA = wReferencia
                                                    If lInsert(objEntidadeSobreTaxa) = False Then 'Inserir Sobre Taxa.
                                                        MessageBox.Show("Sobre Taxa não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                        Exit Sub
                                                    End If
                                                End If

                                            End If

                                        Else

                                            'Associando Indicadores consumidor
                                            If wDicriAssociado > 0 Then
                                                If vstrFlgRessarcimento = "S" Then

                                                    objEntidadeSobreTaxa.ZONA = wZona
                                                    objEntidadeSobreTaxa.LIVRO = wLivro
                                                    objEntidadeSobreTaxa.CONTA = wConta
                                                    objEntidadeSobreTaxa.CODIGO = "9070000038"
                                                    objEntidadeSobreTaxa.REFERENCIA = wReferencia
                                                    If lDelete(objEntidadeSobreTaxa) = False Then 'Deletar Sobre Taxa.
                                                        MessageBox.Show("Sobre Taxa não pode ser excluido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                                        Exit Sub
                                                    End If

                                                    objEntidadeSobreTaxa.ZONA = wZona
                                                    objEntidadeSobreTaxa.LIVRO = wLivro
                                                    objEntidadeSobreTaxa.CONTA = wConta
                                                    objEntidadeSobreTaxa.CONS_ID = wConsId
                                                    objEntidadeSobreTaxa.UNID_ID = wUnidId
                                                    objEntidadeSobreTaxa.CODIGO = "9070000038"
                                                    objEntidadeSobreTaxa.VALOR = System.Convert.ToDouble(wDicriAssociado)
                                                    objEntidadeSobreTaxa.REFERENCIA = wReferencia
                                                    If lInsert(objEntidadeSobreTaxa) = False Then 'Inserir Sobre Taxa.
                                                        MessageBox.Show("Sobre Taxa não pode ser inserido!", "Confirmação de Alteração", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                        Exit Sub
                                                    End If
                                                End If

                                            End If

                                        End If

                                    End If

                                End If

                            End If

                        End If

                        'Atualiza a barra de progresso
                        Call BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0)
                        ' Lets the form repaint and show progress while this loop holds the UI
                        ' thread.
                        Application.DoEvents()

                    End If
                Loop

                Me.Cursor = Cursors.Default

                ' The first two messages rely on wTemDados from the last data line: false with no
                ' month mismatch means the file's lines did not match the DICRI checkbox. A
                ' recorded month mismatch takes the third branch instead.
                If chkDicri.CheckState = CheckState.Checked And wTemDados = False And wMesAnoRef = "" Then
                    MessageBox.Show("Arquivo selecionado não possui dados de DICRI!",
                                    "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf chkDicri.CheckState = CheckState.Unchecked And wTemDados = False And wMesAnoRef = "" Then
                    MessageBox.Show("Arquivo selecionado é de DICRI, você tem que marcar o campo Arquivo de DICRI!",
                                    "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf wMesAnoRef <> "" Then
                    MessageBox.Show("O mês/ano: " & txtMesAnoInd.Text & " informado não confere com o mês/ano " & wMesAnoRef & " do arquivo!",
                                    "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    If chkDicri.CheckState = CheckState.Unchecked Then
                        ' The follow-up processing runs only after a normal-mode import that
                        ' reached the success branch, never in DICRI mode.
                        Processa_IP2()
                    End If
                    MessageBox.Show("Arquivo processado com sucesso!",
                                    "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Else
                Me.Cursor = Cursors.Default
                MessageBox.Show("O arquivo está vazio!",
                                "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ' Any exception, such as a failed number conversion or a missing field, ends the whole
            ' import here; lines already written stay written.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GravaViaArquivo2",
                                "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every exit, including each Exit Sub inside the loop. It closes the input
            ' file and undoes the LigDes(False) applied when processing began.
            FileClose(i)

            LigDes(True)
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
