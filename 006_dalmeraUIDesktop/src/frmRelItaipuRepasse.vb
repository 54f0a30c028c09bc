' Builds a yearly list of residential and rural consumer units whose monthly electricity
' consumption stays under 350, saves it per account, splits a money amount across their months,
' and exports or prints the result. cmdProcessar reads December invoices and calls BuscakWh once
' per month to get each account's consumption from the invoice items. It keeps the qualifying
' accounts in the detail grid and inserts them into the per-year table; cmdCarregar reloads saved
' rows into the same grid instead. After either fill, TotalizaGrade walks the detail grid and uses
' AdicionaGradeResumo to count units and sum kWh per month and class in the summary grid, which
' cmdImprimir copies into helper tables for lPrint. Load creates the helper tables, FormClosed
' drops them, and the dt fields and two query holders are shared scratch state across all
' handlers.
Imports dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmRelItaipuRepasse

    Private istrClasseCabec As String
    Private istrCol As String
    Private istrExtensaoArq As String
    Private istrNmArq As String
    Private istrPath As String
    ''' <summary>
    ''' Form-wide scratch tables: each query replaces dt, dt1 or dt2. BuscakWh reuses dt while
    ''' cmdProcessar is still looping over the invoice rows it loaded into dt. This works only
    ''' because For Each took the row collection once before the loop, so code that reads dt inside
    ''' that loop sees the latest BuscakWh result, not the invoice list.
    ''' </summary>
    Private dt, dt1, dt2, dt3 As DataTable
    ''' <summary>
    ''' objAtualizaBancoDados carries SQL text for the Consultar reads, and the Exec pair below is
    ''' mostly used for Execute commands. Every call overwrites QUERY_NAME, so the text must be set
    ''' just before the call that runs it.
    ''' </summary>
    Dim objAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    Dim objExecAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    ''' <summary>
    ''' Company data filled by sDadosEmpresa in cmdImprimir and then passed by lPrint as report
    ''' parameters. These fields stay empty until the first print.
    ''' </summary>
    Dim LImagem As Byte()
    Private sNomeEmpresa As String
    Private sEnderecoEmpresa As String
    Private sCepEmpresa As String
    Private sCidadeEmpresa As String
    Private sUFempresa As String
    Private sBairroEmpresa As String
    Private sFoneEmpresa As String
    Private sWebEmpresa As String
    Private bValidacao As Boolean

    ''' <summary>
    ''' Doubles each backslash and each single quote so the value can be placed between single
    ''' quotes in the SQL text. For example, O'Brien\x becomes O''Brien\\x. Text taken from data
    ''' rows and grid cells goes through it, while numbers are concatenated directly.
    ''' </summary>
    Private Function TextoSQL(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Returns one account's consumption for one reference month, where alngMesAno is year and
    ''' month as YYYYMM (for example 202303), read from the item list of its invoice. cons_id and
    ''' unid_id narrow the search only when they are positive. Invoices with flgst 'C' are skipped
    ''' and at most one invoice is read. The result is 0 when nothing matches, and also after an
    ''' error, because the return value is only assigned at the end of the Try block.
    ''' </summary>
    Private Function BuscakWh(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngConsId As Integer, ByVal alngUnidId As Integer, ByVal alngMesAno As Integer, ByRef astrGrupo As String) As Double

        Dim dblValorConsumo As Double
        Dim strcprINS As String
        Dim strServicos As String
        Dim strTarifa As String

        Try

            dblValorConsumo = 0

            strcprINS = ""
            strcprINS &= "SELECT zona,livro,conta,mesano,numnf,mesano_ref,cons_id,unid_id,grupo,itensserv,flgst,ta "
            strcprINS &= "  FROM `" & gstrDataBase & "`.`nf` "
            strcprINS &= " WHERE `nf`.`mesano_ref` = " & alngMesAno & " "
            strcprINS &= "   AND `nf`.`zona` = '" & TextoSQL(astrZona) & "' "
            strcprINS &= "   AND `nf`.`livro` = '" & TextoSQL(astrLivro) & "' "
            strcprINS &= "   AND `nf`.`conta` = '" & TextoSQL(astrConta) & "' "
            If alngConsId > 0 Then strcprINS &= "   AND `nf`.`cons_id` = " & alngConsId & " "
            If alngUnidId > 0 Then strcprINS &= "   AND `nf`.`unid_id` = " & alngUnidId & " "
            strcprINS &= "   AND `nf`.`grupo` = '" & TextoSQL(astrGrupo) & "' "
            strcprINS &= "   AND `nf`.`flgst` <> 'C' "
            strcprINS &= "   LIMIT 0, 1 "

            objAtualizaBancoDados.QUERY_NAME = strcprINS
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' Because of LIMIT 1 this loop runs at most once.
            If dt.Rows.Count > 0 Then

                For Each rsrow As DataRow In dt.Rows()

                    strServicos = Trim(IIf(IsDBNull(rsrow!itensserv), "", rsrow!itensserv)) ' dia 20/10/10 acrecentado TRIM
                    ' The tariff code is the third and fourth characters of the trimmed ta value.
                    ' For example, 01AV gives AV. A null ta defaults to 01B1, which gives B1 and
                    ' falls into the final Else branch.
                    strTarifa = Mid(Trim(IIf(IsDBNull(rsrow!ta), "01B1", rsrow!ta)), 3, 2)

                    ' Group B accounts read a single item code. Other groups choose item codes by
                    ' tariff: AV, AA, AL and AX add two items together (120 + 80 gives 200). A4,
                    ' AS and every other tariff read the same single item, so the ElseIf and the
                    ' Else give the same result.
                    If astrGrupo = "B" Then
                        dblValorConsumo = BuscaVlrItem(strServicos, "030201009") ' ENERGIA ELeTRICA
                    Else
                        If strTarifa = "AV" Or strTarifa = "AA" Or strTarifa = "AL" Or strTarifa = "AX" Then
                            dblValorConsumo = BuscaVlrItem(strServicos, "0302010010") + BuscaVlrItem(strServicos, "0302010011")
                        ElseIf strTarifa = "A4" Or strTarifa = "AS" Then
                            dblValorConsumo = BuscaVlrItem(strServicos, "0302010009")
                        Else
                            dblValorConsumo = BuscaVlrItem(strServicos, "0302010009")
                        End If
                    End If

                Next

            End If
            BuscakWh = dblValorConsumo

        Catch ex As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' Lets the user choose the export folder. NomeArquivo runs first so that istrNmArq and
    ''' DefaultExt reflect the current year before the dialog is preset.
    ''' </summary>
    Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click

        NomeArquivo()

        Try

            dialArqOpen.Filter = "|*." & dialArqOpen.DefaultExt
            ' Reversing the path makes InStr find the last backslash. For C:\dir\old.CSV, the
            ' reversed text from that backslash onward, reversed back, is C:\dir\, and the
            ' standard name and extension are then appended. The path text needs at least one
            ' backslash for Mid to get a valid start.
            dialArqOpen.FileName = StrReverse(Mid(StrReverse(txtArquivo.Text), InStr(StrReverse(txtArquivo.Text), "\"))) & istrNmArq & "." & dialArqOpen.DefaultExt
            dialArqOpen.Title = "Arquivo de exportação bonus itaipu"
            dialArqOpen.ShowDialog()

            Dim varArq As String = StrReverse(dialArqOpen.FileName)
            ' Only the folder of the chosen file is kept, and the file name is always replaced by
            ' istrNmArq, so a different name typed in the dialog has no effect. On cancel,
            ' FileName keeps the preset value, so the path comes out unchanged.
            txtArquivo.Text = StrReverse(Mid(varArq, InStr(varArq, "\"))) & istrNmArq & "." & dialArqOpen.DefaultExt
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the rows saved for the year in txtAno into the detail grid without recalculating any
    ''' consumption. It then refreshes the counters from the twelve month values and rebuilds the
    ''' summary grid. A non-numeric year makes CInt throw, which ends in the error message with the
    ''' controls re-enabled.
    ''' </summary>
    Private Sub cmdCarregar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCarregar.Click

        Dim intResidencial As Short
        Dim intRural As Short
        Dim dblResidencial As Double
        Dim dblRural As Double
        Dim sSQL As String
        Dim strClasse As String
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim dblMes01 As Double
        Dim dblMes02 As Double
        Dim dblMes03 As Double
        Dim dblMes04 As Double
        Dim dblMes05 As Double
        Dim dblMes06 As Double
        Dim dblMes07 As Double
        Dim dblMes08 As Double
        Dim dblMes09 As Double
        Dim dblMes10 As Double
        Dim dblMes11 As Double
        Dim dblMes12 As Double
        Dim dblTotalConsumo As Double
        Dim sngMedia As Double
        Dim sngPerc As Double
        Dim sngRateio As Double
        Dim intMeses As Short
        Dim strGRUPO As String
        Dim intCons_Id As Integer
        Dim intUnid_Id As Integer

        Try

            lblQtdUC.Text = 0
            lblQtdUcRes.Text = 0
            lblQtdUcRur.Text = 0
            lblQtdKWh.Text = 0
            lblQtdKWhRes.Text = 0
            lblQtdKWhRur.Text = 0

            lblInfo.Text = " Carregando os dados aguarde..."
            'Barra de status
            lblInfo.Refresh()

            ' MontaGrid clears both grids. It must run before TotalizaGrade, which only adds to
            ' the summary cells.
            MontaGrid()

            ' Redraw stays off while rows are appended and is turned back on after sorting.
            mfgDados.Redraw = False
            LigDes(False)


            sSQL = ""

            sSQL = sSQL & "SELECT "
            sSQL = sSQL & "  `ano`,`classe`,`zona`,`livro`,`conta`,`cons_id`,`unid_id`,`grupo`," & vbNewLine
            sSQL = sSQL & "  `mes_01`,`mes_02`,`mes_03`,`mes_04`,`mes_05`,`mes_06`,`mes_07`,`mes_08`,`mes_09`,`mes_10`,`mes_11`,`mes_12`,`meses`," & vbNewLine
            sSQL = sSQL & "  `total`,`media`,`percentual`,`rateio`" & vbNewLine
            sSQL = sSQL & " FROM `bonusitaipu` " & vbNewLine

            sSQL = sSQL & "WHERE `ano` =  " & CInt(txtAno.Text) & " "

            objAtualizaBancoDados.QUERY_NAME = sSQL

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                intResidencial = 0
                intRural = 0
                dblResidencial = 0
                dblRural = 0

                'Initialize the common members of the ProgressBar control.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                For Each rsrow As DataRow In dt.Rows()

                    strClasse = Trim(IIf(IsDBNull(rsrow!classe), "", rsrow!classe))
                    strZona = Trim(IIf(IsDBNull(rsrow!zona), "", rsrow!zona))
                    strLivro = Trim(IIf(IsDBNull(rsrow!livro), "", rsrow!livro))
                    strConta = Trim(IIf(IsDBNull(rsrow!conta), "", rsrow!conta))
                    dblMes01 = CDbl(IIf(IsDBNull(rsrow!mes_01), 0, rsrow!mes_01))
                    dblMes02 = CDbl(IIf(IsDBNull(rsrow!mes_02), 0, rsrow!mes_02))
                    dblMes03 = CDbl(IIf(IsDBNull(rsrow!mes_03), 0, rsrow!mes_03))
                    dblMes04 = CDbl(IIf(IsDBNull(rsrow!mes_04), 0, rsrow!mes_04))
                    dblMes05 = CDbl(IIf(IsDBNull(rsrow!mes_05), 0, rsrow!mes_05))
                    dblMes06 = CDbl(IIf(IsDBNull(rsrow!mes_06), 0, rsrow!mes_06))
                    dblMes07 = CDbl(IIf(IsDBNull(rsrow!mes_07), 0, rsrow!mes_07))
                    dblMes08 = CDbl(IIf(IsDBNull(rsrow!mes_08), 0, rsrow!mes_08))
                    dblMes09 = CDbl(IIf(IsDBNull(rsrow!mes_09), 0, rsrow!mes_09))
                    dblMes10 = CDbl(IIf(IsDBNull(rsrow!mes_10), 0, rsrow!mes_10))
                    dblMes11 = CDbl(IIf(IsDBNull(rsrow!mes_11), 0, rsrow!mes_11))
                    dblMes12 = CDbl(IIf(IsDBNull(rsrow!mes_12), 0, rsrow!mes_12))
                    intMeses = CShort(IIf(IsDBNull(rsrow!meses), 0, rsrow!meses))
                    dblTotalConsumo = CDbl(IIf(IsDBNull(rsrow!total), 0, rsrow!total))
                    sngMedia = CDbl(IIf(IsDBNull(rsrow!media), 0, rsrow!media))
                    sngPerc = CDbl(IIf(IsDBNull(rsrow!percentual), 0, rsrow!percentual))
                    sngRateio = CDbl(IIf(IsDBNull(rsrow!rateio), 0, rsrow!rateio))
                    strGRUPO = Trim(IIf(IsDBNull(rsrow!GRUPO), "", rsrow!GRUPO))
                    intCons_Id = CInt(IIf(IsDBNull(rsrow!cons_id), 0, rsrow!cons_id))
                    intUnid_Id = CInt(IIf(IsDBNull(rsrow!unid_id), 0, rsrow!unid_id))

                    With mfgDados
                        .Rows = .Rows + 1
                        .set_TextMatrix(.Rows - 1, 0, strClasse)
                        .set_TextMatrix(.Rows - 1, 1, strZona)
                        .set_TextMatrix(.Rows - 1, 2, strLivro)
                        .set_TextMatrix(.Rows - 1, 3, strConta)
                        ' Months with zero or no consumption are left blank, so TotalizaGrade's
                        ' IsNumeric test skips them.
                        .set_TextMatrix(.Rows - 1, 4, IIf(dblMes01 > 0, dblMes01, ""))
                        .set_TextMatrix(.Rows - 1, 5, IIf(dblMes02 > 0, dblMes02, ""))
                        .set_TextMatrix(.Rows - 1, 6, IIf(dblMes03 > 0, dblMes03, ""))
                        .set_TextMatrix(.Rows - 1, 7, IIf(dblMes04 > 0, dblMes04, ""))
                        .set_TextMatrix(.Rows - 1, 8, IIf(dblMes05 > 0, dblMes05, ""))
                        .set_TextMatrix(.Rows - 1, 9, IIf(dblMes06 > 0, dblMes06, ""))
                        .set_TextMatrix(.Rows - 1, 10, IIf(dblMes07 > 0, dblMes07, ""))
                        .set_TextMatrix(.Rows - 1, 11, IIf(dblMes08 > 0, dblMes08, ""))
                        .set_TextMatrix(.Rows - 1, 12, IIf(dblMes09 > 0, dblMes09, ""))
                        .set_TextMatrix(.Rows - 1, 13, IIf(dblMes10 > 0, dblMes10, ""))
                        .set_TextMatrix(.Rows - 1, 14, IIf(dblMes11 > 0, dblMes11, ""))
                        .set_TextMatrix(.Rows - 1, 15, IIf(dblMes12 > 0, dblMes12, ""))
                        .set_TextMatrix(.Rows - 1, 16, intMeses)
                        .set_TextMatrix(.Rows - 1, 17, dblTotalConsumo)
                        .set_TextMatrix(.Rows - 1, 18, sngMedia)
                        .set_TextMatrix(.Rows - 1, 19, sngPerc)
                        .set_TextMatrix(.Rows - 1, 20, sngRateio)
                        .set_TextMatrix(.Rows - 1, 21, strGRUPO)
                        .set_TextMatrix(.Rows - 1, 22, intCons_Id)
                        .set_TextMatrix(.Rows - 1, 23, intUnid_Id)
                    End With

                    ' The counters use the sum of the twelve months, not the stored total shown in
                    ' column 17. Only class texts starting with 9 (residential) or 5 (rural) are
                    ' counted; the first character is converted to a number for the comparison.
                    dblTotalConsumo = dblMes01 + dblMes02 + dblMes03 + dblMes04 + dblMes05 + dblMes06 + dblMes07 + dblMes08 + dblMes09 + dblMes10 + dblMes11 + dblMes12
                    If Strings.Left(strClasse, 1) = 9 Then
                        intResidencial = intResidencial + 1
                        dblResidencial = dblResidencial + dblTotalConsumo
                    ElseIf Strings.Left(strClasse, 1) = 5 Then
                        intRural = intRural + 1
                        dblRural = dblRural + dblTotalConsumo
                    End If
                    'Barra de status
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next
            End If

            ' FormatNumber with 0 decimals adds group separators. cmdImprimir stores these label
            ' texts as they are, and cmdProcessar divides by lblQtdKWh.Text, so the text must
            ' still parse as a number.
            lblQtdUcRes.Text = FormatNumber(intResidencial, 0)
            lblQtdUcRur.Text = FormatNumber(intRural, 0)
            lblQtdKWhRes.Text = FormatNumber(dblResidencial, 0)
            lblQtdKWhRur.Text = FormatNumber(dblRural, 0)

            lblQtdUC.Text = FormatNumber(intResidencial + intRural, 0)
            lblQtdKWh.Text = FormatNumber(dblResidencial + dblRural, 0)

            With mfgDados
                If .Rows > 1 Then
                    ' The sort is numeric on the average column. It is skipped when only the
                    ' header row exists.
                    .Col = 18 : .Sort = 3 ' decrescente
                End If
                .Redraw = True
            End With

            TotalizaGrade()
            LigDes(True)

        Catch ex As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LigDes(True)

        End Try

    End Sub

    ''' <summary>
    ''' Writes the detail grid, header row included, to the path in txtArquivo as
    ''' semicolon-separated text, overwriting any existing file. Only columns with nonzero width are
    ''' written, so the hidden group, cons_id and unid_id columns (width 0 in MontaGrid) are left
    ''' out. Every line ends with a trailing semicolon.
    ''' </summary>
    Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click

        Dim StrLinha As String
        Dim intArq As Short

        Try

            If Trim(txtArquivo.Text) <> "" Then

                intArq = FreeFile

                FileOpen(intArq, txtArquivo.Text, OpenMode.Output)

                Dim i As Integer
                Dim posicao As Integer

                With mfgDados
                    For i = 0 To .Rows - 1
                        StrLinha = ""
                        For posicao = 0 To .Cols - 1
                            ' The width is an integer used as a condition, so any nonzero width
                            ' counts as true.
                            If .get_ColWidth(posicao) Then
                                ' Column 4, January, is wrapped in double quotes; the other cells
                                ' are written as they are.
                                If posicao = 4 Then
                                    StrLinha &= Chr(34) & .get_TextMatrix(i, posicao) & Chr(34) & ";"
                                Else
                                    StrLinha &= .get_TextMatrix(i, posicao) & ";"
                                End If
                            End If
                        Next
                        PrintLine(intArq, StrLinha)
                    Next i
                End With

                ' Fecha o arquivo de relatório.
                FileClose(intArq)
                MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

            Else
                MsgBox("Você precisa selecionar o caminho e o arquivo para exportação!", MsgBoxStyle.Information, "Mensagem do Sistema")
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the two helper tables from the screen and opens the printed report. Both tables are
    ''' emptied first so that a second print does not repeat rows. They exist only while the form is
    ''' open, because Load creates them and FormClosed drops them.
    ''' </summary>
    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click

        LigDes(False)

        Dim i As Integer

        Try

            Dim sSQL As String

            sSQL = ""

            sSQL = "DELETE FROM AUX_BONUSITAIPU"
            objExecAtualizaBancoDados.QUERY_NAME = sSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sSQL = ""

            sSQL = "DELETE FROM AUX_BONUSITAIPU_RESUMO"
            objExecAtualizaBancoDados.QUERY_NAME = sSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' The two class rows come from the counter labels. Their formatted text, group
            ' separators included, is stored in the varchar columns.
            With mfgResumo

                'Residencial
                sSQL = "INSERT INTO AUX_BONUSITAIPU_RESUMO SET "
                sSQL = sSQL & "CLASSE = 'Residêncial' ,"
                sSQL = sSQL & "QTDE = '" & lblQtdUcRes.Text & "' ,"
                sSQL = sSQL & "KWH = '" & lblQtdKWhRes.Text & "'"
                objExecAtualizaBancoDados.QUERY_NAME = sSQL
                repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                'Rural
                sSQL = "INSERT INTO AUX_BONUSITAIPU_RESUMO SET "
                sSQL = sSQL & "CLASSE = 'Rural' ,"
                sSQL = sSQL & "QTDE = '" & lblQtdUcRur.Text & "' ,"
                sSQL = sSQL & "KWH = '" & lblQtdKWhRur.Text & "'"
                objExecAtualizaBancoDados.QUERY_NAME = sSQL
                repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                ' Rows 1 to 13 of the summary grid are copied. Row 1 holds the year with the Qtde
                ' and kWh sub-headings and rows 2 to 13 hold the months, so the detail helper
                ' table gets 13 rows.
                For i = 1 To .Rows - 1

                    sSQL = "INSERT INTO AUX_BONUSITAIPU SET "
                    sSQL = sSQL & "REF = '" & TextoSQL(.get_TextMatrix(i, 0)) & "' ,"
                    sSQL = sSQL & "QTDERES = '" & TextoSQL(.get_TextMatrix(i, 1)) & "' ,"
                    sSQL = sSQL & "KWHRES = '" & TextoSQL(.get_TextMatrix(i, 2)) & "' ,"
                    sSQL = sSQL & "QTDERURAL = '" & TextoSQL(.get_TextMatrix(i, 3)) & "',"
                    sSQL = sSQL & "KWHRURAL = '" & TextoSQL(.get_TextMatrix(i, 4)) & "'"
                    objExecAtualizaBancoDados.QUERY_NAME = sSQL
                    repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                Next i

            End With

            ' Company data must be loaded before lPrint, which passes these fields to the report
            ' as parameters.
            Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

            Call lPrint("rptRelBonusItaipu")

            LigDes(True)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LigDes(True)
        End Try
    End Sub


    ''' <summary>
    ''' Splits the amount in txtValorTotal across each account's months in proportion to
    ''' consumption. For each month, every account under 350 that month gets rateio = month value /
    ''' denominator * 100, rounded to 5 places, and valor = amount * rateio / 100, both written to
    ''' that month's rateio_ and valor_ columns. The denominator is the sum of every month cell
    ''' under 350 across all rows of the year, so it is the same for all twelve months. Example:
    ''' amount 1000, month value 100 and denominator 5000 give rateio 2 and valor 20.
    ''' </summary>
    Private Sub cmdRateio_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRateio.Click

        Dim dblTotal(12) As Double
        Dim dblRateio(12) As Double
        Dim intMes As Short
        Dim strTotal As String
        Dim sSQL As String
        Dim strAno As String

        Try

            ' A non-numeric amount becomes 0, which makes every valor 0. CStr follows the current
            ' culture and may produce a comma decimal separator, so the comma is replaced with a
            ' dot for SQL.
            strTotal = Replace(CStr(CDbl(IIf(IsNumeric(txtValorTotal.Text), txtValorTotal.Text, 0))), ",", ".")
            ' Val reads only leading digits, so an empty or non-numeric year becomes 0 and matches
            ' no rows.
            strAno = CStr(CInt(Val(txtAno.Text)))

            lblInfo.Text = " Calculando os valores por mês aguarde..."
            lblInfo.Refresh()
            LigDes(False)

            For intMes = 1 To 12

                sSQL = ""
                ' The month number is zero-padded to build column names, so 3 gives mes_03. The
                ' denominator subquery is written twice: once for rateio and once inside valor.
                sSQL = sSQL & "SELECT zona,livro,conta, mes_" & VB6.Format(intMes, "00") & ",round(((mes_" & VB6.Format(intMes, "00") & "/(select sum(IF(mes_01<350,mes_01,0))+sum(IF(mes_02<350,mes_02,0))+sum(IF(mes_03<350,mes_03,0))+sum(IF(mes_04<350,mes_04,0))+sum(IF(mes_05<350,mes_05,0))+sum(IF(mes_06<350,mes_06,0))+ sum(IF(mes_07<350,mes_07,0))+sum(IF(mes_08<350,mes_08,0))+sum(IF(mes_09<350,mes_09,0))+sum(IF(mes_10<350,mes_10,0))+sum(IF(mes_11<350,mes_11,0))+sum(IF(mes_12<350,mes_12,0))from bonusitaipu where ano = " & strAno & ")) * 100 ), 5) rateio,((" & strTotal & " * round(((mes_" & VB6.Format(intMes, "00") & "/(select sum(IF(mes_01<350,mes_01,0))+sum(IF(mes_02<350,mes_02,0))+sum(IF(mes_03<350,mes_03,0))+sum(IF(mes_04<350,mes_04,0))+sum(IF(mes_05<350,mes_05,0))+sum(IF(mes_06<350,mes_06,0))+ sum(IF(mes_07<350,mes_07,0))+sum(IF(mes_08<350,mes_08,0))+sum(IF(mes_09<350,mes_09,0))+sum(IF(mes_10<350,mes_10,0))+sum(IF(mes_11<350,mes_11,0))+sum(IF(mes_12<350,mes_12,0))"
                sSQL = sSQL & " FROM bonusitaipu where ano = " & strAno & ")) * 100 ), 5))/100) valor from bonusitaipu where ano = " & strAno & " and mes_" & VB6.Format(intMes, "00") & " < 350"
                sSQL = sSQL & " Order By bonusitaipu.unid_id"

                objAtualizaBancoDados.QUERY_NAME = sSQL

                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then

                    'Initialize the common members of the ProgressBar control.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                    For Each rsrow As DataRow In dt.Rows()

                        sSQL = ""

                        sSQL = sSQL & "UPDATE `bonusitaipu` SET "
                        ' Rateio and valor come back as numbers and are turned into text in the
                        ' current culture, hence the comma-to-dot replace. A null value becomes 0.
                        sSQL = sSQL & "       `rateio_" & VB6.Format(intMes, "00") & "`  = " & Replace(IIf(IsDBNull(rsrow!rateio), 0, rsrow!rateio), ",", ".") & ","
                        sSQL = sSQL & "       `valor_" & VB6.Format(intMes, "00") & "` = " & Replace(IIf(IsDBNull(rsrow!valor), 0, rsrow!valor), ",", ".") & ""

                        ' Rows are matched only by zona, livro, conta and year. cons_id, unid_id
                        ' and group are not part of the condition, so all saved rows of the same
                        ' account in that year receive the same values.
                        sSQL = sSQL & " WHERE `zona` = '" & TextoSQL(IIf(IsDBNull(rsrow!zona), "", rsrow!zona)) & "'"
                        sSQL = sSQL & " AND `livro` = '" & TextoSQL(IIf(IsDBNull(rsrow!livro), "", rsrow!livro)) & "'"
                        sSQL = sSQL & " AND `conta` = '" & TextoSQL(IIf(IsDBNull(rsrow!conta), "", rsrow!conta)) & "'"
                        sSQL = sSQL & " AND `ano` = " & strAno

                        objExecAtualizaBancoDados.QUERY_NAME = sSQL

                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                        'Barra de status
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                    Next

                End If

            Next

            LigDes(True)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LigDes(True)
        End Try
    End Sub

    ''' <summary>
    ''' Enter is passed to TabEnter, and Esc closes the form through the close button handler.
    ''' KeyAscii is written back to the event, and when it ends up as 0 the key is marked handled
    ''' and dropped.
    ''' </summary>
    Private Sub frmRelItaipuRepasse_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try

            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii = 27 Then ' ESC
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the grids, sets the year to the current one, creates the helper tables and proposes
    ''' an export path in the application folder. istrNmArq is not set yet at this point;
    ''' NomeArquivo fills it when the year field is left or the file button is used.
    ''' </summary>
    Private Sub frmRelItaipuRepasse_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            MontaGrid()

            txtAno.Text = Year(Now)

            Call SCriaTabelaAuxiliar()

            txtArquivo.Text = My.Application.Info.DirectoryPath & "\" & istrNmArq & "." & dialArqOpen.DefaultExt

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets both grids to their empty layouts. In the detail grid, columns 0 to 3 are class and
    ''' account keys, 4 to 15 are January to December, 16 is the number of billed months, 17 the
    ''' total, 18 the average, 19 the percent and 20 the rateio. Columns 21 to 23 hold group,
    ''' cons_id and unid_id. cmdProcessar, cmdCarregar, cmdExporta and TotalizaGrade all read these
    ''' columns by index.
    ''' </summary>
    Private Sub MontaGrid()

        Try

            Dim i As Short

            With mfgDados
                .Rows = 1
                .Clear()

                ' In MSFlexGrid, alignment 1 is left-centre and 4 is centre-centre.
                .set_ColAlignment(0, 1)
                .set_ColAlignment(1, 4)
                .set_ColAlignment(2, 4)
                .set_ColAlignment(3, 4)
                .set_ColWidth(0, 1500)
                .set_ColWidth(1, 450)
                .set_ColWidth(2, 450)
                .set_ColWidth(3, 700)
                .set_ColWidth(4, 600)
                .set_ColWidth(5, 600)
                .set_ColWidth(6, 600)
                .set_ColWidth(7, 600)
                .set_ColWidth(8, 600)
                .set_ColWidth(9, 600)
                .set_ColWidth(10, 600)
                .set_ColWidth(11, 600)
                .set_ColWidth(12, 600)
                .set_ColWidth(13, 600)
                .set_ColWidth(14, 600)
                .set_ColWidth(15, 600)
                .set_ColWidth(16, 550)
                .set_ColWidth(17, 700)
                .set_ColWidth(18, 700)
                .set_ColWidth(19, 1000)
                .set_ColWidth(20, 900)
                ' Zero width hides these columns on screen and also keeps cmdExporta from writing
                ' them.
                .set_ColWidth(21, 0)
                .set_ColWidth(22, 0)
                .set_ColWidth(23, 0)

                .set_TextMatrix(0, 0, "Classe")
                .set_TextMatrix(0, 1, "Zona")
                .set_TextMatrix(0, 2, "Livro")
                .set_TextMatrix(0, 3, "Conta")
                .set_TextMatrix(0, 4, "Jan")
                .set_TextMatrix(0, 5, "Fev")
                .set_TextMatrix(0, 6, "Mar")
                .set_TextMatrix(0, 7, "Abr")
                .set_TextMatrix(0, 8, "Mai")
                .set_TextMatrix(0, 9, "Jun")
                .set_TextMatrix(0, 10, "Jul")
                .set_TextMatrix(0, 11, "Ago")
                .set_TextMatrix(0, 12, "Set")
                .set_TextMatrix(0, 13, "Out")
                .set_TextMatrix(0, 14, "Nov")
                .set_TextMatrix(0, 15, "Dez")
                .set_TextMatrix(0, 16, "Meses")
                .set_TextMatrix(0, 17, "Total")
                .set_TextMatrix(0, 18, "Média")
                .set_TextMatrix(0, 19, "%")
                .set_TextMatrix(0, 20, "Rateio")
                .set_TextMatrix(0, 21, "grupo")
                .set_TextMatrix(0, 22, "cons_id")
                .set_TextMatrix(0, 23, "unid_id")

            End With

            ' The summary grid is 5 columns by 14 rows. Rows 0 and 1 are fixed headings and rows 2
            ' to 13 are January to December, so month m sits in row m + 1, which
            ' AdicionaGradeResumo relies on. Columns 1 and 2 hold the residential count and kWh;
            ' columns 3 and 4 hold the rural ones.
            With mfgResumo
                .Cols = 5
                .Rows = 14
                .Clear()
                .FixedRows = 2
                .MergeCells = MSFlexGridLib.MergeCellsSettings.flexMergeRestrictRows
                ' The Cell properties act on the current cell, so each heading cell is styled by
                ' first moving Row and Col to it and then setting a grey background and bold font.
                .Row = 0 : .Col = 0 : .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0) : .CellFontBold = True
                .Col = 1 : .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0) : .CellFontBold = True
                .Col = 2 : .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0) : .CellFontBold = True
                .Col = 3 : .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0) : .CellFontBold = True
                .Col = 4 : .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0) : .CellFontBold = True

                .Row = 1 : .Col = 0 : .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0) : .CellFontBold = True
                .Col = 1 : .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0) : .CellFontBold = True
                .Col = 2 : .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0) : .CellFontBold = True
                .Col = 3 : .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0) : .CellFontBold = True
                .Col = 4 : .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0) : .CellFontBold = True

                For i = 2 To 13
                    .Row = i
                    .Col = 0 : .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0) : .CellFontBold = True
                Next

                .set_ColAlignment(0, 1)
                .set_TextMatrix(0, 0, "Referência")
                ' Row 1, column 0 shows the year; txtAno_Leave refreshes it when the year changes.
                .set_TextMatrix(1, 0, txtAno.Text)
                .set_TextMatrix(2, 0, "Janeiro")
                .set_TextMatrix(3, 0, "Fevereiro")
                .set_TextMatrix(4, 0, "Março")
                .set_TextMatrix(5, 0, "Abril")
                .set_TextMatrix(6, 0, "Maio")
                .set_TextMatrix(7, 0, "Junho")
                .set_TextMatrix(8, 0, "Julho")
                .set_TextMatrix(9, 0, "Agosto")
                .set_TextMatrix(10, 0, "Setembro")
                .set_TextMatrix(11, 0, "Outubro")
                .set_TextMatrix(12, 0, "Novembro")
                .set_TextMatrix(13, 0, "Dezembro")

                .set_ColAlignment(1, 4)
                .set_ColAlignment(2, 4)
                .set_TextMatrix(0, 1, "Residencial")
                ' The same heading is written into both columns so that the merge enabled below
                ' joins equal adjacent cells of row 0 into a single heading.
                .set_TextMatrix(0, 2, "Residencial")
                .set_TextMatrix(1, 1, "Qtde")
                .set_TextMatrix(1, 2, "kWh")

                .set_ColAlignment(3, 4)
                .set_ColAlignment(4, 4)
                .set_TextMatrix(0, 3, "Rural")
                .set_TextMatrix(0, 4, "Rural")
                .set_TextMatrix(1, 3, "Qtde")
                .set_TextMatrix(1, 4, "kWh")

                .set_ColWidth(0, 2000)
                .set_ColWidth(1, 2000)
                .set_ColWidth(2, 2000)
                .set_ColWidth(3, 2000)
                .set_ColWidth(4, 2000)

                ' Merging applies only to adjacent cells with equal text in these columns and in
                ' row 0.
                .set_MergeCol(1, True)
                .set_MergeCol(2, True)
                .set_MergeCol(3, True)
                .set_MergeCol(4, True)
                .set_MergeRow(0, True)

                ' Leaves the current cell at row 1, column 0 after the styling moved it around.
                .Row = 1 : .Col = 0
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the whole text on entry so that typing replaces it.
    ''' </summary>
    Private Sub txtAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAno.Enter
        With txtAno
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub

    ''' <summary>
    ''' Only the digits 0 to 9 are accepted. Any other character key is changed to 0 and dropped.
    ''' </summary>
    Private Sub txtAno_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAno.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii < 48 Or KeyAscii > 57 Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enables (True) or disables (False) the year field, the amount field and the action buttons
    ''' together, and switches between the default and wait cursors. Long-running handlers call it
    ''' with False before they work, and with True at the end or in their error handler. DoEvents
    ''' lets the form repaint the new state before the work starts.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)

        Try
            txtAno.Enabled = ablnModo
            cmdCarregar.Enabled = ablnModo
            cmdProcessar.Enabled = ablnModo
            cmdImprimir.Enabled = ablnModo
            cmdFechar.Enabled = ablnModo
            cmdRateio.Enabled = ablnModo
            txtValorTotal.Enabled = ablnModo
            Me.Cursor = IIf(ablnModo = True, System.Windows.Forms.Cursors.Default, System.Windows.Forms.Cursors.WaitCursor)
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the export name from a fixed prefix plus the year, sets the extension to CSV, and
    ''' rewrites txtArquivo keeping its folder, using the same reversal as cmdArquivo_Click.
    ''' </summary>
    Private Sub NomeArquivo()

        Dim varArq As String

        Try

            Me.dialArqOpen.DefaultExt = "CSV"

            istrNmArq = "BonusItaipu_" & txtAno.Text

            varArq = StrReverse(txtArquivo.Text)
            txtArquivo.Text = StrReverse(Mid(varArq, InStr(varArq, "\"))) & istrNmArq & "." & Me.dialArqOpen.DefaultExt

            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the export file name and the year heading of the summary grid in step with the typed
    ''' year.
    ''' </summary>
    Private Sub txtAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAno.Leave

        Call NomeArquivo()

        mfgResumo.set_TextMatrix(1, 0, txtAno.Text)

    End Sub

    ''' <summary>
    ''' Selects the whole amount on entry so that typing replaces it.
    ''' </summary>
    Private Sub txtValorTotal_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorTotal.Enter
        With txtValorTotal
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the year's list from scratch. If rows already exist for the year, the user must
    ''' confirm first. The year is then deleted, and December invoices with class codes 9000–9999 or
    ''' 5000–5999 are read. BuscakWh supplies each account's twelve monthly values. An account is
    ''' kept when its average (opbMedia) or its December value (opbDez) is under 350. Kept rows are
    ''' shown, counted, given their share of the total kWh and inserted into the per-year table.
    ''' </summary>
    Private Sub cmdProcessar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcessar.Click

        Dim intResidencial As Short
        Dim intRural As Short
        Dim dblResidencial As Double
        Dim dblRural2 As Double
        Dim encontrou As Boolean
        Dim intcont As Integer
        Dim mes As Short
        Dim intFat As Short
        Dim strClasse As String
        Dim strNomeClasse As String
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim intCons_Id As Integer
        Dim intUnid_Id As Integer
        Dim strGrupo As String
        Dim dblItens(12) As Double
        Dim dblSomaConsumo As Double
        Dim sngMedia As Double
        Dim sngPerc As Double
        Dim ls As String

        Try

            lblQtdUC.Text = 0
            lblQtdUcRes.Text = 0
            lblQtdUcRur.Text = 0
            lblQtdKWh.Text = 0
            lblQtdKWhRes.Text = 0
            lblQtdKWhRur.Text = 0

            lblInfo.Text = " Carregando os dados aguarde..."
            'Barra de status
            lblInfo.Refresh()
            LigDes(False)

            encontrou = False

            ls = ""
            ls = "SELECT * FROM bonusitaipu WHERE ano =  " & CInt(txtAno.Text) & " LIMIT 0, 1"
            objAtualizaBancoDados.QUERY_NAME = ls
            dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            ' Only whether any row exists matters here, and dt1 is released right after the check.
            If dt1.Rows.Count > 0 Then encontrou = True
            dt1 = Nothing

            ' encontrou is reused here: after the question it is True only when the user answers
            ' No, which skips the whole run. When no rows exist there is no question and the run
            ' goes on.
            If encontrou Then encontrou = MsgBox("Já existe um processo do bonus itaipu feito no ano de " & txtAno.Text & ". Deseja continuar mesmo assim?", vbYesNo, "Mensagem do Sistema") = vbNo

            If Not encontrou Then

                ls = ""
                ' The year's rows are removed so the inserts below start from an empty year.
                ls = "DELETE FROM bonusitaipu WHERE ano =  " & CInt(txtAno.Text) & " "
                objExecAtualizaBancoDados.QUERY_NAME = ls
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                MontaGrid()

                mfgDados.Redraw = False

                intResidencial = 0
                intRural = 0
                dblResidencial = 0
                dblRural2 = 0

                ls = ""
                ls += "SELECT `nf`.`codclas`, "
                ls += "       `nf`.`mesano`, "
                ls += "       `nf`.`mesano_ref`, "
                ls += "       `nf`.`numnf`, "
                ls += "       `nf`.`zona`, "
                ls += "       `nf`.`livro`, "
                ls += "       `nf`.`conta`, "
                ls += "       `nf`.`grupo`, "
                ls += "       `nf`.`cons_id`, "
                ls += "       `nf`.`unid_id` "
                ls += "  FROM `" & gstrDataBase & "`.`nf` "
                ls += " WHERE ((`nf`.`codclas` BETWEEN 9000 AND 9999) OR (`nf`.`codclas` BETWEEN 5000 AND 5999)) "
                ' mesano is compared with the text "12/" followed by the year, so only December
                ' invoices choose the accounts. The monthly values themselves come from the
                ' reference months queried in BuscakWh.
                ls += "   AND `nf`.`mesano` = " & Chr(34) & "12/" & CInt(txtAno.Text) & Chr(34) & " "

                objAtualizaBancoDados.QUERY_NAME = ls
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then

                    'Initialize the common members of the ProgressBar control.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                    ' The row collection was taken once when the loop started, so BuscakWh
                    ' replacing the dt field does not disturb this loop.
                    For Each nf As DataRow In dt.Rows

                        intFat = 0
                        dblSomaConsumo = 0

                        ' Determina a Classe
                        strClasse = VB6.Format(IIf(IsDBNull(nf!codclas), "0", nf!codclas), "0000")

                        Select Case Strings.Left(strClasse, 1)
                            Case Is < 4
                                strNomeClasse = "Industrial"
                            Case 4
                                strNomeClasse = "Comercial"
                            Case 5
                                strNomeClasse = "Rural"
                            Case 6
                                If Strings.Left(strClasse, 2) = 64 Then
                                    strNomeClasse = "Iluminação Pública"
                                Else
                                    strNomeClasse = "Poder Público"
                                End If
                            Case 7
                                strNomeClasse = "Serviço Público"
                            Case 8
                                strNomeClasse = "Consumo Próprio"
                            Case 9
                                strNomeClasse = "Residencial"
                        End Select

                        ' Zona, livro and conta are zero-padded to 3, 2 and 6 digits, so zona 7
                        ' becomes 007, and are passed to BuscakWh in this form. A null group
                        ' defaults to B.
                        strZona = VB6.Format(IIf(IsDBNull(nf!zona), "0", nf!zona), "000")
                        strLivro = VB6.Format(IIf(IsDBNull(nf!livro), "0", nf!livro), "00")
                        strConta = VB6.Format(IIf(IsDBNull(nf!conta), "0", nf!conta), "000000")
                        strGrupo = Trim(IIf(IsDBNull(nf!GRUPO), "B", nf!GRUPO))
                        intCons_Id = CInt(IIf(IsDBNull(nf!cons_id), "0", nf!cons_id))
                        intUnid_Id = CInt(IIf(IsDBNull(nf!unid_id), "0", nf!unid_id))

                        ' The reference month is the year followed by the two-digit month, so year
                        ' 2023 and month 3 give 202303.
                        For mes = 1 To 12
                            'INSERIR ITENS AUXILIARES PARA RELATORIO
                            dblItens(mes) = BuscakWh(strZona, strLivro, strConta, intCons_Id, intUnid_Id, CInt(txtAno.Text & VB6.Format(mes, "00")), strGrupo)
                            ' intFat counts only months with positive consumption, so empty months
                            ' do not lower the average.
                            If dblItens(mes) > 0 Then intFat = intFat + 1
                            dblSomaConsumo = dblSomaConsumo + dblItens(mes)
                        Next

                        ' The average is taken over billed months only. Values 100, 200 and 300
                        ' with nine empty months give 600 / 3 = 200. With no billed month the
                        ' divisor is 1 and the average is 0.
                        sngMedia = Arredondar(dblSomaConsumo / IIf(intFat > 0, intFat, 1), 0)

                        encontrou = False
                        ' When neither option is checked, no account is kept.
                        If opbMedia.Checked Then
                            If sngMedia < 350 Then encontrou = True
                        ElseIf opbDez.Checked Then
                            If dblItens(12) < 350 Then encontrou = True
                        End If

                        If encontrou Then

                            With mfgDados
                                .Rows = .Rows + 1
                                .set_TextMatrix(.Rows - 1, 0, strClasse & " - " & strNomeClasse)
                                .set_TextMatrix(.Rows - 1, 1, strZona)
                                .set_TextMatrix(.Rows - 1, 2, strLivro)
                                .set_TextMatrix(.Rows - 1, 3, strConta)

                                For mes = 1 To 12
                                    ' Month m goes to column m + 3, so January is column 4. Zero
                                    ' is shown blank and is later left out of the insert.
                                    .set_TextMatrix(.Rows - 1, mes + 3, IIf(dblItens(mes) = 0, "", dblItens(mes)))
                                Next

                                .set_TextMatrix(.Rows - 1, 16, intFat)
                                .set_TextMatrix(.Rows - 1, 17, dblSomaConsumo)
                                .set_TextMatrix(.Rows - 1, 18, sngMedia)
                                .set_TextMatrix(.Rows - 1, 21, strGrupo)
                                .set_TextMatrix(.Rows - 1, 22, intCons_Id)
                                .set_TextMatrix(.Rows - 1, 23, intUnid_Id)

                            End With

                            If Strings.Left(strClasse, 1) = 9 Then
                                intResidencial = intResidencial + 1
                                dblResidencial = dblResidencial + dblSomaConsumo
                            ElseIf Strings.Left(strClasse, 1) = 5 Then
                                intRural = intRural + 1
                                dblRural2 = dblRural2 + dblSomaConsumo
                            End If

                        End If

                        'Barra de status
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                    Next
                End If

                dt = Nothing

                lblQtdUcRes.Text = FormatNumber(intResidencial, 0)
                lblQtdUcRur.Text = FormatNumber(intRural, 0)
                lblQtdKWhRes.Text = FormatNumber(dblResidencial, 0)
                lblQtdKWhRur.Text = FormatNumber(dblRural2, 0)

                lblQtdUC.Text = FormatNumber(intResidencial + intRural, 0)
                lblQtdKWh.Text = FormatNumber(dblResidencial + dblRural2, 0)

                With mfgDados
                    ' Rows are sorted by average, highest first, before percentages are computed,
                    ' so the inserts follow that order.
                    .Col = 18
                    .Sort = 3

                    'Initialize the common members of the ProgressBar control.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows - 1, "")

                    For intcont = 1 To .Rows - 1

                        sngMedia = CDbl(.get_TextMatrix(intcont, 18))
                        ' The percentage is the row's average divided by the total kWh label, as a
                        ' fraction rather than times 100. An average of 200 with a total of 50,000
                        ' gives 0.004. The label text is parsed back into a number in the current
                        ' culture.
                        sngPerc = sngMedia / lblQtdKWh.Text
                        .set_TextMatrix(intcont, 19, sngPerc)

                        ls = ""

                        ' Text columns go through TextoSQL. Numbers pass through CDbl with the
                        ' comma replaced by a dot, so the SQL literal uses a decimal point.
                        ls += "INSERT INTO `bonusitaipu` SET " & vbNewLine
                        ls += "  `ano`        =  " & CInt(txtAno.Text) & ", " & vbNewLine
                        ls += "  `classe`     = '" & TextoSQL(.get_TextMatrix(intcont, 0)) & "', " & vbNewLine
                        ls += "  `zona`       = '" & TextoSQL(.get_TextMatrix(intcont, 1)) & "', " & vbNewLine
                        ls += "  `livro`      = '" & TextoSQL(.get_TextMatrix(intcont, 2)) & "', " & vbNewLine
                        ls += "  `conta`      = '" & TextoSQL(.get_TextMatrix(intcont, 3)) & "', " & vbNewLine
                        ls += "  `cons_id`    = '" & TextoSQL(.get_TextMatrix(intcont, 22)) & "', " & vbNewLine
                        ls += "  `unid_id`    = '" & TextoSQL(.get_TextMatrix(intcont, 23)) & "', " & vbNewLine
                        ls += "  `grupo`      = '" & TextoSQL(.get_TextMatrix(intcont, 21)) & "', " & vbNewLine

                        ' Each month column is set only when its grid cell has text. Blank months
                        ' are left out of the SET list and stay NULL.
                        If Trim(.get_TextMatrix(intcont, 4)) <> "" Then ls += "  `mes_01`     =  " & Replace(CDbl(.get_TextMatrix(intcont, 4)), ",", ".") & ", " & vbNewLine

                        If Trim(.get_TextMatrix(intcont, 5)) <> "" Then ls += "  `mes_02`     =  " & Replace(CDbl(.get_TextMatrix(intcont, 5)), ",", ".") & ", " & vbNewLine

                        If Trim(.get_TextMatrix(intcont, 6)) <> "" Then ls += "  `mes_03`     =  " & Replace(CDbl(.get_TextMatrix(intcont, 6)), ",", ".") & ", " & vbNewLine

                        If Trim(.get_TextMatrix(intcont, 7)) <> "" Then ls += "  `mes_04`     =  " & Replace(CDbl(.get_TextMatrix(intcont, 7)), ",", ".") & ", " & vbNewLine

                        If Trim(.get_TextMatrix(intcont, 8)) <> "" Then ls += "  `mes_05`     =  " & Replace(CDbl(.get_TextMatrix(intcont, 8)), ",", ".") & ", " & vbNewLine

                        If Trim(.get_TextMatrix(intcont, 9)) <> "" Then ls += "  `mes_06`     =  " & Replace(CDbl(.get_TextMatrix(intcont, 9)), ",", ".") & ", " & vbNewLine

                        If Trim(.get_TextMatrix(intcont, 10)) <> "" Then ls += "  `mes_07`     =  " & Replace(CDbl(.get_TextMatrix(intcont, 10)), ",", ".") & ", " & vbNewLine

                        If Trim(.get_TextMatrix(intcont, 11)) <> "" Then ls += "  `mes_08`     =  " & Replace(CDbl(.get_TextMatrix(intcont, 11)), ",", ".") & ", " & vbNewLine

                        If Trim(.get_TextMatrix(intcont, 12)) <> "" Then ls += "  `mes_09`     =  " & Replace(CDbl(.get_TextMatrix(intcont, 12)), ",", ".") & ", " & vbNewLine

                        If Trim(.get_TextMatrix(intcont, 13)) <> "" Then ls += "  `mes_10`     =  " & Replace(CDbl(.get_TextMatrix(intcont, 13)), ",", ".") & ", " & vbNewLine

                        If Trim(.get_TextMatrix(intcont, 14)) <> "" Then ls += "  `mes_11`     =  " & Replace(CDbl(.get_TextMatrix(intcont, 14)), ",", ".") & ", " & vbNewLine

                        If Trim(.get_TextMatrix(intcont, 15)) <> "" Then ls += "  `mes_12`     =  " & Replace(CDbl(.get_TextMatrix(intcont, 15)), ",", ".") & ", " & vbNewLine

                        ls += "  `meses`      =  " & CInt(.get_TextMatrix(intcont, 16)) & ", " & vbNewLine

                        ls += "  `total`      =  " & Replace(CDbl(.get_TextMatrix(intcont, 17)), ",", ".") & ", " & vbNewLine
                        ls += "  `media`      =  " & Replace(CDbl(.get_TextMatrix(intcont, 18)), ",", ".") & ", " & vbNewLine
                        ls += "  `percentual` =  " & Replace(CDbl(.get_TextMatrix(intcont, 19)), ",", ".") & ", " & vbNewLine
                        ' The rateio column is still empty at this stage, so 0 is stored;
                        ' cmdRateio fills the monthly split later.
                        ls += "  `rateio`     =  " & Replace(CDbl(IIf(IsNumeric(.get_TextMatrix(intcont, 20)), .get_TextMatrix(intcont, 20), 0)), ",", ".") & " " & vbNewLine

                        objExecAtualizaBancoDados.QUERY_NAME = ls
                        ' The primary key covers year, zona, livro, conta, cons_id, unid_id and
                        ' group. A second grid row with the same key makes this insert fail; the
                        ' error handler then ends the run, and the rows inserted so far remain.
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                        'Barra de status
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                    Next

                    .Redraw = True

                End With

                ' Builds the summary grid from the detail grid; MontaGrid cleared the summary
                ' above.
                TotalizaGrade()

            End If

            LigDes(True)

        Catch ex As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LigDes(True)

        End Try

    End Sub

    ''' <summary>
    ''' Normalises the amount to two decimals, and non-numeric text becomes 0. The pattern ##.00 has
    ''' no group separators and no leading zero, so 1234.5 becomes 1234.50 and 0.5 becomes .50,
    ''' using the current culture's decimal separator.
    ''' </summary>
    Private Sub txtValorTotal_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorTotal.Leave
        With txtValorTotal
            .Text = VB6.Format(CDbl(IIf(IsNumeric(.Text), .Text, 0)), "##.00")
        End With
    End Sub

    ''' <summary>
    ''' Counts, per month and class, the detail cells under 350 and adds them to the summary grid
    ''' through AdicionaGradeResumo. It only adds to the existing summary values, so MontaGrid must
    ''' clear the summary first, as both callers do. A class text starting with 9 counts as
    ''' residential, and any other as rural.
    ''' </summary>
    Private Sub TotalizaGrade()

        Dim valor(12) As Integer

        Try

            mfgResumo.Redraw = False

            Dim intValor As Integer
            Dim iLinha As Integer
            Dim iColuna As Integer

            With mfgDados

                'Initialize the common members of the ProgressBar control.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows - 1, "")

                For iLinha = 1 To .Rows - 1

                    For iColuna = 4 To 15

                        If IsNumeric(.get_TextMatrix(iLinha, iColuna)) Then

                            ' Assigning to an Integer rounds to the nearest whole number, with
                            ' ties going to even. So 349.5 becomes 350 and is not counted, while
                            ' 348.5 becomes 348 and the rounded value is what gets added.
                            intValor = CDbl(.get_TextMatrix(iLinha, iColuna))

                            If intValor < 350 Then
                                ' iColuna - 3 turns grid columns 4 to 15 into months 1 to 12.
                                Call AdicionaGradeResumo(IIf(Strings.Left(.get_TextMatrix(iLinha, 0), 1) = "9", "Residencial", "Rural"), iColuna - 3, intValor)
                            End If

                        End If

                    Next

                    'Barra de status
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                Next

            End With

            mfgResumo.Redraw = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Drops the two helper report tables; the per-year table is kept.
    ''' </summary>
    Private Sub frmRelItaipuRepasse_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_BONUSITAIPU"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_BONUSITAIPU_RESUMO"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelItaipuRepasse_FormClosed" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one unit and adblConsumo kWh to month row aintMes + 1 in the class's two columns. Cells
    ''' hold formatted text that is parsed back on each call, with empty cells counting as 0. For
    ''' example, 1,234.50 plus 10 becomes 1,244.50 in the current culture's format. A class other
    ''' than the two expected names is ignored.
    ''' </summary>
    Private Sub AdicionaGradeResumo(ByVal astrClasse As String, ByVal aintMes As Short, ByVal adblConsumo As Double)
        Try
            With mfgResumo
                If astrClasse = "Residencial" Then
                    .set_TextMatrix(aintMes + 1, 1, VB6.Format(CInt(IIf(IsNumeric(.get_TextMatrix(aintMes + 1, 1)), .get_TextMatrix(aintMes + 1, 1), 0)) + 1, "#0"))
                    .set_TextMatrix(aintMes + 1, 2, VB6.Format(CDbl(IIf(IsNumeric(.get_TextMatrix(aintMes + 1, 2)), .get_TextMatrix(aintMes + 1, 2), 0)) + adblConsumo, "#,##0.00"))
                ElseIf astrClasse = "Rural" Then
                    .set_TextMatrix(aintMes + 1, 3, VB6.Format(CInt(IIf(IsNumeric(.get_TextMatrix(aintMes + 1, 3)), .get_TextMatrix(aintMes + 1, 3), 0)) + 1, "#0"))
                    .set_TextMatrix(aintMes + 1, 4, VB6.Format(CDbl(IIf(IsNumeric(.get_TextMatrix(aintMes + 1, 4)), .get_TextMatrix(aintMes + 1, 4), 0)) + adblConsumo, "#,##0.00"))
                End If

            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddLancto" & lblInfo.Text, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Recreates both helper report tables empty on every load. It creates the per-year table only
    ''' when it does not exist yet, so saved years survive between sessions. That table's primary
    ''' key is what makes duplicate account rows fail in cmdProcessar.
    ''' </summary>
    Private Sub SCriaTabelaAuxiliar()

        Dim ls As String

        Try

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_BONUSITAIPU"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ls = ""
            ls += "CREATE TABLE IF NOT EXISTS `AUX_BONUSITAIPU` (" & vbNewLine
            ' All helper columns are varchar because they receive the formatted texts from the
            ' grid and the labels.
            ls += "  `REF`        varchar(10) DEFAULT NULL," & vbNewLine
            ls += "  `QTDERES`     varchar(20) DEFAULT NULL," & vbNewLine
            ls += "  `KWHRES`       varchar(20) DEFAULT NULL," & vbNewLine
            ls += "  `QTDERURAL`      varchar(20) DEFAULT NULL," & vbNewLine
            ls += "  `KWHRURAL`      varchar(20) DEFAULT NULL" & vbNewLine
            ls += ")"

            objExecAtualizaBancoDados.QUERY_NAME = ls
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_BONUSITAIPU_RESUMO"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ls = ""
            ls += "CREATE TABLE IF NOT EXISTS `AUX_BONUSITAIPU_RESUMO` (" & vbNewLine
            ls += "  `CLASSE`        varchar(20) DEFAULT NULL," & vbNewLine
            ls += "  `QTDE`     varchar(20) DEFAULT NULL," & vbNewLine
            ls += "  `KWH`       varchar(20) DEFAULT NULL" & vbNewLine
            ls += ")"

            objExecAtualizaBancoDados.QUERY_NAME = ls
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ls = ""
            ls += "CREATE TABLE IF NOT EXISTS `bonusitaipu` (" & vbNewLine
            ls += "  `ano`        int(11) DEFAULT NULL," & vbNewLine
            ls += "  `classe`     varchar(50) DEFAULT NULL," & vbNewLine
            ls += "  `zona`       varchar(3) DEFAULT NULL," & vbNewLine
            ls += "  `livro`      varchar(2) DEFAULT NULL," & vbNewLine
            ls += "  `conta`      varchar(8) DEFAULT NULL," & vbNewLine
            ls += "  `cons_id`    int(11) DEFAULT NULL," & vbNewLine
            ls += "  `unid_id`    int(11) DEFAULT NULL," & vbNewLine
            ls += "  `grupo`      char(1) DEFAULT NULL," & vbNewLine
            ls += "  `mes_01`     double DEFAULT NULL," & vbNewLine
            ls += "  `mes_02`     double DEFAULT NULL," & vbNewLine
            ls += "  `mes_03`     double DEFAULT NULL," & vbNewLine
            ls += "  `mes_04`     double DEFAULT NULL," & vbNewLine
            ls += "  `mes_05`     double DEFAULT NULL," & vbNewLine
            ls += "  `mes_06`     double DEFAULT NULL," & vbNewLine
            ls += "  `mes_07`     double DEFAULT NULL," & vbNewLine
            ls += "  `mes_08`     double DEFAULT NULL," & vbNewLine
            ls += "  `mes_09`     double DEFAULT NULL," & vbNewLine
            ls += "  `mes_10`     double DEFAULT NULL," & vbNewLine
            ls += "  `mes_11`     double DEFAULT NULL," & vbNewLine
            ls += "  `mes_12`     double DEFAULT NULL," & vbNewLine
            ls += "  `meses`      int(11) DEFAULT NULL," & vbNewLine
            ls += "  `total`      double DEFAULT NULL," & vbNewLine
            ls += "  `media`      double DEFAULT NULL," & vbNewLine
            ls += "  `percentual` double DEFAULT NULL," & vbNewLine
            ls += "  `rateio`     double DEFAULT NULL," & vbNewLine
            ls += "  PRIMARY KEY (`ano`,`zona`,`livro`,`conta`,`cons_id`,`unid_id`,`grupo`)" & vbNewLine
            ls += ") ENGINE=InnoDB DEFAULT CHARSET=latin1"

            objExecAtualizaBancoDados.QUERY_NAME = ls
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SCriaTabelaAuxiliar" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the report named by vNomeRPT; only the name passed by cmdImprimir is handled, and any
    ''' other name shows nothing. It reads both helper tables, names them as the report's data
    ''' tables, passes the company fields and a title as parameters, and shows the report in the
    ''' viewer form.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)

        ' REALIZA A EXECUÇÃO COM VINCULO DO RELATORIO NAO UTILIZADO DSRELATORIO E SIM DB

        Dim col As DataColumn
        Dim ds As DataSet
        Dim cAux As String

        Dim dadoEmpresa As New dalmera.ENTIDADE.entidadeEmpresa
        Dim repositorioEmpresa As New dalmera.BLL.Repositorio.repositorioEmpresa

        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        Try

            rpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument

            If vNomeRPT = "rptRelBonusItaipu" Then

                Dim dt4 As DataTable
                dt4 = New DataTable
                dt4.Columns.Add("REF", GetType(String))
                dt4.Columns.Add("QTDERES", GetType(String))
                dt4.Columns.Add("KWHRES", GetType(String))
                dt4.Columns.Add("QTDERURAL", GetType(String))
                dt4.Columns.Add("KWHRURAL", GetType(String))

                Dim dt5 As DataTable
                dt5 = New DataTable
                dt5.Columns.Add("CLASSE", GetType(String))
                dt5.Columns.Add("QTDE", GetType(String))
                dt5.Columns.Add("KWH", GetType(String))

                ds = New DataSet

                cAux = ""
                cAux = "SELECT * FROM AUX_BONUSITAIPU "

                objAtualizaBancoDados.QUERY_NAME = cAux
                dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt1.Rows.Count > 0 Then

                    For Each row1 As DataRow In dt1.Rows

                        dt4.Rows.Add(row1.Item("REF"), row1.Item("QTDERES"), row1.Item("KWHRES"), row1.Item("QTDERURAL"), row1.Item("KWHRURAL"))

                    Next

                End If

                cAux = ""
                cAux = "SELECT * FROM AUX_BONUSITAIPU_RESUMO "

                objAtualizaBancoDados.QUERY_NAME = cAux
                dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt2.Rows.Count > 0 Then

                    For Each row2 As DataRow In dt2.Rows

                        dt5.Rows.Add(row2.Item("CLASSE"), row2.Item("QTDE"), row2.Item("KWH"))

                    Next

                End If

                ' The tables are renamed to the names the report's data source is matched against.
                ds.Tables.Add(dt1)
                ds.Tables(0).TableName = "REL_BONUSITAIPU"
                ds.Tables.Add(dt2)
                ds.Tables(1).TableName = "REL_BONUSITAIPU_RESUMO"

                ' Without detail rows no report opens, even if summary rows exist.
                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    rpt = New rptRelBonusItaipu

                    rpt.SetDataSource(ds)

                    rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                    rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                    rpt.SetParameterValue("cepempresa", sCepEmpresa)
                    rpt.SetParameterValue("ufempresa", sUFempresa)
                    rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                    rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                    rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                    rpt.SetParameterValue("websiteempresa", sWebEmpresa)

                    rpt.SetParameterValue("F_Titulo", "Bônus Itaipu" & txtAno.Text)

                    ' The report is handed to the viewer form's rpt member before ShowDialog,
                    ' which blocks until the viewer is closed.
                    frmViewRelatorios.rpt = rpt
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório Bônus Itaipu"
                    frmViewRelatorios.ShowDialog()
                End If
            End If

            Me.Cursor = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
