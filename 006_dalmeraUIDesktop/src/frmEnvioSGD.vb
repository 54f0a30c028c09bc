' Exports two fixed-width text files built from the billing database, using the month typed in
' txtMesAno as "MM/YYYY". The register export reads every unit from UC_Faturamento and keeps only
' units that have an nf row in that month or one of the six months before it. For each kept unit
' it looks up neighbourhood and street codes and writes one padded line. The consumption export
' reads every nf row of the month, sums the consumption and demand columns computed in SQL, and
' writes one shorter line per invoice. Both exports send SQL through
' entidadeAtualizaBancoDados.QUERY_NAME to repositorioAtualizaBancoDados.Consultar, which returns
' a DataTable, and both move BarraProgresso once per row.
Option Strict Off
Option Explicit On
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
''' <summary>
''' Option Strict Off at the top is what lets the IIf results (typed Object) be assigned straight
''' into String, Integer and Double variables, and lets the text pieces of txtMesAno be passed to
''' DateSerial as numbers. A value that cannot be converted throws, and the handler's Catch reports
''' it.
''' </summary>
Friend Class frmEnvioSGD
	Inherits System.Windows.Forms.Form
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes the register file named in txtArqCliente, one line per unit that has a recent
    ''' invoice. The file is opened for output only after the unit query returns rows, so an empty
    ''' result leaves any existing file untouched.
    ''' </summary>
    Private Sub cmdGerarCliente_Click(sender As Object, e As EventArgs) Handles cmdGerarCliente.Click
        Dim mBairro As String
        Dim mTempRota As String
        Dim lStrName As String
        Dim mNumArq As Short
        Dim mCadastroCliente As String
        Dim mStrQuery As String
        Dim mZona, mLivro, mConta As String
        Dim mNumeroConsumidor, mId As Integer
        Dim mUC_Nome, mUC_Bairro, mUC_End, mUC_Numero, mUC_CEP, mUC_Complemento, mUC_Num, mUC_Rota As String
        Dim mUC_Tensao, mUC_Fase, mUC_Situacao, mUC_Classificacao, mUC_Modalidade As String
        Dim mUC_TarifaBinomia, mUC_Grupo, mUC_ID As String
        Dim mUC_Carter As String
        Dim mMesAnterior, mMesAnoDev, mMesAnoDev2, mMesAnoDev3, mMesAnoDev4, mMesAnoDev5 As String
        Dim mDtFaturamento As Date
        Dim dtbItensCadastro As New DataTable
        Dim dtlogra As New DataTable
        Dim dtbairro As New DataTable
        Dim tbbaixa As New DataTable
        Dim cnxDadosAtualizacao As New entidadeAtualizaBancoDados
        Dim rptDadosAtualizacao As New repositorioAtualizaBancoDados
        Try
            ' Goes to the day before the first of the typed month, which is the last day of the
            ' month before. The month comes from the first two characters and the year from the
            ' last four. For an input of "01/YYYY" the result is 31 December of the year before,
            ' so the year rolls back on its own.
            mDtFaturamento = Date.FromOADate(DateSerial(Strings.Right(Me.txtMesAno.Text, 4), Strings.Left(Me.txtMesAno.Text, 2),
                                        1).ToOADate() - 1)

            ' mMesAnterior holds the month before the typed one as "MM/YYYY". This is the same
            ' text shape as txtMesAno, so all seven values can be compared with nf.mesano.
            mMesAnterior = VB6.Format(Month(mDtFaturamento), "00") & "/" & VB6.Format(Year(mDtFaturamento), "0000")
            ' Each repeat of this step steps back one more month by again taking the day before
            ' the first of the current month. The chain yields six earlier months in total:
            ' mMesAnterior, then mMesAnoDev through mMesAnoDev5.
            mDtFaturamento = Date.FromOADate(DateSerial(Year(mDtFaturamento), Month(mDtFaturamento),
                                        1).ToOADate() - 1)

            mMesAnoDev = VB6.Format(Month(mDtFaturamento), "00") & "/" & VB6.Format(Year(mDtFaturamento), "0000")
            mDtFaturamento = Date.FromOADate(DateSerial(Year(mDtFaturamento), Month(mDtFaturamento),
                                        1).ToOADate() - 1)

            mMesAnoDev2 = VB6.Format(Month(mDtFaturamento), "00") & "/" & VB6.Format(Year(mDtFaturamento), "0000")
            mDtFaturamento = Date.FromOADate(DateSerial(Year(mDtFaturamento), Month(mDtFaturamento),
                                        1).ToOADate() - 1)
            mMesAnoDev3 = VB6.Format(Month(mDtFaturamento), "00") & "/" & VB6.Format(Year(mDtFaturamento), "0000")
            mDtFaturamento = Date.FromOADate(DateSerial(Year(mDtFaturamento), Month(mDtFaturamento),
                                        1).ToOADate() - 1)
            mMesAnoDev4 = VB6.Format(Month(mDtFaturamento), "00") & "/" & VB6.Format(Year(mDtFaturamento), "0000")

            mDtFaturamento = Date.FromOADate(DateSerial(Year(mDtFaturamento), Month(mDtFaturamento),
                                        1).ToOADate() - 1)
            mMesAnoDev5 = VB6.Format(Month(mDtFaturamento), "00") & "/" & VB6.Format(Year(mDtFaturamento), "0000")

            ' A blank or whitespace-only path skips the whole export, shows a message and puts
            ' focus back on the path box.
            If Len(Trim(Me.txtArqCliente.Text)) > 0 Then
                lStrName = Me.txtArqCliente.Text
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                lblInfo.Text = " Buscando os dados... "
                lblInfo.Refresh()

                ' There is no WHERE clause, so every unit in UC_Faturamento is a candidate. The nf
                ' check inside the loop decides which units are written.
                mStrQuery = "SELECT zona, "
                mStrQuery = mStrQuery & " livro, "
                mStrQuery = mStrQuery & " conta, "
                mStrQuery = mStrQuery & " nome, "
                mStrQuery = mStrQuery & " bairro, "
                mStrQuery = mStrQuery & " end, "
                mStrQuery = mStrQuery & " numero, "
                mStrQuery = mStrQuery & " cep, "
                mStrQuery = mStrQuery & " complement, "
                mStrQuery = mStrQuery & " num, "
                mStrQuery = mStrQuery & " rota, "
                mStrQuery = mStrQuery & " tensao, "
                mStrQuery = mStrQuery & " fase, "
                mStrQuery = mStrQuery & " situacao, "
                mStrQuery = mStrQuery & " clas, "
                mStrQuery = mStrQuery & " grupo, "
                mStrQuery = mStrQuery & " ta, "
                mStrQuery = mStrQuery & " cons_id, "
                mStrQuery = mStrQuery & " id, "
                mStrQuery = mStrQuery & " tp_ligacao "

                mStrQuery = mStrQuery & " FROM UC_Faturamento "

                cnxDadosAtualizacao.QUERY_NAME = mStrQuery
                dtbItensCadastro = rptDadosAtualizacao.Consultar(cnxDadosAtualizacao)

                If dtbItensCadastro.Rows.Count > 0 Then
                    ' The first call passes 0 and the row count. Each later call, made once per
                    ' row, passes 1 and 0.
                    BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, dtbItensCadastro.Rows.Count, "")

                    ' FreeFile returns an unused file number. OpenMode.Output creates the file or
                    ' empties an existing one before writing.
                    mNumArq = FreeFile()
                    FileOpen(mNumArq, lStrName, OpenMode.Output)
                    ' The Finally block closes the file even when a row throws part-way through.
                    ' The exception still reaches the outer Catch, and the file keeps the lines
                    ' already written.
                    Try

                    For Each itemDtbCadastro As DataRow In dtbItensCadastro.Rows

                        ' A null zona, livro or conta becomes an empty string, so the nf lookup
                        ' still runs and simply matches nothing. The DataRow column lookup finds
                        ' "Zona" even though the SELECT names it "zona".
                        mZona = IIf(IsDBNull(itemDtbCadastro("Zona")), "",
                                            itemDtbCadastro("Zona"))
                        mLivro = IIf(IsDBNull(itemDtbCadastro("Livro")), "",
                                            itemDtbCadastro("Livro"))
                        mConta = IIf(IsDBNull(itemDtbCadastro("Conta")), "",
                                            itemDtbCadastro("Conta"))
                        mNumeroConsumidor = IIf(IsDBNull(itemDtbCadastro("cons_id")), 0,
                                            itemDtbCadastro("cons_id"))
                        mId = IIf(IsDBNull(itemDtbCadastro("id")), 0,
                            itemDtbCadastro("id"))
                        ' Only whether the unit has any nf row in the typed month or the six
                        ' before matters, so LIMIT 1 is enough. Values are placed inside double
                        ' quotes, which this MySQL-style SQL reads as string literals.
                        mStrQuery = "SELECT *  FROM nf USE INDEX(keyzona, keylivro, keyconta) "
                        mStrQuery = mStrQuery & "          WHERE nf.zona = """ & mZona & """ "
                        mStrQuery = mStrQuery & vbTab & vbTab & "     AND nf.livro = """ & mLivro & """ "
                        mStrQuery = mStrQuery & vbTab & vbTab & "     AND nf.conta = """ & mConta & """ "
                        mStrQuery = mStrQuery & vbTab & vbTab & "     AND nf.mesano in(""" & Me.txtMesAno.Text & """,""" & mMesAnterior & """,""" & mMesAnoDev & """,""" & mMesAnoDev2 & """,""" & mMesAnoDev3 & """,""" & mMesAnoDev4 & """,""" & mMesAnoDev5 & """)   LIMIT 1"

                        cnxDadosAtualizacao.QUERY_NAME = mStrQuery
                        tbbaixa = rptDadosAtualizacao.Consultar(cnxDadosAtualizacao)

                        ' A unit with no invoice in those seven months is skipped. The progress
                        ' bar still advances for it at the end of the loop.
                        If tbbaixa.Rows.Count > 0 Then
                            mUC_Nome = IIf(IsDBNull(itemDtbCadastro("nome")), "",
                                        itemDtbCadastro("nome"))
                            mUC_Bairro = IIf(IsDBNull(itemDtbCadastro("bairro")), "",
                                        itemDtbCadastro("bairro"))
                            mUC_End = IIf(IsDBNull(itemDtbCadastro("End")), "",
                                        itemDtbCadastro("End"))
                            mUC_Numero = IIf(IsDBNull(itemDtbCadastro("numero")), "",
                                        itemDtbCadastro("numero"))
                            ' Rotina de atualizacao do campo cep
                            mUC_CEP = IIf(IsDBNull(itemDtbCadastro("cep")), "",
                                        itemDtbCadastro("cep"))
                            mUC_Complemento = IIf(IsDBNull(itemDtbCadastro("complement")), "",
                                        itemDtbCadastro("complement"))
                            mUC_Num = IIf(IsDBNull(itemDtbCadastro("Num")), "",
                                        itemDtbCadastro("Num"))
                            mUC_Rota = IIf(IsDBNull(itemDtbCadastro("ROTA")), "",
                                        itemDtbCadastro("ROTA"))

                            ' Rotina de atualizacao do campo tensao
                            mUC_Tensao = Trim(IIf(IsDBNull(itemDtbCadastro("Tensao")), "",
                                        itemDtbCadastro("Tensao")))
                            ' The first three characters are checked for the low-voltage values
                            ' and the first six, trimmed, for the higher ones. For example,
                            ' "220/127" gives "220" and so "02", while "13800 V" gives "13800 "
                            ' which trims to "13800" and so "05". Text that matches no branch is
                            ' kept as read and is later cut into a 2-wide field.
                            If Microsoft.VisualBasic.Left(mUC_Tensao, 3) = "127" Then
                                mUC_Tensao = "01"
                            ElseIf Microsoft.VisualBasic.Left(mUC_Tensao, 3) = "220" Then
                                mUC_Tensao = "02"
                            ElseIf Microsoft.VisualBasic.Left(mUC_Tensao, 3) = "380" Then
                                mUC_Tensao = "03"
                            ElseIf Trim(Microsoft.VisualBasic.Left(mUC_Tensao, 6)) = "11400" Then
                                mUC_Tensao = "04"
                            ElseIf Trim(Microsoft.VisualBasic.Left(mUC_Tensao, 6)) = "13800" Then
                                mUC_Tensao = "05"
                            ElseIf Trim(Microsoft.VisualBasic.Left(mUC_Tensao, 6)) = "34500" Then
                                mUC_Tensao = "06"
                            ElseIf Trim(Microsoft.VisualBasic.Left(mUC_Tensao, 6)) = "69000" Then
                                mUC_Tensao = "07"
                            ElseIf Trim(Microsoft.VisualBasic.Left(mUC_Tensao, 6)) = "88000" Then
                                mUC_Tensao = "08"
                            ElseIf Trim(Microsoft.VisualBasic.Left(mUC_Tensao, 6)) = "138000" Then
                                mUC_Tensao = "09"
                            End If

                            ' Rotina de atualizacao do campo fase
                            mUC_Fase = Trim(IIf(IsDBNull(itemDtbCadastro("fase")), "M",
                                        itemDtbCadastro("fase")))
                            ' A null fase was already replaced by "M", so it maps to "01". Any
                            ' other letter is kept unchanged.
                            Select Case mUC_Fase
                                Case "M"
                                    mUC_Fase = "01"

                                Case "B"
                                    mUC_Fase = "02"
                                Case "T"
                                    mUC_Fase = "03"
                            End Select
                            ' Rotina de atualizacao do campo situacao
                            mUC_Situacao = Trim(IIf(IsDBNull(itemDtbCadastro("situacao")), "L",
                                        itemDtbCadastro("situacao")))
                            ' A null situacao defaults to "L", which maps to "0" like "C". A
                            ' letter with no case is kept as read.
                            Select Case mUC_Situacao
                                Case "L", "C"
                                    mUC_Situacao = "0"
                                Case "D"
                                    mUC_Situacao = "2"
                                Case "I"
                                    mUC_Situacao = "3"
                            End Select

                            ' Rotina de atualizacao do campo classificacao
                            mUC_Classificacao = Trim(IIf(IsDBNull(itemDtbCadastro("clas")), "",
                                        itemDtbCadastro("clas")))
                            ' The modalidade must be taken from the last two characters before the
                            ' Select overwrites mUC_Classificacao with a one-digit code. For
                            ' example, "105" gives modalidade "05" and, from its leading "1",
                            ' class "3".
                            mUC_Modalidade = Microsoft.VisualBasic.Right(mUC_Classificacao, 2)
                            Select Case Microsoft.VisualBasic.Left(mUC_Classificacao, 1)
                                Case "9"
                                    mUC_Classificacao = "1"
                                Case "4"
                                    mUC_Classificacao = "2"
                                Case "0", "1", "2", "3"
                                    mUC_Classificacao = "3"
                                Case "5"
                                    mUC_Classificacao = "4"
                                Case "6"
                                    mUC_Classificacao = "5"
                                Case "8"
                                    mUC_Classificacao = "6"
                                Case "7"
                                    mUC_Classificacao = "7"
                            End Select

                            ' Rotina de atualizacao do campo grupo
                            mUC_Grupo = Microsoft.VisualBasic.Left(Trim(IIf(IsDBNull(itemDtbCadastro("grupo")), "",
                                        itemDtbCadastro("grupo"))), 1)

                            ' Rotina de atualizacao do campo tarifa binomia
                            mUC_TarifaBinomia = Trim(IIf(IsDBNull(itemDtbCadastro("tp_ligacao")), "A",
                                        itemDtbCadastro("tp_ligacao")))

                            ' Rotina de atualizacao do campo ID
                            mUC_ID = Microsoft.VisualBasic.Mid(IIf(IsDBNull(itemDtbCadastro("ta")), "",
                                        itemDtbCadastro("ta")), 3, 2)
                            ' mUC_ID is characters 3 and 4 of ta, and any value starting with "A"
                            ' is turned into "A4". For example, "01A3" gives "A3" and then "A4",
                            ' while "01B1" stays "B1".
                            mUC_ID = IIf(Microsoft.VisualBasic.Left(mUC_ID, 1) = "A", "A4", mUC_ID)

                            ' Joins class, modalidade and fase as two characters each. For
                            ' example, class "3", modalidade "05" and fase "01" give "030501",
                            ' which matches the 6-wide field written last.
                            mUC_Carter = VB6.Format(mUC_Classificacao, "00") & VB6.Format(mUC_Modalidade, "00") & VB6.Format(mUC_Fase, "00")
                            '
                            ' Pegando o codigo do bairro
                            '
                            mStrQuery = "SELECT codnum FROM bairro where nome = """ & mUC_Bairro & """ LIMIT 1 "
                            ' The neighbourhood code is found by exact name match. LIMIT 1 means
                            ' the loop sees at most one row, and a missing name or a null code
                            ' gives "0".
                            cnxDadosAtualizacao.QUERY_NAME = mStrQuery
                            dtbairro = rptDadosAtualizacao.Consultar(cnxDadosAtualizacao)
                            If dtbairro.Rows.Count > 0 Then
                                For Each item1 As DataRow In dtbairro.Rows
                                    mBairro = IIf(IsDBNull(item1("codnum")), "0",
                                        item1("codnum"))
                                Next item1
                            Else
                                mBairro = "0"
                            End If

                            '
                            'Pegando o codigo do logradouro
                            '
                            mStrQuery = "SELECT codnum FROM logra where nome = """ & mUC_End & """ LIMIT 1 "
                            ' The street code is padded to four digits (37 becomes "0037") and is
                            ' written later in a 20-wide field. A street not found gives "0".
                            cnxDadosAtualizacao.QUERY_NAME = mStrQuery
                            dtlogra = rptDadosAtualizacao.Consultar(cnxDadosAtualizacao)
                            If dtlogra.Rows.Count > 0 Then
                                For Each itemp1 As DataRow In dtlogra.Rows
                                    mTempRota = VB6.Format(IIf(IsDBNull(itemp1("codnum")), "0",
                                        itemp1("codnum")), "0000")
                                Next itemp1
                            Else
                                mTempRota = "0"
                            End If

                            ' Montando o registro e gravando
                            mCadastroCliente = ""
                            ' The fields are concatenated in a fixed order. Each is passed to
                            ' PreencheCampo with a width, a fill character and "E" or "D", and the
                            ' widths in this record add up to 473 positions. The blank fields keep
                            ' the positions of later fields in place.
                            mCadastroCliente = mCadastroCliente & PreencheCampo(Trim(mBairro), 3, "0", "E")
                            ' The account key is livro at width 2 plus the last four characters of
                            ' conta at width 4, placed in a 20-wide field. Zona is not part of the
                            ' key. For example, conta "123456" contributes "3456".
                            mCadastroCliente = mCadastroCliente & PreencheCampo(PreencheCampo(Trim(mLivro), 2, "0", "E") &
                                                                                        PreencheCampo(Microsoft.VisualBasic.Right(Trim(mConta), 4), 4, "0", "E"),
                                                                                        20, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(Trim(mUC_Nome), 70, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(Trim(mTempRota), 20, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(" ", 6, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(Trim(mUC_End), 80, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(" ", 6, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(Trim(mUC_Numero), 10, " ", "E")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(Trim(mUC_CEP), 10,
                                                        " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(Trim(mUC_Complemento), 40,
                                                        " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(Trim(mUC_Bairro), 40, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(Trim(mUC_Num), 20, " ", "E")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(" ", 6, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(" ", 30, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(" ", 6, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(" ", 30, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(" ", 40, " ", "D")
                            ' The rota is split into its first four characters (written 5 wide)
                            ' and its last three (written 3 wide). For a 7-character "1234567"
                            ' this gives "1234" and "567"; a shorter rota such as "12345" reuses
                            ' characters in both parts, giving "1234" and "345".
                            mCadastroCliente = mCadastroCliente & PreencheCampo(Microsoft.VisualBasic.Left(Trim(mUC_Rota), 4), 5, "0", "E")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(Microsoft.VisualBasic.Right(Trim(mUC_Rota), 3), 3, "0", "E")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(" ", 2, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(" ", 4, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo("0", 1, "0", "E")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(" ", 1, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(" ", 1, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(" ", 1, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(" ", 2, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(mUC_Tensao, 2, "0", "E")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(mUC_Situacao, 1, "0", "E")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(mUC_Classificacao, 1,
                                                        "0", "E")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(mUC_Grupo, 1, " ", "E")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(mUC_TarifaBinomia, 1, " ",
                                                    "E")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(mUC_ID, 4, " ", "D")
                            mCadastroCliente = mCadastroCliente & PreencheCampo(mUC_Carter, 6, " ", "D")
                            ' PrintLine writes the record followed by a line break, so each unit
                            ' becomes one line.
                            PrintLine(mNumArq, mCadastroCliente)
                        End If

                        ' DoEvents keeps the window repainting during a long export. It also lets
                        ' other clicks on this form be handled in the middle of the loop.
                        BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo,
                     1, 0, "")
                        System.Windows.Forms.Application.DoEvents()
                    Next itemDtbCadastro
                    Finally
                        FileClose(mNumArq)
                    End Try
                Else
                    ' No units at all means no file is opened and nothing is written.
                    MsgBox("Sem dados para o arquivo de cadastro!", MsgBoxStyle.Information, "Mensagem do Sistema")
                End If
                Me.Cursor = System.Windows.Forms.Cursors.Default
            Else
                MsgBox("Favor informe o arquivo de cadastro!", MsgBoxStyle.Information, "Mensagem do Sistema")
                txtArqCliente.Focus()
            End If
        Catch ex As Exception
            ' Err.Description holds the message of the exception caught here, so the dialog shows
            ' the real cause together with the handler's name.
            MessageBox.Show(String.Concat("Ocorreu o Erro: ", Err.Description, " - Rotina: cmdGerarCliente_Click"),
                    "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the consumption file named in txtArqConsum, one line per nf row of the typed month.
    ''' Each line holds the account key, total consumption, demand, power factor and contracted
    ''' demand.
    ''' </summary>
    Private Sub cmdGerarConsumo_Click(sender As Object, e As EventArgs) Handles cmdGerarConsumo.Click
        Dim lStrName As String
        Dim mNumArq As Short
        Dim mZona, mLivro, mConta, mTa As String
        Dim mBairro, mRota As String
        Dim mConsumoB, mDemanda, mFatorPot, mDemContr As Double
        Dim qySql As String
        Dim dtbConsumo, dbtRota, dtbFaturamento As DataTable
        Dim cnxDadosAtualizacao As New entidadeAtualizaBancoDados
        Dim rptDadosAtualizacao As New repositorioAtualizaBancoDados
        Try
            If Len(Trim(Me.txtArqConsum.Text)) > 0 Then

                lStrName = Me.txtArqConsum.Text
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                lblInfo.Text = " Buscando os dados... "
                lblInfo.Refresh()

                ' The third character of ta picks the columns: "B" fills consumob, "A4" fills
                ' consumoa and demanda, and any other "A" fills the peak and off-peak pairs. Every
                ' column that does not apply is 0, so the code can simply add them. fatorpot is
                ' multiplied by 100, and demcontr is taken from UC_Faturamento as demanda_contr
                ' for A4 or dem_contr_fp otherwise. Rows come ordered by the two ends of rota.
                qySql = "SELECT zona, livro, conta, ta," &
                   "        IF(MID(ta,3,1)='B',buscavlritemfatura(numnf,mesano,'030201009'),0) consumob," &
                   "        IF(MID(ta,3,2)='A4',buscavlritemfatura(numnf,mesano,'0302010009'),0) consumoa," &
                   "        IF(MID(ta,3,1)='A' AND MID(ta,4,1)<>'4',buscavlritemfatura(numnf,mesano,'0302010010'),0) consumoap," &
                   "        IF(MID(ta,3,1)='A' AND MID(ta,4,1)<>'4',buscavlritemfatura(numnf,mesano,'0302010011'),0) consumoafp," &
                   "        IF(MID(ta,3,2)='A4',buscavlritemfatura(numnf,mesano,'0302010017'),0) demanda," &
                   "        IF(MID(ta,3,1)='A' AND MID(ta,4,1)<>'4',buscavlritemfatura(numnf,mesano,'0302010021'),0) demandap," &
                   "        IF(MID(ta,3,1)='A' AND MID(ta,4,1)<>'4',buscavlritemfatura(numnf,mesano,'0302010025'),0) demandafp," &
                   "        (IF(MID(ta,3,1)='A',buscavlritemfatura(numnf,mesano,'0302030099'),0)*100) fatorpot," &
                   "        (SELECT IF(MID(ta,3,2) = 'A4', demanda_contr, dem_contr_fp) contrato FROM UC_Faturamento USE INDEX(idx_zona,idx_livro,idx_conta)" &
                   "            WHERE UC_Faturamento.zona = nf.zona" &
                   "            AND UC_Faturamento.livro = nf.livro" &
                   "            AND UC_Faturamento.conta = nf.conta) demcontr" &
                   "   FROM nf USE INDEX(keyzona,keylivro,keyconta)" &
                   "  WHERE mesano = '" & Me.txtMesAno.Text & "' ORDER BY LEFT(rota,4) ASC, RIGHT(rota,4) ASC "

                ' The month is compared as the exact text of txtMesAno, so it must have the same
                ' "MM/YYYY" shape stored in nf.mesano.
                cnxDadosAtualizacao.QUERY_NAME = qySql
                dtbConsumo = rptDadosAtualizacao.Consultar(cnxDadosAtualizacao)

                If dtbConsumo.Rows.Count > 0 Then
                    BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, dtbConsumo.Rows.Count, "")
                    mNumArq = FreeFile()
                    FileOpen(mNumArq, lStrName, OpenMode.Output)
                    Try


                    For Each itemDbtConsu As DataRow In dtbConsumo.Rows

                        mZona = IIf(IsDBNull(itemDbtConsu("Zona")), "", itemDbtConsu("Zona"))
                        mLivro = IIf(IsDBNull(itemDbtConsu("Livro")), "", itemDbtConsu("Livro"))
                        mConta = IIf(IsDBNull(itemDbtConsu("Conta")), "", itemDbtConsu("Conta"))
                        mTa = LCase(Mid(IIf(IsDBNull(itemDbtConsu("ta")), "01B1", itemDbtConsu("ta")), 3, 1))


                        ' The invoice row has no neighbourhood, so it is read from the unit record
                        ' by zona, livro and conta. A unit that is not found gives an empty name.
                        qySql = "SELECT bairro FROM UC_Faturamento WHERE zona = """ & mZona & """    AND livro = """ & mLivro & """    AND conta = """ & mConta & """  LIMIT 1 "
                        cnxDadosAtualizacao.QUERY_NAME = qySql
                        dtbFaturamento = rptDadosAtualizacao.Consultar(cnxDadosAtualizacao)
                        If dtbFaturamento.Rows.Count > 0 Then
                            For Each Item As DataRow In dtbFaturamento.Rows
                                mBairro = IIf(IsDBNull(Item("bairro")), "", Item("bairro"))
                            Next Item
                        Else
                            mBairro = ""
                        End If

                        ' The neighbourhood code is looked up by name in the same way as in the
                        ' register export. No match or a null code gives "0".
                        qySql = "SELECT codnum FROM bairro where nome = """ & mBairro & """ LIMIT 1 "
                        cnxDadosAtualizacao.QUERY_NAME = qySql
                        dbtRota = rptDadosAtualizacao.Consultar(cnxDadosAtualizacao)
                        If dbtRota.Rows.Count > 0 Then
                            For Each Item As DataRow In dbtRota.Rows
                                mRota = IIf(IsDBNull(Item("codnum")), "0", Item("codnum"))
                            Next Item
                        Else
                            mRota = "0"
                        End If

                        '
                        'Calculo Consumo
                        mConsumoB = IIf(IsDBNull(itemDbtConsu("consumob")), 0,
                             itemDbtConsu("consumob"))
                        ' Because the SQL zeroes the columns that do not apply, this sum equals
                        ' the single value for group B or A4. For the other A groups it is peak
                        ' plus off-peak, for example 1200 + 3400 = 4600.
                        mConsumoB = mConsumoB + IIf(IsDBNull(itemDbtConsu("consumoa")), 0,
                             itemDbtConsu("consumoa"))
                        mConsumoB = mConsumoB + IIf(IsDBNull(itemDbtConsu("consumoap")), 0,
                             itemDbtConsu("consumoap"))
                        mConsumoB = mConsumoB + IIf(IsDBNull(itemDbtConsu("consumoafp")), 0,
                             itemDbtConsu("consumoafp"))

                        'Calculo Demanda
                        mDemanda = IIf(IsDBNull(itemDbtConsu("demanda")), 0,
                             itemDbtConsu("demanda"))
                        ' Demand is built the same way, and Fix then drops the fraction toward
                        ' zero. For example, 50.4 + 120.9 = 171.3 is written as 171.
                        mDemanda = mDemanda + IIf(IsDBNull(itemDbtConsu("demandap")), 0,
                             itemDbtConsu("demandap"))
                        mDemanda = mDemanda + IIf(IsDBNull(itemDbtConsu("demandafp")), 0,
                             itemDbtConsu("demandafp"))
                        mDemanda = Fix(mDemanda)

                        'Calculo Fator de Potencia
                        mFatorPot = Fix(IIf(IsDBNull(itemDbtConsu("fatorpot")), 0, itemDbtConsu("fatorpot")))

                        'Demanda contratada
                        mDemContr = IIf(IsDBNull(itemDbtConsu("demcontr")), 0, itemDbtConsu("demcontr"))

                        'Montando a linha para gravação do SGD
                        Dim registro As String = ""
                        ' The key here is the 3-wide neighbourhood code, the 2-wide livro and the
                        ' last four characters of conta, all inside one 20-wide field. In the
                        ' register file, by contrast, the neighbourhood code sits in its own field
                        ' before the 20-wide key.
                        registro = registro & PreencheCampo(PreencheCampo(Trim(mRota), 3, "0", "E") & PreencheCampo(Trim(mLivro), 2, "0", "E") &
                                                            PreencheCampo(Microsoft.VisualBasic.Right(Trim(mConta), 4), 4, "0", "E"), 20, " ", "D")
                        ' The numbers are turned into text and written in widths 9, 5, 3 and 5, so
                        ' the widths of each line add up to 42. The power factor was truncated
                        ' after scaling, so 0.923 becomes 92.3 and is written as 92, which fits in
                        ' 3 positions.
                        registro = registro & PreencheCampo(Trim(mConsumoB), 9, " ", "E")
                        registro = registro & PreencheCampo(Trim(mDemanda), 5, " ", "E")
                        registro = registro & PreencheCampo(Trim(mFatorPot), 3, " ", "E")
                        registro = registro & PreencheCampo(Trim(mDemContr), 5, " ", "E")
                        PrintLine(mNumArq, registro)

                        ' The progress bar steps once per invoice, matching the row count passed
                        ' when it was started.
                        BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, "")
                        System.Windows.Forms.Application.DoEvents()
                    Next itemDbtConsu
                    Finally
                        FileClose(mNumArq)
                    End Try
                Else
                    ' No nf rows for the typed month means no file is opened.
                    MsgBox("Não existe dados neste mês!", MsgBoxStyle.Information, "Mensagem do Sistema")
                End If
                Me.Cursor = System.Windows.Forms.Cursors.Default
            Else
                MsgBox("Favor informe o arquivo de consumo!", MsgBoxStyle.Information, "Mensagem do Sistema")
                txtArqConsum.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show(String.Concat("Ocorreu o Erro: ", Err.Description, " - Rotina: cmdGerarConsumo_Click"),
                    "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Cancelling the dialog leaves the current path as it is. Otherwise the chosen folder gets the
    ''' fixed file name SGD.TXT.
    ''' </summary>
    Private Sub cmdProcuraCliente_Click(sender As Object, e As EventArgs) Handles cmdProcuraCliente.Click
        Try
            If fbdSgd.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            fbdSgd.Description = "Geração de arquivo SGD"
            txtArqCliente.Text = fbdSgd.SelectedPath & "\SGD.TXT"
        Catch ex As Exception
            MessageBox.Show(String.Concat("Ocorreu o Erro: ", Err.Description, " - Rotina: cmdProcuraCliente_Click"),
                    "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' This uses the same fbdSgd as the register browse button. Because its SelectedPath persists,
    ''' the dialog opens on the folder last chosen by either button.
    ''' </summary>
    Private Sub cmdProcuraConsumo_Click(sender As Object, e As EventArgs) Handles cmdProcuraConsumo.Click
        Try
            If fbdSgd.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            fbdSgd.Description = "Geração de arquivo SGD"
            txtArqConsum.Text = fbdSgd.SelectedPath & "\CONSGD.TXT"
        Catch ex As Exception
            MessageBox.Show(String.Concat("Ocorreu o Erro: ", Err.Description, " - Rotina: cmdProcuraConsumo_Click"),
                    "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Both output paths default to the application folder. The month comes from the
    ''' "mes.ano.faturamento" setting, and both exports expect it in "MM/YYYY" form.
    ''' </summary>
    Private Sub frmEnvioSGD_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.txtArqCliente.Text = My.Application.Info.DirectoryPath & "\SGD.TXT"
            Me.txtArqConsum.Text = My.Application.Info.DirectoryPath & "\CONSGD.TXT"
            Me.txtMesAno.Text = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
        Catch ex As Exception
            MessageBox.Show(String.Concat("Ocorreu o Erro: ", Err.Description, " - Rotina: frmEnvioSGD_Load"),
                    "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
