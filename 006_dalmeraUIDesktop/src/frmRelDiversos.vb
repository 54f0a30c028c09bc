' Builds a per-workstation work table of invoices whose service list contains one selected code,
' then prints it as a report or exports it to a semicolon-separated file. On Load the form creates
' AUX_DIVERSOS if needed, clears this machine's rows, fills the code combo and sets the period to
' the current month. Processar clears this machine's rows again, queries the invoice table chosen
' by chkTrans, filters it by the billed, open or collected option, and inserts one derived row per
' invoice. Imprime and Exporta only read back rows tagged with My.Computer.Name, so they find data
' only after Processar has run in this session. Closing the form deletes those rows.
Option Strict Off
Option Explicit On

Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmRelDiversos
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Table name placed in the FROM clause of Processar: "nf" while chkTrans is unchecked,
    ''' "nftransicao" while it is checked. It is set at Load and again on every checkbox change.
    ''' </summary>
    Private istrFatura As String
    ''' <summary>
    ''' Two entity/repository pairs: the first carries SELECTs run with Consultar, and the second
    ''' carries statements run with Execute (DELETE, INSERT, CREATE).
    ''' </summary>
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' Shared result table, overwritten by EncheComboBox, Processar and Exporta, so its contents
    ''' belong only to the last query run.
    ''' </summary>
    Dim dt As DataTable
    Dim dt1 As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable

    ''' <summary>
    ''' Passed to sDadosEmpresa together with the company fields below, then copied into the IMAGEM
    ''' column of every report row in lPrint.
    ''' </summary>
    Private LImagem() As Byte

    ''' <summary>
    ''' Company data filled before printing and sent to the report as the *empresa parameters.
    ''' </summary>
    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String

    Private bValidacao As Boolean
    ''' <summary>
    ''' Checkbox states kept as text (the numeric CheckState value, for example "1" when checked),
    ''' sent to the report as the porClasse and totalizado parameters.
    ''' </summary>
    Private sporClasse As String
    Private sTotalizado As String

    Private Sub chkTrans_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles chkTrans.CheckStateChanged

        ' Only the next Processar uses the new table; rows already in AUX_DIVERSOS are not rebuilt
        ' when the box changes.
        istrFatura = IIf(chkTrans.CheckState = CheckState.Unchecked, "nf", "nftransicao")

    End Sub

    Private Sub cmdExporta_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdExporta.Click

        Try

            ' A blank or all-space path stops here, before any query runs or any file is opened.
            If Trim(txtArq.Text) = "" Then
                MsgBox("Você precisa selecionar o caminho e o arquivo para exportação!", MsgBoxStyle.Information, "Mensagem do Sistema")
                Exit Sub
            End If

            Dim strQuery1 As String
            strQuery1 = ""
            strQuery1 += "SELECT `zona`, "
            strQuery1 += "       `livro`, "
            strQuery1 += "       `conta`, "
            strQuery1 += "       `nome`, "
            strQuery1 += "       `mesano`, "
            strQuery1 += "       `valor` "
            strQuery1 += "  FROM `AUX_DIVERSOS` "
            ' The machine-name filter keeps each workstation's export apart from rows other
            ' machines write to the same table.
            strQuery1 += " WHERE `nomemaquina` = """ & My.Computer.Name & """; "

            objAtualizaBancoDados.QUERY_NAME = strQuery1
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' When no rows exist, no file is created and no message appears.
            If dt.Rows.Count > 0 Then

                ' The progress bar is started with the total row count here, and each exported row
                ' then advances it by one.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                Dim intFileNo As Short
                intFileNo = FreeFile()
                Dim strConteudodoArquivo As String

                ' Output mode creates the file or truncates an existing one, so each export
                ' replaces the file contents.
                FileOpen(intFileNo, CStr(txtArq.Text), OpenMode.Output)

                For Each dt1Row As DataRow In dt.Rows
                    strConteudodoArquivo = ""
                    ' Each line has the form zona.livro.conta;nome;mesano;valor; with NULLs
                    ' written as empty text. For example, zona "001", livro "02" and conta
                    ' "000123" start the line with "001.02.000123;".
                    strConteudodoArquivo = strConteudodoArquivo & Trim(IIf(IsDBNull(dt1Row("zona")), "", dt1Row("zona"))) & "." & Trim(IIf(IsDBNull(dt1Row("livro")), "", dt1Row("livro"))) & "." & Trim(IIf(IsDBNull(dt1Row("conta")), "", dt1Row("conta"))) & ";"
                    strConteudodoArquivo = strConteudodoArquivo & Trim(IIf(IsDBNull(dt1Row("nome")), "", dt1Row("nome"))) & ";"
                    strConteudodoArquivo = strConteudodoArquivo & Trim(IIf(IsDBNull(dt1Row("mesano")), "", dt1Row("mesano"))) & ";"
                    ' Processar stores valor as text with a dot decimal separator, so it is parsed
                    ' with the invariant culture and then rewritten with the "Standard" format
                    ' (thousands separator, two decimals) in the current culture. For example,
                    ' "1234.5" becomes "1.234,50" under a comma-decimal culture.
                    strConteudodoArquivo = strConteudodoArquivo & VB6.Format(Double.Parse(CStr(IIf(IsDBNull(dt1Row("valor")), "", dt1Row("valor"))), System.Globalization.CultureInfo.InvariantCulture), "Standard") & ";"

                    PrintLine(intFileNo, strConteudodoArquivo)

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                Next


                FileClose(intFileNo)

                MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

            End If

        Catch ex As Exception
            ' In a VB Catch block, Err.Description carries the message of the caught exception.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExporta_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private Sub cmdProcessar_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdProcessar.Click

        Try

            ' The wait cursor and disabled controls stay on until the end of the run; the Catch
            ' block restores both if anything fails.
            Me.Cursor = Cursors.WaitCursor

            LigDes(False)

            Dim strDel As String
            Dim strCodDiverso As String
            Dim strDescDiverso As String
            Dim strZona As String
            Dim strLivro As String
            Dim strConta As String
            Dim dblNumnf As Double
            Dim strMesano As String
            Dim intMesanoRef As Integer
            Dim dtDatapag As Date
            Dim strItensServ As String
            Dim strtxaserv As String
            Dim strGrupo As String
            Dim strClasse As String
            Dim strNomeClasse As String
            Dim strSql As String
            Dim intConsId As Integer
            Dim intUnidId As Integer
            Dim strFlgSt As String
            Dim strNome As String
            Dim strNomeUC As String
            Dim strNomeCConsum As String
            Dim strNome2UC As String
            Dim strCPFCNPJ As String
            Dim strCPFCNPJ_UC As String
            Dim strCPFCNPJ2UC As String
            Dim strCPFCNPJ_CConsum As String
            Dim strCpfCnpjFat As String
            Dim dblVlrItem As Double

            strDel = ""
            ' Removes this machine's earlier results so that repeated runs replace the rows
            ' instead of adding to them.
            strDel += "DELETE FROM `AUX_DIVERSOS` WHERE `nomemaquina` = """ & My.Computer.Name & """; "

            objExecAtualizaBancoDados.QUERY_NAME = strDel
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' Combo items have the form "NNNNNNNNNN - description" (see EncheComboBox). The first
            ' 10 characters give the code, and position 14 onward skips the 3-character " - " to
            ' give the description. For example, "9000000012 - ABC" yields "9000000012" and "ABC".
            strCodDiverso = Mid(VB6.GetItemString(cmbDiversos, cmbDiversos.SelectedIndex), 1, 10)
            strDescDiverso = Mid(VB6.GetItemString(cmbDiversos, cmbDiversos.SelectedIndex), 14)

            strSql = ""
            strSql += "SELECT `faturas`.`zona`, "
            strSql += "       `faturas`.`livro`, "
            strSql += "       `faturas`.`conta`, "
            strSql += "       `faturas`.`numnf`, "
            strSql += "       `faturas`.`mesano`, "
            strSql += "       `faturas`.`mesano_ref`, "
            strSql += "       `faturas`.`datapag`, "
            strSql += "       `faturas`.`itensserv`, "
            strSql += "       `faturas`.`ta`, "
            strSql += "       `faturas`.`grupo`, "
            strSql += "       `faturas`.`codclas`, "
            strSql += "       `faturas`.`cons_id`, "
            strSql += "       `faturas`.`unid_id`, "
            strSql += "       `faturas`.`flgst`, "
            strSql += "       `uc_faturamento`.`nome` As `nomeuc`, "
            strSql += "       `consum`.`nome` AS `nomecconsum`, "
            strSql += "       `faturas`.`cpf_cnpj` AS `cpfcnpjf`, "
            strSql += "       `uc_faturamento`.`cpf_cnpj` AS `cpfcnpjuc`, "
            strSql += "       `consum`.`cgc` AS `cpfcnpjcconsum`"
            ' istrFatura decides whether the "nf" or the "nftransicao" table is read.
            strSql += "  FROM `" & istrFatura & "` AS `faturas` "
            ' The LEFT JOINs keep invoices that have no matching unit or consumer; the name and
            ' document columns then come back NULL and are turned into empty strings below.
            strSql += " LEFT JOIN `uc_faturamento` ON(`uc_faturamento`.`id` = `faturas`.`unid_id` AND `uc_faturamento`.`cons_id` = `faturas`.`cons_id`) "
            strSql += " LEFT JOIN `consum` ON(`consum`.`consreg` = `faturas`.`cons_id` ) "
            ' The code is matched as a substring of itensserv, so an invoice qualifies when its
            ' service list contains the code anywhere. The item's value is extracted later from
            ' the same list.
            strSql += " WHERE `faturas`.`itensserv` LIKE '%" & EscapaTexto(strCodDiverso) & "%' "


            Dim vstrTipo As String

            ' The three options filter by different dates. Faturado compares mesano_ref with the
            ' period written as yyyymm numbers. Aberto uses the same month range plus status
            ' rules. Arrecadado uses the payment date. When no option is checked, no period filter
            ' is added.
            If opbFaturado.Checked = True Then
                strSql += " AND `faturas`.`mesano_ref` BETWEEN "
                strSql += VB6.Format(dtpInicial.Value, "yyyymm") & " AND "
                strSql += VB6.Format(dtpFinal.Value, "yyyymm") & " "
                vstrTipo = "Faturado "
            ElseIf opbAberto.Checked = True Then
                strSql += " AND `faturas`.`mesano_ref` BETWEEN "
                strSql += VB6.Format(dtpInicial.Value, "yyyymm") & " AND "
                strSql += VB6.Format(dtpFinal.Value, "yyyymm") & " "
                ' An invoice with flgst 'C' is kept only when its datast falls after the final
                ' date, so it still counts as open at the end of the period.
                strSql += "   AND (`faturas`.`flgst` <> 'C' OR (`faturas`.`flgst` = 'C' AND `faturas`.`datast` > '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "')) "
                ' When chkPagasApos is checked, every invoice with flgst 'P' is excluded.
                ' Otherwise an invoice counts as open when it was paid after the final date or
                ' carries the zero date '0000-00-00'. The checkbox is enabled only while opbAberto
                ' is selected.
                If chkPagasApos.CheckState Then
                    strSql += "   AND `faturas`.`flgst` <> 'P' "
                Else
                    strSql += "   AND (`faturas`.`datapag` > '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "' OR `faturas`.`datapag` = '0000-00-00' ) "
                End If
                vstrTipo = "Aberto "
            ElseIf opbArrecadado.Checked = True Then
                ' Collected invoices are selected by a payment date within the period, including
                ' both ends, with the same rule for flgst 'C' as the open mode.
                strSql += "   AND `faturas`.`datapag` BETWEEN "
                strSql += "'" & VB6.Format(dtpInicial.Value, "yyyy-MM-dd") & "' AND "
                strSql += "'" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "' "
                strSql += "   AND (`faturas`.`flgst` <> 'C' OR (`faturas`.`flgst` = 'C' AND `faturas`.`datast` > '" & VB6.Format(dtpFinal.Value, "yyyy-MM-dd") & "')) "
                vstrTipo = "Arrecadado "
            End If

            ' This text becomes cabec_b on every inserted row, for example "Aberto no período de
            ' dd/mm/yyyy até dd/mm/yyyy".
            vstrTipo += "no período de " & VB6.Format(dtpInicial.Value, "dd/mm/yyyy") & " até " & VB6.Format(dtpFinal.Value, "dd/mm/yyyy")

            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                For Each dtrow1 As DataRow In dt.Rows

                    ' Each NULL column becomes an empty string or 0, so the INSERT below never
                    ' receives DBNull.
                    strZona = Trim(IIf(IsDBNull(dtrow1("zona")), "", dtrow1("zona")))
                    strLivro = Trim(IIf(IsDBNull(dtrow1("livro")), "", dtrow1("livro")))
                    strConta = Trim(IIf(IsDBNull(dtrow1("conta")), "", dtrow1("conta")))
                    dblNumnf = IIf(IsDBNull(dtrow1("numnf")), 0, dtrow1("numnf"))
                    strMesano = Trim(IIf(IsDBNull(dtrow1("mesano")), "", dtrow1("mesano")))
                    intMesanoRef = IIf(IsDBNull(dtrow1("mesano_ref")), 0, dtrow1("mesano_ref"))
                    ' A NULL payment date is replaced by 1900-01-01; the INSERT checks for this
                    ' value and writes a zero date instead.
                    dtDatapag = IIf(IsDBNull(dtrow1("datapag")), "1900-01-01", dtrow1("datapag"))
                    strItensServ = Trim(IIf(IsDBNull(dtrow1("itensserv")), "", dtrow1("itensserv")))
                    strtxaserv = Trim(IIf(IsDBNull(dtrow1("ta")), "", dtrow1("ta")))
                    strGrupo = Trim(IIf(IsDBNull(dtrow1("grupo")), "", dtrow1("grupo")))
                    strClasse = Trim(IIf(IsDBNull(dtrow1("codclas")), "", dtrow1("codclas")))
                    intConsId = IIf(IsDBNull(dtrow1("cons_id")), 0, dtrow1("cons_id"))
                    intUnidId = IIf(IsDBNull(dtrow1("unid_id")), 0, dtrow1("unid_id"))
                    strFlgSt = Trim(IIf(IsDBNull(dtrow1("flgst")), "", dtrow1("flgst")))
                    strNomeUC = Trim(IIf(IsDBNull(dtrow1("nomeuc")), "", dtrow1("nomeuc")))
                    strNomeCConsum = Trim(IIf(IsDBNull(dtrow1("nomecconsum")), "", dtrow1("nomecconsum")))
                    ' Name preference: the unit's name, then strNome2UC, then the consumer's name;
                    ' the first non-empty value wins.
                    strNome = IIf(strNomeUC <> "", strNomeUC, IIf(strNome2UC <> "", strNome2UC, strNomeCConsum))
                    strCPFCNPJ_UC = Trim(IIf(IsDBNull(dtrow1("cpfcnpjuc")), "", dtrow1("cpfcnpjuc")))
                    strCPFCNPJ_CConsum = Trim(IIf(IsDBNull(dtrow1("cpfcnpjcconsum")), "", dtrow1("cpfcnpjcconsum")))
                    strCpfCnpjFat = Trim(IIf(IsDBNull(dtrow1("cpfcnpjf")), "", dtrow1("cpfcnpjf")))
                    ' Document preference: the value stored on the invoice, then the unit's, then
                    ' strCPFCNPJ2UC, then the consumer's.
                    strCPFCNPJ = IIf(strCpfCnpjFat <> "", strCpfCnpjFat, IIf(strCPFCNPJ_UC <> "", strCPFCNPJ_UC, IIf(strCPFCNPJ2UC <> "", strCPFCNPJ2UC, strCPFCNPJ_CConsum)))

                    If Len(strCPFCNPJ) <= 11 Then
                        strCPFCNPJ = FormataCPF(strCPFCNPJ)
                    Else
                        strCPFCNPJ = FormataCNPJ(strCPFCNPJ)
                    End If

                    ' The amount of the selected code is taken from this invoice's service list,
                    ' not from an invoice total.
                    dblVlrItem = BuscaVlrItem(strItensServ, strCodDiverso)

                    ' The first character of codclas is compared as a number and remapped to a
                    ' two-digit class and a name. 0 to 3 map to "04", 4 to "03", 5 to "05", 7 to
                    ' "08" and 8 to "09", while 6 and 9 depend on more digits.
                    Select Case Strings.Left(strClasse, 1)
                        Case Is < 4
                            strClasse = "04"
                            strNomeClasse = "Industrial"
                        Case 4
                            strClasse = "03"
                            strNomeClasse = "Comercial"
                        Case 5
                            strClasse = "05"
                            strNomeClasse = "Rural"
                        Case 6
                            ' For a leading 6, the first two characters decide the class. For
                            ' example, "64..." gives "07", and "61..." gives "06".
                            If CDbl(Strings.Left(strClasse, 2)) = 64 Then
                                strClasse = "07"
                                strNomeClasse = "Ilum. Pública"
                            Else
                                strClasse = "06"
                                strNomeClasse = "Poder Público"
                            End If
                        Case 7
                            strClasse = "08"
                            strNomeClasse = "Serviço Público"
                        Case 8
                            strClasse = "09"
                            strNomeClasse = "Consumo Próprio"
                        Case 9
                            ' For a leading 9, the last character decides the class. For example,
                            ' "92" or "96" gives "01", and "91" or "93" gives "02".
                            If (CDbl(Strings.Right(strClasse, 1)) = 2 Or CDbl(Strings.Right(strClasse, 1)) = 4 Or CDbl(Strings.Right(strClasse, 1)) = 5 Or CDbl(Strings.Right(strClasse, 1)) = 6) Then
                                strClasse = "01"
                                strNomeClasse = "Residencial Baixa Renda"
                            Else
                                strClasse = "02"
                                strNomeClasse = "Residencial Normal"
                            End If
                    End Select

                    strSql = ""
                    strSql += "INSERT INTO `AUX_DIVERSOS` SET "
                    ' Every row is tagged with the machine name; Imprime, Exporta and the DELETE
                    ' statements filter on this column.
                    strSql += "            `nomemaquina` = """ & My.Computer.Name & """, "
                    strSql += "            `zona`        = '" & EscapaTexto(strZona) & "', "
                    strSql += "            `livro`       = '" & EscapaTexto(strLivro) & "', "
                    strSql += "            `conta`       = '" & EscapaTexto(strConta) & "', "
                    strSql += "            `nome`        = '" & EscapaTexto(strNome) & "', "
                    ' numnf and mesano_ref are concatenated unquoted as numbers even though the
                    ' table declares them varchar.
                    strSql += "            `numnf`       = " & dblNumnf & ", "
                    strSql += "            `mesano`      = '" & EscapaTexto(strMesano) & "', "
                    strSql += "            `mesano_ref`  = " & intMesanoRef & ", "
                    ' The 1900-01-01 substitute is swapped for zero-date text before it is
                    ' formatted as yyyy-MM-dd.
                    strSql += "            `datapag`     = '" & VB6.Format(IIf(dtDatapag = "01/01/1900", "00/00/0000", dtDatapag), "yyyy-MM-dd") & "', "
                    strSql += "            `cpf_cnpj`    = '" & EscapaTexto(strCPFCNPJ) & "', "
                    strSql += "            `grupo`       = '" & EscapaTexto(strGrupo) & "', "
                    strSql += "            `ta`          = '" & EscapaTexto(strtxaserv) & "', "
                    strSql += "            `codclas`     = '" & EscapaTexto(strClasse) & "', "
                    strSql += "            `nomclas`     = '" & EscapaTexto(strNomeClasse) & "', "
                    ' Any comma from the current culture's number text becomes a dot, so 12,5 is
                    ' stored as 12.5. Exporta depends on this when it parses the value with the
                    ' invariant culture.
                    strSql += "            `valor`       = " & Replace(dblVlrItem, ",", ".") & ", "
                    ' Both header texts are repeated on every row so that the report can show them
                    ' from any record.
                    strSql += "            `cabec_a`     = '(" & EscapaTexto(strDescDiverso) & ")', "
                    strSql += "            `cabec_b`     = '" & EscapaTexto(vstrTipo) & "' "
                    objExecAtualizaBancoDados.QUERY_NAME = strSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                Next

            End If

            ' The status text is refreshed right away because the UI thread has been busy in the
            ' loop.
            lblInfo.Text = " Finalizado...."
            lblInfo.Refresh()
            Me.Cursor = Cursors.Default

            LigDes(True)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            LigDes(True)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal by doubling backslashes and then single
    ''' quotes. For example, "d'agua" becomes "d''agua" and "a\b" becomes "a\\b". Nothing yields an
    ''' empty string.
    ''' </summary>
    Private Function EscapaTexto(ByVal texto As String) As String
        If texto Is Nothing Then Return ""
        Return texto.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub cmdImprime_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdImprime.Click

        Try
            Dim sPaginar As String = ""
            Dim sCorpo As String = ""

            ' The checkbox states are captured before sDadosEmpresa loads the company fields and
            ' lPrint builds the report; all three are read later from form fields.
            sporClasse = CStr(chkClasse.CheckState)
            sTotalizado = CStr(chkTotal.CheckState)

            '********************** Procura dados da empresa ********************************************************************
            sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, sPaginar, sCorpo)
            '********************** Procura dados da empresa ********************************************************************

            lPrint("rptRelDiversos")


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprime_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private Sub cmdProcura_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdProcura.Click

        ' The chosen path is copied into txtArq, the only place Exporta reads the target file
        ' from.
        dialArqOpen.ShowDialog()
        txtArq.Text = dialArqOpen.FileName

    End Sub

    Private Sub frmRelDiversos_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            dtpInicial.Value = Date.Now

            ' The text "01/mm/yyyy" is built from the current date, and CDate reads it as the
            ' first day of the month under a day-first culture. The final date then uses
            ' UltimoDiaMes for the same month and year.
            dtpInicial.Value = CDate("01/" & VB6.Format(dtpInicial.Value, "mm/yyyy"))
            dtpFinal.Value = CDate(UltimoDiaMes(Month(dtpInicial.Value), Year(dtpInicial.Value)) & "/" & VB6.Format(dtpInicial.Value, "mm/yyyy"))

            EncheComboBox()

            ' The same rule as chkTrans_CheckStateChanged, applied to the checkbox's initial
            ' state.
            istrFatura = IIf(chkTrans.CheckState = CheckState.Unchecked, "nf", "nftransicao")

            cmbOrdem.SelectedIndex = 0
            dialArqOpen.DefaultExt = "CSV"
            dialArqOpen.InitialDirectory = My.Application.Info.DirectoryPath
            ' Default export path: "diversos_" plus a timestamp to the minute and the .CSV
            ' extension, in the application folder, so each export gets a new name unless the user
            ' picks one.
            txtArq.Text = My.Application.Info.DirectoryPath & "\" & "diversos_" & VB6.Format(Date.Now, "yyyymmddHHMM") & "." & dialArqOpen.DefaultExt
            dialArqOpen.FileName = txtArq.Text
            dialArqOpen.Title = "Arquivo de exportação de convênios, taxas e diversos"
            ' Starts disabled; only selecting opbAberto enables it, because only the open filter
            ' reads it.
            chkPagasApos.Enabled = False

            ' Creates the work table if needed and clears this machine's rows when the form opens.
            sCriaTabelaAuxiliar()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelDiversos_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Lists codes whose num lies between '9000000000' and '9999999999', compared as text. Each
    ''' item is zero-padded to ten digits so the fixed positions used by Processar (1–10 for the
    ''' code, 14 onward for the description) line up. An empty result leaves one placeholder item,
    ''' so index 0 always exists.
    ''' </summary>
    Private Sub EncheComboBox()

        Try

            cmbDiversos.Items.Clear()

            Dim strSql As String
            Dim strNUm As String
            Dim strDescri As String

            strSql = ""
            strSql += "SELECT * "
            strSql += "  FROM codigos "
            strSql += " WHERE num BETWEEN '9000000000' AND '9999999999' "
            strSql += "ORDER BY num ASC "

            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                For Each dtrow1 As DataRow In dt.Rows

                    ' Zero-pads to ten digits, so a num of 12345 becomes "0000012345"; a NULL num
                    ' becomes all zeros.
                    strNUm = VB6.Format(IIf(IsDBNull(dtrow1("num")), "0", dtrow1("num")), "0000000000")
                    strDescri = IIf(IsDBNull(dtrow1("descri")), "(indefinido)", dtrow1("descri"))
                    cmbDiversos.Items.Add(strNUm & " - " & strDescri)

                Next

            Else

                cmbDiversos.Items.Add("0000000000 - (nenhum)")

            End If

            cmbDiversos.SelectedIndex = 0

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EncheComboBox", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private Sub cmdFechar_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdFechar.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Enables or disables every element of the fmeAux control array and the main buttons together.
    ''' Processar calls it with False before its work and with True at the end or on error.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)

        Try

            Dim intCont As Short

            For intCont = fmeAux.LBound To fmeAux.UBound

                fmeAux(intCont).Enabled = ablnModo

            Next

            cmbDiversos.Enabled = ablnModo
            cmbOrdem.Enabled = ablnModo
            cmdProcessar.Enabled = ablnModo
            cmdImprime.Enabled = ablnModo
            cmdExporta.Enabled = ablnModo
            cmdFechar.Enabled = ablnModo

            ' DoEvents lets the form repaint the changed enabled state before the long loop blocks
            ' the UI thread.
            Application.DoEvents()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private Sub opbAberto_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles opbAberto.CheckedChanged

        ' Of the three period options, only opbAberto turns chkPagasApos on; the other two
        ' handlers turn it off.
        If eventSender.Checked Then chkPagasApos.Enabled = True

    End Sub

    Private Sub opbArrecadado_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles opbArrecadado.CheckedChanged

        ' Late-binding on eventSender relies on Option Strict Off; the sender is the radio button
        ' that raised the event.
        If eventSender.Checked Then chkPagasApos.Enabled = False

    End Sub

    Private Sub frmRelDiversos_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Try
            ' Removes this machine's rows from AUX_DIVERSOS when the form closes.
            BLL.Repositorio.repositorioBase.Executar("DELETE FROM `AUX_DIVERSOS` WHERE `nomemaquina` = @maquina", New With {.maquina = My.Computer.Name})
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private Sub opbFaturado_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles opbFaturado.CheckedChanged

        If eventSender.Checked Then chkPagasApos.Enabled = False

    End Sub

    ''' <summary>
    ''' All columns are varchar, so numbers and dates are stored as text. Because of IF NOT EXISTS,
    ''' changes to this column list never alter a table that already exists.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()

        Try

            Dim sSql As String

            sSql = ""
            sSql += "CREATE TABLE IF NOT EXISTS `AUX_DIVERSOS`    (" & vbNewLine
            sSql += "   `nomemaquina` varchar(255) default '000',        " & vbNewLine
            sSql += "   `zona`        varchar(3)   default '000',        " & vbNewLine
            sSql += "   `livro`       varchar(2)   default '00',         " & vbNewLine
            sSql += "   `conta`       varchar(6)   default '000000',     " & vbNewLine
            sSql += "   `nome`        varchar(85)  default '',           " & vbNewLine
            sSql += "   `numnf`        varchar(20),       " & vbNewLine
            sSql += "   `mesano`       varchar(20),    " & vbNewLine
            sSql += "   `mesano_ref`   varchar(20),      " & vbNewLine
            sSql += "   `datapag`      varchar(10),         " & vbNewLine
            sSql += "   `cpf_cnpj`     varchar(20),          " & vbNewLine
            sSql += "   `grupo`        varchar(10),       " & vbNewLine
            sSql += "   `ta`           varchar(10),           " & vbNewLine
            sSql += "   `valor`        varchar(20),        " & vbNewLine
            sSql += "   `codclas`      varchar(10),           " & vbNewLine
            sSql += "   `nomclas`      varchar(50),          " & vbNewLine
            sSql += "   `cabec_a`      varchar(255),         " & vbNewLine
            sSql += "   `cabec_b`      varchar(255)         " & vbNewLine
            sSql += " )"

            objExecAtualizaBancoDados.QUERY_NAME = sSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' Uses a parameterised DELETE, unlike the concatenated statements elsewhere in the
            ' form.
            BLL.Repositorio.repositorioBase.Executar("DELETE FROM `AUX_DIVERSOS` WHERE `nomemaquina` = @maquina", New With {.maquina = My.Computer.Name})

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Handles only the report name "rptRelDiversos". It copies this machine's AUX_DIVERSOS rows
    ''' into an in-memory table with the same columns plus IMAGEM, binds that table to the typed
    ''' report, sets the report parameters and shows it modally. Any other name does nothing.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)

        Dim objEmpresa As New entidadeEmpresa
        Dim repositorioEmpresa As New repositorioEmpresa
        Dim dt1 As DataTable
        Dim ds As DataSet
        Dim vSelect As String
        Dim baImagem() As Byte
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

        Try

            rpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument

            If vNomeRPT = "rptRelDiversos" Then
                Dim dt As DataTable
                dt = New DataTable
                dt.Columns.Add("NOMEMAQUINA", GetType(String))
                dt.Columns.Add("ZONA", GetType(String))
                dt.Columns.Add("LIVRO", GetType(String))
                dt.Columns.Add("CONTA", GetType(String))
                dt.Columns.Add("NOME", GetType(String))
                dt.Columns.Add("NUMNF", GetType(String))
                dt.Columns.Add("MESANO", GetType(String))
                dt.Columns.Add("MESANO_REF", GetType(String))
                dt.Columns.Add("DATAPAG", GetType(String))
                dt.Columns.Add("CPF_CNPJ", GetType(String))
                dt.Columns.Add("GRUPO", GetType(String))
                dt.Columns.Add("TA", GetType(String))
                dt.Columns.Add("VALOR", GetType(String))
                dt.Columns.Add("CODCLAS", GetType(String))
                dt.Columns.Add("NOMCLAS", GetType(String))
                dt.Columns.Add("CABEC_A", GetType(String))
                dt.Columns.Add("CABEC_B", GetType(String))
                dt.Columns.Add("IMAGEM", GetType(Byte()))

                ds = New DataSet

                vSelect = ""
                ' Each ORDER BY column is appended with a trailing ", " and the last two
                ' characters are trimmed afterwards. For example, with classes checked, order 0
                ' and Arrecadado, the result is "Order by codclas, nome, datapag". With classes
                ' unchecked, order 1 and Faturado, it is "zona, livro,conta, mesano_ref".
                vSelect = "SELECT * FROM AUX_DIVERSOS WHERE NOMEMAQUINA = '" & My.Computer.Name & "'"

                vSelect += " Order by "

                If chkClasse.CheckState = CheckState.Checked Then

                    vSelect += " codclas, "

                    If cmbOrdem.SelectedIndex = 0 Then
                        vSelect += " nome, "
                        If opbArrecadado.Checked = True Then
                            vSelect += " datapag, "
                        Else
                            vSelect += " mesano_ref, "
                        End If
                    ElseIf cmbOrdem.SelectedIndex = 1 Then
                        vSelect += " zona, livro,conta, "
                        If opbArrecadado.Checked = True Then
                            vSelect += " datapag, "
                        Else
                            vSelect += " mesano_ref, "
                        End If
                    End If

                Else

                    If cmbOrdem.SelectedIndex = 0 Then
                        vSelect += " nome, "
                        If opbArrecadado.Checked = True Then
                            vSelect += " datapag, "
                        Else
                            vSelect += " mesano_ref, "
                        End If
                    ElseIf cmbOrdem.SelectedIndex = 1 Then
                        vSelect += " zona, livro,conta, "
                        If opbArrecadado.Checked = True Then
                            vSelect += " datapag, "
                        Else
                            vSelect += " mesano_ref, "
                        End If
                    End If

                End If

                ' Strips the trailing ", " left by the last appended column.
                vSelect = Mid(vSelect, 1, Len(vSelect) - 2)

                objAtualizaBancoDados.QUERY_NAME = vSelect
                dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                ' The same logo bytes are attached to every row so the report can show them in any
                ' section.
                baImagem = LImagem

                If dt1.Rows.Count > 0 Then

                    For Each item As DataRow In dt1.Rows

                        ' Rows.Add is positional, so the values must stay in the same order as the
                        ' columns declared above.
                        dt.Rows.Add(item("NOMEMAQUINA"), item("ZONA"), item("LIVRO"), item("CONTA"), item("NOME"), item("NUMNF"), item("MESANO"), item("MESANO_REF"), item("DATAPAG"), item("CPF_CNPJ"), item("GRUPO"), item("TA"), item("VALOR"), item("CODCLAS"), item("NOMCLAS"), item("CABEC_A"), item("CABEC_B"), baImagem)

                    Next

                End If

                ' The report is bound to the table built above, and the table must be named
                ' REL_DIVERSOS to match the report's data source.
                ds.Tables.Add(dt)
                ds.Tables(0).TableName = "REL_DIVERSOS"

                ' This check runs after the table is bound to the DataSet, so an empty result ends
                ' with a message before any report object is created.
                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Parameters are set after SetDataSource, and every parameter named here must
                ' exist in rptRelDiversos.
                rpt = New rptRelDiversos
                rpt.SetDataSource(ds)
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                rpt.SetParameterValue("porClasse", sporClasse)
                rpt.SetParameterValue("totalizado", sTotalizado)
                ' The viewer's default form instance receives the report and is shown modally;
                ' control returns here only after it closes.
                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)

                frmViewRelatorios.Text = "Relatório Consumidor a Vencer"
                frmViewRelatorios.ShowDialog()

            End If


            ' Only the normal path resets the cursor here; the empty-result exit and the Catch
            ' block leave it as it was.
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

End Class
