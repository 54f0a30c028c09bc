' Looks up class and CNAE descriptions, opens installed-load editing for group B units and saves
' the load value it receives, prints invoices from three grids on double-click, and fills the
' invoice detail grid from one nf record. Each query is built as a SQL string, assigned to
' objAtualizaBancoDados.QUERY_NAME, and its result is read into the shared dt field, which is then
' set to Nothing. The load update goes through objExecAtualizaBancoDados instead. Every routine
' catches its own exceptions and shows a message box naming the routine, so no error reaches the
' caller.
Imports System.Globalization
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Partial Friend Class frmArrec
    Inherits System.Windows.Forms.Form

    'GLOBALS INTERNAS

    Private Function BuscaNomeClasse(ByVal astrCodigo As String) As String
        ' Returns the description of the classe row whose codigo matches. If several rows match,
        ' the last one read wins. If no row matches, it returns the fixed "not found" text. If an
        ' exception occurs, the function exits without assigning a result, so it returns Nothing.
        Try
            Dim strSQL As String
            Dim strDescricao As String

            strSQL = ""
            strSQL = strSQL & "SELECT `descricao` "
            strSQL = strSQL & "  FROM `classe` "
            ' Backslashes are doubled and single quotes are doubled before the code is placed
            ' inside the quoted literal, so a code like d'x becomes d''x and the statement stays
            ' well formed.
            strSQL = strSQL & " WHERE `codigo` = '" & Replace(Replace(astrCodigo, "\", "\\"), "'", "''") & "' "

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each row As DataRow In dt.Rows
                    ' A null description becomes an empty string rather than failing the String
                    ' assignment.
                    strDescricao = IIf(IsDBNull(row("descricao")), "", row("descricao"))
                Next
            Else
                strDescricao = "Classe não encontrada!"
            End If
            dt = Nothing
            BuscaNomeClasse = strDescricao
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaNomeClasse" _
                     & vbNullString, "Aviso de Erro", _
                       MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Fills the CNAE code and description text boxes from the cnae row with this id. An id of zero
    ''' or less skips the query and leaves both boxes as they are. A valid id with no matching row
    ''' clears both boxes.
    ''' </summary>
    Private Sub BuscaNomeCNAE(ByVal alndIdCnae As Integer)
        Dim strSQL As String
        Dim strDescricao As String
        Dim strCodigo As String
        Try
            If alndIdCnae > 0 Then
                strSQL = ""
                strSQL = strSQL & "SELECT * "
                strSQL = strSQL & "  FROM `cnae` "
                strSQL = strSQL & " WHERE `id` = " & alndIdCnae & " "

                objAtualizaBancoDados.QUERY_NAME = strSQL
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt.Rows.Count > 0 Then
                    For Each row As DataRow In dt.Rows
                        ' Both fields are trimmed after null is replaced by an empty string, so
                        ' padded database values show without trailing spaces.
                        strDescricao = Trim(IIf(IsDBNull(row("descricao")), "", row("descricao")))
                        strCodigo = Trim(IIf(IsDBNull(row("codigo")), "", row("codigo")))
                        txtCdCane.Text = strCodigo
                        txtDescrCnae.Text = strDescricao
                    Next
                Else
                    txtCdCane.Text = ""
                    txtDescrCnae.Text = ""
                End If
                dt = Nothing
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaNomeCNAE" _
                     & vbNullString, "Aviso de Erro", _
                       MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
        End Try
    End Sub

    Private Sub cmdCarga_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCarga.Click
        Try
            ' UCase makes the group check case-insensitive. Group A is refused with a message,
            ' group B opens the load form, and any other group does nothing.
            If UCase(istrGrupo) = "A" Then
                MsgBox("Não se aplica às unidades consumidoras do grupo A.", MsgBoxStyle.Information, "Mensagem do Sistema")
                Exit Sub
            End If
            If UCase(istrGrupo) = "B" Then
                ifrmCargaInstalada.Show()
                ' The identifier is split by position: characters 1–3, characters 5–6, and
                ' character 8 onward, so "123-45-6789" gives "123", "45" and "6789". This form is
                ' passed as the last argument.
                ifrmCargaInstalada.SetaCarga(Mid(txtIdent.Text, 1, 3), Mid(txtIdent.Text, 5, 2), Mid(txtIdent.Text, 8), txtNomeU.Text, ilngUnidId, UCase(istrGrupo), Me)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdCarga_Click" _
                     & vbNullString, "Aviso de Erro", _
                       MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when ablnGravou is True. In that case it shows the new load in txtCargaU and
    ''' writes it to the uc_faturamento row with this id. When ablnGravou is False, neither the
    ''' screen nor the database changes.
    ''' </summary>
    Public Sub AtualizaCargaInstalada(ByVal alngUnidId As Integer, ByVal adblCarga As Double, ByVal ablnGravou As Boolean)
        Try
            Dim strSQL As String
            If ablnGravou Then
                ' The Double is converted to text using the current culture, so the box may show a
                ' comma decimal, unlike the SQL below.
                txtCargaU.Text = adblCarga
                strSQL = ""
                strSQL = strSQL & "UPDATE `uc_faturamento` "
                ' InvariantCulture forces a dot decimal separator. For example, 12.5 is written as
                ' 12.5 even where the user's culture would produce 12,5, which would split the
                ' value in the SQL statement.
                strSQL = strSQL & "   SET `carga`   = " & adblCarga.ToString(CultureInfo.InvariantCulture) & " "
                strSQL = strSQL & " WHERE `id` = " & alngUnidId & " "
                objExecAtualizaBancoDados.QUERY_NAME = strSQL
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AtualizaCargaInstalada" _
                     & vbNullString, "Aviso de Erro", _
                       MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Clears the status label text.
    ''' </summary>
    Private Sub fmeBotoes_MouseMove(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
        labelStatus.Text = ""
    End Sub

    Private Sub frmArrec_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    Private Sub mfgAbertas_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgAbertas.ClickEvent
        ' Row 0 is the header, so highlighting is enabled only once at least one data row exists.
        If mfgAbertas.Rows > 1 Then
            mfgAbertas.HighLight = MSFlexGridLib.HighLightSettings.flexHighlightAlways
        End If
    End Sub

    Private Sub mfgAbertas_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgAbertas.DblClick
        Try
            With mfgAbertas
                If .Rows > 1 Then
                    ' Column 3 is passed as the first argument. The column 0 period in MM/yyyy
                    ' form is reparsed and reordered to yyyyMM. A cell not in that exact form
                    ' makes ParseExact throw, and the catch below reports it.
                    ImprimeFatura(.get_TextMatrix(.Row, 3), _
                            Date.ParseExact(.get_TextMatrix(.Row, 0), "MM/yyyy", CultureInfo.InvariantCulture).ToString("yyyyMM"), _
                           False)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: mfgAbertas_DblClick" _
                     & vbNullString, "Aviso de Erro", _
                       MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
        End Try
    End Sub

    Private Sub mfgReserva_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgReserva.ClickEvent
        If mfgReserva.Rows > 1 Then
            mfgReserva.HighLight = MSFlexGridLib.HighLightSettings.flexHighlightAlways
        End If
    End Sub

    Private Sub mfgReserva_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgReserva.DblClick
        Try
            With mfgReserva
                If .Rows > 1 Then
                    ' Same handling as the open-invoice grid: column 3, the column 0 period
                    ' converted from MM/yyyy to yyyyMM, and False.
                    ImprimeFatura(.get_TextMatrix(.Row, 3), _
                            Date.ParseExact(.get_TextMatrix(.Row, 0), "MM/yyyy", CultureInfo.InvariantCulture).ToString("yyyyMM"), _
                           False)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: mfgReserva_DblClick" _
                     & vbNullString, "Aviso de Erro", _
                       MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
        End Try
    End Sub

    Private Sub mfgPagas_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgPagas.ClickEvent
        If mfgPagas.Rows > 1 Then
            mfgPagas.HighLight = MSFlexGridLib.HighLightSettings.flexHighlightAlways
        End If
    End Sub

    Private Sub mfgPagas_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgPagas.DblClick
        Try
            With mfgPagas
                If .Rows > 1 Then
                    ' Same handling as the other two grids, applied to the paid-invoice grid.
                    ImprimeFatura(.get_TextMatrix(.Row, 3), _
                            Date.ParseExact(.get_TextMatrix(.Row, 0), "MM/yyyy", CultureInfo.InvariantCulture).ToString("yyyyMM"), _
                           False)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: mfgPagas_DblClick" _
                     & vbNullString, "Aviso de Erro", _
                       MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the contents of mfgFaturas with one row per nf record matching the given period and
    ''' number. Columns hold dates, item values, class, total, bank, the number, the period and the
    ''' deadline. The function never assigns a return value.
    ''' </summary>
    Private Function encheInfosFat(ByVal astrMesAno As String, ByVal adblNumNf As Double)
        Try
            Dim datDataVenc As Date
            Dim datDataPag As Date
            Dim datDataApr As Date
            Dim datDataPrazo As Date
            Dim strItens As String
            Dim strCodclas As String
            Dim dblVlrTotal As Double
            Dim dblVlrLiquido As Double
            Dim intBanArrec As Integer
            Dim strSQL As String

            With mfgFaturas
                ' Resetting Rows to 1 drops earlier data rows so only this invoice's records show.
                ' Redraw stays off while rows are added.
                .Rows = 1
                .Redraw = False
            End With
            strSQL = ""
            strSQL = strSQL & "SELECT * "
            strSQL = strSQL & "  FROM `nf` "
            strSQL = strSQL & " WHERE `nf`.`mesano` = '" & Replace(Replace(astrMesAno, "\", "\\"), "'", "''") & "' "
            ' The number is concatenated unquoted, so it is written in its text form as a numeric
            ' literal.
            strSQL = strSQL & "   AND `nf`.`numnf`  = " & adblNumNf

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each row As DataRow In dt.Rows
                    ' A null date becomes the 1900-01-01 marker, which is converted to Date on
                    ' assignment.
                    datDataVenc = IIf(IsDBNull(row("datavenc")), "1900-01-01", row("datavenc"))
                    datDataPag = IIf(IsDBNull(row("datapag")), "1900-01-01", row("datapag"))
                    datDataApr = IIf(IsDBNull(row("dataapr")), "1900-01-01", row("dataapr"))
                    datDataPrazo = IIf(IsDBNull(row("dataprazo")), "1900-01-01", row("dataprazo"))
                    strItens = Trim(IIf(IsDBNull(row("itensserv")), "", row("itensserv")))
                    strCodclas = Trim(IIf(IsDBNull(row("codclas")), "", row("codclas")))
                    dblVlrTotal = IIf(IsDBNull(row("valortot")), 0, row("valortot"))
                    dblVlrLiquido = IIf(IsDBNull(row("valorliq")), 0, row("valorliq"))
                    intBanArrec = IIf(IsDBNull(row("banarrec")), 0, row("banarrec"))

                    ' A positive liquid value that differs from the total replaces it. For
                    ' example, total 150 and liquid 120 shows 120, while liquid 0 keeps 150.
                    If dblVlrLiquido > 0 And dblVlrLiquido <> dblVlrTotal Then
                        dblVlrTotal = dblVlrLiquido
                    End If
                    With mfgFaturas
                        .Rows = .Rows + 1
                        ' Null due, approval and payment dates display as 01/01/1900, because only
                        ' the deadline column checks for the marker. In the VB6 pattern, mm means
                        ' month.
                        .set_TextMatrix(.Rows - 1, 0, VB6.Format(datDataVenc, "dd/mm/yyyy"))
                        .set_TextMatrix(.Rows - 1, 1, VB6.Format(datDataApr, "dd/mm/yyyy"))
                        ' Columns 2–9 and 12 each hold what BuscaVlrItem returns for the item list
                        ' and a fixed item code.
                        .set_TextMatrix(.Rows - 1, 2, BuscaVlrItem(strItens, "0302040005"))
                        .set_TextMatrix(.Rows - 1, 3, BuscaVlrItem(strItens, "0302040004"))
                        .set_TextMatrix(.Rows - 1, 4, BuscaVlrItem(strItens, "0302030009"))
                        .set_TextMatrix(.Rows - 1, 5, BuscaVlrItem(strItens, "0302030002"))
                        .set_TextMatrix(.Rows - 1, 6, BuscaVlrItem(strItens, "0302990011"))
                        .set_TextMatrix(.Rows - 1, 7, BuscaVlrItem(strItens, "0302990007"))
                        .set_TextMatrix(.Rows - 1, 8, BuscaVlrItem(strItens, "0302010006"))
                        .set_TextMatrix(.Rows - 1, 9, BuscaVlrItem(strItens, "0302990006"))
                        .set_TextMatrix(.Rows - 1, 10, strCodclas)
                        ' The Standard format gives two decimals with the current culture's
                        ' separators.
                        .set_TextMatrix(.Rows - 1, 11, VB6.Format(dblVlrTotal, "Standard"))
                        .set_TextMatrix(.Rows - 1, 12, BuscaVlrItem(strItens, "0302990002"))
                        .set_TextMatrix(.Rows - 1, 13, VB6.Format(datDataPag, "dd/mm/yyyy"))
                        .set_TextMatrix(.Rows - 1, 14, intBanArrec)
                        .set_TextMatrix(.Rows - 1, 15, adblNumNf)
                        .set_TextMatrix(.Rows - 1, 16, astrMesAno)
                        ' The deadline shows blank when it equals the marker. Day and month are
                        ' both 1, so CDate reads the literal the same way in either date order.
                        .set_TextMatrix(.Rows - 1, 17, IIf(datDataPrazo <> CDate("01/01/1900"), VB6.Format(datDataPrazo, "dd/mm/yyyy"), ""))
                    End With
                Next
            End If
            dt = Nothing
            ' Turning Redraw back on repaints the grid with all the added rows at once.
            mfgFaturas.Redraw = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: encheInfosFat" _
                     & vbNullString, "Aviso de Erro", _
                       MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
        End Try
    End Function

End Class
