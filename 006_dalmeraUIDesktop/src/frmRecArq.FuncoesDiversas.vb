' Helpers for the bank return-file form. They turn collection codes into readable labels, look up
' paid notes, refunds, customer and unit keys and file sequences in the database, and scan the
' data grid for notes paid twice. Every query helper builds a SQL string, stores it in
' objAtualizaBancoDados.QUERY_NAME and passes that object to
' repositorioAtualizaBancoDados.Consultar, leaving the result in the shared dt, so each call
' overwrites the previous result. The grid scan ties several of them together: per row it calls
' DuplicidadePagamento, then ValidaDevolucao, RetornaConsIDUnidID and InsereDevolucao, and colours
' the row. Every routine catches its own exceptions and shows a message box instead of rethrowing,
' so a failing function returns its type's default (Nothing, False or 0).
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form

#Region "FUNCOES DIVERSAS"
    ' Função: ArCodToDescri_Caixa
    ' Objetivo: --> Carrega Array Codigo do tipo de Arrecadação para o Nome Descritivo
    Private Function ArCodToDescri_Caixa(astrArCod As String, Optional sTipo As String = "") As String

        Try
            ' sTipo picks one of three code tables: empty gives the channel with or without
            ' invoice, "C" gives the CNAB 400 channel, and any other value gives the tariff
            ' reversal and rejection reasons. Codes are compared as whole strings, so "61" never
            ' matches "6"; a code missing from the chosen table leaves the result unassigned and
            ' the function returns Nothing.
            If sTipo = "" Then
                Select Case astrArCod
                    Case "1"
                        ArCodToDescri_Caixa = "Guichê de Caixa c/fatura"
                    Case "2"
                        ArCodToDescri_Caixa = "Arrec. Eletrônica c/fatura"
                    Case "3"
                        ArCodToDescri_Caixa = "Internet c/fatura"
                    Case "4"
                        ArCodToDescri_Caixa = "Outros meios c/fatura"
                    Case "5"
                        ArCodToDescri_Caixa = "Lotérica/Ag. Arrecadador c/fatura"
                    Case "6"
                        ArCodToDescri_Caixa = "Telefone c/fatura"
                    Case "a"
                        ArCodToDescri_Caixa = "Guichê de Caixa s/fatura"
                    Case "b"
                        ArCodToDescri_Caixa = "Arrec. Eletrônica s/fatura "
                    Case "c"
                        ArCodToDescri_Caixa = "Internet s/fatura"
                    Case "d"
                        ArCodToDescri_Caixa = "Lotérica/Ag. Arrecadador s/fatura"
                    Case "e"
                        ArCodToDescri_Caixa = "Telefone s/fatura"
                    Case "f"
                        ArCodToDescri_Caixa = "Outros meios s/fatura"
                End Select
                'CNAB 400
            ElseIf sTipo = "C" Then
                Select Case astrArCod
                    Case "2"
                        ArCodToDescri_Caixa = "Unidade Lotérica"
                    Case "3"
                        ArCodToDescri_Caixa = "Agências CAIXA"
                    Case "4"
                        ArCodToDescri_Caixa = "Compensação Eletrônica"
                    Case "6"
                        ArCodToDescri_Caixa = "Internet Banking"
                    Case "7"
                        ArCodToDescri_Caixa = "Correspondente CAIXA Aqui"
                    Case "8"
                        ArCodToDescri_Caixa = "Em Cartório"
                    Case "61"
                        ArCodToDescri_Caixa = "PIX CAIXA"
                    Case "62"
                        ArCodToDescri_Caixa = "PIX Outros Bancos"
                End Select
                'Estornos de tarifa
            Else
                ' The same code means something else here than in the other tables, e.g. "3" is a
                ' tariff label rather than a channel.
                Select Case astrArCod
                    Case "3"
                        ArCodToDescri_Caixa = "Tarifa de Desistência"
                    Case "4"
                        ArCodToDescri_Caixa = "Tarifa de Protesto"
                    Case "8"
                        ArCodToDescri_Caixa = "Custas de Protesto"
                    Case "9"
                        ArCodToDescri_Caixa = "Baixa Cancelada"
                    Case "11"
                        ArCodToDescri_Caixa = "Forma de Cadastramento do Título Inválido"
                    Case "21"
                        ArCodToDescri_Caixa = "Tarifa de Gravação Eletrônica = CRA"
                    Case "28"
                        ArCodToDescri_Caixa = "Código do Desconto Inválido"
                    Case "29"
                        ArCodToDescri_Caixa = "Valor do Desconto Maior ou Igual ao Valor do Título"
                    Case "30"
                        ArCodToDescri_Caixa = "Desconto a Conceder Não Confere"
                    Case "31"
                        ArCodToDescri_Caixa = "Concessão de Desconto - Já Existe Desconto Anterior"
                    Case "35"
                        ArCodToDescri_Caixa = "Sem Informação"
                    Case "39"
                        ArCodToDescri_Caixa = "Pedido de Protesto/Negativação Não Permitido para o Título"
                    Case "40"
                        ArCodToDescri_Caixa = "Título com Ordem de Protesto/Negativação Emitida"
                    Case "41"
                        ArCodToDescri_Caixa = "Pedido de Cancelamento/Sustação para Títulos sem Instrução de Negativação/Protesto"
                    Case "59"
                        ArCodToDescri_Caixa = "Data da Multa Inválida"
                    Case "79"
                        ArCodToDescri_Caixa = "Data Juros de Mora Inválido"
                    Case "80"
                        ArCodToDescri_Caixa = "Data do Desconto Inválida"
                End Select
            End If

        Catch ErrorItemCatch As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ArCodToDescri_Caixa", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ' Função: DuplicidadePagamento
    ' Objetivo: --> Verificar se a Nota já foi paga anteriormente
    Private Function DuplicidadePagamento(adblNumNf As Double, astrMesAno As String) As Boolean
        ' Counts as an earlier payment any NF row with the same note number and month/year whose
        ' flgst is 'P'. The number is concatenated as text, so 1234 gives WHERE numnf = 1234, and
        ' the month/year is quoted with backslashes and single quotes doubled.
        Try
            Dim blnDuplicidade As Boolean = False
            Dim sqlQuery As String = ""
            sqlQuery = sqlQuery & "SELECT * "
            sqlQuery = sqlQuery & "  FROM `NF` "
            sqlQuery = sqlQuery & " WHERE `numnf` = " & adblNumNf & " "
            sqlQuery = sqlQuery & "   AND `mesano` = '" & Replace(Replace(astrMesAno, "\", "\\"), "'", "''") & "'"
            sqlQuery = sqlQuery & "   AND `flgst` = 'P'"
            objAtualizaBancoDados.QUERY_NAME = sqlQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                blnDuplicidade = True
            End If
            Return blnDuplicidade
        Catch ErrorItemCatch As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: DuplicidadePagamento", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Flags grid rows whose note number already appeared in an earlier row and that the database
    ''' also records as paid for the same month/year. It registers a refund for each such row unless
    ''' one already exists, and uses msgdup as a running list of the note numbers seen so far.
    ''' </summary>
    Private Sub AnalizaGradeDuplicidade_ComDevolucao()
        Try
            Dim iintLin As Int32
            With mfgDados
                Dim dblNumNf As Double
                Dim astrMesAno As String
                Dim astrArrCod As String
                Dim astrLocPag As String
                Dim astrNosNum As String
                Dim blnDuplicidade As Boolean
                ' This local Date hides the dt that the query helpers assign, so calls such as
                ' DuplicidadePagamento cannot overwrite the date read from column 2.
                Dim dt As Date
                Dim dblValor As Double
                'Variaves para gravar a devolução
                Dim dblNumNfMsg As Double
                Dim blnInsert As Boolean
                ' msgdup is cut back to its header row so the comparison sees only notes from this
                ' pass; the first appearance of a note is never flagged, only later ones.
                msgdup.Clear()
                msgdup.Rows = 1

                Dim DataData As DateTime = DateTime.Now
                Dim PrimeiroDiaProMes As Date
                ' The first day of next month is built from the last-day number that UltimoDiaMes
                ' gives for the current month. That number is joined with "/mm/yyyy", parsed by
                ' CDate and moved one day forward through its OLE Automation value; if it is 30
                ' for a 30-day month, "30/mm/yyyy" plus one is day 1 of the following month. The
                ' string is day first, so CDate must read it that way.
                PrimeiroDiaProMes = System.DateTime.FromOADate(CDate(UltimoDiaMes(DateAndTime.Month(DataData), DateAndTime.Year(DataData)) & "/" & VB6.Format(DataData, "mm/yyyy")).ToOADate + 1)
                Dim UltimoDiaMesMesAno As Date
                ' The same construction applied to PrimeiroDiaProMes gives the last day of that
                ' next month; both bounds go to InsereDevolucao.
                UltimoDiaMesMesAno = CDate(UltimoDiaMes(DateAndTime.Month(PrimeiroDiaProMes), DateAndTime.Year(PrimeiroDiaProMes)) & "/" & VB6.Format(PrimeiroDiaProMes, "mm/yyyy"))
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows - 1, " (Análise de Duplicidade)")
                For iintLin = 1 To .Rows - 1
                    blnDuplicidade = False
                    blnInsert = True
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " (Análise de Duplicidade)")
                    'Separa os dados que identificam o pagamento sob análise
                    dblNumNf = Trim(Microsoft.VisualBasic.Left(.TextMatrix(iintLin, 1), InStr(1, .TextMatrix(iintLin, 1), "-") - 1))
                    astrMesAno = (Microsoft.VisualBasic.Trim(Microsoft.VisualBasic.Mid(.TextMatrix(iintLin, 1), InStr(1, .TextMatrix(iintLin, 1), "-") + 1)))
                    ' Column 0 is sliced by position: characters 1–3, characters 5–6, and the last
                    ' six of characters 8–14. For "ABC-DE-1234567" this gives "ABC", "DE" and
                    ' "234567".
                    astrArrCod = (Mid(.TextMatrix(iintLin, 0), 1, 3))
                    astrLocPag = (Mid(.TextMatrix(iintLin, 0), 5, 2))
                    astrNosNum = (Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Mid(.TextMatrix(iintLin, 0), 8, 7), 6))
                    ' Columns 2 and 4 convert implicitly to Date and Double, so text that cannot
                    ' convert raises and stops the scan.
                    dt = .TextMatrix(iintLin, 2)
                    dblValor = .TextMatrix(iintLin, 4)
                    'Analisa Duplicidade
                    For iintLinDup As Integer = 1 To msgdup.Rows - 1
                        dblNumNfMsg = msgdup.TextMatrix(iintLinDup, 0)
                        ' Inside the grid only the note number is compared; the month/year enters
                        ' only through the database check.
                        If dblNumNf = dblNumNfMsg Then
                            If DuplicidadePagamento(dblNumNf, astrMesAno) Then 'Verifica Duplicidade
                                blnDuplicidade = True
                                Exit For
                            End If
                        End If
                    Next
                    If blnDuplicidade Then 'Se encontrou duplicidade
                        'Testa se a Devolução já existe
                        If Not ValidaDevolucao(dblNumNf, astrMesAno) Then  'O retorno TRUE significa que a devolução já foi efetivada
                            Dim intConsId As Integer
                            Dim intUnidID As Integer
                            ' Each key comes from its own RetornaConsIDUnidID query; a missing or
                            ' NULL key yields 0.
                            intConsId = RetornaConsIDUnidID(dblNumNf, astrMesAno, "C")
                            intUnidID = RetornaConsIDUnidID(dblNumNf, astrMesAno, "U")
                            InsereDevolucao(dblNumNf, astrMesAno, astrArrCod, astrLocPag, astrNosNum, intConsId, intUnidID, dt, dblValor, PrimeiroDiaProMes, UltimoDiaMesMesAno, "", 0)
                            ' Column 10 gets the status text and column 12 the value in "Standard"
                            ' format, with two decimals and digit grouping, e.g. 1234.5 as
                            ' 1,234.50 under an English culture.
                            .TextMatrix(iintLin, 10) = "Devolução de Notas Duplicadas na Grid"
                            .TextMatrix(iintLin, 12) = VB6.Format(dblValor, "Standard")
                            ' With flexFillRepeat, CellForeColor applies to the whole selection.
                            ' ColSel is set after Row and Col so the selection spans the row from
                            ' column 0 to the last column, and the style returns to flexFillSingle
                            ' so later settings touch one cell. Blue marks a refund inserted now,
                            ' green one that already existed.
                            .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                            .Row = iintLin
                            .Col = 0
                            .ColSel = .Cols - 1
                            .CellForeColor = Color.Blue
                            .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                        Else
                            .TextMatrix(iintLin, 10) = "Devolução Já Efetivada"
                            .TextMatrix(iintLin, 12) = VB6.Format(dblValor, "Standard")
                            .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                            .Row = iintLin
                            .Col = 0
                            .ColSel = .Cols - 1
                            .CellForeColor = Color.Green
                            .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                        End If
                    End If
                    'Se não Duplicado
                    With msgdup
                        ' Every row's number is appended, flagged or not, so a third occurrence is
                        ' compared against both earlier ones.
                        .Rows = .Rows + 1
                        .TextMatrix(.Rows - 1, 0) = dblNumNf
                    End With
                Next
            End With
        Catch ErrorItemCatch As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AnalizaGradeDuplicidade_ComDevolucao", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ' Função: RetornaConsIDUnidID
    ' Objetivo: --> Retornar a chave
    Private Function RetornaConsIDUnidID(adblNumNf As Double, astrMesAno As String, stipo As String) As Integer
        ' stipo "C" returns cons_id and any other value returns unid_id. The query filters on
        ' numnf alone, so when several NF rows share the number the loop keeps the value of the
        ' last row returned; no rows gives 0.
        Try
            Dim iintRetorno As Integer = 0
            Dim sqlQuery As String = ""
            sqlQuery = sqlQuery & "SELECT cons_id, unid_id "
            sqlQuery = sqlQuery & "  FROM `NF` "
            sqlQuery = sqlQuery & " WHERE `numnf` = " & adblNumNf & " "
            objAtualizaBancoDados.QUERY_NAME = sqlQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each Item_row As DataRow In dt.Rows
                    If stipo = "C" Then
                        ' A NULL column becomes 0; any other value converts implicitly to Integer.
                        iintRetorno = IIf(IsDBNull(Item_row("cons_id")), 0, Item_row("cons_id"))
                    Else
                        iintRetorno = IIf(IsDBNull(Item_row("unid_id")), 0, Item_row("unid_id"))
                    End If
                Next
            End If
            Return iintRetorno

        Catch ErrorItemCatch As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: DuplicidadePagamento", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    'TRUE se já existe o arquivo no BD
    Private Function ConsisteArquivoBanco() As Boolean
        ' Returns True when bxarqbco_arr (for strTipoServ "Guiche") or bxarqbco_deb (for any other
        ' service type) has a row with the selected bank's banid and today's datarquivo. As a side
        ' effect it fills iintBanID, istrBanNr and istrBanNm from the combo's current item.
        Try
            With cmbBanco
                iintBanID = VB6.GetItemData(cmbBanco, .SelectedIndex)
                ' The item text is read as a three-character bank number, with the name starting
                ' at the sixth character, e.g. "104 - NAME" gives "104" and "NAME". Hyphens inside
                ' the number are then removed, so "0-1" becomes "01".
                istrBanNr = Mid(VB6.GetItemString(cmbBanco, .SelectedIndex), 1, 3)
                istrBanNm = Trim(Mid(VB6.GetItemString(cmbBanco, .SelectedIndex), 6))
                istrBanNr = Replace(Trim(istrBanNr), "-", "")
            End With

            Dim dataSisOper
            ' Today's date as yyyy-MM-dd, the text form compared with datarquivo.
            dataSisOper = Format(Date.Now, "yyyy-MM-dd")
            Dim sQuery As String
            sQuery = ""
            If strTipoServ = "Guiche" Then
                sQuery = sQuery & "SELECT * FROM bxarqbco_arr WHERE banid = " & CInt(iintBanID) & " And datarquivo = '" & dataSisOper & "'"
            Else
                'Arrecadação Eletrônica
                'Arrecadação Eletrônica inclui a data do próprio dia no filtro
                sQuery = sQuery & "SELECT * FROM bxarqbco_deb WHERE banid = " & CInt(iintBanID) & " And datarquivo = '" & dataSisOper & "'"
            End If

            objAtualizaBancoDados.QUERY_NAME = sQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            Return dt.Rows.Count > 0

        Catch ErrorItemCatch As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ConsisteArquivoBanco", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ' Função: RetornaDevolucao
    ' Objetivo: - Pesquisa se já existe a Devolução    
    Private Function fRetornaDevolucao(dNumNF As Double, sMesAno As String) As Boolean
        ' True when devolucao already has a row for this note number and month/year. The
        ' month/year is escaped by doubling backslashes and single quotes, e.g. ab'c becomes
        ' ab''c.
        Try
            Dim blnexists As Boolean


            Dim sqlQuery As String = ""
            sqlQuery = sqlQuery & "SELECT * "
            sqlQuery = sqlQuery & "  FROM `devolucao` "
            sqlQuery = sqlQuery & " WHERE `nf` = " & dNumNF & " AND mesano = '" & Replace(Replace(sMesAno, "\", "\\"), "'", "''") & "'"
            objAtualizaBancoDados.QUERY_NAME = sqlQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                blnexists = True
            Else
                blnexists = False
            End If
            Return blnexists
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: fRetornaDevolucao", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Gives the next seqarquivo value for bxarqbco_deb. The aggregate query yields one row, so the
    ''' loop only copies its value.
    ''' </summary>
    Private Function fRetornaSequencia() As Long

        Dim sqlQuery As String = ""
        Dim lSeq As Integer
        Dim lSeqRet As Long
        Try
            sqlQuery = ""
            ' On an empty table MAX gives a single row with a NULL maximum, so the result is 1.
            ' Otherwise it is the highest sequence plus one, for example 41 gives 42.
            sqlQuery = sqlQuery & "SELECT  CASE WHEN MAX(seqarquivo) IS NULL THEN 1 ELSE MAX(seqarquivo) +1 END AS ultseq  "
            sqlQuery = sqlQuery & "  FROM `bxarqbco_deb` "
            objAtualizaBancoDados.QUERY_NAME = sqlQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            ' The Else branch returning 1 covers a result with no rows at all.
            If dt.Rows.Count > 0 Then
                For Each Item_row As DataRow In dt.Rows
                    ' A NULL ultseq becomes 0. The value passes through the Integer lSeq before
                    ' widening to Long, so it must fit in an Integer.
                    lSeq = IIf(IsDBNull(Item_row("ultseq")), 0, Item_row("ultseq"))
                    lSeqRet = lSeq
                Next
            Else
                lSeqRet = 1
            End If
            Return lSeqRet
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: fRetornaSequencia", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
End Class
