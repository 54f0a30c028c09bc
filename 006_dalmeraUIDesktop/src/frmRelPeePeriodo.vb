' Builds a report grid of consumer units billed in a chosen month range and exports it as a
' semicolon-separated file. Load sets a default range and builds the grid header with MontaGrade.
' Processing rebuilds the grid, then EncheGrade reads the nf records for the range, filtered by
' the classes checked in lsvClasses through MontaFiltroClasse. For each record it looks up unit,
' consumer and NIS data, finds or appends a grid row with PegaLinGrade, and marks the month column
' found by PegaColGrade. Every query goes through the same entity object, objAtualizaBancoDados,
' by setting QUERY_NAME and then calling Consultar on the repository.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmRelPeePeriodo
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Number of month columns at the right end of the grid. MontaGrade sets it and PegaColGrade
    ''' reads it, so MontaGrade must run before any column lookup.
    ''' </summary>
    Dim iintMeses As Short

    ''' <summary>
    ''' One query holder shared by every lookup in the form. Each method overwrites QUERY_NAME right
    ''' before calling Consultar, so a query's text only has to survive until its own Consultar
    ''' call.
    ''' </summary>
    Dim objAtualizaBancoDados As ENTIDADE.entidadeAtualizaBancoDados = New ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As BLL.Repositorio.repositorioAtualizaBancoDados = New BLL.Repositorio.repositorioAtualizaBancoDados

    Dim objExecAtualizaBancoDados As ENTIDADE.entidadeAtualizaBancoDados = New ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As BLL.Repositorio.repositorioAtualizaBancoDados = New BLL.Repositorio.repositorioAtualizaBancoDados

    ''' <summary>
    ''' Hold the result of the nf query and the per-record uc_faturamento query. They are fields, so
    ''' each new Consultar call in EncheGrade replaces them.
    ''' </summary>
    Dim dt As DataTable
    Dim dt1 As DataTable
    Dim dt2 As DataTable
    ''' <summary>
    ''' Scratch table shared by the Busca* lookup helpers. Each helper fills it, reads it, and then
    ''' sets it back to Nothing.
    ''' </summary>
    Dim dtinterno As DataTable

    ''' <summary>
    ''' Sets the default period and draws the empty grid so the header and month columns are visible
    ''' before any processing.
    ''' </summary>
    Private Sub frmRelPeePeriodo_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load
        Dim uf As String

        Try

            CarregaClasses(lsvClasses)

            dtpIni.Value = Now
            ' Moves the start date to day 01 of its own month. The string is built in
            ' day/month/year order before it is converted back to a date.
            dtpIni.Value = "01/" & VB6.Format(dtpIni.Value, "mm/yyyy")
            ' The end date is built from UltimoDiaMes's result for the start month, placed in the
            ' day position of a day/month/year string, and then one day is added. MontaGrade
            ' counts the month columns from the months that dtpIni and dtpFim fall in.
            dtpFim.Value = Date.FromOADate(CDate(UltimoDiaMes(Month(dtpIni.Value), Year(dtpIni.Value)) & "/" & VB6.Format(dtpIni.Value, "mm/yyyy")).ToOADate + 1)

            'Monta Grade
            MontaGrade()


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description.ToString & " - Rotina: " &
                "frmRelPeePeriodo_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid with one row per distinct identification/class/name and an "X" under each
    ''' month in which that row has a billing record. The grid is cleared first, so running it twice
    ''' does not duplicate rows.
    ''' </summary>
    Private Sub EncheGrade()
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim strRota As String
        Dim strRegiao As String
        Dim strFase As String
        Dim strSituacao As String
        Dim strGrupo As String
        Dim strClasseUc As String
        Dim strClasse As String
        Dim strNome As String
        Dim strEndereco As String
        Dim strNumero As String
        Dim strComplemento As String
        Dim strCidade As String
        Dim strDistrito As String
        Dim strBairro As String
        Dim strMedidor As String
        Dim intAndar As Integer
        Dim intConsId As Integer
        Dim lngUnidId As Integer
        Dim sglFatLiq As Double
        Dim intMesAnoRef As Integer
        Dim strItensServ As String
        Dim strCpfCnpj As String
        Dim strNis As String
        Dim dtDataNis As Date
        Dim dtDataParam As Date
        Dim intValorItenServicoNis As Integer
        Dim lngLinGrade As Integer
        Dim lngColGrade As Integer
        Dim nf As String

        Try

            ' Reference date read from configuration. Column 18 shows "TSEE" only when the NIS
            ' date is on or after this value.
            dtDataParam = GetConfig("datanovobxrenda", Nothing, Nothing, "")

            'Monta Grade
            MontaGrade()

            ' Refresh forces the label to repaint before the long-running query blocks the UI
            ' thread.
            lblInfo.Text = " Buscando os dados aguarde... "
            lblInfo.Refresh()

            nf = ""
            ' Base query on nf. MontaFiltroClasse later appends class conditions that reference
            ' `codclas`, the same column selected here.
            nf = nf + "SELECT " & vbNewLine
            nf = nf + "       nf.numnf, " & vbNewLine
            nf = nf + "       nf.mesano, " & vbNewLine
            nf = nf + "       nf.mesano_ref, " & vbNewLine
            nf = nf + "       nf.cons_id, " & vbNewLine
            nf = nf + "       nf.unid_id, " & vbNewLine
            nf = nf + "       nf.zona, " & vbNewLine
            nf = nf + "       nf.livro, " & vbNewLine
            nf = nf + "       nf.conta, " & vbNewLine
            nf = nf + "       nf.grupo, " & vbNewLine
            nf = nf + "       nf.codclas, " & vbNewLine
            nf = nf + "       nf.itensserv " & vbNewLine
            nf = nf + "  FROM nf " & vbNewLine
            ' Both limits are converted to yyyymm integers, so the range is whole months. Any day
            ' within the start and end months is covered.
            nf = nf + " WHERE nf.mesano_ref BETWEEN " & CInt(VB6.Format(dtpIni.Value, "yyyymm")) & " AND " & CInt(VB6.Format(dtpFim.Value, "yyyymm")) & " " & vbNewLine
            ' Either empty, which means no class restriction, or an " AND (...)" clause. The
            ' clause must come after the WHERE line and before ORDER BY.
            nf = nf + "" & MontaFiltroClasse() & "" & vbNewLine
            ' Descending order means the first record seen for an identification is its latest
            ' month. That record supplies the row's name, class and address.
            nf = nf + " ORDER BY nf.mesano_ref DESC "
            objAtualizaBancoDados.QUERY_NAME = nf
            ' The progress bar is started only when rows exist and then advances once per nf
            ' record.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                'Inicia Barra de Progresso
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                For Each row As DataRow In dt.Rows
                    sglFatLiq = IIf(IsDBNull(row.Item("numnf")), 0, row.Item("numnf"))
                    intMesAnoRef = IIf(IsDBNull(row.Item("mesano_ref")), 0, row.Item("mesano_ref"))
                    strItensServ = Trim(IIf(IsDBNull(row.Item("itensserv")), "", row.Item("itensserv")))
                    intValorItenServicoNis = BuscaVlrItem(strItensServ, "030201009")
                    strZona = Trim(IIf(IsDBNull(row.Item("zona")), "", row.Item("zona")))
                    strLivro = Trim(IIf(IsDBNull(row.Item("livro")), "", row.Item("livro")))
                    strConta = Trim(IIf(IsDBNull(row.Item("conta")), "", row.Item("conta")))
                    intConsId = IIf(IsDBNull(row.Item("cons_id")), 0, row.Item("cons_id"))
                    lngUnidId = IIf(IsDBNull(row.Item("unid_id")), 0, row.Item("unid_id"))
                    ' A null group is treated as "B", which sends the record through the NIS
                    ' lookup below.
                    strGrupo = Trim(IIf(IsDBNull(row.Item("grupo")), "B", row.Item("grupo")))
                    ' A null class becomes "0000". In BuscaClasse that is numeric 0 and falls in
                    ' the "Industrial" range.
                    strClasse = Trim(IIf(IsDBNull(row.Item("codclas")), "0000", row.Item("codclas")))

                    ' Looks up the unit's register data by id, zona, livro and conta. These values
                    ' come from the current nf record, and several matches each produce their own
                    ' grid pass.
                    nf = ""
                    nf = nf + "SELECT " & vbNewLine
                    nf = nf + "       `cons_id`, " & vbNewLine
                    nf = nf + "       `unid_id`, " & vbNewLine
                    nf = nf + "       `zona`, " & vbNewLine
                    nf = nf + "       `livro`, " & vbNewLine
                    nf = nf + "       `conta`, " & vbNewLine
                    nf = nf + "       `rota`, " & vbNewLine
                    nf = nf + "       `regiao`, " & vbNewLine
                    nf = nf + "       `fase`, " & vbNewLine
                    nf = nf + "       `situacao`, " & vbNewLine
                    nf = nf + "       `clas`, " & vbNewLine
                    nf = nf + "       `nome`, " & vbNewLine
                    nf = nf + "       `cidade`, " & vbNewLine
                    nf = nf + "       `distrito`, " & vbNewLine
                    nf = nf + "       `bairro`, " & vbNewLine
                    nf = nf + "       `end`, " & vbNewLine
                    nf = nf + "       `numero`, " & vbNewLine
                    nf = nf + "       `complement`, " & vbNewLine
                    nf = nf + "       `eletr` AS `medidor`, " & vbNewLine
                    nf = nf + "       `cpf_cnpj` " & vbNewLine
                    nf = nf + "  FROM `uc_faturamento` " & vbNewLine
                    nf = nf + " WHERE `uc_faturamento`.`id` = " & lngUnidId & ""
                    nf = nf + "   AND `uc_faturamento`.`zona` = " & strZona & ""
                    nf = nf + "   AND `uc_faturamento`.`livro` = " & strLivro & ""
                    nf = nf + "   AND `uc_faturamento`.`conta` = " & strConta & ""
                    objAtualizaBancoDados.QUERY_NAME = nf
                    dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    If dt1.Rows.Count > 0 Then
                        For Each row1 As DataRow In dt1.Rows

                            strRota = Trim(IIf(IsDBNull(row1.Item("rota")), "", row1.Item("rota")))
                            strRegiao = Trim(IIf(IsDBNull(row1.Item("regiao")), "U", row1.Item("regiao")))
                            strFase = Trim(IIf(IsDBNull(row1.Item("fase")), "M", row1.Item("fase")))
                            strSituacao = Trim(IIf(IsDBNull(row1.Item("situacao")), "L", row1.Item("situacao")))
                            strClasseUc = Trim(IIf(IsDBNull(row1.Item("clas")), "0000", row1.Item("clas")))
                            strNome = Trim(IIf(IsDBNull(row1.Item("nome")), "", row1.Item("nome")))
                            strCidade = Trim(IIf(IsDBNull(row1.Item("cidade")), "", row1.Item("cidade")))
                            strDistrito = Trim(IIf(IsDBNull(row1.Item("distrito")), "", row1.Item("distrito")))
                            strBairro = Trim(IIf(IsDBNull(row1.Item("bairro")), "", row1.Item("bairro")))
                            strEndereco = Trim(IIf(IsDBNull(row1.Item("end")), "", row1.Item("end")))
                            strNumero = Trim(IIf(IsDBNull(row1.Item("numero")), "", row1.Item("numero")))
                            strComplemento = Trim(IIf(IsDBNull(row1.Item("complement")), "", row1.Item("complement")))
                            strMedidor = Trim(IIf(IsDBNull(row1.Item("medidor")), "", row1.Item("medidor")))
                            ' intAndar here holds the unit's current cons_id. When it differs from
                            ' the cons_id billed on the nf record, the name and CPF/CNPJ are taken
                            ' from the consumer who was billed.
                            intAndar = IIf(IsDBNull(row1.Item("cons_id")), 0, row1.Item("cons_id"))
                            ' This overwrites the nf record's unit id with the one from
                            ' uc_faturamento. The NIS lookup then uses the register's value.
                            lngUnidId = IIf(IsDBNull(row1.Item("unid_id")), 0, row1.Item("unid_id"))
                            strCpfCnpj = Trim(IIf(IsDBNull(row1.Item("cpf_cnpj")), "", row1.Item("cpf_cnpj")))

                            ' Example: the nf record has cons_id 10 and the unit now has 12. The
                            ' name and document then come from the consum entry for 10, not from
                            ' uc_faturamento.
                            If intConsId <> intAndar Then
                                strCpfCnpj = BuscaCpfCnpjConsumidor(intConsId)
                                strNome = BuscaNomeConsumidor(intConsId)
                            End If

                            'BUSCA DO NIS SOMENTE PARA O CONSUMIDOR BAIXA RENDA
                            If Microsoft.VisualBasic.Left(strGrupo, 1) = "B" Then
                                ' The NIS lookup is matched on the CPF/CNPJ chosen above, so it
                                ' depends on the consumer substitution having run first.
                                strNis = BuscaNis(strZona, strLivro, strConta, lngUnidId, strCpfCnpj)
                                dtDataNis = BuscaDataNis(strNis)
                            Else
                                strNis = ""
                                ' The 1900 date keeps the later comparison with dtDataParam from
                                ' producing "TSEE" for records outside group B.
                                dtDataNis = "01/01/1900"
                            End If

                            'Pega Linha da Grade
                            lngLinGrade = PegaLinGrade(strZona + "." + strLivro + "." + strConta, strClasse, strNome)
                            'Pega Coluna da Grade
                            lngColGrade = PegaColGrade(intMesAnoRef)

                            ' The row key combines the dotted identification, the nf class code
                            ' and the resolved name. A change in any of these for the same unit
                            ' starts a new grid row.
                            With mfgDados
                                'Alimenta Grade
                                If lngLinGrade = 0 Then
                                    'linha de detalhe
                                    .Rows = .Rows + 1
                                    ' Row 0 is the header, so a new detail row always has an index
                                    ' of at least 1. This is why PegaLinGrade can use 0 to mean
                                    ' "not found".
                                    lngLinGrade = .Rows - 1

                                    .set_TextMatrix(lngLinGrade, 0, strBairro)
                                    .set_TextMatrix(lngLinGrade, 1, strZona & "." & strLivro & "." & strConta)
                                    ' The route is split into its first four and last four
                                    ' characters, which fill the Caderno and Sequência columns.
                                    .set_TextMatrix(lngLinGrade, 2, Microsoft.VisualBasic.Left(strRota, 4))
                                    .set_TextMatrix(lngLinGrade, 3, Microsoft.VisualBasic.Right(strRota, 4))
                                    .set_TextMatrix(lngLinGrade, 4, strClasse)
                                    .set_TextMatrix(lngLinGrade, 5, BuscaClasse(strClasse))
                                    .set_TextMatrix(lngLinGrade, 6, strNome)
                                    .set_TextMatrix(lngLinGrade, 7, strEndereco)
                                    .set_TextMatrix(lngLinGrade, 8, strNumero)
                                    .set_TextMatrix(lngLinGrade, 9, strComplemento)
                                    .set_TextMatrix(lngLinGrade, 10, strCidade)
                                    .set_TextMatrix(lngLinGrade, 11, strDistrito)
                                    .set_TextMatrix(lngLinGrade, 12, strMedidor)
                                    ' Only "R" shows as rural. Every other value, including the
                                    ' "U" default, shows as urban.
                                    .set_TextMatrix(lngLinGrade, 13, IIf(strRegiao = "R", "Rural", "Urbana"))
                                    ' Single-letter codes are mapped to text. Any value other than
                                    ' "M" or "B" is labelled three-phase.
                                    .set_TextMatrix(lngLinGrade, 14, IIf(strFase = "M", "Monofásico", IIf(strFase = "B", "Bifásico", "Trifásico")))
                                    ' Any status letter not listed, including an empty one, is
                                    ' labelled "Não Ligado".
                                    .set_TextMatrix(lngLinGrade, 15, IIf(strSituacao = "L", "Ligado", IIf(strSituacao = "D", "Desligado", IIf(strSituacao = "C", "Suspenso", IIf(strSituacao = "I", "Desativado", "Não Ligado")))))
                                    .set_TextMatrix(lngLinGrade, 16, strGrupo)
                                    .set_TextMatrix(lngLinGrade, 17, strNis)
                                    ' Both conditions must hold: the nf class must be "9105" and
                                    ' the NIS date must be on or after the configured date.
                                    ' Example: a NIS date of 1900-01-01 compared with a later
                                    ' configured date leaves the cell empty.
                                    .set_TextMatrix(lngLinGrade, 18, IIf(strClasse = "9105", IIf(dtDataNis >= dtDataParam, "TSEE", ""), ""))

                                End If

                                ' The mark is written for existing and new rows alike, so one row
                                ' gathers an "X" for each month it was billed.
                                .set_TextMatrix(lngLinGrade, lngColGrade, "X")
                            End With
                        Next
                    End If
                    ' The progress bar advances once per nf record, not once per uc_faturamento
                    ' match.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next
            End If


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description.ToString & " - Rotina: " &
                "EncheGrade" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Linear search of the detail rows for an exact text match on columns 1, 4 and 6. It returns
    ''' the row index, or 0 when there is no match or the grid has only the header.
    ''' </summary>
    Private Function PegaLinGrade(ByVal astrZLC As String, ByVal astrCla As String, ByVal astrNome As String) As Integer
        Dim intI As Integer
        Dim lngLinGrade As Integer

        Try
            lngLinGrade = 0
            'FLEXGRID
            With mfgDados
                If .Rows > 1 Then
                    For intI = 1 To .Rows - 1
                        If (.get_TextMatrix(intI, 1) = astrZLC) And (.get_TextMatrix(intI, 4) = astrCla) And (.get_TextMatrix(intI, 6) = astrNome) Then
                            lngLinGrade = intI
                            ' Setting the counter to the last index makes Next step past it, so
                            ' the loop ends at the first match.
                            intI = .Rows - 1
                        End If
                    Next
                End If
            End With

            PegaLinGrade = lngLinGrade
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description.ToString & " - Rotina: " &
                "PegaLinGrade" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Returns the grid column whose header equals the given yyyymm value, or 0 if none matches. It
    ''' scans only the month columns.
    ''' </summary>
    Private Function PegaColGrade(ByVal alngMesAno As Integer) As Integer
        Dim intI As Integer
        Dim lngColGrade As Integer

        Try
            lngColGrade = 0
            'flexgrid
            With mfgDados
                If .Cols > 1 Then
                    ' The scan starts at Cols minus iintMeses. Example: three months give Cols =
                    ' 19 + 3 = 22, so columns 19 to 21 are searched.
                    For intI = (.Cols - iintMeses) To .Cols - 1
                        ' Headers are written as integers by MontaGrade, so the yyyymm value is
                        ' compared as text in the same form.
                        If .get_TextMatrix(0, intI) = CStr(alngMesAno) Then
                            lngColGrade = intI
                            intI = .Cols - 1
                        End If
                    Next
                End If
            End With

            PegaColGrade = lngColGrade
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description.ToString & " - Rotina: " &
                "PegaColGrade" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the class list. Each item's hidden second column holds a SQL fragment that
    ''' MontaFiltroClasse copies into the nf query as it is.
    ''' </summary>
    Private Sub CarregaClasses(ByRef alsvAuxiliar As ListView)
        Dim uf As String, uaa As String

        Try
            With lsvClasses
                .Items.Clear()

                'Verifica Atributos
                If .Columns.Count <= 1 Then
                    ' Columns are added only on the first call. Later calls reuse them and only
                    ' replace the items.
                    .Columns.Add("", "Descrição", CInt(VB6.TwipsToPixelsX(5490)))
                    ' A zero width hides the condition column from the user, while SubItems(1)
                    ' still carries the text.
                    .Columns.Add("", "Condição", CInt(VB6.TwipsToPixelsX(0)))
                End If

                .Items.Add("Residencial")
                ' Class codes are compared as quoted text for exact matches and as bare numbers in
                ' the BETWEEN ranges.
                .Items(.Items.Count - 1).SubItems.Add(" `codclas` = '9101'")

                .Items.Add("Residencial Bx.Renda")
                .Items(.Items.Count - 1).SubItems.Add(" `codclas` IN('9102', '9104', '9105', '9106')")

                .Items.Add("Industrial")
                ' This range includes 0100, which is excluded here because "Livre" has its own
                ' item.
                .Items(.Items.Count - 1).SubItems.Add(" `codclas` BETWEEN 0 AND 3999 AND `codclas`<> '0100'")

                .Items.Add("Livre")
                .Items(.Items.Count - 1).SubItems.Add(" `codclas` = '0100'")

                .Items.Add("Comercial")
                .Items(.Items.Count - 1).SubItems.Add(" `codclas` BETWEEN 4000 AND 4999")

                .Items.Add("Rural")
                .Items(.Items.Count - 1).SubItems.Add(" `codclas` BETWEEN 5000 AND 5999")

                .Items.Add("Poder Público Municipal")
                .Items(.Items.Count - 1).SubItems.Add(" `codclas` BETWEEN 6100 AND 6199")

                .Items.Add("Poder Público Estadual")
                .Items(.Items.Count - 1).SubItems.Add(" `codclas` BETWEEN 6200 AND 6299")

                .Items.Add("Poder Público Federal")
                .Items(.Items.Count - 1).SubItems.Add(" `codclas` BETWEEN 6300 AND 6399")

                .Items.Add("Iluminação Pública")
                .Items(.Items.Count - 1).SubItems.Add(" `codclas` BETWEEN 6400 AND 6499")

                .Items.Add("Serviço Púplico")
                .Items(.Items.Count - 1).SubItems.Add(" `codclas` BETWEEN 7000 AND 7999")

                .Items.Add("Consumo Próprio")
                .Items(.Items.Count - 1).SubItems.Add(" `codclas` BETWEEN 8000 AND 8999")

                ' Runs the check handler once for item 1, passing its current state as the new
                ' state. Item 1 is not "Marcar Todas", so no other item changes.
                lsvClasses_ItemCheck(lsvClasses, New System.Windows.Forms.ItemCheckEventArgs(.Items(1).Index,
                      CheckState.Indeterminate, CType(.Items(1).Checked, CheckState)))
            End With

            ' Lets the list repaint before the form finishes loading.
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description.ToString & " - Rotina: " &
                "CarregaClasses" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps a "Marcar Todas" item at index 1 in step with the rest of the list. Checking it copies
    ''' its state to items 1 onward, and unchecking any other item clears it.
    ''' </summary>
    Private Sub lsvClasses_ItemCheck(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lsvClasses.ItemCheck
        'Quando a opção Todas é marcada marca todas

        Dim itmAuxiliar As ListViewItem
        Dim intI As Short

        itmAuxiliar = lsvClasses.Items(eventArgs.Index)

        Try
            With lsvClasses
                ' The match is on the item's visible text, so it depends on that exact caption.
                If itmAuxiliar.Text = "Marcar Todas" Then
                    For intI = 1 To .Items.Count - 1
                        .Items(intI).Checked = .Items(1).Checked
                    Next
                Else
                    ' This runs only when the change is not to Checked and index 1 carries the
                    ' "Marcar Todas" caption. Setting Checked raises ItemCheck again, this time
                    ' for item 1.
                    If eventArgs.NewValue <> CheckState.Checked And .Items(1).Text = "Marcar Todas" Then .Items(1).Checked = False
                End If
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description.ToString & " - Rotina: " &
                "lsvClasses_ItemCheck" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Joins the conditions of all checked items with OR inside one parenthesised AND clause. It
    ''' returns an empty string when nothing is checked.
    ''' </summary>
    Private Function MontaFiltroClasse() As String
        Dim strAux As String
        Dim intI As Short

        Try

            strAux = ""

            With lsvClasses
                ' When the item at index 1 is "Marcar Todas" and is checked, no class condition is
                ' added and every class in the month range is returned. In the list built by
                ' CarregaClasses, index 1 is "Residencial Bx.Renda".
                If Not (.Items(1).Checked And .Items(1).Text = "Marcar Todas") Then
                    strAux = " AND ("

                    ' Every item is examined, including index 0, so each checked class adds its
                    ' fragment.
                    For intI = 0 To .Items.Count - 1

                        'Verifica quais campos estão marcados
                        If .Items(intI).Checked Then
                            ' Example: with "Residencial" and "Comercial" checked, the text
                            ' becomes " AND (  `codclas` = '9101' OR   `codclas` BETWEEN 4000 AND
                            ' 4999 OR ".
                            strAux = strAux & " " & .Items(intI).SubItems(1).Text & " OR "
                        End If

                    Next intI

                    ' If nothing was added, the clause is dropped, so the query runs without a
                    ' class restriction.
                    If strAux = " AND (" Then
                        strAux = ""
                    Else
                        ' Cutting three characters removes the last "OR " and keeps the space
                        ' before it. The clause is then closed, giving "... BETWEEN 4000 AND 4999
                        ' ) ".
                        strAux = Microsoft.VisualBasic.Left(strAux, Len(strAux) - 3) & ") "
                    End If
                End If
            End With

            MontaFiltroClasse = strAux
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description.ToString & " - Rotina: " &
                "MontaFiltroClasse" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Clears the grid and rebuilds the header. There are 19 fixed columns, 0 to 18, followed by
    ''' one column per month from dtpIni to dtpFim, each headed with its yyyymm value.
    ''' </summary>
    Private Sub MontaGrade()
        Dim dtDataChip As Date
        Dim dtDataAuxChip As Date
        Dim iintI As Short
        Dim lngLarguraGrade As Integer

        Try

            ' The count is inclusive. Example: a range that ends two calendar months after it
            ' starts gives DateDiff 2, so there are 3 month columns.
            iintMeses = Fix(DateDiff(DateInterval.Month, dtpIni.Value, dtpFim.Value)) + 1

            With mfgDados
                'Limpa Grade
                .Clear()
                ' Only the header row remains, which EncheGrade and PegaLinGrade both rely on.
                .Rows = 1

                ' The fixed count must match the highest detail column written in EncheGrade (18)
                ' plus one.
                .Cols = 19

                'Redimensiona a Grade
                .Cols = .Cols + iintMeses

                'Largura das Colunas
                .set_ColWidth(0, 2000)
                .set_ColWidth(1, 1200)
                .set_ColWidth(2, 700)
                .set_ColWidth(3, 750)
                .set_ColWidth(4, 1200)
                .set_ColWidth(5, 1200)
                .set_ColWidth(6, 2000)
                .set_ColWidth(7, 2000)
                .set_ColWidth(8, 900)
                .set_ColWidth(9, 2000)
                .set_ColWidth(10, 1200)
                .set_ColWidth(11, 1200)
                .set_ColWidth(12, 1200)
                .set_ColWidth(13, 900)
                .set_ColWidth(14, 1000)
                .set_ColWidth(15, 1000)
                .set_ColWidth(16, 600)
                .set_ColWidth(17, 1000)
                .set_ColWidth(18, 1000)

                'Coloca Meses
                For iintI = 1 To iintMeses
                    ' Month columns start at index 19, right after "Tipo NIS".
                    .set_ColWidth(18 + iintI, 1000)
                Next

                'DADOS
                .set_TextMatrix(0, 0, "Bairro")
                .set_TextMatrix(0, 1, "Identificação")
                .set_TextMatrix(0, 2, "Caderno")
                .set_TextMatrix(0, 3, "Sequência")
                .set_TextMatrix(0, 4, "Classe")
                .set_TextMatrix(0, 5, "Des.Classe")
                .set_TextMatrix(0, 6, "Nome")
                .set_TextMatrix(0, 7, "Endereço")
                .set_TextMatrix(0, 8, "Número")
                .set_TextMatrix(0, 9, "Complemento")
                .set_TextMatrix(0, 10, "Cidade")
                .set_TextMatrix(0, 11, "Distrito")
                .set_TextMatrix(0, 12, "Medidor")
                .set_TextMatrix(0, 13, "Região")
                .set_TextMatrix(0, 14, "Fase")
                .set_TextMatrix(0, 15, "Situação")
                .set_TextMatrix(0, 16, "Grupo")
                .set_TextMatrix(0, 17, "NIS")
                .set_TextMatrix(0, 18, "Tipo NIS")

                'Coloca Meses
                iintI = 1

                ' The loop starts at day 01 of the start month. The helper date is set one day
                ' earlier, in the previous month, so the first month passes the comparison below.
                dtDataChip = "01/" & VB6.Format(dtpIni.Value, "mm/yyyy")
                dtDataAuxChip = Date.FromOADate(dtDataChip.ToOADate - 1)

                While dtDataChip <= dtpFim.Value
                    ' A header is written only when the yyyymm value has increased. This guards
                    ' against writing the same month twice if a step lands in the same month.
                    If CInt(VB6.Format(dtDataAuxChip, "yyyymm")) < CInt(VB6.Format(dtDataChip, "yyyymm")) Then
                        ' Each header cell receives the integer yyyymm value, which PegaColGrade
                        ' later compares with CStr of the month.
                        .set_TextMatrix(0, 18 + iintI, CInt(VB6.Format(dtDataChip, "yyyymm")))
                        iintI = iintI + 1
                        dtDataAuxChip = dtDataChip
                    End If

                    ' Steps to the next date using UltimoDiaMes's result for the current month
                    ' plus one day. The loop ends once that date passes dtpFim.
                    dtDataChip = Date.FromOADate(CDate(UltimoDiaMes(Month(dtDataChip), Year(dtDataChip)) & "/" & VB6.Format(dtDataChip, "mm/yyyy")).ToOADate + 1)
                End While
            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description.ToString & " - Rotina: " &
                "MontaGrade" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Maps a class code to a description by numeric range. Text that is not numeric counts as 0,
    ''' and codes outside every range return Nothing (example: 6050 or 6500).
    ''' </summary>
    Private Function BuscaClasse(ByVal astrClasse As String) As String
        Dim intClasse As Integer
        Dim strClasse As String

        Try
            intClasse = IIf(IsNumeric(astrClasse), astrClasse, 0)


            ' Everything up to 3999, including 0 from a non-numeric code, is "Industrial" except
            ' exactly 100, so "0100" becomes "Livre".
            If intClasse <= 3999 Then
                strClasse = "Industrial"
                If intClasse = 100 Then
                    strClasse = "Livre"
                End If
            ElseIf (intClasse >= 4000) And (intClasse <= 4999) Then
                strClasse = "Comercial"
            ElseIf (intClasse >= 5000) And (intClasse <= 5999) Then
                strClasse = "Rural"
            ElseIf (intClasse >= 6100) And (intClasse <= 6199) Then
                strClasse = "Poder Público Municipal"
            ElseIf (intClasse >= 6200) And (intClasse <= 6299) Then
                strClasse = "Poder Público Estadual"
            ElseIf (intClasse >= 6300) And (intClasse <= 6399) Then
                strClasse = "Poder Público Federal"
            ElseIf (intClasse >= 6400) And (intClasse <= 6499) Then
                strClasse = "Iluminação Pública"
            ElseIf (intClasse >= 7000) And (intClasse <= 7999) Then
                strClasse = "Serviço Púplico"
            ElseIf (intClasse >= 8000) And (intClasse <= 8999) Then
                strClasse = "Consumo Próprio"
            ElseIf (intClasse >= 9000) And (intClasse <= 9999) Then
                strClasse = "Residencial"
                ' Only these three codes get a suffix. Other 9xxx codes, such as 9101 or 9102,
                ' return plain "Residencial".
                If intClasse = 9104 Then
                    strClasse = strClasse & " bx.renda (res.246)"
                ElseIf intClasse = 9105 Then
                    strClasse = strClasse & " bx.renda (res.485)"
                ElseIf intClasse = 9106 Then
                    strClasse = strClasse & " bx.renda (res.694)"
                End If
            End If

            ' An error in the conversion above lands in Catch, and the function then returns
            ' Nothing.
            BuscaClasse = strClasse

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description.ToString & " - Rotina: " &
                "BuscaClasse" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub ImprimirPee()

    End Sub

    ''' <summary>
    ''' Returns the NIS number linked to the unit and document, ignoring records with evento 'D' and
    ''' empty NIS values. If several rows match, the last one read wins. With no match, the result
    ''' is "".
    ''' </summary>
    Private Function BuscaNis(ByVal astrZona As String,
                          ByVal astrLivro As String,
                          ByVal astrConta As String,
                          ByVal alngUnidId As Integer,
                          ByVal astrCpf As String) As String
        Dim strNIS As String
        Dim strSql As String


        Try

            strNIS = ""

            strSql = ""
            strSql = strSql + "SELECT " & vbNewLine
            strSql = strSql + "       `nis`.`cpf`, " & vbNewLine
            strSql = strSql + "       `nis`.`zona`, " & vbNewLine
            strSql = strSql + "       `nis`.`livro`, " & vbNewLine
            strSql = strSql + "       `nis`.`conta`, " & vbNewLine
            strSql = strSql + "       `nis`.`unid_id`, " & vbNewLine
            strSql = strSql + "       `nis`.`nis`, " & vbNewLine
            strSql = strSql + "       `nis`.`evento` " & vbNewLine
            strSql = strSql + "  FROM `nis` " & vbNewLine
            ' Doubling single quotes keeps text values inside their SQL string literals. The unit
            ' id is appended as a number.
            strSql = strSql + " WHERE `nis`.`cpf`     = '" & Replace(astrCpf, "'", "''") & "' " & vbNewLine
            strSql = strSql + "   AND `nis`.`zona`    = '" & Replace(astrZona, "'", "''") & "' " & vbNewLine
            strSql = strSql + "   AND `nis`.`livro`   = '" & Replace(astrLivro, "'", "''") & "' " & vbNewLine
            strSql = strSql + "   AND `nis`.`conta`   = '" & Replace(astrConta, "'", "''") & "' " & vbNewLine
            strSql = strSql + "   AND `nis`.`unid_id` = " & alngUnidId & vbNewLine
            strSql = strSql + "   AND `nis`.`evento` <> 'D' " & vbNewLine
            strSql = strSql + "   AND `nis`.`nis` <> '' " & vbNewLine
            objAtualizaBancoDados.QUERY_NAME = strSql
            dtinterno = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dtinterno.Rows.Count > 0 Then
                For Each row As DataRow In dtinterno.Rows
                    ' The value is overwritten on each pass, so only the final row's NIS is kept.
                    strNIS = Trim(IIf(IsDBNull(row.Item("nis")), "", row.Item("nis")))
                Next
            End If

            dtinterno = Nothing
            BuscaNis = strNIS

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description.ToString & " - Rotina: " &
                "BuscaNis" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Returns the later of the registration and change dates for a NIS number. With several rows,
    ''' the last row read decides. With no rows, the 1900-01-01 default is returned.
    ''' </summary>
    Private Function BuscaDataNis(ByVal astrNrNis As String) As Date
        Dim dtDataCadastro As Date
        Dim dtDataAlteracao As Date
        Dim dtDataNis As Date
        Dim strSql As String

        Try

            ' This default is the same as the one EncheGrade uses for records outside group B, so
            ' both cases compare equally against dtDataParam.
            dtDataNis = "01/01/1900"

            strSql = ""
            strSql = strSql + "SELECT " & vbNewLine
            strSql = strSql + "       `nis`.`cpf`, " & vbNewLine
            strSql = strSql + "       `nis`.`zona`, " & vbNewLine
            strSql = strSql + "       `nis`.`livro`, " & vbNewLine
            strSql = strSql + "       `nis`.`conta`, " & vbNewLine
            strSql = strSql + "       `nis`.`unid_id`, " & vbNewLine
            strSql = strSql + "       `nis`.`nis`, " & vbNewLine
            strSql = strSql + "       `nis`.`evento`, " & vbNewLine
            strSql = strSql + "       `nis`.`data_cadastro`, " & vbNewLine
            strSql = strSql + "       `nis`.`data_alteracao` " & vbNewLine
            strSql = strSql + "  FROM `nis` " & vbNewLine
            strSql = strSql + " WHERE `nis`.`nis` = '" & Replace(astrNrNis, "'", "''") & "' " & vbNewLine
            objAtualizaBancoDados.QUERY_NAME = strSql
            dtinterno = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dtinterno.Rows.Count > 0 Then
                For Each row As DataRow In dtinterno.Rows
                    ' Null dates become 1900-01-01, so a single filled date always wins the
                    ' comparison below.
                    dtDataCadastro = IIf(IsDBNull(row.Item("data_cadastro")), "1900-01-01", row.Item("data_cadastro"))
                    dtDataAlteracao = IIf(IsDBNull(row.Item("data_alteracao")), "1900-01-01", row.Item("data_alteracao"))
                    ' Example: registration on day 1 and a change on day 5 of the same month give
                    ' the change date. If the change date is null, the registration date is used.
                    If dtDataAlteracao > dtDataCadastro Then
                        dtDataNis = dtDataAlteracao
                    Else
                        dtDataNis = dtDataCadastro
                    End If
                Next
            End If

            dtinterno = Nothing
            BuscaDataNis = dtDataNis

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description.ToString & " - Rotina: " &
                "BuscaDataNis" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Returns the name for a consumer code from consum. It uses separate placeholder texts for "no
    ''' row found" and "row with a null name".
    ''' </summary>
    Private Function BuscaNomeConsumidor(ByVal alngConsId As Integer) As String
        Dim strNome As String
        Dim strSql As String

        Try

            ' This default is used only when the query returns no rows.
            strNome = "NOME NÃO ENCONTRADO"

            strSql = ""
            strSql = strSql + "SELECT " & vbNewLine
            strSql = strSql + "       `consreg`, " & vbNewLine
            strSql = strSql + "       `nome` " & vbNewLine
            strSql = strSql + "  FROM `consum` " & vbNewLine
            strSql = strSql + " WHERE `consum`.`consreg` = " & alngConsId & " " & vbNewLine
            objAtualizaBancoDados.QUERY_NAME = strSql
            dtinterno = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dtinterno.Rows.Count > 0 Then
                For Each row As DataRow In dtinterno.Rows
                    ' If several rows share the code, the last one read is kept.
                    strNome = Trim(IIf(IsDBNull(row.Item("nome")), "NOME EM BRANCO", row.Item("nome")))
                Next
            End If

            dtinterno = Nothing
            BuscaNomeConsumidor = strNome

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description.ToString & " - Rotina: " &
                "BuscaNomeConsumidor" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Returns the cgc document for a consumer code from consum. The result is "0" both when no row
    ''' is found and when the value is null.
    ''' </summary>
    Private Function BuscaCpfCnpjConsumidor(ByVal alngConsId As Integer) As String
        Dim strCpfCgc As String
        Dim strSql As String

        Try

            ' The "0" default also flows into BuscaNis as the CPF, which then matches only NIS
            ' records stored with that value.
            strCpfCgc = "0"

            strSql = ""
            strSql = strSql + "SELECT " & vbNewLine
            strSql = strSql + "       `consreg`, " & vbNewLine
            strSql = strSql + "       `cgc` " & vbNewLine
            strSql = strSql + "  FROM `consum` " & vbNewLine
            strSql = strSql + " WHERE `consum`.`consreg` = " & alngConsId & " " & vbNewLine
            objAtualizaBancoDados.QUERY_NAME = strSql
            dtinterno = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dtinterno.Rows.Count > 0 Then
                For Each row As DataRow In dtinterno.Rows
                    strCpfCgc = Trim(IIf(IsDBNull(row.Item("cgc")), "0", row.Item("cgc")))
                Next
            End If

            dtinterno = Nothing
            BuscaCpfCnpjConsumidor = strCpfCgc

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description.ToString & " - Rotina: " &
                "BuscaCpfCnpjConsumidor" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

#Region "Botões"
    ''' <summary>
    ''' Suggests an export path in the application folder and puts the chosen name in txtArquivo,
    ''' which cmdExporta_Click reads.
    ''' </summary>
    Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
        Try
            With dialArqOpen
                .DefaultExt = "CSV"
                .Filter = "*." & .DefaultExt & "|*." & .DefaultExt
                ' The timestamp comes from BuscaDataBD, so each suggested name differs between
                ' runs.
                .FileName = My.Application.Info.DirectoryPath & "\PEE_" & VB6.Format(BuscaDataBD(), "yyyymmddHHMMSS") & "." & .DefaultExt
                .Title = "Arquivo de exportação de P.E.E."
                .ShowDialog()
            End With

            txtArquivo.Text = dialArqOpen.FileName
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description.ToString & " - Rotina: " &
                "cmdArquivo_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the grid to the file named in txtArquivo, one line per grid row with the header first
    ''' and each cell followed by ";".
    ''' </summary>
    Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click
        Dim strLinha As String
        Dim SaiArq As Short
        Dim lngContLin As Integer
        Dim lngContCol As Integer

        Try

            ' Only an empty or blank path is refused here. Any other text is passed to FileOpen as
            ' it is.
            If Trim(txtArquivo.Text) <> "" Then
                ' FreeFile supplies an unused file number for the legacy
                ' FileOpen/PrintLine/FileClose calls.
                SaiArq = FreeFile()

                'Cria ou Abre o arquivo
                FileOpen(SaiArq, txtArquivo.Text, OpenMode.Output)

                'Grava Cabeçalho
                With mfgDados
                    For lngContLin = 0 To .Rows - 1
                        strLinha = ""
                        For lngContCol = 0 To .Cols - 1
                            ' A ";" follows every cell, so each line ends with a separator. Month
                            ' cells hold "X" or are empty.
                            strLinha = strLinha & "" & .get_TextMatrix(lngContLin, lngContCol) & ";"
                        Next
                        'Grava Linha
                        PrintLine(SaiArq, strLinha)
                    Next
                End With

                'Fecha Arquivo
                FileClose(SaiArq)

                'Mensagem Fim
                MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
            Else
                MsgBox("Você precisa selecionar o caminho e o arquivo para exportação!", MsgBoxStyle.Information, "Mensagem do Sistema")
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description.ToString & " - Rotina: " &
                "cmdExporta_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    Private Sub cmdImprimir_Click()
        ImprimirPee()
    End Sub

    ''' <summary>
    ''' EncheGrade clears and rebuilds the grid from the current dates and checked classes on every
    ''' click.
    ''' </summary>
    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
        'Processa
        EncheGrade()
    End Sub
#End Region

End Class
