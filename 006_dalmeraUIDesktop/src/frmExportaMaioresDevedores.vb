' Lists overdue notes as of a base date in a grid, one row per zona/livro/conta account, and
' exports a chosen range of those rows to a semicolon-separated text file. Load sets the date,
' builds the empty grid header and fills the class and tariff-group check lists. cmdProcessar
' builds SQL from the date and the checked filters, queries through the repository, merges the
' returned notes per account while summing their values, then sorts on a hidden key, numbers the
' Seq column and presets the range boxes. cmdArquivo chooses the target path, and cmdExporta
' writes the header plus the rows in range, so it depends on a processing run having filled the
' grid first. LigDesCampos disables the inputs while either long action runs.
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmExportaMaioresDevedores
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Suggests a file in the application's folder named "Listagem_" plus the value of BuscaDataBD
    ''' formatted as a timestamp, with the CSV extension. It then copies the dialog's FileName into
    ''' txtArquivo, which cmdExporta later opens.
    ''' </summary>
    Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
        Try
            dialArqOpen.DefaultExt = "CSV"
            ' The filter string "|*.CSV" gives a single entry with an empty description whose
            ' pattern is *.CSV.
            dialArqOpen.Filter = "|" & "*." & dialArqOpen.DefaultExt

            dialArqOpen.FileName = My.Application.Info.DirectoryPath & "\Listagem_" & VB6.Format(BuscaDataBD(), "yyyymmddHHMMSS") & "." & dialArqOpen.DefaultExt
            dialArqOpen.Title = "Arquivo de exportação maiores devedores"
            ' The dialog result is not checked, so txtArquivo receives whatever FileName holds
            ' afterwards, including the suggested name when the dialog is cancelled.
            dialArqOpen.ShowDialog()
            txtArquivo.Text = dialArqOpen.FileName
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one text line per exported grid row: row 0 (the headers) always, plus the rows whose
    ''' index lies between txtSeqIni and txtSeqFim inclusive. cmdProcessar sets column 0 of row n to
    ''' n, so these bounds are both row indices and Seq values. Controls are disabled during the
    ''' write and re-enabled on the success, empty-path and error paths.
    ''' </summary>
    Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click
        Dim lintArq As Short
        Dim lstrSaida As String
        Dim lintLoop As Integer
        Dim lintLoop2 As Integer

        LigDesCampos(False)
        Try
            ' A blank path writes nothing and only shows the message in the Else branch.
            If Trim(txtArquivo.Text) <> "" Then
                'Abre o arquivo para gravação
                lintArq = FreeFile()
                ' OpenMode.Output creates the file or overwrites an existing one.
                FileOpen(lintArq, txtArquivo.Text, OpenMode.Output)

                With mfgDados
                    For lintLoop = 0 To .Rows - 1
                        ' For example, with bounds 3 and 5 the file holds the header line followed
                        ' by rows 3, 4 and 5.
                        If lintLoop = 0 Or (lintLoop >= CInt(txtSeqIni.Text) And lintLoop <= CInt(txtSeqFim.Text)) Then
                            lstrSaida = ""
                            For lintLoop2 = 0 To .Cols - 1
                                ' Zero-width columns are skipped, which leaves out column 14 (the
                                ' hidden sort key set up in MontaGrade). Every exported field, the
                                ' last included, is followed by a semicolon.
                                If .get_ColWidth(lintLoop2) <> 0 Then
                                    ' Column 4 can hold several notes separated by line breaks
                                    ' (see cmdProcessar), so it is wrapped in double quotes to
                                    ' keep it as one field spanning lines.
                                    If lintLoop2 = 4 Then
                                        lstrSaida = lstrSaida & """" & .get_TextMatrix(lintLoop, lintLoop2) & """" & ";"
                                    Else
                                        lstrSaida = lstrSaida & .get_TextMatrix(lintLoop, lintLoop2) & ";"
                                    End If
                                End If
                            Next
                            PrintLine(lintArq, lstrSaida)
                        End If
                    Next
                End With

                'Fecha o arquivo
                FileClose(lintArq)
                MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
            Else
                MsgBox("Você precisa selecionar o caminho e o arquivo para exportação!", MsgBoxStyle.Information, "Mensagem do Sistema")
            End If
            LigDesCampos(True)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExporta_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            LigDesCampos(True)
        End Try
    End Sub

    ''' <summary>
    ''' Resets mfgDados to a single header row with 15 columns, setting each header text and width.
    ''' It is called on Load and at the start of every processing run, so earlier results are
    ''' discarded. Column 11 later holds the formatted running total per account. Column 14, with
    ''' width 0, holds the hidden numeric sort key, and because cmdExporta skips zero-width columns
    ''' that key never reaches the file.
    ''' </summary>
    Private Sub MontaGrade()
        Try
            With mfgDados
                ' Rows = 1 keeps only row 0, which the rest of the code treats as the header row;
                ' Clear then wipes any text left from a previous run.
                .Rows = 1
                .Cols = 15
                .Clear()
                ' Redraw stays off while the columns are configured and is turned back on at the
                ' end, so the grid repaints once.
                .Redraw = False
                .set_ColWidth(0, 700)
                .set_TextMatrix(0, 0, "Seq")
                .set_ColWidth(1, 500)
                .set_TextMatrix(0, 1, "Zona")
                .set_ColWidth(2, 500)
                .set_TextMatrix(0, 2, "Livro")
                .set_ColWidth(3, 700)
                .set_TextMatrix(0, 3, "Conta")
                .set_ColWidth(4, 2000)
                .set_TextMatrix(0, 4, "Faturas")
                .set_ColWidth(5, 3500)
                .set_TextMatrix(0, 5, "Nome")
                .set_ColWidth(6, 1750)
                .set_TextMatrix(0, 6, "Logradouro")
                .set_ColWidth(7, 1500)
                .set_TextMatrix(0, 7, "Bairro")
                .set_ColWidth(8, 1200)
                .set_TextMatrix(0, 8, "Cidade")
                .set_ColWidth(9, 300)
                .set_TextMatrix(0, 9, "UF")
                .set_ColWidth(10, 950)
                .set_TextMatrix(0, 10, "CEP")
                .set_ColWidth(11, 1200)
                .set_TextMatrix(0, 11, "Valor")
                .set_ColWidth(12, 1200)
                .set_TextMatrix(0, 12, "Classe")
                .set_ColWidth(13, 1200)
                .set_TextMatrix(0, 13, "Grupo")
                .set_ColWidth(14, 0)
                .set_TextMatrix(0, 14, "Ordena")
                .Redraw = True
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds a SQL query for notes overdue at dtpBase, with optional class and tariff-group
    ''' filters taken from the two list views, and runs it through
    ''' repositorioAtualizaBancoDados.Consultar. The returned notes are folded into one grid row per
    ''' zona/livro/conta. Each account row gets the client data of its first note, a multi-line list
    ''' of all its notes and their summed value. The grid is then sorted on the hidden key,
    ''' numbered, and the export range is preset to cover every row.
    ''' </summary>
    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
        Dim larsDados As System.Data.DataTable
        Dim larsAux As System.Data.DataRow
        Dim lintLin As Integer
        Dim lintLinAchou As Integer
        Dim lblnAchou As Boolean
        Dim lstrZona As String
        Dim lstrLivro As String
        Dim lstrConta As String
        Dim ldbNota As Double
        Dim lstrMesAno As String
        Dim ldbValor As Double
        Dim ldatVencimento As Date
        Dim lstrNomeCli As String
        Dim lstrendCli As String
        Dim lstrNumCli As String
        Dim lstrComplementoCli As String
        Dim lstrQuadraCli As String
        Dim lstrLoteCli As String
        Dim lstrBairroCli As String
        Dim lstrCidadeCli As String
        Dim lstrUFCli As String
        Dim lstrCEPCli As String
        Dim lstrClasse As String
        Dim lstrGrupo As String
        Dim lobjEntidade As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim lobjRepositorio As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim lstrSql As String
        Dim lstrClas As String
        Dim iloop As Short
        Dim lstrGrupoTar As String

        Try
            LigDesCampos(False)
            MontaGrade()
            ' Grid painting stays suspended while the rows are added and is turned back on once
            ' the loop ends.
            mfgDados.Redraw = False
            'Verifica Classes
            'Busca campos condição
            lstrClas = ""
            ' Items(1) acts as the "all" switch. When it is checked, no class condition is added.
            ' Otherwise each checked item from index 2 onward adds one OR term, so the items at
            ' index 0 and 1 never contribute a term themselves.
            With lvsClasses
                If Not .Items(1).Checked Then
                    lstrClas = " AND ("
                    For iloop = 2 To .Items.Count - 1 Step 1
                        If .Items(iloop).Checked Then
                            ' Each term compares a leading part of nf.codclas with the operator
                            ' and value kept in the item's hidden second column. The length of
                            ' that part is the trimmed length of the condition after Str_Retira
                            ' with "<=", so a stored " = 61" yields a term like
                            ' LEFT(`nf`.`codclas`,n) = 61 OR.
                            lstrClas = lstrClas & " LEFT(`nf`.`codclas`," & Len(Trim(Str_Retira(.Items(iloop).SubItems(1).Text, "<=", ""))) & ")" & .Items(iloop).SubItems(1).Text & " OR "
                        End If
                    Next iloop
                    If lstrClas = " (" Then lstrClas = ""
                    ' Cutting the last three characters removes the "OR " of the last term before
                    ' the parenthesis closes, e.g. " AND ( LEFT(...) = 4 OR " becomes " AND (
                    ' LEFT(...) = 4 ) ".
                    lstrClas = Microsoft.VisualBasic.Left(lstrClas, Len(lstrClas) - 3) & ") "
                Else
                    lstrClas = ""
                End If

            End With

            'Valida grupo tarifário
            lstrGrupoTar = ""
            With lvsGrupoTar
                ' Tariff groups follow the same pattern. When Items(1) is unchecked, the quoted
                ' codes of the checked items from index 2 onward fill an IN list compared with
                ' characters 3 and 4 of nf.ta. These are the same two characters that are later
                ' mapped to group names.
                If Not .Items(1).Checked Then
                    lstrGrupoTar = " AND MID(`nf`.`ta`, 3, 2) IN("
                    For iloop = 2 To .Items.Count - 1 Step 1
                        If .Items(iloop).Checked Then
                            lstrGrupoTar = lstrGrupoTar & .Items(iloop).SubItems(1).Text & ","
                        End If
                    Next iloop
                    ' Dropping the final comma closes the list, e.g. "IN('AS','AA'," becomes
                    ' "IN('AS','AA')".
                    lstrGrupoTar = Microsoft.VisualBasic.Left(lstrGrupoTar, Len(lstrGrupoTar) - 1) & ")"
                End If
            End With

            'Busca as notas
            lstrSql = ""
            ' valortotal uses the net value valorliq when it is positive and falls back to
            ' valortot otherwise. Each client field comes from uc_faturamento and falls back to
            ' consum when the joined value is null.
            lstrSql = lstrSql & "SELECT nf.zona, nf.livro, nf.conta, nf.numnf, nf.mesano, if(nf.valorliq>0,nf.valorliq,nf.valortot) AS valortotal, nf.datavenc, nf.codclas, nf.ta, nf.grupo, " & vbNewLine
            lstrSql = lstrSql & "       IFNULL(uc_faturamento.`nome`,consum.nome) AS nomeuc," & vbNewLine
            lstrSql = lstrSql & "       IFNULL(uc_faturamento.`end`,consum.end) AS enduc," & vbNewLine
            lstrSql = lstrSql & "       IFNULL(uc_faturamento.`numero`,consum.numero) AS numerouc," & vbNewLine
            lstrSql = lstrSql & "       IFNULL(uc_faturamento.`complement`,consum.complement) AS complementuc," & vbNewLine
            lstrSql = lstrSql & "       IFNULL(uc_faturamento.`quadra`,consum.quadra) AS quadrauc," & vbNewLine
            lstrSql = lstrSql & "       IFNULL(uc_faturamento.lote,consum.lote) AS loteuc," & vbNewLine
            lstrSql = lstrSql & "       IFNULL(uc_faturamento.bairro,consum.bairro) AS bairrouc," & vbNewLine
            lstrSql = lstrSql & "       IFNULL(uc_faturamento.cidade,consum.cidade) AS cidadeuc," & vbNewLine
            lstrSql = lstrSql & "       IFNULL(uc_faturamento.uf,consum.uf) AS ufuc," & vbNewLine
            lstrSql = lstrSql & "       IFNULL(uc_faturamento.`cep`,consum.cep) AS cepuc  " & vbNewLine
            lstrSql = lstrSql & "  FROM nf " & vbNewLine
            ' The uc_faturamento join also requires nf.grupo to equal the third character of the
            ' unit's ta, so a unit row for another group is not joined.
            lstrSql = lstrSql & "  LEFT JOIN uc_faturamento ON(uc_faturamento.id = nf.unid_id AND uc_faturamento.cons_id = nf.cons_id AND nf.grupo = MID(uc_faturamento.ta,3,1))" & vbNewLine
            lstrSql = lstrSql & "  LEFT JOIN consum ON(consum.consreg = nf.cons_id)" & vbNewLine
            ' Only notes whose reference month (yyyymm) is not after the base month are
            ' considered.
            lstrSql = lstrSql & " WHERE nf.mesano_ref <= " & VB6.Format(dtpBase.Value, "yyyymm") & vbNewLine

            ' A note with status P drops out only if datapag is on or before the base date, and
            ' one with status C only if datast is. Notes settled after the base date therefore
            ' still count as open at that date.
            lstrSql = lstrSql & "   AND (nf.flgst <> 'P' OR (nf.flgst = 'P' AND nf.datapag > '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "'))" & vbNewLine
            lstrSql = lstrSql & "   AND (nf.flgst <> 'C' OR (nf.flgst = 'C' AND nf.datast > '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "'))" & vbNewLine
            ' Likewise a unit cut or disconnected only after that date (or never) keeps its debts.
            lstrSql = lstrSql & "   AND (IFNULL(uc_faturamento.`situacao`,'I') <> 'C' OR IFNULL(uc_faturamento.`data_corte`,'" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "') > '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "') " & vbNewLine
            lstrSql = lstrSql & "   AND (IFNULL(uc_faturamento.`situacao`,'I') <> 'D' OR IFNULL(uc_faturamento.`data_desligamento`,'" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "') > '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "')  " & vbNewLine

            lstrSql = lstrSql & "   AND (IFNULL(uc_faturamento.`situacao`,'I') <> 'I')"

            ' Only notes already past due at the base date remain, with the due date strictly
            ' before it.
            lstrSql = lstrSql & "   AND nf.datavenc < '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "' " & vbNewLine
            lstrSql = lstrSql & lstrClas & vbNewLine
            lstrSql = lstrSql & lstrGrupoTar & vbNewLine
            ' Ordering by account and then by value descending delivers each account's notes
            ' together, largest first. The row created for an account therefore carries the client
            ' data of its largest note, and its list in column 4 runs from the highest value to
            ' the lowest.
            lstrSql = lstrSql & " ORDER BY nf.zona ASC, nf.livro ASC, nf.conta ASC, valortotal DESC"

            lobjEntidade.QUERY_NAME = lstrSql
            ' The SQL text reaches the repository through QUERY_NAME, and the returned table
            ' drives the rest of the run.
            larsDados = lobjRepositorio.Consultar(lobjEntidade)
            If larsDados.Rows.Count > 0 Then
                'Inicia a Barra de Progresso
                BarraProgresso(Me.ProgressBarDevedores, Me.lblPercDevedores, Me.lblInfoDevedores, 0, larsDados.Rows.Count, " Maiores Devedores ")

                For Each larsAux In larsDados.Rows
                    ' Null columns become empty text or zero before use, so missing client data
                    ' shows as blank cells.
                    lstrZona = Trim(CStr(IIf(IsDBNull(larsAux("zona")), "", larsAux("zona"))))
                    lstrLivro = Trim(CStr(IIf(IsDBNull(larsAux("livro")), "", larsAux("livro"))))
                    lstrConta = Trim(CStr(IIf(IsDBNull(larsAux("conta")), "", larsAux("conta"))))
                    ldbNota = CDbl(IIf(IsDBNull(larsAux("numnf")), 0, larsAux("numnf")))
                    lstrMesAno = Trim(CStr(IIf(IsDBNull(larsAux("mesano")), "", larsAux("mesano"))))
                    ldbValor = CDbl(IIf(IsDBNull(larsAux("valortotal")), 0, larsAux("valortotal")))
                    ldatVencimento = CDate(IIf(IsDBNull(larsAux("datavenc")), "", larsAux("datavenc")))
                    lstrNomeCli = Trim(CStr(IIf(IsDBNull(larsAux("nomeuc")), "", larsAux("nomeuc"))))
                    lstrendCli = Trim(CStr(IIf(IsDBNull(larsAux("enduc")), "", larsAux("enduc"))))
                    lstrNumCli = Trim(CStr(IIf(IsDBNull(larsAux("numerouc")), "", larsAux("numerouc"))))
                    lstrComplementoCli = Trim(CStr(IIf(IsDBNull(larsAux("complementuc")), "", larsAux("complementuc"))))
                    lstrQuadraCli = Trim(CStr(IIf(IsDBNull(larsAux("quadrauc")), "", larsAux("quadrauc"))))
                    lstrLoteCli = Trim(CStr(IIf(IsDBNull(larsAux("loteuc")), "", larsAux("loteuc"))))
                    lstrBairroCli = Trim(CStr(IIf(IsDBNull(larsAux("bairrouc")), "", larsAux("bairrouc"))))
                    lstrCidadeCli = Trim(CStr(IIf(IsDBNull(larsAux("cidadeuc")), "", larsAux("cidadeuc"))))
                    lstrUFCli = Trim(CStr(IIf(IsDBNull(larsAux("ufuc")), "", larsAux("ufuc"))))
                    lstrCEPCli = Trim(CStr(IIf(IsDBNull(larsAux("cepuc")), "", larsAux("cepuc"))))
                    ' A non-empty CEP is rebuilt from its first two, next three and last three
                    ' characters, e.g. "74000123" becomes "74.000-123".
                    If Len(lstrCEPCli) > 0 Then lstrCEPCli = Microsoft.VisualBasic.Left(lstrCEPCli, 2) & "." & Mid(lstrCEPCli, 3, 3) & "-" & Microsoft.VisualBasic.Right(lstrCEPCli, 3)
                    lstrClasse = Trim(CStr(IIf(IsDBNull(larsAux("codclas")), "", larsAux("codclas"))))
                    ' Characters 3 and 4 of ta give the group code; a null ta is read as "01B1",
                    ' which yields "B1".
                    lstrGrupo = Mid(Trim(CStr(IIf(IsDBNull(larsAux("ta")), "01B1", larsAux("ta")))), 3, 2)

                    ' The tests run in order. The numeric "< 4" test takes first digits 0 to 3,
                    ' and the two-digit codes 61 to 64 are checked before the single digits 7 and
                    ' 8. Anything else, such as a code starting with 65, becomes "Indefinido".
                    If Microsoft.VisualBasic.Left(lstrClasse, 1) = "9" Then
                        lstrClasse = "Residencial"
                    ElseIf Microsoft.VisualBasic.Left(lstrClasse, 1) + 0 < 4 Then
                        lstrClasse = "Industrial"
                    ElseIf Microsoft.VisualBasic.Left(lstrClasse, 1) = "4" Then
                        lstrClasse = "Comercial"
                    ElseIf Microsoft.VisualBasic.Left(lstrClasse, 1) = "5" Then
                        lstrClasse = "Rural"
                    ElseIf Microsoft.VisualBasic.Left(lstrClasse, 2) = "61" Then
                        lstrClasse = "Poder Público Municipal"
                    ElseIf Microsoft.VisualBasic.Left(lstrClasse, 2) = "62" Then
                        lstrClasse = "Poder Público Estadual"
                    ElseIf Microsoft.VisualBasic.Left(lstrClasse, 2) = "63" Then
                        lstrClasse = "Poder Público Federal"
                    ElseIf Microsoft.VisualBasic.Left(lstrClasse, 2) = "64" Then
                        lstrClasse = "Iluminação Pública"
                    ElseIf Microsoft.VisualBasic.Left(lstrClasse, 1) = "7" Then
                        lstrClasse = "Serviço Púplico"
                    ElseIf Microsoft.VisualBasic.Left(lstrClasse, 1) = "8" Then
                        lstrClasse = "Consumo Próprio"
                    Else
                        lstrClasse = "Indefinido"
                    End If


                    ' Any two-character code not listed here, for example "A3", is shown as
                    ' "Indefinido".
                    If lstrGrupo = "A4" Then
                        lstrGrupo = "Convencional"
                    ElseIf lstrGrupo = "AS" Then
                        lstrGrupo = "Convencional Suprimento"
                    ElseIf lstrGrupo = "AA" Then
                        lstrGrupo = "Horo Sazonal Azul"
                    ElseIf lstrGrupo = "AV" Then
                        lstrGrupo = "Horo Sazonal Verde"
                    ElseIf lstrGrupo = "AL" Then
                        lstrGrupo = "Consumidor Livre"
                    ElseIf lstrGrupo = "AP" Then
                        lstrGrupo = "Auto Produtor"
                    ElseIf lstrGrupo = "B1" Then
                        lstrGrupo = "Residencial e Baixa Renda"
                    ElseIf lstrGrupo = "B2" Then
                        lstrGrupo = "Rural"
                    ElseIf lstrGrupo = "B3" Then
                        lstrGrupo = "Demais Classes"
                    ElseIf lstrGrupo = "B4" Then
                        lstrGrupo = "Iluminação Pública"
                    Else
                        lstrGrupo = "Indefinido"
                    End If

                    'Verifica se a conta já esta na grade
                    With mfgDados
                        lblnAchou = False
                        ' The first grid row whose zona, livro and conta all match is used.
                        ' Setting lintLin to the last index makes Next end the loop right after
                        ' that match.
                        For lintLin = 0 To .Rows - 1
                            If .get_TextMatrix(lintLin, 1) = lstrZona And .get_TextMatrix(lintLin, 2) = lstrLivro And .get_TextMatrix(lintLin, 3) = lstrConta Then
                                lintLinAchou = lintLin
                                lintLin = .Rows - 1
                                lblnAchou = True
                            End If
                        Next
                        'Se não achou adiciona
                        If Not lblnAchou Then
                            .Rows = .Rows + 1
                            lintLinAchou = .Rows - 1
                            .set_TextMatrix(lintLinAchou, 1, lstrZona)
                            .set_TextMatrix(lintLinAchou, 2, lstrLivro)
                            .set_TextMatrix(lintLinAchou, 3, lstrConta)
                            ' The note number is padded to nine digits (1234 becomes "000001234")
                            ' and followed by the month, the due date and the value with two
                            ' decimals.
                            .set_TextMatrix(lintLinAchou, 4, "Nº Nota Fiscal: " & VB6.Format(ldbNota, "000000000") & " de " & lstrMesAno & " - Vencimento: " & VB6.Format(ldatVencimento, "dd/mm/yyyy") & " - R$ " & FormatNumber(ldbValor, 2))
                            .set_TextMatrix(lintLinAchou, 5, lstrNomeCli)
                            ' Number, complement, block and lot are appended only when non-empty,
                            ' e.g. "Rua A,10 Q: 3 L: 5".
                            .set_TextMatrix(lintLinAchou, 6, lstrendCli & IIf(Len(lstrNumCli) > 0, "," & lstrNumCli, "") & IIf(Len(lstrComplementoCli) > 0, " - " & lstrComplementoCli, "") & IIf(Len(lstrQuadraCli) > 0, " Q: " & lstrQuadraCli, "") & IIf(Len(lstrLoteCli) > 0, " L: " & lstrLoteCli, ""))
                            .set_TextMatrix(lintLinAchou, 7, lstrBairroCli)
                            .set_TextMatrix(lintLinAchou, 8, lstrCidadeCli)
                            .set_TextMatrix(lintLinAchou, 9, lstrUFCli)
                            .set_TextMatrix(lintLinAchou, 10, lstrCEPCli)
                            .set_TextMatrix(lintLinAchou, 12, lstrClasse)
                            .set_TextMatrix(lintLinAchou, 13, lstrGrupo)
                        Else
                            ' Each further note of the same account goes on a new line in column
                            ' 4, so the cell becomes a multi-line list.
                            .set_TextMatrix(lintLinAchou, 4, .get_TextMatrix(lintLinAchou, 4) & vbNewLine & "Nº Nota Fiscal: " & VB6.Format(ldbNota, "000000000") & " de " & lstrMesAno & " - Vencimento: " & VB6.Format(ldatVencimento, "dd/mm/yyyy") & " - R$ " & FormatNumber(ldbValor, 2))
                        End If

                        ' Column 11 is a running total kept as formatted text. An empty cell
                        ' counts as 0, and the new value is added and reformatted with two
                        ' decimals, so 100.00 then 50.25 gives 150.25.
                        .set_TextMatrix(lintLinAchou, 11, FormatNumber(CDbl(IIf(.get_TextMatrix(lintLinAchou, 11) = "", 0, .get_TextMatrix(lintLinAchou, 11))) + ldbValor, 2))
                        ' Column 14 stores the total times 100 (150.25 becomes 15025) as the
                        ' hidden numeric key for the sort below.
                        .set_TextMatrix(lintLinAchou, 14, CStr(CDbl(.get_TextMatrix(lintLinAchou, 11)) * 100))

                    End With

                    'Atualiza a Progressbar
                    BarraProgresso(Me.ProgressBarDevedores, Me.lblPercDevedores, Me.lblInfoDevedores, 1, larsDados.Rows.Count, " Maiores Devedores ")
                Next
                mfgDados.Redraw = True
                LigDesCampos(True)
                mfgDados.Redraw = True
                LigDesCampos(True)
                mfgDados.Redraw = True
                LigDesCampos(True)
                ' Col selects column 14 as the sort key before Sort is set. The Seq numbers are
                ' written only afterwards, so they follow the sorted order, starting at 1 below
                ' the header.
                With mfgDados
                    .Redraw = False
                    .Col = 14
                    .Sort = 4
                    .Redraw = True
                    For lintLin = 1 To .Rows - 1 Step 1
                        .set_TextMatrix(lintLin, 0, CStr(lintLin))
                    Next
                    ' The export range defaults to the first and last Seq, covering every account
                    ' row.
                    txtSeqIni.Text = .get_TextMatrix(1, 0)
                    txtSeqFim.Text = .get_TextMatrix(.Rows - 1, 0)
                End With
            Else
                ' With no matching notes the grid keeps only the header left by MontaGrade.
                MessageBox.Show("Não foram encontrados Registros !", "Aviso do Sistema", MessageBoxButtons.OK, MessageBoxIcon.Error)
                LigDesCampos(True)
            End If
        Catch ex As Exception
            ' Any exception ends the run and re-enables the controls so the form stays usable.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            LigDesCampos(True)
        End Try

    End Sub

    ''' <summary>
    ''' Esc runs the close button's handler and Enter is passed to TabEnter. Whatever KeyAscii holds
    ''' afterwards is written back to the event, and a zero marks the key as handled so it goes no
    ''' further.
    ''' </summary>
    Private Sub frmExortaMaioresDevedores_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            If KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmExortaMaioresDevedores_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' Sets the base date to the current date and time, builds the empty grid header and fills both
    ''' filter lists before any processing can run.
    ''' </summary>
    Private Sub frmExortaMaioresDevedores_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            dtpBase.Value = Date.Now

            'Monta a Grid
            MontaGrade()

            'Carrega Classe
            CarregaClasses(Me.lvsClasses)

            'Carrega Grupos e Tarifas
            CarregaGrupoTar(Me.lvsGrupoTar)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmExortaMaioresDevedores_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' Selecting the whole text on entry lets the next digits typed replace the previous value;
    ''' txtSeqIni_Enter does the same.
    ''' </summary>
    Private Sub txtSeqFim_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSeqFim.Enter
        Try
            With txtSeqFim
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtSeqFim_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    Private Sub txtSeqIni_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSeqIni.Enter
        Try
            With txtSeqIni
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtSeqIni_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Clamps the end sequence down to the Seq in the grid's last row; for example, typing 900 with
    ''' 250 account rows leaves 250. Only the upper bound is checked here.
    ''' </summary>
    Private Sub txtSeqFim_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSeqFim.Leave
        Try
            With txtSeqFim
                If CInt(.Text) > CDbl(mfgDados.get_TextMatrix(mfgDados.Rows - 1, 0)) Then .Text = mfgDados.get_TextMatrix(mfgDados.Rows - 1, 0)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtSeqFim_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Only backspace (8) and the digits 0 to 9 (48 to 57) pass. Any other key becomes character 0
    ''' and is marked handled, so it never reaches the text box.
    ''' </summary>
    Private Sub txtSeqIni_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSeqIni.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtSeqIni_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same digit-only filter as txtSeqIni_KeyPress.
    ''' </summary>
    Private Sub txtSeqFim_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSeqFim.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtSeqFim_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Clears and refills the class list with one item per consumer class. Each item keeps its SQL
    ''' condition in the hidden second column, which cmdProcessar turns into a LEFT(`nf`.`codclas`,
    ''' n) term. Every item except the first is checked on load.
    ''' </summary>
    Private Sub CarregaClasses(ByRef alsvAuxiliar As System.Windows.Forms.ListView)
        Dim litmAuxItem As ListViewItem
        Dim lclmColClasse As ColumnHeader
        Dim lstrListaItens As String
        Dim lstrCampoChave As String
        Dim iloop As Integer

        Try
            'Carrega as Colunas do ListView Classes
            With alsvAuxiliar
                .Items.Clear()

                'Adiciona as colunas na listview
                If .Columns.Count <= 1 Then
                    lclmColClasse = .Columns.Add("", "Classe", CInt(VB6.TwipsToPixelsX(2600)))
                    lclmColClasse = .Columns.Add("", "Condição", CInt(VB6.TwipsToPixelsX(0)))
                End If

                'Preenche o itenns da listview para a coluna de classe
                litmAuxItem = .Items.Add("Residencial")
                ' A newly added item has only its own text as a subitem, so the Insert branch runs
                ' and places the condition at index 1.
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = " = 9"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, " = 9"))
                End If
                litmAuxItem = .Items.Add("Industrial")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = " < 4"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, " < 4"))
                End If
                .Items(.Items.Count - 1).Checked = True

                litmAuxItem = .Items.Add("Comercial")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = " = 4"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, " = 4"))
                End If
                .Items(.Items.Count - 1).Checked = True

                litmAuxItem = .Items.Add("Rural")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = " = 5"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, " = 5"))
                End If
                .Items(.Items.Count - 1).Checked = True

                litmAuxItem = .Items.Add("Poder Público Municipal")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = " = 61"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, " = 61"))
                End If
                .Items(.Items.Count - 1).Checked = True

                litmAuxItem = .Items.Add("Poder Público Estadual")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = " = 62"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, " = 62"))
                End If
                .Items(.Items.Count - 1).Checked = True

                litmAuxItem = .Items.Add("Poder Público Federal")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = " = 63"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, " = 63"))
                End If
                .Items(.Items.Count - 1).Checked = True

                litmAuxItem = .Items.Add("Iluminação Pública")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = " = 64"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, " = 64"))
                End If
                .Items(.Items.Count - 1).Checked = True

                litmAuxItem = .Items.Add("Serviço Púplico")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = " = 7"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, " = 7"))
                End If
                .Items(.Items.Count - 1).Checked = True

                litmAuxItem = .Items.Add("Consumo Próprio")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = " = 8"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, " = 8"))
                End If
                .Items(.Items.Count - 1).Checked = True


            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaClasses", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the tariff-group list the same way CarregaClasses builds the class list. Here the
    ''' hidden column holds the quoted two-character code that cmdProcessar places inside an IN
    ''' list, and every item except the first is checked on load.
    ''' </summary>
    Private Sub CarregaGrupoTar(ByRef alsvAuxiliar As System.Windows.Forms.ListView)
        Dim litmAuxItem As ListViewItem
        Dim lclmColGrupo As ColumnHeader
        Dim lstrListaItens As String
        Dim lstrCampoChave As String
        Dim iloop As Integer

        Try
            With alsvAuxiliar
                .Items.Clear()

                'Adiciona as colunas na listview
                If .Columns.Count <= 1 Then
                    lclmColGrupo = .Columns.Add("", "Grupo", CInt(VB6.TwipsToPixelsX(2600)))
                    lclmColGrupo = .Columns.Add("", "Condição", CInt(VB6.TwipsToPixelsX(0)))
                End If

                litmAuxItem = .Items.Add("A4 - Convencional")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = "'A4'"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "'A4'"))
                End If
                litmAuxItem = .Items.Add("AS - Convencional Suprimento")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = "'AS'"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "'AS'"))
                End If
                .Items(.Items.Count - 1).Checked = True

                litmAuxItem = .Items.Add("AA - Horo Sazonal Azul")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = "'AA'"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "'AA'"))
                End If
                .Items(.Items.Count - 1).Checked = True

                litmAuxItem = .Items.Add("AV - Horo Sazonal Verde")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = "'AV'"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "'AV'"))
                End If
                .Items(.Items.Count - 1).Checked = True

                litmAuxItem = .Items.Add("AL - Consumidor Livre")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = "'AL'"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "'AL'"))
                End If
                .Items(.Items.Count - 1).Checked = True

                litmAuxItem = .Items.Add("AP - Auto Produtor")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = "'AP'"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "'AP'"))
                End If
                .Items(.Items.Count - 1).Checked = True

                litmAuxItem = .Items.Add("B1 - Residencial e Baixa Renda")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = "'B1'"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "'B1'"))
                End If
                .Items(.Items.Count - 1).Checked = True

                litmAuxItem = .Items.Add("B2 - Rural")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = "'B2'"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "'B2'"))
                End If
                .Items(.Items.Count - 1).Checked = True

                litmAuxItem = .Items.Add("B3 - Demais Classes")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = "'B3'"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "'B3'"))
                End If
                .Items(.Items.Count - 1).Checked = True

                litmAuxItem = .Items.Add("B4 - Iluminação Pública")
                If litmAuxItem.SubItems.Count > 1 Then
                    litmAuxItem.SubItems(1).Text = "'B4'"
                Else
                    litmAuxItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "'B4'"))
                End If
                .Items(.Items.Count - 1).Checked = True

            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaGrupoTar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the lvsClasses check marks consistent with the Items(1) switch that cmdProcessar reads
    ''' to decide whether any class filter is added.
    ''' </summary>
    Private Sub lvsClasses_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lvsClasses.ItemCheck
        Try
            Dim litmAux As ListViewItem = lvsClasses.Items.Item(eventArgs.Index)
            Dim lItem As Short
            With lvsClasses
                ' The "Marcar Todas" item copies the state of Items(1) to every item from index 1.
                ' Unchecking any other item unchecks Items(1). ItemCheck comes before the change, so
                ' the new state is read from NewValue.
                If litmAux.Text = "Marcar Todas" Then
                    For lItem = 1 To .Items.Count - 1
                        .Items(lItem).Checked = .Items(1).Checked
                    Next
                Else
                    If eventArgs.NewValue = CheckState.Unchecked And eventArgs.Index <> 1 Then
                        .Items(1).Checked = False
                    End If
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvsClasses_ItemCheck", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors lvsClasses_ItemCheck for the tariff-group list. Setting Checked on items inside this
    ''' handler raises ItemCheck again for each changed item, and those nested calls run the Else
    ''' branch.
    ''' </summary>
    Private Sub lvsGrupoTar_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lvsGrupoTar.ItemCheck
        Try
            Dim litmAux As ListViewItem = lvsGrupoTar.Items.Item(eventArgs.Index)
            Dim lItem As Short
            With lvsGrupoTar
                If litmAux.Text = "Marcar Todas" Then
                    For lItem = 1 To .Items.Count - 1
                        .Items(lItem).Checked = .Items(1).Checked
                    Next
                Else
                    If eventArgs.NewValue = CheckState.Unchecked And eventArgs.Index <> 1 Then
                        .Items(1).Checked = False
                    End If
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvsGrupoTar_ItemCheck", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub LigDesCampos(ByVal ablnModo As Boolean)
        'Rotina executada para bloquear ou não os controles
        'ablnModo = True usuário pode uptar por algo, então tem que poder clicar em tudo
        'ablnModo = False clique único é pra evitar que o usuário execute o mesmo processo v
        'árias vezes sem necessidade
        Try
            'Bloqueia os Campos para inplementação
            Me.Cursor = IIf(ablnModo, System.Windows.Forms.Cursors.Arrow, System.Windows.Forms.Cursors.WaitCursor)

            ' The sequence and file text boxes are not in this list, so they stay editable while
            ' the form is busy.
            dtpBase.Enabled = ablnModo
            lvsClasses.Enabled = ablnModo
            lvsGrupoTar.Enabled = ablnModo
            cmdProcessar.Enabled = ablnModo
            cmdArquivo.Enabled = ablnModo
            cmdExporta.Enabled = ablnModo
            cmdFechar.Enabled = ablnModo

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDesCampos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try


    End Sub

End Class
