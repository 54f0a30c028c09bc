' Sets up the bank-receipts form: it fills the bank combo, caches the selected bank's ID, number
' and name, and switches between an over-the-counter layout and a debit/boleto layout according to
' strTipoServ. frmRecArq_Load queries the bank list, selects the first bank, reads settings, picks
' the grid layout and frames, then creates the header and item tables for both kinds of bank file
' before loading the next sequence into txtseq. The combo handlers keep iintBanID, istrBanNr and
' istrBanNm in step with the selected item, because other code in the class reads those fields.
' MontaGrade must run before the grid is filled, since the two layouts put the same data in
' different columns.
Imports AxMSFlexGridLib.AxMSFlexGrid
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Microsoft.VisualBasic.Compatibility.VB6.Support

Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Typing in the combo also refreshes the cached bank ID, number and name whenever the text
    ''' matches an item.
    ''' </summary>
    Private Sub cmbBanco_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBanco.TextChanged
        ' Text that matches no item leaves SelectedIndex at -1, so the cached bank fields keep the
        ' previous bank's values.
        If cmbBanco.SelectedIndex >= 0 Then Call cmbBanco_SelectedIndexChanged(cmbBanco, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Relies on item text built as "NNN - Name" in frmRecArq_Load. For "001 - Banco", the number
    ''' is "001" and the name follows the " - " separator. Removing the hyphen covers numbers shorter than
    ''' three characters, whose first three characters reach into the separator.
    ''' </summary>
    Private Sub cmbBanco_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBanco.SelectedIndexChanged
        With cmbBanco
            ' The ID comes from the value SetItemData stored for this item in frmRecArq_Load, so
            ' the "000 - indefinido" placeholder yields 0.
            iintBanID = GetItemData(cmbBanco, .SelectedIndex)
            istrBanNr = Mid(GetItemString(cmbBanco, .SelectedIndex), 1, 3)
            ' InStr is 1-based, so adding 3 skips the separator itself. For "033 - Banco", InStr
            ' gives 4 and Mid starts at 7.
            istrBanNm = Trim(Mid(GetItemString(cmbBanco, .SelectedIndex), InStr(GetItemString(cmbBanco, .SelectedIndex), " - ") + 3))
            istrBanNr = Trim(Replace(istrBanNr, "-", ""))
        End With
    End Sub

    Private Sub cmdBuscaDtArq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscaDtArq.Click
        ' Both search buttons share one loader and differ only in the argument, 0 here and 1 in
        ' cmdBuscaDtPg_Click.
        Call CarregaComboSeqArq(0)
    End Sub

    Private Sub cmdBuscaDtPg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscaDtPg.Click
        Call CarregaComboSeqArq(1)
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    Private Sub frmRecArq_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim sBanNr As String
        Dim sBanNm As String
        Dim sBanID As Short
        Dim sql As String
        Dim r As DataRow

        Try

            sql = ""
            sql += "SELECT * "
            sql += "  FROM `bancos` "
            ' The over-the-counter mode lists banks whose tpmovto and grupo are both other than
            ' 'D'; every other mode lists only tpmovto = 'D' banks.
            If strTipoServ = "Guiche" Then
                sql += " WHERE `tpmovto` <> 'D' "
                sql += "   AND `grupo` <> 'D' "
            Else
                sql += " WHERE `tpmovto` = 'D' "
            End If
            ' Converting nrbco to a number sorts the banks numerically, so "2" comes before "10"
            ' instead of after it as text would.
            sql += " ORDER BY CONVERT(`nrbco`,DOUBLE)"

            objAtualizaBancoDados.QUERY_NAME = sql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' An empty result still adds one placeholder item, so the SelectedIndex = 0 below
            ' always has an item to select.
            If dt.Rows.Count > 0 Then
                For Each r In dt.Rows
                    ' Null columns fall back to "000", "indefinido" and 0, so every item keeps the
                    ' "NNN - Name" shape the selection handler parses.
                    sBanNr = Trim(IIf(IsDBNull(r.Item("nrbco")) = True, "000", r.Item("nrbco")))
                    sBanNm = Trim(IIf(IsDBNull(r.Item("nmbco")) = True, "indefinido", r.Item("nmbco")))
                    sBanID = IIf(IsDBNull(r.Item("ban_id")) = True, 0, r.Item("ban_id"))
                    Call cmbBanco.Items.Add(sBanNr & " - " & sBanNm)
                    ' The item was just added at the end, so Count - 1 is its index and the bank
                    ' ID is paired with that text.
                    SetItemData(cmbBanco, cmbBanco.Items.Count - 1, sBanID)
                Next r
            Else
                cmbBanco.Items.Add("000 - indefinido")
                SetItemData(cmbBanco, cmbBanco.Items.Count - 1, 0)
            End If

            ' The bank ID, number and name are read by cmbBanco_SelectedIndexChanged, called here
            ' even when index 0 was already selected.
            cmbBanco.SelectedIndex = 0
            Call cmbBanco_SelectedIndexChanged(cmbBanco, New System.EventArgs())

            ' GetConfig is given "" as its last argument, so an unset key leaves the field empty.
            ' Both date pickers start at today.
            txtMesAno.Text = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            dtpArquivo.Value = Date.Now
            dtpPagto.Value = dtpArquivo.Value

            ' Layout 0 shows the received and reserve frames. Layout 1 shows the debited and
            ' not-debited frames instead.
            If strTipoServ = "Guiche" Then
                Call MontaGrade(0)
                fmeDebitado.Visible = False
                fmeNaoDebitado.Visible = False
                fmeRecebido.Visible = True
                fmeReserva.Visible = True
                Me.Text = "Recebimento Direto (Arrecadadores)"
            Else
                Call MontaGrade(1)
                fmeDebitado.Visible = True
                fmeNaoDebitado.Visible = True
                fmeRecebido.Visible = False
                fmeReserva.Visible = False
                ' Outside boleto mode the old-remittance checkbox is also unchecked, so it cannot
                ' stay ticked while hidden.
                If strTipoServ = "Boleto" Then
                    Me.Text = "Recebimento - Boleto"
                Else
                    Me.Text = "Recebimento de Débito em Conta"
                    chkRemessaAntiga.Visible = False
                    chkRemessaAntiga.Checked = False
                End If
            End If

            ' These fields are set here for use by other code in the class. Only istrTabNf is a
            ' fixed value; the other three come from settings.
            istrTabNf = "nf"
            istrMesIni = GetConfig("mes.inicio.fatwin", Nothing, Nothing, "")
            sDecursoPrazo = GetConfig("decurso.prazo", Nothing, Nothing, "")
            sDecursoPrazoDias = GetConfig("decurso.prazo.dias", Nothing, Nothing, "")

            chkAjustaDuplicidade.Visible = False

            Call zeraFrames()

            'CRIA TABELA NECESSÁRIA PARA O FUNCIONAMENTO DO SISTEMA (SE NÃO EXISTIR)
            sql = ""
            ' IF NOT EXISTS makes this safe to run on every load, but it never alters an existing
            ' table. Column changes made here only reach databases where the table does not exist
            ' yet. The header row is keyed by bank, file date and file sequence. It holds a count,
            ' amount and tariff for each category, plus three est_ counters.
            sql += "CREATE TABLE IF NOT EXISTS `bxarqbco_arr` ("
            sql += vbCrLf & "  `banid`      int(11) NOT NULL default '0', "
            sql += vbCrLf & "  `datarquivo` date default '0000-00-00', "
            sql += vbCrLf & "  `seqarquivo` int(11) NOT NULL default '0', "
            sql += vbCrLf & "  `arquivo`    varchar(255) default NULL, "
            sql += vbCrLf & "  `usuario_baixa`    varchar(100) default NULL, "
            sql += vbCrLf & "  `id_usuario_baixa` int(11) default NULL, "
            sql += vbCrLf & "  `data_hora_baixa`  datetime default NULL, "
            sql += vbCrLf & "  `pre_reg`   int(11) default '0', "
            sql += vbCrLf & "  `pre_vlr`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `pre_tax`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `rec_reg`   int(11) default '0', "
            sql += vbCrLf & "  `rec_vlr`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `rec_tax`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `res_reg`   int(11) default '0', "
            sql += vbCrLf & "  `res_vlr`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `res_tax`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `dub_reg`   int(11) default '0', "
            sql += vbCrLf & "  `dub_vlr`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `dub_tax`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `efe_reg`   int(11) default '0', "
            sql += vbCrLf & "  `efe_vlr`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `efe_tax`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `est_nec`   int(11) default '0', "
            sql += vbCrLf & "  `est_rec`   int(11) default '0', "
            sql += vbCrLf & "  `est_dev`   int(11) default '0', "
            sql += vbCrLf & " PRIMARY KEY  (`banid`, `datarquivo`, `seqarquivo`) "
            sql += vbCrLf & " ) ENGINE=InnoDB DEFAULT CHARSET=latin1 "

            objExecAtualizaBancoDados.QUERY_NAME = sql
            Call repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sql = ""
            ' The header table must be created first, because this table's foreign key references
            ' it. InnoDB is the engine that enforces that key. Each item is identified by its
            ' header key plus seqreg.
            sql += "CREATE TABLE IF NOT EXISTS `bxarqbco_arr_itens` ("
            sql += vbCrLf & "  `banid`      int(11) NOT NULL default '0', "
            sql += vbCrLf & "  `datarquivo` date default '0000-00-00', "
            sql += vbCrLf & "  `seqarquivo` int(11) NOT NULL default '0', "
            sql += vbCrLf & "  `seqreg`     int(11) NOT NULL default '0', "
            sql += vbCrLf & "  `zona`       char(3) default NULL, "
            sql += vbCrLf & "  `livro`      char(2) default NULL, "
            sql += vbCrLf & "  `conta`      char(6) default NULL, "
            sql += vbCrLf & "  `numnf`      double NOT NULL default '0', "
            sql += vbCrLf & "  `mesano`     varchar(7) NOT NULL default '', "
            sql += vbCrLf & "  `datapgto`   date default '0000-00-00', "
            sql += vbCrLf & "  `datacred`   date default '0000-00-00', "
            sql += vbCrLf & "  `datavcto`   date default '0000-00-00', "
            sql += vbCrLf & "  `recebido`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `tarifa`     decimal(14,2) default NULL, "
            sql += vbCrLf & "  `nrbco`      char(3) default NULL, "
            sql += vbCrLf & "  `nrag`       varchar(7) default NULL, "
            sql += vbCrLf & "  `formaarr`   varchar(255) default NULL, "
            sql += vbCrLf & "  `avisos`     varchar(255) default NULL, "
            sql += vbCrLf & "  `grupo`      char(1) default NULL, "
            ' This column is declared as double, while the money columns are decimal(14,2).
            sql += vbCrLf & "  `diferenca`  double NOT NULL default '0.00', "
            sql += vbCrLf & "  `unid_id`    int(11) NOT NULL default '0', "
            sql += vbCrLf & "  `cons_id`    int(11) NOT NULL default '0', "
            sql += vbCrLf & " PRIMARY KEY  (`banid`,`datarquivo`,`seqarquivo`,`seqreg`), "
            sql += vbCrLf & " KEY `keyzona` (`zona`), "
            sql += vbCrLf & " KEY `keylivro` (`livro`), "
            sql += vbCrLf & " KEY `keyconta` (`conta`), "
            sql += vbCrLf & " KEY `keygrupo` (`grupo`), "
            sql += vbCrLf & " KEY `keynumnf` (`numnf`), "
            sql += vbCrLf & " KEY `keymesano` (`mesano`), "
            sql += vbCrLf & " CONSTRAINT `fk_itens_bxarqbco_arr` FOREIGN KEY (`banid`,`datarquivo`,`seqarquivo`) REFERENCES `bxarqbco_arr` (`banid`,`datarquivo`,`seqarquivo`) "
            sql += vbCrLf & " ) ENGINE=InnoDB DEFAULT CHARSET=latin1 "

            objExecAtualizaBancoDados.QUERY_NAME = sql
            Call repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sql = ""
            ' The debit header has the same key and layout as bxarqbco_arr, but its categories are
            ' deb and ndb instead of rec and res.
            sql += "CREATE TABLE IF NOT EXISTS `bxarqbco_deb` ("
            sql += vbCrLf & "  `banid`      int(11) NOT NULL default '0', "
            sql += vbCrLf & "  `datarquivo` date default '0000-00-00', "
            sql += vbCrLf & "  `seqarquivo` int(11) NOT NULL default '0', "
            sql += vbCrLf & "  `arquivo`    varchar(255) default NULL, "
            sql += vbCrLf & "  `usuario_baixa`    varchar(100) default NULL, "
            sql += vbCrLf & "  `id_usuario_baixa` int(11) default NULL, "
            sql += vbCrLf & "  `data_hora_baixa`  datetime default NULL, "
            sql += vbCrLf & "  `pre_reg`   int(11) default '0', "
            sql += vbCrLf & "  `pre_vlr`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `pre_tax`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `deb_reg`   int(11) default '0', "
            sql += vbCrLf & "  `deb_vlr`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `deb_tax`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `ndb_reg`   int(11) default '0', "
            sql += vbCrLf & "  `ndb_vlr`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `ndb_tax`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `dub_reg`   int(11) default '0', "
            sql += vbCrLf & "  `dub_vlr`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `dub_tax`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `efe_reg`   int(11) default '0', "
            sql += vbCrLf & "  `efe_vlr`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `efe_tax`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `est_nec`   int(11) default '0', "
            sql += vbCrLf & "  `est_rec`   int(11) default '0', "
            sql += vbCrLf & "  `est_dev`   int(11) default '0', "
            sql += vbCrLf & " PRIMARY KEY  (`banid`, `datarquivo`, `seqarquivo`) "
            sql += vbCrLf & " ) ENGINE=InnoDB DEFAULT CHARSET=latin1 "

            objExecAtualizaBancoDados.QUERY_NAME = sql
            Call repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sql = ""
            ' Compared with bxarqbco_arr_itens, this table has one debit date instead of separate
            ' payment and credit dates, adds movimento, and allows a 10-character nrag instead of
            ' 7. It too must follow its header table because of the foreign key.
            sql += "CREATE TABLE IF NOT EXISTS `bxarqbco_deb_itens` ("
            sql += vbCrLf & "  `banid`      int(11) NOT NULL default '0', "
            sql += vbCrLf & "  `datarquivo` date default '0000-00-00', "
            sql += vbCrLf & "  `seqarquivo` int(11) NOT NULL default '0', "
            sql += vbCrLf & "  `seqreg`     int(11) NOT NULL default '0', "
            sql += vbCrLf & "  `zona`       char(3) default NULL, "
            sql += vbCrLf & "  `livro`      char(2) default NULL, "
            sql += vbCrLf & "  `conta`      char(6) default NULL, "
            sql += vbCrLf & "  `numnf`      double NOT NULL default '0', "
            sql += vbCrLf & "  `mesano`     varchar(7) NOT NULL default '', "
            sql += vbCrLf & "  `datadbto`   date default '0000-00-00', "
            sql += vbCrLf & "  `datavcto`   date default '0000-00-00', "
            sql += vbCrLf & "  `debitado`   decimal(14,2) default NULL, "
            sql += vbCrLf & "  `tarifa`     decimal(14,2) default NULL, "
            sql += vbCrLf & "  `nrbco`      char(3) default NULL, "
            sql += vbCrLf & "  `nrag`       varchar(10) default NULL, "
            sql += vbCrLf & "  `formadeb`   varchar(255) default NULL, "
            sql += vbCrLf & "  `movimento`  varchar(255) default NULL, "
            sql += vbCrLf & "  `avisos`     varchar(255) default NULL, "
            sql += vbCrLf & "  `grupo`      char(1) default NULL, "
            sql += vbCrLf & "  `diferenca`  double NOT NULL default '0.00', "
            sql += vbCrLf & "  `unid_id`    int(11) NOT NULL default '0', "
            sql += vbCrLf & "  `cons_id`    int(11) NOT NULL default '0', "
            sql += vbCrLf & " PRIMARY KEY  (`banid`,`datarquivo`,`seqarquivo`,`seqreg`), "
            sql += vbCrLf & " KEY `keyzona` (`zona`), "
            sql += vbCrLf & " KEY `keylivro` (`livro`), "
            sql += vbCrLf & " KEY `keyconta` (`conta`), "
            sql += vbCrLf & " KEY `keygrupo` (`grupo`), "
            sql += vbCrLf & " KEY `keynumnf` (`numnf`), "
            sql += vbCrLf & " KEY `keymesano` (`mesano`), "
            sql += vbCrLf & " CONSTRAINT `fk_itens_bxarqbco_deb` FOREIGN KEY (`banid`,`datarquivo`,`seqarquivo`) REFERENCES `bxarqbco_deb` (`banid`,`datarquivo`,`seqarquivo`) "
            sql += vbCrLf & " ) ENGINE=InnoDB DEFAULT CHARSET=latin1 "

            objExecAtualizaBancoDados.QUERY_NAME = sql
            Call repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            ' This runs only after the four tables above are created without error.
            Call sCriaTabelasAuxiliares()

            ' The sequence is read last, so any earlier failure leaves txtseq unset.
            txtseq.Text = fRetornaSequencia()

        Catch excpt As Exception
            ' Any exception skips every remaining step. For example, if one table cannot be
            ' created, the later tables, the auxiliary tables and the sequence are all left
            ' undone, yet the form still opens.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRecArq_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the grid and builds the header row: 0 selects the over-the-counter column set and any
    ''' other value selects the debit set. The two sets share columns 0, 1 and 10 to 15 but differ
    ''' in between. In layout 0 the amounts sit in columns 5 and 6; in layout 1 they sit in columns
    ''' 4 and 5. Code that fills the grid must use the indexes of the active layout.
    ''' </summary>
    Private Sub MontaGrade(ByVal aintTipo As Short)

        Try

            With mfgDados
                .Clear()
                ' Setting Rows to 1 after Clear leaves only the header row, so rows from an
                ' earlier layout cannot remain.
                .Rows = 1

                If aintTipo = 0 Then

                    ' MSFlexGrid alignment codes: 1 is left-center, 4 is center-center and 7 is
                    ' right-center. The amount columns are right-aligned. Columns 11 to 15 are not
                    ' given an alignment, so they keep the grid's default.
                    .set_ColAlignment(0, 4)
                    .set_ColAlignment(1, 1)
                    .set_ColAlignment(2, 4)
                    .set_ColAlignment(3, 4)
                    .set_ColAlignment(4, 4)
                    .set_ColAlignment(5, 7)
                    .set_ColAlignment(6, 7)
                    .set_ColAlignment(7, 4)
                    .set_ColAlignment(8, 4)
                    .set_ColAlignment(9, 1)
                    .set_ColAlignment(10, 1)

                    ' Widths are in twips. A width of 0 hides a column but keeps its cell text,
                    ' which is how Grupo, Sequência, ConsId and UnidId stay in the grid without
                    ' being shown.
                    .set_ColWidth(0, 4000)
                    .set_ColWidth(1, 1800)
                    .set_ColWidth(2, 1200)
                    .set_ColWidth(3, 1200)
                    .set_ColWidth(4, 1200)
                    .set_ColWidth(5, 1200)
                    .set_ColWidth(6, 1200)
                    .set_ColWidth(7, 730)
                    .set_ColWidth(8, 850)
                    ' The payment-method column gets the widest width here. Layout 1 splits that
                    ' space into two 5000-twip columns, for the result and the movement.
                    .set_ColWidth(9, 8520)
                    .set_ColWidth(10, 3200)
                    .set_ColWidth(11, 0)
                    .set_ColWidth(12, 1000)
                    .set_ColWidth(13, 0)
                    .set_ColWidth(14, 0)
                    .set_ColWidth(15, 0)

                    .set_TextMatrix(0, 0, "Zona Livro Conta")
                    .set_TextMatrix(0, 1, "Fatura - Mês/Ano")
                    .set_TextMatrix(0, 2, "Pagamento")
                    .set_TextMatrix(0, 3, "Crédito")
                    .set_TextMatrix(0, 4, "Vencimento")
                    .set_TextMatrix(0, 5, "Recebido")
                    .set_TextMatrix(0, 6, "Tarifa")
                    .set_TextMatrix(0, 7, "Banco")
                    .set_TextMatrix(0, 8, "Agência")
                    .set_TextMatrix(0, 9, "Forma de arrecadação/Forma Pagto")
                    .set_TextMatrix(0, 10, "Avisos")
                    .set_TextMatrix(0, 11, "Grupo")
                    .set_TextMatrix(0, 12, "Diferença")
                    .set_TextMatrix(0, 13, "Sequência")
                    .set_TextMatrix(0, 14, "ConsId")
                    .set_TextMatrix(0, 15, "UnidId")

                Else

                    ' In this layout Pagamento and Crédito become one debit/payment date column,
                    ' so the amounts shift left by one, to columns 4 and 5.
                    .set_ColAlignment(0, 4)
                    .set_ColAlignment(1, 1)
                    .set_ColAlignment(2, 4)
                    .set_ColAlignment(3, 4)
                    .set_ColAlignment(4, 7)
                    .set_ColAlignment(5, 7)
                    .set_ColAlignment(6, 4)
                    .set_ColAlignment(7, 4)
                    .set_ColAlignment(8, 1)
                    .set_ColAlignment(9, 1)
                    .set_ColAlignment(10, 1)

                    .set_ColWidth(0, 4000)
                    .set_ColWidth(1, 1800)
                    .set_ColWidth(2, 1200)
                    .set_ColWidth(3, 1200)
                    .set_ColWidth(4, 1200)
                    .set_ColWidth(5, 1200)
                    .set_ColWidth(6, 730)
                    .set_ColWidth(7, 850)
                    .set_ColWidth(8, 5000)
                    .set_ColWidth(9, 5000)
                    .set_ColWidth(10, 3200)
                    .set_ColWidth(11, 0)
                    .set_ColWidth(12, 1000)
                    .set_ColWidth(13, 0)
                    .set_ColWidth(14, 0)
                    .set_ColWidth(15, 0)

                    .set_TextMatrix(0, 0, "Zona Livro Conta")
                    .set_TextMatrix(0, 1, "Fatura - Mês/Ano")
                    .set_TextMatrix(0, 2, "Débito / Pagto.")
                    .set_TextMatrix(0, 3, "Vencimento")
                    .set_TextMatrix(0, 4, "Debitado")
                    .set_TextMatrix(0, 5, "Tarifa")
                    .set_TextMatrix(0, 6, "Banco")
                    .set_TextMatrix(0, 7, "Agência")
                    .set_TextMatrix(0, 8, "Resultado da arrecadação")
                    .set_TextMatrix(0, 9, "Movimento")
                    .set_TextMatrix(0, 10, "Avisos")
                    .set_TextMatrix(0, 11, "Grupo")
                    .set_TextMatrix(0, 12, "Diferença")
                    .set_TextMatrix(0, 13, "Sequência")
                    .set_TextMatrix(0, 14, "ConsId")
                    .set_TextMatrix(0, 15, "UnidId")

                End If

            End With

        Catch excpt As Exception
            ' On failure the grid may be left only partly set up, because the error message is the
            ' only handling.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
