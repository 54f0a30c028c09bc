' Lets the user choose charge codes from a master list, save and reload named sets of them, and
' print a report of the convênio and taxa entries for those codes over a date range. Load fills
' the available codes and the saved-set combo, loads the selected set, and makes sure a
' per-workstation auxiliary table exists. The emit action deletes this workstation's auxiliary
' rows and copies matching rows into them, one insert at a time: codes not starting with "9040"
' come from convenios and "9040" codes come from taxas. lPrint then reads those rows back as the
' report's data source. Saved sets live in sel_lanctoscvdvtx as rows sharing a name, and codes,
' set names and copied text fields are quoted with SqlTexto before entering SQL.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Microsoft.VisualBasic.Compatibility
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' Holds the screen state: the available-codes list lvwTipos, the chosen-codes list lvwSelecao, the
''' saved-set combo cmbTipos with its name box, and the two date pickers that bound the report
''' period.
''' </summary>
Friend Class frmRelLactoCvTxDv
    ''' <summary>
    ''' Query entity and repository used with Consultar for reads; each read sets QUERY_NAME just
    ''' before calling.
    ''' </summary>
    Dim objAtuatlizaBancoDados As New entidadeAtualizaBancoDados()
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados()
    ''' <summary>
    ''' A second entity and repository pair used with Execute for table creation, deletes and
    ''' inserts, kept apart from the read pair.
    ''' </summary>
    Dim objExecAtuatlizaBancoDados As New entidadeAtualizaBancoDados()
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados()
    ''' <summary>
    ''' Shared result tables: dt is reused by several methods and overwritten on each read, so its
    ''' rows only hold until the next query; dt1 holds taxa rows in cmdEmitir and then the report
    ''' rows in lPrint.
    ''' </summary>
    Dim dt As DataTable
    Dim dt1 As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dt4 As DataTable
    ''' <summary>
    ''' Company logo and contact fields, handed to sDadosEmpresa in cmdEmitir and read afterwards by
    ''' lPrint as report parameters.
    ''' </summary>
    Dim LImagem As Byte()
    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String
    Dim bValidacao As Boolean

    Private Sub cmbTipos_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTipos.SelectedIndexChanged
        ' Picking a saved set copies its name into the name box, so a following save overwrites
        ' that same set; the "(nenhum)" placeholder is not copied in.
        If VB6.GetItemString(cmbTipos, cmbTipos.SelectedIndex) <> "(nenhum)" Then
            txtNomeSelecao.Text = VB6.GetItemString(cmbTipos, cmbTipos.SelectedIndex)
        End If
    End Sub

    Private Sub cmdAdiciona_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdiciona.Click
        Dim sCod As String
        Dim sDes As String
        Try
            ' With no focused item FocusedItem is Nothing, the access throws, and the Catch shows
            ' the error box; column 0 is the code and subitem 1 the description, as EncheTipos
            ' fills them.
            sCod = lvwTipos.FocusedItem.Text
            sDes = lvwTipos.FocusedItem.SubItems(1).Text
            AdicionaSelecao(sCod, sDes)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdAdiciona_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the code and its description to the selected list. A code already in the selected
    ''' list is not added a second time.
    ''' </summary>
    Private Sub AdicionaSelecao(ByVal sCod As String, ByVal sDes As String)
        Dim i As Integer
        With lvwSelecao
            For i = 0 To .Items.Count - 1
                ' Codes compare as exact strings, so a matching code ends the method without
                ' adding anything.
                If .Items(i).Text = sCod Then Exit Sub
            Next
            .Items.Add(sCod)
            ' The description becomes the second column of the item just appended at the end.
            .Items(.Items.Count - 1).SubItems.Add(sDes)
        End With
    End Sub

    ''' <summary>
    ''' Sends every available row through AdicionaSelecao, so codes already chosen are skipped and
    ''' new ones follow the existing items in the available list's order.
    ''' </summary>
    Private Sub cmdAdTodos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdTodos.Click
        Dim i As Integer
        Dim sCod As String
        Dim sDes As String
        Try
            With lvwTipos
                If .Items.Count > 0 Then
                    For i = 0 To .Items.Count - 1
                        sCod = .Items(i).Text
                        sDes = .Items(i).SubItems(1).Text
                        AdicionaSelecao(sCod, sDes)
                    Next
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdAdTodos_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the chosen list with the codes saved under the name selected in the combo.
    ''' </summary>
    Private Sub cmdCarregar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCarregar.Click
        Dim sSql, sCodigo, sDescri As String
        Try
            With lvwSelecao
                .Items.Clear()
                ' Columns are added only once, and later clears keep them; the widths convert
                ' twips to pixels, so at 96 DPI (15 twips per pixel) 1000 twips is about 67 pixels
                ' and 3500 about 233.
                If .Columns.Count <= 1 Then
                    .Columns.Add("", "Código", VB6.TwipsToPixelsX(1000))
                    .Columns.Add("", "Descrição", VB6.TwipsToPixelsX(3500))
                End If
            End With
            ' The placeholder means there is no saved set, so the list stays empty and the name
            ' box is cleared.
            If VB6.GetItemString(cmbTipos, cmbTipos.SelectedIndex) <> "(nenhum)" Then
                sSql = ""
                sSql = sSql & "SELECT `sel_lanctoscvdvtx`.`codigo`, " & vbCrLf
                sSql = sSql & "       `codigos`.`descri` " & vbCrLf
                sSql = sSql & "  FROM `sel_lanctoscvdvtx`  " & vbCrLf
                ' The LEFT JOIN keeps a saved code even when codigos has no matching num; its
                ' description is then null and shows as blank.
                sSql = sSql & "  LEFT JOIN `codigos` ON(`codigos`.`num` = `sel_lanctoscvdvtx`.`codigo`) " & vbCrLf
                sSql = sSql & " WHERE `sel_lanctoscvdvtx`.`descricao` = " & SqlTexto(VB6.GetItemString(cmbTipos, cmbTipos.SelectedIndex)) & " " & vbCrLf
                sSql = sSql & " ORDER BY `codigo` ASC "
                objAtuatlizaBancoDados.QUERY_NAME = sSql
                dt = repositorioAtualizaBancoDados.Consultar(objAtuatlizaBancoDados)
                If dt.Rows.Count > 0 Then
                    For Each LINHA As DataRow In dt.Rows
                        ' A null code shows as "0", and a null description falls back to an empty
                        ' string.
                        sCodigo = IIf(IsDBNull(LINHA("codigo")) = True, "0", LINHA("codigo"))
                        sDescri = IIf(IsDBNull(LINHA("descri")) = True, "", LINHA("descri"))
                        With lvwSelecao
                            .Items.Add(sCodigo)
                            .Items(.Items.Count - 1).SubItems.Add(sDescri)
                        End With
                    Next
                End If
                ' Filling the name box here lets Gravar write back under the same name.
                txtNomeSelecao.Text = VB6.GetItemString(cmbTipos, cmbTipos.SelectedIndex)
            Else
                txtNomeSelecao.Text = ""
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdCarregar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the report data and prints it. It clears this workstation's auxiliary rows, copies
    ''' matching convênio rows and then taxa rows into AUX_LANCTOSCVDVTX, loads the company data,
    ''' and calls lPrint. With an empty chosen list neither query runs, and lPrint reports that
    ''' there are no records.
    ''' </summary>
    Private Sub cmdEmitir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEmitir.Click
        Dim sSql As String
        Dim iImp As Integer
        Dim sCodSel As String
        Dim sZona As String
        Dim sLivro As String
        Dim sConta As String
        Dim sNome As String
        Dim sCod As String
        Dim sDescri As String
        Dim sRef As String
        Dim sValor As Double
        Dim dDt_ini As Date
        Dim dDt_fim As Date
        Dim periodo As String
        Dim bemImp As Boolean
        Dim bemImpTx As Boolean
        Dim sZLC As String
        Dim nomeFiltro As String
        Try
            bemImp = False
            bemImpTx = False
            ' Each status text is followed by Refresh so the label repaints while this handler
            ' still holds the UI thread.
            lblInfo.Text = " Aguarde criando tabela auxiliar... "
            lblInfo.Refresh()
            lblInfo.Text = " Aguarde limpando tabela auxiliar... "
            lblInfo.Refresh()
            ' Rows are keyed by machine name so several workstations can share the table; the old
            ' rows go first, or the report would also show the previous run.
            sSql = "DELETE FROM AUX_LANCTOSCVDVTX WHERE nomemaquina = """ & My.Computer.Name & """ "
            objExecAtuatlizaBancoDados.QUERY_NAME = sSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtuatlizaBancoDados)
            lblInfo.Text = " Aguarde selecionado convênios e diversos... "
            lblInfo.Refresh()
            sSql = ""
            sSql = sSql & "SELECT " & vbCrLf
            sSql = sSql & "       `convenios`.`zona`,     " & vbCrLf
            sSql = sSql & "       `convenios`.`livro`,    " & vbCrLf
            sSql = sSql & "       `convenios`.`conta`,    " & vbCrLf
            sSql = sSql & "       `uc_faturamento`.`nome` AS `nmb`," & vbCrLf
            sSql = sSql & "       `convenios`.`convenio`, " & vbCrLf
            sSql = sSql & "       `codigos`.`descri`,     " & vbCrLf
            sSql = sSql & "       `convenios`.`valor`,    " & vbCrLf
            sSql = sSql & "       `convenios`.`dt_ini`,   " & vbCrLf
            sSql = sSql & "       `convenios`.`dt_fim`,   " & vbCrLf
            sSql = sSql & "       `convenios`.`ref`       " & vbCrLf
            sSql = sSql & "  FROM `convenios` " & vbCrLf
            sSql = sSql & "        LEFT JOIN `uc_faturamento` ON(`uc_faturamento`.`zona` = `convenios`.`zona` AND `uc_faturamento`.`livro` = `convenios`.`livro` AND `uc_faturamento`.`conta` = `convenios`.`conta`) " & vbCrLf
            sSql = sSql & "        LEFT JOIN `codigos` ON(`codigos`.`num` = `convenios`.`convenio`) " & vbCrLf
            ' The period filter accepts three overlap shapes: the entry starts inside the period,
            ' ends inside it, or starts on or before the first day and ends on or after the last.
            ' Dates are sent as yyyy-MM-dd literals.
            sSql = sSql & " WHERE ((`convenios`.`dt_ini` >= '" & VB6.Format(dtpInicial.Value, "yyyy-MM-dd") & "' AND " & vbCrLf
            sSql = sSql & "         `convenios`.`dt_ini` <= '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "') OR " & vbCrLf
            sSql = sSql & "        (`convenios`.`dt_fim` >= '" & VB6.Format(dtpInicial.Value, "yyyy-MM-dd") & "' AND " & vbCrLf
            sSql = sSql & "         `convenios`.`dt_fim` <= '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "') OR " & vbCrLf
            sSql = sSql & "        (`convenios`.`dt_ini` <= '" & VB6.Format(dtpInicial.Value, "yyyy-MM-dd") & "' AND " & vbCrLf
            sSql = sSql & "         `convenios`.`dt_fim` >= '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "')) " & vbCrLf
            sCodSel = ""
            With lvwSelecao
                If .Items.Count > 0 Then
                    For iImp = 0 To .Items.Count - 1
                        ' Codes are split by their first four characters: anything not starting
                        ' with "9040" goes to the convênio query, and "9040" codes go to the taxa
                        ' query further down.
                        If Strings.Left(.Items(iImp).Text, 4) <> "9040" Then
                            sCodSel = sCodSel & SqlTexto(.Items(iImp).Text) & ","
                            bemImp = True
                        End If
                    Next
                End If
            End With
            If Len(Trim(sCodSel)) > 0 Then
                ' Left drops the trailing comma before the IN list is closed, so "'A','B',"
                ' becomes "'A','B'".
                sSql = sSql & "   AND `convenios`.`convenio` IN(" & Strings.Left(sCodSel, Len(sCodSel) - 1) & ") "
            End If
            ' bemImp is set only when at least one non-"9040" code was collected, so without such
            ' codes the convênio query is skipped entirely rather than run with no code filter.
            If bemImp Then
                objAtuatlizaBancoDados.QUERY_NAME = sSql
                dt = repositorioAtualizaBancoDados.Consultar(objAtuatlizaBancoDados)
                If dt.Rows.Count > 0 Then
                    ' BarraProgresso is first called with 0 and the row count, then once per row
                    ' with 1 and 0, under the "Convênios" caption.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "Convênios")
                    For Each LINHA As DataRow In dt.Rows
                        ' Each nullable column is read through an IsDBNull fallback; IIf evaluates
                        ' both branches, and reading a DBNull value from a DataRow does not throw,
                        ' so the null case still yields the fallback.
                        sZona = Trim(IIf(IsDBNull(LINHA("zona")) = True, "", LINHA("zona")))
                        sLivro = Trim(IIf(IsDBNull(LINHA("livro")) = True, "", LINHA("livro")))
                        sConta = Trim(IIf(IsDBNull(LINHA("conta")) = True, "", LINHA("conta")))
                        sNome = Trim(IIf(IsDBNull(LINHA("nmb")) = True, "", LINHA("nmb")))
                        nomeFiltro = Trim(IIf(IsDBNull(LINHA("nmb")) = True, "", LINHA("nmb")))
                        sCod = Trim(IIf(IsDBNull(LINHA("convenio")) = True, "", LINHA("convenio")))
                        sDescri = Trim(IIf(IsDBNull(LINHA("descri")) = True, "", LINHA("descri")))
                        ' A null value becomes 0; the Double is later turned into text using the
                        ' current culture's decimal separator.
                        sValor = IIf(IsDBNull(LINHA("valor")) = True, "0", LINHA("valor"))
                        ' Null dates fall back to a fixed literal so that Format still receives a
                        ' Date.
                        dDt_ini = IIf(IsDBNull(LINHA("dt_ini")) = True, "1900-01-01", LINHA("dt_ini"))
                        dDt_fim = IIf(IsDBNull(LINHA("dt_fim")) = True, "1900-01-01", LINHA("dt_fim"))
                        sRef = Trim(IIf(IsDBNull(LINHA("ref")) = True, "", LINHA("ref")))
                        sSql = "INSERT INTO AUX_LANCTOSCVDVTX(`nomemaquina`, `zona`, `livro`, `conta`, `nome`, `codigo`, `descri`, `ref`, `valor`, `dt_ini`, `dt_fim`) VALUES " & vbCrLf
                        sSql = sSql & " (" & SqlTexto(My.Computer.Name) & ", "
                        sSql = sSql & " " & SqlTexto(sZona) & ", "
                        sSql = sSql & " " & SqlTexto(sLivro) & ", "
                        sSql = sSql & " " & SqlTexto(sConta) & ", "
                        sSql = sSql & " " & SqlTexto(IIf(nomeFiltro = "", sNome, nomeFiltro)) & ", "
                        sSql = sSql & " " & SqlTexto(sCod) & ", "
                        sSql = sSql & " " & SqlTexto(sDescri) & ", "
                        sSql = sSql & " " & SqlTexto(sRef) & ", "
                        ' The comma-to-dot replace makes a comma-decimal culture write 12,5 as
                        ' "12.5" in the statement.
                        sSql = sSql & " """ & Replace(sValor, ",", ".") & """, "
                        sSql = sSql & " """ & VB6.Format(dDt_ini, "yyyy-MM-dd") & """, "
                        sSql = sSql & " """ & VB6.Format(dDt_fim, "yyyy-MM-dd") & """), " & vbCrLf
                        ' Cuts the last four characters (comma, space, CR, LF) left by the VALUES
                        ' template, so the statement ends at the closing parenthesis of its single
                        ' tuple.
                        sSql = Strings.Left(sSql, Len(sSql) - 4)
                        objExecAtuatlizaBancoDados.QUERY_NAME = sSql
                        ' Each row is a separate INSERT sent through its own Execute call, and the
                        ' progress call after it advances by one.
                        repositorioExecAtualizaBancoDados.Execute(objExecAtuatlizaBancoDados)
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "Convênios")
                    Next
                Else
                    bemImp = False
                End If
            End If

            ' Repeats the convênio steps against taxas for the "9040" codes, reading into dt1 and
            ' flagging bemImpTx.
            lblInfo.Text = " Aguarde selecionado taxas... "
            lblInfo.Refresh()
            sSql = ""
            sSql = sSql & "SELECT "
            sSql = sSql & "       `taxas`.`zona`,     " & vbCrLf
            sSql = sSql & "       `taxas`.`livro`,    " & vbCrLf
            sSql = sSql & "       `taxas`.`conta`,    " & vbCrLf
            sSql = sSql & "       `uc_faturamento`.`nome` AS `nmb`," & vbCrLf
            sSql = sSql & "       `taxas`.`codigo`,   " & vbCrLf
            sSql = sSql & "       `codigos`.`descri`, " & vbCrLf
            sSql = sSql & "       `taxas`.`valor`,    " & vbCrLf
            sSql = sSql & "       `taxas`.`dt_ini`,   " & vbCrLf
            sSql = sSql & "       `taxas`.`dt_fim`,   " & vbCrLf
            sSql = sSql & "       `taxas`.`ref`       " & vbCrLf
            sSql = sSql & "  FROM `taxas` "
            sSql = sSql & "        LEFT JOIN `uc_faturamento` ON(`uc_faturamento`.`zona` = `taxas`.`zona` AND `uc_faturamento`.`livro` = `taxas`.`livro` AND `uc_faturamento`.`conta` = `taxas`.`conta`) "
            sSql = sSql & "        LEFT JOIN `codigos` ON(`codigos`.`num` = `taxas`.`codigo`) "
            sSql = sSql & " WHERE ((`taxas`.`dt_ini` >= '" & VB6.Format(dtpInicial.Value, "yyyy-MM-dd") & "' AND " & vbCrLf
            sSql = sSql & "         `taxas`.`dt_ini` <= '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "') OR " & vbCrLf
            sSql = sSql & "        (`taxas`.`dt_fim` >= '" & VB6.Format(dtpInicial.Value, "yyyy-MM-dd") & "' AND " & vbCrLf
            sSql = sSql & "         `taxas`.`dt_fim` <= '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "') OR " & vbCrLf
            sSql = sSql & "        (`taxas`.`dt_ini` <= '" & VB6.Format(dtpInicial.Value, "yyyy-MM-dd") & "' AND " & vbCrLf
            sSql = sSql & "         `taxas`.`dt_fim` >= '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "')) " & vbCrLf
            sCodSel = ""
            With lvwSelecao
                If .Items.Count > 0 Then
                    For iImp = 0 To .Items.Count - 1
                        ' This is the complement of the earlier filter, so each chosen code lands
                        ' in exactly one of the two queries.
                        If Strings.Left(.Items(iImp).Text, 4) = "9040" Then
                            sCodSel = sCodSel & SqlTexto(.Items(iImp).Text) & ","
                            bemImpTx = True
                        End If
                    Next
                End If
            End With
            If Len(Trim(sCodSel)) > 0 Then
                sSql = sSql & " AND `taxas`.`codigo` IN(" & Strings.Left(sCodSel, Len(sCodSel) - 1) & ") "
            End If
            ' As above, the taxa query runs only when at least one "9040" code was chosen.
            If bemImpTx Then
                objAtuatlizaBancoDados.QUERY_NAME = sSql
                dt1 = repositorioAtualizaBancoDados.Consultar(objAtuatlizaBancoDados)
                If dt1.Rows.Count > 0 Then
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt1.Rows.Count, "Taxas")
                    For Each LINHA As DataRow In dt1.Rows
                        sZona = Trim(IIf(IsDBNull(LINHA("zona")) = True, "", LINHA("zona")))
                        sLivro = Trim(IIf(IsDBNull(LINHA("livro")) = True, "", LINHA("livro")))
                        sConta = Trim(IIf(IsDBNull(LINHA("conta")) = True, "", LINHA("conta")))
                        sNome = Trim(IIf(IsDBNull(LINHA("nmb")) = True, "", LINHA("nmb")))
                        nomeFiltro = Trim(IIf(IsDBNull(LINHA("nmb")) = True, "", LINHA("nmb")))
                        sCod = Trim(IIf(IsDBNull(LINHA("codigo")) = True, "", LINHA("codigo")))
                        sDescri = Trim(IIf(IsDBNull(LINHA("descri")) = True, "", LINHA("descri")))
                        sValor = IIf(IsDBNull(LINHA("valor")) = True, "0", LINHA("valor"))
                        dDt_ini = IIf(IsDBNull(LINHA("dt_ini")) = True, "1900-01-01", LINHA("dt_ini"))
                        dDt_fim = IIf(IsDBNull(LINHA("dt_fim")) = True, "1900-01-01", LINHA("dt_fim"))
                        sRef = Trim(IIf(IsDBNull(LINHA("ref")) = True, "", LINHA("ref")))
                        sSql = "INSERT INTO AUX_LANCTOSCVDVTX(`nomemaquina`, `zona`, `livro`, `conta`, `nome`, `codigo`, `descri`, `ref`, `valor`, `dt_ini`, `dt_fim`) VALUES " & vbCrLf
                        sSql = sSql & " (" & SqlTexto(My.Computer.Name) & ", "
                        sSql = sSql & " " & SqlTexto(sZona) & ", "
                        sSql = sSql & " " & SqlTexto(sLivro) & ", "
                        sSql = sSql & " " & SqlTexto(sConta) & ", "
                        sSql = sSql & " " & SqlTexto(IIf(nomeFiltro = "", sNome, nomeFiltro)) & ", "
                        sSql = sSql & " " & SqlTexto(sCod) & ", "
                        sSql = sSql & " " & SqlTexto(sDescri) & ", "
                        sSql = sSql & " " & SqlTexto(sRef) & ", "
                        sSql = sSql & " """ & Replace(sValor, ",", ".") & """, "
                        sSql = sSql & " """ & VB6.Format(dDt_ini, "yyyy-MM-dd") & """, "
                        sSql = sSql & " """ & VB6.Format(dDt_fim, "yyyy-MM-dd") & """), " & vbCrLf
                        sSql = Strings.Left(sSql, Len(sSql) - 4)
                        objExecAtuatlizaBancoDados.QUERY_NAME = sSql
                        repositorioExecAtualizaBancoDados.Execute(objExecAtuatlizaBancoDados)
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "Taxas")
                    Next
                Else
                    bemImpTx = False
                End If
            End If

            ' The company fields are passed in here, before lPrint sends sNomeEmpresa and the
            ' other fields as report parameters.
            Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
            ' lPrint reads back only this workstation's rows, which are exactly what the two
            ' blocks above inserted after the delete.
            lPrint("rptRelLancamentos")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdEmitir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every row of the saved set named in the combo, then rebuilds the combo and reloads
    ''' the chosen list for the entry it selects next. With "(nenhum)" showing, the delete matches
    ''' only a set literally named that.
    ''' </summary>
    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Dim sSql As String
        Try
            sSql = ""
            sSql = sSql & "DELETE FROM `sel_lanctoscvdvtx` " & vbCrLf
            sSql = sSql & "      WHERE `sel_lanctoscvdvtx`.`descricao` = " & SqlTexto(VB6.GetItemString(cmbTipos, cmbTipos.SelectedIndex)) & " "
            objExecAtuatlizaBancoDados.QUERY_NAME = sSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtuatlizaBancoDados)
            Call EnchePreDefinidos()
            ' Calling cmdCarregar_Click directly makes the list match the newly selected set;
            ' without it the deleted set's codes would stay on screen.
            cmdCarregar_Click(cmdCarregar, New System.EventArgs())
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExcluir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the chosen list under the name in the name box, replacing any set that already has
    ''' that name.
    ''' </summary>
    Private Sub cmdGravar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGravar.Click
        Dim sSql As String
        Dim i As Integer
        Dim sCod As String
        Dim bExiste As Boolean
        Try
            ' A blank or all-space name stops the save and returns focus to the box.
            If Len(Trim(txtNomeSelecao.Text)) = 0 Then
                MsgBox("É necessário informar um nome para gravar esta seleção!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                txtNomeSelecao.Focus()
                Exit Sub
            End If
            ' Double quotes become single quotes, which SqlTexto then doubles, so ab"c is stored
            ' as ab'c through the literal 'ab''c'.
            txtNomeSelecao.Text = Replace(txtNomeSelecao.Text, """", "'")
            sSql = "SELECT * " & vbCrLf
            sSql = sSql & "  FROM `sel_lanctoscvdvtx` " & vbCrLf
            sSql = sSql & " WHERE `sel_lanctoscvdvtx`.`descricao` = " & SqlTexto(Trim(txtNomeSelecao.Text)) & " "
            objAtuatlizaBancoDados.QUERY_NAME = sSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtuatlizaBancoDados)
            ' Existing rows are removed first, so a save replaces the set instead of appending
            ' duplicate codes; an empty chosen list therefore just deletes the set.
            If dt.Rows.Count > 0 Then
                sSql = ""
                sSql = sSql & "DELETE FROM `sel_lanctoscvdvtx` " & vbCrLf
                sSql = sSql & "      WHERE `sel_lanctoscvdvtx`.`descricao` = " & SqlTexto(Trim(txtNomeSelecao.Text)) & " "
                objExecAtuatlizaBancoDados.QUERY_NAME = sSql
                repositorioExecAtualizaBancoDados.Execute(objExecAtuatlizaBancoDados)
            End If
            With lvwSelecao
                If .Items.Count > 0 Then
                    sSql = ""
                    ' Builds one multi-row INSERT: two codes give VALUES ('X', 'A'), ('X', 'B'),
                    ' and the Left below strips the final ", ".
                    sSql = sSql & "INSERT INTO `sel_lanctoscvdvtx` (`descricao`,`codigo`) VALUES"
                    For i = 0 To .Items.Count - 1
                        sCod = .Items(i).Text
                        sSql = sSql & " (" & SqlTexto(Trim(txtNomeSelecao.Text)) & ", "
                        sSql = sSql & SqlTexto(sCod) & "), "
                    Next
                    objExecAtuatlizaBancoDados.QUERY_NAME = Strings.Left(sSql, Len(sSql) - 2)
                    repositorioExecAtualizaBancoDados.Execute(objExecAtuatlizaBancoDados)
                End If
            End With
            ' The name box still holds the saved name, so EnchePreDefinidos selects it in the
            ' combo before the list is reloaded from the database.
            Call EnchePreDefinidos()
            cmdCarregar_Click(cmdCarregar, New System.EventArgs())
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGravar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the chosen list and the name box without touching any saved set.
    ''' </summary>
    Private Sub cmdLimpar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLimpar.Click
        Try
            With lvwSelecao
                .Items.Clear()
                If .Columns.Count <= 1 Then
                    .Columns.Add("", "Código", VB6.TwipsToPixelsX(1000))
                    .Columns.Add("", "Descrição", VB6.TwipsToPixelsX(3500))
                End If
            End With
            txtNomeSelecao.Text = ""
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLimpar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the focused chosen item; with none focused, FocusedItem is Nothing and the Catch
    ''' shows the error.
    ''' </summary>
    Private Sub cmdRetira_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRetira.Click
        Try
            With lvwSelecao
                If .Items.Count > 0 Then
                    .Items.RemoveAt(.FocusedItem.Index)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdRetira_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the chosen list but, unlike cmdLimpar, leaves the name box as it is.
    ''' </summary>
    Private Sub cmdReTodos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReTodos.Click
        Try
            With lvwSelecao
                .Items.Clear()
                If .Columns.Count <= 1 Then
                    .Columns.Add("", "Código", VB6.TwipsToPixelsX(1000))
                    .Columns.Add("", "Descrição", VB6.TwipsToPixelsX(3500))
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdReTodos_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The load order matters. EncheTipos clears both lists and fills the available codes.
    ''' EnchePreDefinidos creates the saved-set table if it is missing and picks a combo entry.
    ''' cmdCarregar then fills the chosen list, and last the auxiliary table is created and cleared
    ''' for this machine.
    ''' </summary>
    Private Sub frmRelLactoCvTxDv_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' The period defaults to the current month: the start is built as "01/mm/yyyy" text,
            ' and the end prefixes the two-digit last day from UltimoDiaMes, so a 30-day month
            ' gives "30/mm/yyyy". Both strings are turned into dates with the current culture,
            ' which has to read the day first.
            dtpInicial.Value = "01/" & VB6.Format(Date.Now, "mm/yyyy")
            dtpFinal.Value = VB6.Format(UltimoDiaMes(DateAndTime.Month(dtpInicial.Value), DateAndTime.Year(dtpInicial.Value)), "00") & "/" & VB6.Format(dtpInicial.Value, "mm/yyyy")
            Call EncheTipos()
            Call EnchePreDefinidos()
            If VB6.GetItemString(cmbTipos, cmbTipos.SelectedIndex) <> "(nenhum)" Then
                cmdCarregar_Click(cmdCarregar, New System.EventArgs())
            End If
            Call sCarregaTabelaAuxiliar()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelLactoCvTxDv_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmRelLactoCvTxDv_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' KeyAscii compares against Keys.Enter (13) and Keys.Escape (27): Enter goes to TabEnter,
        ' and Escape closes the form through cmdFechar.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = System.Windows.Forms.Keys.Enter Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            End If
            ' KeyAscii is written back after TabEnter, and a value of 0 marks the key as handled
            ' so the control does not receive it.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelLactoCvTxDv_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the available list with codigos rows whose num starts with 9030, 9040, 9070 or 9080,
    ''' sorted by code. It also empties the chosen list, so it has to run before any saved set is
    ''' loaded.
    ''' </summary>
    Private Sub EncheTipos()
        Dim sCodigo, sDescri, sSql As String
        Try
            With lvwTipos
                .Items.Clear()
                If .Columns.Count <= 1 Then
                    .Columns.Add("", "Código", VB6.TwipsToPixelsX(1000))
                    .Columns.Add("", "Descrição", VB6.TwipsToPixelsX(3500))
                End If
            End With
            With lvwSelecao
                .Items.Clear()
                If .Columns.Count <= 1 Then
                    .Columns.Add("", "Código", VB6.TwipsToPixelsX(1000))
                    .Columns.Add("", "Descrição", VB6.TwipsToPixelsX(3500))
                End If
            End With
            sSql = ""
            sSql = sSql & "SELECT `codigos`.`num`, " & vbCrLf
            sSql = sSql & "       `codigos`.`descri` " & vbCrLf
            sSql = sSql & "  FROM `codigos` " & vbCrLf
            sSql = sSql & " WHERE `codigos`.`num` LIKE '9030%' " & vbCrLf
            sSql = sSql & "    OR `codigos`.`num` LIKE '9040%' " & vbCrLf
            sSql = sSql & "    OR `codigos`.`num` LIKE '9070%' " & vbCrLf
            sSql = sSql & "    OR `codigos`.`num` LIKE '9080%' " & vbCrLf
            sSql = sSql & "ORDER BY `codigos`.`num` ASC, descri ASC "
            objAtuatlizaBancoDados.QUERY_NAME = sSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtuatlizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each LINHA As DataRow In dt.Rows
                    ' A null num shows as "0" and a null description as empty.
                    sCodigo = IIf(IsDBNull(LINHA("num")) = True, "0", LINHA("num"))
                    sDescri = IIf(IsDBNull(LINHA("descri")) = True, "", LINHA("descri"))
                    With lvwTipos
                        .Items.Add(sCodigo)
                        .Items(.Items.Count - 1).SubItems.Add(sDescri)
                    End With
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EncheTipos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the saved-set combo from the distinct names in sel_lanctoscvdvtx, creating that
    ''' table first on a database that lacks it.
    ''' </summary>
    Private Sub EnchePreDefinidos()
        Dim iSel, i As Short
        Dim sSql, sAux, sTipo As String
        Try
            cmbTipos.Items.Clear()
            iSel = 0
            sSql = ""
            ' The table has no key, so a set is simply every row sharing a descricao; codes stay
            ' unique within a set through AdicionaSelecao and through Gravar deleting before it
            ' inserts.
            sSql = sSql & "CREATE TABLE IF NOT EXISTS `sel_lanctoscvdvtx`    (" & vbCrLf
            sSql = sSql & "   `descricao` varchar(100) default '',          " & vbCrLf
            sSql = sSql & "   `codigo`    varchar(10)  default '0000000000' " & vbCrLf
            sSql = sSql & " )"
            objExecAtuatlizaBancoDados.QUERY_NAME = sSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtuatlizaBancoDados)
            sSql = ""
            sSql = sSql & "SELECT DISTINCT `sel_lanctoscvdvtx`.`descricao` " & vbCrLf
            sSql = sSql & "  FROM `sel_lanctoscvdvtx` " & vbCrLf
            sSql = sSql & " ORDER BY `descricao` ASC "
            objAtuatlizaBancoDados.QUERY_NAME = sSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtuatlizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each LINHA As DataRow In dt.Rows
                    ' A null name appears as the placeholder.
                    sTipo = IIf(IsDBNull(LINHA("descricao")) = True, "(nenhum)", LINHA("descricao"))
                    cmbTipos.Items.Add(sTipo)
                Next
            Else
                ' With no saved sets the combo holds only "(nenhum)", which Load, Carregar and the
                ' selection handler all treat as having no set.
                cmbTipos.Items.Add("(nenhum)")
            End If
            With cmbTipos
                ' Reselects the entry matching the name box. The loop does not stop at a hit, so
                ' with repeats the last match wins; with no match or an empty box, index 0 is
                ' chosen.
                If Len(Trim(txtNomeSelecao.Text)) > 0 Then
                    For i = 0 To .Items.Count - 1
                        If VB6.GetItemString(cmbTipos, i) = Trim(txtNomeSelecao.Text) Then
                            iSel = i
                        End If
                    Next
                End If
                ' Setting SelectedIndex raises cmbTipos_SelectedIndexChanged, which copies the
                ' entry's name into the name box unless it is the placeholder.
                .SelectedIndex = iSel
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EnchePreDefinidos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same per-machine key as cmdEmitir and sCarregaTabelaAuxiliar, here passed as a
    ''' named parameter.
    ''' </summary>
    Private Sub frmRelLactoCvTxDv_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Removes this machine's rows from the auxiliary table when the form closes.
            BLL.Repositorio.repositorioBase.Executar("DELETE FROM AUX_LANCTOSCVDVTX WHERE nomemaquina = @maquina", New With {.maquina = My.Computer.Name})
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelLactoCvTxDv_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a chosen item removes it through the same path as the remove button.
    ''' </summary>
    Private Sub lvwSelecao_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwSelecao.DoubleClick
        cmdRetira_Click(cmdRetira, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Double-clicking an available item adds it, with the same duplicate check as the add button.
    ''' </summary>
    Private Sub lvwTipos_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwTipos.DoubleClick
        cmdAdiciona_Click(cmdAdiciona, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Makes sure AUX_LANCTOSCVDVTX exists before cmdEmitir deletes from it or writes to it.
    ''' </summary>
    Private Sub sCarregaTabelaAuxiliar()
        Dim sSql As String
        Try
            ' The table is created if missing, and this machine's earlier rows are cleared on
            ' every load.

            sSql = ""
            ' Every column is text, so valor and the dates are stored as the strings cmdEmitir
            ' formats; the column names match what lPrint reads from each row.
            sSql = sSql & "CREATE TABLE IF NOT EXISTS `AUX_LANCTOSCVDVTX`    (" & vbCrLf
            sSql = sSql & "   `NOMEMAQUINA` varchar(100) ,        " & vbCrLf
            sSql = sSql & "   `ZONA`        varchar(10)   ,        " & vbCrLf
            sSql = sSql & "   `LIVRO`       varchar(10)   ,         " & vbCrLf
            sSql = sSql & "   `CONTA`       varchar(10)   ,     " & vbCrLf
            sSql = sSql & "   `NOME`        varchar(100)  ,           " & vbCrLf
            sSql = sSql & "   `ENDCOMPLEMENTO` varchar(100)  ,           " & vbCrLf
            sSql = sSql & "   `CODIGO`      varchar(10)  ,  " & vbCrLf
            sSql = sSql & "   `DESCRI`      varchar(255) ,           " & vbCrLf
            sSql = sSql & "   `REF`         varchar(200) ,           " & vbCrLf
            sSql = sSql & "   `VALOR`       varchar(20),       " & vbCrLf
            sSql = sSql & "   `DT_INI`      varchar(20), " & vbCrLf
            sSql = sSql & "   `DT_FIM`      varchar(20)  " & vbCrLf
            sSql = sSql & " )"
            objExecAtuatlizaBancoDados.QUERY_NAME = sSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtuatlizaBancoDados)
            BLL.Repositorio.repositorioBase.Executar("DELETE FROM AUX_LANCTOSCVDVTX WHERE nomemaquina = @maquina", New With {.maquina = My.Computer.Name})
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCarregaTabelaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads this machine's auxiliary rows into a DataSet and shows rptRelLancamentos over them,
    ''' with company and period parameters; any other report name leaves the method without showing
    ''' a report.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Dim repositorioEmpresa As New repositorioEmpresa()
        Dim objEmpresa As New entidadeEmpresa()
        Dim ds As DataSet
        Dim sSql As String
        Dim mostraRel As Object
        Try
            Dim rptCrystalReport As ReportDocument = New ReportDocument()
            If vNomeRPT = "rptRelLancamentos" Then
                Dim objDt = New DataTable()
                objDt.Columns.Add("NOMEMAQUINA", GetType(String))
                objDt.Columns.Add("ZONA", GetType(String))
                objDt.Columns.Add("LIVRO", GetType(String))
                objDt.Columns.Add("CONTA", GetType(String))
                objDt.Columns.Add("NOME", GetType(String))
                objDt.Columns.Add("ENDCOMPLEMENTO", GetType(String))
                objDt.Columns.Add("CODIGO", GetType(String))
                objDt.Columns.Add("DESCRI", GetType(String))
                objDt.Columns.Add("REF", GetType(String))
                objDt.Columns.Add("VALOR", GetType(String))
                objDt.Columns.Add("DT_INI", GetType(String))
                objDt.Columns.Add("DT_FIM", GetType(String))

                ds = New DataSet()
                sSql = ""
                ' Reads only this workstation's rows, which cmdEmitir wrote just before.
                sSql = "SELECT * FROM AUX_LANCTOSCVDVTX  WHERE NOMEMAQUINA = '" & My.Computer.Name & "'"
                objAtuatlizaBancoDados.QUERY_NAME = sSql
                dt1 = repositorioAtualizaBancoDados.Consultar(objAtuatlizaBancoDados)
                If dt1.Rows.Count > 0 Then
                    For Each linha As DataRow In dt1.Rows
                        objDt.Rows.Add(linha("NOMEMAQUINA"), linha("ZONA"), linha("LIVRO"), linha("CONTA"), linha("NOME"), linha("ENDCOMPLEMENTO"), linha("CODIGO"), linha("DESCRI"), linha("REF"), linha("VALOR"), linha("DT_INI"), linha("DT_FIM"))
                    Next
                End If
                ds.Tables.Add(dt1)
                ' The report's data source receives the table under the name REL_LANCTOCVTX.
                ds.Tables(0).TableName = "REL_LANCTOCVTX"

                ' With no rows the user is told so, and the method returns before any report is
                ' built, skipping the cursor reset below.
                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    rptCrystalReport = New rptRelLancamentos()
                    rptCrystalReport.SetDataSource(ds)
                    rptCrystalReport.SetParameterValue("nomeempresa", Me.sNomeEmpresa)
                    rptCrystalReport.SetParameterValue("enderecoempresa", Me.sEnderecoEmpresa)
                    rptCrystalReport.SetParameterValue("cepempresa", Me.sCepEmpresa)
                    rptCrystalReport.SetParameterValue("ufempresa", Me.sUFempresa)
                    rptCrystalReport.SetParameterValue("cidadeempresa", Me.sCidadeEmpresa)
                    rptCrystalReport.SetParameterValue("bairroempresa", Me.sBairroEmpresa)
                    rptCrystalReport.SetParameterValue("foneempresa", Me.sFoneEmpresa)
                    rptCrystalReport.SetParameterValue("websiteempresa", Me.sWebEmpresa)
                    ' The title shows the period in day/month/year order.
                    rptCrystalReport.SetParameterValue("F_Titulo", "Listagem dos lançamentos do período de " & VB6.Format(dtpInicial.Value, "dd/mm/yyyy") & " até " & VB6.Format(dtpFinal.Value, "dd/mm/yyyy") & "")
                    frmViewRelatorios.rpt = rptCrystalReport
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório Consumidor a Vencer"
                    ' ShowDialog blocks until the viewer is closed, so the cursor reset runs only
                    ' after the report has been dismissed.
                    frmViewRelatorios.ShowDialog()
                End If
            End If
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps a value as a single-quoted SQL literal, doubling backslashes first and then single
    ''' quotes, so a'b\c becomes 'a''b\\c'.
    ''' </summary>
    Private Function SqlTexto(ByVal valor As String) As String
        Return "'" & Replace(Replace(valor, "\", "\\"), "'", "''") & "'"
    End Function
End Class
