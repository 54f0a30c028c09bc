' Lists the invoices (`nf` rows) flagged 'P' for one payment date and collecting bank, and lets
' the user reverse checked ones with a typed reason. The caller must call SetaParametros first: it
' fills the labels that both load queries read, fills the mfgDados grid and the lvsfaturas list
' view from the same query, and disables the calling form until this one closes. Saving runs
' EstornaBaixas over the checked list-view items, issuing one UPDATE and one history call per
' item, then reloads the list view. Every SELECT in the form reuses the same query entity,
' repository and the shared dt field, while UPDATEs use a separate pair.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmEstornaBaixas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calling form, disabled by SetaParametros while this form is open and re-enabled and released
    ''' in FormClosed.
    ''' </summary>
    Private ifrmQuemChama As System.Windows.Forms.Form
    Private idtePagto As Date
    ''' <summary>
    ''' Shared result table: every SELECT in the form, including the name lookups run inside the
    ''' load loops, overwrites it, so after a load it holds the last lookup's result rather than the
    ''' invoice list.
    ''' </summary>
    Private dt As DataTable
    Private dt2 As DataTable
    ''' <summary>
    ''' Query entity and repository used only for SELECTs through Consultar; QUERY_NAME carries the
    ''' raw SQL text.
    ''' </summary>
    Dim objAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    ''' <summary>
    ''' Separate entity and repository used only to Execute the reversal UPDATEs, so building an
    ''' UPDATE never overwrites the SQL held by the SELECT pair.
    ''' </summary>
    Dim objExecAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

    ''' <summary>
    ''' Reverses each checked list-view invoice: it reads the keys from fixed subitem positions,
    ''' clears the paid state in `nf` with the reason and user recorded, and passes a history line
    ''' to AtualizaHistoricoUnidade; nothing happens unless a reason is typed.
    ''' </summary>
    Private Sub EstornaBaixas()
        Try
            Dim fst As Integer,
            i, z As Integer,
            zlc As String,
            nf As Double,
            mesano As String,
            datahora As Date,
            cont As Integer,
            uf, uaa As String
            Dim lvi As Short, achei As Boolean,
            linhas_marcadas As String, ubc As Double

            datahora = Date.Now
            cont = 1


            ' A reason made only of spaces counts as empty, so no row is touched and only the
            ' warning is shown.
            If Len(Trim(txtMotivo.Text)) > 0 Then
                With Me.lvsfaturas
                    For lvi = 0 To (.Items.Count - 1)
                        If (.Items(lvi).Checked = True) Then
                            achei = True
                            ' These subitem indexes rely on the column order built in
                            ' PreencherListViewFaturas: 0 is MêsAno, 1 NF, 7 Grupo, 9 consid and
                            ' 10 unidid, so reordering those columns changes which values are read
                            ' here.
                            mesano = .Items(lvi).SubItems(0).Text
                            ' The NF text is converted implicitly to Double; text that is not
                            ' numeric throws, which jumps to the Catch and skips every later
                            ' checked row.
                            nf = .Items(lvi).SubItems(1).Text
                            z = CInt(.Items(lvi).SubItems(10).Text)
                            i = CInt(.Items(lvi).SubItems(9).Text)
                            ' Subitem 7 is the Grupo column filled from strGrupo, and this value
                            ' is what gets passed to AtualizaHistoricoUnidade.
                            zlc = .Items(lvi).SubItems(7).Text

                            uf = ""
                            ' Setting flgst to blank and datapag to the zero date means the row no
                            ' longer matches the load filter (datapag equal to the chosen date and
                            ' flgst = 'P'), so it drops out of the next reload.
                            uf = uf & "UPDATE `nf` SET "
                            uf = uf & "       `flgst` = ' ', "
                            uf = uf & "       `datapag` = '0000-00-00', "
                            ' The reason is cut to 79 characters before escaping, so the stored
                            ' text can be longer; backslashes are doubled before quotes get their
                            ' backslash, so the quote escapes are not doubled again (e.g. don't
                            ' becomes don\'t, a\b becomes a\\b).
                            uf = uf & "       `motivocanc`    = 'ESTORNO " & VB6.Format(datahora, "DD/MM/YYYY") & " - " & Replace(Replace(Strings.Left(Me.txtMotivo.Text, 79), "\", "\\"), "'", "\'") & "', "
                            uf = uf & "       `usuariosegvia` = '" & Replace(Replace(vUsuario.NOME, "\", "\\"), "'", "\'") & "' "
                            ' The invoice is matched by numnf (inserted unquoted as a number)
                            ' together with mesano, so the same NF number in another month is left
                            ' untouched.
                            uf = uf & " WHERE `numnf`  = " & nf
                            uf = uf & "   AND `mesano` = '" & Replace(Replace(mesano, "\", "\\"), "'", "\'") & "' "

                            objExecAtualizaBancoDados.QUERY_NAME = uf
                            ' Each checked row is written immediately with its own Execute, with
                            ' no grouping, so if a later row fails, the rows already updated stay
                            ' reversed.
                            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                            ' The history text is the date in brackets, the NF and mesano, then
                            ' the first 79 characters of the reason without escaping; the unit id
                            ' comes from hidden subitem 10.
                            AtualizaHistoricoUnidade(z, zlc, "[" & VB6.Format(datahora, "DD/MM/YYYY") & "]: FATURA ESTORNADA: " & nf & " - " & mesano & " " & Strings.Left(Me.txtMotivo.Text, 79))
                            cont += 1
                        End If
                    Next
                    If Trim(linhas_marcadas) <> "" Then
                        linhas_marcadas = Strings.Left(linhas_marcadas, Len(linhas_marcadas) - 1)
                    End If

                End With

            Else
                ' With no reason, nothing is written, but cmdSalvar_Click still reloads the list,
                ' which clears the user's checks.
                MsgBox("Informe o motivo do estorno!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EstornaBaixas", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Entry point the caller must use after creating the form: it sets the labels first, because
    ''' both load queries read lblDataPgto and lblIdBanco, then loads the grid and list view, then
    ''' disables the caller.
    ''' </summary>
    Public Sub SetaParametros(ByRef afrmQuemChama As System.Windows.Forms.Form,
                              ByVal adtePagto As Date,
                              ByVal aintBanco As Short,
                              ByVal astrBanco As String)

        Try
            ifrmQuemChama = afrmQuemChama
            Me.lblIdBanco.Text = aintBanco
            Me.lblDsBanco.Text = " " & astrBanco
            Me.lblDataPgto.Text = VB6.Format(adtePagto, "dd/MM/yyyy")

            ' Both loaders run the same SELECT and each resets txtTotReg and txtValTot, so the
            ' totals left on screen come from the list-view pass.
            Call BuscaFaturas()
            Call PreencherListViewFaturas()

            ' BuscaFaturas and PreencherListViewFaturas catch their own errors, so the caller is
            ' disabled even when a load failed.
            If ifrmQuemChama IsNot Nothing Then
                ifrmQuemChama.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaParametros", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click


        ' Closing raises FormClosed, which re-enables the calling form.
        Me.Close()

    End Sub
    ''' <summary>
    ''' Rebuilds the checkable list view from `nf` for the date and bank in the labels, resolving
    ''' each row's display name and summing the values into txtValTot.
    ''' </summary>
    Public Sub PreencherListViewFaturas()
        Try
            Dim uf, uaa As String,
                uab As Integer

            Dim strBanco As String,
                strAgencia As String,
                strConta As String,
                strGrupo As String,
                strStatus As String,
                dtePagto As Date,
                dteRecebto As Date,
                dteVencto As Date,
                lngConsId As Integer,
                lngUnidId As Integer,
                dblNumNF As Double,
                strMesAno As String,
                strNomeUnidade As String,
                intBanco As Integer,
                dblValLiq As Double
            With Me.lvsfaturas
                .Items.Clear()
                .Columns.Clear()

                ' Columns.Clear has just run, so this condition always holds and the headers are
                ' rebuilt on every call.
                If .Columns.Count <= 1 Then
                    ' This overload takes a key (empty here) before the header text; the rest take
                    ' only text and width.
                    .Columns.Add("", "MêsAno", 80)
                    .Columns.Add("NF", 70)
                    .Columns.Add("Valor", 100)
                    .Columns.Add("DataVenc", 100)
                    .Columns.Add("DataPag", 100)
                    .Columns.Add("Z.L.C", 120)
                    .Columns.Add("Estado", 50)
                    .Columns.Add("Grupo", 50)
                    .Columns.Add("Nome", 150)
                    ' Zero-width columns keep the consumer and unit ids out of sight while still
                    ' holding them as subitems 9 and 10 for EstornaBaixas.
                    .Columns.Add("consid", 0)
                    .Columns.Add("unidid", 0)
                End If

            End With


            Me.txtTotReg.Text = 0
            Me.txtValTot.Text = "0,00"

            uf = ""
            uf = uf & "SELECT `nf`.`zona`,     " & vbCrLf
            uf = uf & "       `nf`.`livro`,    " & vbCrLf
            uf = uf & "       `nf`.`conta`,    " & vbCrLf
            uf = uf & "       `nf`.`grupo`,       " & vbCrLf
            uf = uf & "       `nf`.`flgst`,    " & vbCrLf
            uf = uf & "       `nf`.`datapag`,  " & vbCrLf
            uf = uf & "       `nf`.`datast`,   " & vbCrLf
            uf = uf & "       `nf`.`datavenc`, " & vbCrLf
            uf = uf & "       `nf`.`cons_id`,  " & vbCrLf
            uf = uf & "       `nf`.`unid_id`,  " & vbCrLf
            uf = uf & "       `nf`.`numnf`,    " & vbCrLf
            uf = uf & "       `nf`.`mesano`,   " & vbCrLf
            uf = uf & "       `nf`.`banarrec`, " & vbCrLf
            uf = uf & "       `nf`.`valorliq`, " & vbCrLf
            uf = uf & "       `nf`.`valortot`  " & vbCrLf
            uf = uf & "  FROM `nf` " & vbCrLf
            ' The label holds the date as dd/MM/yyyy; it is reformatted to yyyy-MM-dd for the SQL
            ' date literal.
            uf = uf & " WHERE `nf`.`datapag` = '" & VB6.Format(Me.lblDataPgto.Text, "yyyy-MM-dd") & "' " & vbCrLf
            uf = uf & "   AND `nf`.`banarrec` = " & Me.lblIdBanco.Text & " "
            ' Only rows whose flgst is 'P' are listed, which is why reversed rows vanish on
            ' reload.
            uf = uf & "   AND `nf`.`flgst` = 'P' "

            objAtualizaBancoDados.QUERY_NAME = uf

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' With no rows, the list stays empty and the totals keep the 0 and 0,00 set above.
            If dt.Rows.Count > 0 Then
                Me.txtTotReg.Text = VB6.Format(dt.Rows.Count, "###,###0")

                ' The lookups below replace the dt field, but For Each took the original table's
                ' Rows collection when the loop began, so iteration is unaffected.
                For Each dr As DataRow In dt.Rows

                    'Zona Livro juntos...
                    strBanco = IIf(IsDBNull(dr("zona")), "", dr("zona"))
                    strAgencia = IIf(IsDBNull(dr("livro")), "", dr("livro"))
                    strConta = IIf(IsDBNull(dr("conta")), "", dr("conta"))
                    strGrupo = IIf(IsDBNull(dr("grupo")), "B", dr("grupo"))
                    strStatus = UCase(IIf(IsDBNull(dr("flgst")), "", dr("flgst")))
                    ' Null dates become 1900-01-01 through implicit string-to-Date conversion, so
                    ' they still display as a date.
                    dtePagto = IIf(IsDBNull(dr("datapag")), "1900-01-01", dr("datapag"))
                    dteRecebto = IIf(IsDBNull(dr("datast")), "1900-01-01", dr("datast"))
                    dteVencto = IIf(IsDBNull(dr("datavenc")), "1900-01-01", dr("datavenc"))
                    lngConsId = IIf(IsDBNull(dr("cons_id")), 0, dr("cons_id"))
                    lngUnidId = IIf(IsDBNull(dr("unid_id")), 0, dr("unid_id"))
                    dblNumNF = IIf(IsDBNull(dr("numnf")), 0, dr("numnf"))
                    strMesAno = IIf(IsDBNull(dr("mesano")), "", dr("mesano"))
                    intBanco = IIf(IsDBNull(dr("banarrec")), 0, dr("banarrec"))
                    dblValLiq = IIf(IsDBNull(dr("valorliq")), 0, dr("valorliq"))
                    ' A zero or negative net value falls back to the gross total: valorliq 0 with
                    ' valortot 150.5 shows 150,50 and adds 150.5 to the sum.
                    If dblValLiq <= 0 Then
                        dblValLiq = IIf(IsDBNull(dr("valortot")), 0, dr("valortot"))
                    End If


                    ' The unit name from uc_faturamento wins; an empty result, or Nothing when the
                    ' lookup failed, falls back to the consumer name.
                    strNomeUnidade = BuscaNomeUnidade(lngUnidId, lngConsId, strGrupo)
                    If Len(strNomeUnidade) = 0 Then
                        strNomeUnidade = BuscaNomeConsumidor(lngConsId)
                    End If

                    With Me.lvsfaturas

                        ' Subitem order here is the contract EstornaBaixas reads by index.
                        .Items.Add(strMesAno)
                        .Items(.Items.Count - 1).SubItems.Add(dblNumNF)
                        .Items(.Items.Count - 1).SubItems.Add(VB6.Format(dblValLiq, "#,##0.00"))
                        .Items(.Items.Count - 1).SubItems.Add(dteVencto)
                        .Items(.Items.Count - 1).SubItems.Add(dtePagto)
                        .Items(.Items.Count - 1).SubItems.Add(strBanco & "." & strAgencia & "." & strConta)
                        .Items(.Items.Count - 1).SubItems.Add(strStatus)
                        .Items(.Items.Count - 1).SubItems.Add(strGrupo)
                        .Items(.Items.Count - 1).SubItems.Add(strNomeUnidade)
                        .Items(.Items.Count - 1).SubItems.Add(lngConsId)
                        .Items(.Items.Count - 1).SubItems.Add(lngUnidId)
                    End With

                    ' The running sum lives only in the textbox text: each row parses the
                    ' formatted value back and adds dblValLiq, starting from the 0,00 seed.
                    Me.txtValTot.Text = VB6.Format(IIf(IsNumeric(Me.txtValTot.Text), Me.txtValTot.Text, 0) + dblValLiq, "#,##0.00")
                Next
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherListViewFaturas", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reverses the checked items and then reloads the list view; the mfgDados grid is not reloaded
    ''' here.
    ''' </summary>
    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click

        Try
            Call EstornaBaixas()
            ' The reload runs even when EstornaBaixas wrote nothing, and it always clears the
            ' check marks.
            PreencherListViewFaturas()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmEstornaBaixas_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    End Sub
    ''' <summary>
    ''' Undoes SetaParametros' disabling of the caller and drops the reference so it is re-enabled
    ''' only once.
    ''' </summary>
    Private Sub frmEstornaBaixas_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If ifrmQuemChama IsNot Nothing Then
                ifrmQuemChama.Enabled = True
                ifrmQuemChama = Nothing
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEstornaBaixas_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the mfgDados grid with the same invoice query and the same null defaults, value
    ''' fallback and name lookups as PreencherListViewFaturas, but with its own column order.
    ''' </summary>
    Private Sub BuscaFaturas()
        Try
            Dim strBanco As String,
                strAgencia As String,
                strConta As String,
                strGrupo As String,
                strStatus As String,
                dtePagto As Date,
                dteRecebto As Date,
                dteVencto As Date,
                lngConsId As Integer,
                lngUnidId As Integer,
                dblNumNF As Double,
                strMesAno As String,
                strNomeUnidade As String,
                intBanco As Integer,
                dblValLiq As Double
            Dim uf As String
            ' MontaGrade leaves only the header row, so the rows added below start at index 1.
            Call MontaGrade()
            Me.txtTotReg.Text = 0
            Me.txtValTot.Text = "0,00"

            uf = ""
            uf = uf & "SELECT `nf`.`zona`,     " & vbCrLf
            uf = uf & "       `nf`.`livro`,    " & vbCrLf
            uf = uf & "       `nf`.`conta`,    " & vbCrLf
            uf = uf & "       `nf`.`grupo`,       " & vbCrLf
            uf = uf & "       `nf`.`flgst`,    " & vbCrLf
            uf = uf & "       `nf`.`datapag`,  " & vbCrLf
            uf = uf & "       `nf`.`datast`,   " & vbCrLf
            uf = uf & "       `nf`.`datavenc`, " & vbCrLf
            uf = uf & "       `nf`.`cons_id`,  " & vbCrLf
            uf = uf & "       `nf`.`unid_id`,  " & vbCrLf
            uf = uf & "       `nf`.`numnf`,    " & vbCrLf
            uf = uf & "       `nf`.`mesano`,   " & vbCrLf
            uf = uf & "       `nf`.`banarrec`, " & vbCrLf
            uf = uf & "       `nf`.`valorliq`, " & vbCrLf
            uf = uf & "       `nf`.`valortot`  " & vbCrLf
            uf = uf & "  FROM `nf` " & vbCrLf
            uf = uf & " WHERE `nf`.`datapag` = '" & VB6.Format(Me.lblDataPgto.Text, "yyyy-MM-dd") & "' " & vbCrLf
            uf = uf & "   AND `nf`.`banarrec` = " & Me.lblIdBanco.Text & " "
            uf = uf & "   AND `nf`.`flgst` = 'P' "

            objAtualizaBancoDados.QUERY_NAME = uf

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                Me.txtTotReg.Text = VB6.Format(dt.Rows.Count, "###,###0")

                With Me.mfgDados
                    ' Drawing is suspended while rows are appended and switched back on after the
                    ' loop.
                    .Redraw = False

                    For Each dr As DataRow In dt.Rows
                        strBanco = IIf(IsDBNull(dr("zona")), "", dr("zona"))
                        strAgencia = IIf(IsDBNull(dr("livro")), "", dr("livro"))
                        strConta = IIf(IsDBNull(dr("conta")), "", dr("conta"))
                        strGrupo = IIf(IsDBNull(dr("grupo")), "B", dr("grupo"))
                        strStatus = UCase(IIf(IsDBNull(dr("flgst")), "", dr("flgst")))
                        dtePagto = IIf(IsDBNull(dr("datapag")), "1900-01-01", dr("datapag"))
                        dteRecebto = IIf(IsDBNull(dr("datast")), "1900-01-01", dr("datast"))
                        dteVencto = IIf(IsDBNull(dr("datavenc")), "1900-01-01", dr("datavenc"))
                        lngConsId = IIf(IsDBNull(dr("cons_id")), 0, dr("cons_id"))
                        lngUnidId = IIf(IsDBNull(dr("unid_id")), 0, dr("unid_id"))
                        dblNumNF = IIf(IsDBNull(dr("numnf")), 0, dr("numnf"))
                        strMesAno = IIf(IsDBNull(dr("mesano")), "", dr("mesano"))
                        intBanco = IIf(IsDBNull(dr("banarrec")), 0, dr("banarrec"))
                        dblValLiq = IIf(IsDBNull(dr("valorliq")), 0, dr("valorliq"))
                        If dblValLiq <= 0 Then
                            dblValLiq = IIf(IsDBNull(dr("valortot")), 0, dr("valortot"))
                        End If

                        strNomeUnidade = BuscaNomeUnidade(lngUnidId, lngConsId, strGrupo)
                        If Len(strNomeUnidade) = 0 Then
                            strNomeUnidade = BuscaNomeConsumidor(lngConsId)
                        End If

                        With Me.mfgDados
                            ' Each invoice grows the grid by one row, and Rows - 1 addresses that
                            ' new last row.
                            .Rows = .Rows + 1
                            .set_TextMatrix(.Rows - 1, 0, strMesAno)
                            .set_TextMatrix(.Rows - 1, 1, dblNumNF)
                            .set_TextMatrix(.Rows - 1, 2, VB6.Format(dblValLiq, "#,##0.00"))
                            .set_TextMatrix(.Rows - 1, 3, dteVencto)
                            .set_TextMatrix(.Rows - 1, 4, dtePagto)
                            .set_TextMatrix(.Rows - 1, 5, strBanco & "." & strAgencia & "." & strConta)
                            .set_TextMatrix(.Rows - 1, 6, strStatus)
                            ' Unlike the list view, the grid puts unid_id and cons_id in columns 7
                            ' and 8, then Grupo and the name in 9 and 10, matching the headers set
                            ' in MontaGrade.
                            .set_TextMatrix(.Rows - 1, 7, lngUnidId)
                            .set_TextMatrix(.Rows - 1, 8, lngConsId)
                            .set_TextMatrix(.Rows - 1, 9, strGrupo)
                            .set_TextMatrix(.Rows - 1, 10, strNomeUnidade)
                        End With

                        ' Same textbox-based running sum as the list view; the list-view pass
                        ' later resets and rebuilds it.
                        Me.txtValTot.Text = VB6.Format(IIf(IsNumeric(Me.txtValTot.Text), Me.txtValTot.Text, 0) + dblValLiq, "#,##0.00")

                    Next
                    .Redraw = True
                End With
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaFaturas", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the trimmed consumer name for a consreg, "" when no row matches or the name is null,
    ''' and Nothing when the query throws.
    ''' </summary>
    Private Function BuscaNomeConsumidor(ByVal alngConsId As Integer) As String
        Dim uf As String

        Try

            uf = ""
            uf = uf & "SELECT `consum`.`consreg`, " & vbCrLf
            uf = uf & "       `consum`.`nome` " & vbCrLf
            uf = uf & "  FROM `consum` " & vbCrLf
            uf = uf & " WHERE `consum`.`consreg` = " & alngConsId & " " & vbCrLf
            ' At most one row comes back, so the loop below assigns the result once.
            uf = uf & " LIMIT 0, 1 "

            objAtualizaBancoDados.QUERY_NAME = uf
            ' This overwrites the shared dt field, which is why callers must not rely on dt after
            ' a lookup.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                For Each dr As DataRow In dt.Rows
                    BuscaNomeConsumidor = Trim(IIf(IsDBNull(dr("nome")), "", dr("nome")))
                Next
            Else
                BuscaNomeConsumidor = ""
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaNomeConsumidor", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Returns the trimmed unit name matching both the unit id and the consumer id, "" when none is
    ''' found or the name is null, and Nothing on error; the group argument does not enter the
    ''' query.
    ''' </summary>
    Private Function BuscaNomeUnidade(ByVal alngUnidId As Integer, ByVal alngConsId As Integer, ByVal astrGrupo As String) As String
        Dim uf As String

        Try

            uf = ""
            uf = uf & "SELECT `uc_faturamento`.`id`, " & vbCrLf
            uf = uf & "       `uc_faturamento`.`cons_id`, " & vbCrLf
            uf = uf & "       `uc_faturamento`.`nome` " & vbCrLf
            uf = uf & "  FROM `uc_faturamento` " & vbCrLf
            uf = uf & " WHERE `uc_faturamento`.`cons_id` = " & alngConsId & " " & vbCrLf
            ' Both ids must match, so a unit id paired with another consumer yields "" and the
            ' caller falls back to the consumer name.
            uf = uf & "   AND `uc_faturamento`.`id` = " & alngUnidId & " " & vbCrLf
            uf = uf & " LIMIT 0,1 "


            objAtualizaBancoDados.QUERY_NAME = uf

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    BuscaNomeUnidade = Trim(IIf(IsDBNull(dr("nome")), "", dr("nome")))
                Next
            Else
                BuscaNomeUnidade = ""
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaNomeUnidade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Mirrors the "all" checkbox onto every list-view item; because this handler sets Checked on
    ''' each item, individually checked items are overwritten each time the box toggles.
    ''' </summary>
    Private Sub chktodos_CheckedChanged(sender As Object, e As EventArgs) Handles chktodos.CheckedChanged
        Try

            Dim ldci As Short
            If chktodos.Checked = True Then
                With Me.lvsfaturas
                    For ldci = 0 To (.Items.Count - 1)
                        .Items(ldci).Checked = True
                    Next
                End With
            ElseIf chktodos.Checked = False Then
                With Me.lvsfaturas
                    For ldci = 0 To (.Items.Count - 1)
                        .Items(ldci).Checked = False
                    Next
                End With
            End If


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chktodos_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Resets mfgDados to a header-only grid of 11 columns with fixed widths, headers and
    ''' alignments; BuscaFaturas calls it before appending rows.
    ''' </summary>
    Private Sub MontaGrade()
        Try
            With Me.mfgDados
                .Redraw = False

                ' Setting Rows to 1 discards every data row, leaving only row 0 for the headers
                ' written below.
                .Cols = 11
                .Rows = 1

                .Clear()

                .set_ColWidth(0, 940)
                .set_ColWidth(1, 900)
                .set_ColWidth(2, 1240)
                .set_ColWidth(3, 1240)
                .set_ColWidth(4, 1240)
                .set_ColWidth(5, 1500)
                .set_ColWidth(6, 840)
                ' Columns 7 and 8 get zero width, keeping the unit and consumer ids in the grid
                ' without showing them.
                .set_ColWidth(7, 0)
                .set_ColWidth(8, 0)
                .set_ColWidth(9, 600)
                .set_ColWidth(10, 4000)

                .set_TextMatrix(0, 0, "Mês/Ano")
                .set_TextMatrix(0, 1, "NF")
                .set_TextMatrix(0, 2, "Valor")
                .set_TextMatrix(0, 3, "Data Venc.")
                .set_TextMatrix(0, 4, "Data Pag. ")
                .set_TextMatrix(0, 5, "ZLC")
                .set_TextMatrix(0, 6, "Estado")
                .set_TextMatrix(0, 7, "unid_id")
                .set_TextMatrix(0, 8, "cons_id")
                .set_TextMatrix(0, 9, "Grupo")
                .set_TextMatrix(0, 10, "nome")

                .set_ColAlignment(0, 4)
                .set_ColAlignment(1, 7)
                .set_ColAlignment(2, 7)
                .set_ColAlignment(3, 4)
                .set_ColAlignment(4, 4)
                .set_ColAlignment(5, 4)
                .set_ColAlignment(6, 4)
                .set_ColAlignment(9, 4)

                .Redraw = True
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
