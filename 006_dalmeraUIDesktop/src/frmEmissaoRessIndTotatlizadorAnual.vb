' Builds an XML file of yearly quality indicators for the year chosen in dtpMesAno, writing
' monthly, quarterly and annual records drawn from the indicadores table. On load the form fixes
' the generation date and the default folder and composes the file name; the text box handlers and
' the folder picker keep istrCaminho and the name boxes in step through NomeArquivoXML.
' cmdGerar_Click disables the controls through LigDes, runs GerarXML, then enables them again.
' GerarXML reads the folder, file name and version from the text boxes at run time, so whatever
' they show is what gets written.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmEmissaoRessIndTotatlizadorAnual
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Generation date, taken once on load; it dates both the file name and the DataGeracaoArquivo
    ''' attribute, whatever year is chosen in dtpMesAno.
    ''' </summary>
    Dim idteBase As Date
    ''' <summary>
    ''' Last accepted output folder; NomeArquivoXML copies it back into txtDir, which is how a
    ''' cleared box is restored.
    ''' </summary>
    Dim istrCaminho As String
    ''' <summary>
    ''' Fixed file name prefix built on load; NomeArquivoXML appends the date, version and extension
    ''' to it.
    ''' </summary>
    Dim istrArquivo As String


    Private Sub frmEmissaoRessIndTotAno_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            idteBase = Date.Now()
            dtpMesAno.Value = idteBase

            ' Configured output folder; a blank value or "-1" falls back to the application
            ' directory below.
            istrCaminho = GetConfig("caminho.xml", Nothing, Nothing, "")


            If Len(Trim(istrCaminho)) = 0 Or Trim(istrCaminho) = "-1" Then
                istrCaminho = My.Application.Info.DirectoryPath
            End If

            ' Ensures a trailing separator so the folder and file name join into one path.
            If Microsoft.VisualBasic.Right(Trim(istrCaminho), 1) <> "\" Then
                istrCaminho = istrCaminho & "\"
            End If

            ' Only the first four characters of the company code go into the name, formatted
            ' "0000"; e.g. code "1234" gives "APLTIQ1234INDICADORES_".
            istrArquivo = "APLTIQ" & VB6.Format(Microsoft.VisualBasic.Left(gstrEmpresa_CodRes89, 4), "0000") & "INDICADORES_"
            txtVersao.Text = "01"
            ' Must run after the version is set, so that the first name shown ends in "_S01.XML".
            NomeArquivoXML()

        Catch excpException As Exception

            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: frmEmissaoRessIndTotAno_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmEmissaoRessIndTotAno_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Try

            Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
            If KeyAscii = System.Windows.Forms.Keys.Escape Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = System.Windows.Forms.Keys.Return Then
                'Quando encontrar a tecla enter, a função TabEnter é executada
                TabEnter(KeyAscii, eventArgs)
            End If

            ' KeyAscii is written back to the event; if it is zero after the branches above,
            ' Handled keeps the control from receiving the key.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch excpException As Exception

            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: frmEmissaoRessIndTotAno_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds both boxes from the stored fields; the date part comes from idteBase, so it stays
    ''' the load date. Example: prefix "APLTIQ1234INDICADORES_", base 21/03/2007 and version "1"
    ''' give "APLTIQ1234INDICADORES_21032007_S01.XML".
    ''' </summary>
    Private Sub NomeArquivoXML()

        Try
            ' Overwrites whatever is typed in txtDir with the last accepted folder.
            txtDir.Text = istrCaminho
            txtArquivo.Text = istrArquivo & VB6.Format(idteBase, "ddmmyyyy") & "_S" & VB6.Format(txtVersao.Text, "00") & ".XML"

        Catch excpException As Exception

            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: NomeArquivoXML", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Close()
    End Sub


    Private Sub txtDir_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDir.TextChanged

        Try
            With txtDir
                ' Text set from code, such as the folder picker, is stored here; typed text is
                ' stored on Leave.
                If Not .Focused Then istrCaminho = .Text
            End With

        Catch excpException As Exception

            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: txtDir_TextChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDir_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDir.Enter

        Try
            With txtDir
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excpException As Exception

            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: txtDir_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDir_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDir.Leave

        Try


            With txtDir
                If Len(Trim(.Text)) = 0 Then
                    MsgBox("Este campo é de preenchimento obrigatório!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    ' Puts the previous folder back before focus returns, so the box is not left
                    ' empty.
                    NomeArquivoXML()

                    .Focus()
                Else
                    ' Typed text is accepted only here, on Leave, because TextChanged ignores
                    ' changes while the box has focus.
                    istrCaminho = .Text
                End If
            End With

        Catch excpException As Exception

            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: txtDir_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtVersao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVersao.Enter

        Try
            With txtVersao
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excpException As Exception

            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: txtVersao_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtVersao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVersao.Leave

        Try
            With txtVersao
                ' Pads a single digit, e.g. "3" becomes "03", so the name and the Sequencial
                ' attribute keep two digits.
                .Text = VB6.Format(.Text, "00")
                NomeArquivoXML()

            End With

        Catch excpException As Exception

            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: txtVersao_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DTPMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dtpMesAno.Leave


        ' The name does not use the picker's value; this only refreshes the boxes from the stored
        ' fields.
        NomeArquivoXML()
    End Sub


    Private Sub cmdSalvarArq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvarArq.Click

        Try
            If fbdRessAno.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                ' The button has focus at this point, so txtDir_TextChanged stores this path in
                ' istrCaminho.
                txtDir.Text = fbdRessAno.SelectedPath & "\"
            End If
        Catch excpException As Exception

            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: cmdSalvarArq_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmdGerar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGerar.Click
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor

            Dim lCriaArquivoLog2222 As Boolean
            lCriaArquivoLog2222 = False
            ' Disables the inputs and buttons so nothing changes the folder, name or year while
            ' the file is written.
            LigDes(lCriaArquivoLog2222)

            ' GerarXML catches and reports its own errors, so the controls below are enabled again
            ' after a failed run too.
            GerarXML()

            lCriaArquivoLog2222 = True
            LigDes(lCriaArquivoLog2222)

            System.Windows.Forms.Application.DoEvents()
            Me.Cursor = Windows.Forms.Cursors.Default
        Catch excpException As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: cmdGerar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The argument is passed ByRef but only read.
    ''' </summary>
    Private Sub LigDes(ByRef aModo As Boolean)
        '------------------------------------------------------------------------------------
        ' Liga ou desliga os botões de comando dos formulário
        '
        ' PARAMETROS
        '    aModo   - Ligar(=True) ou desligar(=False)
        '-------------------------------------------------------------------------------------
        Try

            lblMesAno.Enabled = aModo
            dtpMesAno.Enabled = aModo
            lblCaminho.Enabled = aModo
            txtDir.Enabled = aModo
            lblArquivo.Enabled = aModo
            txtArquivo.Enabled = aModo
            lblVersao.Enabled = aModo
            txtVersao.Enabled = aModo
            lblVersao.Enabled = aModo
            cmdSalvarArq.Enabled = aModo


            cmdGerar.Enabled = aModo
            cmdFechar.Enabled = aModo

            ' Lets the new enabled state repaint before the long generation starts or after it
            ' ends.
            System.Windows.Forms.Application.DoEvents()

        Catch excpException As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub GerarXML()
        Dim FileNum As Short
        Try
            '------------------------------------------------------------------------------
            'MODELO DO ARQUIVO - Arq_Ressarc_Indic_Qualidade

            '<?xml version="1.0" encoding="ISO8859-1"?>
            '<TIQ Tipo="indicadores" CodigoConcessionario="#000000" Sigla="SIGLA" DataGeracaoArquivo="21/03/2007" Sequencial="S01">
            '	<indicador>
            '		<codigo_conjunto>00</codigo_conjunto>
            '		<codigo_UC></codigo_UC>
            '		<sigla_indice>QTUCMT</sigla_indice>
            '		<valor_indicador>1.07</valor_indicador>
            '		<periodo_competencia>01</periodo_competencia>
            '		<ano_competencia>2006</ano_competencia>
            '	</indicador>
            '	<indicador>
            '		<codigo_conjunto>00</codigo_conjunto>
            '		<codigo_UC></codigo_UC>
            '		<sigla_indice>PGUCMT</sigla_indice>
            '		<valor_indicador>0.65</valor_indicador>
            '		<periodo_competencia>01</periodo_competencia>
            '		<ano_competencia>2006</ano_competencia>
            '	</indicador>
            '</TIQ>

            'periodo_competencia + ano_competencia = mm/yyyy, pois nem todo mês
            'apresenta interrupção e nem todos possuem taxas de qualidade.
            '
            'QTUCMT indica a quantidade de interrupções que afetou as unidades
            'consumidoras de média tensão;
            'PGUCMT indica o percentual de unidades consumidoras de média tensão
            'que estiveram sem energia, em decorrência de interrupções.


            Dim FileName As String
            ' Templates for the two siglas: ?1 takes the tension letter and ?2 the region code,
            ' both filled per record; index 0 is unused.
            Dim lLinha(2) As String
            Dim lIndicador(10) As String
            Dim lSigla(10) As String
            ' Elements 1 to 3 are the tension values queried in turn (A, M, B) and also the letter
            ' put into each sigla.
            Dim lPeriodo(3) As String
            ' Region codes used only when a query returns no rows, to write the zero records for
            ' each region.
            Dim lRegiao(2) As String
            Dim lConjunto As String

            Dim iQualidade As Short
            Dim iRegiao As Short
            Dim iMês As Short
            Dim iMêsInicial As Short
            Dim iMêsFinal As Short
            Dim iPeriodoQuantidade As Short
            Dim iIndicador As Short
            Dim iMesAnoR As Short
            Dim sTensao As String
            Dim sRegiao As String
            Dim dInicioMesAno As String
            Dim dFinalMesAno As String
            Dim sMesAno As String
            Dim lFIC As Double
            Dim lDIC As Double
            Dim lDMIC As Double
            Dim lQTDE As Double
            Dim sSQL As String

            Dim objEntidade As New entidadeAtualizaBancoDados
            Dim objDAO As New repositorioAtualizaBancoDados
            Dim rs As DataTable

            lLinha(1) = "QTUC?1T?2"
            lLinha(2) = "PGUC?1T?2"

            lPeriodo(1) = "A"
            lPeriodo(2) = "M"
            lPeriodo(3) = "B"

            lRegiao(1) = "U"
            lRegiao(2) = "NU"

            lConjunto = gstrEmpresa_Conjunto

            ' FileNum stays 0 until this call, which the error handler uses to decide whether a
            ' file is open.
            FileNum = FreeFile()
            ' Adds a separator only when the typed folder lacks one, e.g. "C:\out" and the name
            ' become "C:\out\" plus the name.
            FileName = txtDir.Text & IIf(Microsoft.VisualBasic.Right(Trim(txtDir.Text), 1) <> "\", "\", "") & txtArquivo.Text

            'Abre o Arquivo
            FileOpen(FileNum, FileName, OpenMode.Output)

            'MODELO DO ARQUIVO
            '<?xml version="1.0" encoding="ISO8859-1"?>
            PrintLine(FileNum, "<?xml version=""1.0"" encoding=""ISO8859-1""?>")
            ' With version "01" the attribute is Sequencial="S01"; CodigoConcessionario takes the
            ' full company code, while the file name keeps only its first four characters.
            PrintLine(FileNum, "<TIQ Tipo=""indicadores"" CodigoConcessionario=""" & gstrEmpresa_CodRes89 & """ Sigla=""" & gstrEmpresa_Sigla & """ DataGeracaoArquivo=""" & VB6.Format(idteBase, "dd/mm/yyyy") & """ Sequencial=""S" & txtVersao.Text & """>")

            ' Three passes: 1 is monthly (months 1 to 12, tipo M), 2 is quarterly (months 3, 6, 9,
            ' 12, tipo T), 3 is annual (month 12 only, tipo A).
            For iMesAnoR = 1 To 3
                iMêsInicial = IIf(iMesAnoR = 1, 1, IIf(iMesAnoR = 2, 3, 12))
                ' Step size: with the start months above, pass 2 runs from 3 to 12 by 3 and pass 3
                ' runs once, at 12.
                iMêsFinal = IIf(iMesAnoR = 1, 1, IIf(iMesAnoR = 2, 3, 1))
                iPeriodoQuantidade = 0
                For iMês = iMêsInicial To 12 Step iMêsFinal

                    ' Counts iterations within a pass, which gives the quarter number 1 to 4 in
                    ' pass 2.
                    iPeriodoQuantidade = iPeriodoQuantidade + 1
                    For iQualidade = 1 To 3
                        sSQL = ""
                        sSQL = sSQL & "SELECT `indicadores`.`mesanoref`, "
                        sSQL = sSQL & "       `indicadores`.`tensao`, "
                        sSQL = sSQL & "       `indicadores`.`regiao`, "
                        sSQL = sSQL & "       COUNT(*) AS `qtde`, "
                        sSQL = sSQL & "       SUM(`indicadores`.`vfic`) AS `totfic`, "
                        sSQL = sSQL & "       SUM(`indicadores`.`vdic`) AS `totdic`, "
                        sSQL = sSQL & "       SUM(`indicadores`.`vdmic`) AS `totdmic` "
                        sSQL = sSQL & "  FROM `indicadores` "
                        ' Matches mesanoref as "MM/yyyy" with the year of dtpMesAno, e.g.
                        ' "06/2007"; rows whose three values are all zero or less are left out.
                        sSQL = sSQL & " WHERE `indicadores`.`mesanoref` = '" & VB6.Format(iMês, "00") & "/" & VB6.Format(dtpMesAno.Value, "yyyy") & "' "
                        sSQL = sSQL & "   AND (`indicadores`.`vdic` > 0 OR `indicadores`.`vfic` > 0 OR `indicadores`.`vdmic` > 0) "
                        sSQL = sSQL & "   AND `tipo` = '" & IIf(iMesAnoR = 1, "M", IIf(iMesAnoR = 2, "T", "A")) & "' "
                        sSQL = sSQL & "   AND `tensao` = '" & lPeriodo(iQualidade) & "' "
                        sSQL = sSQL & " GROUP BY `mesanoref`, `tensao`, `regiao` "
                        ' Urban rows come first, so within each group the U records are written
                        ' before the others.
                        sSQL = sSQL & " ORDER BY IF(`regiao` = 'U', 0, 1) ASC "

                        objEntidade.QUERY_NAME = sSQL
                        rs = objDAO.Consultar(objEntidade)
                        If rs.Rows.Count > 0 Then

                            ' Called with 0 and the row count before the rows, and with 1 after
                            ' each row below.
                            BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, rs.Rows.Count, " Tipo: " & IIf(iMesAnoR = 1, "M", IIf(iMesAnoR = 2, "T", "A")) & " Mês: " & iMês)

                            For Each dr As DataRow In rs.Rows
                                ' A null tension counts as "B" and a null region as "U".
                                sTensao = IIf(IsDBNull(dr("tensao")) = True, "B", dr("tensao"))
                                sRegiao = IIf(IsDBNull(dr("regiao")) = True, "U", dr("regiao"))

                                dInicioMesAno = Trim(IIf(IsDBNull(dr("mesanoref")) = True, "", dr("mesanoref")))
                                dFinalMesAno = dInicioMesAno
                                ' sMesAno ends as the trimmed mesanoref, or empty when it is null;
                                ' it is later sliced for the month and the year.
                                sMesAno = IIf(Len(dFinalMesAno) > 0, dFinalMesAno, dInicioMesAno)

                                lDIC = IIf(IsDBNull(dr("totdic")) = True, 0, dr("totdic"))
                                lFIC = IIf(IsDBNull(dr("totfic")) = True, 0, dr("totfic"))
                                lDMIC = IIf(IsDBNull(dr("totdmic")) = True, 0, dr("totdmic"))
                                lQTDE = IIf(IsDBNull(dr("qtde")) = True, 0, dr("qtde"))

                                ' preenche os campos para as linhas QTUC e PGUC
                                If lDIC <> 0 Then
                                    ' Reports the first nonzero sum, in the order DIC, FIC, DMIC,
                                    ' with two decimals and the row count with none; FormatNumber
                                    ' with grouping off uses the locale decimal separator, which
                                    ' Replace turns into a point, e.g. 1,07 into 1.07.
                                    lIndicador(2) = Replace(FormatNumber(lDIC, 2, , , TriState.False), ",", ".")
                                    lIndicador(1) = Replace(FormatNumber(lQTDE, 0, , , TriState.False), ",", ".")
                                ElseIf lFIC <> 0 Then
                                    lIndicador(2) = Replace(FormatNumber(lFIC, 2, , , TriState.False), ",", ".")
                                    lIndicador(1) = Replace(FormatNumber(lQTDE, 0, , , TriState.False), ",", ".")
                                ElseIf lDMIC <> 0 Then
                                    lIndicador(2) = Replace(FormatNumber(lDMIC, 2, , , TriState.False), ",", ".")
                                    lIndicador(1) = Replace(FormatNumber(lQTDE, 0, , , TriState.False), ",", ".")
                                Else
                                    lIndicador(2) = "0.00"
                                End If

                                ' imprime nas linhas QTUC e PGUC
                                If lIndicador(2) <> "0.00" Then
                                    ' A row whose chosen sum is zero, or rounds to 0.00, writes
                                    ' nothing; otherwise it writes two records, QTUC with the
                                    ' count and PGUC with the sum.
                                    For iIndicador = 1 To 2
                                        PrintLine(FileNum, vbTab & "<indicador>")
                                        PrintLine(FileNum, vbTab & vbTab & "<codigo_conjunto>" & lConjunto & "</codigo_conjunto>")
                                        PrintLine(FileNum, vbTab & vbTab & "<codigo_UC/>")
                                        ' Example: tension M with a region other than U in the
                                        ' quarterly pass gives "QTUCMNU" plus "T", i.e.
                                        ' "QTUCMNUT"; tension A drops the region, e.g. "PGUCA"
                                        ' monthly or "PGUCAA" annual.
                                        PrintLine(FileNum, vbTab & vbTab & "<sigla_indice>" & Replace(Replace(lLinha(iIndicador), "?1", lPeriodo(iQualidade)), "?2", IIf(lPeriodo(iQualidade) = "A", "", (IIf(sRegiao = "U", sRegiao, "NU")))) & IIf(iMesAnoR = 2, "T", IIf(iMesAnoR = 3, "A", "")) & "</sigla_indice>")
                                        PrintLine(FileNum, vbTab & vbTab & "<valor_indicador>" & lIndicador(iIndicador) & "</valor_indicador>")
                                        ' Monthly takes the first two characters of mesanoref
                                        ' ("06/2007" gives "06"), quarterly the padded quarter
                                        ' number ("02"), and annual always "01".
                                        PrintLine(FileNum, vbTab & vbTab & "<periodo_competencia>" & Microsoft.VisualBasic.Left(IIf(iMesAnoR = 1, sMesAno, IIf(iMesAnoR = 2, VB6.Format(iPeriodoQuantidade, "00"), "01")), 2) & "</periodo_competencia>")
                                        ' The year is the last four characters of mesanoref, so it
                                        ' follows the row rather than the picker.
                                        PrintLine(FileNum, vbTab & vbTab & "<ano_competencia>" & Microsoft.VisualBasic.Right(sMesAno, 4) & "</ano_competencia>")
                                        PrintLine(FileNum, vbTab & "</indicador>")
                                    Next iIndicador
                                End If

                                BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                            Next
                        Else
                            ' With no rows, zero records are written instead, so each period and
                            ' tension still appears in the file.
                            lIndicador(1) = "0"
                            lIndicador(2) = "0.00"
                            ' Tension A writes a single pair with no region; M and B write one
                            ' pair each for U and NU.
                            For iRegiao = 1 To IIf(lPeriodo(iQualidade) = "A", 1, 2)
                                For iIndicador = 1 To 2
                                    PrintLine(FileNum, vbTab & "<indicador>")
                                    PrintLine(FileNum, vbTab & vbTab & "<codigo_conjunto>" & lConjunto & "</codigo_conjunto>")
                                    PrintLine(FileNum, vbTab & vbTab & "<codigo_UC/>")
                                    PrintLine(FileNum, vbTab & vbTab & "<sigla_indice>" & Replace(Replace(lLinha(iIndicador), "?1", lPeriodo(iQualidade)), "?2", IIf(lPeriodo(iQualidade) = "A", "", (lRegiao(iRegiao)))) & IIf(iMesAnoR = 2, "T", IIf(iMesAnoR = 3, "A", "")) & "</sigla_indice>")
                                    PrintLine(FileNum, vbTab & vbTab & "<valor_indicador>" & lIndicador(iIndicador) & "</valor_indicador>")
                                    ' With no row to slice, the period comes from the loop
                                    ' counters: the month, the quarter number, or 1 for the annual
                                    ' pass.
                                    PrintLine(FileNum, vbTab & vbTab & "<periodo_competencia>" & VB6.Format(IIf(iMesAnoR = 1, iMês, IIf(iMesAnoR = 2, iPeriodoQuantidade, 1)), "00") & "</periodo_competencia>")
                                    PrintLine(FileNum, vbTab & vbTab & "<ano_competencia>" & VB6.Format(dtpMesAno.Value, "yyyy") & "</ano_competencia>")
                                    PrintLine(FileNum, vbTab & "</indicador>")
                                Next iIndicador
                            Next iRegiao
                        End If
                    Next iQualidade
                Next iMês
            Next iMesAnoR
            ' The root element is closed only after all three passes finish; an error before this
            ' leaves the file incomplete.
            PrintLine(FileNum, "</TIQ>")

            'Fecha o Arquivo
            FileClose(FileNum)

            MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

        Catch excpException As Exception
            ' A failure before FreeFile leaves FileNum at 0 and skips the close; otherwise the
            ' partly written file is closed before the error is shown.
            If FileNum > 0 Then FileClose(FileNum)
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: GerarXML", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
