' Lists returned invoices from the devolucao table, joined to nf by invoice number and month/year,
' in a flex grid where the return date, state and print flag can be edited in place, and then
' either saves those edits or prints one of two Crystal reports. Opening the form lays out the
' grid and drops and recreates two auxiliary report tables. cmdGeraLista fills the grid, the grid
' click and txtEntrada handlers overlay and commit cell edits, and cmdExec writes the grid back
' with UPDATE statements. Each print button empties its auxiliary table, stages rows from the grid
' enriched from nf, uc_faturamento or consum, and calls lPrint, which reads the table back into an
' in-memory DataTable with the company logo and opens the viewer. After listing, the grid is the
' only input to every action, and the form-level result tables, logo bytes and company fields are
' shared across handlers, with the company header filled only on the receipt path.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmDevolucao

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Report name set by the print buttons just before calling lPrint, which chooses its branch by
    ''' comparing against this text.
    ''' </summary>
    Private sNomeRelatorio As String
    ''' <summary>
    ''' Company header values read from the Empresa row in cmdImp and passed as report parameters
    ''' only in lPrint's receipt branch; the listing path never sets them.
    ''' </summary>
    Private sNomeEmpresa As String
    Private sEnderecoEmpresa As String
    Private sCepEmpresa As String
    Private sCidadeEmpresa As String
    Private sUFempresa As String
    Private sBairroEmpresa As String
    Private sFoneEmpresa As String
    Private sWebEmpresa As String
    ''' <summary>
    ''' Company logo bytes, or Nothing when the column is null; both print buttons load it, and
    ''' lPrint copies the same array into the IMAGEM column of every report row.
    ''' </summary>
    Dim LImagem() As Byte

    ''' <summary>
    ''' Shared result table reused by the list query, the company and nf lookups and BuscaNMBanco,
    ''' so each call overwrites the previous contents; a loop over dt must finish before anything
    ''' else that queries is called.
    ''' </summary>
    Dim dt As DataTable

    ''' <summary>
    ''' Hold the uc_faturamento and consum lookups so they do not replace the nf rows already loaded
    ''' into dt.
    ''' </summary>
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dt4 As DataTable

    ''' <summary>
    ''' Pair used for reads: QUERY_NAME is set to the SQL text and Consultar returns a DataTable.
    ''' The pair below carries DELETE, INSERT, UPDATE and DDL through Execute, although cmdListagem
    ''' sends its INSERT through this read pair's Execute.
    ''' </summary>
    Private objAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

    ''' <summary>
    ''' Separate entity for statements, so setting its query text leaves the text held by the read
    ''' entity unchanged.
    ''' </summary>
    Private objExecAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados


    ''' <summary>
    ''' Hides the overlay editor before the grid can be clicked, sets the header row and then
    ''' recreates the auxiliary tables, so every time the form opens the report tables start empty
    ''' with the schema defined in scriaTabelaAuxiliar.
    ''' </summary>
    Private Sub frmDevolucao_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            txtEntrada.Visible = False
            Call MontaGrid()
            Call scriaTabelaAuxiliar()

        Catch ex As Exception
            ' Every handler reports a failure the same way, with Err.Description and a routine
            ' name in a message box, and then carries on; nothing is rethrown.
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmDevolucao_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the grid down to its header row and sets fifteen column captions and widths. The
    ''' column indexes set here are the ones every other handler reads by number, so moving a column
    ''' means changing all of them. Width 0 hides Banco, Vecto, Pagto and grupo while keeping their
    ''' text available to cmdImp.
    ''' </summary>
    Private Sub MontaGrid()
        Try
            With mfgDevolucao
                .Clear()
                .Rows = 1
                .set_ColWidth(0, 800)
                .set_TextMatrix(0, 0, "Registro")

                .set_ColWidth(1, 1000)
                .set_TextMatrix(0, 1, "Fatura")

                .set_ColWidth(2, 800)
                .set_TextMatrix(0, 2, "Mês/Ano")

                .set_ColWidth(3, 1000)
                .set_TextMatrix(0, 3, "Emissão")

                .set_ColWidth(4, 1000)
                .set_TextMatrix(0, 4, "Devolução")


                .set_ColWidth(5, 1740)
                .set_TextMatrix(0, 5, "Valor")

                .set_ColWidth(6, 640)
                .set_TextMatrix(0, 6, "Estado")

                .set_ColWidth(7, 640)
                .set_TextMatrix(0, 7, "Imprimir")

                .set_ColWidth(8, 0)
                .set_TextMatrix(0, 8, "Banco")

                .set_ColWidth(9, 500)
                .set_TextMatrix(0, 9, "Zona")

                .set_ColWidth(10, 500)
                .set_TextMatrix(0, 10, "Livro")

                .set_ColWidth(11, 800)
                .set_TextMatrix(0, 11, "Conta")

                .set_ColWidth(12, 0)
                .set_TextMatrix(0, 12, "Vecto")

                .set_ColWidth(13, 0)
                .set_TextMatrix(0, 13, "Pagto")

                .set_ColWidth(14, 0)
                .set_TextMatrix(0, 14, "grupo")

            End With
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub


    ''' <summary>
    ''' Rebuilds the grid from scratch on every click, so edits not yet saved with cmdExec are
    ''' discarded.
    ''' </summary>
    Private Sub cmdGeraLista_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGeraLista.Click
        Try
            Dim mstrsql As String
            txtEntrada.Visible = False
            MontaGrid()
            mstrsql = ""
            mstrsql = mstrsql & "SELECT "
            mstrsql = mstrsql & "       `devolucao`.`regnum`, "
            mstrsql = mstrsql & "       `devolucao`.`nf`, "
            mstrsql = mstrsql & "       `devolucao`.`mesano`, "
            mstrsql = mstrsql & "       `devolucao`.`dataemis`, "
            mstrsql = mstrsql & "       `devolucao`.`datadevol`, "
            mstrsql = mstrsql & "       `devolucao`.`valor`, "
            mstrsql = mstrsql & "       `devolucao`.`estado`, "
            mstrsql = mstrsql & "       `devolucao`.`impressao`, "
            mstrsql = mstrsql & "       `devolucao`.`banarrec`, "
            mstrsql = mstrsql & "       `devolucao`.`zona`, "
            mstrsql = mstrsql & "       `devolucao`.`livro`, "
            mstrsql = mstrsql & "       `devolucao`.`conta`, "
            mstrsql = mstrsql & "       `devolucao`.`vecto`, "
            mstrsql = mstrsql & "       `devolucao`.`pagto`, "
            mstrsql = mstrsql & "       `devolucao`.`ta` `de_ta`, "
            mstrsql = mstrsql & "       `nf`.`datavenc`, "
            mstrsql = mstrsql & "       `nf`.`ta` `nf_ta`, "
            mstrsql = mstrsql & "       `nf`.`mesano`, "
            mstrsql = mstrsql & "       `nf`.`numnf` "
            ' Implicit join: a devolucao row appears only when an nf row has the same number and
            ' month/year, and it appears once per matching nf row.
            mstrsql = mstrsql & "  FROM `devolucao`, `nf` "
            mstrsql = mstrsql & " WHERE `devolucao`.`nf` = `nf`.`numnf` "
            mstrsql = mstrsql & "   AND `devolucao`.`mesano` = `nf`.`mesano` "

            ' With OptDevolvidos checked only state D is listed; with OptDevolver checked every
            ' other state, a null state included; with neither checked no state filter is added.
            If (OptDevolvidos.Checked = True) Then
                mstrsql = mstrsql & " AND `devolucao`.`estado` = ""D"" "
            ElseIf (OptDevolver.Checked = True) Then
                mstrsql = mstrsql & " AND (`devolucao`.`estado` <> 'D' OR `devolucao`.`estado` IS NULL) "
            End If

            ' Rows are grouped by state, then those with impressao S come ahead of N because of
            ' the descending order, and within each group the highest register numbers come first.
            mstrsql = mstrsql & " ORDER BY `estado` ASC, `impressao` DESC, `regnum` DESC"
            objAtualizaBancoDados.QUERY_NAME = mstrsql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            With mfgDevolucao
                If (dt.Rows.Count > 0) Then
                    Dim dr As DataRow
                    ' Each result row becomes one grid row appended below the header. Nulls are
                    ' replaced by placeholders so no cell ever receives DBNull; for example a null
                    ' value becomes 0 in the standard number format.
                    For Each dr In dt.Rows
                        .Rows = .Rows + 1
                        .set_TextMatrix(.Rows - 1, 0, IIf(IsDBNull(dr("regnum")) = True, 0, dr("regnum")))
                        ' The invoice number is left-padded to nine digits, e.g. 1234 becomes
                        ' 000001234; cmdImp and cmdListagem turn it back into a number with CDbl.
                        .set_TextMatrix(.Rows - 1, 1, VB6.Format(IIf(IsDBNull(dr("nf")) = True, 0, dr("nf")), "000000000"))
                        .set_TextMatrix(.Rows - 1, 2, IIf(IsDBNull(dr("mesano")) = True, "00/0000", dr("mesano")))
                        ' Dates are shown as dd/mm/yyyy. A null date gets the placeholder
                        ' 00/00/0000, which IsDate rejects in cmdImp, so there it is replaced by
                        ' 01/01/1900.
                        .set_TextMatrix(.Rows - 1, 3, VB6.Format(IIf(IsDBNull(dr("dataemis")) = True, "00/00/0000", dr("dataemis")), "dd/mm/yyyy"))
                        .set_TextMatrix(.Rows - 1, 4, VB6.Format(IIf(IsDBNull(dr("datadevol")) = True, "00/00/0000", dr("datadevol")), "dd/mm/yyyy"))
                        .set_TextMatrix(.Rows - 1, 5, VB6.Format(IIf(IsDBNull(dr("valor")) = True, 0, dr("valor")), "standard"))
                        .set_TextMatrix(.Rows - 1, 6, IIf(IsDBNull(dr("estado")) = True, "", dr("estado")))
                        .set_TextMatrix(.Rows - 1, 7, IIf(IsDBNull(dr("impressao")) = True, "", dr("impressao")))
                        .set_TextMatrix(.Rows - 1, 8, IIf(IsDBNull(dr("banarrec")) = True, "", dr("banarrec")))
                        .set_TextMatrix(.Rows - 1, 9, IIf(IsDBNull(dr("zona")) = True, "", dr("zona")))
                        .set_TextMatrix(.Rows - 1, 10, IIf(IsDBNull(dr("livro")) = True, "", dr("livro")))
                        .set_TextMatrix(.Rows - 1, 11, IIf(IsDBNull(dr("conta")) = True, "", dr("conta")))
                        ' The hidden due-date column prefers devolucao.vecto and falls back to
                        ' nf.datavenc, and the hidden grupo column prefers devolucao.ta over
                        ' nf.ta; each is empty only when both sources are null.
                        .set_TextMatrix(.Rows - 1, 12, IIf(IsDBNull(dr("vecto")) = True, IIf(IsDBNull(dr("datavenc")) = True, "", dr("datavenc")), dr("vecto")))
                        .set_TextMatrix(.Rows - 1, 13, IIf(IsDBNull(dr("pagto")) = True, "", dr("pagto")))
                        .set_TextMatrix(.Rows - 1, 14, IIf(IsDBNull(dr("de_ta")) = True, IIf(IsDBNull(dr("nf_ta")) = True, "", dr("nf_ta")), dr("de_ta")))

                    Next


                End If
                ' Count of data rows, excluding the header; it is zero when the query returns
                ' nothing, because MontaGrid left only the header row.
                txtValTot.Text = CStr(.Rows - 1)
            End With

            ' DoEvents lets the grid repaint before the handler returns.
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGeraLista_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Only columns 4, 6 and 7 (Devolução, Estado, Imprimir) open the editor; clicking any other
    ''' column hides it, and clicking an editable column on a grid holding only the header does
    ''' nothing.
    ''' </summary>
    Private Sub mfgDevolucao_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgDevolucao.ClickEvent
        Try

            With mfgDevolucao
                If (.Col = 4 Or .Col = 6 Or .Col = 7) Then
                    If (Not .Rows < 2) Then
                        txtEntrada.Text = .get_TextMatrix(.Row, .Col)
                        ' The grid gives the cell position in twips relative to itself, while the
                        ' text box is placed in pixels relative to its container. The grid's own
                        ' Left and Top are therefore converted to twips, added to the cell offset,
                        ' and the sum converted back to pixels; width and height are converted the
                        ' same way so the box covers the cell.
                        txtEntrada.SetBounds(CInt(VB6.TwipsToPixelsX(.CellLeft + VB6.PixelsToTwipsX(mfgDevolucao.Left))), CInt(VB6.TwipsToPixelsY(.CellTop + VB6.PixelsToTwipsY(mfgDevolucao.Top))), CInt(VB6.TwipsToPixelsX(.CellWidth)), CInt(VB6.TwipsToPixelsY(.CellHeight)))
                        txtEntrada.Visible = True
                        ' Focus triggers txtEntrada_Enter, which selects the whole current value.
                        txtEntrada.Focus()
                    End If
                Else
                    txtEntrada.Visible = False
                End If

            End With
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: mfgDevolucao_ClickEvent", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Selecting all text makes the first keystroke replace the cell value instead of appending to
    ''' it.
    ''' </summary>
    Private Sub txtEntrada_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEntrada.Enter
        Try

            With txtEntrada
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtEntrada_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Pressing Enter commits through the same routine that runs on losing focus, and the key
    ''' itself is passed on unchanged. The key code is written back to KeyChar, and a code of zero
    ''' is marked handled so that character is dropped.
    ''' </summary>
    Private Sub txtEntrada_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtEntrada.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            If KeyAscii = 13 Then
                Call txtEntrada_Leave(txtEntrada, New System.EventArgs())
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtEntrada_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Commits the overlay text into the grid cell at the current Row and Col. Uppercasing comes
    ''' first so that d and s are accepted as D and S. Estado accepts only D or N and Imprimir only
    ''' S or N; anything else, empty included, becomes N. Enter calls this directly and losing focus
    ''' calls it too, so it has to cope with text it has already normalized.
    ''' </summary>
    Private Sub txtEntrada_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEntrada.Leave
        Try
            Dim oText = (txtEntrada)
            With oText
                .Text = UCase(.Text)
                .Visible = False
                If (mfgDevolucao.Col = 4) Then
                    ' The return-date text is passed through moduleGlobal.FormataData, and its
                    ' result replaces the text before it is copied to the grid.
                    .Text = moduleGlobal.FormataData(txtEntrada, 2)
                ElseIf (mfgDevolucao.Col = 6) Then
                    If (.Text <> "D" And .Text <> "N") Then
                        .Text = "N"
                    End If
                ElseIf (mfgDevolucao.Col = 7) Then
                    If (.Text <> "S" And .Text <> "N") Then
                        .Text = "N"
                    End If
                End If

            End With
            With mfgDevolucao
                ' Only the three editable columns are ever written, whatever column is current
                ' when this runs.
                If (.Col = 4 Or .Col = 6 Or .Col = 7) Then
                    .set_TextMatrix(.Row, .Col, txtEntrada.Text)
                End If
            End With

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtEntrada_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected row from the grid only; the devolucao table is not touched, so the row
    ''' simply drops out of what cmdExec saves and what the print buttons stage. RowSel 0 is the
    ''' header and is never removed. With a single data row, the row count is set back to 1 instead
    ''' of calling RemoveItem, leaving only the header.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDel.Click
        Try
            With mfgDevolucao
                If .RowSel > 0 Then
                    If .Rows > 2 Then
                        .RemoveItem((.RowSel))
                    Else
                        .Rows = 1
                    End If
                End If
                txtValTot.Text = CStr(.Rows - 1)
            End With

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdDel_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the duplicate-payment receipt: the auxiliary table is emptied, company header data is
    ''' loaded, and each grid row whose Imprimir cell is S gets one staged row, after which lPrint
    ''' renders whatever the table holds.
    ''' </summary>
    Private Sub cmdImp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImp.Click
        Try

            Dim mstrSql As String
            Dim intLinha As Integer
            Dim strNumNF As Double
            Dim strMesAno As String
            Dim dtmDataPag As Date
            Dim dtaDtDuplic As Date
            Dim dblValor As Double
            Dim strPagto As String
            Dim strBanco As String
            Dim strZona As String
            Dim strLivro As String
            Dim strConta As String
            Dim dtmVecto As Date
            Dim dtmDtPagto As Date
            Dim strTA As String
            Dim lngConsId As Integer
            Dim lngUnidId As Integer
            Dim strRota As String
            Dim strNome As String
            Dim strAgencia As String
            Dim strCC As String
            Dim strRua As String
            Dim strComplemento As String
            Dim strCEP As String
            Dim strBairro As String
            Dim strCidade As String
            Dim strUF As String
            Dim strCGC As String
            Dim strRG As String
            Dim strInsc As String

            mstrSql = "DELETE FROM `AUX_REL_RECIBO_PAGTO_DUPLICIDADE` "
            objExecAtualizaBancoDados.QUERY_NAME = mstrSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            ' gintEmpresa_Codigo selects the company. If several rows match, the last one read
            ' wins; if none does, the header fields keep whatever values they already had.
            mstrSql = "Select * from Empresa where codigo = " & gintEmpresa_Codigo
            objAtualizaBancoDados.QUERY_NAME = mstrSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If (dt.Rows.Count > 0) Then
                Dim dr As DataRow
                For Each dr In dt.Rows
                    LImagem = IIf(IsDBNull(dr("logotipo")) = True, Nothing, dr("logotipo"))
                    sNomeEmpresa = IIf(IsDBNull(dr("nome")) = True, "", dr("nome"))
                    sEnderecoEmpresa = IIf(IsDBNull(dr("endereco")) = True, "", dr("endereco"))
                    sCepEmpresa = IIf(IsDBNull(dr("cep")) = True, "", dr("cep"))
                    sCidadeEmpresa = IIf(IsDBNull(dr("municipio")) = True, "", dr("municipio"))
                    sUFempresa = IIf(IsDBNull(dr("uf")) = True, "", dr("uf"))
                    sBairroEmpresa = IIf(IsDBNull(dr("bairro")) = True, "", dr("bairro"))
                    sFoneEmpresa = IIf(IsDBNull(dr("fone")) = True, "", dr("fone"))
                    sWebEmpresa = IIf(IsDBNull(dr("website")) = True, "", dr("website"))
                Next

            End If
            ' Grid cells are read by the fixed column indexes laid out in MontaGrid.
            For intLinha = 1 To mfgDevolucao.Rows - 1
                With mfgDevolucao
                    ' CDbl undoes the nine-digit padding, e.g. 000001234 becomes 1234, which is
                    ' then placed unquoted into the nf query.
                    strNumNF = CDbl(.get_TextMatrix(intLinha, 1))
                    strMesAno = .get_TextMatrix(intLinha, 2)
                    ' An unparseable date cell (empty or the 00/00/0000 placeholder) becomes 1
                    ' January 1900 through implicit string-to-Date conversion, so the receipt
                    ' carries that date.
                    dtaDtDuplic = IIf(IsDate(.get_TextMatrix(intLinha, 3)) = True, .get_TextMatrix(intLinha, 3), "01/01/1900")
                    dblValor = CDbl(.get_TextMatrix(intLinha, 5))
                    strPagto = .get_TextMatrix(intLinha, 7)
                    strBanco = .get_TextMatrix(intLinha, 8)
                    strZona = .get_TextMatrix(intLinha, 9)
                    strLivro = .get_TextMatrix(intLinha, 10)
                    strConta = .get_TextMatrix(intLinha, 11)
                    dtmVecto = IIf(IsDate(.get_TextMatrix(intLinha, 12)) = True, .get_TextMatrix(intLinha, 12), "01/01/1900")
                    dtmDtPagto = IIf(IsDate(.get_TextMatrix(intLinha, 13)) = True, .get_TextMatrix(intLinha, 13), "01/01/1900")
                    strTA = .get_TextMatrix(intLinha, 14)
                End With
                ' Only rows flagged S are printed. txtEntrada_Leave normalizes edited cells to S
                ' or N, while unedited cells show the stored impressao value unchanged.
                If strPagto = "S" Then
                    mstrSql = "SELECT f.zona, f.livro, f.conta, f.rota, f.datavenc, f.datapag, f.ta, f.cons_id, f.unid_id " &
                      "  FROM nf f" &
                      " WHERE f.numnf = " & strNumNF &
                      "   AND f.mesano = """ & fTextoSql(strMesAno) & """ "
                    ' The zone, book and account filter is added only when at least one of the
                    ' three grid values is non-empty; otherwise the invoice number and month/year
                    ' alone select the nf rows.
                    If Len(strZona & strLivro & strConta) > 0 Then
                        mstrSql = mstrSql &
                            " AND f.zona = '" & fTextoSql(strZona) & "'" &
                            "    AND f.livro = '" & fTextoSql(strLivro) & "'" &
                            "    AND f.conta = '" & fTextoSql(strConta) & "' "
                    End If
                    objAtualizaBancoDados.QUERY_NAME = mstrSql
                    dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                    If (dt.Rows.Count > 0) Then
                        Dim dr As DataRow
                        For Each dr In dt.Rows
                            ' Values from nf replace the grid's and are zero-padded, e.g. zona 7
                            ' becomes 007, livro 3 becomes 03 and conta 45 becomes 000045; null
                            ' columns become all zeros. When several nf rows match, the last one
                            ' wins. Null dates fall back to gDtBcoDados.
                            strZona = VB6.Format(IIf(IsDBNull(dr("zona")) = True, "0", dr("zona")), "000")
                            strLivro = VB6.Format(IIf(IsDBNull(dr("livro")) = True, "0", dr("livro")), "00")
                            strConta = VB6.Format(IIf(IsDBNull(dr("conta")) = True, "0", dr("conta")), "000000")
                            strRota = VB6.Format(IIf(IsDBNull(dr("rota")) = True, "0", dr("rota")), "00000000")
                            dtmVecto = IIf(IsDBNull(dr("datavenc")) = True, gDtBcoDados, dr("datavenc"))
                            dtmDtPagto = IIf(IsDBNull(dr("datapag")) = True, gDtBcoDados, dr("datapag"))
                            strTA = IIf(IsDBNull(dr("ta")) = True, "", dr("ta"))
                            lngConsId = (IIf(IsDBNull(dr("cons_id")) = True, 0, dr("cons_id")))
                            lngUnidId = (IIf(IsDBNull(dr("unid_id")) = True, 0, dr("unid_id")))

                        Next
                    Else
                        ' With no nf match, the route and both ids are cleared, but zone, book and
                        ' account keep the unpadded grid values and the dates keep what was
                        ' derived from the grid.
                        strRota = ""
                        lngConsId = 0
                        lngUnidId = 0
                    End If
                    ' Customer name, address and documents come from uc_faturamento matched on
                    ' zone, book and account as quoted strings, which are the padded values
                    ' whenever nf matched.
                    mstrSql = "SELECT u.agenc, "
                    mstrSql = mstrSql & "u.cc, "
                    mstrSql = mstrSql & "u.nome, "
                    mstrSql = mstrSql & "u.end, "
                    mstrSql = mstrSql & "u.complement, "
                    mstrSql = mstrSql & "u.cep, "
                    mstrSql = mstrSql & "u.bairro,        u.cidade, "
                    mstrSql = mstrSql & "u.uf, "
                    mstrSql = mstrSql & "u.cpf_cnpj, "
                    mstrSql = mstrSql & "u.rg, "
                    mstrSql = mstrSql & "u.insc, "
                    mstrSql = mstrSql & "u.rota, "
                    mstrSql = mstrSql & "u.ta, "
                    mstrSql = mstrSql & "u.cons_id, "
                    mstrSql = mstrSql & "u.id "
                    mstrSql = mstrSql & "FROM uc_faturamento u " &
                                " Where u.zona = '" & fTextoSql(strZona) & "'" &
                                "    AND u.livro = '" & fTextoSql(strLivro) & "'" &
                                "    AND u.conta = '" & fTextoSql(strConta) & "' "
                    objAtualizaBancoDados.QUERY_NAME = mstrSql
                    dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                    ' When several rows share the key, the last row's data is kept.
                    If (dt2.Rows.Count > 0) Then
                        Dim dr As DataRow
                        For Each dr In dt2.Rows
                            strAgencia = IIf(IsDBNull(dr("agenc")) = True, "", dr("agenc"))
                            strCC = IIf(IsDBNull(dr("cc")) = True, "", dr("cc"))
                            strNome = IIf(IsDBNull(dr("nome")) = True, "", dr("nome"))
                            strRua = IIf(IsDBNull(dr("end")) = True, "", dr("end"))
                            strComplemento = IIf(IsDBNull(dr("complement")) = True, "", dr("complement"))
                            strCEP = IIf(IsDBNull(dr("cep")) = True, "", dr("cep"))
                            strBairro = IIf(IsDBNull(dr("bairro")) = True, "", dr("bairro"))
                            strCidade = IIf(IsDBNull(dr("cidade")) = True, "", dr("cidade"))
                            strUF = IIf(IsDBNull(dr("uf")) = True, "", dr("uf"))
                            strCGC = IIf(IsDBNull(dr("cpf_cnpj")) = True, "", dr("cpf_cnpj"))
                            strRG = IIf(IsDBNull(dr("rg")) = True, "", dr("rg"))
                            strInsc = IIf(IsDBNull(dr("insc")) = True, "", dr("insc"))
                            ' Route and ids from uc_faturamento are taken only when nf supplied
                            ' neither id.
                            If lngConsId = 0 And lngUnidId = 0 Then
                                strRota = VB6.Format(IIf(IsDBNull(dr("rota")) = True, "0", dr("rota")), "00000000")
                                lngConsId = (IIf(IsDBNull(dr("cons_id")) = True, 0, dr("cons_id")))
                                lngUnidId = (IIf(IsDBNull(dr("id")) = True, 0, dr("id")))
                            End If

                        Next

                    End If
                    ' One staged row per printed grid row; every text value passes through
                    ' fTextoSql before being placed in double quotes.
                    mstrSql = "INSERT INTO AUX_REL_RECIBO_PAGTO_DUPLICIDADE SET numnf       = " & CStr(strNumNF) & ", "
                    mstrSql = mstrSql & "MESANO      = """ & fTextoSql(strMesAno) & """, "
                    mstrSql = mstrSql & "ZONA        = """ & fTextoSql(strZona) & """, "
                    mstrSql = mstrSql & "LIVRO       = """ & fTextoSql(strLivro) & """, "
                    mstrSql = mstrSql & "CONTA       = """ & fTextoSql(strConta) & """, "
                    ' The value is written as a bare number, so a comma decimal separator from the
                    ' current culture is swapped for a dot, e.g. 1234,5 becomes 1234.5.
                    mstrSql = mstrSql & "VALORTOT    = " & Replace(CStr(dblValor), ",", ".") & ", "
                    ' Dates are stored as dd/MM/yyyy text because these auxiliary columns are
                    ' varchar.
                    mstrSql = mstrSql & "DATAPAG     = """ & VB6.Format(dtmDtPagto, "dd/MM/yyyy") & """, "
                    mstrSql = mstrSql & "DATADUPLIC  = """ & VB6.Format(dtaDtDuplic, "dd/MM/yyyy") & """, "
                    ' BANCOFA gets the bank name looked up from the hidden Banco column, and
                    ' VALOREXTENSO gets NumeroToExtenso of the value as a Decimal.
                    mstrSql = mstrSql & "BANCOFA    = """ & fTextoSql(BuscaNMBanco(strBanco)) & """, "
                    mstrSql = mstrSql & "NOME        = """ & fTextoSql(strNome) & """, "
                    mstrSql = mstrSql & "RUA         = """ & fTextoSql(strRua) & """, "
                    mstrSql = mstrSql & "COMPLEMENTO      = """ & fTextoSql(strComplemento) & """, "
                    mstrSql = mstrSql & "VALOREXTENSO= """ & fTextoSql(NumeroToExtenso(CDec(dblValor))) & """ "
                    objExecAtualizaBancoDados.QUERY_NAME = mstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                End If
            Next intLinha

            ' lPrint reads the auxiliary table back; if no grid row was flagged S, it shows the
            ' no-records message instead of the viewer.
            sNomeRelatorio = "rptReciboPagtoDuplicidade"
            Call Me.lPrint(sNomeRelatorio)

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImp_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub


    ''' <summary>
    ''' Writes every grid row back to devolucao, keyed by the register number in column 0, then
    ''' clears the grid so the user must list again. Rows removed with cmdDel are skipped simply
    ''' because they are no longer in the grid.
    ''' </summary>
    Private Sub cmdExec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExec.Click
        Try

            Dim intLinha As Integer
            With mfgDevolucao
                Dim statement As String
                For intLinha = 1 To .Rows - 1
                    ' The return-date cell is reformatted to yyyy-MM-dd text before quoting.
                    ' Estado is stored as N only when the cell is exactly N; anything else,
                    ' including an empty cell from a null state, is stored as D.
                    statement = "UPDATE devolucao SET  datadevol = '" & fTextoSql(VB6.Format(.get_TextMatrix(intLinha, 4), "yyyy-MM-dd"))
                    statement = statement & "',  estado='" & IIf(.get_TextMatrix(intLinha, 6) = "N", "N", "D") & "' WHERE regnum = '" & fTextoSql(.get_TextMatrix(intLinha, 0)) & "'"
                    objExecAtualizaBancoDados.QUERY_NAME = statement
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                Next

            End With

            ' If Execute throws, the loop stops at that row and this message is skipped, leaving
            ' earlier rows saved and the grid intact.
            MsgBox("Gravação concluida!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
            mfgDevolucao.Clear()
            mfgDevolucao.Rows = 1

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExec_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub


    ''' <summary>
    ''' Builds the return listing: the auxiliary listing table is emptied, the company logo is
    ''' loaded, and every grid row, whatever its Estado or Imprimir, is staged with its
    ''' zone-book-account key and customer name before lPrint renders it. The wait cursor is
    ''' restored on both the normal and the error path.
    ''' </summary>
    Private Sub cmdListagem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListagem.Click
        Try

            Dim intLinha As Integer
            Dim strZona As String
            Dim strLivro As String
            Dim strConta As String
            Dim lngConsID As Integer
            Dim lngUnidId As Integer
            Dim strNumNF As Double
            Dim strMesAno As String
            Dim strNome As String
            Dim dtmEmissao As String
            Dim dtmDtCorte As String
            Dim strDevolucao As String
            Dim dblValor As Double
            Dim strTA As String
            Dim strTabuc As String
            Dim mstrsql As String

            Me.Cursor = Cursors.WaitCursor


            mstrsql = "delete from AUX_REL_LISTAGEM"
            objExecAtualizaBancoDados.QUERY_NAME = mstrsql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            mstrsql = "Select logotipo from Empresa where codigo = " & gintEmpresa_Codigo
            objAtualizaBancoDados.QUERY_NAME = mstrsql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If (dt.Rows.Count > 0) Then
                Dim dr As DataRow
                For Each dr In dt.Rows
                    LImagem = IIf(IsDBNull(dr("logotipo")) = True, Nothing, dr("logotipo"))
                Next

            End If
            ' Grid values are used as displayed: emission and return dates are stored as text, and
            ' the value is parsed back with CDbl.
            For intLinha = 1 To CInt(mfgDevolucao.Rows) - 1

                strNumNF = CDbl(mfgDevolucao.get_TextMatrix(intLinha, 1))
                strMesAno = mfgDevolucao.get_TextMatrix(intLinha, 2)
                dtmEmissao = mfgDevolucao.get_TextMatrix(intLinha, 3)
                strDevolucao = mfgDevolucao.get_TextMatrix(intLinha, 4)
                dblValor = CDbl(mfgDevolucao.get_TextMatrix(intLinha, 5))
                ' LIMIT 1 takes a single nf row for the invoice and month/year. Null columns get
                ' all-zero defaults of the same widths used elsewhere, and ta gets a fixed default
                ' code.
                mstrsql = "SELECT nf.unid_id, " _
                        & "nf.cons_id, " _
                        & "nf.zona," _
                        & "nf.livro," _
                        & "nf.conta, " _
                        & "nf.ta  " _
                        & " FROM nf " _
                        & " WHERE nf.numnf = " & strNumNF _
                        & "   AND nf.mesano = """ & fTextoSql(strMesAno) & """ " _
                        & " LIMIT 1 "
                objAtualizaBancoDados.QUERY_NAME = mstrsql
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If (dt.Rows.Count > 0) Then
                    Dim dr As DataRow
                    For Each dr In dt.Rows
                        lngUnidId = IIf(IsDBNull(dr("unid_id")) = True, 0, dr("unid_id"))
                        lngConsID = IIf(IsDBNull(dr("cons_id")) = True, 0, dr("cons_id"))
                        strZona = IIf(IsDBNull(dr("zona")) = True, "000", dr("zona"))
                        strLivro = IIf(IsDBNull(dr("livro")) = True, "00", dr("livro"))
                        strConta = IIf(IsDBNull(dr("conta")) = True, "000000", dr("conta"))
                        strTA = IIf(IsDBNull(dr("ta")) = True, "01B1", dr("ta"))
                        strTabuc = "uc_faturamento"
                    Next
                Else
                    ' Without an nf row, both ids are zero and the zone, book and account parts
                    ' stay empty.
                    lngUnidId = 0
                    lngConsID = 0
                    strZona = ""
                    strLivro = ""
                    strConta = ""
                    strTA = "01B1"
                    strTabuc = "uc_faturamento"

                End If
                ' The name is looked up first in uc_faturamento, matched on both unit id and
                ' consumer id. Only when that finds nothing is consum searched with consreg equal
                ' to the consumer id; if both fail, the name is empty.
                mstrsql = "SELECT " & strTabuc & ".nome  " _
                        & " FROM " & strTabuc _
                        & " WHERE " & strTabuc & ".id = " & lngUnidId _
                        & "   AND " & strTabuc & ".cons_id = " & lngConsID _
                        & " LIMIT 1 "
                objAtualizaBancoDados.QUERY_NAME = mstrsql
                dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If (dt2.Rows.Count > 0) Then
                    Dim dr As DataRow
                    For Each dr In dt2.Rows
                        strNome = IIf(IsDBNull(dr("nome")) = True, "", dr("nome"))
                    Next
                Else
                    mstrsql = "SELECT consum.nome  " _
                            & " FROM consum " _
                            & " WHERE consreg = " & lngConsID _
                            & " LIMIT 1 "
                    objAtualizaBancoDados.QUERY_NAME = mstrsql
                    dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                    If (dt3.Rows.Count > 0) Then
                        Dim dr As DataRow
                        For Each dr In dt3.Rows
                            strNome = IIf(IsDBNull(dr("nome")) = True, "", dr("nome"))
                        Next
                    Else
                        strNome = ""
                    End If
                End If
                mstrsql = "INSERT INTO AUX_REL_LISTAGEM SET "
                ' ZLC joins the three parts with dots, e.g. 001, 02 and 000345 give 001.02.000345;
                ' with no nf row it is just two dots.
                mstrsql = mstrsql & "ZLC      = """ & fTextoSql(strZona & "." & strLivro & "." & strConta) & """, "
                ' NUMNF is re-padded to nine digits. VALOR is sent as quoted text with a dot
                ' decimal separator.
                mstrsql = mstrsql & "NUMNF        = """ & VB6.Format(strNumNF, "000000000") & """, "
                mstrsql = mstrsql & "MESANO       = """ & fTextoSql(strMesAno) & """, "
                mstrsql = mstrsql & "NOME       = """ & fTextoSql(strNome) & """, "
                mstrsql = mstrsql & "EMISSAO       = """ & fTextoSql(dtmEmissao) & """, "
                mstrsql = mstrsql & "DEVOLUCAO       = """ & fTextoSql(strDevolucao) & """, "
                mstrsql = mstrsql & "VALOR       = """ & Replace(CStr(dblValor), ",", ".") & """ "
                objAtualizaBancoDados.QUERY_NAME = mstrsql
                ' This INSERT goes through the read pair's Execute, not the statement pair used
                ' for the DELETE above.
                repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            Next intLinha

            sNomeRelatorio = "rptListagemDevolucao"
            Call Me.lPrint(sNomeRelatorio)

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdListagem_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the bank name for a numeric bank code, or an empty string when no row matches; with
    ''' several rows the last one wins. CInt throws on an empty or non-numeric code, which is caught
    ''' here with a message box, and the function then returns Nothing. The lookup also overwrites
    ''' the shared dt.
    ''' </summary>
    Private Function BuscaNMBanco(ByRef astrBanco As String) As String
        Try

            Dim strSQL As String
            Dim lngBanco As Integer
            lngBanco = CInt(astrBanco)
            strSQL = "SELECT nmbco FROM bancos WHERE ban_id =" & lngBanco

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If (dt.Rows.Count > 0) Then
                Dim dr As DataRow
                For Each dr In dt.Rows
                    BuscaNMBanco = IIf(IsDBNull(dr("nmbco")) = True, "", dr("nmbco"))

                Next
            Else
                BuscaNMBanco = ""
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaNMBanco", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' Escapes text for a quoted SQL literal using backslashes. Backslashes are doubled first so
    ''' that the backslashes added for quotes are not doubled again; then single and double quotes
    ''' each get a backslash. For example it's becomes it\'s and a\b becomes a\\b.
    ''' </summary>
    Private Function fTextoSql(ByVal vTexto As String) As String
        Return Replace(Replace(Replace(vTexto, "\", "\\"), "'", "\'"), """", "\""")
    End Function


    ''' <summary>
    ''' Renders one of two reports from the auxiliary table the caller has just filled: the receipt
    ''' when the name is rptReciboPagtoDuplicidade, otherwise the listing. Rows are copied into an
    ''' in-memory DataTable with the same columns plus IMAGEM, filled from LImagem rather than from
    ''' the stored column, and that table is bound to the report.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)

        Try
            Dim cryRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
            Dim Barcode As New BarcodeLib.Barcode
            Dim fn2 As System.Drawing.Font
            Dim Bitmap As System.Drawing.Bitmap
            Dim mstrSql As String
            Dim mms As New System.IO.MemoryStream
            Dim ods As DataSet
            Dim dts As DataTable
            Dim odr As DataRow

            If vNomeRPT = "rptReciboPagtoDuplicidade" Then
                Dim _dtAux_rel_Recibo As New DataTable
                _dtAux_rel_Recibo.Columns.Add("NUMNF", GetType(String))
                _dtAux_rel_Recibo.Columns.Add("MESANO", GetType(String))
                _dtAux_rel_Recibo.Columns.Add("ZONA", GetType(String))
                _dtAux_rel_Recibo.Columns.Add("LIVRO", GetType(String))
                _dtAux_rel_Recibo.Columns.Add("CONTA", GetType(String))
                _dtAux_rel_Recibo.Columns.Add("VALORTOT", GetType(Double))
                _dtAux_rel_Recibo.Columns.Add("DATAPAG", GetType(String))
                _dtAux_rel_Recibo.Columns.Add("DATADUPLIC", GetType(String))
                _dtAux_rel_Recibo.Columns.Add("BANCOFA", GetType(String))
                _dtAux_rel_Recibo.Columns.Add("NOME", GetType(String))
                _dtAux_rel_Recibo.Columns.Add("RUA", GetType(String))
                _dtAux_rel_Recibo.Columns.Add("COMPLEMENTO", GetType(String))
                _dtAux_rel_Recibo.Columns.Add("VALOREXTENSO", GetType(String))
                _dtAux_rel_Recibo.Columns.Add("IMAGEM", GetType(Byte()))
                ods = New DataSet

                Bitmap = New System.Drawing.Bitmap(1030, 400)
                Using g As Object = System.Drawing.Graphics.FromImage(Bitmap)
                    g.Clear(System.Drawing.Color.White)
                End Using

                mstrSql = ""
                mstrSql = "SELECT * FROM AUX_REL_RECIBO_PAGTO_DUPLICIDADE;"
                objAtualizaBancoDados.QUERY_NAME = mstrSql
                dts = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dts.Rows.Count > 0 Then

                    For Each odr In dts.Rows
                        _dtAux_rel_Recibo.Rows.Add(odr("NUMNF"), _
                                            odr("MESANO"), _
                                            odr("ZONA"), _
                                            odr("LIVRO"), _
                                            odr("CONTA"), _
                                            odr("VALORTOT"), _
                                            odr("DATAPAG"), _
                                            odr("DATADUPLIC"), _
                                            odr("BANCOFA"), _
                                            odr("NOME"), _
                                            odr("RUA"), _
                                            odr("COMPLEMENTO"), _
                                            odr("VALOREXTENSO"), _
                                            LImagem)
                    Next
                End If

                ods.Tables.Add(_dtAux_rel_Recibo)
                ods.Tables(0).TableName = "REL_RECIBO_PAGTO_DUPLICIDADE"

                ' An empty staging table ends here with an information message; no report object
                ' has been created yet, so there is nothing to close.
                If ods.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The receipt is the only report given parameters, and their values are the
                ' company fields last loaded by cmdImp.
                cryRpt = New rptReciboPagtoDuplicidade

                'associar o dataset completo ao relatório
                cryRpt.SetDataSource(ods)

                'cabeçalho do relatório
                cryRpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                cryRpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                cryRpt.SetParameterValue("cepempresa", sCepEmpresa)
                cryRpt.SetParameterValue("ufempresa", sUFempresa)
                cryRpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                cryRpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                cryRpt.SetParameterValue("foneempresa", sFoneEmpresa)
                cryRpt.SetParameterValue("websiteempresa", sWebEmpresa)
            Else
                Dim _dtAux_rel_Listagem As New DataTable
                _dtAux_rel_Listagem.Columns.Add("ZLC", GetType(String))
                _dtAux_rel_Listagem.Columns.Add("NUMNF", GetType(String))
                _dtAux_rel_Listagem.Columns.Add("MESANO", GetType(String))
                _dtAux_rel_Listagem.Columns.Add("NOME", GetType(String))
                _dtAux_rel_Listagem.Columns.Add("EMISSAO", GetType(String))
                _dtAux_rel_Listagem.Columns.Add("DEVOLUCAO", GetType(String))
                _dtAux_rel_Listagem.Columns.Add("VALOR", GetType(Double))
                _dtAux_rel_Listagem.Columns.Add("IMAGEM", GetType(Byte()))
                ods = New DataSet

                Bitmap = New System.Drawing.Bitmap(1030, 400)
                Using g As Object = System.Drawing.Graphics.FromImage(Bitmap)
                    g.Clear(System.Drawing.Color.White)
                End Using

                mstrSql = ""
                mstrSql = "SELECT * FROM AUX_REL_LISTAGEM"
                objAtualizaBancoDados.QUERY_NAME = mstrSql
                dts = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dts.Rows.Count > 0 Then

                    For Each odr In dts.Rows

                        _dtAux_rel_Listagem.Rows.Add(odr("ZLC"), _
                                            odr("NUMNF"), _
                                            odr("MESANO"), _
                                            odr("NOME"), _
                                            odr("EMISSAO"), _
                                            odr("DEVOLUCAO"), _
                                            odr("VALOR"), _
                                            LImagem)
                    Next
                End If

                ods.Tables.Add(_dtAux_rel_Listagem)
                ods.Tables(0).TableName = "REL_LISTAGEM_DEVOLUCAO"

                ' Same empty-table check for the listing, again before any report object exists.
                If ods.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The listing report gets only the data set; its logo arrives through the IMAGEM
                ' column.
                cryRpt = New rptListagemDevolucao

                'associar o dataset completo ao relatório
                cryRpt.SetDataSource(ods)

            End If
            'Mostrar o form de visualização de relatórios
            frmViewRelatorios.rpt = cryRpt
            ' The viewer is used as a default form instance and shown modally, so the report is
            ' closed and disposed only after the user closes the viewer; both reports get the same
            ' window title.
            frmViewRelatorios.CRViewer.Zoom(100)
            frmViewRelatorios.Text = "Relatório Recebimento Manual"
            frmViewRelatorios.ShowDialog()
            cryRpt.Close()
            cryRpt.Dispose()

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' Drops and recreates both staging tables, so each opening of the form discards rows left from
    ''' earlier use and applies the column layout defined here. The column names must match those
    ''' written by the INSERTs in cmdImp and cmdListagem and read back in lPrint; varchar(10) for
    ''' ZONA, LIVRO and CONTA holds the 3-, 2- and 6-digit padded values.
    ''' </summary>
    Private Sub scriaTabelaAuxiliar()
        Try
            Dim mstrSql As String

            mstrSql = ""
            mstrSql = "DROP TABLE IF EXISTS `AUX_REL_RECIBO_PAGTO_DUPLICIDADE`"
            objExecAtualizaBancoDados.QUERY_NAME = mstrSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            mstrSql = ""
            mstrSql = mstrSql & "CREATE TABLE IF NOT EXISTS `AUX_REL_RECIBO_PAGTO_DUPLICIDADE` (" & vbNewLine
            mstrSql = mstrSql & "  `NUMNF`      varchar(20) DEFAULT NULL, " & vbNewLine
            mstrSql = mstrSql & "  `MESANO`   varchar(20) DEFAULT NULL, " & vbNewLine
            mstrSql = mstrSql & "  `ZONA`   varchar(10) DEFAULT NULL,  " & vbNewLine
            mstrSql = mstrSql & "  `LIVRO`    varchar(10) DEFAULT NULL,  " & vbNewLine
            mstrSql = mstrSql & "  `CONTA`           varchar(10) DEFAULT NULL,  " & vbNewLine
            mstrSql = mstrSql & "  `VALORTOT`             decimal(14,2) DEFAULT NULL, " & vbNewLine
            mstrSql = mstrSql & "  `DATAPAG`             varchar(20) DEFAULT NULL, " & vbNewLine
            mstrSql = mstrSql & "  `DATADUPLIC`   varchar(10) DEFAULT NULL, " & vbNewLine
            mstrSql = mstrSql & "  `BANCOFA`   varchar(255) DEFAULT NULL, " & vbNewLine
            mstrSql = mstrSql & "  `NOME`   varchar(255) DEFAULT NULL, " & vbNewLine
            mstrSql = mstrSql & "  `RUA`   varchar(255) DEFAULT NULL, " & vbNewLine
            mstrSql = mstrSql & "  `COMPLEMENTO`   varchar(255) DEFAULT NULL, " & vbNewLine
            mstrSql = mstrSql & "  `VALOREXTENSO`   varchar(100) DEFAULT NULL, " & vbNewLine
            mstrSql = mstrSql & "  `IMAGEM`   LongBlob DEFAULT NULL) "
            objExecAtualizaBancoDados.QUERY_NAME = mstrSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            mstrSql = ""
            mstrSql = "DROP TABLE IF EXISTS `AUX_REL_LISTAGEM`"
            objExecAtualizaBancoDados.QUERY_NAME = mstrSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            mstrSql = ""
            mstrSql = mstrSql & "CREATE TABLE IF NOT EXISTS `AUX_REL_LISTAGEM` (" & vbNewLine
            mstrSql = mstrSql & "  `ZLC`      varchar(20) DEFAULT NULL, " & vbNewLine
            mstrSql = mstrSql & "  `NUMNF`    varchar(20) DEFAULT NULL, " & vbNewLine
            mstrSql = mstrSql & "  `MESANO`   varchar(10) DEFAULT NULL,  " & vbNewLine
            mstrSql = mstrSql & "  `NOME`     varchar(100) DEFAULT NULL,  " & vbNewLine
            mstrSql = mstrSql & "  `EMISSAO`           varchar(10) DEFAULT NULL,  " & vbNewLine
            mstrSql = mstrSql & "  `DEVOLUCAO`             VARCHAR(10) DEFAULT NULL, " & vbNewLine
            mstrSql = mstrSql & "  `VALOR`             decimal(14,2) DEFAULT NULL, " & vbNewLine
            mstrSql = mstrSql & "  `IMAGEM`             longblob DEFAULT NULL) " & vbNewLine
            objExecAtualizaBancoDados.QUERY_NAME = mstrSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub


End Class
