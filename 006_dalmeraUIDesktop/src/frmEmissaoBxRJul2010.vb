' Builds and writes a semicolon-separated TXT export of the units whose uc_faturamento row has
' jul2010 = 'S'. Load fixes the output file name from gstrEmpresa_CodRes89 and proposes the
' application folder, and cmdArquivo only swaps the folder. cmdExporta runs EncheGrade. For each
' flagged unit it reads the unit's 07/2010 nf bill, checks for a later class 9105 bill and reads
' the consumer name, then turns these into code columns. The grid mfgDados is the buffer between
' the queries and the file: rows are first added to it, then every grid row is written out as one
' line.
Imports ENTIDADE = dalmera.ENTIDADE
Imports BLL = dalmera.BLL

Friend Class frmEmissaoBxRJul2010
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Base file name with no folder or extension. Load sets it and cmdArquivo_Click reuses it, so
    ''' a folder picked later keeps the same name.
    ''' </summary>
    Dim istrNmArq As String


    Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click

        Dim lstrDir As String

        Try

            If fbdRenda.ShowDialog() = DialogResult.OK Then

                lstrDir = fbdRenda.SelectedPath

                ' SelectedPath may or may not end in a backslash (a drive root such as C:\ does),
                ' so one is added only when it is missing, to avoid a doubled separator.
                If Not lstrDir.EndsWith("\") Then lstrDir = lstrDir & "\"

                ' Replaces whatever was typed. The user can still edit it before exporting, since
                ' EncheGrade reads txtArquivo.Text again.
                txtArquivo.Text = lstrDir & Me.istrNmArq & ".TXT"

            End If


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdArquivo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click

        Call EncheGrade()

    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Me.Close()

    End Sub

    Private Sub frmEmissaoBxRJul2010_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try


            ' The grid is set up first so it has its nine columns before any export.
            Call MontaGrade()

            ' For example, a company code of 123 gives the name BR123_414_7_2010 and the file
            ' BR123_414_7_2010.TXT.
            Me.istrNmArq = "BR" & gstrEmpresa_CodRes89 & "_414_7_2010"

            Me.txtArquivo.Text = My.Application.Info.DirectoryPath & "\" & Me.istrNmArq & ".TXT"

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "frmEmissaoBxRJul2010_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub


    Private Sub MontaGrade()
        Try

            'Inicializa a grade
            With mfgDados
                ' Setting Rows to 0 drops every row left from a previous export, so a repeated
                ' export does not append to old data.
                .Rows = 0
                ' Nine columns, matching the nine cells filled per unit in EncheGrade and the nine
                ' fields written per file line.
                .Cols = 9
                .Clear()

                'Largura da Colunas
                .ColWidth(0) = 500
                .ColWidth(1) = 600
                .ColWidth(2) = 1100
                .ColWidth(3) = 200
                .ColWidth(4) = 200
                .ColWidth(5) = 3000
                .ColWidth(6) = 3000
                .ColWidth(7) = 1000
                .ColWidth(8) = 300

            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "MontaGrade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function EscapaSql(ByVal astrValor As String) As String

        ' Doubles backslashes and single quotes so the value stays inside its quoted SQL literal;
        ' for example O'Neil\x becomes O''Neil\\x.
        Return Replace(Replace(astrValor, "\", "\\"), "'", "''")

    End Function

    ''' <summary>
    ''' With a blank path it only warns. Otherwise it rebuilds the grid from the database and then
    ''' writes it to txtArquivo.Text in Output mode, which replaces any existing file.
    ''' </summary>
    Private Sub EncheGrade()

        Dim idtb_AtualizaBancoDados As ENTIDADE.entidadeAtualizaBancoDados = New ENTIDADE.entidadeAtualizaBancoDados
        Dim rdtb_AtualizaBancoDados As BLL.Repositorio.repositorioAtualizaBancoDados = New BLL.Repositorio.repositorioAtualizaBancoDados
        Dim trstTabela As System.Data.DataTable
        Dim trstTabela1 As System.Data.DataTable
        Dim trw As System.Data.DataRow

        Dim strQuery As String

        Dim strCdZona As String
        Dim strCodRoteiro As String
        Dim strCdContr As String
        Dim strBaixa As String
        Dim strEndereco As String
        Dim strNumero As String
        Dim strComplemento As String
        Dim strBairro As String
        Dim strCidade As String
        Dim strUF As String
        Dim lngCdLeitura As Integer
        Dim lngCdConsumidor As Integer

        Dim strCodclas As String
        Dim strTpBaixa As String
        Dim strCodFatura As String
        Dim strNomeCli As String

        Dim blnEncontrou As Boolean

        Try

            If Trim(txtArquivo.Text) = "" Then
                MsgBox("Você deve selecionar um local que deseja gravar o arquivo TXT!", MsgBoxStyle.Critical, "Mensagem do Sistema")
            Else

                Call MontaGrade()

                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

                ' The buttons are disabled for the whole run, so the export cannot be restarted
                ' and the form cannot be closed midway.
                Call LigDes(False)

                ' Grid painting is suspended while rows are added one by one, and restored after
                ' the loop.
                mfgDados.Redraw = False
                strQuery = ""
                strQuery = strQuery & "SELECT * "
                strQuery = strQuery & "  FROM `uc_faturamento` "
                strQuery = strQuery & " WHERE `jul2010` = 'S' "
                idtb_AtualizaBancoDados.QUERY_NAME = strQuery

                trstTabela = rdtb_AtualizaBancoDados.Consultar(idtb_AtualizaBancoDados)

                If trstTabela.Rows.Count > 0 Then

                    ' Resets the progress bar with the unit count as its maximum. Each unit then
                    ' advances it by one at the end of the loop body.
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, trstTabela.Rows.Count, "")

                    For Each trw In trstTabela.Rows

                        strCdZona = Trim(IIf(IsDBNull(trw("zona")), "", trw("zona")))

                        strCodRoteiro = Trim(IIf(IsDBNull(trw("livro")), "", trw("livro")))

                        strCdContr = Trim(IIf(IsDBNull(trw("conta")), "", trw("conta")))

                        ' A null id becomes 0, which then matches only nf rows whose unid_id is 0.
                        lngCdLeitura = IIf(IsDBNull(trw("id")), "0", trw("id"))

                        ' A null bx0402 is read as N, which later picks the non-S invoice code.
                        strBaixa = Trim(IIf(IsDBNull(trw("bx0402")), "N", trw("bx0402")))

                        strEndereco = Trim(IIf(IsDBNull(trw("end")), "", trw("end")))

                        strNumero = Trim(IIf(IsDBNull(trw("numero")), "", trw("numero")))

                        strComplemento = Trim(IIf(IsDBNull(trw("complement")), "", trw("complement")))

                        strBairro = Trim(IIf(IsDBNull(trw("bairro")), "", trw("bairro")))

                        strCidade = Trim(IIf(IsDBNull(trw("cidade")), "", trw("cidade")))

                        strUF = Trim(IIf(IsDBNull(trw("uf")), "", trw("uf")))


                        strQuery = ""
                        strQuery = strQuery & "SELECT * "
                        strQuery = strQuery & "  FROM `nf` "
                        strQuery = strQuery & " WHERE `zona`    = '" & EscapaSql(strCdZona) & "' "
                        strQuery = strQuery & "   AND `livro`   = '" & EscapaSql(strCodRoteiro) & "' "
                        strQuery = strQuery & "   AND `conta`   = '" & EscapaSql(strCdContr) & "' "
                        ' unid_id is compared as a number, so it is neither quoted nor escaped.
                        strQuery = strQuery & "   AND `unid_id` =  " & lngCdLeitura & "  "
                        ' Reads only the July 2010 bill of this zone, livro, conta and unit.
                        strQuery = strQuery & "   AND `mesano`  = '07/2010' "

                        idtb_AtualizaBancoDados.QUERY_NAME = strQuery

                        trstTabela1 = rdtb_AtualizaBancoDados.Consultar(idtb_AtualizaBancoDados)

                        ' A unit with no July 2010 bill gets what null fields give (phase M, no
                        ' class, consumer or name), not the previous unit's values.
                        lngCdConsumidor = 0
                        strTpBaixa = "M"
                        strCodclas = ""
                        strNomeCli = ""

                        If trstTabela1.Rows.Count > 0 Then

                            ' If several bills match, the last row read supplies the consumer,
                            ' phase and class.
                            For Each trw1 As System.Data.DataRow In trstTabela1.Rows
                                lngCdConsumidor = IIf(IsDBNull(trw1("cons_id")), "0", trw1("cons_id"))

                                strTpBaixa = Trim(IIf(IsDBNull(trw1("fase")), "M", trw1("fase")))

                                strCodclas = Trim(IIf(IsDBNull(trw1("codclas")), "", trw1("codclas")))
                            Next

                        End If

                        blnEncontrou = False

                        ' Looks for any class 9105 bill of the same unit with a reference month
                        ' after 201111. LIMIT 0, 1 returns at most one row, since only its
                        ' existence is used.
                        strQuery = ""
                        strQuery = strQuery & "SELECT * "
                        strQuery = strQuery & "  FROM `nf` "
                        strQuery = strQuery & " WHERE `zona`    = '" & EscapaSql(strCdZona) & "' "
                        strQuery = strQuery & "   AND `livro`   = '" & EscapaSql(strCodRoteiro) & "' "
                        strQuery = strQuery & "   AND `conta`   = '" & EscapaSql(strCdContr) & "' "
                        strQuery = strQuery & "   AND `unid_id` =  " & lngCdLeitura & "  "
                        strQuery = strQuery & "   AND `codclas` = '9105' "
                        strQuery = strQuery & "   AND `mesano_ref`  > 201111 LIMIT 0, 1"

                        idtb_AtualizaBancoDados.QUERY_NAME = strQuery

                        trstTabela1 = rdtb_AtualizaBancoDados.Consultar(idtb_AtualizaBancoDados)

                        ' When such a later bill exists, the unit is left out of the grid and the
                        ' file, although the rest of the loop body still runs.
                        blnEncontrou = trstTabela1.Rows.Count > 0

                        strQuery = ""
                        strQuery = strQuery & "SELECT * "
                        strQuery = strQuery & "  FROM `consum` "
                        ' With no July 2010 bill, lngCdConsumidor stays 0, so the name is looked
                        ' up for consreg 0.
                        strQuery = strQuery & " WHERE `consreg` = " & lngCdConsumidor & " "

                        idtb_AtualizaBancoDados.QUERY_NAME = strQuery

                        trstTabela1 = rdtb_AtualizaBancoDados.Consultar(idtb_AtualizaBancoDados)

                        If trstTabela1.Rows.Count > 0 Then

                            For Each trw1 As System.Data.DataRow In trstTabela1.Rows

                                ' If several consumers match, the last name read is kept.
                                strNomeCli = Trim(IIf(IsDBNull(trw1("nome")), "", trw1("nome")))

                            Next

                        End If

                        ' Maps the phase to the file's one-digit code. M is 1, B is 2 and T is 3,
                        ' and any other value, an empty one included, falls back to 1.
                        Select Case strTpBaixa

                            Case "M"

                                strTpBaixa = "1"

                            Case "B"

                                strTpBaixa = "2"

                            Case "T"

                                strTpBaixa = "3"

                            Case Else

                                strTpBaixa = "1"

                        End Select

                        ' The invoice code depends on the class and on the bx0402 flag. Class 9104
                        ' gives 6 for S and 2 otherwise, 9105 or 9106 gives 7 or 3, and any other
                        ' class, including none found, gives 9 whatever the flag.
                        If strCodclas = "9104" Then

                            If strBaixa = "S" Then

                                strCodFatura = "6"

                            Else
                                strCodFatura = "2"
                            End If

                        ElseIf strCodclas = "9105" Or strCodclas = "9106" Then

                            If strBaixa = "S" Then

                                strCodFatura = "7"

                            Else
                                strCodFatura = "3"
                            End If

                        Else

                            strCodFatura = "9"

                        End If

                        If Not blnEncontrou Then
                            With mfgDados
                                .Rows = .Rows + 1
                                .TextMatrix(.Rows - 1, 0) = gstrEmpresa_CodRes89
                                .TextMatrix(.Rows - 1, 1) = "jul2010"
                                ' Zone, livro and conta are joined with no separator. For example,
                                ' zone 01, livro 002 and conta 12345 give 0100212345.
                                .TextMatrix(.Rows - 1, 2) = strCdZona & strCodRoteiro & strCdContr
                                .TextMatrix(.Rows - 1, 3) = strTpBaixa
                                .TextMatrix(.Rows - 1, 4) = strCodFatura
                                .TextMatrix(.Rows - 1, 5) = strNomeCli
                                ' Optional parts are added only when non-blank. For example, RUA
                                ' A, number 10, an empty complement and bairro CENTRO give RUA A,
                                ' 10 BAIRRO CENTRO.
                                .TextMatrix(.Rows - 1, 6) = strEndereco & IIf(Trim(strNumero) <> "", ", " & strNumero, "") & IIf(Trim(strComplemento) <> "", " - " & strComplemento, "") & IIf(Trim(strBairro) <> "", " BAIRRO " & strBairro, "")
                                .TextMatrix(.Rows - 1, 7) = strCidade
                                .TextMatrix(.Rows - 1, 8) = strUF


                            End With
                        End If


                        ' Advances the progress bar by one for every unit, whether or not it was
                        ' added to the grid.
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                    Next

                End If

                mfgDados.Redraw = True

                Me.Cursor = System.Windows.Forms.Cursors.Default

                ' The path was already checked as non-blank above, so the file is written,
                ' possibly empty, even when no unit was added.
                If Trim(txtArquivo.Text) <> "" Then

                    Dim tintFile As Short
                    Dim lngCntCol As Integer
                    Dim lngCntRow As Integer
                    Dim strLinha As String

                    ' FreeFile returns an unused file number for the FileOpen, PrintLine and
                    ' FileClose calls that follow.
                    tintFile = FreeFile()

                    'Abre o Arquivo
                    FileOpen(tintFile, txtArquivo.Text, OpenMode.Output)

                    With mfgDados
                        If .Rows > 0 Then
                            ' Progress restarts with the grid row count for the writing phase.
                            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows, " Gerando Arquivo ")

                            For lngCntRow = 0 To .Rows - 1
                                strLinha = ""
                                For lngCntCol = 0 To .Cols - 1

                                    ' Every cell, the last one included, is followed by a
                                    ' semicolon, so each line holds nine fields and ends in a
                                    ' semicolon.
                                    strLinha = strLinha & .TextMatrix(lngCntRow, lngCntCol) & ";"

                                Next

                                If Len(strLinha) > 0 Then
                                    PrintLine(tintFile, strLinha)
                                End If

                                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Gerando Arquivo ")
                            Next
                        End If
                    End With

                    ' Closing releases the file number before the success message is shown.
                    FileClose(tintFile)

                    MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

                End If

            End If

            ' Re-enables the buttons after both the blank-path warning and a completed export.
            Call LigDes(True)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "EncheGrade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables the three buttons together.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)

        Try
            Me.cmdArquivo.Enabled = ablnModo
            Me.cmdExporta.Enabled = ablnModo
            Me.cmdFechar.Enabled = ablnModo


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
