' Builds an XML file of quality indicators for the chosen reference month and period type, and
' lets the user set its folder, version and name beforehand. Load picks the start folder (from
' config, or else the application folder) and builds the fixed name prefix. NomeArquivoXML
' rebuilds the file name from that prefix, the picker date and the version whenever those fields
' are left. The folder is kept in istrCaminho, whether it comes from the folder picker or is
' typed. Generate locks the controls, runs GerarXML, which queries the indicators and writes nine
' indicador elements per qualifying row, then unlocks them.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Friend Class frmEmissaoRessInd
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Output folder shown in txtDir. It is seeded on Load and updated by txtDir_TextChanged (text
	''' set from code) and txtDir_Leave (typed text), and NomeArquivoXML copies it back into txtDir.
	''' </summary>
	Dim istrCaminho As String
	
	''' <summary>
	''' Fixed start of the file name, built once on Load; NomeArquivoXML appends the date, version
	''' and extension.
	''' </summary>
	Dim istrArquivo As String

    Private Sub frmEmissaoRessInd_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            dtpMesAno.Value = Date.Now
            istrCaminho = GetConfig("caminho.xml", Nothing, Nothing, "")

            ' A blank result, or the text "-1", is treated as no configured folder and falls back
            ' to the executable's directory.
            If Len(Trim(istrCaminho)) = 0 Or Trim(istrCaminho) = "-1" Then
                istrCaminho = My.Application.Info.DirectoryPath
            End If

            ' The folder shown always ends in a backslash, so appending the file name yields a
            ' valid path.
            If Strings.Right(Trim(istrCaminho), 1) <> "\" Then
                istrCaminho = istrCaminho & "\"
            End If

            ' Takes the first four characters of gstrEmpresa_CodRes89, padded to four digits when
            ' numeric, so a code starting "12" gives "APLTIQ0012INDICADORES_".
            istrArquivo = "APLTIQ" & VB6.Format(Strings.Left(gstrEmpresa_CodRes89, 4), "0000") & "INDICADORES" & "_"
            ' The version must be set before NomeArquivoXML runs, because it is formatted into the
            ' name.
            txtVersao.Text = "01"

            NomeArquivoXML()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEmissaoRessInd_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmEmissaoRessInd_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

            ' Escape (27) closes the form through the Close button handler; Enter (13) is passed
            ' to TabEnter.
            If KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            End If

            ' Whatever KeyAscii holds afterwards is written back; a value of 0 marks the key
            ' handled so it is not processed further.
            eventArgs.KeyChar = Chr(KeyAscii)

            If (KeyAscii = 0) Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEmissaoRessInd_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub NomeArquivoXML()
        Try

            txtDir.Text = istrCaminho
            ' The name is prefix + day, month and four-digit year + "_S" + version padded to two
            ' digits + ".XML", so version "1" yields "..._S01.XML". Resetting txtDir here also
            ' restores the last accepted folder, which txtDir_Leave relies on.
            txtArquivo.Text = istrArquivo & VB6.Format(dtpMesAno.Value, "ddmmyyyy") & "_S" & VB6.Format(txtVersao.Text, "00") & ".XML"


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: NomeArquivoXML", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Me.Close()

    End Sub

    Private Sub txtDir_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDir.TextChanged
        Try

            With txtDir

                ' Text set from code, such as the folder picker, is stored here; typed text is
                ' stored on Leave.
                If Not .Focused Then istrCaminho = .Text

            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDir_TextChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDir_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDir.Enter
        Try

            With txtDir
                ' Selecting all text on entry lets typing replace the folder in one go.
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

                ' A blank folder is rejected: the message is shown, NomeArquivoXML puts the last
                ' accepted folder back into the box, and focus returns to it.
                If Len(Trim(.Text)) = 0 Then
                    MsgBox("Este campo é de preenchimento obrigatório!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    NomeArquivoXML()
                    .Focus()
                Else
                    ' Typed text is accepted as is. GerarXML adds a missing trailing backslash
                    ' when it builds the path.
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
                ' Selecting all text on entry lets a new version number overwrite the old one.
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
                ' Normalises the version to two digits, so "3" becomes "03". This padded text is
                ' also what GerarXML writes into the Sequencial attribute.
                .Text = VB6.Format(.Text, "00")
                NomeArquivoXML()
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtVersao_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DTPMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dtpMesAno.Leave
        ' A new date reaches the file name only when the picker loses focus.
        NomeArquivoXML()
    End Sub

    Private Sub cmdSalvarArq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvarArq.Click
        Try

            If fbdressarcimento.ShowDialog() = DialogResult.OK Then

                ' Assigning from code while txtDir is unfocused fires txtDir_TextChanged, which
                ' stores the new folder in istrCaminho; the file name itself is unchanged.
                txtDir.Text = fbdressarcimento.SelectedPath & "\"

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvarArq_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdGerar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGerar.Click
        Try

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' GerarXML catches its own errors, so LigDes(True) still runs after a failed
            ' generation and the form is not left locked.
            Call LigDes(False)
            Call GerarXML()
            Call LigDes(True)

            System.Windows.Forms.Application.DoEvents()
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGerar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    ''' <summary>
    ''' Enables or disables every input and button together; DoEvents lets the change repaint before
    ''' the long-running work starts.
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

            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub GerarXML()
        ' Declared outside the Try so the Catch can close the file; it stays 0 until FreeFile
        ' assigns a number.
        Dim Arquivo As Short
        Try


            ' The arrays run from 0 to 9 and only indexes 1 to 9 are used; Dados(i) is the value
            ' written under tag TagsArquivo(i).
            Dim TagsArquivo(9) As String
            Dim Dados(9) As String
            Dim NumConsum(9) As String

            Dim codigo_conjunto As String
            Dim Zona As String
            Dim Livro As String
            Dim Conta As String
            Dim codclas As String
            Dim ano_comp As String
            Dim mes_comp As String
            Dim mesanoref As String
            Dim indice As Short
            Dim Perc_Ref As String
            Dim Nome_Arquivo As String
            Dim vdic As Double
            Dim vfic As Double
            Dim vdmic As Double

            Dim ObjEstrOrigem As New ENTIDADE.entidadeAtualizaBancoDados
            Dim ObjProcOrigem As New BLL.Repositorio.repositorioAtualizaBancoDados
            Dim Tabela As DataTable

            TagsArquivo(1) = "CODMUNUC"
            TagsArquivo(2) = "TNS"
            TagsArquivo(3) = "LOCUC"
            TagsArquivo(4) = "CODCLSUC"
            TagsArquivo(5) = "CM"
            TagsArquivo(6) = "FICVLD"
            TagsArquivo(7) = "DICVLD"
            TagsArquivo(8) = "DMICVLD"
            TagsArquivo(9) = "COMPCONT"

            codigo_conjunto = gstrEmpresa_Conjunto

            Arquivo = FreeFile()
            ' The path is the folder, plus a backslash only if one is missing, plus the name shown
            ' in txtArquivo.
            Nome_Arquivo = txtDir.Text & IIf(Strings.Right(Trim(txtDir.Text), 1) <> "\", "\", "") & txtArquivo.Text

            ' Output mode creates the file or overwrites an existing one.
            FileOpen(Arquivo, Nome_Arquivo, OpenMode.Output)

            PrintLine(Arquivo, "<?xml version=""1.0"" encoding=""ISO8859-1""?>")
            ' The root element carries the company code, the sigla, the picker date as the
            ' generation date and "S" plus the version as the sequence.
            PrintLine(Arquivo, "<TIQ Tipo=""indicadores"" CodigoConcessionario=" & Chr(34) & gstrEmpresa_CodRes89 & Chr(34) & " Sigla=" & Chr(34) & gstrEmpresa_Sigla & Chr(34) & " DataGeracaoArquivo=" & Chr(34) & VB6.Format(dtpMesAno.Value, "dd/mm/yyyy") & Chr(34) & " Sequencial=" & Chr(34) & "S" & txtVersao.Text & Chr(34) & ">")

            Dim strsql As String = ""
            strsql &= "SELECT indicadores.mesanoref, "
            strsql &= "       indicadores.zona, "
            strsql &= "       indicadores.livro, "
            strsql &= "       indicadores.conta, "
            strsql &= "       indicadores.vcm, "
            strsql &= "       indicadores.vfic, "
            strsql &= "       indicadores.vdic, "
            strsql &= "       indicadores.vdmic, "
            strsql &= "       indicadores.rfic, "
            strsql &= "       indicadores.rdic, "
            strsql &= "       indicadores.rdmic, "
            ' The join only matches indicator rows of grupo 'A'. Every other row, or one without a
            ' matching uc_faturamento row, gets the IFNULL defaults: tension 220, class 9101,
            ' region U.
            strsql &= "       IFNULL(uc_faturamento.tensao,'220') as tensao, "
            strsql &= "       IFNULL(uc_faturamento.clas,'9101') as codclas, "
            strsql &= "       IFNULL(uc_faturamento.regiao,'U') as regiao, "
            strsql &= "       (select ibge from munic where munic.zona = indicadores.zona) as ibge "
            strsql &= "  FROM indicadores "
            strsql &= " LEFT JOIN uc_faturamento ON(uc_faturamento.zona = indicadores.zona and uc_faturamento.livro = indicadores.livro and uc_faturamento.conta = indicadores.conta and indicadores.grupo = 'A') "
            ' The reference month is compared as text in mm/yyyy form.
            strsql &= " WHERE indicadores.mesanoref = '" & VB6.Format(dtpMesAno.Value, "mm/yyyy") & "' "
            ' Rows whose three v values are all zero are left out.
            strsql &= "  AND (indicadores.vdic>0 OR indicadores.vfic>0 OR indicadores.vdmic>0)"
            ' tipo is M for Mensal, T for Trimestral, and A when neither option is checked.
            strsql &= "   AND `tipo` = '" & IIf(opbMensal.Checked, "M", IIf(opbTrimestral.Checked, "T", "A")) & "' "

            ObjEstrOrigem.QUERY_NAME = strsql

            Tabela = ObjProcOrigem.Consultar(ObjEstrOrigem)


            If Tabela.Rows.Count > 0 Then

                ' The bar is sized to the row count; each row then advances it by one, including
                ' rows that write nothing.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, Tabela.Rows.Count, "")

                For Each campo As DataRow In Tabela.Rows

                    Zona = Trim(IIf(IsDBNull(campo("zona")), "000", campo("zona")))
                    Livro = Trim(IIf(IsDBNull(campo("livro")), "00", campo("livro")))
                    Conta = Trim(IIf(IsDBNull(campo("conta")), "000000", campo("conta")))
                    mesanoref = Trim(IIf(IsDBNull(campo("mesanoref")), "", campo("mesanoref")))

                    mes_comp = mesanoref

                    ' mes_comp always equals mesanoref, so Perc_Ref is the mm/yyyy text: its first
                    ' two characters become the period and its last four the year.
                    Perc_Ref = IIf(Len(mes_comp) > 0, mes_comp, mesanoref)

                    Dados(1) = IIf(IsDBNull(campo("ibge")), "", campo("ibge"))
                    Dados(2) = IIf(IsDBNull(campo("tensao")), "220", campo("tensao"))

                    Dados(3) = IIf(IsDBNull(campo("regiao")), "U", campo("regiao"))
                    ' Region U becomes 1 and any other region becomes 2.
                    Dados(3) = IIf(Dados(3) = "U", 1, 2)

                    codclas = IIf(IsDBNull(campo("codclas")), "9101", campo("codclas"))
                    Dim resposta As Short
                    ' The first character of the class code picks the class indicator: 9→1, 0–3→2,
                    ' 4→3, 5→4, 6→5 (6 when the code starts with "64"), 7→7, 8→8. The default
                    ' "9101" gives 1. A non-numeric first character makes the conversion throw,
                    ' which ends generation in the Catch.
                    resposta = Strings.Left(codclas, 1)

                    Select Case resposta
                        Case Is = 9
                            Dados(4) = 1
                        Case Is < 4
                            Dados(4) = 2
                        Case Is = 4
                            Dados(4) = 3
                        Case Is = 5
                            Dados(4) = 4
                        Case Is = 6
                            If CShort(Strings.Left(codclas, 2)) = 64 Then
                                Dados(4) = 6
                            Else
                                Dados(4) = 5
                            End If
                        Case Is = 7
                            Dados(4) = 7
                        Case Is = 8
                            Dados(4) = 8
                    End Select

                    ' Values are formatted with two decimals and no digit grouping, and any comma
                    ' becomes a dot, so 1234.5 is written as "1234.50" whatever the locale.
                    Dados(5) = Replace(FormatNumber(CDbl(IIf(IsDBNull(campo("vcm")), 0, campo("vcm"))), 2, vbUseDefault, vbUseDefault, TriState.False), ",", ".")

                    Dados(6) = Replace(FormatNumber(CDbl(IIf(IsDBNull(campo("rfic")), 0, campo("rfic"))), 2, vbUseDefault, vbUseDefault, TriState.False), ",", ".")
                    Dados(7) = Replace(FormatNumber(CDbl(IIf(IsDBNull(campo("rdic")), 0, campo("rdic"))), 2, vbUseDefault, vbUseDefault, TriState.False), ",", ".")
                    Dados(8) = Replace(FormatNumber(CDbl(IIf(IsDBNull(campo("rdmic")), 0, campo("rdmic"))), 2, vbUseDefault, vbUseDefault, TriState.False), ",", ".")

                    vdic = IIf(IsDBNull(campo("vdic")), 0, campo("vdic"))
                    vfic = IIf(IsDBNull(campo("vfic")), 0, campo("vfic"))
                    vdmic = IIf(IsDBNull(campo("vdmic")), 0, campo("vdmic"))

                    ' COMPCONT takes the first nonzero of vdic, vfic and vdmic in that order; with
                    ' vdic = 0 and vfic = 3.5 it is "3.50".
                    Select Case True
                        Case vdic <> 0
                            Dados(9) = Replace(FormatNumber(vdic, 2, vbUseDefault, vbUseDefault, TriState.False), ",", ".")
                        Case vfic <> 0
                            Dados(9) = Replace(FormatNumber(vfic, 2, vbUseDefault, vbUseDefault, TriState.False), ",", ".")
                        Case vdmic <> 0
                            Dados(9) = Replace(FormatNumber(vdmic, 2, vbUseDefault, vbUseDefault, TriState.False), ",", ".")
                        Case Else
                            Dados(9) = "0.00"
                    End Select

                    ' A row is skipped when COMPCONT formats to "0.00". This includes a tiny
                    ' nonzero such as 0.001, even though the query let that row through.
                    If Dados(9) <> "0.00" Then
                        ' Each qualifying row produces nine sibling elements sharing the same UC
                        ' code and period, one per tag.
                        For indice = 1 To 9 Step 1
                            PrintLine(Arquivo, Chr(9) & "<indicador>")
                            PrintLine(Arquivo, Chr(9) & Chr(9) & "<codigo_conjunto>" & codigo_conjunto & "</codigo_conjunto>")
                            ' The UC code is the trimmed zona, livro and conta joined with no
                            ' separator.
                            PrintLine(Arquivo, Chr(9) & Chr(9) & "<codigo_UC>" & Zona & Livro & Conta & "</codigo_UC>")
                            PrintLine(Arquivo, Chr(9) & Chr(9) & "<sigla_indice>" & TagsArquivo(indice) & "</sigla_indice>")
                            PrintLine(Arquivo, Chr(9) & Chr(9) & "<valor_indicador>" & Dados(indice) & "</valor_indicador>")
                            PrintLine(Arquivo, Chr(9) & Chr(9) & "<periodo_competencia>" & Strings.Left(Perc_Ref, 2) & "</periodo_competencia>")
                            PrintLine(Arquivo, Chr(9) & Chr(9) & "<ano_competencia>" & Strings.Right(Perc_Ref, 4) & "</ano_competencia>")
                            PrintLine(Arquivo, Chr(9) & "</indicador>")
                        Next indice
                    End If

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                Next

            Else

                ' With no rows, the file still gets nine elements with UC code "0" and zero
                ' values. Their period and year come from the picker, not from any data.
                Dados(1) = "4219002"
                Dados(2) = "220"
                Dados(3) = "1"
                Dados(4) = "1"
                Dados(5) = "0.00"
                Dados(6) = "0.00"
                Dados(7) = "0.00"
                Dados(8) = "0.00"
                Dados(9) = "0.00"

                For indice = 1 To 9 Step 1

                    PrintLine(Arquivo, Chr(9) & "<indicador>")
                    PrintLine(Arquivo, Chr(9) & Chr(9) & "<codigo_conjunto>" & codigo_conjunto & "</codigo_conjunto>")
                    PrintLine(Arquivo, Chr(9) & Chr(9) & "<codigo_UC>" & "0" & "</codigo_UC>")
                    PrintLine(Arquivo, Chr(9) & Chr(9) & "<sigla_indice>" & TagsArquivo(indice) & "</sigla_indice>")
                    PrintLine(Arquivo, Chr(9) & Chr(9) & "<valor_indicador>" & Dados(indice) & "</valor_indicador>")
                    PrintLine(Arquivo, Chr(9) & Chr(9) & "<periodo_competencia>" & VB6.Format(dtpMesAno.Value, "mm") & "</periodo_competencia>")
                    PrintLine(Arquivo, Chr(9) & Chr(9) & "<ano_competencia>" & VB6.Format(dtpMesAno.Value, "yyyy") & "</ano_competencia>")
                    PrintLine(Arquivo, Chr(9) & "</indicador>")

                Next indice

            End If

            ' The success message appears only after the root is closed and the file released
            ' without an exception.
            PrintLine(Arquivo, "</TIQ>")
            FileClose(Arquivo)

            MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarXML", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On failure the file number is closed if FreeFile had assigned one; anything already
            ' written stays in the file.
            If Arquivo <> 0 Then FileClose(Arquivo)
        End Try
    End Sub
End Class
