' Builds an XML file of indicator records for a chosen reference month and period type (monthly,
' quarterly or yearly), reading the `indicadores` and `nf` tables, and writes it to a folder kept
' in the configuration key caminho.xml.tiq. Loading the form fixes the base timestamp, the folder
' and the file name prefix. After that, the folder box, the version box and the date picker keep
' istrCaminho and the displayed file name in step through NomeArquivoXML. cmdGerar_Click locks the
' controls and, for quarterly or yearly output, first runs ArrumaRegiaoTensao so those rows carry
' region and tensão values copied from monthly rows; GerarXML then writes each selected section as
' pairs of indicador elements. Each routine catches and reports its own errors, so a failure
' inside a step does not keep cmdGerar_Click from unlocking the form.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Data.SqlClient
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmEmissaoRessIndTot


    ''' <summary>
    ''' Moment the form loaded. It supplies the date in the file name and in the DataGeracaoArquivo
    ''' attribute, while the date picker only chooses which records are read.
    ''' </summary>
    Private idteBase As Date
    ''' <summary>
    ''' Target folder, given a trailing backslash at load. NomeArquivoXML copies it back into
    ''' txtDir, so it is the value restored when the folder box is left empty.
    ''' </summary>
    Private istrCaminho As String
    ''' <summary>
    ''' File name prefix fixed at load; NomeArquivoXML appends the date, the version and the
    ''' extension to it.
    ''' </summary>
    Private istrArquivo As String

    Private Sub frmEmissaoRessIndTot_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            idteBase = Now

            dtpMesAno.Value = idteBase

            ' A result of -1 or an empty result both fall back to the application folder. That
            ' folder is then saved back under the same key, so later loads find a value.
            istrCaminho = GetConfig("caminho.xml.tiq", Nothing, Nothing, "")

            If istrCaminho = "-1" Then
                istrCaminho = My.Application.Info.DirectoryPath
                SetConfig(
                    "caminho.xml.tiq",
                    "String",
                    istrCaminho,
                    istrCaminho,
                    "Caminho de gravação para o arquivo XML INDQUAL.",
                    0)
            ElseIf istrCaminho = "" Then
                istrCaminho = My.Application.Info.DirectoryPath
                SetConfig(
                    "caminho.xml.tiq",
                    "String",
                    istrCaminho,
                    istrCaminho,
                    "Caminho de gravação para o arquivo XML INDQUAL.",
                    0)
            End If

            ' Ensures the folder ends in a backslash so the file name can be appended directly; a
            ' folder that already ends in one is left unchanged.
            If Strings.Right(Trim(istrCaminho), 1) <> "\" Then istrCaminho = istrCaminho & "\"

            ' The first four characters of the company code are padded to four digits, so a code
            ' of 123 becomes 0123 and the prefix becomes APLTIQ0123INDICADORES_.
            istrArquivo = "APLTIQ" & VB6.Format(Strings.Left(gstrEmpresa_CodRes89, 4), "0000") & "INDICADORES_"

            ' The version is set before the first file name is built, because NomeArquivoXML reads
            ' it.
            txtVersao.Text = "01"

            NomeArquivoXML()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEmissaoRessIndTot_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmEmissaoRessIndTot_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Try

            ' The key is handled as a numeric code so Escape can be routed to closing the form and
            ' Enter to TabEnter.
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

            If KeyAscii = System.Windows.Forms.Keys.Escape Then 'Esc

                cmdFechar_Click(cmdFechar, New System.EventArgs())

            ElseIf KeyAscii = System.Windows.Forms.Keys.Enter Then

                TabEnter(KeyAscii, eventArgs)

            End If

            ' The key code is written back to the event, and a code of zero marks the event
            ' handled so the control does not receive the key.
            eventArgs.KeyChar = Chr(KeyAscii)

            If KeyAscii = 0 Then

                eventArgs.Handled = True

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEmissaoRessIndTot_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the folder box and the file name box from the stored fields. The name is the
    ''' prefix, the load date as DDMMYYYY, _S, the two-digit version and .XML, so version 1 ends in
    ''' _S01.XML. The date part comes from idteBase, not from the date picker.
    ''' </summary>
    Private Sub NomeArquivoXML()
        Try
            txtDir.Text = istrCaminho
            txtArquivo.Text = istrArquivo & VB6.Format(idteBase, "DDMMYYYY") & "_S" & VB6.Format(txtVersao.Text, "00") & ".XML"
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: NomeArquivoXML", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Also reached from Escape through the form's KeyPress handler.
    ''' </summary>
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Stores text set from code, such as the folder picker, in istrCaminho; typed text is stored
    ''' on Leave.
    ''' </summary>
    Private Sub txtDir_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDir.TextChanged

        Try

            With txtDir

                If Not .Focused Then istrCaminho = .Text

            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDir_TextChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtDir_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDir.Enter

        Try

            With txtDir

                ' Selecting the whole text on entry lets a newly typed folder replace the old one.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)

            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDir_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtDir_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDir.Leave

        Try

            With txtDir

                ' A blank folder is rejected: NomeArquivoXML puts the last stored folder back in
                ' the box and focus returns to it. Any other text becomes istrCaminho as typed,
                ' without a trailing backslash; GerarXML adds one when it builds the path.
                If Len(Trim(.Text)) = 0 Then

                    MsgBox("Este campo é de preenchimento obrigatório!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    NomeArquivoXML()

                    .Focus()

                Else

                    istrCaminho = .Text

                End If

            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDir_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtVersao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVersao.Enter

        Try

            With txtVersao

                ' Selecting the whole text on entry lets a new version number overwrite the old
                ' one.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)

            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtVersao_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtVersao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVersao.Leave

        Try

            With txtVersao

                ' The version is made two digits, so 3 becomes 03, and the file name is refreshed
                ' so its _S part matches. The same text is later written into the Sequencial
                ' attribute.
                .Text = VB6.Format(.Text, "00")

                NomeArquivoXML()

            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtVersao_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub DTPMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dtpMesAno.Leave

        ' Refreshes both boxes when the picker loses focus; the date in the name still comes from
        ' idteBase.
        NomeArquivoXML()

    End Sub

    Private Sub cmdSalvarArq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvarArq.Click

        Try

            ' The chosen folder gets a trailing backslash. Because txtDir does not have focus
            ' here, its TextChanged handler stores the new folder in istrCaminho.
            If fbdressarcimentotot.ShowDialog() = DialogResult.OK Then

                txtDir.Text = fbdressarcimentotot.SelectedPath & "\"

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvarArq_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdGerar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGerar.Click
        Dim ldblBarra As Boolean

        Try

            Cursor = System.Windows.Forms.Cursors.WaitCursor

            ldblBarra = False

            ' Inputs and buttons stay disabled while the file is built, so the path, the version
            ' and the options cannot change during a run.
            LigDes(ldblBarra)

            ' Quarterly and yearly rows get region and tensão copied from monthly rows before the
            ' file is written, because GerarXML filters those rows on both columns.
            If opbTrimestral.Checked Or opobAnual.Checked Then

                ArrumaRegiaoTensao()

            End If

            GerarXML()

            ' GerarXML and ArrumaRegiaoTensao report their own errors, so this re-enabling still
            ' runs after either of them fails.
            ldblBarra = True

            LigDes(ldblBarra)

            Application.DoEvents()

            Cursor = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGerar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Enables or disables the labels, inputs and buttons together. DoEvents lets the change
    ''' repaint before long work starts or after it ends.
    ''' </summary>
    Private Sub LigDes(ByRef aModo As Boolean)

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

            Application.DoEvents()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the file in up to three sections, each chosen by a check box, and each section emits
    ''' indicador elements in QTUC/PGUC pairs. Index 1 of lstrResultado holds the record count and
    ''' index 2 the total, and k selects the matching template. A query that returns no rows still
    ''' yields a zero pair, so each tensão/region combination that is looked up appears in the
    ''' output.
    ''' </summary>
    Private Sub GerarXML()

        ' Stays zero until FreeFile assigns a handle; the error handler tests it to decide whether
        ' to close the file.
        Dim lhdlArq As Short

        Try

            Dim lUltima As Date
            Dim lintMes As Short
            Dim lstrEmpCon As String
            Dim lstrArquivo As String
            Dim i As Short
            Dim lstrIndica() As String
            ' These arrays, like the ReDim arrays below, are used from index 1, and index 0 is not
            ' read.
            Dim lstrResultado(10) As String
            Dim lstrResTotal(10) As String
            Dim lstrTensao() As String
            Dim lstrRegiao() As String
            Dim a As Short
            Dim k As Short
            Dim lstrMesAno As String
            Dim lstrAux As String
            Dim lstrData As String
            Dim lstrRegiaoAux As String
            Dim lstrTensaoAux As String
            Dim lstrMesAnoAux As String

            Dim lstrZona As String
            Dim lstrLivro As String
            Dim lstrConta As String
            Dim lstrGrupo As String

            Dim lsngValor As Double
            Dim lsngQtde As Double

            Dim lsngTotVI As Double
            Dim lsngTotLAUC As Double
            Dim lsngTotPAI As Double
            Dim lsngTotPAC As Double
            Dim lsngTotPar As Double
            Dim lsngTotL As Double

            Dim lstrSqlW As String

            Dim lrstIndicadores As System.Data.DataTable

            Dim mEntidade As New ENTIDADE.entidadeAtualizaBancoDados

            Dim mRepositorio As New BLL.Repositorio.repositorioAtualizaBancoDados

            ' The ?1 placeholder takes the tensão letter and ?2 the region suffix. For example,
            ' tensão M with region U gives QTUCMTU, and tensão A drops ?2 to give QTUCAT.
            ReDim lstrIndica(2)
            lstrIndica(1) = "QTUC?1T?2"
            lstrIndica(2) = "PGUC?1T?2"

            ' Tensão A is queried only for region U, while M and B are queried for U and then R,
            ' as the i loops below show.
            ReDim lstrTensao(3)
            lstrTensao(1) = "A"
            lstrTensao(2) = "M"
            lstrTensao(3) = "B"

            ' Region suffixes used when no row comes back: the second pass is written as NU.
            ReDim lstrRegiao(2)
            lstrRegiao(1) = "U"
            lstrRegiao(2) = "NU"

            lstrEmpCon = gstrEmpresa_Conjunto

            lhdlArq = FreeFile()

            ' A backslash is added only when the folder text lacks one, so a folder coming from
            ' the picker is not given a second one.
            lstrArquivo = txtDir.Text & IIf(Strings.Right(Trim(txtDir.Text), 1) <> "\", "\", "") & txtArquivo.Text

            ' Output mode creates the file or replaces an existing file of the same name.
            FileOpen(lhdlArq, lstrArquivo, OpenMode.Output)

            PrintLine(lhdlArq, "<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "ISO8859-1" & Chr(34) & "?>")
            ' Root attributes are the company code, the sigla, the load date as DD/MM/YYYY, and S
            ' followed by the version, so version 02 gives S02.
            PrintLine(lhdlArq, "<TIQ Tipo=" & Chr(34) & "indicadores" & Chr(34) & " CodigoConcessionario=" & Chr(34) & gstrEmpresa_CodRes89 & Chr(34) & " Sigla=" & Chr(34) & gstrEmpresa_Sigla & Chr(34) & " DataGeracaoArquivo=" & Chr(34) & VB6.Format(idteBase, "DD/MM/YYYY") & Chr(34) & " Sequencial=" & Chr(34) & "S" & txtVersao.Text & Chr(34) & ">")

            If chkDicFicDmic.CheckState = System.Windows.Forms.CheckState.Checked Then

                For a = 1 To 3

                    ' i is 1 only for tensão A; for M and B it runs 1 then 2, which map to regiao
                    ' U and R in the query.
                    For i = 1 To (IIf(lstrTensao(a) = "A", 1, 2))

                        lstrSqlW = ""
                        lstrSqlW = lstrSqlW & "SELECT `mesanoref`, " & vbNewLine
                        lstrSqlW = lstrSqlW & "       `tensao`, " & vbNewLine
                        lstrSqlW = lstrSqlW & "       `regiao`, " & vbNewLine
                        lstrSqlW = lstrSqlW & " COUNT(*) AS `qtde`, " & vbNewLine
                        ' For each record the largest of vdic, vfic and vdmic is taken and then
                        ' summed. The WHERE repeats the same expression, so COUNT(*) counts only
                        ' records whose largest value is above zero.
                        lstrSqlW = lstrSqlW & "   SUM(if(vdic>vfic, if(vdic>vdmic,vdic, if(vfic>vdmic,vfic,vdmic) ), if(vfic>vdmic,vfic,vdmic))) AS `valor` "
                        lstrSqlW = lstrSqlW & "  FROM `indicadores` " & vbNewLine
                        lstrSqlW = lstrSqlW & " WHERE `mesanoref` = '" & VB6.Format(dtpMesAno.Value, "MM/YYYY") & "' " & vbNewLine
                        ' tipo follows the period option: M for monthly, T for quarterly, A for
                        ' yearly.
                        lstrSqlW = lstrSqlW & "   AND `tipo` = '" & (IIf(opbMensal.Checked = True, "M", IIf(opbTrimestral.Checked = True, "T", "A"))) & "' " & vbNewLine
                        lstrSqlW = lstrSqlW & "   AND `tensao` = '" & lstrTensao(a) & "' " & vbNewLine
                        lstrSqlW = lstrSqlW & "   AND `regiao` = '" & IIf(i = 1, "U", "R") & "' " & vbNewLine
                        lstrSqlW = lstrSqlW & "   AND (if(vdic>vfic, if(vdic>vdmic,vdic, if(vfic>vdmic,vfic,vdmic) ), if(vfic>vdmic,vfic,vdmic)))>0 "
                        ' Month, tensão and region are all fixed by the WHERE, so the grouping
                        ' yields at most one row.
                        lstrSqlW = lstrSqlW & " GROUP BY `mesanoref`, `tensao`, `regiao` " & vbNewLine
                        lstrSqlW = lstrSqlW & " ORDER BY IF(`regiao` = 'U', 0, 1) ASC "

                        mEntidade.QUERY_NAME = lstrSqlW
                        lrstIndicadores = mRepositorio.Consultar(mEntidade)

                        If lrstIndicadores.Rows.Count > 0 Then

                            ' BarraProgresso is called once with the row total, then once with a
                            ' step of 1 after each row is written.
                            BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, lrstIndicadores.Rows.Count, " indicadores ")

                            For Each dr As DataRow In lrstIndicadores.Rows

                                lstrTensaoAux = IIf(IsDBNull(dr("tensao")), "B", dr("tensao"))
                                ' A null region defaults to U, which keeps the U suffix in the
                                ' sigla below.
                                lstrRegiaoAux = IIf(IsDBNull(dr("regiao")), "U", dr("regiao"))
                                lstrMesAnoAux = Trim(IIf(IsDBNull(dr("mesanoref")), "", dr("mesanoref")))

                                lstrAux = lstrMesAnoAux
                                lstrData = IIf(Len(lstrAux) > 0, lstrAux, lstrMesAnoAux)

                                lsngValor = IIf(IsDBNull(dr("valor")), 0, dr("valor"))
                                lsngQtde = IIf(IsDBNull(dr("qtde")), 0, dr("qtde"))

                                If lsngValor > 0 Then

                                    ' With a culture that groups with dots and uses a comma for
                                    ' decimals, 1234.5 formats as 1.234,50; the dots are dropped
                                    ' and the comma becomes a dot, giving 1234.50. The count,
                                    ' formatted as #0, has no grouping.
                                    lstrResultado(2) = Replace(Replace(VB6.Format(lsngValor, "#,##0.00"), ".", ""), ",", ".")
                                    lstrResultado(1) = Replace(VB6.Format(lsngQtde, "#0"), ".", "")

                                Else

                                    ' A total of zero or less writes the same 0 and 0.00 pair that
                                    ' an empty result gets.
                                    lstrResultado(1) = "0"
                                    lstrResultado(2) = "0.00"

                                End If

                                ' Day 01 is put in front of the stored MM/YYYY text to make a
                                ' date, whose month and year feed the period and year elements.
                                Dim dataq As Date = "01/" & lstrData

                                If opbTrimestral.Checked Then

                                    ' Quarterly periods are numbered by their closing month: 3, 6,
                                    ' 9 and 12 give 1 to 4, and any other month gives 0. For
                                    ' example, month 9 is written as period 03.
                                    lintMes = IIf(Month(dataq) = 3, 1, IIf(Month(dataq) = 6, 2, IIf(Month(dataq) = 9, 3, IIf(Month(dataq) = 12, 4, 0))))


                                ElseIf opobAnual.Checked Then

                                    ' A yearly file always uses period 01.
                                    lintMes = 1

                                Else

                                    lintMes = CInt(Month(dataq))

                                End If

                                ' k = 1 writes the QTUC element with the count, and k = 2 writes
                                ' the PGUC element with the total.
                                For k = 1 To 2

                                    PrintLine(lhdlArq, vbTab & "<indicador>")
                                    PrintLine(lhdlArq, vbTab & vbTab & "<codigo_conjunto>" & lstrEmpCon & "</codigo_conjunto>")
                                    PrintLine(lhdlArq, vbTab & vbTab & "<codigo_UC/>")
                                    ' The period suffix is empty for monthly, T for quarterly and
                                    ' A for yearly. For example, tensão B with a region other than
                                    ' U in a quarterly file gives PGUCBTNUT.
                                    PrintLine(lhdlArq, vbTab & vbTab & "<sigla_indice>" & Replace(Replace(lstrIndica(k), "?1", lstrTensao(a)), "?2", IIf(lstrTensao(a) = "A", "", IIf(lstrRegiaoAux = "U", lstrRegiaoAux, "NU"))) & IIf(opbMensal.Checked = True, "", IIf(opbTrimestral.Checked = True, "T", "A")) & "</sigla_indice>")
                                    PrintLine(lhdlArq, vbTab & vbTab & "<valor_indicador>" & lstrResultado(k) & "</valor_indicador>")
                                    PrintLine(lhdlArq, vbTab & vbTab & "<periodo_competencia>" & VB6.Format(lintMes, "00") & "</periodo_competencia>")
                                    PrintLine(lhdlArq, vbTab & vbTab & "<ano_competencia>" & VB6.Format(Year(dataq), "0000") & "</ano_competencia>")
                                    PrintLine(lhdlArq, vbTab & "</indicador>")

                                Next

                                BarraProgresso(ProgressBar, lblPerc, lblInfo, (1), 0, " indicadores ")

                            Next

                        Else 'Se retornou em branco, ou seja, não encontrou registro

                            ' No row for this tensão and region: a zero pair is still written, and
                            ' its period and year come from the date picker instead of a record.
                            BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, 1, " indicadores ")

                            lstrResultado(1) = "0"
                            lstrResultado(2) = "0.00"

                            lUltima = dtpMesAno.Value

                            If opbTrimestral.Checked Then

                                lintMes = IIf(Month(lUltima) = 3, 1, IIf(Month(lUltima) = 6, 2, IIf(Month(lUltima) = 9, 3, IIf(Month(lUltima) = 12, 4, 0))))

                            ElseIf opobAnual.Checked Then

                                lintMes = 1

                            Else

                                lintMes = CInt(Month(lUltima))

                            End If

                            For k = 1 To 2

                                PrintLine(lhdlArq, vbTab & "<indicador>")
                                PrintLine(lhdlArq, vbTab & vbTab & "<codigo_conjunto>" & lstrEmpCon & "</codigo_conjunto>")
                                PrintLine(lhdlArq, vbTab & vbTab & "<codigo_UC/>")
                                ' Here the region suffix comes from lstrRegiao(i): U on the first
                                ' pass and NU on the second.
                                PrintLine(lhdlArq, vbTab & vbTab & "<sigla_indice>" & Replace(Replace(lstrIndica(k), "?1", lstrTensao(a)), "?2", IIf(lstrTensao(a) = "A", "", lstrRegiao(i))) & IIf(opbMensal.Checked = True, "", IIf(opbTrimestral.Checked = True, "T", "A")) & "</sigla_indice>")
                                PrintLine(lhdlArq, vbTab & vbTab & "<valor_indicador>" & lstrResultado(k) & "</valor_indicador>")
                                PrintLine(lhdlArq, vbTab & vbTab & "<periodo_competencia>" & VB6.Format(lintMes, "00") & "</periodo_competencia>")
                                PrintLine(lhdlArq, vbTab & vbTab & "<ano_competencia>" & VB6.Format(Year(lUltima), "0000") & "</ano_competencia>")
                                PrintLine(lhdlArq, vbTab & "</indicador>")

                            Next

                            BarraProgresso(ProgressBar, lblPerc, lblInfo, (1), 0, " indicadores ")

                        End If

                    Next

                Next

            End If

            ' Runs only for monthly output. It sums vdicri over records with a positive vdicri and
            ' writes the pair with a DC suffix in place of a period suffix.
            If chkDicri.CheckState = System.Windows.Forms.CheckState.Checked Then

                If opbMensal.Checked = True Then

                    For a = 1 To 3

                        For i = 1 To (IIf(lstrTensao(a) = "A", 1, 2))

                            lstrSqlW = ""
                            lstrSqlW = lstrSqlW & "SELECT `mesanoref`, " & vbNewLine
                            lstrSqlW = lstrSqlW & "       `tensao`, " & vbNewLine
                            lstrSqlW = lstrSqlW & "       `regiao`, " & vbNewLine
                            lstrSqlW = lstrSqlW & " COUNT(*) AS `qtde`, " & vbNewLine
                            lstrSqlW = lstrSqlW & "   SUM(`vdicri`) AS `totdicri` " & vbNewLine
                            lstrSqlW = lstrSqlW & "  FROM `indicadores` " & vbNewLine
                            lstrSqlW = lstrSqlW & " WHERE `mesanoref` = '" & VB6.Format(dtpMesAno.Value, "MM/YYYY") & "' " & vbNewLine
                            lstrSqlW = lstrSqlW & "   AND `tipo` = '" & (IIf(opbMensal.Checked = True, "M", IIf(opbTrimestral.Checked = True, "T", "A"))) & "' " & vbNewLine
                            lstrSqlW = lstrSqlW & "   AND `tensao` = '" & lstrTensao(a) & "' " & vbNewLine
                            lstrSqlW = lstrSqlW & "   AND `regiao` = '" & IIf(i = 1, "U", "R") & "' " & vbNewLine
                            lstrSqlW = lstrSqlW & "   AND `vdicri` > 0 "
                            lstrSqlW = lstrSqlW & " GROUP BY `mesanoref`, `tensao`, `regiao` " & vbNewLine
                            lstrSqlW = lstrSqlW & " ORDER BY IF(`regiao` = 'U', 0, 1) ASC "

                            mEntidade.QUERY_NAME = lstrSqlW
                            lrstIndicadores = mRepositorio.Consultar(mEntidade)

                            If lrstIndicadores.Rows.Count > 0 Then

                                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, lrstIndicadores.Rows.Count, " indicadores ")

                                For Each dr As DataRow In lrstIndicadores.Rows

                                    lstrTensaoAux = IIf(IsDBNull(dr("tensao")), "B", dr("tensao"))
                                    lstrRegiaoAux = IIf(IsDBNull(dr("regiao")), "U", dr("regiao"))
                                    lstrMesAnoAux = Trim(IIf(IsDBNull(dr("mesanoref")), "", dr("mesanoref")))

                                    lstrAux = lstrMesAnoAux
                                    lstrData = IIf(Len(lstrAux) > 0, lstrAux, lstrMesAnoAux)

                                    lsngTotVI = IIf(IsDBNull(dr("totdicri")), 0, dr("totdicri"))
                                    lsngQtde = IIf(IsDBNull(dr("qtde")), 0, dr("qtde"))

                                    ' Any nonzero total is formatted as in the first section; a
                                    ' zero total writes 0 and 0.00.
                                    If lsngTotVI <> 0 Then

                                        lstrResultado(2) = Replace(Replace(VB6.Format(lsngTotVI, "#,##0.00"), ".", ""), ",", ".")
                                        lstrResultado(1) = Replace(VB6.Format(lsngQtde, "#0"), ".", "")

                                    Else

                                        lstrResultado(1) = "0"
                                        lstrResultado(2) = "0.00"

                                    End If

                                    For k = 1 To 2

                                        PrintLine(lhdlArq, vbTab & "<indicador>")
                                        PrintLine(lhdlArq, vbTab & vbTab & "<codigo_conjunto>" & lstrEmpCon & "</codigo_conjunto>")
                                        PrintLine(lhdlArq, vbTab & vbTab & "<codigo_UC/>")
                                        ' For example, tensão M with region U gives QTUCMTUDC and
                                        ' PGUCMTUDC.
                                        PrintLine(lhdlArq, vbTab & vbTab & "<sigla_indice>" & Replace(Replace(lstrIndica(k), "?1", lstrTensao(a)), "?2", IIf(lstrTensao(a) = "A", "", IIf(lstrRegiaoAux = "U", lstrRegiaoAux, "NU"))) & "DC" & "</sigla_indice>")
                                        PrintLine(lhdlArq, vbTab & vbTab & "<valor_indicador>" & lstrResultado(k) & "</valor_indicador>")
                                        ' Period and year are cut straight from the MM/YYYY text,
                                        ' taking the first two characters and the last four.
                                        PrintLine(lhdlArq, vbTab & vbTab & "<periodo_competencia>" & Strings.Left(lstrData, 2) & "</periodo_competencia>")
                                        PrintLine(lhdlArq, vbTab & vbTab & "<ano_competencia>" & Strings.Right(lstrData, 4) & "</ano_competencia>")
                                        PrintLine(lhdlArq, vbTab & "</indicador>")

                                    Next

                                    BarraProgresso(ProgressBar, lblPerc, lblInfo, (1), 0, " indicadores ")

                                Next

                            Else '      Se retornou em branco, ou seja, não encontrou registro

                                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, 1, " indicadores ")

                                lstrResultado(1) = "0"
                                lstrResultado(2) = "0.00"

                                For k = 1 To 2

                                    PrintLine(lhdlArq, vbTab & "<indicador>")
                                    PrintLine(lhdlArq, vbTab & vbTab & "<codigo_conjunto>" & lstrEmpCon & "</codigo_conjunto>")
                                    PrintLine(lhdlArq, vbTab & vbTab & "<codigo_UC/>")
                                    ' The empty branch uses i: 1 gives U and 2 gives NU.
                                    PrintLine(lhdlArq, vbTab & vbTab & "<sigla_indice>" & Replace(Replace(lstrIndica(k), "?1", lstrTensao(a)), "?2", IIf(lstrTensao(a) = "A", "", IIf(i = 1, "U", "NU"))) & "DC" & "</sigla_indice>")
                                    PrintLine(lhdlArq, vbTab & vbTab & "<valor_indicador>" & lstrResultado(k) & "</valor_indicador>")
                                    PrintLine(lhdlArq, vbTab & vbTab & "<periodo_competencia>" & VB6.Format(Month(dtpMesAno.Value), "00") & "</periodo_competencia>")
                                    PrintLine(lhdlArq, vbTab & vbTab & "<ano_competencia>" & VB6.Format(Year(dtpMesAno.Value), "0000") & "</ano_competencia>")
                                    PrintLine(lhdlArq, vbTab & "</indicador>")

                                Next

                                BarraProgresso(ProgressBar, lblPerc, lblInfo, (1), 0, " indicadores ")

                            End If

                        Next

                    Next

                End If

            End If

            ' Runs only for monthly output. It counts the nf rows of the month whose itensserv
            ' contains the item code and sums what buscavaloritem returns for that code, then
            ' writes QTUCTRP with the count and PGUCTRP with the sum.
            If chkNivelTensao.CheckState = System.Windows.Forms.CheckState.Checked Then

                If opbMensal.Checked = True Then

                    lblInfo.Text = " Buscando nível de tensão aguarde... "
                    lblInfo.Refresh()
                    Application.DoEvents()

                    lstrSqlW = ""
                    lstrSqlW = lstrSqlW & "    SELECT `mesano`, COUNT(*) qtde, SUM(buscavaloritem(`itensserv`,9070000040)) `totnvte` "
                    lstrSqlW = lstrSqlW & "      FROM `nf`"
                    ' Grouping by the single selected month leaves at most one row.
                    lstrSqlW = lstrSqlW & "     WHERE `mesano` = '" & VB6.Format(dtpMesAno.Value, "MM/YYYY") & "' "
                    lstrSqlW = lstrSqlW & "       AND `itensserv` LIKE '%9070000040%' "
                    lstrSqlW = lstrSqlW & "  GROUP BY  `mesano` "

                    mEntidade.QUERY_NAME = lstrSqlW
                    lrstIndicadores = mRepositorio.Consultar(mEntidade)

                    If lrstIndicadores.Rows.Count > 0 Then

                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, lrstIndicadores.Rows.Count, " nivel de tensão ")

                        For Each dr As DataRow In lrstIndicadores.Rows

                            lsngQtde = IIf(IsDBNull(dr("qtde")), 0, dr("qtde"))
                            lsngValor = IIf(IsDBNull(dr("totnvte")), 0, dr("totnvte"))

                            If lsngValor <> 0 Then

                                ' The invariant culture gives a dot decimal separator and no
                                ' grouping, so 1234.5 becomes 1234.50, the same text the other
                                ' sections produce.
                                lstrResultado(2) = lsngValor.ToString("0.00", System.Globalization.CultureInfo.InvariantCulture)
                                lstrResultado(1) = lsngQtde.ToString("0", System.Globalization.CultureInfo.InvariantCulture)

                            Else

                                lstrResultado(1) = "0"
                                lstrResultado(2) = "0.00"

                            End If

                            PrintLine(lhdlArq, vbTab & "<indicador>")
                            PrintLine(lhdlArq, vbTab & vbTab & "<codigo_conjunto>" & lstrEmpCon & "</codigo_conjunto>")
                            PrintLine(lhdlArq, vbTab & vbTab & "<codigo_UC/>")
                            PrintLine(lhdlArq, vbTab & vbTab & "<sigla_indice>" & "QTUCTRP" & "</sigla_indice>")
                            PrintLine(lhdlArq, vbTab & vbTab & "<valor_indicador>" & lstrResultado(1) & "</valor_indicador>")
                            PrintLine(lhdlArq, vbTab & vbTab & "<periodo_competencia>" & VB6.Format(Month(dtpMesAno.Value), "00") & "</periodo_competencia>")
                            PrintLine(lhdlArq, vbTab & vbTab & "<ano_competencia>" & VB6.Format(Year(dtpMesAno.Value), "0000") & "</ano_competencia>")
                            PrintLine(lhdlArq, vbTab & "</indicador>")

                            PrintLine(lhdlArq, vbTab & "<indicador>")
                            PrintLine(lhdlArq, vbTab & vbTab & "<codigo_conjunto>" & lstrEmpCon & "</codigo_conjunto>")
                            PrintLine(lhdlArq, vbTab & vbTab & "<codigo_UC/>")
                            PrintLine(lhdlArq, vbTab & vbTab & "<sigla_indice>" & "PGUCTRP" & "</sigla_indice>")
                            PrintLine(lhdlArq, vbTab & vbTab & "<valor_indicador>" & lstrResultado(2) & "</valor_indicador>")
                            PrintLine(lhdlArq, vbTab & vbTab & "<periodo_competencia>" & VB6.Format(Month(dtpMesAno.Value), "00") & "</periodo_competencia>")
                            PrintLine(lhdlArq, vbTab & vbTab & "<ano_competencia>" & VB6.Format(Year(dtpMesAno.Value), "0000") & "</ano_competencia>")
                            PrintLine(lhdlArq, vbTab & "</indicador>")

                            BarraProgresso(ProgressBar, lblPerc, lblInfo, (1), 0, " nivel de tensão ")

                        Next

                    Else

                        ' With no matching nf rows, the QTUCTRP and PGUCTRP pair is still written,
                        ' with zeros and the picker's month and year.
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, 1, " nivel de tensão ")

                        lstrResultado(1) = "0"
                        lstrResultado(2) = "0.00"

                        PrintLine(lhdlArq, vbTab & "<indicador>")
                        PrintLine(lhdlArq, vbTab & vbTab & "<codigo_conjunto>" & lstrEmpCon & "</codigo_conjunto>")
                        PrintLine(lhdlArq, vbTab & vbTab & "<codigo_UC/>")
                        PrintLine(lhdlArq, vbTab & vbTab & "<sigla_indice>" & "QTUCTRP" & "</sigla_indice>")
                        PrintLine(lhdlArq, vbTab & vbTab & "<valor_indicador>" & lstrResultado(1) & "</valor_indicador>")
                        PrintLine(lhdlArq, vbTab & vbTab & "<periodo_competencia>" & VB6.Format(Month(dtpMesAno.Value), "00") & "</periodo_competencia>")
                        PrintLine(lhdlArq, vbTab & vbTab & "<ano_competencia>" & VB6.Format(Year(dtpMesAno.Value), "0000") & "</ano_competencia>")
                        PrintLine(lhdlArq, vbTab & "</indicador>")

                        PrintLine(lhdlArq, vbTab & "<indicador>")
                        PrintLine(lhdlArq, vbTab & vbTab & "<codigo_conjunto>" & lstrEmpCon & "</codigo_conjunto>")
                        PrintLine(lhdlArq, vbTab & vbTab & "<codigo_UC/>")
                        PrintLine(lhdlArq, vbTab & vbTab & "<sigla_indice>" & "PGUCTRP" & "</sigla_indice>")
                        PrintLine(lhdlArq, vbTab & vbTab & "<valor_indicador>" & lstrResultado(2) & "</valor_indicador>")
                        PrintLine(lhdlArq, vbTab & vbTab & "<periodo_competencia>" & VB6.Format(Month(dtpMesAno.Value), "00") & "</periodo_competencia>")
                        PrintLine(lhdlArq, vbTab & vbTab & "<ano_competencia>" & VB6.Format(Year(dtpMesAno.Value), "0000") & "</ano_competencia>")
                        PrintLine(lhdlArq, vbTab & "</indicador>")

                        BarraProgresso(ProgressBar, lblPerc, lblInfo, (1), 0, " nivel de tensão ")

                    End If

                End If

            End If

            ' Closes the root element opened in the header; the sections above only add indicador
            ' children.
            PrintLine(lhdlArq, "</TIQ>")

            FileClose(lhdlArq)

            MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

        Catch ex As Exception
            ' A nonzero handle means FreeFile has already run, so the file number is closed before
            ' the error is shown.
            If lhdlArq > 0 Then FileClose(lhdlArq)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarXML", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' For quarterly or yearly output, finds the most recent month that has monthly (tipo M) rows,
    ''' starting at the picker month and going back up to 3 or 12 months. It then copies each
    ''' distinct row's region and tensão onto the T or A rows of the picker month that have the same
    ''' grupo, zona, livro and conta.
    ''' </summary>
    Private Sub ArrumaRegiaoTensao()


        Try

            Dim lstrGrupoAux As String
            Dim lstrZonaAux As String
            Dim lstrLivroAux As String
            Dim lstrContaAux As String

            Dim lstrTensaoAux As String
            Dim lstrRegiaoAux As String

            Dim lintMesAno As Integer
            Dim lintMes As Short
            Dim i As Short

            Dim lstrSqlW As String

            Dim lrstArruma As System.Data.DataTable

            Dim mEntidade As New ENTIDADE.entidadeAtualizaBancoDados

            Dim mRepositorio As New BLL.Repositorio.repositorioAtualizaBancoDados

            Dim mEntidade2 As New ENTIDADE.entidadeAtualizaBancoDados

            Dim mRepositorio2 As New BLL.Repositorio.repositorioAtualizaBancoDados

            ' The month is held as a YYYYMM integer so it can be stepped back with arithmetic.
            lintMesAno = CInt(VB6.Format(dtpMesAno.Value, "YYYYMM"))

            If opbTrimestral.Checked Then

                lintMes = 3

            ElseIf opobAnual.Checked Then

                lintMes = 12

            Else

                ' Zero makes the loop below run no passes for monthly output.
                lintMes = 0

            End If

            For i = 1 To lintMes

                ' Each pass after the first steps back one month. A value ending in 01 minus 1
                ' ends in 00, and subtracting 88 more takes 100 off and adds 12, which gives
                ' December of the year before.
                If i > 1 Then lintMesAno = lintMesAno - 1
                If lintMesAno Mod 100 = 0 Then lintMesAno = lintMesAno - 88

                lstrSqlW = ""
                lstrSqlW = lstrSqlW & "SELECT DISTINCT `mesanoref`, `tipo`, `grupo`, `zona`, `livro`, `conta`, `tensao`, `regiao` "
                lstrSqlW = lstrSqlW & "  FROM `indicadores` "
                ' The integer is turned back into MM/YYYY: its last two digits, a slash, then its
                ' first four digits.
                lstrSqlW = lstrSqlW & " WHERE `mesanoref` = '" & (Strings.Right(lintMesAno, 2) & "/" & Strings.Left(lintMesAno, 4)) & "' "
                lstrSqlW = lstrSqlW & "   AND `tipo` = 'M' "
                lstrSqlW = lstrSqlW & " ORDER BY `grupo` ASC, `zona` ASC, `livro` ASC, `conta` ASC "

                mEntidade.QUERY_NAME = lstrSqlW
                lrstArruma = mRepositorio.Consultar(mEntidade)

                If lrstArruma.Rows.Count > 0 Then

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, lrstArruma.Rows.Count, " Região e Tensão")

                    For Each dr As DataRow In lrstArruma.Rows

                        ' Nulls default to U for region, B for tensão and B for grupo; zona, livro
                        ' and conta default to empty text.
                        lstrRegiaoAux = Trim(IIf(IsDBNull(dr("regiao")), "U", dr("regiao")))
                        lstrTensaoAux = Trim(IIf(IsDBNull(dr("tensao")), "B", dr("tensao")))
                        lstrZonaAux = Trim(IIf(IsDBNull(dr("zona")), "", dr("zona")))
                        lstrLivroAux = Trim(IIf(IsDBNull(dr("livro")), "", dr("livro")))
                        lstrContaAux = Trim(IIf(IsDBNull(dr("conta")), "", dr("conta")))
                        lstrGrupoAux = Trim(IIf(IsDBNull(dr("grupo")), "B", dr("grupo")))

                        If opbTrimestral.Checked Or opobAnual.Checked Then

                            lstrSqlW = ""
                            lstrSqlW = lstrSqlW & "UPDATE `indicadores`"
                            ' Single quotes are doubled so the text values stay inside their SQL
                            ' literals.
                            lstrSqlW = lstrSqlW & "   SET `regiao` = '" & Replace(lstrRegiaoAux, "'", "''") & "', "
                            lstrSqlW = lstrSqlW & "       `tensao` = '" & Replace(lstrTensaoAux, "'", "''") & "' "
                            ' The target rows are those of the picker month, even when the source
                            ' rows came from an earlier month.
                            lstrSqlW = lstrSqlW & " WHERE `mesanoref` = '" & VB6.Format(dtpMesAno.Value, "MM/YYYY") & "' "
                            lstrSqlW = lstrSqlW & "   AND `tipo` = '" & (IIf(opbTrimestral.Checked = True, "T", "A")) & "'" & " "
                            lstrSqlW = lstrSqlW & "   AND `grupo` = '" & Replace(lstrGrupoAux, "'", "''") & "' "
                            lstrSqlW = lstrSqlW & "   AND `zona` = '" & Replace(lstrZonaAux, "'", "''") & "' "
                            lstrSqlW = lstrSqlW & "   AND `livro` = '" & Replace(lstrLivroAux, "'", "''") & "' "
                            lstrSqlW = lstrSqlW & "   AND `conta` = '" & Replace(lstrContaAux, "'", "''") & "' "

                            mEntidade2.QUERY_NAME = lstrSqlW
                            ' When an account has several distinct region/tensão pairs in the
                            ' source month, each UPDATE runs in turn and the last one executed is
                            ' the one that remains.
                            mRepositorio2.Execute(mEntidade2)

                        End If

                        BarraProgresso(ProgressBar, lblPerc, lblInfo, (1), 0, " Região e Tensão " & lstrLivroAux & lstrContaAux)

                    Next

                    ' Setting i to lintMes ends the loop after this month, so only the most recent
                    ' month that has monthly rows is applied.
                    i = lintMes

                End If


            Next

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ArrumaRegiaoTensao", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
