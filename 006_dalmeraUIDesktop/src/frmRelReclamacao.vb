' Builds a monthly complaint report for a chosen month and can export it as a semicolon-separated
' file. cmdProcessar_Click first calls MontaGrade to rebuild both grids, with one summary row per
' complaint type plus "Indefinido" and "Total" rows. It then counts billed units and reads the
' month's complaints, and for each one calls AdicionaGrade to update the summary row and appends a
' detail row to mfgReclamacao. TotalizaGrade then fills the last row. Every query goes through the
' shared objAtualizaBancoDados, whose QUERY_NAME is overwritten just before each Consultar call.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmRelReclamacao : Inherits System.Windows.Forms.Form
   Dim istrTamCol As String

   ''' <summary>
   ''' Shared query holder and repository; MontaGrade, BuscaQtdeUc and cmdProcessar_Click each set
   ''' QUERY_NAME and then call Consultar on this pair.
   ''' </summary>
   Private objAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
   Private repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

   Private objExecAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
   Private repositorioExecAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

   ''' <summary>
   ''' Result of the complaint-type query in MontaGrade.
   ''' </summary>
   Private dt As DataTable
   ''' <summary>
   ''' Complaints read by cmdProcessar_Click for the selected month.
   ''' </summary>
   Private dt1 As DataTable
   Private dt2 As DataTable
   Private dt3 As DataTable
   Private dt4 As DataTable
   ''' <summary>
   ''' Rows from `nf` whose count becomes the number of consumers.
   ''' </summary>
   Private dtInterno As DataTable

   ''' <summary>
   ''' Proposes a file named from the database timestamp in the application folder, then copies the
   ''' dialog's FileName into txtArquivo without checking the dialog result.
   ''' </summary>
   Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
      dialArqOpen.DefaultExt = "CSV"
      ' The filter has an empty description before the bar, so only the "*.CSV" pattern is
      ' offered.
      dialArqOpen.Filter = "|*." & dialArqOpen.DefaultExt
      dialArqOpen.FileName = My.Application.Info.DirectoryPath & "\" & "" & "Reclamacao_" & VB6.Format(BuscaDataBD, "YYYYMMDDHHNNSS") & "." & dialArqOpen.DefaultExt
      dialArqOpen.Title = "Arquivo de exportação do reclamações"
      dialArqOpen.ShowDialog()
      txtArquivo.Text = dialArqOpen.FileName
   End Sub

   Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click
      Dim strLinhaTxt As String
      Dim intNumArq As Short
      Dim intLinha, intColuna As Integer
      Dim uf As String

      ' An empty path stops the export before any control is disabled, so nothing needs
      ' re-enabling.
      If Trim(txtArquivo.Text) = "" Then
         MsgBox("Você deve selecionar um local e o nome do arquivo que deseja gravar!" & vbNewLine & "Ex: C:\" & "" & "Reclamacao_" & VB6.Format(BuscaDataBD, "YYYYMMDDHHNNSS") & ".CSV", MsgBoxStyle.Critical, "Mensagem do Sistema")
         Exit Sub
      End If

      ' Controls stay disabled, and the grids stop redrawing, until the whole file is written.
      Call LigDes(False)

      If Trim(txtArquivo.Text) <> "" Then
         intNumArq = FreeFile()
         FileOpen(intNumArq, txtArquivo.Text, OpenMode.Output)
         ' The first line holds the consumer count and the first day of the selected month, e.g.
         ' "Numero de Consumidores;2,000;01/MM/YYYY".
         PrintLine(intNumArq, "Numero de Consumidores;" & VB6.Format(txtNumCons.Text, "#,##0") & ";01/" & VB6.Format(dtpMesAno.Value, "MM/YYYY"))
         With mfgReclamacao
            ' Only a grid with at least one detail row is written; a header-only grid leaves the
            ' file with just the first line.
            If .Rows > 1 Then
               Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows - 1, " Gerando Arquivo ")
               ' The loop starts at row 0, so the column titles become the second line of the
               ' file; every cell, including the last, is followed by ";".
               For intLinha = 0 To .Rows - 1
                  strLinhaTxt = ""
                  For intColuna = 0 To .Cols - 1
                     strLinhaTxt = strLinhaTxt & .get_TextMatrix(intLinha, intColuna) & ";"
                  Next
                  PrintLine(intNumArq, strLinhaTxt)
                  Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, , " Gerando Arquivo ")
               Next
            End If
         End With
         ' The file is closed before the success message, so it is complete when the user sees it.
         FileClose(intNumArq)
         MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
      Else
         MsgBox("Você precisa selecionar o caminho e o arquivo para exportação!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
      End If

      Call LigDes(True)
   End Sub

   Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
      Imprime()
   End Sub

   Private Sub frmRelReclamacao_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
      ' Escape (27) runs the close handler; Enter and all other keys pass through unchanged.
      Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
      If KeyAscii = 27 Then
         cmdFechar_Click(cmdFechar, New System.EventArgs())
      ElseIf KeyAscii = 13 Then
      End If
      eventArgs.KeyChar = Chr(KeyAscii)
      If KeyAscii = 0 Then
         eventArgs.Handled = True
      End If
   End Sub

   ''' <summary>
   ''' Defaults the report month to the current one and shows empty grids, with the type list,
   ''' before any processing.
   ''' </summary>
   Private Sub frmRelReclamacao_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
      dtpMesAno.Value = Date.Now
      Call MontaGrade()
   End Sub

   Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
      ' Rebuilding the grids first drops any counts left from a previous run, since AdicionaGrade
      ' adds onto the existing cell values.
      Call MontaGrade()
      Dim intNumCons As Integer
      Dim blnContinua, blnProcedente As Boolean
      Dim intTipoRec As Integer
      Dim intResolve As Short
      Dim strNome, strZona, strLivro, strConta, strNomeServ, strTipoServ, strUnid As String
      Dim uf, uaa As Integer

      Dim dblSomaUF As Double
      Dim dtmMesAnoIni, dtmMesAnoFim, dataSol, dataConc As Date
      Dim strSql As String

      ' VerificaMesAnoFaturamento is True only when the picker matches the configured billing
      ' month; processing runs for every other month.
      If Not VerificaMesAnoFaturamento() Then
         Call LigDes(False)
         Me.Cursor = Cursors.WaitCursor
         ' The count must be in txtNumCons before the loop, because AdicionaGrade divides by it to
         ' compute FER.
         txtNumCons.Text = VB6.Format(BuscaQtdeUc(), "#,##0")
         Application.DoEvents()
         ' The period runs from day 01 at 00:00:00 to the day number UltimoDiaMes returns for that
         ' month at 23:59:59; both are built as day/month/year strings.
         dtmMesAnoIni = CDate("01/" & VB6.Format(dtpMesAno.Value, "mm/yyyy") & " 00:00:00")
         dtmMesAnoFim = CDate(UltimoDiaMes(Month(dtmMesAnoIni), Year(dtmMesAnoIni)) & "/" & VB6.Format(dtmMesAnoIni, "mm/yyyy") & " 23:59:59")

         strSql = ""
         strSql &= "    SELECT `reclamacao`.*, "
         strSql &= "           `tipo_reclamacao`.`id` `codigo_servico`, "
         strSql &= "           `tipo_reclamacao`.`nome` `tipo_atendimento`, "
         strSql &= "           `uc_faturamento`.`nome`,  "
         strSql &= "           `uc_faturamento`.`zona`, "
         strSql &= "           `uc_faturamento`.`livro`, "
         strSql &= "           `uc_faturamento`.`conta`  "
         strSql &= "      FROM `reclamacao` "
         ' Name, zona, livro and conta come only for units 'A' or 'B'; any other unit leaves them
         ' null, and they later become "".
         strSql &= " LEFT JOIN `uc_faturamento` ON(`uc_faturamento`.`id` = `reclamacao`.`unid_id` AND `reclamacao`.`unid` in ('A','B')) "
         strSql &= " LEFT JOIN `consum` ON(`consum`.`consreg` = `reclamacao`.`cons_id`) "
         strSql &= " LEFT JOIN `tipo_reclamacao` ON(`tipo_reclamacao`.`id` = `reclamacao`.`tipo_reclamacao`) "
         ' Skips avulsa rows and resolvida = 2, and keeps a complaint if it was either requested
         ' or concluded on a day within the month.
         strSql &= "     WHERE `avulsa` = 0 " & vbNewLine
         strSql &= "       AND `resolvida` <> 2 " & vbNewLine
         strSql &= "       AND ((`dt_conclusao` BETWEEN '" & VB6.Format(dtmMesAnoIni, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtmMesAnoFim, "yyyy-MM-dd") & "') OR " & vbNewLine
         strSql &= "            (`dt_solicitacao` BETWEEN '" & VB6.Format(dtmMesAnoIni, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtmMesAnoFim, "yyyy-MM-dd") & "') "
         strSql &= "           )"

         objAtualizaBancoDados.QUERY_NAME = strSql

         dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

         If dt1.Rows.Count > 0 Then
            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt1.Rows.Count)
            For Each dr As DataRow In dt1.Rows
               intTipoRec = IIf(IsDBNull(dr.Item("tipo_reclamacao")), CStr(0), dr.Item("tipo_reclamacao"))
               ' Only "S" counts as procedente; null is read as "N".
               blnProcedente = IIf(IIf(IsDBNull(dr.Item("procedente")), "N", dr.Item("procedente")) = "S", True, False)

               ' A null conclusion or request date falls back to a fixed early date outside any
               ' report month, so that side of the row is never counted.
               dataConc = IIf(IsDBNull(dr.Item("dt_conclusao")), "1900-01-01", dr.Item("dt_conclusao"))

               Dim hora_conclusao = Format(IIf(IsDBNull(dr.Item("hr_conclusao")), "00:00:00", dr.Item("hr_conclusao")), "HH:MM:SS")

               dataConc = CDate(dataConc & " " & VB6.Format(IIf(IsDBNull(dr.Item("hr_conclusao")), "00:00:00", dr.Item("hr_conclusao")), "HH:NN:SS"))
               dataSol = IIf(IsDBNull(dr.Item("dt_solicitacao")), "1900-01-01", dr.Item("dt_solicitacao"))
               dataSol = CDate(dataSol & " " & VB6.Format(IIf(IsDBNull(dr.Item("hr_solicitacao")), "00:00:00", dr.Item("hr_solicitacao")), "HH:NN:SS"))
               intResolve = IIf(IsDBNull(dr.Item("resolvida")), CStr(0), dr.Item("resolvida"))
               strTipoServ = Trim(IIf(IsDBNull(dr.Item("tipo_atendimento")), "", dr.Item("tipo_atendimento")))
               strNome = Trim(IIf(IsDBNull(dr.Item("nome")), "", dr.Item("nome")))
               strZona = Trim(IIf(IsDBNull(dr.Item("zona")), "", dr.Item("zona")))
               strLivro = Trim(IIf(IsDBNull(dr.Item("livro")), "", dr.Item("livro")))
               strConta = Trim(IIf(IsDBNull(dr.Item("conta")), "", dr.Item("conta")))
               ' A null unit is shown as "B".
               strUnid = Trim(IIf(IsDBNull(dr.Item("unid")), "B", dr.Item("unid")))


               ' Reset for each complaint, so a row not concluded in the month shows a Prazo of
               ' 0.00.
               dblSomaUF = 0
               blnContinua = False

               ' Se a data da solicitação estiver dentro do período do relatório, atualiza a matriz para exibir as reclamações recebidas no mês
               If dataSol >= dtmMesAnoIni And dataSol <= dtmMesAnoFim Then
                  Call AdicionaGrade(intTipoRec, 1, 0, 0, 0)
                  blnContinua = True
               End If

               ' Se a data da conclusão estiver dentro do período, e reclamação tiver sido resolvida, verifica a quantidade de dias utilizados para resolver a reclamação
               If dataConc >= dtmMesAnoIni And dataConc <= dtmMesAnoFim And intResolve = 1 Then
                  ' Elapsed hours from request to conclusion, rounded to 2 places: requested at
                  ' 08:00 and concluded at 14:30 the next day gives 30.5, or 30.5/24 = 1.27 when
                  ' chkEmDias is ticked.
                  dblSomaUF = Arredondar(DateDiff(DateInterval.Second, dataSol, dataConc) / (60 * 60), 2)
                  If Me.chkEmDias.CheckState = System.Windows.Forms.CheckState.Checked Then
                     dblSomaUF = Arredondar(dblSomaUF / 24, 2)
                  End If
                  ' Adds 1 to Procedentes or to Improcedentes, never both, and adds the elapsed
                  ' time to Prazo in either case.
                  Call AdicionaGrade(intTipoRec, 0, IIf(blnProcedente = True, 1, 0), IIf(blnProcedente = True, 0, 1), IIf(blnProcedente = True, dblSomaUF, dblSomaUF))
                  blnContinua = True
               End If

               ' A detail row is added only for complaints counted at least once; column 5 numbers
               ' these rows 1, 2, 3… in query order.
               If blnContinua Then
                  intNumCons = intNumCons + 1
                  With Me.mfgReclamacao
                     .Rows = .Rows + 1
                     .set_TextMatrix(.Rows - 1, 0, CStr(intTipoRec))  'Código
                     .set_TextMatrix(.Rows - 1, 1, strTipoServ)       'Tipo
                     .set_TextMatrix(.Rows - 1, 2, VB6.Format(dblSomaUF, "#,##0.00"))  'Prazo

                     ' Procedente and Conclusão are shown only when the conclusion falls in the
                     ' month, even if resolvida is not 1.
                     If dataConc >= dtmMesAnoIni And dataConc <= dtmMesAnoFim Then
                        .set_TextMatrix(.Rows - 1, 3, IIf(blnProcedente = True, "Sim", "Nao"))   'Procedente
                     Else
                        .set_TextMatrix(.Rows - 1, 3, "")   'Procedente
                     End If

                     .set_TextMatrix(.Rows - 1, 4, strNome)   'Nome
                     .set_TextMatrix(.Rows - 1, 5, CStr(intNumCons))
                     .set_TextMatrix(.Rows - 1, 6, strNomeServ) 'Protocolo
                     .set_TextMatrix(.Rows - 1, 7, strZona)   'Zona
                     .set_TextMatrix(.Rows - 1, 8, strLivro)   'Livro
                     .set_TextMatrix(.Rows - 1, 9, strConta)   'Conta
                     .set_TextMatrix(.Rows - 1, 10, strUnid)   'Unid

                     .set_TextMatrix(.Rows - 1, 11, VB6.Format(dataSol, "DD/MM/YYYY HH:NN:SS"))
                     If dataConc >= dtmMesAnoIni And dataConc <= dtmMesAnoFim Then
                        .set_TextMatrix(.Rows - 1, 12, VB6.Format(dataConc, "DD/MM/YYYY HH:NN:SS"))
                     Else
                        .set_TextMatrix(.Rows - 1, 12, "")
                     End If

                  End With
               End If

               Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1)
            Next
         End If

         ' Runs once after every complaint has been added, so the Total row sums the final
         ' per-type values.
         Call TotalizaGrade()

         Call LigDes(True)
         Me.Cursor = Cursors.Default
      Else
         MsgBox("O mês e ano selecionado ainda não foram encerrados, impossibilitando retirar esse relatório!", MsgBoxStyle.Critical, "Mensagem do Sistema")
      End If

   End Sub

   ''' <summary>
   ''' Sums rows 1 to Rows-2 (each type plus Indefinido) into the last row, treating blank or
   ''' non-numeric cells as 0. The averages in columns 6 and 7 are summed like the counts.
   ''' </summary>
   Private Sub TotalizaGrade()
      Dim intCont As Integer
      With Me.mfgDados
         For intCont = 1 To (.Rows - 2)
            .set_TextMatrix(.Rows - 1, 2, VB6.Format(CShort(IIf(IsNumeric(.get_TextMatrix(.Rows - 1, 2)), .get_TextMatrix(.Rows - 1, 2), 0)) + CShort(IIf(IsNumeric(.get_TextMatrix(intCont, 2)), .get_TextMatrix(intCont, 2), 0)), "#,##0"))              'Recebidas
            .set_TextMatrix(.Rows - 1, 3, VB6.Format(CShort(IIf(IsNumeric(.get_TextMatrix(.Rows - 1, 3)), .get_TextMatrix(.Rows - 1, 3), 0)) + CShort(IIf(IsNumeric(.get_TextMatrix(intCont, 3)), .get_TextMatrix(intCont, 3), 0)), "#,##0"))              'Procedentes
            .set_TextMatrix(.Rows - 1, 4, VB6.Format(CShort(IIf(IsNumeric(.get_TextMatrix(.Rows - 1, 4)), .get_TextMatrix(.Rows - 1, 4), 0)) + CShort(IIf(IsNumeric(.get_TextMatrix(intCont, 4)), .get_TextMatrix(intCont, 4), 0)), "#,##0"))              'Improcedentes
            .set_TextMatrix(.Rows - 1, 5, VB6.Format(CDbl(IIf(IsNumeric(.get_TextMatrix(.Rows - 1, 5)), .get_TextMatrix(.Rows - 1, 5), 0)) + CDbl(IIf(IsNumeric(.get_TextMatrix(intCont, 5)), .get_TextMatrix(intCont, 5), 0)), "#,##0.00"))           'Prazo
            .set_TextMatrix(.Rows - 1, 6, VB6.Format(CDbl(IIf(IsNumeric(.get_TextMatrix(.Rows - 1, 6)), .get_TextMatrix(.Rows - 1, 6), 0)) + CDbl(IIf(IsNumeric(.get_TextMatrix(intCont, 6)), .get_TextMatrix(intCont, 6), 0)), "#,##0.00"))           'Media Proc
            .set_TextMatrix(.Rows - 1, 7, VB6.Format(CDbl(IIf(IsNumeric(.get_TextMatrix(.Rows - 1, 7)), .get_TextMatrix(.Rows - 1, 7), 0)) + CDbl(IIf(IsNumeric(.get_TextMatrix(intCont, 7)), .get_TextMatrix(intCont, 7), 0)), "#,##0.00"))           'DER
            .set_TextMatrix(.Rows - 1, 8, VB6.Format(CDbl(IIf(IsNumeric(.get_TextMatrix(.Rows - 1, 8)), .get_TextMatrix(.Rows - 1, 8), 0)) + CDbl(IIf(IsNumeric(.get_TextMatrix(intCont, 8)), .get_TextMatrix(intCont, 8), 0)), "#,##0.00"))            'FER
         Next
      End With
   End Sub

   ''' <summary>
   ''' Finds the summary row whose column 0 equals the type code and adds the given counts and time
   ''' to it, then recomputes that row's average and, for codes above 3, DER and FER. Every value is
   ''' read back from the formatted grid text, so the grid itself holds the running totals.
   ''' </summary>
   Private Sub AdicionaGrade(ByVal aintTipoReclamacao As Short, ByVal alngQRec As Integer, ByVal alngQPro As Integer, ByVal alngQImp As Integer, ByVal adblMedia As Double)
      ' Esse procedimento é chamado para preencher as linhas de Reclamações recebidas, procedentes e improcedentes.
      Dim intCont, intLinha As Integer

      intLinha = 0
      With Me.mfgDados
         ' Verifica se já existe um registro para tipo de reclamação passado como parâmetro
         For intCont = 1 To (.Rows - 1)
            ' Blank codes read as 0, so a type of 0 matches the first row with a blank code,
            ' normally Indefinido, unless a type with id 0 exists.
            If CShort(IIf(IsNumeric(.get_TextMatrix(intCont, 0)), .get_TextMatrix(intCont, 0), 0)) = aintTipoReclamacao Then
               intLinha = intCont
               ' Setting the counter to the last row ends the loop after the first match.
               intCont = .Rows - 1
            End If
         Next
         ' An unknown code goes to the second-to-last row, Indefinido, because MontaGrade always
         ' adds Total last. With types 1–5 the grid has 8 rows, so code 9 lands in row 6.
         If intLinha = 0 Then intLinha = .Rows - 2
         .set_TextMatrix(intLinha, 2, VB6.Format(CShort(IIf(IsNumeric(.get_TextMatrix(intLinha, 2)), .get_TextMatrix(intLinha, 2), 0)) + alngQRec, "#,##0"))            'Recebidas
         .set_TextMatrix(intLinha, 3, VB6.Format(CShort(IIf(IsNumeric(.get_TextMatrix(intLinha, 3)), .get_TextMatrix(intLinha, 3), 0)) + alngQPro, "#,##0"))            'Procedentes
         .set_TextMatrix(intLinha, 4, VB6.Format(CShort(IIf(IsNumeric(.get_TextMatrix(intLinha, 4)), .get_TextMatrix(intLinha, 4), 0)) + alngQImp, "#,##0"))            'Improcedentes
         .set_TextMatrix(intLinha, 5, VB6.Format(CDbl(IIf(IsNumeric(.get_TextMatrix(intLinha, 5)), .get_TextMatrix(intLinha, 5), 0)) + adblMedia, "#,##0.00"))         'Prazo
         If CShort(IIf(IsNumeric(.get_TextMatrix(intLinha, 3)), .get_TextMatrix(intLinha, 3), 0)) > 0 Then
            ' Average = Prazo / (Procedentes + Improcedentes), e.g. 9.00 / (2 + 1) = 3.00;
            ' improcedente time is part of the numerator too.
            .set_TextMatrix(intLinha, 6, VB6.Format(Arredondar(CDbl(IIf(IsNumeric(.get_TextMatrix(intLinha, 5)), .get_TextMatrix(intLinha, 5), 0)) / (CShort(IIf(IsNumeric(.get_TextMatrix(intLinha, 3)), .get_TextMatrix(intLinha, 3), 0)) + CShort(IIf(IsNumeric(.get_TextMatrix(intLinha, 4)), .get_TextMatrix(intLinha, 4), 0))), 2), "#,##0.00"))
         ElseIf Me.chkSomenteImprocedentes.CheckState = Windows.Forms.CheckState.Checked Then
            If CShort(IIf(IsNumeric(.get_TextMatrix(intLinha, 4)), .get_TextMatrix(intLinha, 4), 0)) > 0 Then
               .set_TextMatrix(intLinha, 6, VB6.Format(Arredondar(CDbl(IIf(IsNumeric(.get_TextMatrix(intLinha, 5)), .get_TextMatrix(intLinha, 5), 0)) / (CShort(IIf(IsNumeric(.get_TextMatrix(intLinha, 3)), .get_TextMatrix(intLinha, 3), 0)) + CShort(IIf(IsNumeric(.get_TextMatrix(intLinha, 4)), .get_TextMatrix(intLinha, 4), 0))), 2), "#,##0.00"))
            End If
         End If
         ' A reclamação cancelada não sofre atualização mensal de DER e FER porque não tem um procedimento sendo executado
         If aintTipoReclamacao > 3 Then
            If CShort(IIf(IsNumeric(.get_TextMatrix(intLinha, 3)), .get_TextMatrix(intLinha, 3), 0)) > 0 Then
               ' Procedentes × average / Procedentes, which leaves the average itself, e.g. 2 ×
               ' 3.00 / 2 = 3.00.
               .set_TextMatrix(intLinha, 7, VB6.Format(CShort(IIf(IsNumeric(.get_TextMatrix(intLinha, 3)), .get_TextMatrix(intLinha, 3), 0)) * CDbl(IIf(IsNumeric(.get_TextMatrix(intLinha, 6)), .get_TextMatrix(intLinha, 6), 0)) / CShort(IIf(IsNumeric(.get_TextMatrix(intLinha, 3)), .get_TextMatrix(intLinha, 3), 0)), "#,##0.00"))
               ' FER = Procedentes / consumers × 1000, rounded to 2 places: 5 / 2,000 × 1000 =
               ' 2.50.
               .set_TextMatrix(intLinha, 8, VB6.Format(Arredondar(CShort(IIf(IsNumeric(.get_TextMatrix(intLinha, 3)), .get_TextMatrix(intLinha, 3), 0)) / CInt(IIf(IsNumeric(txtNumCons.Text), txtNumCons.Text, 0)) * 1000, 2), "#,##0.00"))
            ElseIf Me.chkSomenteImprocedentes.CheckState = Windows.Forms.CheckState.Checked Then
               If CShort(IIf(IsNumeric(.get_TextMatrix(intLinha, 4)), .get_TextMatrix(intLinha, 4), 0)) > 0 Then
                  ' Same DER and FER formulas using Improcedentes when only that checkbox path
                  ' applies.
                  .set_TextMatrix(intLinha, 7, VB6.Format(CShort(IIf(IsNumeric(.get_TextMatrix(intLinha, 4)), .get_TextMatrix(intLinha, 4), 0)) * CDbl(IIf(IsNumeric(.get_TextMatrix(intLinha, 6)), .get_TextMatrix(intLinha, 6), 0)) / CShort(IIf(IsNumeric(.get_TextMatrix(intLinha, 4)), .get_TextMatrix(intLinha, 4), 0)), "#,##0.00"))
                  .set_TextMatrix(intLinha, 8, VB6.Format(Arredondar(CShort(IIf(IsNumeric(.get_TextMatrix(intLinha, 4)), .get_TextMatrix(intLinha, 4), 0)) / CInt(IIf(IsNumeric(txtNumCons.Text), txtNumCons.Text, 0)) * 1000, 2), "#,##0.00"))
               End If
            End If
         End If
      End With
   End Sub

   Private Sub Imprime()
      Dim dtmMesAnoIni, dtmMesAnoFim As Date
      Dim uf As String
      Dim uaa As Integer

      dtmMesAnoIni = CDate("01/" & VB6.Format(dtpMesAno.Value, "mm/yyyy"))
      dtmMesAnoFim = CDate(UltimoDiaMes(Month(dtmMesAnoIni), Year(dtmMesAnoIni)) & "/" & VB6.Format(dtmMesAnoIni, "mm/yyyy"))

      istrTamCol = "<0mm" _
                 & "|^80mm" _
                 & "|^50mm" _
                 & "|^50mm" _
                 & "|^50mm" _
                 & "|^50mm" _
                 & "|>0mm;|"
   End Sub

   ''' <summary>
   ''' Clears both grids and rewrites their titles. It then loads every complaint type into mfgDados
   ''' and adds the Indefinido and Total rows, whose positions AdicionaGrade and TotalizaGrade
   ''' depend on.
   ''' </summary>
   Private Sub MontaGrade()
      Dim lngCodigo As Integer
      Dim strTipoReclamacao, strSql As String
      With Me.mfgReclamacao
         ' Redraw is off while rows are rebuilt and is turned back on at the end.
         .Redraw = False
         .Clear()
         .Rows = 1
         ' Coloca Titulos
         .set_TextMatrix(0, 0, "Código")
         .set_TextMatrix(0, 1, "Tipo")
         .set_TextMatrix(0, 2, "Prazo")
         .set_TextMatrix(0, 3, "Procedente")
         .set_TextMatrix(0, 4, "Nome")
         .set_TextMatrix(0, 5, "Seqüência")
         .set_TextMatrix(0, 6, "Protocolo")
         .set_TextMatrix(0, 7, "Zona")
         .set_TextMatrix(0, 8, "Livro")
         .set_TextMatrix(0, 9, "Conta")
         .set_TextMatrix(0, 10, "Grupo")
         .set_TextMatrix(0, 11, "Solicitação")
         .set_TextMatrix(0, 12, "Conclusão")
         .Redraw = True
      End With

      With Me.mfgDados
         .Redraw = False
         .Clear()
         .Rows = 1
         ' Coloca Titulos
         .set_TextMatrix(0, 0, "Código")
         .set_TextMatrix(0, 1, "Descrição")
         .set_TextMatrix(0, 2, "Recebidas")
         .set_TextMatrix(0, 3, "Procedentes")
         .set_TextMatrix(0, 4, "Improcedentes")
         .set_TextMatrix(0, 5, "Prazo Proced.")
         .set_TextMatrix(0, 6, "Média Proced.")
         .set_TextMatrix(0, 7, "DER")
         .set_TextMatrix(0, 8, "FER")
         .set_ColWidth(0, 800)
         .set_ColWidth(1, 4150)
         .set_ColWidth(2, 1345)
         .set_ColWidth(3, 1345)
         .set_ColWidth(4, 1345)
         .set_ColWidth(5, 1345)
         .set_ColWidth(6, 1345)
         .set_ColWidth(7, 1345)
         .set_ColWidth(8, 1345)
      End With

      strSql = "SELECT * FROM `tipo_reclamacao` "
      objAtualizaBancoDados.QUERY_NAME = strSql
      dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

      If dt.Rows.Count > 0 Then
         For Each dr As DataRow In dt.Rows
            ' Column 0 holds the type id as text, which AdicionaGrade compares with the
            ' complaint's type; a null id is shown as 0.
            lngCodigo = CInt(IIf(IsDBNull(dr.Item("id")), 0, dr.Item("id")))
            strTipoReclamacao = Trim(IIf(IsDBNull(dr.Item("nome")), "em branco", dr.Item("nome")))

            With Me.mfgDados
               .Rows = .Rows + 1
               .set_TextMatrix(.Rows - 1, 0, CStr(lngCodigo))
               .set_TextMatrix(.Rows - 1, 1, strTipoReclamacao)
            End With
         Next

         ' Indefinido and Total are added only when at least one type exists.
         With Me.mfgDados
            .Rows = .Rows + 1
            .set_TextMatrix(.Rows - 1, 0, "")
            .set_TextMatrix(.Rows - 1, 1, "Indefinido")

            .Rows = .Rows + 1
            .set_TextMatrix(.Rows - 1, 0, "")
            .set_TextMatrix(.Rows - 1, 1, "Total")
         End With
      End If

      Me.mfgDados.Redraw = True
      Application.DoEvents()
   End Sub

   Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
      Me.Close()
   End Sub

   ''' <summary>
   ''' A plain text comparison of the picker's "mm/yyyy" with the "mes.ano.faturamento" setting; any
   ''' different month, earlier or later, returns False.
   ''' </summary>
   Private Function VerificaMesAnoFaturamento() As Boolean
      ' Essa rotina verifica se o "mês e ano" selecionado é o mesmo que o mês e ano em que está ocorrendo o faturamento e
      ' não permite também a impressão de relatórios para mês e ano seguintes, mas permite para meses anteriores.
      Dim strMesAno As String
      VerificaMesAnoFaturamento = False
      strMesAno = GetConfig("mes.ano.faturamento")
      If VB6.Format(dtpMesAno.Value, "mm/yyyy") = strMesAno Then
         VerificaMesAnoFaturamento = True
      End If
   End Function

   ''' <summary>
   ''' Counts the `nf` rows whose mesano_ref equals the selected month as yyyymm, e.g. month 5 of
   ''' year Y gives Y×100+5.
   ''' </summary>
   Private Function BuscaQtdeUc() As Integer
      ' Refresh and DoEvents let the message paint before the query blocks the form.
      lblInfo.Text = " Buscando quantidade de consumidores faturados no mês selecionado. Aguarde..."
      lblInfo.Refresh()
      Application.DoEvents()

      Dim strSql As String = ""
      strSql &= "SELECT * "
      strSql &= "  FROM `nf` "
      strSql &= " WHERE `mesano_ref` = " & CInt(VB6.Format(dtpMesAno.Value, "yyyymm"))

      objAtualizaBancoDados.QUERY_NAME = strSql
      dtInterno = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
      BuscaQtdeUc = dtInterno.Rows.Count
   End Function

   ''' <summary>
   ''' Enables or disables the month picker, both grids and the four buttons together; cmdArquivo,
   ''' txtArquivo and the checkboxes are not touched.
   ''' </summary>
   Private Sub LigDes(ByVal ablnModo As Boolean)
      dtpMesAno.Enabled = ablnModo
      mfgDados.Enabled = ablnModo
      mfgReclamacao.Enabled = ablnModo
      cmdProcessar.Enabled = ablnModo
      cmdImprimir.Enabled = ablnModo
      cmdFechar.Enabled = ablnModo
      cmdExporta.Enabled = ablnModo
      ' Redraw follows Enabled, so the grids stop repainting while they are being filled.
      mfgDados.Redraw = mfgDados.Enabled
      mfgReclamacao.Redraw = mfgReclamacao.Enabled
   End Sub

End Class
