' Lists pending delivery notices from the concorte table, either for the checked route groups or
' for one zone/book/account. It then records their delivery by setting the situation to 'E', a
' delivery date and a follow-up deadline, and appends a line to the consumer's history in
' uc_faturamento. In manual use, Load fills the route list, cmdBuscar runs CarregarReaviso to fill
' lvsReaviso, and cmdRegistrar runs RegistrarConsumidor over the checked rows. When the caller
' sets sExecutaAutomatico and sDataEntregaAutomatica before the form loads, Load runs
' ExecutaAutomatico, which checks every route, searches, checks every result and registers them
' without prompts. The list view is the only hand-off between searching and registering:
' RegistrarConsumidor rebuilds keys, invoice numbers and months from the item texts and subitem
' positions that CarregarReaviso writes.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports MetroFramework
Imports System.Windows.Forms
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' Form for the delivery-notice workflow; all database access goes through the repository objects
''' held in its fields, using SQL text built inside this class.
''' </summary>
Friend Class frmEntregaReaviso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Query pair used by CarregarReaviso, CarregaRotas and PegaApresentacaoFatura: QUERY_NAME is
    ''' set to the SQL text and the repository's Consultar returns a DataTable.
    ''' </summary>
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    ''' <summary>
    ''' Separate pair for the UPDATE statements in RegistrarConsumidor, so setting its QUERY_NAME
    ''' never replaces the text of a lookup issued between two updates.
    ''' </summary>
    Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados
    ''' <summary>
    ''' Shared result table that CarregaRotas, CarregarReaviso and PegaApresentacaoFatura each
    ''' overwrite. RegistrarConsumidor reads from lvsReaviso rather than dt, so the lookup replacing
    ''' dt in the middle of its loop does not disturb it.
    ''' </summary>
    Dim dt As DataTable

    ''' <summary>
    ''' Must be set before the form loads: Load reads it to decide whether to run ExecutaAutomatico.
    ''' It also changes the search filter in CarregarReaviso and suppresses message boxes in several
    ''' routines.
    ''' </summary>
    Public sExecutaAutomatico As Boolean = False
    ''' <summary>
    ''' Delivery date that Load copies into dtpEntrega in automatic mode; RegistrarConsumidor then
    ''' uses the picker value as the default delivery date.
    ''' </summary>
    Public sDataEntregaAutomatica As Date
    ''' <summary>
    ''' Set by Buscar after CarregarReaviso returns, and by Registrar; ExecutaAutomatico checks and
    ''' registers results only once it is True.
    ''' </summary>
    Dim sTerminouExecucao As Boolean = False
    Dim sGravouExecucao As Boolean = False

    ''' <summary>
    ''' Rebuilds lvsReaviso from concorte, filtered either by the checked route groups or by the
    ''' typed zone, book and account, and enables cmdRegistrar when rows come back. With no route
    ''' checked in route mode it prompts (manual mode only) and leaves cmdRegistrar disabled. Errors
    ''' are caught and shown here, so callers such as Buscar continue as if it had succeeded.
    ''' </summary>
    Private Sub CarregarReaviso()
        Dim lista As ListView

        Dim strZonaLivroConta As String
        Dim strNomeConsumidor As String
        Dim strRotaConsumidor As String
        Dim dteReaviso As Date
        Dim dblNumNfReaviso As Double
        Dim dblNumNfVinculada As Double
        Dim strMesAno As String
        Dim strAnoMesFat As String
        Dim strClasse As String

        Dim drReaviso As DataRow

        Dim sql As String
        Dim where As String
        Dim i As Short
        Dim j As Short
        Dim strTemp As String
        Dim strWhereRota As String
        Dim blnAchouItem As Boolean
        Dim strChave As String

        Try
            ' Columns are recreated on each call; widths are given in twips and converted to
            ' pixels with the VB6 compatibility helper.
            lista = lvsReaviso
            lista.Items.Clear()
            lista.Columns.Clear()
            If lista.Columns.Count <= 1 Then
                lista.Columns.Add("", "Identificação", CInt(VB6.TwipsToPixelsX(1450)))
                lista.Columns.Add("Rota", CInt(VB6.TwipsToPixelsX(1000)), HorizontalAlignment.Center)
                lista.Columns.Add("Nome", CInt(VB6.TwipsToPixelsX(3200)), HorizontalAlignment.Left)
                lista.Columns.Add("Dt.Reav.", CInt(VB6.TwipsToPixelsX(1050)), HorizontalAlignment.Center)
                lista.Columns.Add("Fatura", CInt(VB6.TwipsToPixelsX(1000)), HorizontalAlignment.Right)
                lista.Columns.Add("Mês/Ano", CInt(VB6.TwipsToPixelsX(950)), HorizontalAlignment.Center)
                lista.Columns.Add("Classe", CInt(VB6.TwipsToPixelsX(950)), HorizontalAlignment.Center)
            End If
            lista = Nothing

            ' strTemp starts with two spaces so Trim reduces it to empty when no route is checked;
            ' each checked route adds a quoted value and a trailing comma.
            strTemp = "  "
            strWhereRota = ""

            If opbRota.Checked = True Then
                Dim itens As ListView = lsvRotas
                If itens.Items.Count > 0 Then
                    For i = 0 To itens.Items.Count - 1
                        If itens.Items(i).Checked = True Then
                            strTemp = strTemp & "'" & EscapaTextoSql(itens.Items(i).Text) & "'" & ","
                        End If
                    Next i
                End If
                itens = Nothing
                ' Left drops the final comma. Example: routes 12 and 305 checked give strTemp "
                ' '12','305'," and the clause IN (   '12','305').
                If Len(Trim(strTemp)) > 0 Then
                    ' A group is the route's first four characters, as CarregaRotas lists it.
                    ' Adding 0 makes MySQL compare them numerically against the quoted list values.
                    strWhereRota = " AND MID(`concorte`.`rota`,1,4)+0 IN ( " & Microsoft.VisualBasic.Left(strTemp, Len(strTemp) - 1) & ") "
                End If
            Else
                ' Individual mode always yields a non-empty clause, even with blank boxes, so the
                ' query runs; the values go into quoted literals as typed, usually already
                ' zero-padded by the Leave handlers.
                strWhereRota = " AND `concorte`.`zona` = '" & EscapaTextoSql(txtZona.Text) & "' " & " AND `concorte`.`livro` = '" & EscapaTextoSql(txtLivro.Text) & "' " & " and `concorte`.`conta` = '" & EscapaTextoSql(txtConta.Text) & "' " & " "
            End If

            '------------------------------------------------------------------------
            'carrega os historicos do consumidor
            '------------------------------------------------------------------------
            If strWhereRota <> "" Then
                ' The query joins nf twice: nf_reaviso by the notice's own invoice number and
                ' month, for the class code, and nf_vinculada by the linked invoice number and
                ' billing month, for its presentation date, which only the automatic filter uses.
                sql = ""
                sql = sql & " SELECT `concorte`.`zona`, " & vbCrLf
                sql = sql & "        `concorte`.`livro`, " & vbCrLf
                sql = sql & "        `concorte`.`conta`, " & vbCrLf
                sql = sql & "        `concorte`.`rota`, " & vbCrLf
                sql = sql & "        `concorte`.`nome`, " & vbCrLf
                sql = sql & "        `concorte`.`datareav`, " & vbCrLf
                sql = sql & "        `concorte`.`numnf`, " & vbCrLf
                sql = sql & "        `concorte`.`mesano`, " & vbCrLf
                sql = sql & "         `concorte`.`fat_numnf`, " & vbCrLf
                sql = sql & "        `concorte`.`fat_anomes_fat`, " & vbCrLf
                sql = sql & "        `nf_reaviso`.`codclas`, " & vbCrLf
                sql = sql & "        `nf_reaviso`.`mesano`, " & vbCrLf
                sql = sql & "        `nf_reaviso`.`numnf` " & vbCrLf
                sql = sql & " FROM `concorte` " & vbCrLf
                sql = sql & " LEFT JOIN `nf` `nf_reaviso`   ON `concorte`.`numnf`     = `nf_reaviso`.`numnf`   AND `concorte`.`mesano`         = `nf_reaviso`.`mesano` " & vbCrLf
                sql = sql & " LEFT JOIN `nf` `nf_vinculada` ON `concorte`.`fat_numnf` = `nf_vinculada`.`numnf` AND `concorte`.`fat_anomes_fat` = `nf_vinculada`.`anomes_fat` " & vbCrLf

                ' Automatic mode takes pending printed notices only when the linked invoice has a
                ' presentation date. It also takes notices already marked 'E' whose delivery date
                ' differs from that presentation date, for billing months after a fixed cutoff.
                If sExecutaAutomatico = True Then
                    sql = sql & " WHERE (`concorte`.`sit` = 'R' AND (concorte.grafica = 1 OR concorte.impressao = 1) AND `nf_vinculada`.`dataapr` IS NOT NULL)" & vbCrLf
                    sql = sql & "    OR (`concorte`.`sit` = 'E' AND `concorte`.`dataentrega` <> `nf_vinculada`.`dataapr` AND `nf_vinculada`.`anomes_fat` > '202403') " & vbCrLf
                Else
                    ' Manual mode lists every pending ('R') notice flagged for the print shop or
                    ' for printing.
                    sql = sql & " WHERE `concorte`.`sit` = 'R' AND (concorte.grafica = 1 OR concorte.impressao = 1) " & vbCrLf
                End If

                sql = sql & " " & strWhereRota & "  " & vbCrLf
                ' CAST to UNSIGNED orders routes numerically rather than as text.
                sql = sql & " ORDER BY CAST(`concorte`.`rota` AS UNSIGNED) ASC " & vbCrLf

                objAtualizaBancoDados.QUERY_NAME = sql
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                ' With no rows the list stays empty and cmdRegistrar keeps the state the caller
                ' set; cmdBuscar_Click and Buscar disable it beforehand.
                If dt.Rows.Count > 0 Then
                    For Each drReaviso In dt.Rows
                        strZonaLivroConta = ""
                        ' Identification is zone.book.account padded to 3, 2 and 6 digits, e.g.
                        ' zone 5, book 3, account 42 give "005.03.000042"; RegistrarConsumidor
                        ' relies on these exact widths to split it back.
                        strZonaLivroConta = strZonaLivroConta + VB6.Format(IIf(IsDBNull(drReaviso("zona")), "0", drReaviso("zona")), "000") & "."
                        strZonaLivroConta = strZonaLivroConta + VB6.Format(IIf(IsDBNull(drReaviso("livro")), "0", drReaviso("livro")), "00") & "."
                        strZonaLivroConta = strZonaLivroConta & VB6.Format(IIf(IsDBNull(drReaviso("conta")), "0", drReaviso("conta")), "000000")

                        ' Route is padded to eight digits and split in half, e.g. 12340567 becomes
                        ' "1234.0567".
                        strRotaConsumidor = VB6.Format(IIf(IsDBNull(drReaviso("rota")), "0", drReaviso("rota")), "00000000")
                        strRotaConsumidor = Microsoft.VisualBasic.Left(strRotaConsumidor, 4) & "." & Microsoft.VisualBasic.Right(strRotaConsumidor, 4)
                        strNomeConsumidor = Trim(IIf(IsDBNull(drReaviso("nome")), "", drReaviso("nome")))

                        ' Null dates become 1900-01-01 and null invoice numbers 0, so every
                        ' subitem has text that RegistrarConsumidor can convert back.
                        dteReaviso = IIf(IsDBNull(drReaviso("datareav")), "1900-01-01", drReaviso("datareav"))
                        dblNumNfReaviso = IIf(IsDBNull(drReaviso("numnf")), "0", drReaviso("numnf"))

                        strMesAno = IIf(IsDBNull(drReaviso("mesano")), "", drReaviso("mesano"))

                        strClasse = IIf(IsDBNull(drReaviso("codclas")), "", drReaviso("codclas"))
                        dblNumNfVinculada = IIf(IsDBNull(drReaviso("fat_numnf")), "0", drReaviso("fat_numnf"))
                        strAnoMesFat = IIf(IsDBNull(drReaviso("fat_anomes_fat")), "", drReaviso("fat_anomes_fat"))

                        ' Subitem order is a contract with RegistrarConsumidor: 3 notice date, 4
                        ' notice invoice, 5 month/year, 6 class, 7 linked invoice, 8 linked
                        ' billing month. Subitems 7 and 8 have no column header, so they are
                        ' carried but not shown.
                        With lvsReaviso
                            .Items.Add(strZonaLivroConta)
                            .Items(.Items.Count - 1).SubItems.Add(strRotaConsumidor)
                            .Items(.Items.Count - 1).SubItems.Add(strNomeConsumidor)
                            ' CStr formats with the current culture; RegistrarConsumidor parses
                            ' the text back under the same culture.
                            .Items(.Items.Count - 1).SubItems.Add(CStr(dteReaviso))
                            .Items(.Items.Count - 1).SubItems.Add(CStr(dblNumNfReaviso))
                            .Items(.Items.Count - 1).SubItems.Add(strMesAno)
                            .Items(.Items.Count - 1).SubItems.Add(strClasse)
                            .Items(.Items.Count - 1).SubItems.Add(CStr(dblNumNfVinculada))
                            .Items(.Items.Count - 1).SubItems.Add(strAnoMesFat)
                        End With

                    Next

                    cmdRegistrar.Enabled = True

                End If

            Else
                ' Automatic runs stay silent here; cmdRegistrar is disabled either way.
                If sExecutaAutomatico = False Then
                    MsgBox("Favor selecionar alguma rota ou identificar o consumidor desejado!", MsgBoxStyle.Information, "Mensagem do Sistema")
                End If
                cmdRegistrar.Enabled = False
            End If

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregarReaviso", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Walks lvsReaviso and, for each checked item, marks the notice delivered with a delivery date
    ''' and deadline, then appends a line to the account's history. The delivery date is the picker
    ''' value, unless chkEmissaoReaviso takes the notice date or chkApresentaFatura takes the linked
    ''' invoice's presentation date. Unchecked items only advance the progress bar.
    ''' </summary>
    Private Sub RegistrarConsumidor()
        Try
            Dim strSql As String
            Dim i As Short
            Dim strDigitado As String
            Dim strZona As String
            Dim strLivro As String
            Dim strConta As String
            Dim strChave As String
            Dim dblNumNfReaviso As Double
            Dim strMesAno As String
            Dim dteReaviso As Date
            Dim dteEntrega As Date = dtpEntrega.Value
            Dim dblNumNfVinculada As Double
            Dim strAnoMesFat As String
            Dim dblCodBob As String
            Dim dteApFat As Date
            Dim strHistorico As String

            i = 0
            ' BarraProgresso is called with mode 0 and the last index at the start, mode 1 per
            ' item and mode 2 at the end; all of these calls are skipped in automatic mode.
            With lvsReaviso
                If sExecutaAutomatico = False Then
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Items.Count - 1, "")
                End If

                ' A While with a manual index is used so an item can be skipped with Continue
                ' While; every path through the body must increment i.
                While i <= .Items.Count - 1

                    If .Items(i).Checked = True Then

                        ' Reset on each iteration so an override from the previous item does not
                        ' carry over.
                        dteEntrega = dtpEntrega.Value

                        ' Removing the dots and taking fixed widths reverses the identification
                        ' format, e.g. "005.03.000042" gives zone "005", book "03" and account
                        ' "000042".
                        strDigitado = Replace(.Items(i).Text, ".", "")
                        strZona = Mid(strDigitado, 1, 3)
                        strLivro = Mid(strDigitado, 4, 2)
                        strConta = Mid(strDigitado, 6)

                        ' Subitem texts are converted implicitly to Double and Date; a text that
                        ' does not convert raises an error that ends the whole loop through the
                        ' Catch below, leaving earlier items already updated.
                        dblNumNfReaviso = .Items(i).SubItems(4).Text
                        strMesAno = .Items(i).SubItems(5).Text
                        dblCodBob = .Items(i).SubItems(6).Text
                        dteReaviso = .Items(i).SubItems(3).Text

                        dblNumNfVinculada = .Items(i).SubItems(7).Text
                        strAnoMesFat = .Items(i).SubItems(8).Text

                        ' chkEmissaoReaviso takes precedence when both boxes are checked.
                        If chkEmissaoReaviso.CheckState = CheckState.Checked Then
                            dteEntrega = dteReaviso
                        ElseIf chkApresentaFatura.CheckState = CheckState.Checked Then
                            dteApFat = PegaApresentacaoFatura(dblNumNfVinculada, strAnoMesFat, strZona, strLivro, strConta, dteReaviso)
                            ' The 1900 value means no presentation date was found; the item is
                            ' then skipped with no update and no history line.
                            If dteApFat <> CDate("01/01/1900") Then
                                dteEntrega = dteApFat
                            Else
                                ' Increment before Continue While, otherwise the same index would
                                ' be examined again forever.
                                i = i + 1
                                Continue While
                            End If
                        End If

                        strSql = ""
                        strSql = strSql & "UPDATE `concorte` SET `concorte`.`sit` = 'E', "
                        strSql = strSql & " `concorte`.`dataentrega` = """ & VB6.Format(dteEntrega, "YYYY-MM-DD") & """, "

                        ' Class 9105 gets a 30-day deadline and any other class 15 days, counted
                        ' from the delivery date through OLE Automation day numbers, so delivery
                        ' day D gives D+30 or D+15.
                        If CDbl(dblCodBob) = 9105 Then
                            strSql = strSql & " `concorte`.`prazoreav` = """ & VB6.Format(Date.FromOADate(dteEntrega.ToOADate() + 30), "YYYY-MM-DD") & """ "
                        Else
                            strSql = strSql & " `concorte`.`prazoreav` = """ & VB6.Format(Date.FromOADate(dteEntrega.ToOADate() + 15), "YYYY-MM-DD") & """ "
                        End If
                        ' The WHERE repeats the listing filter plus the full key, so only a notice
                        ' still pending ('R') with this account, month and invoice number changes.
                        strSql = strSql & " WHERE `concorte`.`sit`    = 'R' AND (concorte.grafica = 1 OR concorte.impressao = 1) "
                        strSql = strSql & "   AND `concorte`.`zona`   = '" & EscapaTextoSql(strZona) & "' "
                        strSql = strSql & "   AND `concorte`.`livro`  = '" & EscapaTextoSql(strLivro) & "' "
                        strSql = strSql & "   AND `concorte`.`conta`  = '" & EscapaTextoSql(strConta) & "' "
                        strSql = strSql & "   AND `concorte`.`mesano` = '" & EscapaTextoSql(strMesAno) & "' "
                        strSql = strSql & "   AND `concorte`.`numnf`  = " & dblNumNfReaviso
                        objExecAtualizaBancoDados.QUERY_NAME = strSql
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                        ' The history text uses the picker value, not dteEntrega, so it shows the
                        ' picker's date even when a checkbox replaced the delivery date.
                        strHistorico = "ENTREGUE REAVISO DA FATURA: " & dblNumNfReaviso & " " & strMesAno & " EM: " & VB6.Format(dtpEntrega.Value, "dd/MM/yyyy")

                        strSql = ""
                        ' CONCAT appends a CRLF separator only when the history already has
                        ' non-blank text, then the new line, both converted to latin1. Adding 0 to
                        ' the quoted zone, book and account makes MySQL compare them as numbers,
                        ' so "005" matches 5. This statement runs even when the first UPDATE
                        ' changed no row.
                        strSql = "UPDATE uc_faturamento    SET historico = CONCAT(IFNULL(historico, ''), IF(historico IS NULL OR LENGTH(TRIM(historico)) = 0, '', CONVERT(""" & "\r\n" & """ USING latin1)), CONVERT('" & EscapaTextoSql(strHistorico) & "' USING latin1))  WHERE zona  = ('" & EscapaTextoSql(strZona) & "' + 0) AND livro  = ('" & EscapaTextoSql(strLivro) & "' + 0) AND conta  = ('" & EscapaTextoSql(strConta) & "' + 0)  "
                        objExecAtualizaBancoDados.QUERY_NAME = strSql
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    End If

                    ' Each item, checked or not, advances the index and the progress bar.
                    i = i + 1

                    If sExecutaAutomatico = False Then
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    End If

                End While

                If sExecutaAutomatico = False Then
                    MsgBox("Processo realizado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 2, .Items.Count - 1, "")
                End If

                ' Afterwards the first item is selected and the list is re-enabled and focused,
                ' since LigDes(False) disabled it before this routine ran.
                If .Items.Count > 0 Then
                    .Items(0).Selected = True
                    .Items(0).EnsureVisible()
                End If
                .Enabled = True
                .Focus()
            End With

        Catch excecao As Exception
            ' Only manual runs report the error; in automatic mode it is swallowed and the
            ' remaining items are not processed.
            If sExecutaAutomatico = False Then
                MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RegistrarConsumidor", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Disables the buttons and shows a wait cursor while CarregarReaviso runs; CarregarReaviso
    ''' re-enables cmdRegistrar only if rows come back.
    ''' </summary>
    Private Sub cmdBuscar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscar.Click

        Try
            cmdRegistrar.Enabled = False
            lblInfo.Text = " Aguarde...."
            ' Refresh repaints the label at once, because the query runs on the UI thread before
            ' the next normal paint.
            lblInfo.Refresh()
            cmdBuscar.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            CarregarReaviso()

            cmdBuscar.Enabled = True
            Me.Cursor = Cursors.Default

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Closes the form; the Escape key also reaches it through the KeyPress handler after
    ''' confirmation.
    ''' </summary>
    Private Sub cmdCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' In route mode it reloads the route list; in individual mode it zero-pads the typed key and
    ''' selects the matching item in lvsReaviso, warning when none matches. It has no Handles
    ''' clause, so it runs only when called.
    ''' </summary>
    Private Sub cmdLocalizar_Click()
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim i As Short
        Dim blnAchouItem As Boolean

        Try
            If opbRota.Checked = True Then
                CarregaRotas()
            Else
                ' Blank boxes count as 0, e.g. zone "5", book "" and account "42" give "005", "00"
                ' and "000042", which are compared with the item text stripped of dots.
                strZona = VB6.Format(IIf(Trim(txtZona.Text) = "", "0", txtZona.Text), "000")
                strLivro = VB6.Format(IIf(Trim(txtLivro.Text) = "", "0", txtLivro.Text), "00")
                strConta = VB6.Format(IIf(Trim(txtConta.Text) = "", "0", txtConta.Text), "000000")

                If strZona <> "000" And strLivro <> "00" And strConta <> "000" Then
                    i = 1
                    With lvsReaviso
                        ' The first loop clears any previous selection; the second scans for a
                        ' match, and blnAchouItem stops it at the first hit.
                        While i <= .Items.Count - 1  'procura se tem o mesmo em '.Items
                            .Items(i).Selected = False
                            i = i + 1
                        End While
                        i = 1
                        While i <= .Items.Count - 1 And blnAchouItem = False
                            If Replace(.Items(i).Text, ".", "") = strZona & strLivro & strConta Then
                                .Items(i).Selected = True
                                .Items(i).EnsureVisible()
                                blnAchouItem = True
                            End If
                            i = i + 1
                        End While
                        If blnAchouItem = False Then
                            MsgBox("Consumidor não encontrado!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                        End If
                        .Focus()
                    End With
                End If
            End If

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocalizar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Only Yes proceeds; No and Cancel do nothing. Input is disabled during RegistrarConsumidor,
    ''' then the Load handler runs again to clear the boxes, reload routes and disable cmdRegistrar.
    ''' The notice list itself is not reloaded, so the user searches again to see what remains.
    ''' </summary>
    Private Sub cmdRegistrar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegistrar.Click
        Dim dteHoraAtual As Date = DateTime.Now
        Try
            If MsgBox("Confirma o registro de entrega dos reavisos marcados?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                LigDes(False)
                Me.Cursor = Cursors.WaitCursor
                RegistrarConsumidor()
                Me.Cursor = Cursors.Default
                LigDes(True)
                frmEntregaReaviso_Load(Me, New System.EventArgs())
            End If

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdRegistrar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Enter is passed to TabEnter; Escape asks for confirmation and closes through
    ''' cmdCancelar_Click.
    ''' </summary>
    Private Sub frmEntregaReaviso_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii = 27 Then
                If MsgBox("Tem certeza que deseja sair da entrega de reaviso?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                    cmdCancelar_Click(cmdCancelar, New System.EventArgs())
                End If
            End If

            ' The code is written back, and a code of 0 marks the key as handled so the focused
            ' control does not receive it.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEntregaReaviso_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the key boxes, reloads the route groups, sets the picker to now and disables
    ''' cmdRegistrar until a search finds rows. cmdRegistrar_Click calls it again after registering
    ''' to reset the form.
    ''' </summary>
    Private Sub frmEntregaReaviso_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim frm As frmAguarde
        Dim whatDay As String
        Try
            txtZona.Text = ""
            txtLivro.Text = ""
            txtConta.Text = ""
            CarregaRotas()
            dtpEntrega.Value = CDate(VB6.Format(Date.Now(), "dd/mm/yyyy hh:mm:ss"))
            cmdRegistrar.Enabled = False

            ' In automatic mode the picker takes sDataEntregaAutomatica, a frmAguarde window owned
            ' by this form is shown, and the whole search-and-register run happens inside Load.
            If sExecutaAutomatico = True Then
                dtpEntrega.Value = sDataEntregaAutomatica

                frm = New frmAguarde()
                frm.lbMensagem.Text = "Processando Entrega de Reavisos"
                frm.Show(Me)

                ExecutaAutomatico()
            End If

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEntregaReaviso_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Checks every route group so CarregarReaviso builds an IN list of all of them, searches, then
    ''' checks every resulting item and registers them. Registration is skipped when the search
    ''' found nothing.
    ''' </summary>
    Private Sub ExecutaAutomatico()
        Dim i As Integer

        Dim frm As frmAguarde

        Try
            With lsvRotas
                For i = 0 To lsvRotas.Items.Count - 1
                    .Items(i).Checked = True
                Next
            End With

            ' Buscar sets sTerminouExecucao after CarregarReaviso returns, including when
            ' CarregarReaviso handled an error itself.
            Buscar()
            If sTerminouExecucao = True Then
                With lvsReaviso
                    For i = 0 To lvsReaviso.Items.Count - 1
                        .Items(i).Checked = True
                    Next
                End With

                If lvsReaviso.Items.Count > 0 Then
                    Registrar()
                End If

            End If

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmReaviso_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as cmdBuscar_Click, plus setting sTerminouExecucao, which ExecutaAutomatico
    ''' checks before registering.
    ''' </summary>
    Private Sub Buscar()

        Try
            cmdRegistrar.Enabled = False
            lblInfo.Text = " Aguarde...."
            lblInfo.Refresh()
            cmdBuscar.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            CarregarReaviso()

            cmdBuscar.Enabled = True
            Me.Cursor = Cursors.Default
            sTerminouExecucao = True
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Buscar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Registers without a confirmation prompt and without re-running Load; used by the automatic
    ''' run.
    ''' </summary>
    Private Sub Registrar()
        Dim dteHoraAtual As Date = DateTime.Now

        Try
            LigDes(False)
            Me.Cursor = Cursors.WaitCursor
            RegistrarConsumidor()
            Me.Cursor = Cursors.Default
            LigDes(True)
            sTerminouExecucao = True
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Registrar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a row into execucao_automatica naming this routine, with the current time formatted
    ''' as text for MySQL.
    ''' </summary>
    Private Sub AtualizaTabelaExecucaoAutomatica()
        Dim sql As String
        Dim dteInicio As Date
        Dim dteFim As Date
        Dim whatMonth As Object

        whatMonth = Date.Now.Month
        If whatMonth = "12" Then
            whatMonth = "01"
        Else
            whatMonth = whatMonth + 1
        End If

        dteInicio = New Date(year:=Date.Now.Year, month:=CInt(whatMonth), day:=1)
        dteFim = dteInicio.AddDays(-1)

        Try
            sql = "INSERT INTO execucao_automatica (funcao, data_execucao) VALUES ("
            sql = sql & "'ENTREGAREAVISO', "
            sql = sql & "'" & Format(Date.Now, "yyyy-MM-dd hh:mm:ss") & "') "
            objAtualizaBancoDados.QUERY_NAME = sql
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmReaviso_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lsvRotas_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lsvRotas.ItemCheck

    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the radio button turning on and for the one turning off; the
    ''' Checked test lets only the newly checked button act. Individual mode enables the key boxes
    ''' and disables the route list and its select-all box.
    ''' </summary>
    Private Sub opbIndividual_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbIndividual.CheckedChanged
        Try
            If eventSender.Checked Then
                txtZona.Enabled = opbIndividual.Checked
                txtLivro.Enabled = opbIndividual.Checked
                txtConta.Enabled = opbIndividual.Checked
                lsvRotas.Enabled = opbRota.Checked
                chkTodasrotas.Enabled = opbRota.Checked
            End If

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbIndividual_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of opbIndividual_CheckedChanged for route mode: the route list and select-all box are
    ''' enabled and the key boxes disabled.
    ''' </summary>
    Private Sub opbRota_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbRota.CheckedChanged
        Try
            If eventSender.Checked Then
                lsvRotas.Enabled = opbRota.Checked
                txtZona.Enabled = opbIndividual.Checked
                txtLivro.Enabled = opbIndividual.Checked
                txtConta.Enabled = opbIndividual.Checked
                chkTodasrotas.Enabled = opbRota.Checked
            End If

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbRota_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Selects the whole text on entry so typing replaces the previous value; the book and account
    ''' boxes do the same.
    ''' </summary>
    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try
            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Zero-pads on leaving, e.g. "5" becomes "005", matching the identification format
    ''' CarregarReaviso builds; the book box pads to 2 digits and the account box to 6.
    ''' </summary>
    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try
            With txtZona
                .Text = VB6.Format(.Text, "000")
            End With

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try
            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try
            With txtLivro
                .Text = VB6.Format(.Text, "00")
            End With

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try
            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try
            With txtConta
                .Text = VB6.Format(.Text, "000000")
            End With

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Enables or disables the list, key boxes and buttons together around registration. DoEvents
    ''' lets the new state paint before the long loop starts on the UI thread.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)
        Try
            lvsReaviso.Enabled = ablnModo
            txtZona.Enabled = ablnModo
            txtLivro.Enabled = ablnModo
            txtConta.Enabled = ablnModo
            cmdRegistrar.Enabled = ablnModo
            cmdCancelar.Enabled = ablnModo
            System.Windows.Forms.Application.DoEvents()

        Catch excecao As Exception
            If sExecutaAutomatico = False Then
                MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so the value stays inside a single-quoted MySQL
    ''' literal, e.g. a'b\c becomes a''b\\c. It is meant only for values placed between single
    ''' quotes.
    ''' </summary>
    Private Function EscapaTextoSql(ByVal astrValor As String) As String
        Return Replace(Replace(astrValor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Fills lsvRotas with the distinct route groups of pending printed notices. A group is the
    ''' numeric value of the route's first four characters, e.g. a route starting "0012" is listed
    ''' as 12. CarregarReaviso's route filter compares against these same numbers, so the two
    ''' expressions must stay in step.
    ''' </summary>
    Private Sub CarregaRotas()
        Dim lista As ListView
        Dim rotaGrupo As String
        Dim sql As String
        Dim _rs As DataRow

        Try
            lista = lsvRotas
            lista.Items.Clear()
            lista.Columns.Clear()
            If lista.Columns.Count <= 1 Then
                lista.Columns.Add("", "Rota", CInt(VB6.TwipsToPixelsX(1800)))
            End If

            lista = Nothing
            sql = ""
            sql = sql & "SELECT DISTINCT CAST(MID(`rota`,1,4) AS DECIMAL)  AS `rotagrupo`  "
            sql = sql & "  FROM `concorte` "
            sql = sql & " WHERE sit = ""R"" AND (concorte.grafica = 1 OR concorte.impressao =1 )"
            sql = sql & " GROUP BY rotagrupo"
            sql = sql & " ORDER BY  `rotagrupo` ASC"


            objAtualizaBancoDados.QUERY_NAME = sql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each _rs In dt.Rows
                    ' A null group is listed as 0.
                    rotaGrupo = IIf(IsDBNull(_rs("rotagrupo")), "0", _rs("rotagrupo"))
                    With lsvRotas
                        .Items.Add(rotaGrupo)
                    End With
                Next
            End If
            ' DoEvents lets the route list paint before Load continues.
            System.Windows.Forms.Application.DoEvents()

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaRotas", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the presentation date of the linked invoice, or the 1900 sentinel when no row is
    ''' found, the date is null or the query fails. The caller skips notices that get the sentinel.
    ''' </summary>
    Private Function PegaApresentacaoFatura(ByVal adblNumNf As Double, ByVal astrMesAno As String, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal adteReaviso As Date) As Date
        Dim retorno As Date
        Dim strMesAno As String
        Dim dteDataApresentacao As Date
        Dim dteUltimaApresentacao As Date
        Dim _sql As String
        Dim _rs As DataRow

        Try
            strMesAno = VB6.Format(adteReaviso, "mm/yyyy")

            _sql = ""
            _sql = _sql & "SELECT " & vbCrLf
            _sql = _sql & "       numnf," & vbCrLf
            _sql = _sql & "       mesano," & vbCrLf
            _sql = _sql & "       zona," & vbCrLf
            _sql = _sql & "       livro," & vbCrLf
            _sql = _sql & "       conta," & vbCrLf
            _sql = _sql & "       dataapr" & vbCrLf
            _sql = _sql & "  FROM nf" & vbCrLf
            ' Looks up the linked invoice in nf by billing month, invoice number and the full
            ' zone/book/account key.
            _sql = _sql & " WHERE nf.anomes_fat = '" & EscapaTextoSql(astrMesAno) & "' " & vbCrLf
            _sql = _sql & "   AND nf.numnf = '" & adblNumNf & "' " & vbCrLf
            _sql = _sql & "   AND nf.zona = '" & EscapaTextoSql(astrZona) & "' " & vbCrLf
            _sql = _sql & "   AND nf.livro = '" & EscapaTextoSql(astrLivro) & "' " & vbCrLf
            _sql = _sql & "   AND nf.conta = '" & EscapaTextoSql(astrConta) & "' " & vbCrLf

            ' For one company code in gstrEmpresa_Sigla, nftransicao is searched too with the same
            ' filters. ORDER BY and LIMIT apply to the combined result, so at most one row, the
            ' one with the highest invoice number, is read.
            If gstrEmpresa_Sigla = "NORSAVEL" Then

                _sql = _sql & "UNION ALL " & vbCrLf
                _sql = _sql & "SELECT " & vbCrLf
                _sql = _sql & "       numnf," & vbCrLf
                _sql = _sql & "       mesano," & vbCrLf
                _sql = _sql & "       zona," & vbCrLf
                _sql = _sql & "       livro," & vbCrLf
                _sql = _sql & "       conta," & vbCrLf
                _sql = _sql & "       dataapr" & vbCrLf
                _sql = _sql & "  FROM nftransicao nf" & vbCrLf
                _sql = _sql & " WHERE nf.anomes_fat = '" & EscapaTextoSql(astrMesAno) & "' " & vbCrLf
                _sql = _sql & "   AND nf.numnf = '" & adblNumNf & "' " & vbCrLf
                _sql = _sql & "   AND nf.zona = '" & EscapaTextoSql(astrZona) & "' " & vbCrLf
                _sql = _sql & "   AND nf.livro = '" & EscapaTextoSql(astrLivro) & "' " & vbCrLf
                _sql = _sql & "   AND nf.conta = '" & EscapaTextoSql(astrConta) & "' " & vbCrLf

            End If

            _sql = _sql & " ORDER BY numnf DESC LIMIT 0, 1" & vbCrLf

            objAtualizaBancoDados.QUERY_NAME = _sql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' Starts from the 1900 sentinel; a found row with a null dataapr also yields it.
            dteUltimaApresentacao = CDate("01/01/1900")
            If dt.Rows.Count > 0 Then
                For Each _rs In dt.Rows
                    dteUltimaApresentacao = IIf(IsDBNull(_rs("dataapr")), "1900-01-01", _rs("dataapr"))
                Next
            End If

            retorno = dteUltimaApresentacao

            Return retorno

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PegaApresentacaoFatura", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return CDate("01/01/1900")
        End Try
    End Function

    ''' <summary>
    ''' Checks or unchecks every item in lvsReaviso to match the box, selecting all listed notices
    ''' for registration at once.
    ''' </summary>
    Private Sub chktodosreg_CheckedChanged(sender As Object, e As EventArgs) Handles chktodosreg.CheckedChanged
        Dim i As Short
        Try

            If chktodosreg.Checked = True Then
                For i = 0 To lvsReaviso.Items.Count - 1
                    lvsReaviso.Items(i).Checked = True
                Next
            ElseIf chktodosreg.Checked = False Then
                For i = 0 To lvsReaviso.Items.Count - 1
                    lvsReaviso.Items(i).Checked = False
                Next
            End If

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chktodasrotas_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Checks or unchecks every route group to match the box; only checked groups go into
    ''' CarregarReaviso's filter.
    ''' </summary>
    Private Sub chkTodasrotas_CheckedChanged(sender As Object, e As EventArgs) Handles chkTodasrotas.CheckedChanged
        Dim i As Short
        Try

            If chkTodasrotas.Checked = True Then
                For i = 0 To lsvRotas.Items.Count - 1
                    lsvRotas.Items(i).Checked = True
                Next
            ElseIf chkTodasrotas.Checked = False Then
                For i = 0 To lsvRotas.Items.Count - 1
                    lsvRotas.Items(i).Checked = False
                Next
            End If

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chktodasrotas_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
