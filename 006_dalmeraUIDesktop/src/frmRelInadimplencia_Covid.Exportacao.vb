' Reads the inadimplentes_fatur table through the shared repository and exports it as CSV with
' per-row totals, or as XML whose indicator values are looked up in the mfgDados grid. On load the
' form sets the base date, the output folder, the month list and the grids. Processing rebuilds
' the grids and then runs Fatur, Arrec, FaturMes and ArrecMes in that order, with the controls
' turned off by LigDes for the duration. Both exports share the form-level dt,
' objAtualizaBancoDados and the progress bar at index 1.
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Friend Class frmRelInadimplencia_Covid
    Inherits System.Windows.Forms.Form

    Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
        Dim ctlCmd As Button = cmdArquivo
        ' The form is disabled while frmDir is shown; nothing in this handler turns it back on.
        Me.Enabled = False
        frmDir.intTipo = 0
        ' frmDir is placed 400 twips right of and below the button's offset added to the form's
        ' position. At 15 twips per pixel that is about 27 pixels. Only X and Y are specified, so
        ' the 0, 0 size arguments are ignored.
        frmDir.SetBounds(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Left) + VB6.PixelsToTwipsX(ctlCmd.Left) + 400), VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Top) + VB6.PixelsToTwipsY(ctlCmd.Top) + 400), 0, 0, Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y)
        frmDir.Show()
        ctlCmd = Nothing
    End Sub
    ''' <summary>
    ''' If neither option button is checked, nothing is exported.
    ''' </summary>
    Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click

        If opbCSV.Checked Then
            ExportaCSV()
        ElseIf opbXML.Checked Then
            ExportaXML()
        End If

    End Sub
    ''' <summary>
    ''' Writes one &lt;indicador&gt; element per row of inadimplentes_fatur. If the query returns no
    ''' rows, no file is created and no message is shown. Only blank folder or file fields produce
    ''' the warning.
    ''' </summary>
    Private Sub ExportaXML()

        Dim lstrSigla As String
        Dim lstrLinha As String
        Dim lstrColuna As String
        Dim ldblValor As Double

        Dim intArquivo As Short
        Dim strCaminho As String

        ' A backslash is added only when the trimmed folder text lacks one, so "C:\out" and
        ' "C:\out\" with "a.xml" both give "C:\out\a.xml". The untrimmed folder text is what gets
        ' concatenated.
        strCaminho = txtDir.Text & IIf(Microsoft.VisualBasic.Right(Trim(txtDir.Text), 1) <> "\", "\", "") & txtArquivo.Text

        Dim strQuery = "SELECT * FROM `inadimplentes_fatur`"

        If Trim(txtDir.Text) <> "" And Trim(txtArquivo.Text) <> "" Then
            objAtualizaBancoDados.QUERY_NAME = strQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                ' The first call passes 0 and the row count. Each loop pass then calls again with
                ' 1 and 0, once per row written.
                Call BarraProgresso(ProgressBar(1), lblPerc(1), lblInfo, 0, dt.Rows.Count, " Inadimplência ")
                intArquivo = FreeFile()
                FileOpen(intArquivo, strCaminho, OpenMode.Output)
                PrintLine(intArquivo, "<?xml version=""1.0"" encoding=""ISO8859-1""?>")
                ' Sequencial is "S" plus the version box, so the default "01" set on load becomes
                ' "S01". The generation date is idteBase, captured on load, not the moment of
                ' export.
                PrintLine(intArquivo, "<TIQ Tipo=""indicadores"" CodigoConcessionario=""" & gstrEmpresa_CodRes89 & """ Sigla=""" & gstrEmpresa_Sigla & """ DataGeracaoArquivo=""" & VB6.Format(idteBase, "dd/MM/yyyy") & """ Sequencial=""S" & txtVersao.Text & """>")

                For Each dr As DataRow In dt.Rows

                    ' DBNull becomes "", which then matches no row or column in the grid lookup,
                    ' giving a value of 0.
                    lstrSigla = IIf(IsDBNull(dr("sigla")), "", dr("sigla"))
                    lstrLinha = IIf(IsDBNull(dr("linha")), "", dr("linha"))
                    lstrColuna = IIf(IsDBNull(dr("coluna")), "", dr("coluna"))

                    ldblValor = GetValorLinhaColunaDataFlex(lstrLinha, lstrColuna)

                    PrintLine(intArquivo, vbTab & "<indicador>")
                    PrintLine(intArquivo, vbTab & vbTab & "<codigo_conjunto/>")
                    PrintLine(intArquivo, vbTab & vbTab & "<codigo_UC/>")
                    PrintLine(intArquivo, vbTab & vbTab & "<sigla_indice>" & lstrSigla & "</sigla_indice>")
                    ' The Double is converted to text using the current culture, and any comma is
                    ' replaced, so 12,5 is written as 12.5.
                    PrintLine(intArquivo, vbTab & vbTab & "<valor_indicador>" & Replace(ldblValor, ",", ".") & "</valor_indicador>")
                    PrintLine(intArquivo, vbTab & "</indicador>")

                    Call BarraProgresso(ProgressBar(1), lblPerc(1), lblInfo, 1, 0, " Inadimplência ")

                Next

                PrintLine(intArquivo, "</TIQ>")

                ' The file is closed only after every row and the closing </TIQ> tag have been
                ' written.
                FileClose(intArquivo)
                MsgBox("Arquivo gerado com sucesso!", 64 + 0, "Mensagem do Sistema")
            End If
            ' Only the XML path clears dt.
            dt = Nothing
        Else
            MsgBox("Você deve selecionar o caminho para gerar o XML", 64 + 0, "Mensagem do Sistema")
        End If

    End Sub
    ''' <summary>
    ''' Scans mfgDados rows from 1 for a column-0 text equal to astrLinha, then header row 0 for a
    ''' column title equal to astrColuna, and returns that cell as a Double. A non-numeric cell
    ''' gives 0, and no match leaves the default of 0. The loops never exit early, so with duplicate
    ''' titles the last matching cell wins. For example, if row 3 is "B1" and column 12 is titled
    ''' "12" with text "4,7", the result is 4.7 in a comma-decimal culture.
    ''' </summary>
    Private Function GetValorLinhaColunaDataFlex(ByVal astrLinha As String, ByVal astrColuna As String) As Double

        Dim intLinha As Short
        Dim intColuna As Short

        With mfgDados
            For intLinha = 1 To .Rows - 1
                If .get_TextMatrix(intLinha, 0) = astrLinha Then
                    For intColuna = 1 To .Cols - 1
                        If .get_TextMatrix(0, intColuna) = astrColuna Then
                            GetValorLinhaColunaDataFlex = CDbl(IIf(IsNumeric(.get_TextMatrix(intLinha, intColuna)), .get_TextMatrix(intLinha, intColuna), 0))
                        End If
                    Next
                End If
            Next
        End With

    End Function
    ''' <summary>
    ''' Writes a header row and then one semicolon-separated line per row: Data, nine billed values,
    ''' their total, nine collected values and their total. Blank folder or file fields end the
    ''' method silently, with no message.
    ''' </summary>
    Private Sub ExportaCSV()

        Dim Uda As String

        Dim intArquivo As Short
        Dim strCaminho As String
        Dim strLinha As String

        strCaminho = txtDir.Text & IIf(Microsoft.VisualBasic.Right(Trim(txtDir.Text), 1) <> "\", "\", "") & txtArquivo.Text

        Dim strDataSelecionado As String
        Dim total_fatu As Double
        Dim Residencial_fatu As Double
        Dim Residencial_Outros_fatu As Double
        Dim Industrial_fatu As Double
        Dim Comercial_fatu As Double
        Dim Rural_fatu As Double
        Dim Poder_Publico_fatu As Double
        Dim Iluminacao_Publica_fatu As Double
        Dim Servico_Publico_fatu As Double
        Dim Outros_fatu As Double

        Dim total_arre As Double
        Dim Residencial_arre As Double
        Dim Residencial_Outros_arre As Double
        Dim Industrial_arre As Double
        Dim Comercial_arre As Double
        Dim Rural_arre As Double
        Dim Poder_Publico_arre As Double
        Dim Iluminacao_Publica_arre As Double
        Dim Servico_Publico_arre As Double
        Dim Outros_arre As Double

        If Trim(txtDir.Text) <> "" And Trim(txtArquivo.Text) <> "" Then

            strDataSelecionado = ""

            strDataSelecionado += "SELECT * "
            strDataSelecionado += "  FROM inadimplentes_fatur"

            objAtualizaBancoDados.QUERY_NAME = strDataSelecionado
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                Call BarraProgresso(ProgressBar(1), lblPerc(1), lblInfo, 0, dt.Rows.Count, " Gerando Arquivo CSV ")

                intArquivo = FreeFile()
                FileOpen(intArquivo, strCaminho, OpenMode.Output)

                strLinha = "Data;Residencial_fatur;Residencial_Outros_fatur;Industrial_fatur;Comercial_fatur;Rural_fatur;Poder_Publico_fatur;Iluminacao_Publica_fatur;Servico_Publico_fatur;Outros_fatur;Total_fatur;"
                strLinha += "Residencial_arrec;Residencial_Outros_arrec;Industrial_arrec;Comercial_arrec;Rural_arrec;Poder_Publico_arrec;Iluminacao_Publica_arrec;Servico_Publico_arrec;Outros_arrec;Total_arrec"

                ' The header literal is never empty, so it is always written.
                If Len(strLinha) > 0 Then
                    PrintLine(intArquivo, strLinha)
                End If

                For Each dr As DataRow In dt.Rows
                    Uda = Trim(IIf(IsDBNull(dr("Data")), "", dr("Data")))
                    ' DBNull becomes 0. Trim turns the value into text, which is then parsed back
                    ' into a Double using the current culture.
                    Residencial_fatu = Trim(IIf(IsDBNull(dr("Residencial_fatu")), 0, dr("Residencial_fatu")))
                    Residencial_Outros_fatu = Trim(IIf(IsDBNull(dr("Residencial_Outros_fatu")), 0, dr("Residencial_Outros_fatu")))
                    Industrial_fatu = Trim(IIf(IsDBNull(dr("Industrial_fatu")), 0, dr("Industrial_fatu")))
                    Comercial_fatu = Trim(IIf(IsDBNull(dr("Comercial_fatu")), 0, dr("Comercial_fatu")))
                    Rural_fatu = Trim(IIf(IsDBNull(dr("Rural_fatu")), 0, dr("Rural_fatu")))
                    Poder_Publico_fatu = Trim(IIf(IsDBNull(dr("Poder_Publico_fatu")), 0, dr("Poder_Publico_fatu")))
                    Iluminacao_Publica_fatu = Trim(IIf(IsDBNull(dr("Iluminacao_Publica_fatu")), 0, dr("Iluminacao_Publica_fatu")))
                    Servico_Publico_fatu = Trim(IIf(IsDBNull(dr("Servico_Publico_fatu")), 0, dr("Servico_Publico_fatu")))
                    Outros_fatu = Trim(IIf(IsDBNull(dr("Outros_fatu")), 0, dr("Outros_fatu")))

                    total_fatu = 0.0
                    ' The total adds eight of the nine values; Residencial_Outros_fatu is written
                    ' but not summed. For example, Residencial 100, Industrial 50 and
                    ' Residencial_Outros 30 give a total of 150.
                    total_fatu = Residencial_fatu + Industrial_fatu + Comercial_fatu + Rural_fatu + Poder_Publico_fatu + Iluminacao_Publica_fatu + Servico_Publico_fatu + Outros_fatu

                    Residencial_arre = Trim(IIf(IsDBNull(dr("Residencial_arre")), 0, dr("Residencial_arre")))
                    Residencial_Outros_arre = Trim(IIf(IsDBNull(dr("Residencial_Outros_arre")), 0, dr("Residencial_Outros_arre")))
                    Industrial_arre = Trim(IIf(IsDBNull(dr("Industrial_arre")), 0, dr("Industrial_arre")))
                    Comercial_arre = Trim(IIf(IsDBNull(dr("Comercial_arre")), 0, dr("Comercial_arre")))
                    Rural_arre = Trim(IIf(IsDBNull(dr("Rural_arre")), 0, dr("Rural_arre")))
                    Poder_Publico_arre = Trim(IIf(IsDBNull(dr("Poder_Publico_arre")), 0, dr("Poder_Publico_arre")))
                    Iluminacao_Publica_arre = Trim(IIf(IsDBNull(dr("Iluminacao_Publica_arre")), 0, dr("Iluminacao_Publica_arre")))
                    Servico_Publico_arre = Trim(IIf(IsDBNull(dr("Servico_Publico_arre")), 0, dr("Servico_Publico_arre")))
                    Outros_arre = Trim(IIf(IsDBNull(dr("Outros_arre")), 0, dr("Outros_arre")))

                    total_arre = 0.0
                    ' As with billing, Residencial_Outros_arre is left out of the sum.
                    total_arre = Residencial_arre + Industrial_arre + Comercial_arre + Rural_arre + Poder_Publico_arre + Iluminacao_Publica_arre + Servico_Publico_arre + Outros_arre

                    strLinha = ""

                    ' Numbers are concatenated using current-culture formatting. In a
                    ' comma-decimal culture 12.5 appears as "12,5", which the ";" separator keeps
                    ' unambiguous.
                    strLinha = Uda & ";" & Residencial_fatu & ";" & Residencial_Outros_fatu & ";" & Industrial_fatu & ";" & Comercial_fatu & ";" & Rural_fatu & ";" & Poder_Publico_fatu & ";" & Iluminacao_Publica_fatu & ";" & Servico_Publico_fatu & ";" & Outros_fatu & ";" & total_fatu & ";"
                    strLinha = strLinha & Residencial_arre & ";" & Residencial_Outros_arre & ";" & Industrial_arre & ";" & Comercial_arre & ";" & Rural_arre & ";" & Poder_Publico_arre & ";" & Iluminacao_Publica_arre & ";" & Servico_Publico_arre & ";" & Outros_arre & ";" & total_arre

                    ' The line always contains at least the separators, so this test always
                    ' passes.
                    If Len(strLinha) > 0 Then
                        PrintLine(intArquivo, strLinha)
                    End If

                    Call BarraProgresso(ProgressBar(1), lblPerc(1), lblInfo, 1, 0, " Gerando Arquivo CSV ")

                Next

                FileClose(intArquivo)
                MsgBox("Arquivo gerado com sucesso!", 64 + 0, "Mensagem do Sistema")
            End If

        End If

    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    Private Sub frmRelInadimplencia_Covid_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short

        ' idteBase fixes the date used by the date pickers and the XML header for the whole
        ' session.
        idteBase = Now
        istrCaminho = GetConfig("CAMINHO_XML_TIQ", Nothing, Nothing, "")
        ' A config value of "-1" or "" falls back to the application folder. The path always ends
        ' with "\" afterwards.
        If istrCaminho = "-1" Then
            istrCaminho = My.Application.Info.DirectoryPath
        ElseIf istrCaminho = "" Then
            istrCaminho = My.Application.Info.DirectoryPath
        End If
        If Microsoft.VisualBasic.Right(Trim(istrCaminho), 1) <> "\" Then
            istrCaminho = istrCaminho & "\"
        End If

        txtVersao.Text = "01"

        With lsvMeses
            .Items.Clear()
            .Columns.Clear()
            ' Columns were just cleared, so the count is 0 and the column is always added.
            If .Columns.Count <= 1 Then
                .Columns.Add("", "Mês", CInt(VB6.TwipsToPixelsX(650))) 'cria uma nova coluna
            End If
            For i = 0 To 72
                ' Each item's index equals i because the list was cleared first, which lets
                ' Items.Item(i) address the item just added.
                .Items.Add((i)) 'adiciona itens
                ' i is formatted to two digits and searched in the list, so 6 matches "06" while 2
                ' ("02") does not. Commas stop accidental matches across entries, so exactly 1, 3,
                ' 6, 12, 18, 21 and 24 are checked.
                If InStr(1, "24,21,18,12,06,03,01", VB6.Format(i, "00")) > 0 Then
                    .Items.Item(i).Checked = True
                Else
                    .Items.Item(i).Checked = False
                End If
            Next i
        End With

        ' The grids are built before the date pickers are set and before NomeArquivoCsv and
        ' CriaTabelaAuxiliar run.
        Call MontaGrade()
        dtpDiaMesAno.Value = idteBase
        dtpDiaMesAnoInicial.Value = idteBase
        dtpMesAno.Value = idteBase
        dtpMesAnoInicial.Value = idteBase
        NomeArquivoCsv()
        CriaTabelaAuxiliar()
    End Sub

    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click

    End Sub

    ''' <summary>
    ''' The controls are switched off and the wait cursor is shown before the grids are rebuilt. The
    ''' four calculations then run in a fixed order, and the controls come back only after the final
    ''' message.
    ''' </summary>
    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click

        Call LigDes(False)
        Me.Cursor = Cursors.WaitCursor

        Call MontaGrade()

        Call Fatur()
        Call Arrec()

        Call FaturMes()
        Call ArrecMes()

        lblInfo1.Text = " Finalizado."

        MsgBox("Finalizado", 64 + 0, "Mensagem do Sistema")
        Me.Cursor = Cursors.Default
        Call LigDes(True)

    End Sub
    ''' <summary>
    ''' mfgFaturado and mfgAberto are cleared and given mfgDados's row count. They get 73 columns
    ''' titled "00" to "72", with widths copied from mfgDados, so mfgDados needs at least 73
    ''' columns. Redraw is off while they are filled.
    ''' </summary>
    Private Sub MontaGrade()

        Dim intCol As Short

        With mfgFaturado
            .Clear()
            .Redraw = False
            .Rows = mfgDados.Rows
            For intCol = 0 To 72
                .set_TextMatrix(0, intCol, Format(intCol, "00"))
                .set_ColWidth(intCol, mfgDados.get_ColWidth(intCol))
            Next
            .Redraw = True
        End With

        With mfgAberto
            .Clear()
            .Redraw = False
            .Rows = mfgDados.Rows
            For intCol = 0 To 72
                .set_TextMatrix(0, intCol, Format(intCol, "00"))
                .set_ColWidth(intCol, mfgDados.get_ColWidth(intCol))
            Next
            .Redraw = True
        End With

        ' This runs after the widths are copied, so on the first call column 0 of the copies takes
        ' mfgDados's earlier width, and on later calls it takes 2200.
        mfgDados.set_ColWidth(0, 2200)
        mfgDados.set_TextMatrix(0, 0, "Classe")

        Call ConfigTipo()

    End Sub


End Class
