' Builds and prints a manual meter-reading sheet for a chosen route, and handles the form's Escape
' key and close confirmation. The print handler filters units by the situation checkboxes and
' loads them from the billing repository. For each unit it fetches the current reading and packs
' every printed field into one pipe-delimited string. That string is split into fixed columns of a
' DataTable, which gets per-route totals and is passed to lPrint. HabilitaCampo and the progress
' bar helper are switched off or reset before work starts and restored on every exit path,
' including errors.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmLeituraManual
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' When True, units whose situation starts with "C" show the situation text in the
    ''' current-reading column instead of the stored current reading; read only by
    ''' cmdImprimir_Click.
    ''' </summary>
    Dim iblnMostrarCortado As Boolean

    ''' <summary>
    ''' Builds one report row per unit on the route and sends the table to lPrint. Field order
    ''' matters: the pipe-separated string assembled per unit must yield at least nine segments,
    ''' because segments 0 to 8 are read by index when the row is added.
    ''' </summary>
    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
        Try
            Dim vCodRota As String
            Dim varTl As String
            Dim varKWh_P As String
            Dim varKWh_I As String
            Dim varKWh_FP As String
            Dim varNormal_FP As String
            Dim varIrrigante_FP As String
            Dim varReverso_FP As String
            Dim VarClasse As String
            Dim varFase As String
            Dim varRegiao As String
            Dim vConstante As String
            Dim iNome As String
            Dim iEnd As String
            Dim iNum As String
            Dim iBai As String
            Dim iQd As String
            Dim iLote As String
            Dim iCompl As String
            Dim vSituacao As String
            Dim vSituacaoDT As String
            Dim vLeitCons As String
            Dim vLeitAju As String
            Dim vCodRotaFormatada As String
            Dim ilZona As String
            Dim ilLivro As String
            Dim ilConta As String
            Dim vCodUnid As Integer
            Dim vNome As String
            Dim vEndereco As String
            Dim vQtd_Consumidores As Integer
            Dim vQtd_Desligados As Integer
            Dim oEntidadeUCFaturamento As New ENTIDADE.entidadeUCFaturamento
            Dim oRepositorioUCFaturamento As New BLL.Repositorio.repositorioUCFaturamento
            Dim oDtUCFaturamento As Object
            Dim oDLeitura As Object
            Dim oLeitura As New ENTIDADE.entidadeLeitmensal
            Dim oRepositorioLeitura As New BLL.Repositorio.repositorioLeitmensal
            Dim oDTClone As Data.DataTable
            Dim oDC As Data.DataColumn

            ' Controls stay disabled for the whole run; every branch below, including Exit Sub and
            ' the Catch block, calls HabilitaCampo(True) again.
            HabilitaCampo(False)

            ' Only the start route is required; the end route in cmbRotaFim is passed through as
            ' AGRUPA even when empty.
            If Len(Trim(Trim(cmbRotaIni.Text))) > 0 Then
                With oEntidadeUCFaturamento
                    .ROTA = cmbRotaIni.Text
                    .AGRUPA = cmbRotaFim.Text
                    ' Each unchecked box adds its quoted code to the exclusion list. For example,
                    ' with Desligados and Cortados unchecked, SITUACAO becomes "'D','C',".
                    If chkDesligados.CheckState = CheckState.Unchecked Then
                        .SITUACAO = .SITUACAO & "'D',"
                    End If
                    If chkCortados.CheckState = CheckState.Unchecked Then
                        .SITUACAO = .SITUACAO & "'C',"
                    End If
                    If chkInativos.CheckState = CheckState.Unchecked Then
                        .SITUACAO = .SITUACAO & "'I',"
                    End If
                    If chkLigados.CheckState = CheckState.Unchecked Then
                        .SITUACAO = .SITUACAO & "'L',"
                    End If
                    ' Drops the trailing comma, so the example becomes "'D','C'". An empty list is
                    ' left untouched so Mid is never given a negative length.
                    If CStr(.SITUACAO) <> "" Then .SITUACAO = Mid(CStr(.SITUACAO), 1, Len(CStr(.SITUACAO)) - 1)
                End With

                oDtUCFaturamento = oRepositorioUCFaturamento.Select_21(oEntidadeUCFaturamento)

                If oDtUCFaturamento.Count > 0 Then
                    ' Only Yes goes on to build the report; both No and Cancel re-enable the form
                    ' and leave without printing.
                    vResp = MessageBox.Show("Deseja imprimir o relatório?", "Confirmação de Impressão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                    If vResp = vbYes Then
                        ' Column order here must match the argument order of oDTClone.Rows.Add
                        ' below, since rows are added positionally.
                        oDTClone = New Data.DataTable
                        oDTClone.Columns.Add("NOME_EMPRESA", GetType(String))
                        oDTClone.Columns.Add("ENDERECO_EMPRESA", GetType(String))
                        oDTClone.Columns.Add("TELEFONE_EMPRESA", GetType(String))
                        oDTClone.Columns.Add("SITE_EMPRESA", GetType(String))
                        oDTClone.Columns.Add("TITULO_RELATORIO", GetType(String))
                        oDTClone.Columns.Add("NOME_ENDERECO", GetType(String))
                        oDTClone.Columns.Add("SEQUENCIA_IDENTIFICACAO", GetType(String))
                        oDTClone.Columns.Add("LEITURA_ATUAL", GetType(String))
                        oDTClone.Columns.Add("LEITURA_ANTERIOR", GetType(String))
                        oDTClone.Columns.Add("MEDIDIOR", GetType(String))
                        oDTClone.Columns.Add("KVARH", GetType(String))
                        oDTClone.Columns.Add("CLASSE_FASE", GetType(String))
                        oDTClone.Columns.Add("CONST", GetType(String))
                        oDTClone.Columns.Add("ULT_3_CONS", GetType(String))
                        oDTClone.Columns.Add("ROTA", GetType(String))
                    Else
                        HabilitaCampo(True)
                        Exit Sub
                    End If

                    ' Starts the progress display with the total number of units so the per-row
                    ' call inside the loop can advance it.
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, oDtUCFaturamento.Count, "")

                    vQtd_Consumidores = 0
                    vQtd_Desligados = 0

                    For Each oItemUCFaturamento As ENTIDADE.entidadeUCFaturamento In oDtUCFaturamento
                        ' The route shown in the title and ROTA column is cut to its first four
                        ' characters; a null route prints as "0000".
                        vCodRotaFormatada = Strings.Left(IIf(IsDBNull(oItemUCFaturamento.ROTA), "0000", oItemUCFaturamento.ROTA), 4)
                        vCodRota = Trim(IIf(IsDBNull(oItemUCFaturamento.ROTA), "00000000", oItemUCFaturamento.ROTA))
                        vLeitAju = Trim(IIf(IsDBNull(oItemUCFaturamento.SEQUENCIA), "00000000", oItemUCFaturamento.SEQUENCIA))
                        vCodUnid = IIf(IsDBNull(oItemUCFaturamento.UNID_ID), 0, oItemUCFaturamento.UNID_ID)

                        ilZona = IIf(IsDBNull(oItemUCFaturamento.ZONA), "000", oItemUCFaturamento.ZONA)
                        ilLivro = IIf(IsDBNull(oItemUCFaturamento.LIVRO), "00", oItemUCFaturamento.LIVRO)
                        ilConta = IIf(IsDBNull(oItemUCFaturamento.CONTA), "000000", oItemUCFaturamento.CONTA)
                        iNome = Strings.Left(Trim(IIf(IsDBNull(oItemUCFaturamento.NOME), "", oItemUCFaturamento.NOME)), 44)
                        iEnd = IIf(IsDBNull(oItemUCFaturamento.END), "", oItemUCFaturamento.END)
                        iNum = IIf(IsDBNull(oItemUCFaturamento.NUMERO), "", oItemUCFaturamento.NUMERO)
                        iBai = IIf(IsDBNull(oItemUCFaturamento.BAIRRO), "", oItemUCFaturamento.BAIRRO)
                        iQd = IIf(IsDBNull(oItemUCFaturamento.QUADRA), "", oItemUCFaturamento.QUADRA)
                        iLote = IIf(IsDBNull(oItemUCFaturamento.LOTE), "", oItemUCFaturamento.LOTE)
                        iCompl = IIf(IsDBNull(oItemUCFaturamento.COMPLEMENT), "", oItemUCFaturamento.COMPLEMENT)
                        vSituacao = UCase(IIf(IsDBNull(oItemUCFaturamento.SITUACAO), "L", oItemUCFaturamento.SITUACAO))
                        ' Maps the one-letter code to the printed word. A code outside D, C, I, N
                        ' and L makes Switch return Nothing, so Left below gives "" and the unit
                        ' is counted as disconnected.
                        vSituacao = Interaction.Switch(vSituacao = "D", "DESLIGADO", vSituacao = "C", "CORTADO", vSituacao = "I", "DESATIVADO", vSituacao = "N", "NÃO LIGADO", vSituacao = "L", "LIGADO")
                        vSituacaoDT = IIf(IsDBNull(oItemUCFaturamento.NUM), "L", oItemUCFaturamento.NUM)

                        vLeitCons = IIf(IsDBNull(oItemUCFaturamento.ULTLEIT), "0", oItemUCFaturamento.ULTLEIT)
                        varKWh_P = IIf(IsDBNull(oItemUCFaturamento.ULT_LEIT_KWH_P), "0", oItemUCFaturamento.ULT_LEIT_KWH_P)
                        varKWh_I = IIf(IsDBNull(oItemUCFaturamento.ULT_LEIT_KWH_I), "0", oItemUCFaturamento.ULT_LEIT_KWH_I)
                        varKWh_FP = IIf(IsDBNull(oItemUCFaturamento.ULT_LEIT_KWH_FP), "0", oItemUCFaturamento.ULT_LEIT_KWH_FP)
                        varNormal_FP = IIf(IsDBNull(oItemUCFaturamento.ULT_LEIT_KWH_FP), "0", oItemUCFaturamento.ULT_LEIT_KWH_FP)
                        varIrrigante_FP = IIf(IsDBNull(oItemUCFaturamento.ULT_LEIT_IRRIGANTE_FP), "0", oItemUCFaturamento.ULT_LEIT_IRRIGANTE_FP)
                        varTl = IIf(IsDBNull(oItemUCFaturamento.ULTLEIT), "0", oItemUCFaturamento.ULTLEIT)
                        varReverso_FP = IIf(IsDBNull(oItemUCFaturamento.ULTLEIT_REVERSO_FP), "0", oItemUCFaturamento.ULTLEIT_REVERSO_FP)
                        VarClasse = IIf(IsDBNull(oItemUCFaturamento.CLAS), "", oItemUCFaturamento.CLAS)
                        varFase = IIf(IsDBNull(oItemUCFaturamento.FASE), "M", oItemUCFaturamento.FASE)
                        varRegiao = IIf(IsDBNull(oItemUCFaturamento.REGIAO), "U", oItemUCFaturamento.REGIAO)
                        vConstante = IIf(IsDBNull(oItemUCFaturamento.CONST), 0, oItemUCFaturamento.CONST)

                        Dim vMicroGeracao As Int16 = IIf(IsDBNull(oItemUCFaturamento.MICRO_GERACAO), 0, oItemUCFaturamento.MICRO_GERACAO)
                        Dim vIrrigAquic As Int16 = IIf(IsDBNull(oItemUCFaturamento.IRRIGACAO_AQUICULTURA), 0, oItemUCFaturamento.IRRIGACAO_AQUICULTURA)
                        Dim vTarifaBranca As Int16 = IIf(IsDBNull(oItemUCFaturamento.TARIFA_BRANCA), 0, oItemUCFaturamento.TARIFA_BRANCA)

                        'buscar leitura atual
                        oLeitura.ZONA = ilZona
                        oLeitura.LIVRO = ilLivro
                        oLeitura.CONTA = ilConta
                        ' Looks up this month's reading by zone, book and account.
                        oDLeitura = oRepositorioLeitura.Select_2(oLeitura)

                        Dim vLeitAtual As String
                        Dim vLeitAjust As String

                        ' When several readings come back, only the last row's values survive the
                        ' loop; with none, the reading prints blank.
                        If oDLeitura.Count > 0 Then
                            For Each Item As ENTIDADE.entidadeLeitmensal In oDLeitura
                                vLeitAtual = IIf(IsDBNull(Item.LEIT_ATUAL), "", Item.LEIT_ATUAL)
                                vLeitAjust = IIf(IsDBNull(Item.LEIT_AJUST), "", Item.LEIT_AJUST)
                            Next
                        Else
                            vLeitAtual = ""
                            vLeitAjust = ""
                        End If

                        Dim vEndCompleto As String = String.Empty

                        ' Street plus number, block, lot and complement form one line, which is
                        ' then broken into two lines of the printed address.
                        vEndereco = Trim(iEnd)

                        If Len(Trim((iNum))) > 0 Then
                            vEndereco += " N:" & Trim((iNum))
                        End If
                        If Len(Trim((iQd))) > 0 Then
                            vEndereco += " QD:" & Trim((iQd))
                        End If
                        If Len(Trim((iLote))) > 0 Then
                            vEndereco += " LT:" & Trim((iLote))
                        End If
                        If Len(Trim((iCompl))) > 0 Then
                            vEndereco += " - " & Trim((iCompl))
                        End If

                        ' The first 45 characters become the second address line and the rest
                        ' carries over. For example, a 50-character line leaves 5 characters for
                        ' the third line, followed by " - " and the district.
                        vNome = Mid(vEndereco, 1, 45)

                        vEndereco = Mid(vEndereco, 46)

                        ' The district is appended to the third line, with a dash only when
                        ' overflow text already sits there; an empty third line prints as a single
                        ' space.
                        If Len(Trim((iBai))) > 0 Then
                            If Len(Trim((vEndereco))) > 0 Then
                                vEndereco += " - "
                            End If
                            vEndereco += Trim((iBai))
                        End If

                        vEndCompleto = iNome & vbCr
                        vEndCompleto += vNome & vbCr & IIf(Len(vEndereco) > 0, vEndereco, " ")

                        ' Only one tag is printed even if several flags are set: micro-generation
                        ' wins over irrigation/aquaculture, which wins over white tariff. The tag
                        ' stays in segment 0, before the first pipe.
                        If vMicroGeracao = 1 Or vIrrigAquic = 1 Or vTarifaBranca = 1 Then vEndCompleto += vbCr & IIf(vMicroGeracao = 1, " (Micro Geração)", IIf(vIrrigAquic = 1, " (Irrig/Aquic.)", IIf(vTarifaBranca = 1, "(Tarifa Branca)", "")))

                        ' Is built the same way as the address block but without the tariff tag;
                        ' nothing later in this method reads it.
                        Dim vEndLimpo As String = iNome & vbCr & vNome & vbCr & IIf(Len(vEndereco) > 0, vEndereco, " ")

                        'dados da UC
                        vEndCompleto += "|(" & VB6.Format(vLeitAju, "00000000") & ")" & vbCr
                        vEndCompleto += VB6.Format(ilZona, "000") & "." & VB6.Format(ilLivro, "00") & "." & VB6.Format(ilConta, "000000")

                        'Tratatamento para micro geração
                        If vMicroGeracao = 1 Then
                            vEndCompleto += "|" + vbCr + "003:___________" + vbCr + vbCr
                            vEndCompleto += "103:___________"
                        ElseIf vIrrigAquic = 1 Then
                            vEndCompleto += "|" & vbCr
                            vEndCompleto += "003:" & "___________" & vbCr & vbCr
                            vEndCompleto += "004:" & "__________" & vbCr & vbCr
                            vEndCompleto += "006:" & "__________" & vbCr & vbCr
                            vEndCompleto += "008:" & "__________"
                        ElseIf vTarifaBranca = 1 Then
                            vEndCompleto += "|" & vbCr
                            vEndCompleto += "004:" & "___________" & vbCr & vbCr
                            vEndCompleto += "006:" & "___________" & vbCr & vbCr
                            vEndCompleto += "008:" & "___________"
                        Else
                            ' Only the first letter of the mapped word is tested. "DESATIVADO"
                            ' therefore takes the "D" branch and prints its name, just like
                            ' "DESLIGADO".
                            If Strings.Left(vSituacao, 1) = "C" Then
                                If iblnMostrarCortado = True Then
                                    vEndCompleto += "|" & vbCr & vSituacao
                                Else
                                    vEndCompleto += "|" & vbCr & vLeitAtual
                                End If
                            ElseIf Strings.Left(vSituacao, 1) = "D" Then
                                vEndCompleto += "|" & vbCr & vSituacao
                            Else
                                vEndCompleto += "|" + vbCr + vLeitAtual
                            End If
                        End If

                        ' Segment 3 fills LEITURA_ANTERIOR with last readings, labelled per
                        ' register for special tariffs. When the checkbox is clear it prints
                        ' "000000". The precedence here tests white tariff before irrigation,
                        ' unlike the block above.
                        If chkLeituraAnt.CheckState = CheckState.Checked Then
                            If vMicroGeracao = 1 Then
                                vEndCompleto += "|Normal" + vbCr + varTl & vbCr
                                vEndCompleto += "Injetado" + vbCr + varReverso_FP
                            ElseIf vTarifaBranca = 1 Then
                                vEndCompleto += "|Ponta" & vbCr & varKWh_P & vbCr
                                vEndCompleto += "Interm." + vbCr & varKWh_I & vbCr
                                vEndCompleto += "F.Ponta" + vbCr & varKWh_FP
                            ElseIf vIrrigAquic = 1 Then
                                vEndCompleto += "|" & vbCr & "Normal" & vbCr & varNormal_FP & vbCr
                                vEndCompleto += "Reservado" & vbCr & varIrrigante_FP
                            Else
                                vEndCompleto += "|" + vbCr + vLeitCons
                            End If
                        Else
                            vEndCompleto += "|" + vbCr + "000000"
                        End If

                        ' Segment 4, which fills the MEDIDIOR column, holds NUM and the region.
                        ' "R" prints Rural, "U" or a null region prints Urbana, and any other
                        ' value prints dashes.
                        vEndCompleto += "|" + vbCr + vSituacaoDT + vbCr
                        vEndCompleto += IIf(varRegiao = "R", "Rural", IIf(varRegiao = "U", "Urbana", "-----"))

                        ' The double pipe leaves segment 5 empty, so KVARH is always blank. Class
                        ' and phase go to segment 6; a null phase prints (M).
                        vEndCompleto += "||" & VarClasse & vbCr + " (" & varFase & ") "

                        ' Segment 7 holds the constant with three decimals. Any comma produced by
                        ' the current culture's formatting becomes a dot, so with comma decimals
                        ' 1,5 prints as 1.500.
                        vEndCompleto += "|" & vbCr & Replace(VB6.Format(vConstante, "#,###0.000"), ",", ".")

                        ' Segment 8 is the ULT_3_CONS text for this unit. A pipe inside it or any
                        ' earlier field would shift every later column.
                        vEndCompleto += "|" & GetUlt3Consumos(ilZona, ilLivro, ilConta, vCodUnid)

                        ' Only units whose mapped situation starts with "L" count as consumers.
                        ' Cut, deactivated, not-connected and unmapped units all fall into the
                        ' disconnected total.
                        If Strings.Left(vSituacao, 1) = "L" Then
                            vQtd_Consumidores = vQtd_Consumidores + 1
                        Else
                            vQtd_Desligados = vQtd_Desligados + 1
                        End If

                        Dim listaEndCompleto As String() = vEndCompleto.Split("|"c)

                        Dim nomEmpresa As String = Nothing
                        ' The company header is read again for every row, so each row repeats the
                        ' same values.
                        nomEmpresa = GetConfig("empresa.nome", Nothing, Nothing, "")
                        Dim enderecoEmpresa As String = Nothing
                        enderecoEmpresa = GetConfig("empresa.endereco", Nothing, Nothing, "") & " - " & GetConfig("empresa.municipio", Nothing, Nothing, "") & " - " & GetConfig("empresa.uf", Nothing, Nothing, "")
                        Dim telefoneEmpresa As String = Nothing
                        telefoneEmpresa = GetConfig("empresa.fone", Nothing, Nothing, "") & "     -    "
                        Dim siteEmpresa As String = Nothing
                        siteEmpresa = GetConfig("empresa.site", Nothing, Nothing, "")

                        ' The title uses the month and year picked in dtpLeitura, not the reading
                        ' dates, plus the four-character route.
                        Dim tituloRelatório As String = "Mês/Ano: " & Retorna_Mes((dtpLeitura.Value.Month)) & "/" & dtpLeitura.Value.Year & " - Rota: " & vCodRotaFormatada

                        oDTClone.Rows.Add(nomEmpresa, enderecoEmpresa, telefoneEmpresa, siteEmpresa,
                                                  tituloRelatório, listaEndCompleto(0), listaEndCompleto(1), listaEndCompleto(2), listaEndCompleto(3), listaEndCompleto(4),
                                                  listaEndCompleto(5), listaEndCompleto(6), listaEndCompleto(7), listaEndCompleto(8), vCodRotaFormatada)

                        ' Advances the progress display by one unit after its row is stored.
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                    Next


                    ' Each total is added as a column whose DefaultValue fills the rows already in
                    ' the table. Every row therefore carries the final counts; for example, 40
                    ' connected and 5 others give 40, 5 and 45.
                    If oDTClone.Rows.Count > 0 Then
                        oDC = New Data.DataColumn("NUMERO_CONSUMIDORES", GetType(String))
                        oDC.DefaultValue = Convert.ToString(vQtd_Consumidores)
                        oDTClone.Columns.Add(oDC)
                    End If
                    If oDTClone.Rows.Count > 0 Then
                        oDC = New Data.DataColumn("NUEMRO_DESLIGADOS", GetType(String))
                        oDC.DefaultValue = Convert.ToString(vQtd_Desligados)
                        oDTClone.Columns.Add(oDC)
                    End If
                    If oDTClone.Rows.Count > 0 Then
                        oDC = New Data.DataColumn("TOTAL_GERAL", GetType(String))
                        oDC.DefaultValue = Convert.ToString((vQtd_Consumidores + vQtd_Desligados))
                        oDTClone.Columns.Add(oDC)
                    End If

                    ' lPrint receives the complete table only after the three total columns exist.
                    Call lPrint(oDTClone)

                Else

                    MessageBox.Show("Não foi possível localizar nenhum registro com a rota de leitura selecionada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If
            Else

                MessageBox.Show("Faltou informar a rota de leitura !", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

            ' Reached from both information messages and after printing, so the form is always
            ' re-enabled and the progress bar reset.
            HabilitaCampo(True)

            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, 1, "")

        Catch ex As Exception

            ' Any failure in queries, formatting or printing lands here. Controls and progress bar
            ' are restored first so the form stays usable, and then the message is shown.
            HabilitaCampo(True)
            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, 1, "")
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! " & vbCrLf & ex.Message, "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


    ''' <summary>
    ''' Maps Escape to the close button's handler. The character is written back unchanged and
    ''' marked handled only when its code is 0.
    ''' </summary>
    Private Sub FrmLeituraManual_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            Select Case KeyAscii
                Case System.Windows.Forms.Keys.Escape
                    Call cmdFechar_Click(cmdFechar, New System.EventArgs())
                Case Else

            End Select
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True

        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


    ''' <summary>
    ''' Asks for confirmation before closing when mfgLeitura has more than one row; with fewer, the
    ''' form closes at once. Declining hides and disables the occurrence and irrigation frames
    ''' instead of closing. Any exception here is ignored without a message.
    ''' </summary>
    Private Sub lClose()

        Try
            If mfgLeitura.Rows > 1 Then
                vResp = MessageBox.Show("Tem certeza de que deseja fechar a tela de leituras?", "Informação", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If vResp = MsgBoxResult.Yes Then
                    Me.Close()
                Else
                    With fmeOcorrencias
                        .Visible = False
                        .Enabled = False
                    End With
                    With fmeIrrigante
                        .Visible = False
                        .Enabled = False
                    End With
                    With fmeOcorrencias
                        .Visible = False
                        .Enabled = False
                    End With
                End If
            Else
                Me.Close()
            End If

        Catch ex As Exception

        End Try

    End Sub
End Class
