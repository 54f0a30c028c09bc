' Lists lc_uc rows that are linked to uc_faturamento (fw_uc) and disagree on one mapped field, or
' that match the "Ligação Nova" or "Medidor" checks, and shows the os rows of a chosen unit. On
' load, MapeamentoTabelas turns each ger_melrelia row into a filter item plus a hidden mfgMapa
' row. The load button runs EncheGradeUnidadeConsumidora, which copies the checked mapping into
' form fields, lays out headers with MontaGridDados, appends PegaFiltros' mismatch clause and
' fills mshDados. Clicking a unit fills mshOs. Double-clicking a concluded order opens
' frmImportaMelreLia. Every handler reports errors in a message box and returns without
' rethrowing.
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmGerencialMelreLia
    Inherits System.Windows.Forms.Form
    Dim iintIdx As Short
    Dim ilngTempoD As Integer
    Dim ilngTempo As Integer
    Dim ilngTime As Integer
    Dim iblnAutoSize As Boolean
    Dim iblnLigacaoNovaAberta As Boolean
    ''' <summary>
    ''' Created in the Load handler and set to Nothing in FormClosed.
    ''' </summary>
    Dim ifrmImportaMelreLia As frmImportaMelreLia
    ''' <summary>
    ''' Holds the result of whichever query ran last. MapeamentoTabelas,
    ''' EncheGradeUnidadeConsumidora and mshDados_ClickEvent each overwrite it, so no method can
    ''' rely on its contents after another has run.
    ''' </summary>
    Private dt As DataTable
    Private dt1 As DataTable
    Private dt2 As DataTable
    Private dt3 As DataTable
    ''' <summary>
    ''' Query runner used by every method here: the SQL text goes into QUERY_NAME and Consultar
    ''' returns the rows as a DataTable.
    ''' </summary>
    Private objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    Private objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados
    ''' <summary>
    ''' Lookup settings of the checked filter, copied from mfgMapa columns 6-13 by
    ''' EncheGradeUnidadeConsumidora and read afterwards by MontaGridDados. An empty table name
    ''' means the field is compared directly on lc_uc or fw_uc. MapeamentoTabelas and PegaFiltros
    ''' declare locals with these names, which hide the fields inside them.
    ''' </summary>
    Private lstrLcTab As String
    Private lstrLcCol As String
    Private lstrLcKey As String
    Private lstrLcDes As String
    Private lstrFwTab As String
    Private lstrFwCol As String
    Private lstrFwKey As String
    Private lstrFwDes As String
    ''' <summary>
    ''' Index of the checked filter item, so mfgMapa row lintRet + 1 holds its mapping. It is set in
    ''' EncheGradeUnidadeConsumidora and read by MontaGridDados and PegaFiltros, so both depend on
    ''' that method running first.
    ''' </summary>
    Private lintRet As Short
    ''' <summary>
    ''' Loop counter shared by EncheGradeUnidadeConsumidora and mshDados_ClickEvent; its value after
    ''' either loop carries no meaning.
    ''' </summary>
    Private lintIdx As Short
    Private llngRow As Integer
    Private llngCol As Integer
    ''' <summary>
    ''' Mode flags: lblnLgN when the checked caption is "Ligação Nova", lblnMed when it is
    ''' "Medidor". They choose both the query shape and the grid layout, and at most one is True
    ''' because the two captions differ.
    ''' </summary>
    Private lblnLgN As Boolean
    Private lblnMed As Boolean
    ''' <summary>
    ''' SQL text built by EncheGradeUnidadeConsumidora; the other query methods build theirs in
    ''' locals of the same name.
    ''' </summary>
    Private lstrSql As String
    Dim checkado As String = ""
    ''' <summary>
    ''' Re-entrancy guard for lsvFiltros_ItemCheck. It is True only while that handler unchecks
    ''' another item, so the nested ItemCheck raised by that change returns at once.
    ''' </summary>
    Dim checkou As Boolean = False

    ''' <summary>
    ''' Reloads mshDados for the checked filter and the group option. mshOs is not cleared here and
    ''' keeps the orders of the last clicked unit until another unit is clicked.
    ''' </summary>
    Private Sub cmdCarrega_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCarrega.Click

        CarregaDadosGerecial_LC()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Closing raises FormClosed, which drops the ifrmImportaMelreLia reference.
    ''' </summary>
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Me.Close()
        Exit Sub

    End Sub

    Private Sub frmGerencialMelreLia_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            iblnLigacaoNovaAberta = False

            ilngTime = 1

            ' Each assignment to dtpIni raises dtpIni_ValueChanged, which already recomputes
            ' dtpFim. The explicit end-date line below repeats the same calculation.
            dtpIni.Value = DateTime.Now
            ' Builds "01/" plus the month and year, so the start becomes day 1 of the current
            ' month. CDate reads the text day-first, which needs a day/month date culture. For
            ' example, month 7 gives "01/07/" followed by the year.
            dtpIni.Value = CDate("01/" & VB6.Format(dtpIni.Value, "MM/YYYY"))

            ' The end date is the day number UltimoDiaMes returns for the start's month and year,
            ' followed by "/MM/YYYY", so the range always ends in the same month it starts.
            dtpFim.Value = CDate(UltimoDiaMes(Month(dtpIni.Value), Year(dtpIni.Value)) & "/" & VB6.Format(dtpIni.Value, "MM/YYYY"))

            ' Must run before any load, because EncheGradeUnidadeConsumidora and PegaFiltros read
            ' the mfgMapa rows and the lsvFiltros check states that this call fills.
            MapeamentoTabelas()

            ' Sets the date controls' Enabled state from whichever OS option is selected when the
            ' form opens.
            LigaDes()

            iblnAutoSize = True

            ifrmImportaMelreLia = New frmImportaMelreLia

        Catch ex As System.Exception
            ' As in every handler here, Err.Description carries the text of the caught exception,
            ' which VB fills in the Catch. The routine name identifies the source, and the form
            ' still opens after the message.
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmGerencialMelreLia_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Releases the reference created on load.
    ''' </summary>
    Private Sub frmGerencialMelreLia_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ifrmImportaMelreLia = Nothing

    End Sub

    ''' <summary>
    ''' Reads every row of ger_melrelia into one checkable lsvFiltros item and one row of the
    ''' hidden mfgMapa; grid row r + 1 belongs to item r. Grid columns are: 0 item number from 1, 1
    ''' LC column, 2 FW column for group B, 3 FW column for group A, 4 accent-free caption used in
    ''' SQL aliases, 5 type ("N" forces a numeric compare), 6-9 LC lookup table, column, key and
    ''' description, and 10-13 the same for FW.
    ''' </summary>
    Private Sub MapeamentoTabelas()

        Dim lstrSql As String
        Dim lstrLc As String
        Dim lstrFwB As String
        Dim lstrFwA As String
        Dim lstrFiltro As String
        Dim lstrLcGr As String
        Dim lstrLcTab As String
        Dim lstrLcCol As String
        Dim lstrLcKey As String
        Dim lstrLcDes As String
        Dim lstrFwTab As String
        Dim lstrFwCol As String
        Dim lstrFwKey As String
        Dim lstrFwDes As String

        Try
            With lsvFiltros
                ' Clearing items and columns makes the method repeatable. With Columns now empty,
                ' the count test always adds the single "Filtros" column, whose width is converted
                ' from 2100 twips to pixels.
                .Items.Clear()
                .Columns.Clear()
                If .Columns.Count <= 1 Then
                    .Columns.Add("", "Filtros", CInt(VB6.TwipsToPixelsX(2100)))
                End If
            End With

            With mfgMapa
                ' Fourteen columns cover indexes 0-13. Rows = 1 keeps only the header, so
                ' reloading does not append to old mappings.
                .Cols = 14
                .Rows = 1
            End With

            ' The row order of this result fixes the item order, and so the item indexes that the
            ' lintRet > 1 tests later depend on.
            lstrSql = ""
            lstrSql = lstrSql & "SELECT * "
            lstrSql = lstrSql & "  FROM `ger_melrelia`"

            objAtualizaBancoDados.QUERY_NAME = lstrSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


            ' With no mapping rows the list stays empty, mfgMapa keeps only its header, and no
            ' item gets checked.
            If dt.Rows.Count > 0 Then
                For Each drFW As DataRow In dt.Rows
                    lstrLc = Trim(IIf(IsDBNull(drFW.Item("col_lc")) = True, "", drFW.Item("col_lc")))
                    lstrFwB = Trim(IIf(IsDBNull(drFW.Item("col_fw_b")) = True, "", drFW.Item("col_fw_b")))
                    lstrFwA = Trim(IIf(IsDBNull(drFW.Item("col_fw_a")) = True, "", drFW.Item("col_fw_a")))
                    lstrFiltro = Trim(IIf(IsDBNull(drFW.Item("nome_comun")) = True, "", drFW.Item("nome_comun")))
                    ' A null tipo becomes "A". Only "N" changes any comparison, so every other
                    ' value, including "A", gives a plain text compare.
                    lstrLcGr = Trim(IIf(IsDBNull(drFW.Item("tipo")) = True, "A", drFW.Item("tipo")))
                    lstrLcTab = Trim(IIf(IsDBNull(drFW.Item("tabela_lc")) = True, "", drFW.Item("tabela_lc")))
                    lstrLcCol = Trim(IIf(IsDBNull(drFW.Item("tabela_coluna_lc")) = True, "", drFW.Item("tabela_coluna_lc")))
                    lstrLcKey = Trim(IIf(IsDBNull(drFW.Item("tabela_chave_lc")) = True, "", drFW.Item("tabela_chave_lc")))
                    lstrLcDes = Trim(IIf(IsDBNull(drFW.Item("tabela_nome_lc")) = True, "", drFW.Item("tabela_nome_lc")))
                    lstrFwTab = Trim(IIf(IsDBNull(drFW.Item("tabela_fw")) = True, "", drFW.Item("tabela_fw")))
                    lstrFwCol = Trim(IIf(IsDBNull(drFW.Item("tabela_coluna_fw")) = True, "", drFW.Item("tabela_coluna_fw")))
                    lstrFwKey = Trim(IIf(IsDBNull(drFW.Item("tabela_chave_fw")) = True, "", drFW.Item("tabela_chave_fw")))
                    lstrFwDes = Trim(IIf(IsDBNull(drFW.Item("tabela_nome_fw")) = True, "", drFW.Item("tabela_nome_fw")))
                    ' The caption falls back from nome_comun to the group B column name, then to
                    ' the group A one. For example, a null nome_comun with col_fw_b "banco" gives
                    ' the caption "banco". Column 4 reuses the same choice, so items and SQL
                    ' aliases stay in step.
                    lsvFiltros.Items.Add(IIf(lstrFiltro <> "", lstrFiltro, IIf(lstrFwB <> "", lstrFwB, lstrFwA)))
                    With mfgMapa
                        .Rows = .Rows + 1
                        .TextMatrix(.Rows - 1, 0) = lsvFiltros.Items.Count
                        .TextMatrix(.Rows - 1, 1) = lstrLc
                        .TextMatrix(.Rows - 1, 2) = lstrFwB
                        .TextMatrix(.Rows - 1, 3) = lstrFwA
                        .TextMatrix(.Rows - 1, 4) = RetiraAcentuacao(IIf(lstrFiltro <> "", lstrFiltro, IIf(lstrFwB <> "", lstrFwB, lstrFwA)))
                        .TextMatrix(.Rows - 1, 5) = lstrLcGr
                        .TextMatrix(.Rows - 1, 6) = lstrLcTab
                        .TextMatrix(.Rows - 1, 7) = lstrLcCol
                        .TextMatrix(.Rows - 1, 8) = lstrLcKey
                        .TextMatrix(.Rows - 1, 9) = lstrLcDes
                        .TextMatrix(.Rows - 1, 10) = lstrFwTab
                        .TextMatrix(.Rows - 1, 11) = lstrFwCol
                        .TextMatrix(.Rows - 1, 12) = lstrFwKey
                        .TextMatrix(.Rows - 1, 13) = lstrFwDes
                    End With
                Next
            End If

            ' The header row is fixed only once a data row exists, so an empty mapping never has
            ' FixedRows equal to Rows.
            If mfgMapa.Rows > 1 Then
                mfgMapa.FixedRows = 1
            End If

            If lsvFiltros.Items.Count > 0 Then
                ' Checking the first item raises lsvFiltros_ItemCheck, so a filter is selected
                ' before the first load. If left as is, lintRet becomes 0 and no optional LC or FW
                ' column enters the query.
                lsvFiltros.Items.Item(0).Checked = True
            End If

        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MapeamentoTabelas", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds and runs the unit query for the checked filter and group option, then fills mshDados
    ''' row by row. There are three query shapes. "Ligação Nova" lists LC units with a consumer but
    ''' no FW link. "Medidor" lists linked units whose LC meter number does not end with the FW
    ''' value. Every other filter lists linked units where PegaFiltros finds the mapped field
    ''' differs. The column positions written here must match what MontaGridDados sets for the same
    ''' flags.
    ''' </summary>
    Private Sub EncheGradeUnidadeConsumidora()

        Dim larrStrLcNumeroUc As Object
        Dim larrStrLcNomeUC As Object
        Dim larrStrLcZLC As Object
        Dim larrStrLcSituacao As Object
        Dim larrStrLcCpfCnpj As Object
        Dim larrStrLcCodCons As Object
        Dim larrStrLcNomeCons As Object
        Dim larrStrLcCpfCnpjCons As Object
        Dim larrStrLcMed As Object
        Dim larrStrLcNumeroMed As Object
        Dim larrStrFwContribuinte As Object
        Dim larrStrFwNomeContribuinte As Object
        Dim larrStrFwIdentUC As Object
        Dim larrStrFwSituacao As Object
        Dim larrStrFwCodMed As Object
        Dim larrStrFw As Object
        Dim lblnMedidor As Object
        Dim larrStrLc As Object
        Dim lblnContas As Object
        Dim larrStrLcCont As Object
        Dim lvarCampoLc As Object
        Dim larrStrUC As Object
        Dim larrStrLcLC As Object
        Dim larrStrLcDes As Object
        Dim larrStrFwFW As Object
        Dim larrStrFwID As Object
        Dim larrStrFwDes As Object
        Dim larrStrFwNM As Object

        Dim lblnLCont As Boolean
        Dim lstrNome As String

        Dim lrstLc As DataSet

        Try

            ' Flags and index are reset before the scan, so a previous load's mode cannot leak
            ' into this one.
            lblnLgN = False
            lblnMed = False

            lintRet = 0

            With lsvFiltros
                ' ItemCheck keeps a single item checked, so the last match is the only match.
                For lintIdx = 0 To .Items.Count - 1
                    If .Items.Item(lintIdx).Checked Then
                        lintRet = lintIdx
                        ' Mode detection compares caption text exactly, so these two captions must
                        ' appear in ger_melrelia spelled this way.
                        If .Items.Item(lintIdx).Text = "Ligação Nova" Then
                            lblnLgN = True
                        End If
                        If .Items.Item(lintIdx).Text = "Medidor" Then
                            lblnMed = True
                        End If
                    End If
                Next
            End With
            With mfgMapa
                ' Uses row lintRet + 1 because mfgMapa row 0 is the header. These fields must be
                ' set before MontaGridDados runs, since it reads them to choose headers.
                lstrLcTab = .TextMatrix(lintRet + 1, 6)
                lstrLcCol = .TextMatrix(lintRet + 1, 7)
                lstrLcKey = .TextMatrix(lintRet + 1, 8)
                lstrLcDes = .TextMatrix(lintRet + 1, 9)
                lstrFwTab = .TextMatrix(lintRet + 1, 10)
                lstrFwCol = .TextMatrix(lintRet + 1, 11)
                lstrFwKey = .TextMatrix(lintRet + 1, 12)
                lstrFwDes = .TextMatrix(lintRet + 1, 13)
            End With

            With mshDados
                ' Twelve columns cover the widest layout, Medidor's columns 0-11.
                .Cols = 12
            End With

            MontaGridDados()

            lrstLc = New DataSet

            lstrSql = ""
            lstrSql = lstrSql & "SELECT " & vbCrLf
            lstrSql = lstrSql & "       lc_uc.id 'LCCod' " & vbCrLf
            lstrSql = lstrSql & "       ,lc_uc.nome 'LCNome' " & vbCrLf
            ' Splits zlc into a dotted identifier. For an 11-character zlc, "12345678901" becomes
            ' "123.45.678901". ORDER BY later uses the raw zlc, not this text.
            lstrSql = lstrSql & "       ,CONCAT(LEFT(lc_uc.zlc, 3),'.',MID(lc_uc.zlc, 4, 2),'.',RIGHT(lc_uc.zlc, 6)) 'LCIdent' " & vbCrLf
            lstrSql = lstrSql & "       ,lc_uc.situacao 'LCSit' " & vbCrLf
            ' Ligação Nova adds the unit's document and its consumer row. No FW columns are
            ' selected, since these units are the ones without an FW link.
            If lblnLgN Then
                lstrSql = lstrSql & "       ,lc_uc.cpf_cnpj 'LCCpf/Cnpj' " & vbCrLf
                lstrSql = lstrSql & "       ,lc_c.id 'LCCCod' " & vbCrLf
                lstrSql = lstrSql & "       ,lc_c.nome 'LCCNome' " & vbCrLf
                lstrSql = lstrSql & "       ,lc_c.cpf_cnpj 'LCCCpf/Cnpj' " & vbCrLf
            ElseIf lblnMed Then
                lstrSql = lstrSql & "       ,lc_me.id 'LCCodMed' " & vbCrLf
                lstrSql = lstrSql & "       ,lc_me.numero 'LCMedidor' " & vbCrLf
                lstrSql = lstrSql & "       ,fw_uc.id 'FWCod' " & vbCrLf
                lstrSql = lstrSql & "       ,fw_uc.nome 'FWNome' " & vbCrLf
                lstrSql = lstrSql & "       ,CONCAT(fw_uc.zona,'.',fw_uc.livro,'.',fw_uc.conta) 'FWIdent' " & vbCrLf
                lstrSql = lstrSql & "       ,fw_uc.situacao 'FWSit' " & vbCrLf
                lstrSql = lstrSql & "       ,fw_uc.idmedidor 'FWCodMed' " & vbCrLf
                ' The extra FW column comes from mfgMapa column 2 for group B or column 3 for
                ' group A, aliased 'FW' plus the caption. The read loop fetches it under that same
                ' name.
                lstrSql = lstrSql & "       ,fw_uc." & mfgMapa.TextMatrix(lintRet + 1, IIf(opbGrB.Checked, 2, 3)) & " 'FW" & mfgMapa.TextMatrix(lintRet + 1, 4) & "' " & vbCrLf
            Else
                ' In the default mode, each optional column is added only when lintRet > 1. For
                ' items 0 and 1 the IIf yields an empty string and only a blank line is appended.
                ' For example, item 3 with caption "Regiao" and no LC table adds ",lc_uc.<column
                ' 1> 'LCRegiao'".
                If lstrLcTab <> "" Then
                    lstrSql = lstrSql & "       " & IIf(lintRet > 1, ", " & lstrLcTab & "." & lstrLcCol & " 'LC" & mfgMapa.TextMatrix(lintRet + 1, 4) & "' ", "") & vbCrLf
                    ' The LC description column is added only when both LC and FW descriptions are
                    ' mapped. This matches the extra header MontaGridDados sets in the same case.
                    If lstrLcDes <> "" And lstrFwDes <> "" Then
                        lstrSql = lstrSql & "       " & IIf(lintRet > 1, ", " & lstrLcTab & "." & lstrLcDes & " 'LC" & mfgMapa.TextMatrix(lintRet + 1, 4) & "' ", "") & vbCrLf
                    End If
                Else
                    ' Any LC column whose name contains cpf_cnpj is selected with '.', '-' and '/'
                    ' removed, so "1.234/5-6" shows as "123456". This is the same stripping
                    ' PegaFiltros uses to compare.
                    If InStr(1, mfgMapa.TextMatrix(lintRet + 1, 1), "cpf_cnpj") > 0 Then
                        lstrSql = lstrSql & "       " & IIf(lintRet > 1, ",REPLACE(REPLACE(REPLACE(lc_uc." & mfgMapa.TextMatrix(lintRet + 1, 1) & ",'.',''),'-',''),'/','') 'LC" & mfgMapa.TextMatrix(lintRet + 1, 4) & "' ", "") & vbCrLf
                    Else
                        lstrSql = lstrSql & "       " & IIf(lintRet > 1, ",lc_uc." & mfgMapa.TextMatrix(lintRet + 1, 1) & " 'LC" & mfgMapa.TextMatrix(lintRet + 1, 4) & "' ", "") & vbCrLf
                    End If
                End If
                lstrSql = lstrSql & "       ,fw_uc.id 'FWCod' " & vbCrLf
                lstrSql = lstrSql & "       ,fw_uc.nome 'FWNome' " & vbCrLf
                lstrSql = lstrSql & "       ,CONCAT(fw_uc.zona,'.',fw_uc.livro,'.',fw_uc.conta) 'FWIdent' " & vbCrLf
                lstrSql = lstrSql & "       ,fw_uc.situacao 'FWSit' " & vbCrLf
                If lstrFwTab <> "" Then
                    ' With an FW lookup table, the selected value is that table's FW column, or
                    ' its key when no column is mapped.
                    lstrSql = lstrSql & "       " & IIf(lintRet > 1, ", " & lstrFwTab & "." & IIf(lstrFwCol <> "", lstrFwCol, lstrFwKey) & " 'FW" & mfgMapa.TextMatrix(lintRet + 1, 4) & "' ", "") & vbCrLf
                    If lstrFwDes <> "" And lstrLcDes <> "" Then
                        lstrSql = lstrSql & "       " & IIf(lintRet > 1, ", " & lstrFwTab & "." & lstrFwDes & " 'FW" & mfgMapa.TextMatrix(lintRet + 1, 4) & "' ", "") & vbCrLf
                    End If
                Else
                    ' Without an FW lookup table, the FW value is read straight from fw_uc.
                    lstrSql = lstrSql & "       " & IIf(lintRet > 1, ", fw_uc." & mfgMapa.TextMatrix(lintRet + 1, IIf(opbGrB.Checked, 2, 3)) & " 'FW" & mfgMapa.TextMatrix(lintRet + 1, 4) & "' ", "") & vbCrLf
                End If
            End If
            ' gstrBDCMelreLia qualifies the LC schema. Unqualified tables such as uc_faturamento
            ' come from the connection's default schema.
            lstrSql = lstrSql & "  FROM " & gstrBDCMelreLia & ".`uc` lc_uc " & vbCrLf
            ' Keeps units that have a consumer (id above 0) and an unid_id_fatwin that is null or
            ' 0. That is the column the other modes join to fw_uc.id. No PegaFiltros clause or
            ' ORDER BY is added in this mode.
            If lblnLgN Then
                lstrSql = lstrSql & "  INNER JOIN " & gstrBDCMelreLia & ".`consumidor` lc_c ON (lc_uc.id_consumidor = lc_c.id) " & vbCrLf
                lstrSql = lstrSql & "  AND (`lc_uc`.`id_consumidor` > 0 AND `lc_uc`.`id_consumidor` IS NOT NULL) " & vbCrLf
                lstrSql = lstrSql & "  WHERE IFNULL(`lc_uc`.`unid_id_fatwin`, 0) = 0  "
            ElseIf lblnMed Then
                ' Comma joins act as inner joins with the WHERE conditions below. The meter table
                ' comes from the schema in gstrBDMMelreLia, while uc_faturamento comes from the
                ' connection's default schema.
                lstrSql = lstrSql & "     , " & gstrBDMMelreLia & ".`medidor` lc_me" & vbCrLf
                lstrSql = lstrSql & "     , `uc_faturamento` fw_uc" & vbCrLf
                ' Keeps only linked units of the chosen group whose meter row exists.
                lstrSql = lstrSql & " WHERE lc_uc.unid_id_fatwin = fw_uc.id " & vbCrLf
                lstrSql = lstrSql & "   AND lc_uc.grupo = '" & IIf(opbGrB.Checked, "B", "A") & "' " & vbCrLf
                lstrSql = lstrSql & "   AND lc_uc.id_medidor = lc_me.id " & vbCrLf
                ' FW rows with situacao D or C are left out.
                lstrSql = lstrSql & vbTab & "AND fw_uc.situacao NOT IN ('D', 'C') "
                ' The pattern '%' plus the FW value matches LC meter numbers ending with that
                ' value, and NOT LIKE drops them. For example, LC "AB1234" with FW "1234" is
                ' dropped, while with FW "1235" it is listed.
                lstrSql = lstrSql & vbTab & "AND (lc_uc.numero_medidor NOT LIKE CONCAT('%',fw_uc." & mfgMapa.TextMatrix(lintRet + 1, IIf(opbGrB.Checked, 2, 3)) & ",'')) "
            Else
                If lstrLcTab <> "" Then
                    ' The LEFT JOIN keeps a unit even when the LC lookup has no matching key. The
                    ' key is matched against the lc_uc column named in mfgMapa column 1.
                    lstrSql = lstrSql & " LEFT JOIN " & gstrBDCMelreLia & "." & lstrLcTab & " ON(" & lstrLcTab & "." & lstrLcKey & " = lc_uc." & mfgMapa.TextMatrix(lintRet + 1, 1) & ") "
                End If
                lstrSql = lstrSql & "     , `uc_faturamento` fw_uc" & vbCrLf
                If lstrFwTab <> "" Then
                    ' The FW lookup joins on fw_uc.banco for bancos, on fw_uc.agrupa for agrupa,
                    ' and on fw_uc.cons_id for any other table. Type "N" appends +0 so MySQL
                    ' compares numbers; for example, '007'+0 is 7.
                    If lstrFwTab = "bancos" Then
                        lstrSql = lstrSql & " LEFT JOIN " & lstrFwTab & " ON(" & lstrFwTab & "." & lstrFwKey & " = fw_uc.banco" & IIf(mfgMapa.TextMatrix(lintRet + 1, 5) = "N", "+0", "") & ") "
                    ElseIf lstrFwTab = "agrupa" Then
                        lstrSql = lstrSql & " LEFT JOIN " & lstrFwTab & " ON(" & lstrFwTab & "." & lstrFwKey & " = fw_uc.agrupa" & IIf(mfgMapa.TextMatrix(lintRet + 1, 5) = "N", "+0", "") & ") "
                    Else
                        lstrSql = lstrSql & " LEFT JOIN " & lstrFwTab & " ON(" & lstrFwTab & "." & lstrFwKey & " = fw_uc.cons_id" & IIf(mfgMapa.TextMatrix(lintRet + 1, 5) = "N", "+0", "") & ") "
                    End If
                End If
                ' The comma join above becomes an inner link through unid_id_fatwin = fw_uc.id.
                ' PegaFiltros then adds the clause that keeps only rows where the field differs.
                lstrSql = lstrSql & " WHERE lc_uc.unid_id_fatwin = fw_uc.id AND lc_uc.grupo = '" & IIf(opbGrB.Checked, "B", "A") & "' " & vbCrLf
                lstrSql = lstrSql & PegaFiltros()
                ' Rows come back ordered by the raw zlc; the other two modes leave the order to
                ' the database.
                lstrSql = lstrSql & " ORDER BY lc_uc.zlc"
            End If

            objAtualizaBancoDados.QUERY_NAME = lstrSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


            ' With no rows, the grid keeps only the header MontaGridDados left, and
            ' CarregaDadosGerecial_LC shows the no-records message.
            If dt.Rows.Count > 0 Then
                ' The bar is started with the row count here and advanced by one at the end of
                ' each loop pass.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " a Validação ")
                ' lblLogOs is emptied until a unit is clicked again.
                lblLog.Text = " Registros encontrados " & dt.Rows.Count
                lblLogOs.Text = ""
                For Each drFW As DataRow In dt.Rows
                    ' Each value is read by its SQL alias, and a null becomes an empty string.
                    ' These Object variables live outside the loop, so one a branch does not
                    ' assign keeps its value from an earlier row.
                    larrStrLcNumeroUc = IIf(IsDBNull(drFW.Item("LCCod")) = True, "", drFW.Item("LCCod"))
                    larrStrLcNomeUC = IIf(IsDBNull(drFW.Item("LCNome")) = True, "", drFW.Item("LCNome"))
                    larrStrLcZLC = IIf(IsDBNull(drFW.Item("LCIdent")) = True, "", drFW.Item("LCIdent"))
                    larrStrLcSituacao = IIf(IsDBNull(drFW.Item("LCSit")) = True, "", drFW.Item("LCSit"))
                    If lblnLgN Then
                        larrStrLcCpfCnpj = IIf(IsDBNull(drFW.Item("LCCpf/Cnpj")) = True, "", drFW.Item("LCCpf/Cnpj"))
                        larrStrLcCodCons = IIf(IsDBNull(drFW.Item("LCCCod")) = True, "", drFW.Item("LCCCod"))
                        larrStrLcNomeCons = IIf(IsDBNull(drFW.Item("LCCNome")) = True, "", drFW.Item("LCCNome"))
                        larrStrLcCpfCnpjCons = IIf(IsDBNull(drFW.Item("LCCCpf/Cnpj")) = True, "", drFW.Item("LCCCpf/Cnpj"))
                    ElseIf lblnMed Then
                        larrStrLcMed = IIf(IsDBNull(drFW.Item("LCCodMed")) = True, "", drFW.Item("LCCodMed"))
                        larrStrLcNumeroMed = IIf(IsDBNull(drFW.Item("LCMedidor")) = True, "", drFW.Item("LCMedidor"))
                        larrStrFwContribuinte = IIf(IsDBNull(drFW.Item("FWCod")) = True, "", drFW.Item("FWCod"))
                        larrStrFwNomeContribuinte = IIf(IsDBNull(drFW.Item("FWNome")) = True, "", drFW.Item("FWNome"))
                        larrStrFwIdentUC = IIf(IsDBNull(drFW.Item("FWIdent")) = True, "", drFW.Item("FWIdent"))
                        larrStrFwSituacao = IIf(IsDBNull(drFW.Item("FWSit")) = True, "", drFW.Item("FWSit"))
                        larrStrFwCodMed = IIf(IsDBNull(drFW.Item("FWCodMed")) = True, "", drFW.Item("FWCodMed"))
                        ' The alias is 'FW' plus the caption. Len > 4 means the caption has more
                        ' than two characters; otherwise the column is not read and larrStrFw
                        ' keeps its earlier value.
                        lstrNome = "FW" & mfgMapa.TextMatrix(lintRet + 1, 4)
                        If Len(lstrNome) > 4 Then
                            larrStrFw = IIf(IsDBNull(drFW.Item(lstrNome)) = True, "", drFW.Item(lstrNome))
                        End If
                    Else
                        If lstrLcTab <> "" Then
                            ' lblnMedidor holds the alias name. It is empty for items 0 and 1, so
                            ' a column the query never selected is never read.
                            lblnMedidor = IIf(lintRet > 1, "LC" & mfgMapa.TextMatrix(lintRet + 1, 4), "")
                            If Trim(lblnMedidor) <> "" Then
                                larrStrLc = IIf(IsDBNull(drFW.Item(lblnMedidor)) = True, "", drFW.Item(lblnMedidor))
                            End If
                            If lstrLcDes <> "" Then
                                lblnContas = IIf(lintRet > 1, "LC" & mfgMapa.TextMatrix(lintRet + 1, 4), "")
                                If Trim(lblnMedidor) <> "" Then
                                    larrStrLcCont = IIf(IsDBNull(drFW.Item(lblnContas)) = True, "", drFW.Item(lblnContas))
                                End If
                            End If
                        Else
                            If InStr(1, mfgMapa.TextMatrix(lintRet + 1, 1), "cpf_cnpj") > 0 Then
                                lvarCampoLc = IIf(lintRet > 1, "LC" & mfgMapa.TextMatrix(lintRet + 1, 4), "")
                                If Trim(lvarCampoLc) <> "" Then
                                    larrStrUC = IIf(IsDBNull(drFW.Item(lvarCampoLc)) = True, "", drFW.Item(lvarCampoLc))
                                End If
                            Else
                                larrStrLcLC = IIf(lintRet > 1, "LC" & mfgMapa.TextMatrix(lintRet + 1, 4), "")
                                If Trim(larrStrLcLC) <> "" Then
                                    larrStrLcDes = IIf(IsDBNull(drFW.Item(larrStrLcLC)) = True, "", drFW.Item(larrStrLcLC))
                                End If
                            End If
                        End If
                        ' The four FW base columns are read for every default-mode row.
                        larrStrFwContribuinte = IIf(IsDBNull(drFW.Item("FWCod")) = True, "", drFW.Item("FWCod"))
                        larrStrFwNomeContribuinte = IIf(IsDBNull(drFW.Item("FWNome")) = True, "", drFW.Item("FWNome"))
                        larrStrFwIdentUC = IIf(IsDBNull(drFW.Item("FWIdent")) = True, "", drFW.Item("FWIdent"))
                        larrStrFwSituacao = IIf(IsDBNull(drFW.Item("FWSit")) = True, "", drFW.Item("FWSit"))
                        If lstrFwTab <> "" Then
                            larrStrFwFW = IIf(lintRet > 1, "FW" & mfgMapa.TextMatrix(lintRet + 1, 4), "")
                            If Trim(larrStrFwFW) <> "" Then
                                larrStrFw = IIf(IsDBNull(drFW.Item(larrStrFwFW)) = True, "", drFW.Item(larrStrFwFW))
                            End If
                            If lstrFwDes <> "" Then
                                larrStrFwID = IIf(lintRet > 1, "FW" & mfgMapa.TextMatrix(lintRet + 1, 4), "")
                                If Trim(larrStrFwID) <> "" Then
                                    larrStrFwDes = IIf(IsDBNull(drFW.Item(larrStrFwID)) = True, "", drFW.Item(larrStrFwID))
                                End If
                            End If
                        Else
                            larrStrFwNM = IIf(lintRet > 1, "FW" & mfgMapa.TextMatrix(lintRet + 1, 4), "")
                            If Trim(larrStrFwNM) <> "" Then
                                larrStrFw = IIf(IsDBNull(drFW.Item(larrStrFwNM)) = True, "", drFW.Item(larrStrFwNM))
                            End If
                        End If
                    End If
                    With mshDados
                        ' Each result row adds one grid row below the header.
                        .Rows = .Rows + 1
                        .TextMatrix(.Rows - 1, 0) = larrStrLcNumeroUc
                        .TextMatrix(.Rows - 1, 1) = larrStrLcNomeUC
                        .TextMatrix(.Rows - 1, 2) = larrStrLcZLC
                        .TextMatrix(.Rows - 1, 3) = larrStrLcSituacao
                        If lblnLgN Then
                            .TextMatrix(.Rows - 1, 4) = larrStrLcCpfCnpj
                            .TextMatrix(.Rows - 1, 5) = larrStrLcCodCons
                            .TextMatrix(.Rows - 1, 6) = larrStrLcNomeCons
                            .TextMatrix(.Rows - 1, 7) = larrStrLcCpfCnpjCons
                        ElseIf lblnMed Then
                            ' Medidor rows fill all twelve columns, matching the header set for
                            ' lblnMed.
                            .TextMatrix(.Rows - 1, 4) = larrStrLcMed
                            .TextMatrix(.Rows - 1, 5) = larrStrLcNumeroMed
                            .TextMatrix(.Rows - 1, 6) = larrStrFwContribuinte
                            .TextMatrix(.Rows - 1, 7) = larrStrFwNomeContribuinte
                            .TextMatrix(.Rows - 1, 8) = larrStrFwIdentUC
                            .TextMatrix(.Rows - 1, 9) = larrStrFwSituacao
                            .TextMatrix(.Rows - 1, 10) = larrStrFwCodMed
                            .TextMatrix(.Rows - 1, 11) = larrStrFw
                        Else
                            ' These writes mirror the query branches: column 4 takes the optional
                            ' LC value only when that alias was selected.
                            If lstrLcTab <> "" Then
                                If Trim(lblnMedidor) <> "" Then
                                    .TextMatrix(.Rows - 1, 4) = larrStrLc
                                End If
                                If lstrLcDes <> "" And lstrFwDes <> "" Then
                                    If Trim(lblnContas) <> "" Then
                                        ' The condition depends only on the checked mapping, so
                                        ' lblnLCont becomes True on the first row and stays the
                                        ' same for every row of this load.
                                        lblnLCont = True
                                        .TextMatrix(.Rows - 1, 5) = larrStrLcCont
                                    End If
                                End If
                            Else
                                If InStr(1, mfgMapa.TextMatrix(lintRet + 1, 1), "cpf_cnpj") > 0 Then
                                    If Trim(lvarCampoLc) <> "" Then
                                        .TextMatrix(.Rows - 1, 4) = larrStrUC
                                    End If
                                Else
                                    If Trim(larrStrLcLC) <> "" Then
                                        .TextMatrix(.Rows - 1, 4) = larrStrLcDes
                                    End If
                                End If
                            End If
                            ' Without both descriptions the FW fields start at column 5; with them
                            ' they shift to column 6, leaving column 5 for the LC description.
                            If Not lblnLCont Then
                                .TextMatrix(.Rows - 1, 5) = larrStrFwContribuinte
                                .TextMatrix(.Rows - 1, 6) = larrStrFwNomeContribuinte
                                .TextMatrix(.Rows - 1, 7) = larrStrFwIdentUC
                                .TextMatrix(.Rows - 1, 8) = larrStrFwSituacao
                                If lstrFwTab <> "" Then
                                    If Trim(larrStrFwFW) <> "" Then
                                        .TextMatrix(.Rows - 1, 9) = larrStrFw
                                    End If
                                    If lstrFwDes <> "" Then
                                        If Trim(larrStrFwID) <> "" Then
                                            .TextMatrix(.Rows - 1, 10) = larrStrFwDes
                                        End If
                                    End If
                                Else
                                    If Trim(larrStrFwNM) <> "" Then
                                        .TextMatrix(.Rows - 1, 9) = larrStrFw
                                    End If
                                End If
                            Else
                                .TextMatrix(.Rows - 1, 6) = larrStrFwContribuinte
                                .TextMatrix(.Rows - 1, 7) = larrStrFwNomeContribuinte
                                .TextMatrix(.Rows - 1, 8) = larrStrFwIdentUC
                                .TextMatrix(.Rows - 1, 9) = larrStrFwSituacao
                                If lstrFwTab <> "" Then
                                    If Trim(larrStrFwFW) <> "" Then
                                        .TextMatrix(.Rows - 1, 10) = larrStrFw
                                    End If
                                    If lstrFwDes <> "" Then
                                        If Trim(larrStrFwID) <> "" Then
                                            .TextMatrix(.Rows - 1, 11) = larrStrFwDes
                                        End If
                                    End If
                                Else
                                    If Trim(larrStrFwNM) <> "" Then
                                        .TextMatrix(.Rows - 1, 10) = larrStrFw
                                    End If
                                End If
                            End If
                        End If
                    End With
                    ' Advances the bar by one processed row.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " a Validação ")
                Next
            End If

        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EncheGradeUnidadeConsumidora", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lsvFiltros_ItemClick(ByVal Item As System.Windows.Forms.ListViewItem)

        ' Setting Checked to True raises ItemCheck through its Handles clause, so the
        ' single-selection rule runs before the explicit call below.
        Item.Checked = True

        lsvFiltros_ItemCheck(lsvFiltros, New System.Windows.Forms.ItemCheckEventArgs(Item.Index, System.Windows.Forms.CheckState.Indeterminate, CType(CInt(Item.Checked), System.Windows.Forms.CheckState)))

    End Sub

    ''' <summary>
    ''' Returns the WHERE fragment, starting with AND, that keeps only rows where the checked
    ''' filter's LC value differs from its FW value. The FW side uses column 2 for group B and
    ''' column 3 for group A. Each checked item reassigns the result, and ItemCheck allows only one.
    ''' With none checked it returns an empty string.
    ''' </summary>
    Private Function PegaFiltros() As String

        Dim lintIdx As Short
        Dim lstrLcTab As String
        Dim lstrLcCol As String
        Dim lstrLcKey As String
        Dim lstrFwCampoLC As String

        Dim lstrFiltros As String

        Try
            lstrFiltros = ""
            For lintIdx = 0 To lsvFiltros.Items.Count - 1
                With mfgMapa
                    If lsvFiltros.Items.Item(lintIdx).Checked Then
                        ' With an LC lookup table, the LC side is a correlated subquery that
                        ' fetches the lookup column for the unit's key. For example, table T,
                        ' column C, key K, LC column x and FW column y give "AND ( SELECT C FROM
                        ' schema.T WHERE T.K = lc_uc.x ) <> fw_uc.y".
                        If Trim(.TextMatrix(lintIdx + 1, 6)) <> "" Then
                            lstrLcTab = Trim(.TextMatrix(lintIdx + 1, 6))
                            lstrLcCol = Trim(.TextMatrix(lintIdx + 1, 7))
                            lstrLcKey = Trim(.TextMatrix(lintIdx + 1, 8))
                            ' Uses lintRet from EncheGradeUnidadeConsumidora, not lintIdx. With
                            ' one checked item both point at the same mapping row, so this is that
                            ' row's FW table name, or fw_uc when none is set, used to qualify the
                            ' FW column below.
                            lstrFwCampoLC = IIf(Trim(.TextMatrix(lintRet + 1, 10)) <> "", .TextMatrix(lintRet + 1, 10), "fw_uc")
                            lstrFiltros = ""
                            lstrFiltros = lstrFiltros & "AND ("
                            lstrFiltros = lstrFiltros & " SELECT " & lstrLcCol
                            lstrFiltros = lstrFiltros & "   FROM " & gstrBDCMelreLia & "." & lstrLcTab
                            lstrFiltros = lstrFiltros & "  WHERE " & lstrLcTab & "." & lstrLcKey & " = lc_uc." & .TextMatrix(lintIdx + 1, 1)
                            lstrFiltros = lstrFiltros & " ) <> " & lstrFwCampoLC & "." & .TextMatrix(lintIdx + 1, IIf(opbGrB.Checked, 2, 3)) & IIf(.TextMatrix(lintIdx + 1, 5) = "N", "+0", "")
                        Else
                            If InStr(1, .TextMatrix(lintIdx + 1, 1), "cpf_cnpj") > 0 Then
                                ' Both sides lose '.', '-' and '/' before the compare, so
                                ' "1.234-5" and "12345" count as equal and the unit is left out.
                                lstrFiltros = "AND REPLACE(REPLACE(REPLACE(lc_uc." & .TextMatrix(lintIdx + 1, 1) & ",'.',''),'-',''),'/','') " & IIf(.TextMatrix(lintIdx + 1, 5) = "N", " + 0", "") & " <> REPLACE(REPLACE(REPLACE(fw_uc." & .TextMatrix(lintIdx + 1, IIf(opbGrB.Checked, 2, 3)) & ",'.',''),'-',''),'/','')" & IIf(.TextMatrix(lintIdx + 1, 5) = "N", " + 0", "")
                            Else
                                ' Plain columns are compared directly. With type "N" both sides
                                ' get +0, so '007' and '7' compare as 7 = 7 and the unit is left
                                ' out.
                                lstrFiltros = "AND lc_uc." & .TextMatrix(lintIdx + 1, 1) & IIf(.TextMatrix(lintIdx + 1, 5) = "N", "+0", "") & " <> fw_uc." & .TextMatrix(lintIdx + 1, IIf(opbGrB.Checked, 2, 3)) & IIf(.TextMatrix(lintIdx + 1, 5) = "N", "+0", "")
                            End If
                        End If
                    End If
                End With
            Next

            ' If an exception occurs, the message is shown and the function returns Nothing, which
            ' adds no text when concatenated into the query.
            PegaFiltros = lstrFiltros

        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PegaFiltros", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Loads the os rows of the unit in the clicked mshDados row into mshOs. They can be limited to
    ''' the date range, are narrowed to the class codes tied to the checked caption, and are listed
    ''' newest conclusion first.
    ''' </summary>
    Private Sub mshDados_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mshDados.ClickEvent

        Dim larrStrSeq As Object
        Dim larrStrSO As Object
        Dim larrStrSub As Object
        Dim larrStrSBG As Object
        Dim larrStrSOL As Object
        Dim larrStrCOL As Object
        Dim larrStrCCM As Object
        Dim larrStrDSC As Object
        Dim lintCodUc As Integer
        Dim ldatDtIni As Date
        Dim ldatDtFim As Date
        Dim lstrSql As String

        Try

            ' The range runs from 00:00:01 on the start day to 23:59:59 on the end day, both built
            ' from the picker values.
            ldatDtIni = CDate(dtpIni.Value & " 00:00:01")
            ldatDtFim = CDate(dtpFim.Value & " 23:59:59")

            With mshDados
                ' A non-numeric first cell, such as header text, gives unit 0, and the query then
                ' looks for id_uc = 0.
                lintCodUc = IIf(IsNumeric(.TextMatrix(.RowSel, 0)), .TextMatrix(.RowSel, 0), 0)
            End With

            With mshOs
                ' Eight columns, one for each selected alias and in the same order.
                .Cols = 8
            End With

            MontaGridOs()

            ' busca ordem de servico
            lstrSql = ""
            lstrSql = lstrSql & "SELECT "
            ' These aliases must match the names the read loop below uses.
            lstrSql = lstrSql & "       lc_os.sequencia_os 'Seq.O.S.', "
            lstrSql = lstrSql & "       lc_os.id 'Protocolo', "
            lstrSql = lstrSql & "       lc_os.id_sub 'Sub Item', "
            lstrSql = lstrSql & "       lc_os.id_sub_parent 'Sub Ger.', "
            lstrSql = lstrSql & "       lc_os.data 'Solicitacao', "
            lstrSql = lstrSql & "       lc_os.data_conclusao 'Conclusao', "
            lstrSql = lstrSql & "       lc_os.id_class_comercial 'CodCom', "
            lstrSql = lstrSql & "       lc_os.descr_class_comercial 'DescCom' "
            lstrSql = lstrSql & "  FROM " & gstrBDCMelreLia & ".`os` lc_os"
            lstrSql = lstrSql & " WHERE lc_os.id_uc = " & lintCodUc & " "
            ' The date filter applies only with opbSelecOs. opbConclusao filters on data_conclusao
            ' and opbSolicitacao on data; with neither chosen, no date filter is added.
            If opbSelecOs.Checked Then
                If opbConclusao.Checked Then
                    ' The "yyyy-MM-dd HH:NN:SS" format gives the text form MySQL compares against
                    ' datetime columns.
                    lstrSql = lstrSql & " AND lc_os.data_conclusao BETWEEN '" & VB6.Format(ldatDtIni, "yyyy-MM-dd HH:NN:SS") & "' AND '" & VB6.Format(ldatDtFim, "yyyy-MM-dd HH:NN:SS") & "' "
                Else
                    If opbSolicitacao.Checked Then
                        lstrSql = lstrSql & " AND lc_os.data BETWEEN '" & VB6.Format(ldatDtIni, "yyyy-MM-dd HH:NN:SS") & "' AND '" & VB6.Format(ldatDtFim, "yyyy-MM-dd HH:NN:SS") & "' "
                    End If
                End If
            End If
            ' Each checked caption adds an IN list of id_class_comercial codes, and captions not
            ' listed here add no class filter. Matching uses the exact caption text, so renaming a
            ' ger_melrelia caption changes which orders appear.
            With lsvFiltros
                For lintIdx = 0 To .Items.Count - 1
                    If .Items.Item(lintIdx).Checked Then
                        If .Items.Item(lintIdx).Text = "Nome" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.12.01')"
                        ElseIf .Items.Item(lintIdx).Text = "Situação" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.02.01','30.12.15')"
                        ElseIf .Items.Item(lintIdx).Text = "Vencimento" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.01','30.01.01','30.04')"
                        ElseIf .Items.Item(lintIdx).Text = "Fase" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.08')"
                        ElseIf .Items.Item(lintIdx).Text = "Agrupamento" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.13.14')"
                        ElseIf .Items.Item(lintIdx).Text = "Agência" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.01','30.01.01')"
                        ElseIf .Items.Item(lintIdx).Text = "Bancos" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.08')"
                        ElseIf .Items.Item(lintIdx).Text = "Classe" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.02.01','30.12.15')"
                        ElseIf .Items.Item(lintIdx).Text = "Complemento" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.01','30.01.01')"
                        ElseIf .Items.Item(lintIdx).Text = "Complemento Entrega" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.08')"
                        ElseIf .Items.Item(lintIdx).Text = "Conjunto" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.02.01','30.12.15')"
                        ElseIf .Items.Item(lintIdx).Text = "Conta Corrente" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.01','30.01.01')"
                        ElseIf .Items.Item(lintIdx).Text = "CPF/ CNPJ" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.08')"
                        ElseIf .Items.Item(lintIdx).Text = "Cônjuge Fatura" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.02.01','30.12.15')"
                        ElseIf .Items.Item(lintIdx).Text = "Email" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.01','30.01.01')"
                        ElseIf .Items.Item(lintIdx).Text = "Endereço Entrega" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.08')"
                        ElseIf .Items.Item(lintIdx).Text = "Endereço UC" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.02.01','30.12.15')"
                        ElseIf .Items.Item(lintIdx).Text = "Ligação Nova" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.01','30.01.01')"
                        ElseIf .Items.Item(lintIdx).Text = "Medidor" Then
                            ' Medidor is the only caption whose list leaves out 30.04.
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.08','30.10')"
                        ElseIf .Items.Item(lintIdx).Text = "Numero Endereço" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.08')"
                        ElseIf .Items.Item(lintIdx).Text = "Numero Entrega" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.08')"
                        ElseIf .Items.Item(lintIdx).Text = "Regiao" Then
                            lstrSql = lstrSql & " AND lc_os.id_class_comercial in ('30.04','30.08')"
                        End If
                    End If
                Next
            End With
            ' Newest conclusion first. With the date filter off, all orders of the unit are
            ' listed.
            lstrSql = lstrSql & "ORDER BY lc_os.data_conclusao DESC "

            objAtualizaBancoDados.QUERY_NAME = lstrSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' With no rows, mshOs keeps only its header and lblLogOs keeps its previous text.
            If dt.Rows.Count > 0 Then
                lblLogOs.Text = " Registros encontrados " & dt.Rows.Count
                For Each drFW As DataRow In dt.Rows
                    larrStrSeq = IIf(IsDBNull(drFW.Item("Seq.O.S.")) = True, "", drFW.Item("Seq.O.S."))
                    larrStrSO = IIf(IsDBNull(drFW.Item("Protocolo")) = True, "", drFW.Item("Protocolo"))
                    larrStrSub = IIf(IsDBNull(drFW.Item("Sub Item")) = True, "", drFW.Item("Sub Item"))
                    larrStrSBG = IIf(IsDBNull(drFW.Item("Sub Ger.")) = True, "", drFW.Item("Sub Ger."))
                    larrStrSOL = IIf(IsDBNull(drFW.Item("Solicitacao")) = True, "", drFW.Item("Solicitacao"))
                    larrStrCOL = IIf(IsDBNull(drFW.Item("Conclusao")) = True, "", drFW.Item("Conclusao"))
                    larrStrCCM = IIf(IsDBNull(drFW.Item("CodCom")) = True, "", drFW.Item("CodCom"))
                    larrStrDSC = IIf(IsDBNull(drFW.Item("DescCom")) = True, "", drFW.Item("DescCom"))
                    With mshOs
                        .Rows = .Rows + 1
                        .TextMatrix(.Rows - 1, 0) = larrStrSeq
                        .TextMatrix(.Rows - 1, 1) = larrStrSO
                        .TextMatrix(.Rows - 1, 2) = larrStrSub
                        .TextMatrix(.Rows - 1, 3) = larrStrSBG
                        .TextMatrix(.Rows - 1, 4) = larrStrSOL
                        .TextMatrix(.Rows - 1, 5) = larrStrCOL
                        .TextMatrix(.Rows - 1, 6) = larrStrCCM
                        .TextMatrix(.Rows - 1, 7) = larrStrDSC
                    End With
                Next
            End If

        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: mshDados_ClickEvent", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens frmImportaMelreLia for the selected order, but only when that order has a conclusion
    ''' date and no 30.01 order in the grid is still without one.
    ''' </summary>
    Private Sub mshOs_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mshOs.DblClick
        Try
            With Me.mshOs
                If .Rows > 1 Then
                    chkAutoRefresh.CheckState = System.Windows.Forms.CheckState.Unchecked
                    ' IsDate on column 5 tells a concluded order from one with a blank conclusion;
                    ' only concluded orders go on to the import form.
                    If IsDate(.TextMatrix(.RowSel, 5)) Then
                        ' Verifica se ja existe uma OS de ligação nova aberta, faz a rotina de pegar as informações no fw_faturamento.
                        If VerificaSeExisteOsLigNovaAberta() = False Then
                            ' Passes the order's Seq.O.S. from column 0, its conclusion date from
                            ' column 5, and this form.
                            frmImportaMelreLia.SetaDados(.TextMatrix(.RowSel, 0), CDate(.TextMatrix(.RowSel, 5)), Me)
                            frmImportaMelreLia.Show()
                        Else
                            MsgBox("Existe uma O.S. de Ligação Nova não concluída!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
                        End If
                    Else
                        MsgBox("Não possui data de conclusão!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
                    End If
                End If
            End With

        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: mshOs_DblClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Scans every mshOs row and returns True at the first row with class code 30.01 whose
    ''' conclusion cell is not a date. Exit For keeps later rows from resetting the result. For
    ''' example, a dated 30.04 row followed by a blank 30.01 row gives True, while grids whose 30.01
    ''' rows are all dated give False. On an exception it returns False, the Boolean default.
    ''' </summary>
    Private Function VerificaSeExisteOsLigNovaAberta() As Boolean

        Dim x As Double
        Dim lVerificaSeExisteOsLigNovaAberta As Boolean

        Try
            lVerificaSeExisteOsLigNovaAberta = False
            With Me.mshOs
                If .Rows > 1 Then
                    For x = 1 To .Rows - 1
                        If Trim(.TextMatrix(x, 6)) = "30.01" Then
                            If IsDate(.TextMatrix(x, 5)) Then
                                lVerificaSeExisteOsLigNovaAberta = False
                            Else
                                lVerificaSeExisteOsLigNovaAberta = True
                                Exit For
                            End If
                        Else
                            lVerificaSeExisteOsLigNovaAberta = False
                        End If
                    Next
                End If
            End With

            VerificaSeExisteOsLigNovaAberta = lVerificaSeExisteOsLigNovaAberta
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaSeExisteOsLigNovaAberta", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' CheckedChanged fires both for the option losing the check and for the one gaining it. Acting
    ''' only on the one gaining it runs LigaDes once per switch.
    ''' </summary>
    Private Sub opbSelecOs_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbSelecOs.CheckedChanged
        Try
            If eventSender.Checked Then
                LigaDes()
            End If

        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbSelecOs_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as opbSelecOs_CheckedChanged, for the other option of the pair.
    ''' </summary>
    Private Sub opbTodasOS_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbTodasOS.CheckedChanged
        Try
            If eventSender.Checked Then
                LigaDes()
            End If

        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbTodasOS_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Resets a flex grid to 11 user-resizable columns with its contents cleared, and blanks the
    ''' paired label.
    ''' </summary>
    Private Sub InicializaGrades(ByRef amshAux As AxMSFlexGridLib.AxMSFlexGrid, ByRef alblAux As Label)
        Try
            With amshAux
                .AllowUserResizing = MSFlexGridLib.AllowUserResizeSettings.flexResizeBoth
                .Cols = 11
                .Clear()
            End With

            alblAux.Text = ""

        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: InicializaGrades", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The date options and pickers are enabled only when opbSelecOs is selected. That is the only
    ''' case in which mshDados_ClickEvent applies a date filter.
    ''' </summary>
    Private Sub LigaDes()
        Try
            opbSolicitacao.Enabled = opbSelecOs.Checked
            opbConclusao.Enabled = opbSelecOs.Checked
            dtpIni.Enabled = opbSelecOs.Checked
            dtpFim.Enabled = opbSelecOs.Checked

        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigaDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each change of the start date recomputes the end date from the start's month and year,
    ''' replacing any earlier end-date edit.
    ''' </summary>
    Private Sub dtpIni_ValueChanged(sender As Object, e As EventArgs) Handles dtpIni.ValueChanged

        Try
            dtpFim.Value = CDate(UltimoDiaMes(Month(dtpIni.Value), Year(dtpIni.Value)) & "/" & VB6.Format(dtpIni.Value, "MM/YYYY"))
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: dtpIni_ValueChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Enforces single selection: checking an item unchecks every other one, and unchecking the
    ''' only checked item is refused by forcing NewValue back to Checked. During ItemCheck,
    ''' CheckedItems still reflects the state before the change, so a count of 1 means this is the
    ''' last checked item.
    ''' </summary>
    Private Sub lsvFiltros_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lsvFiltros.ItemCheck

        Dim selectedItem As Object = lsvFiltros.Items.Item(e.Index)

        If checkou Then
            Return
        End If

        If e.NewValue = CheckState.Checked Then

            For Each eachItem As ListViewItem In lsvFiltros.Items
                If eachItem.Index <> e.Index Then
                    ' checkou is raised around each change, so the nested ItemCheck for that item
                    ' returns without touching the others.
                    checkou = True
                    eachItem.[Checked] = False
                    checkou = False
                End If
            Next

        Else  ' me parece que quando esta sendo desmarcado

            ' desabilita o desmarcamento
            If lsvFiltros.CheckedItems.Count = 1 Then
                e.NewValue = CheckState.Checked
            End If

        End If
        Try
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lsvFiltros_ItemCheck", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Public entry that fills mshDados and shows the no-records message when no data rows were
    ''' added. Refresh repaints both labels at once.
    ''' </summary>
    Public Sub CarregaDadosGerecial_LC()
        Try
            EncheGradeUnidadeConsumidora()
            ' Rows <= 1 means only the header row MontaGridDados left remains.
            If mshDados.Rows <= 1 Then
                lblLog.Text = " Não foi encontrando nenhum registro."
                lblLog.Refresh()
                lblLogOs.Text = ""
                lblLogOs.Refresh()
            End If
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaDadosGerecial_LC", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Clears mshDados to its header row and sets titles and widths for the current mode. The
    ''' layout must match the write positions in EncheGradeUnidadeConsumidora. Ligação Nova uses
    ''' columns 4-7 and Medidor columns 4-11. The default mode puts the FW block at column 5, or at
    ''' column 6 when entrou is set because both descriptions exist.
    ''' </summary>
    Private Sub MontaGridDados()

        Try
            Dim entrou As Boolean = False
            With mshDados
                .Clear()
                .Rows = 1
                .FixedCols = 0

                ' Columns 0-3 (LC code, name, formatted identifier and situation) are shared by
                ' every mode.
                .ColWidth(0) = 1000
                .TextMatrix(0, 0) = "Lc.Cod."
                .ColWidth(1) = 3000
                .TextMatrix(0, 1) = "Lc. Nome"
                .ColWidth(2) = 1500
                .TextMatrix(0, 2) = "Lc. Ident."
                .ColWidth(3) = 1000
                .TextMatrix(0, 3) = "Lc. Sit"
                If lblnLgN Then
                    .ColWidth(4) = 1500
                    .TextMatrix(0, 4) = "LC. Cpf/Cnpj"
                    .ColWidth(5) = 1500
                    .TextMatrix(0, 5) = "LC.C.Cod."
                    .ColWidth(6) = 3000
                    .TextMatrix(0, 6) = "LC.C.Nome"
                    .ColWidth(7) = 1500
                    .TextMatrix(0, 7) = "LC.C.Cpf/Cnpj"
                ElseIf lblnMed Then
                    .ColWidth(4) = 1500
                    .TextMatrix(0, 4) = "LC. Cód.Med."
                    .ColWidth(5) = 1500
                    .TextMatrix(0, 5) = "LC. Medidor"
                    .ColWidth(6) = 1500
                    .TextMatrix(0, 6) = "FW. Cod."
                    .ColWidth(7) = 3000
                    .TextMatrix(0, 7) = "FW. Nome"
                    .ColWidth(8) = 1500
                    .TextMatrix(0, 8) = "FW. Ident."
                    .ColWidth(9) = 500
                    .TextMatrix(0, 9) = "FW. Sit."
                    .ColWidth(10) = 1500
                    .TextMatrix(0, 10) = "FW. Cód.Med."
                    .ColWidth(11) = 1500
                    ' The last header names the extra FW column by its caption, for example "FW.
                    ' Regiao".
                    .TextMatrix(0, 11) = "FW. " & mfgMapa.TextMatrix(lintRet + 1, 4)
                Else
                    If lstrLcTab <> "" Then
                        .ColWidth(4) = 1500
                        .TextMatrix(0, 4) = IIf(lintRet > 1, " LC. " & mfgMapa.TextMatrix(lintRet + 1, 4), "")
                        If lstrLcDes <> "" And lstrFwDes <> "" Then
                            entrou = True
                            .ColWidth(5) = 1500
                            .TextMatrix(0, 5) = IIf(lintRet > 1, " LC. " & mfgMapa.TextMatrix(lintRet + 1, 4), "")
                        End If
                    Else
                        If InStr(1, mfgMapa.TextMatrix(lintRet + 1, 1), "cpf_cnpj") > 0 Then
                            .ColWidth(4) = 1500
                            .TextMatrix(0, 4) = IIf(lintRet > 1, "LC. " & mfgMapa.TextMatrix(lintRet + 1, 4), "")
                        Else
                            ' A width of 0 hides column 4 for items 0 and 1, where no optional LC
                            ' column was selected.
                            .ColWidth(4) = IIf(lintRet > 1, 1500, 0)
                            .TextMatrix(0, 4) = IIf(lintRet > 1, "LC. " & mfgMapa.TextMatrix(lintRet + 1, 4), "")
                        End If
                    End If
                    ' entrou shifts the FW block one column right, the same shift lblnLCont makes
                    ' when rows are written.
                    If Not entrou Then
                        .ColWidth(5) = 1000
                        .TextMatrix(0, 5) = "FW.  Cod."
                        .ColWidth(6) = 3000
                        .TextMatrix(0, 6) = "FW. Nome"
                        .ColWidth(7) = 1500
                        .TextMatrix(0, 7) = "FW. Ident."
                        .ColWidth(8) = 1000
                        .TextMatrix(0, 8) = "FW. Sit."
                        If lstrFwTab <> "" Then
                            .ColWidth(9) = 1500
                            .TextMatrix(0, 9) = IIf(lintRet > 1, "FW" & mfgMapa.TextMatrix(lintRet + 1, 4), "")
                            If lstrFwDes <> "" And lstrLcDes <> "" Then
                                .ColWidth(10) = 1500
                                .TextMatrix(0, 10) = IIf(lintRet > 1, "FW" & mfgMapa.TextMatrix(lintRet + 1, 4), "")
                            End If
                        Else
                            ' As with column 4, a width of 0 hides the optional FW column for
                            ' items 0 and 1.
                            .ColWidth(9) = IIf(lintRet > 1, 1500, 0)
                            .TextMatrix(0, 9) = IIf(lintRet > 1, "FW. " & mfgMapa.TextMatrix(lintRet + 1, 4), "")
                        End If
                    Else
                        .ColWidth(6) = 1500
                        .TextMatrix(0, 6) = "FW.  Cod."
                        .ColWidth(7) = 3000
                        .TextMatrix(0, 7) = "FW. Nome"
                        .ColWidth(8) = 1500
                        .TextMatrix(0, 8) = "FW. Ident."
                        .ColWidth(9) = 500
                        .TextMatrix(0, 9) = "FW. Sit."
                        If lstrFwTab <> "" Then
                            .ColWidth(10) = 1500
                            .TextMatrix(0, 10) = IIf(lintRet > 1, "FW" & mfgMapa.TextMatrix(lintRet + 1, 4), "")
                            If lstrFwDes <> "" And lstrLcDes <> "" Then
                                .ColWidth(11) = 1500
                                .TextMatrix(0, 11) = IIf(lintRet > 1, "FW" & mfgMapa.TextMatrix(lintRet + 1, 4), "")
                            End If
                        Else
                            .ColWidth(10) = IIf(lintRet > 1, 1500, 0)
                            .TextMatrix(0, 10) = IIf(lintRet > 1, "FW. " & mfgMapa.TextMatrix(lintRet + 1, 4), "")
                        End If
                    End If
                End If
            End With
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGridDados", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Resets mshOs to a header row whose column order matches the os query aliases. mshOs_DblClick
    ''' and VerificaSeExisteOsLigNovaAberta read column 5 as the conclusion date and column 6 as the
    ''' class code.
    ''' </summary>
    Private Sub MontaGridOs()

        Try
            With mshOs
                .Clear()
                .Rows = 1
                .FixedCols = 0

                .ColWidth(0) = 2000
                .TextMatrix(0, 0) = "Seq.O.S."
                .ColWidth(1) = 2000
                .TextMatrix(0, 1) = "Protocolo"
                .ColWidth(2) = 2000
                .TextMatrix(0, 2) = "Sub Item"
                .ColWidth(3) = 2000
                .TextMatrix(0, 3) = "Sub Ger."
                .ColWidth(4) = 2000
                .TextMatrix(0, 4) = "Solicitação"
                .ColWidth(5) = 2000
                .TextMatrix(0, 5) = "Conclusão"
                .ColWidth(6) = 2000
                .TextMatrix(0, 6) = "Cód. Com."
                .ColWidth(7) = 2000
                .TextMatrix(0, 7) = "Desc. Com"
            End With
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGridOs", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
